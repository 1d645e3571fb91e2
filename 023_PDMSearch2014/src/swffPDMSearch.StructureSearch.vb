Imports System.Threading
Imports EPDM.Interop.epdm

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form


    Private Sub ProcessStructFileSearch()
        Try
            If Me.swftbFile.Text = "" Then
                Exit Sub
            End If

            If Me.DataGridView1.RowCount = 0 Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg062"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim blOk As Boolean = True

            For Each row As DataGridViewRow In DataGridView1.Rows
                For Each cell As DataGridViewCell In row.Cells
                    If cell.ColumnIndex <> 2 AndAlso cell.ColumnIndex <> 4 Then
                        If cell.Value Is Nothing Then blOk = False
                    End If

                Next cell
            Next row

            If Not blOk Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg062"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim vault As IEdmVault7 = CType(Me.cVault, IEdmVault7)

            'Find the file
            Dim file As IEdmFile5 = Nothing
            Dim folder As IEdmFolder5 = Nothing
            file = vault.GetFileFromPath(Me.swftbFile.Text, folder)

            If file Is Nothing Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg061"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Me.tsbShowFiles.Enabled = True
            Me.swftsbExcel.Enabled = True
            Me.swftsbNew.Enabled = False
            Me.swftsbSave.Enabled = False
            Me.swftsbSaveAs.Enabled = False
            Me.swftsbFavorites.Enabled = False
            Me.swftsbDeleteSearch.Enabled = False

            Me.swfcbSimple.Visible = False
            Me.swfcbAdvanced.Visible = False

            Me.swftbEmplacement.Focus()
            Me.swfbSearch.Focus()

            Call Initialize()
            Call Me.Display_Begin()


            Dim lstclRefs As New List(Of clRefs)
            Dim Reference As EPDM.Interop.epdm.IEdmReference9 = Nothing
            Dim Level As Integer = 0
            Dim ProjectName As String = ""

            Dim lstQuery As New List(Of List(Of String))
            Call GetReferencedFiles(Reference, Me.swftbFile.Text, Level, lstclRefs, Me.cVault, ProjectName)


            Dim mcFoundNode As TreeNode = Me.Search_NodeN(Me.swftvLevels.Nodes(0))

            Me.lstVarToDisplay.Clear()

            For i As Integer = 0 To Me.lstPreview.Count - 1
                With CType(cVault, EPDM.Interop.epdm.IEdmVariableMgr5)
                    If Not lstPreview(i).Contains("[") Then

                        Dim var As IEdmVariable5 = .GetVariable(lstPreview(i))

                        If Not var Is Nothing Then
                            Me.lstVarToDisplay.Add(lstPreview(i) + ";" & var.ID)
                        Else
                            myPDMStandard.myCAD_WriteInLog(lstPreview(i) & ": Variable " & myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg066") & "...", False)
                            Me.lstVarToDisplay.Add("NOT FOUND" & ";" & "NOT FOUND")
                        End If

                    Else
                        Me.lstVarToDisplay.Add(lstPreview(i) + ";" & "")
                    End If
                End With
            Next

            Dim clLevel As New myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels
            clLevel = CType(mcFoundNode.Tag, myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels)
            Dim lstRequests As New List(Of String)
            For Each clR As clRefs In lstclRefs
                Application.DoEvents()
                Dim stRequest As String = "select distinct documentid as 'ID', DocumentName as 'Nom Fichier', DocumentPath as 'Emplacement', "
                For Each line As String In Me.lstVarToDisplay
                    Dim res() As String = line.Split(CChar(";"))
                    Dim stLine As String = ""
                    Select Case res(1)
                        Case ""
                            stLine = GetspecialValue(res(0))
                        Case "NOT FOUND"
                            stLine = "'" & myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg066") & "', "
                        Case Else
                            stLine = "dbo.AX_GetVarValue( " & res(1) & " ,  DocumentID) as '" & res(0) & "', "
                    End Select

                    stRequest = stRequest & stLine
                Next

                stRequest = stRequest.Remove(Len(stRequest) - 2, 2)
                stRequest = stRequest & " from Ax_DocumentsProjects where DocumentID in ("

                If clLevel.lstCriteres IsNot Nothing Then
                    Dim i As Integer = 0
                    For Each cr As List(Of String) In clLevel.lstCriteres
                        With CType(cVault, EPDM.Interop.epdm.IEdmVariableMgr5)
                            Dim var As IEdmVariable5 = .GetVariable(cr.Item(1))
                            Dim stNewRequest As String = ""
                            If Not var Is Nothing Then
                                Select Case var.VariableType
                                    Case EdmVariableType.EdmVarType_Int, EdmVariableType.EdmVarType_Float
                                        stNewRequest = BuildSQL_Operator_Number(cr.Item(0), cr.Item(2), cr.Item(4), var, CDec(cr.Item(3)))
                                    Case Else
                                        stNewRequest = BuildSQL_Operator(cr.Item(0), cr.Item(2), cr.Item(4), var, cr.Item(3))
                                End Select
                            Else
                                Select Case cr.Item(1)
                                    Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064") 'system.State
                                        stNewRequest = BuildSQL_Operator_system_State(cr.Item(0), cr.Item(2), cr.Item(3))
                                    Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065") 'system.NameOfFile
                                        stNewRequest = BuildSQL_Operator_system_NameOfFile(cr.Item(0), cr.Item(2), cr.Item(3))
                                End Select
                            End If

                            If stNewRequest <> "" Then
                                stNewRequest = stNewRequest & " and DocumentID = " & clR.ID

                                If i = 0 Then
                                    stNewRequest = stNewRequest.Replace("intersect ", "")
                                End If
                                stRequest = stRequest & stNewRequest
                                i = i + 1
                            End If
                        End With
                    Next

                    stRequest = stRequest & ")"
                End If

                lstRequests.Add(stRequest)
            Next

            cts = New CancellationTokenSource
            Using oConnection
                Me.oConnection.ConnectionString = stConnectionSQL

                oConnection.Open()
                For Each stTest As String In lstRequests
                    Dim TaskTest As Task(Of List(Of String)) = SearchInStructure(stTest, cts)
                    If TaskTest.Result.Count > 0 Then
                        lstQuery.Add(TaskTest.Result)
                    End If
                Next

                oConnection.Close()
            End Using

            If lstQuery IsNot Nothing Then
                Dim i As Integer = 0

                Me.swfpbProgress.Refresh()
                For Each res As List(Of String) In lstQuery
                    Dim stID As String = res.Item(2).Split(CChar(";"))(1)
                    Dim oFolder As IEdmFolder5 = vault.GetFolderFromPath(vault.RootFolderPath + stID)
                    If oFolder IsNot Nothing AndAlso oFolder.HasRightsEx(1, 0) Then
                        Call DisplayResultTreeListView2(res, Nothing)
                        i = i + 1
                    End If
                Next

                TreeListView1.mcListTreeView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                For Each stCol As ColumnHeader In TreeListView1.mcListTreeView.Columns
                    If stCol.Width < 150 Then stCol.Width = 150
                Next

                Me.UserPanel1.Refresh()

                Me.swflNbrFiles.Visible = True
                Me.swflNbrFiles.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg012") & CStr(i)
                Me.swflNbrFiles.Refresh()

                Me.swftbSearch.SelectTab(1)

                Me.TreeListView1.mcListTreeView.Refresh()

                Me.Refresh()

                Call Display_End()
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'ProcessStructFileSearch'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub ExecuteSQLFoundID(ByVal stest As String, ByVal clLevel As myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels)
        Try

            Using Me.oConnection
                Dim ocommand As New System.Data.OleDb.OleDbCommand(stest)
                Me.oConnection.ConnectionString = stConnectionSQL
                ocommand.Connection = Me.oConnection

                Me.oConnection.Open()

                Dim reader As OleDb.OleDbDataReader = ocommand.ExecuteReader()

                While reader.Read
                    Dim res(reader.FieldCount - 1) As Object
                    Dim nbr As Integer = reader.GetValues(res)
                    For i As Integer = 0 To nbr - 1
                        Dim clValues As New clFoundValues
                        clValues.ID = res(i).ToString
                        clValues.clCrit = clLevel
                        Me.lstclFoundValues.Add(clValues)
                    Next

                End While

                reader.Close()
                oConnection.Close()
            End Using
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans ExecuteSQLFoundID")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swfbClosePDMSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbClosePDMSearch.Click
        Me.Close()
    End Sub

    Private Sub swffPDMSearch_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        blload = True

        Title2.mcShowmyCAD = False
        Title2.mcShowHelp = True
        Title2.blShowSysaza = False
        Title2.mcVersion = "2025 SP1.1"

        swfrbFile_CheckedChanged(Nothing, Nothing)
    End Sub
    Private Sub swftsbSaveAs_Click(sender As Object, e As EventArgs) Handles swftsbSaveAs.Click
        Me.Save_NewSearch()
    End Sub
    Private Sub swftbSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swftbSearch.SelectedIndexChanged
        If Me.swftbSearch.SelectedIndex = 0 Then
            Me.swflNbrFiles.Visible = False
        Else
            Me.swflNbrFiles.Visible = True
        End If
    End Sub
    Private Sub SaveOptionPDMSearch()
        Dim objDll As myPDMStandard2013.Talsaro.ePDMCore.Library.ExternalDll = Nothing
        Try

            ' ****** IMPORTANT
            ' * Set object name
            Dim desc As Reflection.Assembly = Reflection.Assembly.GetAssembly(Me.GetType())
            objDll = New myPDMStandard2013.Talsaro.ePDMCore.Library.ExternalDll(desc.FullName)

            objDll.AddFolder(IO.Path.GetDirectoryName(New Uri(Reflection.MethodBase.GetCurrentMethod().DeclaringType.Assembly.CodeBase).LocalPath))
            objDll.SetAssemblyResolve()

            '***** IMPORTANT
            ' OBTENIR LE NUMERO DE VERSION DE CE PROJET EN CLIQUANT DROIT / PROPRIETES / APPLICATION
            Dim rcmConfigManagement2025 As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData) = myPDMStandard2013.OptionsmPDMtools.LoadmyPDMtoolsOptions(Me.cVault, CInt("2025"))

            rcmConfigManagement2025.Configuration.PDMSearch_lstFavorite = Me.rcmConfigManagement.Configuration.PDMSearch_lstFavorite

            Dim cfString As String = ""
            rcmConfigManagement2025.SaveConfigurationToConfigString(cfString)

            myPDMStandard2013.OptionsmPDMtools.SavemyPDMtoolsOptions(Me.cVault, CInt("2025"), cfString)

        Catch ex As Exception

        Finally
            If objDll IsNot Nothing Then
                objDll.Dispose()
                objDll = Nothing
            End If

        End Try
    End Sub

    Private Sub tsmiOpenPDMViewer_Click(sender As Object, e As EventArgs) Handles tsmiOpenPDMViewer.Click
        Try

            Dim pProcess As New Process
            Dim stPath As String = System.IO.Path.Combine(Me.stPathAddins, "PDMViewer.exe")

            pProcess.StartInfo.FileName = stPath
            pProcess.StartInfo.Arguments = String.Format("FilePath:=""{0}"" Language:={1}", Me.TreeListView1.mcListTreeView.SelectedItems(0).Tag, Me.rcmConfigManagement.Configuration.General_Language)
            pProcess.Start()
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans tsmiOpenFile_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub ShowPreview()
        Try
            Dim item As ListViewItem = Nothing
            If Me.TreeListView1.mcListTreeView.SelectedItems.Count = 1 Then
                item = Me.TreeListView1.mcListTreeView.SelectedItems(0)
                Dim doc = swDoc.mcDocument.GetDocument(item.Tag.ToString(), True, SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
                If doc IsNot Nothing Then
                    Dim preview = swDoc.mcDocument.GetPreviewBitmap2(doc.FullName, "")
                    Dim g = TreeListView1.mcListTreeView.CreateGraphics()
                    Dim pen = New System.Drawing.Pen(Color.Black, 0.5F)
                    Dim mcCurrentLoc As Point = item.Position
                    Dim mcListLoc As Point = TreeListView1.mcListTreeView.Location

                    If mcCurrentLoc.Y - 125 < mcListLoc.Y Then
                        g.DrawImage(preview, mcCurrentLoc.X + 220, mcCurrentLoc.Y, 125, 125)
                        Dim rect = New Rectangle(mcCurrentLoc.X + 220, mcCurrentLoc.Y, 125, 125)
                        g.DrawRectangle(pen, rect)
                    Else
                        g.DrawImage(preview, mcCurrentLoc.X + 220, mcCurrentLoc.Y - 125, 125, 125)
                        Dim rect = New Rectangle(mcCurrentLoc.X + 220, mcCurrentLoc.Y - 125, 125, 125)
                        g.DrawRectangle(pen, rect)
                    End If
                    pen.Dispose()
                    g.Dispose()
                    preview.Dispose()

                End If
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMSearch: Erreur dans 'ShowPreview'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub TreeListView1_mcListView_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles TreeListView1.mcListView_ColumnClick
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        If (TreeListView1.mcListTreeView.Sorting = SortOrder.Ascending) Then
            TreeListView1.mcListTreeView.ListViewItemSorter = New ListViewItemComparerDown(e.Column)
            TreeListView1.mcListTreeView.Sorting = SortOrder.Descending
        Else
            TreeListView1.mcListTreeView.ListViewItemSorter = New ListViewItemComparerUp(e.Column)
            TreeListView1.mcListTreeView.Sorting = SortOrder.Ascending
        End If

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub TreeListView1_mcListView_MouseClick(sender As Object, e As MouseEventArgs) Handles TreeListView1.mcListView_MouseClick
        Me.TreeListView1.mcListTreeView.Refresh()
        If e.Button = MouseButtons.Left Then
            ShowPreview()
        End If
    End Sub

    Private Sub TreeListView1_mcListView_MouseWheel(sender As Object, e As MouseEventArgs) Handles TreeListView1.mcListView_MouseWheel
        Me.TreeListView1.mcListTreeView.Refresh()
    End Sub
    ''' <summary>
    ''' Fonction recursive pour obtenir la liste des fichiers portés dans l'arbre.
    ''' </summary>
    ''' <param name="Reference">Référence dans le fichier porteur (null si c'est le fichier d'appel qui est utilisé)</param>
    ''' <param name="FilePath">Path du fichier d'appel s'il n'est pas fourni (Reference = NULL)</param>
    ''' <param name="Level">Permet de suivre le niveau dans l'arbre</param>
    ''' <param name="lstclRefs">Contient les fichiers dépendant du fichier d'appel</param>
    ''' <remarks>
    ''' Passe si la première fois FilePath et sera appelé ensuite avec la référence. 
    ''' </remarks>
    Private Sub GetReferencedFiles(ByVal Reference As EPDM.Interop.epdm.IEdmReference9, ByVal FilePath As String, ByVal Level As Integer, ByRef lstclRefs As List(Of clRefs), ByVal Vault As EPDM.Interop.epdm.IEdmVault5, ByVal ProjectName As String)
        Try

            'Si c'est au début
            Dim bIsFirst As Boolean = (FilePath <> "")
            If Reference Is Nothing Then
                bIsFirst = True
                Dim curFile As EPDM.Interop.epdm.IEdmFile5
                Dim CurFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing


                curFile = Vault.GetFileFromPath(FilePath, CurFolder)
                Reference = CType(curFile.GetReferenceTree(CurFolder.ID, 0), EPDM.Interop.epdm.IEdmReference9)

                GetReferencedFiles(Reference, FilePath, Level + 1, lstclRefs, Vault, ProjectName)

            Else
                'Maintenant que l'on a notre référence on boucle sur les enfants:
                Dim Position As EPDM.Interop.epdm.IEdmPos5

                Position = CType(Reference, Object).GetFirstChildPosition4(ProjectName, bIsFirst, True, True, EPDM.Interop.epdm.EdmRefFlags.EdmRef_File, "", 0)

                Do While Not Position.IsNull
                    Dim ReferenceFound As EPDM.Interop.epdm.IEdmReference9 = CType(Reference.GetNextChild(Position), EPDM.Interop.epdm.IEdmReference9)

                    Dim clR As New clRefs
                    clR.ID = CStr(ReferenceFound.FileID)
                    clR.sPath = ReferenceFound.FoundPath
                    clR.sLevel = Level.ToString
                    lstclRefs.Add(clR)

                    Call GetReferencedFiles(ReferenceFound, "", Level + 1, lstclRefs, Vault, ProjectName)

                Loop
            End If
        Catch ex As System.Runtime.InteropServices.COMException
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'GetReferencedFiles'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub swftbFile_LostFocus(sender As Object, e As EventArgs) Handles swftbFile.LostFocus
        Try
            Dim tNode As TreeNode = Me.swftvLevels.SelectedNode
            Dim lstQuery As New List(Of List(Of String))

            For Each r As DataGridViewRow In Me.DataGridView1.Rows
                Dim lstValue As New List(Of String)
                For Each c As DataGridViewCell In r.Cells
                    If c.Value IsNot Nothing Then
                        lstValue.Add(CStr(c.Value))
                    Else
                        lstValue.Add("")
                    End If
                Next
                lstQuery.Add(lstValue)
            Next

            Dim clTemp As New myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels
            clTemp.lstCriteres = lstQuery
            clTemp.stPath = Me.swftbFile.Text
            Select Case True
                Case Me.swfrbPath.Checked = True
                    clTemp.enMode = myPDMStandard2013.myPDMtools.Type_SearchMode.PATH_SEARCH
                Case Me.swfrbFile.Checked = True
                    clTemp.enMode = myPDMStandard2013.myPDMtools.Type_SearchMode.FILE_SEARCH
                Case Else
            End Select

            clTemp.stNiveau = tNode.Text

            tNode.Tag = clTemp

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftbEmplacement_LostFocus")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swfrbFile_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbFile.CheckedChanged, swfrbPath.CheckedChanged
        If Me.swfrbPath.Checked Then
            Me.upSearchAll.Expand = True
            Me.upSearchFile.Expand = False
            Me.DataGridView1.Rows.Clear()
        Else
            Me.upSearchAll.Expand = False
            Me.upSearchFile.Expand = True
            Me.DataGridView1.Rows.Clear()
        End If

        Me.upSearchFile.AllControlLocalize(False)
        Me.swfrbFile.Location = New Point(swfrbFile.Location.X, upSearchFile.Location.Y + 1)
    End Sub

    Private Sub TreeListView1_mcListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TreeListView1.mcListView_SelectedIndexChanged
        Me.TreeListView1.mcListTreeView.Refresh()
    End Sub
End Class
