' Copies Windows folders and files into an EPDM vault. A list of FolderEPDM trees is built first,
' either from the checked nodes of a TreeView (GetFoldersToCopy) or from a text file of paths
' (GetFoldersToCopy_TxtFile), which also resolves or creates the matching vault folders.
' ExecuteCopy then counts the files and copies each entry. Single files go through
' CopySimpleFileInEpdm; folder trees go through CopyFilesInEpdm, which creates vault folders, adds
' new files in one AddFiles batch with this object as callback, and overwrites existing files
' after checkout when ReplaceCopy is set. The copy methods share ItemCurrent and itemCount for the
' progress bar, lstFilesCopied so a resumed run skips done files, and StopProcess to halt.
' clSettings, the report groups and a non-Nothing lstFilesCopied must be set before ExecuteCopy
' runs.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.myPDMReport
Imports System.Windows.Forms
Imports myPDMStandard2013.DataRecovery.DataRecoveryConfigData

Public Class clCopy
    Implements EPDM.Interop.epdm.IEdmCallback6
    ''' <summary>
    ''' Vault used for folder and file lookups, GetObject by ID, and the user-manager cast in
    ''' ExecuteCopy.
    ''' </summary>
    Private oVault As IEdmVault11
    ''' <summary>
    ''' Form whose progress bar and label RefreshProgress updates.
    ''' </summary>
    Private oForm As Talsaro.EPDM.DataRecovery.frmDataRecovery
    ''' <summary>
    ''' Supplies logging, translated messages, file checkout and wildcard matching to every method
    ''' here.
    ''' </summary>
    Private myCADStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Paths already copied. Each file is checked against this list before copying and appended
    ''' after it is added. The list object comes from the constructor, so the caller keeps seeing
    ''' the additions, and it must not be Nothing when the copy runs, since Contains and Add are
    ''' called on it directly.
    ''' </summary>
    Private lstFilesCopied As List(Of String)
    ''' <summary>
    ''' Filters, destination root and copy options. The loading, filter and copy methods all read it
    ''' without a null check, so it must be assigned first.
    ''' </summary>
    Public Property clSettings() As clSettingsCopy = Nothing


    'Ok Report
    Public Property itemCount As Integer = Nothing
    ''' <summary>
    ''' Snapshot of itemCount taken in ExecuteCopy once counting ends and before copying starts.
    ''' </summary>
    Public Property si32TotalFile As Integer = Nothing

    ''' <summary>
    ''' Result groups. Ok holds added or replaced files, AlreadyExist holds files already in the
    ''' vault when ReplaceCopy is off, Error holds failures, and Filer holds files rejected by the
    ''' extension, name or date filters.
    ''' </summary>
    Public Property ReportOk As MyReportGroup
    Public Property ReportAlreadyExist As MyReportGroup
    Public Property ReportError As MyReportGroup
    Public Property ReportInfo As MyReportGroup
    Public Property ReportFiler As MyReportGroup

    Public Property AutoMode As Boolean


    ''' <summary>
    ''' Logged-in vault user fetched in ExecuteCopy; its ID is passed to CheckOutFile before an
    ''' existing file is overwritten.
    ''' </summary>
    Private _iedmUser As IEdmUser5

    Private _glFilesAndParent As List(Of FileAndParent)


    ''' <summary>
    ''' Progress counter. A file added through the batch raises it about twice: once in the file
    ''' loop and once in the post-AddFiles report loop, plus any SetProgress callbacks. For that
    ''' reason RefreshProgress scales the bar to itemCount * 2.
    ''' </summary>
    Private ItemCurrent As Integer
    ''' <summary>
    ''' Number of files skipped in CopyFilesInEpdm because they are Thumbs.db, start with "~$" or
    ''' carry the Temporary attribute.
    ''' </summary>
    Public Property temporaryFile As Integer

    ''' <summary>
    ''' Set by _StopProcess or by the time limit. It is checked before each folder and each file, so
    ''' the stop takes effect between items, not in the middle of one.
    ''' </summary>
    Private StopProcess As Boolean


    Private bWorkInProgress As Boolean

    ''' <summary>
    ''' When True, each file and single-file entry calls clShared.CheckCloseAuto with TimeToStop,
    ''' TimeToProcess and Watch to decide whether to stop and save progress.
    ''' </summary>
    Private StopDefined As Boolean
    Private TimeToStop As String
    Private TimeToProcess As enTimeProcess
    Private Watch As Stopwatch

#Region "Constructeur"
    ''' <summary>
    ''' Main constructor. It stores the collaborators and the resume and time-limit options.
    ''' _lstFilesCopied defaults to Nothing, and the copy path then fails on its first Contains
    ''' call, so callers pass a list, even an empty one.
    ''' </summary>
    Public Sub New(_myCADstandard As myPDMStandard2013.Standard, _oform As Talsaro.EPDM.DataRecovery.frmDataRecovery, _oVault As IEdmVault11, _Watch As Stopwatch, Optional ByRef _lstFilesCopied As List(Of String) = Nothing, Optional _StopDefined As Boolean = False, Optional _TimeToStop As String = "", Optional _TimeToProcess As enTimeProcess = 0)
        myCADStandard = _myCADstandard
        oForm = _oform
        oVault = _oVault
        lstFilesCopied = _lstFilesCopied
        StopDefined = _StopDefined
        TimeToStop = _TimeToStop
        TimeToProcess = _TimeToProcess
        Watch = _Watch
    End Sub

    ''' <summary>
    ''' Leaves every field at its default; the copy path needs the vault, form and standard object
    ''' that the other constructor supplies.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Récupération de Dossiers de Fichiers à copier"

    ''' <summary>
    ''' Get Only Folder and files to be copied
    ''' Adding to oFolderEPDMs
    ''' </summary>
    ''' <param name="oVault"></param>
    ''' <param name="oNodeParent">Start Node, so SrcFolder</param>
    ''' <param name="oFolderEPDMs"></param>
    ''' <param name="blCheckedFolder">Boolean to get if one Folder and/or File is selected</param>
    ''' <returns></returns>
    Public Function GetFoldersToCopy(ByVal oVault As IEdmVault11, ByVal oNodeParent As TreeNode, ByRef oFolderEPDMs As List(Of DataRecovery.clDeclare.FolderEPDM), _
                            ByRef blCheckedFolder As Boolean, swftxtFolderEPDM As String) As Boolean
        ' Walks the TreeView recursively. A checked node becomes an entry, and an unchecked node
        ' is only searched for checked descendants. blCheckedFolder is ByRef, so a hit anywhere in
        ' the recursion is visible to the top-level caller.
        Dim oFolderEPDM As clDeclare.FolderEPDM = Nothing

        Try

            Dim blChildFolderAdded As Boolean = False

            ' Reads Parent.Checked below, so a checked node must have a parent node. Otherwise the
            ' exception is logged and rethrown.
            If oNodeParent.Checked Then

                ' Expanded checked node: its children are taken from the tree, not from disk. The
                ' entry is created without children, and the loop at the end recurses into it with
                ' oFolderEPDM.cFolderChilds as the target list.
                If oNodeParent.IsExpanded Then 'We copy all its sub folders and subfiles of this selected folder
                    'Add the parent folder and ALL its sub folders
                    oFolderEPDM = New clDeclare.FolderEPDM
                    oFolderEPDM.cFolderWindows = oNodeParent.Tag
                    ' Only the top-most checked folder gets the destination folder's ID. Nested
                    ' entries keep 0 and receive their parent's vault ID at copy time in
                    ' CopyFilesInEpdm.
                    If Not oNodeParent.Parent.Checked Then
                        oFolderEPDM.cFolderEPDMParentID = oVault.GetFolderFromPath(swftxtFolderEPDM).ID
                    End If
                    oFolderEPDMs.Add(oFolderEPDM)
                    blCheckedFolder = True
                Else

                    ' Collapsed checked node: the whole disk subtree under its path is read
                    ' through GetSubDirToCopy, whatever its children in the tree show. The method
                    ' then returns without visiting the child nodes.
                    oFolderEPDM = New clDeclare.FolderEPDM
                    oFolderEPDM.cFolderWindows = oNodeParent.Tag
                    If Not oNodeParent.Parent.Checked Then
                        oFolderEPDM.cFolderEPDMParentID = oVault.GetFolderFromPath(swftxtFolderEPDM).ID
                    End If


                    For Each strRep As String In System.IO.Directory.GetDirectories(oNodeParent.Tag)
                        blChildFolderAdded = True
                        Call GetSubDirToCopy(strRep, oFolderEPDM.cFolderChilds)
                    Next

                    If blChildFolderAdded = False Then
                        oFolderEPDM = New clDeclare.FolderEPDM
                        oFolderEPDM.cFolderWindows = oNodeParent.Tag
                        If Not oNodeParent.Parent.Checked Then
                            oFolderEPDM.cFolderEPDMParentID = oVault.GetFolderFromPath(swftxtFolderEPDM).ID
                        End If
                    End If


                    oFolderEPDMs.Add(oFolderEPDM)
                    blCheckedFolder = True

                    Return blCheckedFolder
                End If

            End If

            ' oFolderEPDM is set only for a checked expanded node, so its descendants nest under
            ' it. Checked descendants of an unchecked node land in the same list level as that
            ' node would have. Example: unchecked A with checked children B and C gives two
            ' top-level entries, B and C.
            For Each oChildNode As TreeNode In oNodeParent.Nodes
                If oFolderEPDM IsNot Nothing Then
                    Call GetFoldersToCopy(oVault, oChildNode, oFolderEPDM.cFolderChilds, blCheckedFolder, swftxtFolderEPDM)
                Else
                    Call GetFoldersToCopy(oVault, oChildNode, oFolderEPDMs, blCheckedFolder, swftxtFolderEPDM)
                End If
            Next
            Return blCheckedFolder

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'GetFoldersToCopy'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            ' Rethrows after logging, so a failure anywhere in the recursion aborts the whole
            ' selection instead of returning a partial list.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds an entry for SubDir with one nested entry per subdirectory, at every depth, read from
    ''' disk. Parent IDs stay 0 and are set from the parent's vault ID during CopyFilesInEpdm. On an
    ''' error the subtree is logged and left out of cFolderChilds.
    ''' </summary>
    Private Function GetSubDirToCopy(ByVal SubDir As String, ByRef cFolderChilds As List(Of clDeclare.FolderEPDM)) As Boolean

        Try

            Dim oFolderEPDM As New clDeclare.FolderEPDM
            oFolderEPDM.cFolderWindows = SubDir

            For Each strRep As String In System.IO.Directory.GetDirectories(SubDir)
                ' SubDir is ByVal, and oFolderEPDM already holds the original path, so reusing the
                ' variable only changes what is passed to the recursive call.
                SubDir = strRep
                GetSubDirToCopy(SubDir, oFolderEPDM.cFolderChilds)
            Next

            ' Added after its children are filled, so the parent list receives a complete subtree.
            cFolderChilds.Add(oFolderEPDM)

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'GetSubDirToCopy'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads one path per line. Existing folders become folder entries, recursive when blRecurcive
    ''' is set. Existing files become single-file entries. Anything else sets blFolderNotFound and
    ''' is listed in lstFolderOrFileNotFound. Returns False when the list file is missing or reading
    ''' fails.
    ''' </summary>
    Public Function GetFoldersToCopy_TxtFile(ByVal sPathFileToRead As String, ByRef oFolderEPDMs As List(Of clDeclare.FolderEPDM), ByRef blFolderNotFound As Boolean) As Boolean
        Dim oFolderEPDM As clDeclare.FolderEPDM = Nothing
        Dim fImport As System.IO.StreamReader = Nothing
        ' Cache of vault folder path to ID. It is shared by every line and by GetChildsFolders, so
        ' each vault folder is looked up or created once per import.
        Dim dicFolderExist As New Dictionary(Of String, Integer)
        Try

            If System.IO.File.Exists(sPathFileToRead) Then
                fImport = New System.IO.StreamReader(sPathFileToRead, System.Text.Encoding.UTF8)
                Dim line As String
                Do
                    line = fImport.ReadLine()
                    ' Blank lines are skipped; Nothing marks the end of the file and ends the loop
                    ' below.
                    If line IsNot Nothing AndAlso line <> String.Empty Then
                        ' Trimming the trailing backslash makes GetDirectoryName return the real
                        ' parent. Example: "C:\Data\A\" becomes "C:\Data\A", whose directory is
                        ' "C:\Data". The untrimmed form would give "C:\Data\A" itself.
                        If line.Last = "\" Then
                            line = line.Remove(line.Length - 1, 1)
                        End If

                        If System.IO.Directory.Exists(line) Then
                            oFolderEPDM = New clDeclare.FolderEPDM
                            oFolderEPDM.cFolderWindows = line
                            ' The entry's parent is the vault folder that mirrors the line's
                            ' parent directory. It is created on demand, so vault folders exist
                            ' before the copy starts.
                            oFolderEPDM.cFolderEPDMParentID = getFolderIDtoCopy(System.IO.Path.GetDirectoryName(line), dicFolderExist)
                            If clSettings.blRecurcive Then Call GetChildsFolders(oFolderEPDM.cFolderWindows, oFolderEPDM, dicFolderExist)
                            oFolderEPDMs.Add(oFolderEPDM)
                        ElseIf System.IO.File.Exists(line) Then
                            oFolderEPDM = New clDeclare.FolderEPDM
                            oFolderEPDM.isFile = True
                            oFolderEPDM.PathFile = line
                            oFolderEPDM.cFolderEPDMParentID = getFolderIDtoCopy(System.IO.Path.GetDirectoryName(line), dicFolderExist)
                            oFolderEPDMs.Add(oFolderEPDM)
                        Else
                            blFolderNotFound = True
                            clSettings.lstFolderOrFileNotFound.Add(line)
                        End If
                    End If
                Loop While line IsNot Nothing

                ' Closed on the normal path here and on the error path in the Catch; both paths
                ' release the reader.
                fImport.Close()

            Else
                myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg200") & sPathFileToRead & vbNewLine & vbNewLine & sPathFileToRead & " -> " & myCADStandard.mcmyCAD.Traduction2("msg199"))
                Return False
            End If

            Return True
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'GetFoldersToCopy_TxtFile'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            If fImport IsNot Nothing Then fImport.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Maps a Windows directory to a vault folder ID under stxtFolderEPDM. With blAddFolderInPDM
    ''' set, the part of the path after FolderStartToCopyInPDM is kept as a relative subfolder.
    ''' Otherwise everything lands directly in stxtFolderEPDM. Returns 0 on error.
    ''' </summary>
    Private Function getFolderIDtoCopy(Path As String, lFolderPDMExist As Dictionary(Of String, Integer)) As Integer

        Try
            Dim FolderEPDM As String = ""

            If clSettings.blAddFolderInPDM Then
                ' Case-insensitive prefix test. Example: FolderStartToCopyInPDM "C:\Src\" and Path
                ' "C:\Src\A\B" leave "A\B", which is combined with stxtFolderEPDM.
                If Path.StartsWith(clSettings.FolderStartToCopyInPDM, StringComparison.OrdinalIgnoreCase) Then
                    FolderEPDM = Replace(Path, clSettings.FolderStartToCopyInPDM, "", 1, clSettings.FolderStartToCopyInPDM.Length, CompareMethod.Text)
                End If
                ' If removing the prefix changed nothing, the path is outside the start folder,
                ' and the destination root is used instead.
                If FolderEPDM.ToLower = Path.ToLower Then FolderEPDM = ""
            End If

            Dim FullPathFolder As String
            FullPathFolder = System.IO.Path.Combine(clSettings.stxtFolderEPDM, FolderEPDM)

            ' Exact, case-sensitive key match against paths already resolved, so a repeated parent
            ' directory skips the vault calls.
            If lFolderPDMExist.ToList.Exists(Function(x) x.Key = FullPathFolder) Then Return lFolderPDMExist.ToList.Find(Function(x) x.Key = FullPathFolder).Value

            Dim ParentFolderEPDM = clSettings.stxtFolderEPDM
            Dim NewFolder = clSettings.stxtFolderEPDM

            Return CheckAndCreateFolder(FullPathFolder, lFolderPDMExist)


        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in CreateFolder")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the ID of the vault folder at stPath, creating missing segments one by one below the
    ''' vault root. Returns 0 for an empty path, for a missing segment before any vault folder was
    ''' found, and on any error.
    ''' </summary>
    Private Function CheckAndCreateFolder(stPath As String, lFolderPDMExist As Dictionary(Of String, Integer)) As Integer
        Try
            Dim VaultPath As String
            Dim aFolder As String
            Dim stTempPath As String = ""
            Dim bAddFolder As Boolean = False
            ' Lowercased once so the root comparison in the loop is case-insensitive.
            VaultPath = oVault.RootFolderPath.ToLower

            Dim apath() As String
            Dim FullPath As IEdmFolder5
            If stPath = "" Then Return Nothing
            ' Splitting "C:\Vault\Proj\New" yields "C:", "Vault", "Proj" and "New". Each pass
            ' appends one segment and a backslash to stTempPath.
            apath = stPath.Split("\"c)

            Dim OldFolder As IEdmFolder5 = Nothing

            ' check if complete folder exist
            Dim VaultCheckFolder As IEdmFolder5 = oVault.GetFolderFromPath(stPath)

            If VaultCheckFolder IsNot Nothing Then
                ' getFolderIDtoCopy checks the cache before calling here, so stPath is not yet a
                ' key. A duplicate key would throw from Add and end up as a logged 0.
                lFolderPDMExist.Add(stPath, VaultCheckFolder.ID)
                Return VaultCheckFolder.ID
            End If

            For Each aFolder In apath
                stTempPath = stTempPath & aFolder & "\"

                ' start at the root
                If stTempPath.ToLower = VaultPath & "\" Then
                    bAddFolder = True
                End If

                If bAddFolder = True Then
                    FullPath = oVault.GetFolderFromPath(stTempPath)
                    If FullPath Is Nothing Then
                        ' folder does not exist -> create it
                        ' check if the folder is created 

                        If OldFolder IsNot Nothing Then
                            'first folder can always be added
                            Try
                                ' If AddFolder fails, the prefix is looked up again; the method
                                ' continues if the folder now exists and rethrows only if it is
                                ' still missing.
                                OldFolder = OldFolder.AddFolder(0, aFolder)
                            Catch ex As Exception
                                OldFolder = oVault.GetFolderFromPath(stTempPath)
                                If OldFolder Is Nothing Then
                                    Throw ex
                                End If
                            End Try
                            ' Cached with the trailing-backslash form of the prefix, as built in
                            ' this loop.
                            lFolderPDMExist.Add(stTempPath, OldFolder.ID)
                        Else
                            Return Nothing
                        End If
                    Else
                        ' folder exist -> use it
                        OldFolder = FullPath
                    End If
                End If
            Next aFolder
            ' A path that never reaches the vault root leaves OldFolder Nothing. The exception
            ' from reading ID then goes to the Catch and 0 is returned.
            Return OldFolder.ID

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in CreateFolder")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Recursively adds one child entry per subdirectory. Each child's parent ID is the vault
    ''' folder mirroring sWinFolder, so the matching vault folders are created while loading. Errors
    ''' are logged, and children gathered before the failure are kept.
    ''' </summary>
    Private Sub GetChildsFolders(ByVal sWinFolder As String, ByRef oEPDMNewFolder As clDeclare.FolderEPDM, lFolderPDMExist As Dictionary(Of String, Integer))

        Try
            For Each strRep As String In System.IO.Directory.GetDirectories(sWinFolder)
                Dim oFolderEPDMChild As New clDeclare.FolderEPDM
                oFolderEPDMChild.cFolderWindows = strRep
                ' Provisional: CopyFilesInEpdm overwrites a child's cFolderEPDMParentID with the
                ' ID of the vault folder it just resolved for the parent.
                oFolderEPDMChild.cFolderEPDMParentID = getFolderIDtoCopy(sWinFolder, lFolderPDMExist)
                Call GetChildsFolders(oFolderEPDMChild.cFolderWindows, oFolderEPDMChild, lFolderPDMExist)
                oEPDMNewFolder.cFolderChilds.Add(oFolderEPDMChild)
            Next
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'GetChildsFolders'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

#End Region

#Region "Copy Methods"

    ''' <summary>
    ''' Copy the simple File to EPDM in select folder
    ''' </summary>
    ''' <param name="oEpdmFolder"></param>
    ''' <remarks></remarks>
    Private Sub CopySimpleFileInEpdm(oEpdmFolder As clDeclare.FolderEPDM)

        ' oEpdmFolder contains only a simple File and PathFile is set
        Dim sFile As String = oEpdmFolder.PathFile

        Try

            Dim FileName = System.IO.Path.GetFileName(sFile)
            Dim EdmFile As IEdmFile5 = Nothing
            Dim EdmFolder As IEdmFolder5 = Nothing
            Dim stErr = String.Empty

            Dim ofi As New System.IO.FileInfo(sFile)


            ' Counted once per single-file entry; ExecuteCopy's own skip path adds the same single
            ' step.
            ItemCurrent += 1
            RefreshProgress(myCADStandard.mcmyCAD.Traduction2("msg069") & " " & FileName)
            ' Thumbs.db, "~$" names and files with the Temporary attribute are dropped with no
            ' report entry.
            If Not (System.IO.Path.GetFileName(FileName) = "Thumbs.db" Or Left(System.IO.Path.GetFileName(FileName), 2) = "~$" Or (ofi.Attributes And System.IO.FileAttributes.Temporary) = System.IO.FileAttributes.Temporary) Then


                Dim oEPDMFolderParent As IEdmFolder5 = oVault.GetObject(EdmObjectType.EdmObject_Folder, oEpdmFolder.cFolderEPDMParentID)

                ' All four filters must pass; any filter that throws returns False, so the file
                ' goes to the filtered report.
                If isValidExtToCopy(FileName) AndAlso isValidName(System.IO.Path.GetFileNameWithoutExtension(FileName)) _
                    AndAlso isValidCreationDate(sFile) AndAlso isValidModifyDate(sFile) Then

                    ' Looks up the target by the parent's local path plus the file name; EdmFolder
                    ' receives the folder holding the match and is needed for checkout.
                    EdmFile = oVault.GetFileFromPath(System.IO.Path.Combine(oEPDMFolderParent.LocalPath, FileName), EdmFolder)

                    Try
                        If EdmFile Is Nothing Then
                            oEPDMFolderParent.AddFile(0, sFile)
                            'Reporting   
                            ReportOk.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg077"), myCADStandard.mcmyCAD.Traduction2("msg081") & "<br>" & myCADStandard.mcmyCAD.Traduction2("msg226") & oEPDMFolderParent.LocalPath)

                        Else

                            If clSettings.ReplaceCopy Then

                                If myCADStandard.mcPdm.CheckOutFile(New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(oVault, EdmFile, EdmFolder), _iedmUser.ID, stErr) = False Then
                                    ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg082") & stErr, 0, 0)
                                Else
                                    Try
                                        ' Overwrites the file in the local vault folder after
                                        ' checkout; the copy replaces the local file's content.
                                        System.IO.File.Copy(sFile, EdmFile.GetLocalPath(EdmFolder.ID), True)
                                        'Reporting     
                                        ReportOk.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg077"), myCADStandard.mcmyCAD.Traduction2("msg081-1") & "<br>" & myCADStandard.mcmyCAD.Traduction2("msg226") & oEPDMFolderParent.LocalPath)
                                    Catch copyEx As Exception
                                        ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), copyEx.Message)

                                    End Try
                                End If
                            Else
                                'already exists
                                ReportAlreadyExist.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg082"))
                            End If

                        End If
                    Catch ex As Exception

                        ' The Err object reflects the caught exception, so this code number routes
                        ' the failure to the already-exists report instead of the error report.
                        If Err.Number = -2147220977 Then
                            'already exists
                            ReportAlreadyExist.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg082"))
                        Else
                            ' Chooses a distinct message when the target path is long. Example: a
                            ' 240-character local path plus "\" plus a 10-character name gives
                            ' 251, which is over 248, so msg190 is reported.
                            If System.IO.Path.Combine(oEPDMFolderParent.LocalPath, System.IO.Path.GetFileName(sFile)).Length > 248 Then
                                ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg190"))
                                myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg190") & sFile)
                            Else
                                ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg083") & ex.Message)
                                myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg083") & sFile)
                            End If

                            myCADStandard.myCAD_WriteErrInLog(ex, Err)
                        End If
                    End Try


                Else
                    'Reporting --------------------
                    ReportFiler.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg066-4"))
                End If

            End If

        Catch ex As Exception
            ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg083") & ex.Message)
            myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg083") & sFile)
            myCADStandard.myCAD_WriteInLog("Error in 'CopySimpleFileInEpdm'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try


    End Sub
    ''' <summary>
    ''' Copy all file in EPDM in specify folder, creates folders conteneurs and Subfolders and Subfiles in EPDM in selected folder
    ''' </summary>
    ''' <param name="oEpdmFolder"></param>
    ''' <remarks></remarks>
    Private Sub CopyFilesInEpdm(oEpdmFolder As clDeclare.FolderEPDM)

        Dim NewfolderID As IEdmFolder6

        Dim sFile As String = ""

        Dim ofi As System.IO.FileInfo
        Dim stErr = ""
        Dim bNewFolder As Boolean = False
        Dim bAddFolder As Boolean = False
        ' Checked on entry so that, after a stop, the remaining sibling and child folders return
        ' at once.
        If StopProcess = True Then Exit Sub

        Try

            Dim pathFolderToCreate = oEpdmFolder.cFolderWindows
            Dim oEPDMFolderParent As IEdmFolder5 = oVault.GetObject(EdmObjectType.EdmObject_Folder, oEpdmFolder.cFolderEPDMParentID)
            Dim FolderToCreate = System.IO.Path.Combine(oEPDMFolderParent.LocalPath, System.IO.Path.GetFileName(pathFolderToCreate))

            'If we are adding a sub folder, the parent is not yet added
            'we copy all the files but not the sub folder
            'the sub folders will be added in Step 2

            If oEpdmFolder.cFolderEPDMID = 0 Then

                ' A cFolderEPDMID of 0 means the vault folder is not yet resolved; it is looked up
                ' by parent local path plus the directory's own name.
                NewfolderID = oVault.GetFolderFromPath(FolderToCreate)

                If NewfolderID Is Nothing Then
                    ' With cbNotCreateFolderIfEmpty set, the folder is created only if some file
                    ' at any depth below it would pass the skip rules and all four filters. The
                    ' scan stops at the first such file. Unreadable files are skipped.
                    If clSettings.cbNotCreateFolderIfEmpty Then
                        Dim AllFilesInFolder = System.IO.Directory.GetFiles(pathFolderToCreate, "*.*", System.IO.SearchOption.AllDirectories)
                        For Each sFileCopy In AllFilesInFolder
                            Try
                                ofi = New System.IO.FileInfo(sFileCopy)
                            Catch exFolder As Exception
                                Continue For
                            End Try

                            If Not (System.IO.Path.GetFileName(sFileCopy) = "Thumbs.db" Or Left(System.IO.Path.GetFileName(sFileCopy), 2) = "~$" Or (ofi.Attributes And System.IO.FileAttributes.Temporary) = System.IO.FileAttributes.Temporary) Then
                                If isValidExtToCopy(sFileCopy) AndAlso isValidName(System.IO.Path.GetFileNameWithoutExtension(sFileCopy)) _
                                AndAlso isValidCreationDate(sFileCopy) AndAlso isValidModifyDate(sFileCopy) Then
                                    bAddFolder = True
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        bAddFolder = True
                    End If

                    If bAddFolder Then
                        Try
                            NewfolderID = oEPDMFolderParent.AddFolder(0, System.IO.Path.GetFileName(pathFolderToCreate))
                        Catch ex As Exception
                            ReportError.AddItem(System.IO.Path.Combine(oEPDMFolderParent.LocalPath, System.IO.Path.GetFileName(pathFolderToCreate)), myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg189"))
                            ' On failure the error is reported and the method returns, so this
                            ' folder's files and its whole child subtree are not copied.
                            Exit Sub
                        End Try

                    End If
                    ' Set even when creation was skipped, which tells the file loop that no file
                    ' can already exist here, so it does not look them up in the vault.
                    bNewFolder = True
                End If

                ' A skipped empty folder leaves cFolderEPDMID at 0, and its children then get 0 as
                ' their parent ID in step 3.
                If NewfolderID IsNot Nothing Then oEpdmFolder.cFolderEPDMID = NewfolderID.ID

            End If

            ' Files queued for one AddFiles call, so the vault database is updated once per folder
            ' instead of once per file.
            Dim eFileToAdd As New List(Of EdmAddFileInfo)

            'Add all files in the current directory
            For Each file In System.IO.Directory.GetFiles(oEpdmFolder.cFolderWindows)

                sFile = file

                ' With the free licence, processing stops after 50 progress steps. Exit Sub also
                ' skips the queued batch and the child folders.
                If myPDMStandard2013.Standard.IsFreeLicence And ItemCurrent > 50 Then Exit Sub

                Try

                    Dim EdmFile As IEdmFile5 = Nothing

                    ' Files copied in an earlier run are counted for progress but not touched
                    ' again.
                    If lstFilesCopied.Contains(sFile) Then
                        ItemCurrent += 1
                        Continue For
                    End If

                    If StopDefined Then
                        ' When the time limit is reached, progress is saved through the form and
                        ' the method exits. Files still in eFileToAdd were never added to
                        ' lstFilesCopied, so a resumed run picks them up.
                        Dim checkAutoClose As Boolean = clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch)
                        If checkAutoClose = True Then
                            StopProcess = True
                            My.Forms.frmDataRecovery.ProcessStoped = True
                            My.Forms.frmDataRecovery.SaveProgressCopy(True)
                            myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                            Exit Sub
                        End If
                    End If
                    If StopProcess = True Then Exit Sub

                    Try
                        ofi = New System.IO.FileInfo(sFile)
                    Catch ex As Exception
                        ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), ex.Message)
                        ItemCurrent += 1
                        RefreshProgress(sFile)
                        System.Windows.Forms.Application.DoEvents()
                        Continue For
                    End Try

                    Dim EdmFolder As IEdmFolder5 = Nothing
                    If Not (System.IO.Path.GetFileName(sFile) = "Thumbs.db" Or Left(System.IO.Path.GetFileName(sFile), 2) = "~$" Or (ofi.Attributes And System.IO.FileAttributes.Temporary) = System.IO.FileAttributes.Temporary) Then

                        If isValidExtToCopy(sFile) AndAlso isValidName(System.IO.Path.GetFileNameWithoutExtension(sFile)) _
                        AndAlso isValidCreationDate(sFile) AndAlso isValidModifyDate(sFile) Then

                            If bNewFolder = False Then
                                ' Skipped for a new folder, where a vault lookup cannot find
                                ' anything.
                                EdmFile = oVault.GetFileFromPath(System.IO.Path.Combine(FolderToCreate, System.IO.Path.GetFileName(sFile)), EdmFolder)
                            Else
                                EdmFile = Nothing
                            End If

                            Try
                                If EdmFile Is Nothing Then
                                    'We store the files to add all in a row
                                    'the DB is updated one for all, that the BD is updated one time
                                    Dim addFileInfo = New EdmAddFileInfo()
                                    ' Only the source path is set; the empty new name and zero IDs
                                    ' and flags leave the add otherwise at its defaults.
                                    With addFileInfo
                                        .mbsNewName = ""
                                        .mbsPath = sFile
                                        .mlEdmAddFlags = 0
                                        .mlFileID = 0
                                        .mlSrcDocumentID = 0
                                        .mlSrcProjectID = 0
                                    End With
                                    eFileToAdd.Add(addFileInfo)

                                Else

                                    If clSettings.ReplaceCopy Then

                                        If myCADStandard.mcPdm.CheckOutFile(New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(oVault, EdmFile, EdmFolder), _iedmUser.ID, stErr) = False Then
                                            ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg082") & stErr)
                                        Else

                                            Try
                                                ' The target is the local folder returned by the
                                                ' lookup, joined with the source file name.
                                                System.IO.File.Copy(sFile, System.IO.Path.Combine(EdmFolder.LocalPath, System.IO.Path.GetFileName(sFile)), True)
                                                'Reporting     
                                                ReportOk.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg077"), myCADStandard.mcmyCAD.Traduction2("msg081-1") & "<br>" & myCADStandard.mcmyCAD.Traduction2("msg226") & EdmFolder.LocalPath)
                                            Catch copyEx As Exception
                                                ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), copyEx.Message)
                                            End Try

                                        End If
                                    Else
                                        'already exists
                                        ReportAlreadyExist.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg082"))
                                    End If

                                End If
                            Catch ex As Exception

                                If Err.Number = -2147220977 Then
                                    'already exists
                                    ReportAlreadyExist.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg082"))
                                Else
                                    ' Same length threshold as in CopySimpleFileInEpdm, measured
                                    ' against the folder resolved in step 1.
                                    If System.IO.Path.Combine(NewfolderID.LocalPath, System.IO.Path.GetFileName(sFile)).Length > 248 Then
                                        ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg190"))
                                        myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg190") & sFile)
                                    Else
                                        ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg083") & ex.Message)
                                        myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg083") & sFile)
                                    End If
                                    myCADStandard.myCAD_WriteErrInLog(ex, Err)
                                End If

                            End Try

                        Else
                            'Reporting --------------------
                            ReportFiler.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg066-4"))
                        End If

                    Else
                        ' Counts system and temporary files; they get no report entry.
                        temporaryFile += 1
                    End If

                    ' First of the two progress steps per file; the report loop after AddFiles
                    ' adds the second for queued files.
                    ItemCurrent += 1
                    RefreshProgress(sFile)
                    ' Keeps the form responsive between files, so UI input is processed during
                    ' long folders.
                    System.Windows.Forms.Application.DoEvents()

                Catch ex As Exception

                    myCADStandard.myCAD_WriteInLog("Error in 'For Each sFile' -> " & sFile)
                    myCADStandard.myCAD_WriteErrInLog(ex, Err)
                    ReportError.AddItem(sFile, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg083") & ex.Message)
                End Try


            Next

            'We added all files in DB in the same time
            If eFileToAdd.Count > 0 Then
                ' This object is passed as the IEdmCallback6, so vault prompts and progress during
                ' the batch go to the handlers at the bottom of the class.
                NewfolderID.AddFiles(0, eFileToAdd.ToArray(), Me)
                'Check if an error occured

                'Reporting     
                Dim LocalPath As String = NewfolderID.LocalPath
                For Each SingleFile In eFileToAdd
                    ItemCurrent += 1
                    ' Success is judged by the file's presence in the folder's local path after
                    ' the batch. Only files found there are added to lstFilesCopied; the rest are
                    ' reported as errors with msg083.
                    If System.IO.File.Exists(System.IO.Path.Combine(LocalPath, System.IO.Path.GetFileName(SingleFile.mbsPath))) Then
                        ReportOk.AddItem(SingleFile.mbsPath, myCADStandard.mcmyCAD.Traduction2("msg077"), myCADStandard.mcmyCAD.Traduction2("msg081") & "<br>" & myCADStandard.mcmyCAD.Traduction2("msg226") & LocalPath)
                        lstFilesCopied.Add(SingleFile.mbsPath)
                    Else
                        ReportError.AddItem(SingleFile.mbsPath, myCADStandard.mcmyCAD.Traduction2("msg079"), myCADStandard.mcmyCAD.Traduction2("msg083"))
                    End If
                Next
            End If

            'We add all the Sub Folder, the folder which are added alone, so we just add the parent 
            For Each oChildFolder As clDeclare.FolderEPDM In oEpdmFolder.cFolderChilds
                ' Overwrites the child's parent ID with the ID resolved for this folder, so nested
                ' entries built with 0 find their vault parent.
                oChildFolder.cFolderEPDMParentID = oEpdmFolder.cFolderEPDMID
                'We add all the file, the folder which are added alone, so we just add the parent 
                CopyFilesInEpdm(oChildFolder)
            Next

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'CopyFilesInEpdm'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Applies the extension filter to the extension without its dot; "report.txt" is tested as
    ''' "txt". Select Case True takes the first true case, so when both flags are set only the
    ''' exclusion list is used.
    ''' </summary>
    Private Function isValidExtToCopy(sFile As String) As Boolean

        Try
            Dim FileExt = System.IO.Path.GetExtension(sFile).Replace(".", "")

            Select Case True
                Case clSettings.cbExclureExt = True

                    'Filtrer les extensions à exclure
                    If clSettings.lstExclureExt.Exists(Function(m1) myCADStandard.mcStrings.CheckEgalityWithJoker(FileExt, m1)) Then
                        Return False
                    Else
                        Return True
                    End If

                Case clSettings.cbCopyOnlyExt = True

                    'Filtrer les extensions à inclure
                    If clSettings.lstCopyOnlyExt.Exists(Function(m1) myCADStandard.mcStrings.CheckEgalityWithJoker(FileExt, m1)) Then
                        Return True
                    Else
                        Return False
                    End If

                Case Else
                    'Cas normal on ajoute tout
                    Return True

            End Select
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'isValidExtToCopy'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' With cbNameFile set, only names matching a pattern in lstNamesFiles pass; the name is tested
    ''' without its extension.
    ''' </summary>
    Private Function isValidName(sFileNameWithoutExt As String) As Boolean

        Try
            If clSettings.cbNameFile Then
                'Filtrer les nom de fichier
                If clSettings.lstNamesFiles.Exists(Function(m1) myCADStandard.mcStrings.CheckEgalityWithJoker(sFileNameWithoutExt, m1)) Then
                    Return True
                Else
                    Return False
                End If
            Else
                'Cas normal on ajoute tout
                Return True
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'isValidName'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With cbDateCreation set, the creation time must fall between CreationDateBegin and
    ''' CreationDateEnd, both ends included. A read error returns False, so the file counts as
    ''' filtered.
    ''' </summary>
    Private Function isValidCreationDate(sFile As String) As Boolean

        Try
            If clSettings.cbDateCreation Then
                If IO.File.GetCreationTime(sFile) >= clSettings.CreationDateBegin AndAlso
                    IO.File.GetCreationTime(sFile) <= clSettings.CreationDateEnd Then
                    Return True
                Else
                    Return False
                End If
            Else 'Cas normal on ajoute tout
                Return True
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'isValidCreationDate'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same inclusive range test as for the creation date, using the last write time and the
    ''' ModifyDate bounds.
    ''' </summary>
    Private Function isValidModifyDate(sFile As String) As Boolean

        Try
            If clSettings.cbDateModify Then
                If IO.File.GetLastWriteTime(sFile) >= clSettings.ModifyDateBegin AndAlso
                   IO.File.GetLastWriteTime(sFile) <= clSettings.ModifyDateEnd Then
                    Return True
                Else
                    Return False
                End If
            Else 'Cas normal on ajoute tout
                Return True
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'isValidModifyDate'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

#End Region

#Region "Public Functions Called from the Main Form"
    ''' <summary>
    ''' Scales the bar to itemCount * 2 to match the two steps per file, and clamps Value so extra
    ''' callback steps cannot exceed Maximum. The bar and the label are updated in separate Try
    ''' blocks, so a failure in one does not stop the other.
    ''' </summary>
    Sub RefreshProgress(Optional stInfoFile As String = "")
        Try
            If oForm.swfProgress.Visible = False Then
                oForm.lblTraitement.Visible = True
                oForm.swfProgress.Visible = True
            End If
            oForm.swfProgress.Tag = itemCount * 2
            oForm.swfProgress.Maximum = itemCount * 2
            If ItemCurrent > itemCount * 2 Then
                oForm.swfProgress.Value = itemCount * 2
            Else
                oForm.swfProgress.Value = ItemCurrent
            End If

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'RefreshProgress'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Try
            oForm.swfProgress.Refresh()
            If oForm.swfProgress.Style = ProgressBarStyle.Marquee Then
                oForm.swfProgress.Style = ProgressBarStyle.Blocks
            End If
            ' The label halves the counter and rounds it; Math.Round rounds halves to even.
            ' Example: with itemCount 10, ItemCurrent 7 shows "4 / 10" and ItemCurrent 5 shows "2
            ' / 10".
            oForm.lblTraitement.Text = myCADStandard.mcmyCAD.Traduction2("msg069") & Math.Round(ItemCurrent / 2, 0).ToString & " / " & itemCount.ToString & " " & stInfoFile
            System.Windows.Forms.Application.DoEvents()
            oForm.lblTraitement.Refresh()
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'RefreshProgress'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Execute copy of all the File, SubFolder and File if not empty in EPDM
    ''' </summary>
    ''' <param name="lstFoldersToCopy"></param>
    ''' <remarks></remarks>
    Public Sub ExecuteCopy(lstFoldersToCopy As List(Of clDeclare.FolderEPDM))

        Try

            _glFilesAndParent = New List(Of FileAndParent)

            Dim oUserMgr As IEdmUserMgr5
            ' The vault object is cast to the user-manager interface; the cast fails if the vault
            ' object does not implement it.
            oUserMgr = oVault
            _iedmUser = oUserMgr.GetLoggedInUser

            ' Only the progress counters are reset here; itemCount keeps its prior value and
            ' GetFilesCount adds to it.
            ItemCurrent = 0
            temporaryFile = 0


            For Each oFolderEPDM As clDeclare.FolderEPDM In lstFoldersToCopy
                Call GetFilesCount(oFolderEPDM)
                System.Windows.Forms.Application.DoEvents()
                If oForm IsNot Nothing Then oForm.Refresh()
            Next

            si32TotalFile = itemCount
            'Adding files and SubFiles
            For Each oFolderEPDM As clDeclare.FolderEPDM In lstFoldersToCopy
                System.Windows.Forms.Application.DoEvents()

                Select Case oFolderEPDM.isFile
                    Case True

                        ' A single file copied in an earlier run adds one progress step and is
                        ' skipped.
                        If lstFilesCopied.Contains(oFolderEPDM.PathFile) Then
                            ItemCurrent += 1
                            Continue For
                        End If
                        CopySimpleFileInEpdm(oFolderEPDM)
                        ' Recorded after the attempt whatever its outcome, so a resumed run does
                        ' not retry a file that failed or was filtered.
                        lstFilesCopied.Add(oFolderEPDM.PathFile)

                        ' The time limit is checked only after a single file; folder entries check
                        ' it per file inside CopyFilesInEpdm.
                        If StopDefined Then
                            Dim checkAutoClose As Boolean = clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch)
                            If StopDefined And checkAutoClose = True Then
                                StopProcess = True
                                My.Forms.frmDataRecovery.ProcessStoped = True
                                My.Forms.frmDataRecovery.SaveProgressCopy(True)
                                myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                            End If
                        End If

                    Case Else
                        CopyFilesInEpdm(oFolderEPDM)
                End Select

                If oForm IsNot Nothing Then oForm.Refresh()
                If StopProcess = True Then Exit Sub
            Next

        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in ExecuteCopy")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            ' Runs on normal completion, on a stop and after a logged error.
            bWorkInProgress = False
        End Try

    End Sub
    ''' <summary>
    ''' Adds one per single-file entry and, for a folder entry, one per file directly in its
    ''' directory plus the counts of its child entries. Files later skipped or filtered are counted
    ''' too, so the total is an upper bound.
    ''' </summary>
    Private Sub GetFilesCount(oEpdmFolder As clDeclare.FolderEPDM)
        'oEpdmFolder.cFolderWindows contain New folder, so oEPDMFolderParent is the real folder  

        Dim sFileName As String

        Try

            Select Case oEpdmFolder.isFile
                Case True
                    itemCount += 1
                Case Else


                    ' compte les fichiers dans le dossier courant
                    For Each sFileName In System.IO.Directory.GetFiles(oEpdmFolder.cFolderWindows)
                        itemCount += 1
                    Next

                    For Each oChildFolder As clDeclare.FolderEPDM In oEpdmFolder.cFolderChilds
                        Call GetFilesCount(oChildFolder)
                    Next

            End Select


        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in GetFilesCount")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Takes effect at the next check in ExecuteCopy's item loop or in CopyFilesInEpdm's file loop;
    ''' the file in progress finishes first.
    ''' </summary>
    Public Sub _StopProcess()
        StopProcess = True
    End Sub

#End Region


#Region "Implements EPDM.Interop.epdm.IEdmCallback6"

    ''' <summary>
    ''' Last status text from SetStatusMessage, used as a prefix to SetProgress messages. The local
    ''' msg in MsgBox hides this field and does not change it.
    ''' </summary>
    Private msg As String
    ''' <summary>
    ''' Vault messages raised during AddFiles, each stored as "quoted part§full message".
    ''' </summary>
    Public Property lstmessage As New List(Of String)

    ''' <summary>
    ''' Records the message and always answers OK, so the batch add goes on without waiting for the
    ''' user. Example: "File 'a.txt' exists" is stored as "a.txt§File 'a.txt' exists". With no
    ''' closing quote, the part before the § is empty.
    ''' </summary>
    Private Function IEdmCallback6_MsgBox(lParentWnd As Integer, lMsgID As Integer, bsMsg As String, Optional eType As EdmMBoxType = EdmMBoxType.EdmMbt_OKOnly) As EdmMBoxResult Implements EPDM.Interop.epdm.IEdmCallback6.MsgBox
        Dim msg As String = String.Empty
        If bsMsg.Contains("'") Then
            Dim index = bsMsg.IndexOf("'") + 1
            Dim endIndex = bsMsg.Substring(index, bsMsg.Length - index).IndexOf("'")
            If endIndex >= 0 Then msg = bsMsg.Substring(index, endIndex)
        End If
        lstmessage.Add(msg & "§" & bsMsg)
        Return EdmMBoxResult.EdmMbr_OK
    End Function

    Private Sub IEdmCallback6_Resolve(lParentWnd As Integer, ByRef ppoItems() As EdmCmdData) Implements EPDM.Interop.epdm.IEdmCallback6.Resolve

    End Sub

    ''' <summary>
    ''' Each vault progress callback adds one step to ItemCurrent on top of the per-file steps;
    ''' RefreshProgress clamps the bar if the total runs past itemCount * 2.
    ''' </summary>
    Private Function IEdmCallback6_SetProgress(lBarIndex As Integer, lPos As Integer, bsMsg As String) As Boolean Implements EPDM.Interop.epdm.IEdmCallback6.SetProgress
        ItemCurrent += 1
        RefreshProgress(msg & bsMsg)
        System.Windows.Forms.Application.DoEvents()
        Return True
    End Function

    ''' <summary>
    ''' The range reported by the vault is ignored; the bar's maximum always comes from itemCount.
    ''' </summary>
    Private Sub IEdmCallback6_SetProgressRange(lBarIndex As Integer, lMax As Integer) Implements EPDM.Interop.epdm.IEdmCallback6.SetProgressRange

    End Sub

    ''' <summary>
    ''' Kept so the next SetProgress call can show it in front of its own text.
    ''' </summary>
    Private Sub IEdmCallback6_SetStatusMessage(lBarIndex As Integer, bsMessage As String) Implements EPDM.Interop.epdm.IEdmCallback6.SetStatusMessage
        msg = bsMessage
    End Sub

#End Region


End Class
