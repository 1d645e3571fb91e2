' Menu, toolbar and list-view handlers for a user control that keeps a list of file and folder
' paths in swflvFiles, where SubItems(1) of every row holds the full path. Several commands read
' the path column of the selected rows. GoToExplorer and openFile first make sure the PDM vault is
' logged in and that each path exists there. The list-loading commands pick a file through
' swfofdAddFile, check its extension, and then pass it on with a snapshot from AddExistitemInList.
' GetAllFiles builds the InfoFile list that callers consume and marks vault documents checked out
' by another user. The remaining handlers switch the list display, update the preview, and save
' settings when focus leaves.
Imports EPDM.Interop.epdm
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.swdocumentmgr
Imports System.Runtime.InteropServices
Imports myPDMStandard2013
Imports myPDMSWManager
Imports System.Text
Imports System.IO
Partial Public Class SelectFilesAndFolders
    Inherits System.Windows.Forms.UserControl

    '============= Export Event
#Region "GoToExplorer and CopyPathName"

    ''' <summary>
    ''' For each selected path, checks that it exists in the vault and calls OpenContainingFolder on
    ''' it. Missing paths get an error box built from msg69 plus the path and are skipped. The call
    ''' is made late-bound through CObj, so it is resolved at run time instead of through
    ''' IEdmVault5. The loop pauses one second after each path before handling the next.
    ''' </summary>
    Private Sub GoToExplorer()

        Dim lst As New List(Of String)
        Dim epdmVault As IEdmVault5
        epdmVault = myCADEpdm.GetVault
        Try
            lst = GetSelectedePdmFiles()
            If lst.Count = 0 Then Exit Sub

            For i As Integer = 0 To lst.Count - 1
                ' Login is tested inside the loop, using the vault that matches the current path,
                ' with the parent form handle as owner. Once one path has logged in, later paths
                ' reuse that session.
                If Not epdmVault.IsLoggedIn Then
                    epdmVault.LoginAuto(myCADEpdm.getVaultByPath(lst(i)), Me.FindForm.Handle.ToInt32)
                End If

                ' A path with no extension is looked up as a folder and any other path as a file.
                ' For example, "C:\Vault\Parts" goes to GetFolderFromPath and
                ' "C:\Vault\Parts\a.sldprt" goes to GetFileFromPath. A folder whose name contains
                ' a dot is therefore looked up as a file.
                If Path.GetExtension(lst(i)) = "" Then
                    If epdmVault.GetFolderFromPath(lst(i)) Is Nothing Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("msg69", "", "", "", "", "", "") & " " & lst(i), My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Continue For
                    End If
                ElseIf epdmVault.GetFileFromPath(lst(i)) Is Nothing Then
                    MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("msg69", "", "", "", "", "", "") & " " & lst(i), My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Continue For
                End If
                Dim VarFolder As String = Nothing
                VarFolder = lst(i)
                If Not VarFolder Is Nothing Then
                    Call CObj(epdmVault).OpenContainingFolder(VarFolder)
                    Threading.Thread.Sleep(1000)
                End If
            Next i
        Catch ex As Exception
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Replaces the list with the content of one list file. The steps are: pick the file, accept
    ''' only four extensions, clear the list, and optionally take over the favorite filter stored in
    ''' the file. The load is then started through AddFileListAsync.
    ''' </summary>
    Private Sub miOpenList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miOpenList.Click
        Try
            myCADstandard.ralreTia_WriteInLog("Open list (SelectFilesAndFolders)", False, Nothing)
            swfofdAddFile.Multiselect = False
            swfofdAddFile.Filter = myCADstandard.mcmyCAD.Traduction("msg08", "", "", "", "", "")
            swfofdAddFile.FilterIndex = 0
            If swfofdAddFile.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            Dim file As String = swfofdAddFile.FileName

            ' ToUpper makes the check case-insensitive, so "list.McLst" passes, while "list.txt"
            ' returns without touching the list.
            Select Case Path.GetExtension(file).ToUpper
                Case ".MCLST", ".LST", ".MCFVT", ".FVT"
                Case Else
                    Exit Sub
            End Select

            If Not IO.File.Exists(file) Then Exit Sub

            ' The list is cleared before AddExistitemInList runs, so the snapshot handed to
            ' AddFileListAsync is taken from the emptied list.
            swflvFiles.Items.Clear()

            Dim lArrayList As ArrayList = AddExistitemInList(swflvFiles)

            ' A filter is only applied when the file's filter differs from the current one. The
            ' "ShowMessage" XML setting decides whether the user is asked first with msg54; if it
            ' is off, the filter is applied without asking. In both branches the recursivity check
            ' box is reloaded from its saved setting, with the current state as the default.
            If Not IsSameFilter(file) Then
                If GetXMLFile(file, "SelectFilesAndFolders", "ShowMessage", True.ToString) Then
                    If myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg54", "", "", "", "", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing, "") = System.Windows.Forms.DialogResult.Yes Then
                        ApplyFavoriteFilter(file)
                        swfcbRecursivity.CheckState = CType(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbRecursivity.CheckState", CInt(swfcbRecursivity.CheckState).ToString, "2025", stApplicationName, ""), System.Windows.Forms.CheckState)
                    End If
                Else
                    ApplyFavoriteFilter(file)
                    swfcbRecursivity.CheckState = CType(myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbRecursivity.CheckState", CInt(swfcbRecursivity.CheckState).ToString, "2025", stApplicationName, ""), System.Windows.Forms.CheckState)
                End If
            End If

            ' Recursivity and enlarge are read from the check boxes at this moment, after a
            ' possible filter change above. The cursor is reset right after the call returns.
            AddFileListAsync(swflvFiles, file, swfcbRecursivity.Checked, swfcbEnlarge.Checked, Label1, lArrayList, swfcmsDocumentList)
            Cursor = Cursors.Default
        Catch ex As Exception
            myCADstandard.ralreTia_WriteInLog("miOpenList_Click", False, Nothing)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the recent-files submenu each time the pointer enters it. Every slot is first
    ''' hidden and blanked, then slots are filled in order from index 0 with the entries found in
    ''' the user's Recent folder.
    ''' </summary>
    Private Sub miRecentsFiles_MouseEnter(sender As Object, e As EventArgs) Handles miRecentsFiles.MouseEnter
        Try
            'disabled all items
            Dim intcp As Integer = 0

            For Each miSubitm As ToolStripMenuItem In miRecentsFiles.DropDownItems
                miSubitm.Visible = False
                miSubitm.Text = ""

            Next
            'renable those that we want, possibly setting the new text
            Dim stAllFile As String() = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.Recent), "*.mclst*")
            ' The pattern "*.mclst*" also matches names that continue after the extension, such as
            ' "a.mclst.lnk". Each file that exists takes the next free slot, and its full path
            ' becomes the slot text.
            For Each item As String In stAllFile

                If File.Exists(item) Then
                    miRecentsFiles.DropDownItems(intcp).Visible = True
                    miRecentsFiles.DropDownItems(intcp).Text = item
                    intcp += 1
                End If

            Next item

            ' With no match, the first slot shows the msg11 text. Clicking it reaches
            ' miFile_Click, where File.Exists fails for that text, so nothing is loaded.
            If intcp = 0 Then
                miRecentsFiles.DropDownItems(intcp).Visible = True
                miRecentsFiles.DropDownItems(intcp).Text = myCADstandard.mcmyCAD.Traduction("msg11", "", "", "", "", "")
            End If

        Catch ex As Exception
            myCADstandard.ralreTia_WriteInLog("swfbRecentsFiles_Click", False, Nothing)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by the ten recent-file slots; the clicked item's text is used as the path. Unlike
    ''' miOpenList_Click, there is no extension check and no filter prompt before the list is
    ''' replaced.
    ''' </summary>
    Private Sub miFile_Click(sender As System.Object, e As System.EventArgs) Handles miFile01.Click, miFile02.Click, miFile03.Click, miFile04.Click, miFile05.Click, miFile06.Click, miFile07.Click, miFile08.Click, miFile09.Click, miFile10.Click
        Try
            Dim file As String = CType(sender, ToolStripMenuItem).Text

            If Not IO.File.Exists(file) Then Exit Sub
            swflvFiles.Items.Clear()

            Dim lArrayList As ArrayList = AddExistitemInList(swflvFiles)

            AddFileListAsync(swflvFiles, file, swfcbRecursivity.Checked, swfcbEnlarge.Checked, Label1, lArrayList, swfcmsDocumentList)

        Catch ex As Exception
            myCADstandard.ralreTia_WriteInLog("miFile01_Click", False, Nothing)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#Region "OpenFile"
    ''' <summary>
    ''' Only the image index of the first selected row decides the action for the whole selection.
    ''' Index 0 opens the containing folder, and any other index opens the files themselves.
    ''' </summary>
    Private Sub miOpenInSolidWorks_Click(sender As Object, e As EventArgs) Handles miOpenInSolidWorks.Click
        If Not swflvFiles.SelectedItems.Count = 0 Then
            Select Case swflvFiles.SelectedItems.Item(0).ImageIndex
                Case 0
                    GoToExplorer()
                Case Else
                    openFile()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Uses the same login and existence checks as GoToExplorer, but looks every path up as a file.
    ''' Each path found is started with the shell "open" verb. One Process object is reused, and its
    ''' StartInfo is overwritten for each path.
    ''' </summary>
    Private Sub openFile()
        Dim pro As New Process()

        Dim lst As New List(Of String)
        Dim epdmVault As IEdmVault5
        epdmVault = myCADEpdm.GetVault
        Try
            lst = GetSelectedePdmFiles()
            If lst.Count = 0 Then Exit Sub

            For i As Integer = 0 To lst.Count - 1
                If Not epdmVault.IsLoggedIn Then
                    epdmVault.LoginAuto(myCADEpdm.getVaultByPath(lst(i)), Me.FindForm.Handle.ToInt32)
                End If

                If epdmVault.GetFileFromPath(lst(i)) Is Nothing Then
                    MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("msg69", "", "", "", "", "", "") & " " & lst(i), My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Continue For
                End If

                Dim selectedItemPath As String = Nothing
                selectedItemPath = lst(i)

                pro.StartInfo.FileName = selectedItemPath
                pro.StartInfo.Verb = "open"
                pro.Start()
            Next i
        Catch ex As Exception
            MsgBox(ex.Message)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the path column of every selected row, in selection order, or an empty list when
    ''' nothing is selected. If an exception is shown and logged, the Return is never reached, so
    ''' the function returns Nothing.
    ''' </summary>
    Private Function GetSelectedePdmFiles() As List(Of String)

        Dim lSelectionList As New List(Of String)
        Try


            If Not Me.swflvFiles.SelectedItems.Count = 0 Then
                For Each lItem As ListViewItem In Me.swflvFiles.SelectedItems
                    Dim stFileName As String = lItem.SubItems(1).Text
                    lSelectionList.Add(stFileName)
                Next


            End If

            Return lSelectionList
        Catch ex As Exception
            MsgBox(ex.Message)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Opens a list or favorite file like miOpenList_Click, but the list is not cleared first. The
    ''' file is passed to AddFileOrFolder with 5 and no context menu, instead of going through
    ''' AddFileListAsync.
    ''' </summary>
    Private Sub miAddFavori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miAddFavori.Click
        Try
            myCADstandard.ralreTia_WriteInLog("Open favorite list (SelectFilesAndFolders)", False, Nothing)
            swfofdAddFile.Multiselect = False
            swfofdAddFile.Filter = myCADstandard.mcmyCAD.Traduction("msg10", "", "", "", "", "")
            swfofdAddFile.FilterIndex = 0
            If swfofdAddFile.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            Dim file As String = swfofdAddFile.FileName

            Select Case Path.GetExtension(file).ToUpper
                Case ".MCLST", ".LST", ".MCFVT", ".FVT"
                Case Else
                    Exit Sub
            End Select

            If Not IO.File.Exists(file) Then Exit Sub

            Dim lArrayList As ArrayList = AddExistitemInList(swflvFiles)

            AddFileOrFolder(swflvFiles, file, swfcbEnlarge.Checked, lArrayList, 5, Nothing)

            Cursor = Cursors.Default
        Catch ex As Exception
            myCADstandard.ralreTia_WriteInLog("miOpenList_Click", False, Nothing)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Pre-scans a text file and counts the lines that IsCorrectPathName accepts. For example, a
    ''' file with three lines of which one is a valid path gives Count 1 and goes on. A file with
    ''' none shows the msg56 warning and stops. The file is read with the system default encoding.
    ''' </summary>
    Private Sub miAddCSVFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miAddCSVFile.Click
        Try
            myCADstandard.ralreTia_WriteInLog("Open CSV file (SelectFilesAndFolders)", False, Nothing)
            swfofdAddFile.Multiselect = False
            swfofdAddFile.Filter = myCADstandard.mcmyCAD.Traduction("msg55", "", "", "", "", "")
            swfofdAddFile.FilterIndex = 0
            If swfofdAddFile.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            Dim file As String = swfofdAddFile.FileName

            'Control path
            Select Case Path.GetExtension(file).ToUpper
                Case ".TXT", ".PRN", ".CSV"
                    Dim lStream As StreamReader = Nothing
                    Try
                        'open file
                        lStream = New StreamReader(file, System.Text.Encoding.Default)
                        If lStream Is Nothing Then
                            Exit Sub
                        End If
                        Dim Count As Integer = 0
                        Do While Not lStream.EndOfStream
                            Dim Line As String = lStream.ReadLine
                            If myCADstandard.mcIO.IsCorrectPathName(Line) Then
                                Count = Count + 1
                            End If
                        Loop
                        lStream.Close()
                        lStream.Dispose()
                        If Count = 0 Then
                            myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction2("msg56", "", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Warning, FindForm, "")
                            Exit Sub
                        End If
                    Catch ex As IO.IOException
                        ' Only IOException is handled here; the reader is disposed and the message
                        ' shown before leaving. Other exceptions reach the outer handler and are
                        ' logged.
                        If lStream IsNot Nothing Then lStream.Dispose()

                        myCADstandard.mcControl.ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, FindForm, "")
                        Exit Sub
                    End Try
                Case Else
                    Exit Sub
            End Select

            If Not IO.File.Exists(file) Then Exit Sub

            Dim lArrayList As ArrayList = AddExistitemInList(swflvFiles)

            AddFileOrFolder(swflvFiles, file, swfcbEnlarge.Checked, lArrayList, 12, swfcmsDocumentList)
            Cursor = Cursors.Default
        Catch ex As Exception
            myCADstandard.ralreTia_WriteInLog("miOpenList_Click", False, Nothing)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#Region "Function External"
    ' <summary>
    ' Get the name of first file in swflvFiles
    ' </summary>
    ' <returns>String</returns>
    ' <remarks></remarks>
    Public Function GetFirstFile() As String
        ' Returns "" for an empty list. Otherwise it returns the path of the first row in list
        ' order, regardless of the selection.
        If swflvFiles.Items.Count = 0 Then Return ""
        Return swflvFiles.Items(0).SubItems(1).Text
    End Function

    ' <summary>
    ' Get all file in list without filtering
    ' </summary>
    ' <returns></returns>
    ' <remarks></remarks>
    Public Function GetAllFiles() As List(Of InfoFile)
        ' Builds the file list from swflvFiles with CreateDocumentList. When the vault is logged
        ' in, it annotates each non-folder vault document that is checked out. ExtractBy is set
        ' for any lock, but only a lock by a different user sets No_Used and a msg60 comment with
        ' that user's name. Any exception is logged and an empty list is returned.
        Try
            blProcessStart = True

            'Init Arraylist of eDrawing or 3DPDF extensions
            InitialyseSelectTypeFiles()

            loAllFile = CreateDocumentList(swflvFiles, False, swfcbRecursivity.Checked, True)


            Dim lEPDMvault As IEdmVault8 = myCADEpdm.GetVault
            Dim lEPDMuser As IEdmUserMgr5
            Dim lEPDMFile As IEdmFile5

            If Not lEPDMvault Is Nothing Then
                If lEPDMvault.IsLoggedIn Then
                    ' The vault object itself is used through its user-manager interface to read
                    ' the logged-in user.
                    lEPDMuser = lEPDMvault
                    For Each info As InfoFile In loAllFile
                        If Not info.isFolder Then
                            If info.TypeDoc = InfoFile.eTypeDoc.EpdmDocument Then
                                lEPDMFile = lEPDMvault.GetFileFromPath(info.stFileName)
                                If lEPDMFile IsNot Nothing AndAlso lEPDMFile.IsLocked Then
                                    info.ExtractBy = lEPDMFile.LockedByUser.Name
                                    If lEPDMFile.IsLocked = True Then
                                        ' Users are compared by name. A file locked by user A
                                        ' stays usable while A is logged in, but is marked No_Used
                                        ' when user B is logged in.
                                        If lEPDMFile.LockedByUser.Name <> lEPDMuser.GetLoggedInUser.Name Then
                                            info.FileStatus = InfoFile.eFileStatus.No_Used
                                            info.Comment = myCADstandard.mcmyCAD.Traduction("msg60", "", "", "", "", "") & lEPDMFile.LockedByUser.Name
                                        End If
                                    End If
                                End If

                            End If
                            lEPDMFile = Nothing
                        End If
                    Next
                End If
            End If

            ' Duplicates are removed with the eQualFilePath comparer. Distinct keeps the first
            ' occurrence in list order.
            Return loAllFile.Distinct(New eQualFilePath).ToList

        Catch ex As Exception
            myCADstandard.ralreTia_WriteInLog("GetAllFiles", False, Nothing)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return New List(Of InfoFile)
        End Try
    End Function

    ' <summary>
    ' Clear swflvFiles
    ' </summary>
    ' <remarks></remarks>
    Public Sub Clear()
        ' The removal event is raised with Nothing for both sender and arguments, so handlers must
        ' accept null values.
        swflvFiles.Items.Clear()
        RaiseEvent mcFileRemoved(Nothing, Nothing)
    End Sub
#End Region

#Region "Définit l'affichage de swflvFiles"
    ''' <summary>
    ''' The four view handlers each set the list view mode and put the swfppPoint image on their own
    ''' menu item. They clear it from the other three, so exactly one item shows the marker.
    ''' </summary>
    Private Sub tsmiListReport_Click(sender As Object, e As EventArgs) Handles tsmiListReport.Click
        swflvFiles.View = System.Windows.Forms.View.Details
        tsmiListReport.Image = swfppPoint.Image
        tsmiListLargeIcon.Image = Nothing
        tsmiListLittleIcon.Image = Nothing
        tsmiListListIcon.Image = Nothing
    End Sub
    Private Sub tsmiListLargeIcon_Click(sender As Object, e As EventArgs) Handles tsmiListLargeIcon.Click
        swflvFiles.View = System.Windows.Forms.View.LargeIcon
        tsmiListReport.Image = Nothing
        tsmiListLargeIcon.Image = swfppPoint.Image
        tsmiListLittleIcon.Image = Nothing
        tsmiListListIcon.Image = Nothing

    End Sub
    Private Sub tsmiListLittleIcon_Click(sender As Object, e As EventArgs) Handles tsmiListLittleIcon.Click
        swflvFiles.View = System.Windows.Forms.View.SmallIcon
        tsmiListReport.Image = Nothing
        tsmiListLargeIcon.Image = Nothing
        tsmiListLittleIcon.Image = swfppPoint.Image
        tsmiListListIcon.Image = Nothing

    End Sub
    Private Sub tsmiListListIcon_Click(sender As Object, e As EventArgs) Handles tsmiListListIcon.Click
        swflvFiles.View = System.Windows.Forms.View.List
        tsmiListReport.Image = Nothing
        tsmiListLargeIcon.Image = Nothing
        tsmiListLittleIcon.Image = Nothing
        tsmiListListIcon.Image = swfppPoint.Image
    End Sub

    ''' <summary>
    ''' Turning grouping on copies all rows, clears the list, and re-adds each row into the group
    ''' whose index equals its image index. Indexes above 4 are capped at 4, so images 0 to 4 map
    ''' one-to-one and image 7 goes to group 4. This needs at least five groups. Rows are removed
    ''' before re-adding because a ListViewItem cannot belong to a list view twice. BeginUpdate and
    ''' EndUpdate keep the control from redrawing each change.
    ''' </summary>
    Private Sub tsmiListGroups_Click(sender As Object, e As EventArgs) Handles tsmiListGroups.Click


        Try
            If tsmiListGroups.Checked = True Then

                Dim col As New Collection()
                For Each lwi As ListViewItem In swflvFiles.Items
                    col.Add(lwi)
                Next

                swflvFiles.BeginUpdate()
                swflvFiles.Items.Clear()
                swflvFiles.ShowGroups = True

                For Each lwi As ListViewItem In col
                    Dim NewLwi As ListViewItem = swflvFiles.Items.Add(lwi)
                    Dim iImg As Integer
                    If lwi.ImageIndex > 4 Then

                        iImg = 4
                    Else
                        iImg = lwi.ImageIndex
                    End If
                    NewLwi.Group = swflvFiles.Groups(iImg)
                Next lwi

                swflvFiles.EndUpdate()
            Else
                swflvFiles.ShowGroups = False
            End If
        Catch ex As Exception
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try


    End Sub
#End Region

#Region "Evènements delegate"
    ''' <summary>
    ''' Acts only when zero or one row is selected; a multiple selection changes nothing and raises
    ''' no event. With exactly one row, the document at its path is loaded and its preview bitmap
    ''' shown. With none selected, the count label is updated and the previous preview stays.
    ''' </summary>
    Private Sub swflvFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvFiles.SelectedIndexChanged
        If swflvFiles.SelectedItems.Count <= 1 Then
            Label1.Text = swflvFiles.Items.Count & " " & myCADstandard.mcmyCAD.Traduction("msg42", "", "", "", "", "")
            swflvFiles.Refresh()

            Dim lSWdm As SwDMDocument13 = Nothing
            Dim lSelectLvi As ListViewItem = Nothing

            If swflvFiles.SelectedItems.Count = 1 Then

                lSelectLvi = swflvFiles.SelectedItems(0)
                lSWdm = swDoc.mcDocument.GetDocument(lSelectLvi.SubItems(1).Text, True)
                If Not lSWdm Is Nothing Then
                    Dim lPicture As Image = swDoc.mcDocument.GetPreviewBitmap2(lSWdm.FullName, "")
                    If Not swfpbPreview.Enabled Then
                        swfpbPreview.Enabled = True
                    End If
                    If Not swfpbPreview.Visible Then
                        swfpbPreview.Visible = True
                    End If
                    Dim lOldPicture As Image = swfpbPreview.Image
                    swfpbPreview.Image = lPicture
                    ' The old image is disposed only after the swap, and only if it is a different
                    ' object, so the PictureBox never holds a disposed image.
                    If lOldPicture IsNot Nothing AndAlso lOldPicture IsNot lPicture Then lOldPicture.Dispose()
                End If
            End If

            RaiseEvent mcSelectedIndexChanged(sender, e)
        End If


    End Sub

    ''' <summary>
    ''' If the selected path is not on disk, a PDM licence is present, and the path is a vault item,
    ''' a local copy is fetched from the vault first. Properties are then shown only if the path now
    ''' exists as a folder or a file.
    ''' </summary>
    Private Sub miProperties_Click(sender As Object, e As EventArgs) Handles miProperties.Click
        If swflvFiles.SelectedItems.Count = 0 Then Exit Sub
        Dim stFileName As String = swflvFiles.SelectedItems(0).SubItems(1).Text
        If File.Exists(stFileName) = False Then
            If Not myCADEpdm.edmLicence = ePDMConnecteur.LicenceStatus.None Then
                If IsEpdmFileOrFolder(True, stFileName) Then
                    myCADEpdm.GetCopyFileFromVault(stFileName, 0)
                End If
            End If
        End If

        If IO.Directory.Exists(stFileName) = True Or IO.File.Exists(stFileName) = True Then myCADstandard.mcIO.DisplayFileProperties(stFileName, Me.FindForm)


    End Sub

    ''' <summary>
    ''' Toolbar buttons forward to the matching menu handlers with Nothing arguments, then repaint
    ''' the toolstrip.
    ''' </summary>
    Private Sub tsbDissolve_Click(sender As Object, e As EventArgs) Handles tsbDissolve.Click
        miDissolve_ClickAsync(Nothing, Nothing)
        swftsTools.Refresh()
    End Sub

    Private Sub tsbOptions_Click(sender As Object, e As EventArgs) Handles tsbOptions.Click
        miOptions_Click(Nothing, Nothing)
        swftsTools.Refresh()
    End Sub
#End Region

#Region "Allow disabled buttons"
    ''' <summary>
    ''' Copies the flags into the mcShow fields. Every parameter defaults to True, so a call without
    ''' arguments sets each assigned field to True.
    ''' </summary>
    Public Sub FreezeButtonsAndOptions(Optional Files As Boolean = True, Optional OneFolder As Boolean = True, Optional ActiveDoc As Boolean = True, Optional PDMFile As Boolean = True, Optional SubFolder As Boolean = True, Optional Dependencies As Boolean = True, Optional Preview As Boolean = True, Optional SelectionInfo As Boolean = True)
        mcShowAddFiles = Files
        mcShowAddFolder = OneFolder
        mcShowActiveDoc = ActiveDoc
        mcShowSubFolder = SubFolder
        mcShowPreview = Preview
        mcShowInfoSelection = SelectionInfo
    End Sub
#End Region

    ''' <summary>
    ''' Records that the user reordered columns.
    ''' </summary>
    Private Sub swflvFiles_ColumnReordered(sender As Object, e As ColumnReorderedEventArgs) Handles swflvFiles.ColumnReordered
        blReorderColunm = True
    End Sub

    ''' <summary>
    ''' Handles both LostFocus and Leave, so SaveRegister can run twice when the control loses
    ''' focus.
    ''' </summary>
    Private Sub SelectFilesAndFolders_Leave(sender As Object, e As EventArgs) Handles Me.LostFocus, Me.Leave
        SaveRegister()
    End Sub

End Class
