' Handles the result form's export buttons, its right-click vault actions and column sorting on
' its lists. The Excel export looks up the configured model whose name matches the report's model
' and passes the result to ProcessWork, which writes either one file per query or one workbook;
' the CSV export passes the configured separator and column option. The delete, lock and unlock
' handlers find the list the context menu was opened on and copy its selected items. A worker then
' resolves each item's Tag path in the vault and acts on that file or folder, then updates or
' removes the item. Errors are mostly reported in a message box and written to the log, and no
' handler rethrows them.
Imports myPDMStandard2013

Imports EPDM.Interop
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Standard
Imports myPDMStandard2013.PDMReport

Partial Public Class clResult
    Inherits System.Windows.Forms.Form

#Region "Export Excel classique TAB"
    ''' <summary>
    ''' Export global de toutes les données de l'analyse dans un fichier Excel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub swfsbAllExportExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfsbAllExportExcel.Click
        Try
            Dim pdmModel As PDMReportConfigData.clPDMReportModels = Nothing
            ' When the configuration has no model list at all, nothing is exported and no message
            ' is shown.
            If Not PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstModel Is Nothing Then
                ' Find returns Nothing when no model's name equals the report's sModele; pdmModel
                ' then stays Nothing and the Else branch below receives it.
                pdmModel = PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstModel.Find(Function(m1) m1.ModelName = clRapport.sModele)
                ' ModelOneFilePerQuery selects the export mode. It writes either one file per
                ' query into a chosen folder or a single workbook through the save dialog. A
                ' model name missing from the list gives a single workbook without a model.
                If pdmModel IsNot Nothing AndAlso pdmModel.ModelOneFilePerQuery = True Then
                    ProcessWork.ExportExcelfromClassResult_PerFiles(clRapport, pdmModel, FolderBrowserDialog1, swfpbProgress, swflComment, TabControl1)
                Else
                    ProcessWork.ExportExcelfromClassResult(clRapport, pdmModel, SaveFileDialog1, swfpbProgress, swflComment, TabControl1)
                End If
            End If
        Catch myError As Exception
            ' The error is shown, then logged in two steps: a context line naming this handler,
            ' then the exception itself.
            MsgBox(myError.Message)
            myPDMStandard.ralreTia_WriteInLog("PDMReport: erreur dans 'swfsbAllExportExcel_Click'", , )
            myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
        End Try
    End Sub
#End Region

#Region "Export Excel 1 par 1 Content sans format"
    ''' <summary>
    ''' Export de chaque table dans un fichier excel différente sans mise en format
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub swfsbAllExportCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfsbAllExportCSV.Click
        ' Both dialogs and the progress controls are handed to ProcessWork, along with the CSV
        ' separator and the column export setting read from the configuration.
        ProcessWork.ExportCSVfromClassResult(clRapport, PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_SeparatorCSV, PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_ExportColCSV, FolderBrowserDialog1, swflComment, swfpbProgress, TabControl1, SaveFileDialog1)
    End Sub
#End Region

#Region "RegroupementListview par group"
    ''' <summary>
    ''' Groupe les éléments les uns en dessous des autres pour les liaisons (révision, as in) 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Acts as a toggle. When groups are hidden, ShowGroups is called with the list. When they
        ' are shown, only the property is reset, so the next click calls ShowGroups again.
        If swflvRevisions.ShowGroups = False Then
            ShowGroups(swflvRevisions)
        Else
            swflvRevisions.ShowGroups = False
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as above, applied to the Was In list.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If swflvWasIn.ShowGroups = False Then
            ShowGroups(swflvWasIn)
        Else
            swflvWasIn.ShowGroups = False
        End If
    End Sub

#End Region

#Region "Clique droit"

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        ' Nothing is deleted unless the user answers Yes to the translated confirmation text.
        If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg046"), "PDMReport", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                Dim SelectedPDMfiles As New List(Of ListViewItem)
                ' SourceControl is the control the context menu was opened on, which lets this one
                ' menu serve every list on the form.
                Dim ctr As Control = Me.ContextMenuStrip1.SourceControl
                Dim swflv As ListView = Nothing

                ' The match is on the exact runtime type name. Any other type leaves swflv
                ' Nothing, and the calls below then raise an exception that the Catch handles.
                If ctr.GetType().Name = "ListView" Then
                    swflv = CType(ctr, ListView)
                ElseIf (ctr.GetType().Name = "TreeListView") Then
                    ' For a TreeListView the items live in its inner mcListTreeView, so that list
                    ' is the one read and updated.
                    swflv = CType(ctr, myPDMTreeListView.TreeListView).mcListTreeView
                End If

                ' The selection is copied into its own list first, because DeleteSelection removes
                ' items from the ListView and that would change SelectedItems while it is being
                ' walked.
                SelectedPDMfiles = GetSelectedeLVitemFiles(swflv)
                swflv.BeginUpdate()
                ' False means the vault entries are deleted but Destroy is not called.
                DeleteSelection(SelectedPDMfiles, False)
                swflv.Refresh()
                swflv.EndUpdate()
            Catch myError As Exception
                MsgBox(myError.Message)
                myPDMStandard.ralreTia_WriteInLog("Erreur dans 'DeleteToolStripMenuItem_Click'", , )
                myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
            End Try
        End If
        
    End Sub
    ''' <summary>
    ''' Delete all files selected
    ''' </summary>
    ''' <param name="ePDMElements"></param>
    ''' <param name="blDestroy">True = Destroy from the database inactive file or folder</param>
    ''' <remarks></remarks>
    Private Sub DeleteSelection(ByVal ePDMElements As List(Of ListViewItem), ByVal blDestroy As Boolean)

        ' Each item's Tag holds a vault path. A path with any extension is treated as a file and
        ' one without as a folder: ...\Proj\A.txt is a file and ...\Proj is a folder. A folder
        ' whose name contains a dot therefore takes the file branch.
        Try
            ' An empty selection returns at once. A Nothing list throws and ends in the outer
            ' Catch.
            If ePDMElements.Count = 0 Then Return
            For ilist As Integer = 0 To ePDMElements.Count - 1
                Dim folder As IEdmFolder5 = Nothing
                Dim bisFile As Boolean = False
                Dim file As IEdmFile5 = Nothing
                Dim blError As Boolean = False
                If System.IO.Path.GetExtension(ePDMElements(ilist).Tag) <> "" Then
                    bisFile = True
                    ' The second argument receives the file's parent folder, and the file branch
                    ' below deletes through that folder.
                    file = cVault.GetFileFromPath(ePDMElements(ilist).Tag, folder)
                    ' A path the vault cannot resolve is reported and logged with its path. Its
                    ' item stays in the list and the loop moves on.
                    If file Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024") & " -> " & ePDMElements(ilist).Tag)
                        Continue For
                    End If
                Else
                    folder = cVault.GetFolderFromPath(ePDMElements(ilist).Tag)
                    ' A found folder needs no further work here and falls through to the delete
                    ' step.
                    If Not folder Is Nothing Then

                    Else
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg047"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.ralreTia_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg047") & " -> " & ePDMElements(ilist).Tag)
                        Continue For
                    End If

                End If
                If bisFile = False Then
                    ' A folder is deleted through its parent by ID. Handle.ToInt32 passes this
                    ' form's window handle to the vault call.
                    Dim rFolder As IEdmFolder5 = folder.ParentFolder
                    Try
                        rFolder.DeleteFolder(Handle.ToInt32, folder.ID, True)
                        If blDestroy = True Then
                            Destroy(folder, True)
                        End If
                    Catch myError As Exception
                        ' A failure affects only this item. blError keeps it in the list and the
                        ' loop continues with the next one.
                        MsgBox(myError.Message)
                        blError = True
                        myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
                    End Try
                Else
                    Try
                        ' folder here is the parent folder returned by GetFileFromPath, and the
                        ' file is identified by its ID.
                        folder.DeleteFile(Handle.ToInt32, file.ID, True)
                        If blDestroy = True Then
                            Destroy(folder, True)
                        End If
                    Catch myError As Exception
                        ' As for folders, a failed delete is reported and logged, and the item is
                        ' kept.
                        MsgBox(myError.Message)
                        blError = True
                        myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
                    End Try
                End If
                ' Only items whose vault delete succeeded are removed from their ListView, so the
                ' list keeps showing the entries that are still in the vault.
                If blError = False Then
                    ePDMElements(ilist).Remove()
                End If
            Next ilist

        Catch myError As Exception
            MsgBox(myError.Message)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'DeleteSelection'", , )
            myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
        End Try

    End Sub
    ''' <summary>
    ''' Remplis une collection de elements Listview à partir d'une Listview selectionnée
    ''' </summary>
    ''' <param name="swflv"></param>
    ''' <returns>Collection d'elements ePDMElements</returns>
    ''' <remarks></remarks>
    Private Function GetSelectedeLVitemFiles(ByVal swflv As ListView) As List(Of ListViewItem)

        ' Returns a new list holding the selected items in selection order; an empty selection
        ' gives an empty list.
        Try
            Dim lstSelectedItems As New List(Of ListViewItem)
            If swflv.SelectedItems.Count <> 0 Then
                For i As Integer = 0 To swflv.SelectedItems.Count - 1
                    lstSelectedItems.Add(swflv.SelectedItems(i))
                Next i
            End If
            Return lstSelectedItems
        Catch myError As Exception
            MsgBox(myError.Message)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans GetSelectedLVitemFiles", , )
            myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
        End Try
        ' Reached only through the Catch, so callers receive Nothing after an error.
        Return Nothing
    End Function
    ''' <summary>
    ''' Locks each selected file and writes the lock details into the item's columns. Tags without
    ''' an extension are skipped silently. LV is only read, to find the columns to update.
    ''' </summary>
    Private Sub CheckoutSelection(ByVal ePDMElements As List(Of ListViewItem), ByRef LV As ListView)

        Try
            If ePDMElements.Count = 0 Then Return
            For ilist As Integer = 0 To ePDMElements.Count - 1
                Dim file As IEdmFile5 = Nothing
                Dim folder As IEdmFolder5 = Nothing
                Dim blError As Boolean = False
                If System.IO.Path.GetExtension(ePDMElements(ilist).Tag) <> "" Then
                    ' The parent folder returned here supplies the folder ID that LockFile needs.
                    file = cVault.GetFileFromPath(ePDMElements(ilist).Tag, folder)
                    If file Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Continue For
                    End If
                Else
                    Continue For
                End If

                ' Lock pdm file
                If file.IsLocked = False Then
                    Try
                        ' The lock is taken in the parent folder, with this form's handle passed
                        ' as the window.
                        file.LockFile(folder.ID, Handle.ToInt32, 0)
                    Catch myError As Exception
                        MsgBox(myError.Message)
                        blError = True
                        myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
                    End Try
                Else
                    ' A file that is already locked is left as it is, with no message, and its row
                    ' is not rewritten.
                    blError = True
                End If

                ' Columns are found by comparing header text with the translated captions, and
                ' each match's Index selects the subitem to fill with the locking user, local
                ' folder path and computer. If no header matches, the row is unchanged.
                If blError = False Then
                    For Each element As ColumnHeader In LV.Columns
                        Dim cUser As IEdmUser5 = file.LockedByUser
                        Dim cFolder As IEdmFolder5 = file.LockedInFolder
                        If element.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034") Then ePDMElements(ilist).SubItems(element.Index).Text = cUser.Name
                        If element.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035") Then ePDMElements(ilist).SubItems(element.Index).Text = cFolder.LocalPath
                        If element.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036") Then ePDMElements(ilist).SubItems(element.Index).Text = file.LockedOnComputer
                    Next element

                End If
            Next ilist

        Catch myError As Exception
            MsgBox(myError.Message)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'CheckoutSelection'", , )
            myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
        End Try
    End Sub
    ''' <summary>
    ''' Unlocks each selected file and clears the same three columns that CheckoutSelection fills.
    ''' Tags without an extension and files that are not locked are skipped.
    ''' </summary>
    Private Sub CheckinSelection(ByVal ePDMElements As List(Of ListViewItem), ByRef LV As ListView)

        Try
            If ePDMElements.Count = 0 Then Return
            For ilist As Integer = 0 To ePDMElements.Count - 1
                Dim file As IEdmFile5 = Nothing
                Dim blError As Boolean = False
                If System.IO.Path.GetExtension(ePDMElements(ilist).Tag) <> "" Then
                    Dim folder As IEdmFolder5 = Nothing
                    file = cVault.GetFileFromPath(ePDMElements(ilist).Tag, folder)
                    If file Is Nothing Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg024"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Continue For
                    End If
                Else
                    Continue For
                End If
                'UnLock pdm file
                If file.IsLocked = True Then
                    Try
                        ' Only the form's handle is passed; the item's parent folder is not used
                        ' for the unlock.
                        file.UnlockFile(Handle.ToInt32)
                    Catch myError As Exception
                        MsgBox(myError.Message)
                        blError = True
                        myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
                    End Try
                Else
                    ' A file that is not locked gets no call and no message, and its columns keep
                    ' their text.
                    blError = True
                End If

                ' Blank text, not removal, marks the row as no longer locked; header matching
                ' works as in CheckoutSelection.
                If blError = False Then
                    For Each element As ColumnHeader In LV.Columns
                        If element.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034") Then ePDMElements(ilist).SubItems(element.Index).Text = ""
                        If element.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035") Then ePDMElements(ilist).SubItems(element.Index).Text = ""
                        If element.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036") Then ePDMElements(ilist).SubItems(element.Index).Text = ""
                    Next element
                End If
            Next ilist
        Catch myError As Exception
            MsgBox(myError.Message)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'CheckinSelection'", , )
            myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
        End Try
    End Sub
    ''' <summary>
    ''' Checkout all the file selected
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckoutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckoutToolStripMenuItem.Click
        ' Resolves the target list the same way as the delete handler, then locks the selected
        ' files.
        Try
            Dim SelectedPDMfiles As New List(Of ListViewItem)
            Dim ctr As Control = Me.ContextMenuStrip1.SourceControl
            Dim swflv As ListView = Nothing

            If ctr.GetType().Name = "ListView" Then
                swflv = CType(ctr, ListView)
            ElseIf (ctr.GetType().Name = "TreeListView") Then
                swflv = CType(ctr, myPDMTreeListView.TreeListView).mcListTreeView
            End If
            SelectedPDMfiles = GetSelectedeLVitemFiles(swflv)
            swflv.BeginUpdate()
            CheckoutSelection(SelectedPDMfiles, swflv)
            swflv.Refresh()
            ' The new lock texts can be wider than the old cells, so the columns are resized to
            ' their content before redrawing resumes.
            swflv.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            swflv.EndUpdate()
        Catch myError As Exception
            MsgBox(myError.Message)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'CheckoutToolStripMenuItem_Click'", , )
            myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
        End Try

    End Sub
    ''' <summary>
    ''' Unlock selected file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckinToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckinToolStripMenuItem.Click
        ' Same list resolution as the other menu handlers, followed by the unlock.
        Try
            Dim SelectedPDMfiles As New List(Of ListViewItem)
            Dim ctr As Control = Me.ContextMenuStrip1.SourceControl
            Dim swflv As ListView = Nothing

            If ctr.GetType().Name = "ListView" Then
                swflv = CType(ctr, ListView)
            ElseIf (ctr.GetType().Name = "TreeListView") Then
                swflv = CType(ctr, myPDMTreeListView.TreeListView).mcListTreeView
            End If
            SelectedPDMfiles = GetSelectedeLVitemFiles(swflv)
            swflv.BeginUpdate()
            CheckinSelection(SelectedPDMfiles, swflv)
            swflv.Refresh()
            swflv.EndUpdate()
        Catch myError As Exception
            MsgBox(myError.Message)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'CheckinToolStripMenuItem_Click'", , )
            myPDMStandard.ralreTia_WriteErrInLog(myError, Err,)
        End Try
    End Sub
#End Region

#Region "Tri des colonnes"
    ''' <summary>
    ''' The direction is tracked per list, not per column. With an ascending list, a click on column
    ''' 2 sorts column 2 descending, and a following click on column 3 sorts column 3 ascending. A
    ''' list whose Sorting is None takes the Else branch, so its first click sorts ascending.
    ''' </summary>
    Private Sub Sorting(ByRef LV As ListView, ByRef e As System.Windows.Forms.ColumnClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the sort starts.
        Application.DoEvents()

        If LV.Sorting = System.Windows.Forms.SortOrder.Ascending Then
            ' The comparer is set for the clicked column before Sorting is changed, so the sort
            ' that follows uses this column.
            LV.ListViewItemSorter = New ListViewItemComparerDown(e.Column)
            LV.Sorting = System.Windows.Forms.SortOrder.Descending
        Else
            LV.ListViewItemSorter = New ListViewItemComparerUp(e.Column)
            LV.Sorting = System.Windows.Forms.SortOrder.Ascending
        End If

        ' The normal cursor is restored after both the comparer and the order have been applied.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every ColumnClick handler below passes its own list to Sorting, so all lists share the same
    ''' toggle rule.
    ''' </summary>
    Private Sub swflvMapping_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvMapping.ColumnClick
        Sorting(swflvMapping, e)
    End Sub
    Private Sub swflvCheckout_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvCheckout.ColumnClick
        Sorting(swflvCheckout, e)
    End Sub
    Private Sub swflvRollBack_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvRollBack.ColumnClick
        Sorting(swflvRollBack, e)
    End Sub
    Private Sub swflvDuplicate_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvDuplicate.ColumnClick
        Sorting(swflvDuplicate, e)
    End Sub
    Private Sub swflvDelete_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvDelete.ColumnClick
        Sorting(swflvDelete, e)
    End Sub
    Private Sub swflvRebuild_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvRebuild.ColumnClick
        Sorting(swflvRebuild, e)
    End Sub
    Private Sub swflvUsedVar_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvUsedVar.ColumnClick
        Sorting(swflvUsedVar, e)
    End Sub
    Private Sub swflvRevisions_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvRevisions.ColumnClick
        Sorting(swflvRevisions, e)
    End Sub
    Private Sub swflvWasIn_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvWasIn.ColumnClick
        Sorting(swflvWasIn, e)
    End Sub
    Private Sub swflvSysHistory_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvSysHistory.ColumnClick
        Sorting(swflvSysHistory, e)
    End Sub
    Private Sub swflvSizeOfProject_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvSizeOfProject.ColumnClick
        Sorting(swflvSizeOfProject, e)
    End Sub
    Private Sub swflvTasks_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvTasks.ColumnClick
        ' The tasks list is the last of the lists wired to the shared sort toggle.
        Sorting(swflvTasks, e)
    End Sub

#End Region

End Class
