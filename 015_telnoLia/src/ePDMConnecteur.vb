' Wraps one PDM vault COM object, created in the constructor and shared by every method through
' _riemVault, together with the parent window handle that the batch utilities use for their
' dialogs. Callers construct it, log in with one of the login methods, and then work through local
' paths: they look up files and folders, check them out or in, get copies, add new files and walk
' reference trees. Multi-item operations collect EdmSelItem entries into a growing array and pass
' that array to a single batch utility. Each method catches its own exceptions, logs them, and
' returns False, Nothing, an empty string or a partial list.
Imports myPDMStandard2013
Public Class ePDMConnecteur

#Region "Variables membres privées"
    'Objet IEdmVault manager principal :
    Private _iParentWnd As Integer
    ''' <summary>
    ''' The vault object that every method calls into. It is Nothing only when the constructor
    ''' failed to create it, and IsVaultInstalled reports that case.
    ''' </summary>
    Private _riemVault As EPDM.Interop.epdm.IEdmVault11
#End Region


#Region "Enumération"
    ''' <summary>
    ''' A three-state license result; No_test is the value BlIsEpdmLicence starts with.
    ''' </summary>
    Public Enum LicenceStatus
        No_test = 0
        Ok = 1
        None = 2
    End Enum
#End Region


#Region "Variables publiques"
    ''' <summary>
    ''' Read-only view of BlIsEpdmLicence, which is initialised to No_test.
    ''' </summary>
    Public ReadOnly Property edmLicence() As LicenceStatus

        Get
            Return BlIsEpdmLicence
        End Get
    End Property
#End Region

#Region "Variables Privées"
    Private BlIsEpdmLicence As LicenceStatus = LicenceStatus.No_test
#End Region
#Region "Proprietes publiques"

    Public ReadOnly Property IsVaultInstalled() As Boolean
        Get
            ' True exactly when the constructor created the vault object; it says nothing about
            ' whether a login has happened.
            If _riemVault Is Nothing Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' Returns the same vault object through its IEdmVault8 interface, or Nothing when creation
    ''' failed.
    ''' </summary>
    Public ReadOnly Property GetVault() As EPDM.Interop.epdm.IEdmVault8
        Get
            Return _riemVault
        End Get
    End Property
#End Region
#Region "Methodes publiques-connexion"
    ''' <summary>
    ''' Returns True when Login does not throw. Any exception is logged and returns False, including
    ''' the one raised when the vault object is Nothing.
    ''' </summary>
    Public Function LoginToVault(ByVal vsVaultName As String, ByVal vsLogin As String, ByVal vsPassWord As String) As Boolean
        Try
            _riemVault.Login(vsLogin, vsPassWord, vsVaultName)
            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("LoginToVault: " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Any error is only logged, so the caller cannot tell from this call whether the automatic
    ''' login worked.
    ''' </summary>
    Public Sub LoginAutoToVault(ByVal vsVaultName As String)
        Try
            _riemVault.LoginAuto(vsVaultName, 0)
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("LoginAutoToVault : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Public Sub LogInWindowsUser(ByVal vsVaultName As String, ByVal vsLogin As String, ByVal vsPassWord As String)
        Try
            ' LogInWindowsUser runs only when GetLoggedInWindowsUserID returns 0 for the named
            ' vault; any other ID skips the login.
            If _riemVault.GetLoggedInWindowsUserID(vsVaultName) = 0 Then _riemVault.LogInWindowsUser(vsLogin, vsPassWord, vsVaultName)
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("LogInWindowsUser : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Collects the vault name of each local view. It returns an empty list when GetVaultViews
    ''' fills in no array, and Nothing after an exception.
    ''' </summary>
    Private Function GetListViewsEPDM() As List(Of String)
        Dim lListeViewEPDM As New List(Of String)
        Try
            Dim laViews As Array = Nothing
            ' GetVaultViews fills laViews through its ByRef argument, so the variable starts as
            ' Nothing and the check below covers the case where nothing is returned.
            _riemVault.GetVaultViews(laViews, False)
            If Not laViews Is Nothing Then
                For Each oviewInfo As EPDM.Interop.epdm.EdmViewInfo In laViews
                    lListeViewEPDM.Add(oviewInfo.mbsVaultName)
                Next oviewInfo
            End If
            Return lListeViewEPDM
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetListViewsEPDM : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    Public Function GetFileVersion(ByVal viedmFile As EPDM.Interop.epdm.IEdmFile6, ByVal viVersion As Integer) As EPDM.Interop.epdm.IEdmVersion5
        Try
            ' The cast to IEdmEnumeratorVersion5 exposes the file's version list. A failed cast or
            ' an unknown version number is logged, and the method then returns Nothing.
            Return CType(viedmFile, EPDM.Interop.epdm.IEdmEnumeratorVersion5).GetVersion(viVersion)
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetFileVersion : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function


    Public Sub CopyFileVersion(ByVal vsFilePath As String, ByVal viVersion As Integer)
        Try
            Dim edmfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            ' GetFileFromPath returns the file and also fills edmfolder through its ByRef
            ' argument. That folder's ID is then the target for GetFileCopy.
            Dim edmVersion As EPDM.Interop.epdm.IEdmVersion5 = CType(_riemVault.GetFileFromPath(vsFilePath, edmfolder), EPDM.Interop.epdm.IEdmEnumeratorVersion5).GetVersion(viVersion)
            edmVersion.GetFileCopy(0, edmfolder.ID)
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("CopyFileVersion : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' The function name is both the result variable and the list being filled. On success that
    ''' list is returned implicitly; after an exception, the version numbers collected so far are
    ''' returned.
    ''' </summary>
    Public Function GetAllVersionNumber(ByVal stfile As String) As ArrayList
        GetAllVersionNumber = New ArrayList
        Try


            Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5 = Nothing

            Dim oEnumVersion As EPDM.Interop.epdm.IEdmEnumeratorVersion5 = CType(_riemVault.GetFileFromPath(stfile, ofolderInfos), EPDM.Interop.epdm.IEdmEnumeratorVersion5)
            Dim ofilePos As EPDM.Interop.epdm.IEdmPos5 = oEnumVersion.GetFirstVersionPosition
            Dim ofileVersion As EPDM.Interop.epdm.IEdmVersion5
            ' The walk is position based: GetNextVersion returns the version at ofilePos and
            ' advances the position until it reports IsNull.
            Do Until ofilePos.IsNull
                ofileVersion = oEnumVersion.GetNextVersion(ofilePos)
                GetAllVersionNumber.Add(ofileVersion.VersionNo)
            Loop
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetAllVersionNumber : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return GetAllVersionNumber
        End Try
    End Function

    Public Sub ExtractFile(ByVal vsFilePath As String)
        Try
            ' Checking out is delegated to ePDMFile, which is built from the path and the shared
            ' vault object.
            Dim oPDMfile As New ePDMFile(vsFilePath, _riemVault)
            oPDMfile.Lock()
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("ExtractFile : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Public Sub ExtractFiles(ByVal vsFilePath As ArrayList)
        Try
            Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            Dim strSelItem() As EPDM.Interop.epdm.EdmSelItem = Nothing
            Dim ofileInfo As EPDM.Interop.epdm.IEdmFile5
            ' ofolderInfos is overwritten by each GetFileFromPath call, so each entry pairs a file
            ' ID with that file's own folder ID. Paths not found in the vault are left out.
            For Each svfilePath As String In vsFilePath
                ofileInfo = _riemVault.GetFileFromPath(svfilePath, ofolderInfos)
                If Not ofileInfo Is Nothing Then
                    If strSelItem Is Nothing Then
                        ' The array grows by one slot per file. ReDim Preserve uses the current
                        ' Length as the new upper bound, so a Length of 2 becomes 3, and the new
                        ' slot is index Length - 1, which is 2.
                        ReDim strSelItem(0)
                    Else
                        ReDim Preserve strSelItem(strSelItem.Length)
                    End If
                    strSelItem(strSelItem.Length - 1).mlDocID = ofileInfo.ID
                    strSelItem(strSelItem.Length - 1).mlProjID = ofolderInfos.ID
                End If
            Next svfilePath

            ' All found files go into one batch get. When no path was found, strSelItem is still
            ' Nothing when it reaches AddSelection.
            Dim BatchGetter As EPDM.Interop.epdm.IEdmBatchGet = _riemVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchGet)
            BatchGetter.AddSelection(_riemVault, strSelItem)
            ' This combines Egcf_Lock with Egcf_SkipUnlockedActiveVersion. CreateTree has to run
            ' after AddSelection and before GetFiles.
            BatchGetter.CreateTree(_iParentWnd, EPDM.Interop.epdm.EdmGetCmdFlags.Egcf_Lock Or EPDM.Interop.epdm.EdmGetCmdFlags.Egcf_SkipUnlockedActiveVersion)
            BatchGetter.GetFiles(_iParentWnd, vbNullString)
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("ExtractFiles : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Public Sub ArchiveFile(ByVal vsFilePath As String)
        Try
            Dim oPDMfile As New ePDMFile(vsFilePath, _riemVault)
            ' Checking in is delegated to ePDMFile.Unlock on a wrapper built from the path.
            oPDMfile.Unlock()
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("ExtractFile : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Checks files in one at a time with UnlockFile and the same comment for each, so a progress
    ''' bar can advance per file instead of using one batch.
    ''' </summary>
    Public Sub ArchiveFilesOneonOne(ByVal vsFilePath As ArrayList, ByVal stComment As String, ByVal oprogress As ProgressBar)
        Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5
        Dim ofileInfo As EPDM.Interop.epdm.IEdmFile5
        Try
            ofolderInfos = Nothing
            If oprogress IsNot Nothing Then
                ' Maximum is the file count plus 1, while Value grows by one per successful
                ' check-in. With 3 files the bar therefore ends at 3 of 4 at most.
                oprogress.Maximum = vsFilePath.Count + 1
                oprogress.Value = 0
                oprogress.Visible = True
            End If
            For Each svfilePath As String In vsFilePath
                Try

                    ' A path not found in the vault leaves ofileInfo as Nothing, so UnlockFile
                    ' throws. The inner Catch logs that path and the loop moves on without
                    ' advancing the bar.
                    ofileInfo = _riemVault.GetFileFromPath(svfilePath, ofolderInfos)
                    ofileInfo.UnlockFile(0, stComment)
                    If oprogress IsNot Nothing Then oprogress.Value += 1
                    ' DoEvents lets the form repaint the progress bar between files.
                    Application.DoEvents()

                Catch ex As Exception
                    myCADstandard.myCAD_WriteInLog("ArchiveFiles : " & svfilePath & " >> " & ex.Message)
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                End Try


            Next
            ' The bar is hidden once the loop has finished; an exception before this point leaves
            ' it visible.
            If oprogress IsNot Nothing Then oprogress.Visible = False
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("ArchiveFiles : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub


    ''' <summary>
    ''' Checks in every found file through a single batch unlock that uses one comment.
    ''' </summary>
    Public Sub ArchiveFiles(ByVal vsFilePath As ArrayList, ByVal stComment As String)
        Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Dim strSelItem() As EPDM.Interop.epdm.EdmSelItem = Nothing
        Dim ofileInfo As EPDM.Interop.epdm.IEdmFile5
        Try

            For Each svfilePath As String In vsFilePath
                ' Files that fail the lookup are logged and left out of the batch, and
                ' files not found are skipped.
                Try

                    ofileInfo = _riemVault.GetFileFromPath(svfilePath, ofolderInfos)
                    If Not ofileInfo Is Nothing Then
                        If strSelItem Is Nothing Then
                            ReDim strSelItem(0)
                        Else
                            ReDim Preserve strSelItem(strSelItem.Length)
                        End If
                        strSelItem(strSelItem.Length - 1).mlDocID = ofileInfo.ID
                        strSelItem(strSelItem.Length - 1).mlProjID = ofolderInfos.ID

                    End If
                Catch ex As Exception
                    myCADstandard.myCAD_WriteInLog("ArchiveFiles : " & svfilePath & " >> " & ex.Message)
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                End Try


            Next


            ' The comment is set before AddSelection and CreateTree, and Eul_MakeWriteable is
            ' passed as the tree flag. UnlockFiles then runs the whole batch.
            Dim BatchUnlock As EPDM.Interop.epdm.IEdmBatchUnlock = _riemVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchUnlock)
            BatchUnlock.Comment = stComment
            BatchUnlock.AddSelection(_riemVault, strSelItem)
            BatchUnlock.CreateTree(_iParentWnd, EPDM.Interop.epdm.EdmUnlockCmdFlags.Eul_MakeWriteable)
            BatchUnlock.UnlockFiles(_iParentWnd, Nothing)
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("ArchiveFiles : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Public Sub GetCopyFileFromVault(ByVal vsFilePath As String, Optional ByVal intVersion As Integer = 0)

        Try
            Dim ofile As ePDMFile = New ePDMFile(vsFilePath, _riemVault)
            ' A copy is fetched only when the file is not checked out; otherwise nothing happens.
            If Not ofile.edmFile.IsLocked Then
                ' The version and folder are passed to GetFileCopy as Object variables, which the
                ' call can write back into.
                Dim version As Object = intVersion
                Dim folder As Object = Nothing
                ' EdmGet_Refs is passed so that the referenced files are fetched along with the
                ' file.
                ofile.edmFile.GetFileCopy(0, version, folder, EPDM.Interop.epdm.EdmGetFlag.EdmGet_Refs)
                intVersion = version
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetCopyFileFromVault : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Gets local copies of a folder's files, optionally including every subfolder, through one
    ''' batch get. Entries carry only a folder ID.
    ''' </summary>
    Public Sub GetCopyFolderFromVault(ByVal vsFolderPath As String, ByVal blRecurcive As Boolean)
        Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5
        Dim strSelItem() As EPDM.Interop.epdm.EdmSelItem = Nothing
        Try
            ofolderInfos = _riemVault.GetFolderFromPath(vsFolderPath)


            If blRecurcive Then
                Dim strAllSelItem() As EPDM.Interop.epdm.EdmSelItem
                ' In the recursive case the first entry is the folder itself, and
                ' GetAllSubFolderItem appends every subfolder below it.
                ReDim strAllSelItem(0)
                strAllSelItem(0).mlProjID = ofolderInfos.ID
                GetAllSubFolderItem(ofolderInfos, strAllSelItem)
                strSelItem = strAllSelItem
            Else
                Dim strOneSelItem(0) As EPDM.Interop.epdm.EdmSelItem
                ' In the non-recursive case there is a single entry holding only the folder ID.
                strOneSelItem(0).mlProjID = ofolderInfos.ID
                strSelItem = strOneSelItem
            End If


            Dim BatchGetter As EPDM.Interop.epdm.IEdmBatchGet = _riemVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchGet)
            BatchGetter.AddSelection(_riemVault, strSelItem)
            ' CreateTree is called with no flags here, unlike the Egcf_Lock combination used in
            ' ExtractFiles.
            BatchGetter.CreateTree(0, 0)
            BatchGetter.GetFiles(_iParentWnd, vbNullString)

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetCopyFolderFromVault : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same folder selection as GetCopyFolderFromVault and differs only in the flags
    ''' passed to CreateTree.
    ''' </summary>
    Public Sub GetExtractFolderFromVault(ByVal vsFolderPath As String, ByVal blRecurcive As Boolean)
        Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5
        Dim strSelItem() As EPDM.Interop.epdm.EdmSelItem = Nothing
        Try
            ofolderInfos = _riemVault.GetFolderFromPath(vsFolderPath)


            If blRecurcive Then
                Dim strAllSelItem() As EPDM.Interop.epdm.EdmSelItem
                ReDim strAllSelItem(0)
                strAllSelItem(0).mlProjID = ofolderInfos.ID
                GetAllSubFolderItem(ofolderInfos, strAllSelItem)
                strSelItem = strAllSelItem
            Else
                Dim strOneSelItem(0) As EPDM.Interop.epdm.EdmSelItem
                strOneSelItem(0).mlProjID = ofolderInfos.ID
                strSelItem = strOneSelItem
            End If

            Dim BatchGetter As EPDM.Interop.epdm.IEdmBatchGet = _riemVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchGet)
            BatchGetter.AddSelection(_riemVault, strSelItem)
            ' Only Egcf_SkipUnlockedActiveVersion is passed here.
            BatchGetter.CreateTree(0, EPDM.Interop.epdm.EdmGetCmdFlags.Egcf_SkipUnlockedActiveVersion)
            BatchGetter.GetFiles(_iParentWnd, vbNullString)

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetExtractFolderFromVault : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Each path is tested on the local disk, and folders are tested first. A path that is neither
    ''' an existing folder nor an existing file is skipped. File entries set mlDocID and mlProjID, folder
    ''' entries set only mlProjID, and files not found in the vault are skipped.
    ''' </summary>
    Public Sub GetCopyFileAndFolderFromVault(ByVal CAListFileAndFolder As ArrayList, ByVal blRecurcive As Boolean)
        Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5
        Dim ofileInfo As EPDM.Interop.epdm.IEdmFile5
        Dim strAllSelItem() As EPDM.Interop.epdm.EdmSelItem = Nothing
        Dim strSelItem() As EPDM.Interop.epdm.EdmSelItem = Nothing
        Try
            For Each cur As String In CAListFileAndFolder
                ' Directory.Exists checks the local disk, not the vault. A local folder with no
                ' vault counterpart makes GetFolderFromPath return Nothing, and reading its ID
                ' then aborts the whole call.
                If System.IO.Directory.Exists(cur) Then

                    ofolderInfos = _riemVault.GetFolderFromPath(cur)
                    If strSelItem Is Nothing Then
                        ReDim strSelItem(0)
                    Else
                        ReDim Preserve strSelItem(strSelItem.Length)
                    End If
                    If blRecurcive Then
                        ' The folder's own slot is filled first. Because strSelItem is passed
                        ' ByRef, its subfolders are appended after it, and later list items
                        ' continue after them.
                        strSelItem(strSelItem.Length - 1).mlProjID = ofolderInfos.ID
                        GetAllSubFolderItem(ofolderInfos, strSelItem)
                        strAllSelItem = strSelItem
                    Else
                        strSelItem(strSelItem.Length - 1).mlProjID = ofolderInfos.ID
                    End If
                ElseIf System.IO.File.Exists(cur) Then
                    ' ofolderInfos is reset so that GetFileFromPath fills in the folder of this
                    ' file rather than keeping a folder from an earlier item.
                    ofolderInfos = Nothing
                    ofileInfo = _riemVault.GetFileFromPath(cur, ofolderInfos)
                    If Not ofileInfo Is Nothing Then
                        If strSelItem Is Nothing Then
                            ReDim strSelItem(0)
                        Else
                            ReDim Preserve strSelItem(strSelItem.Length)
                        End If
                        strSelItem(strSelItem.Length - 1).mlDocID = ofileInfo.ID
                        strSelItem(strSelItem.Length - 1).mlProjID = ofolderInfos.ID
                    End If
                End If


            Next
            ' strAllSelItem takes the final array after the loop, so the batch receives every file
            ' and folder entry collected.
            strAllSelItem = strSelItem
            Dim BatchGetter As EPDM.Interop.epdm.IEdmBatchGet = _riemVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchGet)
            BatchGetter.AddSelection(_riemVault, strAllSelItem)
            BatchGetter.CreateTree(0, 0)
            BatchGetter.GetFiles(_iParentWnd, vbNullString)

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetCopyFileAndFolderFromVault : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Appends every subfolder below CurFolder in depth-first pre-order through the ByRef array.
    ''' For a root R with subfolder A (which holds A1) and subfolder B, a call that starts with [R]
    ''' ends with [R, A, A1, B].
    ''' </summary>
    Private Sub GetAllSubFolderItem(ByVal CurFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef strSelItem() As EPDM.Interop.epdm.EdmSelItem)

        Try
            Dim pos As EPDM.Interop.epdm.IEdmPos5 = CurFolder.GetFirstSubFolderPosition()
            While Not pos.IsNull
                Dim SubFolder As EPDM.Interop.epdm.IEdmFolder5 = CurFolder.GetNextSubFolder(pos)
                If strSelItem Is Nothing Then
                    ReDim strSelItem(0)
                Else
                    ReDim Preserve strSelItem(strSelItem.Length)
                End If
                strSelItem(strSelItem.Length - 1).mlProjID = SubFolder.ID
                GetAllSubFolderItem(SubFolder, strSelItem)
            End While
        Catch ex As Exception
            ' An exception stops the walk at that level. Entries already appended stay in the
            ' caller's array because it is passed ByRef.
            myCADstandard.myCAD_WriteInLog("GetAllSubFolderItem : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' CAListVersion is read in parallel with CAListFile by position. For files {a, b} and versions
    ''' {3, 5}, file a is requested at version 3 and file b at version 5.
    ''' </summary>
    Public Sub GetCopyFileVersionFromVault(ByVal CAListFile As ArrayList, ByVal CAListVersion As ArrayList)
        Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Dim ofileInfo As EPDM.Interop.epdm.IEdmFile5
        Dim index As Integer = 0
        Dim BatchGetter As EPDM.Interop.epdm.IEdmBatchGet
        Try
            BatchGetter = _riemVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchGet)
            For Each curListFile As String In CAListFile
                ofileInfo = _riemVault.GetFileFromPath(curListFile, ofolderInfos)
                ' A path not found in the vault makes ofileInfo Nothing, and reading ofileInfo.ID
                ' throws. The whole call is then logged and abandoned before CreateTree, so no
                ' file is fetched.
                BatchGetter.AddSelectionEx(_riemVault, ofileInfo.ID, ofolderInfos.ID, CAListVersion(index))
                index += 1
            Next
            BatchGetter.CreateTree(0, 0)

            BatchGetter.GetFiles(_iParentWnd, vbNullString)
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetCopyFileVersionFromVault : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try


    End Sub

    ''' <summary>
    ''' Walks the file's parent references and returns only the paths of parents with a .slddrw
    ''' extension.
    ''' </summary>
    Public Function GetReferencedDocument(ByVal stfilePath As String) As ArrayList
        Dim CAListReferencedFiles As New ArrayList

        'Get IEdmFile5 interface to the file.
        '------------------------------------
        Dim ofileInfo As EPDM.Interop.epdm.IEdmFile5
        Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Try
            ofileInfo = _riemVault.GetFileFromPath(stfilePath, ofolderInfos)


            'If there is a selected file.
            '----------------------------
            If Not ofileInfo Is Nothing Then
                Dim oReference As EPDM.Interop.epdm.IEdmReference5 = _
                    ofileInfo.GetReferenceTree(ofolderInfos.ID)
                Dim lPosition As EPDM.Interop.epdm.IEdmPos5 = _
                    oReference.GetFirstParentPosition(0, False)

                While Not lPosition.IsNull
                    Dim Reference2 As EPDM.Interop.epdm.IEdmReference5 = _
                        oReference.GetNextParent(lPosition)

                    ' The extension is compared after ToLower, so .SLDDRW matches as well.
                    If IO.Path.GetExtension(Reference2.FoundPath).ToLower = ".slddrw" Then
                        CAListReferencedFiles.Add(Reference2.FoundPath)
                    End If

                End While
                ' A file that exists but has no drawing parents yields an empty list.
                Return CAListReferencedFiles
            End If

            ' Nothing is returned when the path is not a vault file, and also after an exception.
            Return Nothing
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetReferencedDocument : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Returns the IEdmReference5 objects, not path strings, for every part, assembly and drawing
    ''' in the file's reference tree. intVersionNumber selects the version whose tree is read.
    ''' </summary>
    Public Function GetDependenciesDocument(ByVal stfilePath As String, Optional ByVal intVersionNumber As Integer = 0) As ArrayList

        '------------------------------------------------------------------------
        'Description: Get a part list for our current selected file.
        '------------------------------------------------------------------------
        Dim stprojName As String = ""
        Dim CAListReferencedFiles As New ArrayList

        'Get IEdmFile5 interface to the file.
        '------------------------------------
        Dim ofileInfo As EPDM.Interop.epdm.IEdmFile5
        Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Try


            ofileInfo = _riemVault.GetFileFromPath(stfilePath, ofolderInfos)


            'If there is a selected file.
            '----------------------------
            If Not ofileInfo Is Nothing Then
                Dim oReferenceTree As EPDM.Interop.epdm.IEdmReference5 = ofileInfo.GetReferenceTree(ofolderInfos.ID, intVersionNumber)
                ' The walk starts at indent 0, so the first AddReferences call is treated as the
                ' top level.
                AddReferences(oReferenceTree, 0, stprojName, CAListReferencedFiles)
                Return CAListReferencedFiles
            End If

            Return Nothing
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetDependenciesDocument : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Recursive walk through child references. projName and the list are passed ByRef, so every
    ''' level adds to the same list.
    ''' </summary>
    Private Sub AddReferences(ByVal edmRef As EPDM.Interop.epdm.IEdmReference5, ByVal indent As Long, ByRef projName As String, ByRef allListDependences As ArrayList)

        '------------------------------------------------------------------------
        'Description: Recursively loop through a file's references and add them
        '             to the list.
        '------------------------------------------------------------------------
        Dim bIsChildFlag As Boolean
        Dim Ext As String
        Try
            bIsChildFlag = True

            ' The flag is True only for the first call, at indent 0. Every recursive call receives
            ' an indent of at least 4, so it passes False.
            If indent > 0 Then
                bIsChildFlag = False
            End If

            indent = indent + 4

            ' The child enumeration uses the version stored on this reference, edmRef.VersionRef,
            ' so the nested levels follow the version chosen at the top.
            Dim lPos As EPDM.Interop.epdm.IEdmPos5 = edmRef.GetFirstChildPosition(projName, bIsChildFlag, True, edmRef.VersionRef)

            While Not lPos.IsNull
                Dim oCur As EPDM.Interop.epdm.IEdmReference5 = _
                    edmRef.GetNextChild(lPos)

                'we use pathname field
                Ext = IO.Path.GetExtension(oCur.FoundPath)
                ' Only .sldprt, .sldasm and .slddrw children are kept, and each is added as its
                ' reference object.
                If Ext.ToLower = ".sldprt" Or Ext.ToLower = ".sldasm" Or Ext.ToLower = ".slddrw" Then
                    allListDependences.Add(oCur)
                End If

                ' The recursion runs for every child, including filtered-out ones, so CAD files
                ' below a non-CAD node are still collected.
                AddReferences(oCur, indent, projName, allListDependences)
            End While

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("AddReferences : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Public Sub AddFile(ByVal vsNewFilePath As String, ByVal vsSourceFilePath As String)
        Try
            ' The target folder is the directory of the new path. Example: C:\Vault\A\b.sldprt gives
            ' C:\Vault\A, and the source file is added to that folder.
            Dim oFolder As EPDM.Interop.epdm.IEdmFolder6 = _riemVault.GetFolderFromPath(IO.Path.GetDirectoryName(vsNewFilePath))
            ' When the target folder is not in the vault, nothing is added and nothing is logged.
            If Not oFolder Is Nothing Then
                oFolder.AddFile(_iParentWnd, vsSourceFilePath, "", EPDM.Interop.epdm.EdmAddFlag.EdmAdd_Simple)
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("AddFile : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the path one segment at a time, each prefix ending in "\". It acts only once a prefix
    ''' contains the vault root path and its "\" (case-insensitive), reusing folders that exist and adding
    ''' missing ones under the last folder reached. Example: with root C:\Vault and path
    ''' C:\Vault\P\Q, C:\ is skipped, C:\Vault\ resolves to the root, then P is added under it and Q
    ''' under P.
    ''' </summary>
    Public Function CreatFolder(ByVal vsFolderPath As String) As EPDM.Interop.epdm.IEdmFolder5
        Dim strFolderPath As String = ""
        Dim lstFolderPath() As String = vsFolderPath.Split("\")
        ' The root path is lowercased and ends with exactly one backslash. C:\Vault and C:\Vault\
        ' both become c:\vault\.
        Dim strVaultRootFolder As String = _riemVault.RootFolderPath.ToLower.TrimEnd("\"c) & "\"
        Dim oFolder As EPDM.Interop.epdm.IEdmFolder5 = _riemVault.RootFolder
        Dim oEpdmFolder As EPDM.Interop.epdm.IEdmFolder5
        Try
            ' When the whole path is already a vault folder, it is returned without walking the
            ' segments.
            oEpdmFolder = CType(_riemVault.GetFolderFromPath(vsFolderPath), EPDM.Interop.epdm.IEdmFolder6)
            If Not oEpdmFolder Is Nothing Then Return oEpdmFolder


            For Each item In lstFolderPath
                strFolderPath = strFolderPath & item & "\"
                ' The test is Contains rather than StartsWith. Any prefix shorter than the root
                ' fails it, and each prefix from the root onward passes it.
                If strFolderPath.ToLower.Contains(strVaultRootFolder) Then
                    oEpdmFolder = _riemVault.GetFolderFromPath(strFolderPath)
                    If Not oEpdmFolder Is Nothing Then
                        oFolder = oEpdmFolder
                    Else
                        ' AddFolder returns the new folder, which becomes the parent for the next
                        ' segment.
                        oFolder = oFolder.AddFolder(_iParentWnd, item)
                    End If

                End If
            Next item
            Return oFolder
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("CreatFolder : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        ' Nothing is reached only after an exception has been logged.
        Return Nothing
    End Function

    ''' <summary>
    ''' Works like AddFile with the arguments in the other order: the source file is added into the
    ''' vault folder that holds vsNewFilePath.
    ''' </summary>
    Public Sub CopyFile(ByVal vsSourceFilePath As String, ByVal vsNewFilePath As String)

        Try
            ' Same lookup as AddFile: the folder comes from the directory of vsNewFilePath.
            Dim oFolder As EPDM.Interop.epdm.IEdmFolder6 = _riemVault.GetFolderFromPath(IO.Path.GetDirectoryName(vsNewFilePath))
            If Not oFolder Is Nothing Then
                oFolder.AddFile(_iParentWnd, vsSourceFilePath, "", EPDM.Interop.epdm.EdmAddFlag.EdmAdd_Simple)
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("CopyFile : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Queues each path under the vault root into one batch add, creating missing folders, then
    ''' commits the batch and logs a report for each entry. It returns the paths that were queued.
    ''' </summary>
    Public Function AddFilesToVault(ByVal saList As ArrayList) As ArrayList
        Dim returnList As New ArrayList
        Try

            Dim oBacthAdd As EPDM.Interop.epdm.IEdmBatchAdd = _riemVault.CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchAdd)
            Dim oFolder As EPDM.Interop.epdm.IEdmFolder5
            For Each svfilePath As String In saList
                Try
                    ' Paths outside the vault root are skipped without being logged.
                    If IsFileInPathVault(svfilePath) Then
                        oFolder = _riemVault.GetFolderFromPath(IO.Path.GetDirectoryName(svfilePath))
                        ' A missing folder is created segment by segment through CreatFolder
                        ' before the file is queued against its ID.
                        If oFolder Is Nothing Then oFolder = CreatFolder(IO.Path.GetDirectoryName(svfilePath))
                        oBacthAdd.AddFileFromPath(svfilePath, oFolder.ID)
                        ' A path is recorded when it is queued, before the commit, so a path that
                        ' fails at commit time still appears in the returned list and its failure
                        ' shows only in the report.
                        returnList.Add(svfilePath)
                    End If
                Catch ex As Exception
                    myCADstandard.myCAD_WriteInLog("No add file : " & svfilePath)
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                End Try
            Next
            Dim edmBIF() As EPDM.Interop.epdm.EdmFileInfo
            ' A zero-length array is passed, and CommitAdd fills it with one result per item.
            ReDim edmBIF(-1)
            oBacthAdd.CommitAdd(_iParentWnd, edmBIF)

            'affichage des informations et des erreurs en fin d'opération
            Dim stReport As String = ""
            For I = 0 To edmBIF.Length - 1
                Dim stReporLign As String = "(" & edmBIF(I).mbsPath & ") arg=" & edmBIF(I).mlArg
                ' An mhResult of 0 is the success HRESULT. Any other value is turned into text by
                ' GetErrorString, which fills both string arguments ByRef.
                If edmBIF(I).mhResult = 0 Then
                    stReporLign = stReporLign & " status =OK ObjectName='" & edmBIF(I).mpoObject.Name & "'"
                Else
                    Dim [error] As String = ""
                    Dim descrip As String = ""
                    _riemVault.GetErrorString(edmBIF(I).mhResult, [error], descrip)
                    stReporLign = stReporLign & " status=" & [error]
                End If
                stReport = stReport & stReporLign
            Next
            myCADstandard.myCAD_WriteInLog("Rapport d'archivage des nouveaux fichier : ")
            myCADstandard.myCAD_WriteInLog(stReport)
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("CopyFile : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        ' The queued list is returned even when an exception interrupted the commit or the report.
        Return returnList
    End Function
    Public Sub MoveFile(ByVal vsSourceFilePath As String, ByVal vsNewFilePath As String, ByVal vbOverWrite As Boolean)
        Try

            ' The move is delegated to ePDMFile.Move on a wrapper built from the source path.
            Dim oPDMfile As ePDMFile = New ePDMFile(vsSourceFilePath, _riemVault)
            If Not oPDMfile Is Nothing Then
                oPDMfile.Move(vsNewFilePath)
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("MoveFile : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Public Sub New(ByVal iParentWnd As Integer)
        '------------------------------------------------------------------
        'Description: Initialize the private variables that we will work with. 
        '------------------------------------------------------------------
        Try
            _riemVault = Nothing
            ' Creates the vault COM object and stores it through its IEdmVault11 interface. If
            ' creation throws, the empty Catch leaves _riemVault as Nothing, and IsVaultInstalled
            ' then returns False.
            _riemVault = New EPDM.Interop.epdm.EdmVault5()


            ' The window handle is kept for the batch calls and folder or file additions that take
            ' a parent window.
            _iParentWnd = iParentWnd
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns the vault name of the first local view whose path is contained in the given path. It
    ''' returns an empty string when no view matches or after an exception.
    ''' </summary>
    Public Function getVaultByPath(ByVal stPathFile As String) As String
        Try

            Dim lListVault As New List(Of String)
            Dim oListViews As Array = Nothing
            _riemVault.GetVaultViews(oListViews, False)
            If Not oListViews Is Nothing Then
                For Each oView As EPDM.Interop.epdm.EdmViewInfo In oListViews
                    Dim stViewPath As String = oView.mbsPath
                    ' The trailing backslash stops a view at C:\Vault from matching C:\Vault2\x.
                    ' The Contains test is case-sensitive.
                    If Not Microsoft.VisualBasic.Right(stViewPath, 1) = "\" Then stViewPath = stViewPath & "\"
                    If stPathFile.Contains(stViewPath) Then Return oView.mbsVaultName
                Next
            End If

            Return ""
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("getVaultByPath : " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function

    Private Function getDictionaryManagement(ByVal _ProductName As String) As DictionaryManagement
        Dim oDicoMang As DictionaryManagement = Nothing
        If oDicoMang Is Nothing Then
            ' Each call constructs a new DictionaryManagement for the given product name.
            oDicoMang = New DictionaryManagement(_riemVault, _ProductName, True)
        End If
        Return oDicoMang
    End Function
    ''' <summary>
    ''' True when the vault holds the path as a file or, for the folder picker, as a folder.
    ''' </summary>
    Public Function IsValidFile(ByVal stPathName As String) As Boolean
        Try
            Dim ofolderInfos As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            ' OrElse runs the folder lookup only when the file lookup returns Nothing.
            Return _riemVault.GetFileFromPath(stPathName, ofolderInfos) IsNot Nothing OrElse _riemVault.GetFolderFromPath(stPathName) IsNot Nothing
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("IsValidFile: " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    Public Function IsFileInPathVault(ByVal stPathName As String) As Boolean
        Dim stVaultName As String
        Dim stPath As String
        Try
            ' The root path and the tested path are both lowercased, so the match ignores case.
            stVaultName = _riemVault.RootFolderPath.ToLower
            stPath = stPathName.ToLower
            If Not Microsoft.VisualBasic.Right(stVaultName, 1) = "\" Then stVaultName = stVaultName & "\"

            ' With root C:\Vault the search text is c:\vault\. C:\VAULT\A\b.sldprt therefore
            ' returns True, while C:\VaultOld\x returns False because c:\vaultold\x does not
            ' contain c:\vault\.
            If stPath.Contains(stVaultName) Then Return True
            Return False
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("IsFileInPathVault: " & ex.Message)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

End Class
