' Adds entries to the swflvFiles list view in two ways: by files and folders dropped onto it, and
' by files picked with the add button, either in the Windows open dialog or in the PDM vault
' browse dialog. It also gives the list view keyboard shortcuts for select-all, delete, refresh
' and copy. Both add paths take a snapshot of the current items with AddExistitemInList and pass
' it to AddFileOrFolder for each path. They then raise SendVault and mcFileAdded, await
' AddViewProperties to fill in the properties, and leave blProcessStart False. Exceptions are
' written to the log instead of being rethrown, since these are Async Sub handlers.
Imports myPDMStandard2013
Imports EPDM.Interop.epdm
Partial Public Class SelectFilesAndFolders
    Inherits UserControl
    'What happens when you drop files and folders
    Private Async Sub swflvFiles_DragDropAsync(sender As Object, e As DragEventArgs) Handles swflvFiles.DragDrop

        Try
            ' The cast assumes the drop carries a file list; if GetData returns Nothing, the
            ' failure that follows is caught and logged below.
            Dim oFiles As String() = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
            Dim sFile As String
            InitialyseSelectTypeFiles()

            'Activate the connector software 
            If ParentForm IsNot Nothing Then : ParentForm.Activate() : End If

            'Setup progress bar
            If mcProgressBar IsNot Nothing Then : mcProgressBar.Visible = True : mcProgressBar.Maximum = oFiles.Length : mcProgressBar.Value = 0 : End If

            'Get informations and fill the listview
            'With the function is a lot faster
            Dim oFilesInList As ArrayList = AddExistitemInList(Me.swflvFiles)
            'Prepare the list in database

            For Each sFile In oFiles
                ' When mEnableProgressFolders is True, dropped plain files are skipped completely
                ' and the progress bar does not advance; only folders are handled.
                If mEnableProgressFolders = False Then
                    If mcProgressBar IsNot Nothing Then : mcProgressBar.Value = mcProgressBar.Value + 1 : End If
                    If IO.File.Exists(sFile) = True Then
                        ' The extension is upper-cased, so ".mclst" and ".MCLST" are treated the
                        ' same.
                        Select Case IO.Path.GetExtension(sFile).ToUpper
                            Case ".MCLST", ".MCFVT"
                                ' List files are expanded asynchronously and awaited, unlike the
                                ' other cases, which are added synchronously.
                                Await AddFileListAsync(Me.swflvFiles, sFile, swfcbRecursivity.Checked, swfcbEnlarge.Checked, Label1, oFilesInList, swfcmsDocumentList)
                            Case ".CSV"
                                ' This is the only call here that passes 12 rather than -1 as the
                                ' fifth argument.
                                AddFileOrFolder(Me.swflvFiles, sFile, swfcbEnlarge.Checked, oFilesInList, 12, swfcmsDocumentList)
                            Case Else
                                ' The first non-vault file stops the whole drop, and entries added
                                ' in earlier iterations stay in the list.
                                If Not IsEpdmFileOrFolder(False, sFile) Then
                                    MessageBox.Show(myCADstandard.mcmyCAD.Traduction("msg68"), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    ' Exit Sub still runs Finally, so the bar is hidden and
                                    ' blProcessStart is reset, but SendVault, mcFileAdded and
                                    ' AddViewProperties are skipped.
                                    Exit Sub
                                End If
                                AddFileOrFolder(Me.swflvFiles, sFile, swfcbEnlarge.Checked, oFilesInList, -1, swfcmsDocumentList)
                        End Select
                    End If
                End If

                ' This directory check is separate from the file check above, so folders are
                ' handled whatever mEnableProgressFolders is.
                If IO.Directory.Exists(sFile) = True Then
                    If Me.swfcbRecursivity.Checked = True Then
                        If mEnableProgressFolders = False Then
                            AddFileOrFolder(Me.swflvFiles, sFile, swfcbEnlarge.Checked, oFilesInList, -1, swfcmsDocumentList)
                        Else
                            'Get the list of files on the folder
                            Dim oFolderFilesList As New List(Of InfoFile)
                            ' The folder's own entry is placed first, marked as an Ok vault
                            ' folder, before AddFolderToFolderListPDM appends what it contains.
                            Dim oFolderInfo As New InfoFile
                            oFolderInfo.stFileName = sFile
                            oFolderInfo.FileStatus = InfoFile.eFileStatus.Ok
                            oFolderInfo.Comment = ""
                            oFolderInfo.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                            oFolderInfo.isFolder = True
                            oFolderFilesList.Add(oFolderInfo)
                            Programme.AddFolderToFolderListPDM(sFile, oFolderFilesList)
                            ' The returned list is discarded; duplicate checks below still use
                            ' oFilesInList, the snapshot taken before the loop.
                            AddExistitemInList(Me.swflvFiles)
                            For Each oFileInfo As InfoFile In oFolderFilesList
                                ' Pumps messages between entries so the window keeps repainting
                                ' during a long folder expansion.
                                System.Windows.Forms.Application.DoEvents()
                                ' Entries expanded from a folder get no context menu (Nothing).
                                AddFileOrFolder(Me.swflvFiles, oFileInfo.stFileName, swfcbEnlarge.Checked, oFilesInList, -1, Nothing)
                            Next
                        End If
                    Else
                        AddFileOrFolder(Me.swflvFiles, sFile, swfcbEnlarge.Checked, oFilesInList, -1, swfcmsDocumentList)
                    End If
                End If
            Next
            ' Raised once, after every dropped path has been processed.
            RaiseEvent SendVault(myCADEpdm.GetVault, myCADstandard)
            RaiseEvent mcFileAdded(Nothing, Nothing)
            'Update all informations in the listview
            Await AddViewProperties(swflvFiles, swfcbRecursivity.Checked)

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            If mcProgressBar IsNot Nothing Then : mcProgressBar.Visible = False : End If
            ' Cleared only after the refresh has finished or failed.
            blProcessStart = False
        End Try
    End Sub
    'When user click one of those keys
    Private Async Sub swflvFiles_KeyDownAsync(sender As Object, e As KeyEventArgs) Handles swflvFiles.KeyDown
        Try
            Dim stCopy As String = ""

            Select Case e.KeyCode
                'CTRL+A
                Case Keys.A
                    ' Ctrl+A selects every row; plain A does nothing.
                    If e.Control = True Then
                        For Each listItem As ListViewItem In swflvFiles.Items
                            listItem.Selected = True
                        Next
                    End If
                'Delete
                Case Keys.Delete
                    For Each listItem As ListViewItem In swflvFiles.SelectedItems
                        listItem.Remove()
                    Next
                    ' Raised on each Delete press, even when no row was selected.
                    RaiseEvent mcFileRemoved(sender, e)
                'F5
                Case Keys.F5
                    ' Cleared before the refresh, as the add-button handler also does before
                    ' calling AddViewProperties.
                    blProcessStart = False
                    Await AddViewProperties(swflvFiles, swfcbRecursivity.Checked)
                'CTRL+C
                Case Keys.C
                    If e.Control = True Then
                        For Each listItem As ListViewItem In swflvFiles.Items
                            ' Every row is copied, not only selected ones; each cell is followed
                            ' by a tab and each row by CRLF, so two cells "A","B" give
                            ' "A<TAB>B<TAB><CRLF>".
                            For i As Integer = 0 To swflvFiles.Columns.Count - 1 Step 1
                                stCopy = stCopy & listItem.SubItems(i).Text & (vbTab)
                            Next i
                            stCopy = stCopy & vbCrLf
                        Next
                        Clipboard.Clear()
                        Clipboard.SetText(stCopy)
                    End If
            End Select
            ' The count label is rewritten after any key press, including keys not handled above.
            Me.Label1.Text = swflvFiles.Items.Count & " " & myCADstandard.mcmyCAD.Traduction("msg42")
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    'Add a file (button click)
    Private Async Sub swfbPathFiles_Click(sender As Object, e As EventArgs) Handles swfbPathFiles.Click

        Try

            Dim myVault As IEdmVault5 = myCADEpdm.GetVault
            Dim myFilesToadd As New List(Of String)

            myCADstandard.myCAD_WriteInLog("Add files (SelectFilesAndFolders)")

            Dim myFilter As String = ""
            Dim stmyFiles As String = ""
            swfofdAddFile.Title = myCADstandard.mcmyCAD.Traduction("msg04")
            'Select type of files
            Dim myWin As New frmType(Me)
            ' The type form is never shown; its Load handler is called directly and the checkbox
            ' states it sets up are read.
            myWin.frmType_Load(myWin, Nothing)
            If myWin.swfcbPart.Checked Then
                ' Each checked type adds a translated filter entry and its pattern; all patterns
                ' are also collected in stmyFiles for a combined entry.
                myFilter = myFilter & "|" & myCADstandard.mcmyCAD.Traduction("msg45")
                stmyFiles = stmyFiles & "*.sldprt;"
            End If
            If myWin.swfcbAssembly.Checked Then
                myFilter = myFilter & "|" & myCADstandard.mcmyCAD.Traduction("msg46")
                stmyFiles = stmyFiles & "*.sldasm;"
            End If
            If myWin.swfcbDrawing.Checked Then
                myFilter = myFilter & "|" & myCADstandard.mcmyCAD.Traduction("msg47")
                stmyFiles = stmyFiles & "*.slddrw;"
            End If
            If myWin.swfcbOther.Checked Then
                ' Each extension typed under Other becomes its own "(*.ext)|*.ext" entry; the
                ' input is split on semicolons.
                Dim oFilesType As String() = myWin.swftbOther.Text.Split(CType(";", Char()))
                For Each sFileType As String In oFilesType
                    myFilter = myFilter & "|(*." & sFileType & ")|*." & sFileType
                    stmyFiles = stmyFiles & "*." & sFileType & ";"
                Next
            End If
            myFilter = myFilter & "|" & myCADstandard.mcmyCAD.Traduction("msg53")
            If stmyFiles <> "" Then
                ' The combined entry is put in front and the trailing semicolon is trimmed only
                ' from its label; for part and drawing this gives "|label
                ' (*.sldprt;*.slddrw)|*.sldprt;*.slddrw;|…".
                myFilter = "|" & myCADstandard.mcmyCAD.Traduction("SelectFilesAndFolders.swfbTypeFiles.Text") & " (" & Strings.Left(stmyFiles, stmyFiles.Length - 1) & ")|" & stmyFiles & myFilter
            End If
            myWin.Close()
            ' The form is disposed once its options have been read into the filter strings.
            myWin.Dispose()
            myWin = Nothing
            'Select files
            If Me.sView = "" Then
                ' The filter always starts with "|", and Mid drops it; with no view name set, the
                ' Windows open dialog is used.
                swfofdAddFile.Filter = Mid(myFilter, 2)
                swfofdAddFile.FilterIndex = 1
                swfofdAddFile.Multiselect = True
                ' On Cancel nothing is added, but the handler still goes on to raise SendVault and
                ' refresh the list.
                If swfofdAddFile.ShowDialog = DialogResult.OK Then
                    ' Only the first selected file is checked against the vault, yet all selected
                    ' files are added.
                    If Not IsEpdmFileOrFolder(False, swfofdAddFile.FileName) Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction("msg68"), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    For Each sFile As String In swfofdAddFile.FileNames
                        myFilesToadd.Add(sFile)
                    Next
                End If
            Else
                ' Logs into the vault named by sView when not already logged in, then browses from
                ' the vault root.
                If myVault.IsLoggedIn = False Then : myVault.LoginAuto(sView, Handle.ToInt32) : End If
                Dim myFiles As EdmStrLst5 = myVault.BrowseForFile(Handle.ToInt32, 10, Mid(myFilter, 2), "", "", myVault.RootFolderPath, myCADstandard.mcmyCAD.Traduction("msg04"))
                ' Nothing means the browse was cancelled.
                If myFiles Is Nothing Then : Exit Sub : End If
                Dim myPos As IEdmPos5 = myFiles.GetHeadPosition
                ' As with the Windows dialog, only the first returned path is checked.
                If Not IsEpdmFileOrFolder(False, myFiles.GetNext(myPos)) Then
                    MessageBox.Show(myCADstandard.mcmyCAD.Traduction("msg68"), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' The position is reset because GetNext above moved it past the first path.
                myPos = myFiles.GetHeadPosition
                While Not myPos.IsNull
                    myFilesToadd.Add(myFiles.GetNext(myPos))
                End While
            End If

            'Add files to list
            RaiseEvent SendVault(myVault, myCADstandard)

            'Get informations and fill the listview
            If Me.ParentForm IsNot Nothing Then : Me.ParentForm.Activate() : End If

            'Prepare the list in database
            Dim myFilesName As ArrayList = AddExistitemInList(Me.swflvFiles)

            'Setup progress bar
            Dim myValue As Integer
            Dim BlProgBarvisible As Boolean
            If oProgressBar IsNot Nothing Then
                oProgressBar.Minimum = 0
                oProgressBar.Value = 0
                oProgressBar.Style = ProgressBarStyle.Blocks
                ' Maximum is count + 1, so after the loop the bar stops one step short of full.
                oProgressBar.Maximum = myFilesToadd.Count + 1
                ' The bar's earlier visibility is saved and restored after the loop.
                BlProgBarvisible = oProgressBar.Visible
                oProgressBar.Visible = True
            End If
            'I created this function because it's way more faster this way
            For Each sFile As String In myFilesToadd
                If oProgressBar IsNot Nothing Then
                    myValue = oProgressBar.Value + 1
                    oProgressBar.Value = myValue
                End If
                AddFileOrFolder(Me.swflvFiles, sFile, swfcbEnlarge.Checked, myFilesName, -1, swfcmsDocumentList)
            Next

            'Unload progress bar
            If oProgressBar IsNot Nothing Then : oProgressBar.Value = 0 : oProgressBar.Visible = BlProgBarvisible : End If

            blProcessStart = False
            Await AddViewProperties(Me.swflvFiles, Me.swfcbRecursivity.Checked)
            ' Unlike the drop handler, mcFileAdded is raised here only after the properties
            ' refresh has finished.
            RaiseEvent mcFileAdded(sender, e)

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
End Class
