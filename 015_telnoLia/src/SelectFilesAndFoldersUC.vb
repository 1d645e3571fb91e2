' Lets the user choose a folder, adds it and its contents to the swflvFiles list view, manages the
' column settings dialog, and replaces a selected list entry with what it contains. Every path
' that adds entries first takes a snapshot of the current items with AddExistitemInList. It then
' passes that snapshot to each AddFileOrFolder call. Last, it resets blProcessStart to False and
' awaits AddViewProperties to fill the columns. The optional oProgressBar, the mcProgressFolders
' flag and the recursivity and enlarge check boxes are shared state that decide how paths are
' expanded.
Imports System.IO
Imports System.Text
Imports System.Windows
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.FolderSelect
Partial Public Class SelectFilesAndFolders
    Inherits UserControl
#Region "Buttons environment"
    ''' <summary>
    ''' Chooses a source folder, remembers it and fills the list with it. When sView is empty the
    ''' local folder dialog is used; otherwise the vault's own browse dialog is used after an
    ''' automatic login with sView.
    ''' </summary>
    Private Async Sub swfbPathFolder_Click(sender As Object, e As EventArgs) Handles swfbPathFolder.Click
        'Path du dossier à traiter
        Try
            Dim oVault As IEdmVault5 = myCADEpdm.GetVault
            Dim stPath As String = ""

            Select Case sView
                Case ""
                    Dim oFolderBrowserDialog As FolderSelectDialog = myCADstandard.mcControl.OpenFolderDialog
                    ' The dialog opens on the last folder stored in the XML setting, falling back
                    ' to its current SelectedPath; the same section and key are written after a
                    ' successful pick below.
                    oFolderBrowserDialog.InitialDirectory = myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders",
                                                                               "swffbdRootFolder.SelectedPath",
                                                                               oFolderBrowserDialog.SelectedPath,
                                                                               "2025",
                                                                               stApplicationName)
                    'message
                    oFolderBrowserDialog.Title = myCADstandard.mcmyCAD.Traduction("msg25")

                    ' When the control has no parent form, hWndParent stays IntPtr.Zero and the
                    ' dialog is shown without an owner.
                    Dim hWndParent As IntPtr
                    If Me.ParentForm IsNot Nothing Then hWndParent = Me.ParentForm.Handle

                    ' A pick counts only when the dialog returns OK and the folder exists on disk;
                    ' IsEpdmFileOrFolder must also accept the path, otherwise a message is shown
                    ' and nothing is saved or added.
                    If oFolderBrowserDialog.ShowDialog(hWndParent) = DialogResult.OK And IO.Directory.Exists(oFolderBrowserDialog.SelectedPath) Then
                        'control epdm en local
                        If Not IsEpdmFileOrFolder(True, oFolderBrowserDialog.SelectedPath) Then
                            MessageBox.Show(myCADstandard.mcmyCAD.Traduction("msg67"), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        stPath = oFolderBrowserDialog.SelectedPath
                    End If
                Case Else
                    ' The window handle is passed as Int32; when the user cancels the vault dialog
                    ' it returns Nothing and stPath stays empty.
                    If Not oVault.IsLoggedIn Then oVault.LoginAuto(sView, Me.Handle.ToInt32)
                    Dim oFolder As IEdmFolder5 = oVault.BrowseForFolder(Me.Handle.ToInt32, myCADstandard.mcmyCAD.Traduction("msg25"))
                    If oFolder IsNot Nothing Then stPath = oFolder.LocalPath
            End Select
            'remet le form devant car se retrouve derrière
            If ParentForm IsNot Nothing Then Me.ParentForm.Activate()
            ' Leaving here on an empty path keeps the previously saved folder setting unchanged.
            If stPath = "" Then Exit Sub
            myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders",
                                                  "swffbdRootFolder.SelectedPath",
                                                   stPath,
                                                   "2025",
                                                   stApplicationName)
            '****event ***
            RaiseEvent SendVault(oVault, myCADstandard)
            ' The same snapshot of existing items is handed to every AddFileOrFolder call in this
            ' handler.
            Dim gArrayView As ArrayList = AddExistitemInList(swflvFiles)

            ' In recursive mode with mcProgressFolders, the root and its subfolders are added one
            ' folder entry at a time; otherwise a single AddFileOrFolder call on the root path,
            ' with the context menu, does the work. For example, if AddFolderToFolderListPDM
            ' appends two subfolders, the list holds three entries and the loop makes three calls.
            If swfcbRecursivity.Checked AndAlso mcProgressFolders Then
                'ajout de la liste des dossiers sous-jacents
                Dim oListOfInfoFile As New List(Of InfoFile)
                ' The root itself is the first entry, marked as a folder with Ok status and an
                ' empty comment.
                Dim oInfoFile As New InfoFile
                With oInfoFile
                    .stFileName = stPath
                    .FileStatus = InfoFile.eFileStatus.Ok
                    .Comment = ""
                    .TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                    .isFolder = True
                End With

                oListOfInfoFile.Add(oInfoFile)
                'ajoute les dossiers sous-jacents
                AddFolderToFolderListPDM(stPath, oListOfInfoFile)
                'ajoute les fichiers sous-jacents
                AddExistitemInList(swflvFiles)
                For Each oInfoFileLoop In oListOfInfoFile
                    ' DoEvents lets the form repaint and handle input between folders.
                    Application.DoEvents()
                    AddFileOrFolder(swflvFiles, oInfoFileLoop.stFileName, swfcbEnlarge.Checked, gArrayView)
                Next
                ' The flag is reset before the columns are filled, and mcFileAdded is raised only
                ' after that await finishes; Exit Sub keeps the single-path branch from running as
                ' well.
                blProcessStart = False
                'ajoute les informations des colonnes avec le threadcount
                Await AddViewProperties(swflvFiles, swfcbRecursivity.Checked)
                RaiseEvent mcFileAdded(sender, e)
                Exit Sub
            End If
            'add un fichier ou dossier
            AddFileOrFolder(swflvFiles, stPath, swfcbEnlarge.Checked, gArrayView, , swfcmsDocumentList)
            blProcessStart = False
            'ajoute les informations des colonnes avec le threadcount
            Await AddViewProperties(swflvFiles, swfcbRecursivity.Checked)
            RaiseEvent mcFileAdded(sender, e)
        Catch ex As Exception
            ' Any failure is only written to the log; the user sees no message.
            myCADstandard.ralreTia_WriteErrInLog(ex, Err)
        End Try

    End Sub
#End Region
#Region "Menu de paramètres"
    ''' <summary>
    ''' Opens frmSettings on the tab with index 3. The owning form's TopMost is switched off for the
    ''' modal dialog and restored afterwards. When the dialog returns OK, the columns are rebuilt
    ''' and a save is forced.
    ''' </summary>
    Private Async Sub miManageColumns_ClickAsync(sender As Object, e As EventArgs) Handles miManageColumns.Click
        'affiche les options de lancement du programme

        Try
            Dim oForm As Form = swfbTypeFiles.FindForm()
            Dim blTopMost As Boolean = oForm.TopMost
            oForm.TopMost = False
            Dim oFrmSettings As New frmSettings(Me)
            oFrmSettings.swftbOptions.SelectTab(3)
            If oFrmSettings.ShowDialog = DialogResult.OK Then
                blProcessStart = False
                Await AddViewProperties(swflvFiles, swfcbRecursivity.Checked)
                ' The flag is raised before the MouseEnter handler is called directly with Nothing
                ' arguments, so that handler already sees it set.
                blReorderColunm = True
                'enregistre les colonnes masquée.non masquée
                SelectFilesAndFolders_MouseEnter(Nothing, Nothing) 'force la sauvegarde
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            oFrmSettings.Dispose()
            oForm.TopMost = blTopMost
        Catch ex As Exception
            myCADstandard.ralreTia_WriteErrInLog(ex, Err)
        End Try

    End Sub
#End Region
#Region "Menu Contextuel"
    ''' <summary>
    ''' Replaces the first selected entry with its contents. The item's ImageIndex picks the method:
    ''' 0 expands a folder, 5 hands the path to AddFileListAsync, and 12 reads a text file of paths.
    ''' The control is disabled and shows a wait cursor while this runs.
    ''' </summary>
    Private Async Sub miDissolve_ClickAsync(sender As Object, e As EventArgs) Handles miDissolve.Click
        'clique droit permet de dissoudre un favori
        Try
            'réinitialise les filtres sélectionnés
            InitialyseSelectTypeFiles()
            myCADstandard.ralreTia_WriteInLog("Dissolve favorite or folder (SelectFilesAndFolders)")
            ' The type filters are reset even when nothing is selected; leaving here comes before
            ' the control is disabled.
            If swflvFiles.SelectedItems.Count = 0 Then Exit Sub
            Dim oListviewItem As ListViewItem = swflvFiles.SelectedItems.Item(0)
            Enabled = False
            ParentForm.Cursor = Cursors.WaitCursor
            'dissoud dossier ou favoris
            Dim stFileName As String = oListviewItem.Text
            ' The full path in the second column, not the displayed name, is the source that gets
            ' expanded.
            Dim stFullName As String = oListviewItem.SubItems(1).Text
            Dim blProgressbarVisible As Boolean
            ' For any other image index nothing is removed, but the common tail still raises
            ' SendVault and refreshes the columns.
            Select Case oListviewItem.ImageIndex
                Case 0
                    Dim intRep As DialogResult = myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg20"),
                                                                                      MessageBoxButtons.YesNo,
                                                                                      MessageBoxIcon.Question)
                    If intRep = DialogResult.Yes Then
                        'remove uniquement le favorie supprimé de la liste mais défini auparavant mi recursivity afin de ne pas l'absorber
                        swflvFiles.BeginUpdate()
                        ' The item is removed before AddExistitemInList runs, so the snapshot no
                        ' longer contains it.
                        oListviewItem.Remove()
                        'provide file list
                        Dim oListOfInfoFile As New List(Of InfoFile)
                        'mode de lancement normal oprogressbar=nothing
                        If Not mcProgressFolders Then
                            ' Without mcProgressFolders the folder is expanded straight into
                            ' files, honouring the recursivity box. With it, folder entries are
                            ' listed instead: the folder plus its subfolders when recursive, or
                            ' the folder alone when not.
                            AddFolderToFileListPDM(stFullName, oListOfInfoFile, swfcbRecursivity.Checked)
                        Else
                            If swfcbRecursivity.Checked Then
                                'provide folder list
                                Dim oInfofile As New InfoFile
                                With oInfofile
                                    .stFileName = stFullName
                                    .FileStatus = InfoFile.eFileStatus.Ok
                                    .Comment = ""
                                    .TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                                    .isFolder = True
                                End With
                                oListOfInfoFile.Add(oInfofile)
                                'ajoute les dossiers sous-jacents
                                AddFolderToFolderListPDM(stFullName, oListOfInfoFile)
                            Else
                                'provide folder list
                                Dim oInfofile As New InfoFile
                                With oInfofile
                                    .stFileName = stFullName
                                    .FileStatus = InfoFile.eFileStatus.Ok
                                    .Comment = ""
                                    .TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                                    .isFolder = True
                                End With
                                oListOfInfoFile.Add(oInfofile)
                            End If
                        End If
                        If oProgressBar IsNot Nothing Then
                            oProgressBar.Minimum = 0
                            oProgressBar.Value = 0
                            oProgressBar.Style = ProgressBarStyle.Blocks
                            ' Maximum is the entry count plus one, so one increment per entry
                            ' stays in range; for 4 entries Maximum is 5 and Value ends at 4. The
                            ' previous visibility is kept so it can be restored afterwards.
                            oProgressBar.Maximum = oListOfInfoFile.Count + 1
                            blProgressbarVisible = oProgressBar.Visible
                            oProgressBar.Visible = True
                            oProgressBar.Refresh()
                        End If

                        'ajoute les éléments dans la listview
                        Dim gArrayView As ArrayList = AddExistitemInList(swflvFiles)
                        ' Each entry advances the bar by one, and Refresh plus DoEvents let it
                        ' repaint inside the loop.
                        For Each oFileInfo In oListOfInfoFile
                            Application.DoEvents()
                            If oProgressBar IsNot Nothing Then oProgressBar.Refresh()
                            If oProgressBar IsNot Nothing Then
                                With oProgressBar
                                    .Value += 1
                                End With
                            End If
                            AddFileOrFolder(swflvFiles, oFileInfo.stFileName, swfcbEnlarge.Checked, gArrayView)
                        Next
                        If oProgressBar IsNot Nothing Then
                            oProgressBar.Value = 0
                            oProgressBar.Visible = blProgressbarVisible
                        End If
                    End If
                Case 5
                    Dim intRep As DialogResult = myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg21"),
                                                                                     MessageBoxButtons.YesNo,
                                                                                     MessageBoxIcon.Question)
                    If intRep = DialogResult.Yes Then
                        swflvFiles.BeginUpdate()
                        oListviewItem.Remove()
                        ' The snapshot is taken after the item is removed, and the same vault path
                        ' is passed on together with the recursivity and enlarge settings.
                        Dim gArrayView As ArrayList = AddExistitemInList(swflvFiles)
                        AddFileListAsync(swflvFiles, stFullName, swfcbRecursivity.Checked, swfcbEnlarge.Checked, Label1, gArrayView, swfcmsDocumentList)
                    End If
                Case 12
                    Dim intRep As DialogResult = myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg57"),
                                                                                     MessageBoxButtons.YesNo,
                                                                                     MessageBoxIcon.Question)
                    If intRep = DialogResult.Yes Then
                        swflvFiles.BeginUpdate()
                        If oProgressBar IsNot Nothing Then
                            oProgressBar.Minimum = 0
                            oProgressBar.Value = 0
                            oProgressBar.Style = ProgressBarStyle.Blocks
                            ' The bar's maximum comes from the number shown in the third column;
                            ' CInt throws on non-numeric text, and that exception reaches the
                            ' outer handler.
                            oProgressBar.Maximum = CInt(oListviewItem.SubItems(2).Text)
                            blProgressbarVisible = oProgressBar.Visible
                            oProgressBar.Visible = True
                        End If

                        Try
                            oListviewItem.Remove()
                            Dim gArrayView As ArrayList = AddExistitemInList(swflvFiles)
                            ' Encoding.Default reads the file in the system's default code page.
                            ' Each line is taken as one path and passed to AddFileOrFolder in file
                            ' order.
                            Dim sr As New StreamReader(stFullName, Encoding.Default)
                            If sr Is Nothing Then Exit Sub

                            Do While Not sr.EndOfStream
                                Dim stcurrentLine As String = sr.ReadLine
                                If oProgressBar IsNot Nothing Then
                                    With oProgressBar
                                        .Value += 1
                                    End With
                                End If
                                AddFileOrFolder(swflvFiles, stcurrentLine, swfcbEnlarge.Checked, gArrayView)
                            Loop
                            sr.Close()
                            sr.Dispose()
                        Catch ex As IOException
                            ' On an I/O error the message is owned by the form, the list update is
                            ' closed, and the cursor and Enabled are restored; the handler leaves
                            ' before SendVault and the column refresh.
                            myCADstandard.mcControl.ShowMessage(ex.Message,
                                                                MessageBoxButtons.OK,
                                                                MessageBoxIcon.Exclamation,
                                                                Me.FindForm)
                            swflvFiles.EndUpdate()
                            Me.ParentForm.Cursor = Cursors.Default
                            Enabled = True
                            Exit Sub
                        End Try

                        If oProgressBar IsNot Nothing Then
                            oProgressBar.Value = 0
                            oProgressBar.Visible = blProgressbarVisible
                        End If


                    End If
            End Select
            ' This tail runs after every branch: EndUpdate closes the BeginUpdate of the branch,
            ' the UI is restored, and the columns are refreshed with blProcessStart reset first.
            RaiseEvent SendVault(myCADEpdm.GetVault, myCADstandard)
            swflvFiles.EndUpdate()
            Me.ParentForm.Cursor = Cursors.Default
            Enabled = True
            blProcessStart = False
            Await AddViewProperties(swflvFiles, swfcbRecursivity.Checked)
        Catch ex As Exception
            ' Any other exception is logged, and the cursor and Enabled are restored so the
            ' control stays usable.
            myCADstandard.ralreTia_WriteErrInLog(ex, Err)
            ParentForm.Cursor = Cursors.Default
            Enabled = True
        End Try
    End Sub
#End Region
End Class
