' Drives the result form's context menu: when it opens, each file verb is enabled or disabled
' according to the list control that raised it and, for the two tree lists, the selected row. The
' History and Destroy handlers resolve that control to a plain ListView, either directly or
' through a TreeListView's mcListTreeView. They then gather the selected items with
' GetSelectedeLVitemFiles and either open a history window or call DeleteSelection after a Yes/No
' confirmation. Destroy purges deleted items from a vault folder and writes a status line per file
' to the log. Two nested comparers order ListView items by one column's text, one descending and
' one ascending.
Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Partial Public Class clResult
    Inherits Form

#Region "VerbsFiles"
    ''' <summary>
    ''' The branch is chosen by the Name of the control that opened the menu. In the two tree-list
    ''' cases nothing is changed when no row is selected, so the items keep the state left by the
    ''' previous opening.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opened(sender As Object, e As EventArgs) Handles ContextMenuStrip1.Opened
        Select Case CType(sender, ContextMenuStrip).SourceControl.Name
            ' Size and rights lists hold no file rows, so only AllerÀToolStripMenuItem stays
            ' usable.
            Case "swflvSizeOfProject", "swflvRightsGroups", "swflvRightsUsers"
                tsmiOpenPDMViewer.Enabled = False
                OuvrirToolStripMenuItem.Enabled = False
                swtsmOpenWith.Enabled = False
                AllerÀToolStripMenuItem.Enabled = True
                CheckoutToolStripMenuItem.Enabled = False
                CheckinToolStripMenuItem.Enabled = False
                DeleteToolStripMenuItem.Enabled = False
                DestroyStripMenuItem.Enabled = False
                HistoryToolStripMenuItem.Enabled = False
            ' Empty-folder rows allow navigation, delete and destroy, but no verb that needs a
            ' file version.
            Case "swflvEmptyFolders"
                tsmiOpenPDMViewer.Enabled = False
                OuvrirToolStripMenuItem.Enabled = False
                swtsmOpenWith.Enabled = False
                AllerÀToolStripMenuItem.Enabled = True
                CheckoutToolStripMenuItem.Enabled = False
                CheckinToolStripMenuItem.Enabled = False
                DeleteToolStripMenuItem.Enabled = True
                DestroyStripMenuItem.Enabled = True
                HistoryToolStripMenuItem.Enabled = False
            ' Task rows support no verb at all.
            Case "swflvTasks"
                tsmiOpenPDMViewer.Enabled = False
                OuvrirToolStripMenuItem.Enabled = False
                swtsmOpenWith.Enabled = False
                AllerÀToolStripMenuItem.Enabled = False
                CheckoutToolStripMenuItem.Enabled = False
                CheckinToolStripMenuItem.Enabled = False
                DeleteToolStripMenuItem.Enabled = False
                DestroyStripMenuItem.Enabled = False
                HistoryToolStripMenuItem.Enabled = False
            ' Only the first selected row decides. A StateImageIndex of 1 enables every verb; any
            ' other index leaves only History enabled.
            Case "swftlvBomDelete"
                Dim swTLvItemSelected As ListViewItem = Nothing
                If swftlvBomDelete.mcListTreeView.SelectedItems.Count > 0 Then swTLvItemSelected = swftlvBomDelete.mcListTreeView.SelectedItems(0)
                If swTLvItemSelected IsNot Nothing Then
                    If swTLvItemSelected.StateImageIndex = 1 Then
                        tsmiOpenPDMViewer.Enabled = True
                        OuvrirToolStripMenuItem.Enabled = True
                        swtsmOpenWith.Enabled = True
                        AllerÀToolStripMenuItem.Enabled = True
                        CheckoutToolStripMenuItem.Enabled = True
                        CheckinToolStripMenuItem.Enabled = True
                        DeleteToolStripMenuItem.Enabled = True
                        DestroyStripMenuItem.Enabled = True
                        HistoryToolStripMenuItem.Enabled = True
                    Else
                        tsmiOpenPDMViewer.Enabled = False
                        OuvrirToolStripMenuItem.Enabled = False
                        swtsmOpenWith.Enabled = False
                        AllerÀToolStripMenuItem.Enabled = False
                        CheckoutToolStripMenuItem.Enabled = False
                        CheckinToolStripMenuItem.Enabled = False
                        DeleteToolStripMenuItem.Enabled = False
                        DestroyStripMenuItem.Enabled = False
                        HistoryToolStripMenuItem.Enabled = True
                    End If
                End If
            ' Only top-level rows (IndentCount 0) get verbs; a nested row at indent 1 or more
            ' disables every item.
            Case "swftlvRefOutVault"
                Dim swTLvItemSelected As ListViewItem = Nothing
                If swftlvRefOutVault.mcListTreeView.SelectedItems.Count > 0 Then swTLvItemSelected = swftlvRefOutVault.mcListTreeView.SelectedItems(0)
                If swTLvItemSelected IsNot Nothing Then
                    If swTLvItemSelected.IndentCount = 0 Then
                        tsmiOpenPDMViewer.Enabled = True
                        OuvrirToolStripMenuItem.Enabled = True
                        swtsmOpenWith.Enabled = True
                        AllerÀToolStripMenuItem.Enabled = True
                        CheckoutToolStripMenuItem.Enabled = True
                        CheckinToolStripMenuItem.Enabled = True
                        DeleteToolStripMenuItem.Enabled = True
                        DestroyStripMenuItem.Enabled = True
                        HistoryToolStripMenuItem.Enabled = True
                    Else
                        tsmiOpenPDMViewer.Enabled = False
                        OuvrirToolStripMenuItem.Enabled = False
                        swtsmOpenWith.Enabled = False
                        AllerÀToolStripMenuItem.Enabled = False
                        CheckoutToolStripMenuItem.Enabled = False
                        CheckinToolStripMenuItem.Enabled = False
                        DeleteToolStripMenuItem.Enabled = False
                        DestroyStripMenuItem.Enabled = False
                        HistoryToolStripMenuItem.Enabled = False
                    End If
                End If
            ' Any control not named above gets every verb enabled.
            Case Else
                tsmiOpenPDMViewer.Enabled = True
                OuvrirToolStripMenuItem.Enabled = True
                swtsmOpenWith.Enabled = True
                AllerÀToolStripMenuItem.Enabled = True
                CheckoutToolStripMenuItem.Enabled = True
                CheckinToolStripMenuItem.Enabled = True
                DeleteToolStripMenuItem.Enabled = True
                DestroyStripMenuItem.Enabled = True
                HistoryToolStripMenuItem.Enabled = True
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Toggles grouping: turning it on goes through ShowGroups, while turning it off only clears
    ''' the property.
    ''' </summary>
    Private Sub swftsbCharProhibited_Click(sender As Object, e As EventArgs)
        If swflvCharProhibited.ShowGroups = False Then
            ShowGroups(swflvCharProhibited)
        Else
            swflvCharProhibited.ShowGroups = False
        End If
    End Sub

#Region "ContextMenuStrip Event"
    ''' <summary>
    ''' Opens the history window for exactly one selected file.
    ''' </summary>
    Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
        Dim swlithSelected As New List(Of ListViewItem)
        Dim ctrlSource As Control = ContextMenuStrip1.SourceControl
        Dim sourceLvw As ListView = Nothing
        ' The match is on the exact runtime type name, so a control whose type has another name
        ' leaves sourceLvw as Nothing.
        If ctrlSource.GetType().Name = "ListView" Then
            sourceLvw = ctrlSource
        Else
            If ctrlSource.GetType().Name = "TreeListView" Then
                Dim swTlvw As myPDMTreeListView.TreeListView = ctrlSource
                sourceLvw = swTlvw.mcListTreeView
            End If
        End If
        swlithSelected = GetSelectedeLVitemFiles(sourceLvw)
        ' With two or more items the msg092 notice is shown and nothing opens; with zero items the
        ' window still opens with an empty list.
        If swlithSelected.Count > 1 Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg092", "", "", "", "", "", ""), "PDMReport",
                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If

        Dim swlstrListViewItem As New List(Of String)

        ' Each item's Tag is added to a list of strings, so Tag must convert to String.
        For Each it As ListViewItem In swlithSelected
            swlstrListViewItem.Add(it.Tag)
        Next

        ' Show(Me) opens the window non-modally, owned by this form.
        Dim swffHistory As New swffHistory(myPDMStandard, cVault, swlstrListViewItem)
        swffHistory.Show(Me)
    End Sub

    ''' <summary>
    ''' Asks with msg091 and, on Yes, passes the selected items to DeleteSelection with True as its
    ''' second argument.
    ''' </summary>
    Private Sub DestroyStripMenuItem_Click(sender As Object, e As EventArgs) Handles DestroyStripMenuItem.Click
        Try
            Dim swlithSelected As New List(Of ListViewItem)
            Dim ctrlSource As Control = ContextMenuStrip1.SourceControl
            Dim sourceLvw As ListView = Nothing
            If ctrlSource.GetType().Name = "ListView" Then
                sourceLvw = ctrlSource
            Else
                If ctrlSource.GetType().Name = "TreeListView" Then
                    Dim swTlvw As myPDMTreeListView.TreeListView = ctrlSource
                    sourceLvw = swTlvw.mcListTreeView
                End If
            End If
            swlithSelected = GetSelectedeLVitemFiles(sourceLvw)
            If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg091", "", "", "", "", "", ""), "PDMReport", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                ' BeginUpdate holds repainting while DeleteSelection alters the list, and
                ' EndUpdate releases it after the refresh.
                sourceLvw.BeginUpdate()
                DeleteSelection(swlithSelected, True)
                sourceLvw.Refresh()
                sourceLvw.EndUpdate()
            End If

        Catch ex As Exception
            ' The error is shown to the user first, then written to the log as a label line and an
            ' exception record.
            MsgBox(ex.Message)
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'DeleteToolStripMenuItem_Click'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Purges the already-deleted items of DeletedFolder, including subfolders when blRecurcive is
    ''' True, and logs one status block per file. The current time is passed as the date argument,
    ''' and files and errors are filled by the call.
    ''' </summary>
    Private Sub Destroy(DeletedFolder As IEdmFolder7, blRecurcive As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor
            'Get all deleted files in selected folder
            Dim deletedDate As Date = Now
            Dim files As EdmFileInfo() = Nothing
            Dim errors As EdmBatchDelErrInfo() = Nothing
            DeletedFolder.DestroyDeletedItems(blRecurcive, deletedDate, files, errors)
            'Print out data on all deleted files

            Dim strPrintout As String = Nothing
            ' An empty array gives UBound -1, so the loop is skipped and strPrintout stays
            ' Nothing. A files array left as Nothing makes UBound throw, which lands in the
            ' general Catch below.
            For i As Integer = LBound(files) To UBound(files)
                Dim strLine As String = "DocumentID: " & files(i).mlFileID & ", FolderID: " & files(i).mlFolderID & ", File path: " & files(i).mbsPath & vbCrLf
                ' An mhResult of 0 means success. Any other value is written as hex, so 255
                ' appears as "0xFF".
                If files(i).mhResult = 0 Then
                    strLine = strLine & "Status: OK" & vbCrLf
                Else
                    strLine = strLine & " status: Failed=HRESULT = 0x" & files(i).mhResult.ToString("X")
                End If
                strPrintout = strPrintout & strLine & vbCrLf
            Next i

            ' This is reached as Nothing only when no file entry was iterated.
            If strPrintout Is Nothing Then
                myPDMStandard.myCAD_WriteInLog("No deleted files were found in the selected vault's root folder or subfolders.", False, Nothing)
            Else
                myPDMStandard.myCAD_WriteInLog("The status for each destroyed file is: " & vbCrLf & vbCrLf & strPrintout, False, Nothing)
            End If
            ' With no Finally block, the cursor is reset on each exit path separately.
            Me.Cursor = Cursors.Default
        Catch ex As System.Runtime.InteropServices.COMException
            myPDMStandard.myCAD_WriteInLog("Error in 'Destroy'", False, Nothing)
            myPDMStandard.myCAD_WriteInLog("HRESULT = 0x" & ex.ErrorCode.ToString("X") & vbCrLf & ex.Message, False, Nothing)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in 'Destroy'", False, Nothing)
            myPDMStandard.myCAD_WriteInLog(ex.Message, False, Nothing)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Class"
    ''' <summary>
    ''' Sorts ListView items in descending order of one column's text.
    ''' </summary>
    Public Class ListViewItemComparerDown
        Implements IComparer
        ''' <summary>
        ''' Index of the subitem compared; it defaults to 0, the item's own text.
        ''' </summary>
        Private inCol As Integer

        Public Sub New()
            ' Cree une instance par défaut de ListViewItemComparer.
            inCol = 0
        End Sub

        Public Sub New(column As Integer)
            ' Cree une instance de ListViewItemComparer par une colonne particuliers.
            inCol = column
        End Sub

        ' Effectue la comparaison de deux objets à l'aide de la méthode CompareString.
        Public Overloads Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Try
                ' The arguments are swapped, y before x: for x "A" and y "B", String.Compare("B",
                ' "A") is positive, so "A" sorts after "B".
                Dim returnVal As Integer = String.Compare(CType(y, ListViewItem).SubItems(inCol).Text, CType(x, ListViewItem).SubItems(inCol).Text)
                ' The concatenation is empty only when both texts are empty, and such pairs count
                ' as equal.
                If CType(x, ListViewItem).SubItems(inCol).Text & CType(y, ListViewItem).SubItems(inCol).Text = "" Then
                    Return 0
                Else
                    Return returnVal
                End If
            Catch
                ' Any failure, such as inCol past the end of SubItems or an argument that is not a
                ' ListViewItem, makes the pair compare as equal instead of stopping the sort.
                Return 0
            End Try

        End Function
    End Class ' Fin de la class ListViewItemComparerDown


    ''' <summary>
    ''' Sorts ListView items in ascending order of one column's text, using the same column rule as
    ''' the descending comparer.
    ''' </summary>
    Public Class ListViewItemComparerUp
        Implements IComparer
        Private inCol As Integer

        Public Sub New()
            '  instance par défaut de ListViewItemComparer.
            inCol = 0
        End Sub

        Public Sub New(column As Integer)
            '  instance de ListViewItemComparer par une colonne particuliers.
            inCol = column
        End Sub
        Public Overloads Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Try
                ' For x "A" and y "B" the result is negative, so "A" comes first. The comparison
                ' is culture-sensitive and case-sensitive.
                Return String.Compare(CType(x, ListViewItem).SubItems(inCol).Text, CType(y, ListViewItem).SubItems(inCol).Text)
            Catch
                Return 0
            End Try
        End Function
    End Class ' Fin de la class ListViewItemComparerUp
#End Region

End Class
