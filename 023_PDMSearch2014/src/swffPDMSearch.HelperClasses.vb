' Holds the search form's helper types and its query routine: small record classes, two ListView
' column comparers, and an async search. The comparers sort ListView items by the text of one
' subitem column, one ascending and one descending. SearchInStructure runs an SQL query on the
' form's oConnection and flattens every returned field into a "columnName;value" string.
Imports System.Threading
Imports System.Data.OleDb
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMTreeListView.TreeListView

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

#Region "Classes"
    Partial Private Class clFoundValues
        Public ID As String
        Public clCrit As New TaskConfigData.clPDMSearchLevels
    End Class

    Private Class clRefs
        Public ID As String
        Public sPath As String
        Public sLevel As String
    End Class

#End Region

#Region "Class Sort"
    ''' <summary>
    ''' Sorts descending by passing the arguments to String.Compare in reverse order. Any cast or
    ''' index failure, such as a column past the item's SubItems count, returns 0, so those items
    ''' count as equal.
    ''' </summary>
    Public Class ListViewItemComparerDown
        Implements IComparer
        Private inCol As Integer

        Public Sub New()
            inCol = 0
        End Sub

        Public Sub New(ByVal column As Integer)
            inCol = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Try
                Dim sx As String = CType(x, ListViewItem).SubItems(inCol).Text
                Dim sY As String = CType(y, ListViewItem).SubItems(inCol).Text
                ' The joined text is empty only when both cells are empty, so two blanks count as
                ' equal.
                If sx + sY = "" Then
                    Return 0
                Else
                    Return String.Compare(sY, sx)
                End If

            Catch ex As Exception
                Return 0
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Same column lookup as the descending comparer, but in natural order, and errors also return
    ''' 0.
    ''' </summary>
    Public Class ListViewItemComparerUp
        Implements IComparer
        Private inCol As Integer

        Public Sub New()
            inCol = 0
        End Sub

        Public Sub New(ByVal column As Integer)
            inCol = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Try
                Dim sX As String = CType(x, ListViewItem).SubItems(inCol).Text
                Dim sY As String = CType(y, ListViewItem).SubItems(inCol).Text
                Return String.Compare(sX, sY)
            Catch ex As Exception
                Return 0
            End Try
        End Function
    End Class

#End Region

#Region "Search LEVELS"
    'SearchInStructure
    Private Async Function SearchInStructure(ByVal QuerySQL As String,
                                     cts As System.Threading.CancellationTokenSource
                                     ) As Task(Of List(Of String))

        Try
            Dim sResults As New List(Of String)

            ' Relies on the form's oConnection already being open, since the command never opens
            ' it.
            Dim oCMD As OleDbCommand = New System.Data.OleDb.OleDbCommand(QuerySQL)
            oCMD.Connection = oConnection
            Using oDR As System.Data.OleDb.OleDbDataReader = Await oCMD.ExecuteReaderAsync
                'Lecture des données
                While oDR.Read()
                    ' Cancellation is checked once per row and returns the entries gathered so far
                    ' instead of throwing.
                    If cts.IsCancellationRequested Then
                        Return sResults
                    End If

                    Dim values(oDR.FieldCount - 1) As Object
                    ' GetValues returns how many fields it copied; subtracting 1 gives the last
                    ' index. Rows are not delimited, so columns ID=5 and Path=x add "ID;5" and
                    ' then "Path;x".
                    Dim i As Integer = oDR.GetValues(values) - 1

                    For index = 0 To i
                        Dim s As String = ""
                        s = oDR.GetName(index) + ";" + values(index).ToString
                        sResults.Add(s)
                    Next
                End While
                oDR.Close()
            End Using
            Return sResults

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans SearchInStructure", False, Nothing)

            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            ' On any error the function logs and returns Nothing, not an empty list.
            Return Nothing
        End Try

    End Function

#End Region

End Class
