' Runs a SQL query over OLE DB and turns each row into a list of "column;value" strings. Every row
' is kept in the returned list. A row is shown in the result tree only when its folder, taken from
' the third column as a path under the vault root, exists and passes the rights check. Cancelling
' stops the read and returns the rows gathered so far; errors are shown, logged and give Nothing.
Imports System.Data.OleDb
Imports EPDM.Interop.epdm
Imports System.Threading

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

    Private Async Function Search2(ByVal QuerySQL As String, ByVal cts As CancellationTokenSource) As Task(Of List(Of List(Of String)))

        Try
            Dim t_resultats As New List(Of List(Of String))
            Using cn As OleDbConnection = oConnection

                Dim cm As OleDbCommand = New OleDbCommand(QuerySQL)

                oConnection.ConnectionString = stConnectionSQL

                cm.Connection = oConnection

                oConnection.Open()

                Dim oRdr As OleDbDataReader = CType(Await cm.ExecuteReaderAsync(), OleDbDataReader)


                Do While oRdr.Read()

                    If cts.IsCancellationRequested Then
                        Return t_resultats
                    End If

                    ' Pumps window messages so the form and progress bar stay responsive during
                    ' this loop.
                    Application.DoEvents()
                    swfpbProgress.Refresh()


                    Dim l_resultats As New List(Of String)
                    Dim values(oRdr.FieldCount - 1) As Object
                    For i As Integer = 0 To oRdr.GetValues(values) - 1
                        ' A database null becomes an empty value, since DBNull.ToString returns an
                        ' empty string.
                        l_resultats.Add(oRdr.GetName(i) & ";" & values(i).ToString)
                    Next


                    t_resultats.Add(l_resultats)

                    'Gestion des droits au niveau du dossier
                    Dim oFolder As IEdmFolder5 = cVault.GetFolderFromPath(cVault.RootFolderPath & l_resultats(2).Split(New Char() {";"c})(1))
                    Dim lstRef As New List(Of clRefs)
                    ' References are looked up only in multi-level mode; otherwise an empty list
                    ' goes to the display.
                    If blMultiNiv Then
                        lstRef = SearchRefSQL(l_resultats)
                    End If

                    If oFolder IsNot Nothing AndAlso oFolder.HasRightsEx(1, 0) Then
                        DisplayResultTreeListView2(l_resultats, lstRef)

                    End If

                Loop

                oRdr.Close()
                oConnection.Close()

            End Using

            Return t_resultats

        Catch ex As Exception
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg049", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            myPDMStandard.myCAD_WriteInLog("Erreur dans Search", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try

    End Function

    Public Enum eSysCrit As Integer
        Etat = 0
        Nom_du_fichier = 1
    End Enum

End Class
