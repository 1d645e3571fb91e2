' Turns vault menu commands into work: it gathers the files of a folder tree, fills dynamic lists,
' builds the search favorites menu and opens the search, check, copy-link and advanced BOM tools
' for the current selection. Selected items are read the same way in every handler: a nonzero
' mlObjectID1 marks a file whose folder is in mlObjectID3, otherwise the item is a folder in
' mlObjectID2. The search, check and copy-link handlers each build their own Standard from the
' configuration, load the translation XML, may create a log, and pass the registration check on
' the shared _riedmGlobalVault before anything else. On error, those three log the fault and
' rethrow it wrapped in a translated message, while the other handlers log it or show it and carry
' on.
Imports EPDM.Interop
Imports EPDM.Interop.epdm
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Web
Imports System.Diagnostics

Imports myPDMStandard2013.clPDM

Imports TorteLin.TaskActions.clTaskActionsService

Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace myPDMtools
Partial Public Class Generate
    Implements EPDM.Interop.epdm.IEdmAddIn5

    ''' <summary>
    ''' Fills the caller's lstePDMFile and lstFolder lists in place, walking curFolder and, when
    ''' AddSubFolder is set, every folder below it; all recursive calls share the same lists, so
    ''' results build up over the whole tree.
    ''' </summary>
    Private Function GetFolderReferences(ByVal edmVault As EPDM.Interop.epdm.IEdmVault5, ByVal myPDMStandardTaskProperties As myPDMStandard2013.Standard, ByVal lstePDMFile As List(Of Talsaro.ePDMCore.Library.ePDMFile), ByVal lsFileVersion As List(Of FileAndParentID), ByVal curFolder As EPDM.Interop.epdm.IEdmFolder5, ByVal AddSubFolder As Boolean, ByVal lstFolder As List(Of FolderTaskProperties)) As Boolean

        Try
            Dim FilePos As EPDM.Interop.epdm.IEdmPos5
            Dim File As EPDM.Interop.epdm.IEdmFile5
            FilePos = curFolder.GetFirstFilePosition
            ' A folder is registered only once by its ID with status OK, so a folder reached twice
            ' adds no second entry.
            If lstFolder.Exists(Function(x) x.folder.ID = curFolder.ID) = False Then
                lstFolder.Add(New FolderTaskProperties With {.folder = curFolder, .Status = StatusTaskPropertiesFiles.OK})
            End If

            ' Each file has its own Try, so a file that fails is logged and the loop goes on to
            ' the next position.
            Do Until FilePos.IsNull
                Try
                    File = curFolder.GetNextFile(FilePos)
                    Dim ePDMFile As New ePDMFile(edmVault, CType(File, EPDM.Interop.epdm.IEdmFile6), curFolder, 0, "")
                    Try
                        ' The known version must match both the file ID and this folder's ID; for
                        ' example, an entry for file 12 in folder 5 with Version 3 gives 3, while
                        ' file 12 seen in folder 6 gives -1, the value also used when the lookup
                        ' throws.
                        Dim FileAndParentIDfind As FileAndParentID = lsFileVersion.Find(Function(id) id.IDFile = File.ID And id.IDFolder = curFolder.ID)
                        If FileAndParentIDfind IsNot Nothing Then
                            ePDMFile.Version = FileAndParentIDfind.Version
                        Else
                            ePDMFile.Version = -1
                        End If
                    Catch ex As Exception
                        ePDMFile.Version = -1
                    End Try
                    ' Files are kept unique by file ID alone, so a file seen in several folders
                    ' keeps the entry, and the version, of the first folder visited.
                    If lstePDMFile.Exists(Function(ID) ID.File.ID = File.ID) = False Then
                        lstePDMFile.Add(ePDMFile)
                    End If
                Catch vError As Exception
                    myPDMStandardTaskProperties.myCAD_WriteInLog("error in While 'GetFolderReferences'")
                    myPDMStandardTaskProperties.myCAD_WriteErrInLog(vError, Err)
                End Try
            Loop

            ' The walk is depth-first: each subfolder is fully processed, with its own subfolders,
            ' before the next sibling is read.
            If AddSubFolder = True Then
                Dim SubfolderPos As EPDM.Interop.epdm.IEdmPos5 = curFolder.GetFirstSubFolderPosition()
                While Not SubfolderPos.IsNull
                    Dim newSubfolder As EPDM.Interop.epdm.IEdmFolder5 = curFolder.GetNextSubFolder(SubfolderPos)
                    GetFolderReferences(edmVault, myPDMStandardTaskProperties, lstePDMFile, lsFileVersion, newSubfolder, AddSubFolder, lstFolder)
                End While
            End If

        Catch vError As Exception
            ' A failure outside the per-file Try ends this folder's walk, including any remaining
            ' subfolders, but entries already added stay in the lists.
            myPDMStandardTaskProperties.myCAD_WriteInLog("error in  'GetFolderReferences'")
            myPDMStandardTaskProperties.myCAD_WriteErrInLog(vError, Err)
        End Try

    End Function

    ''' <summary>
    ''' Finds the dynamic list group named in the command comment, runs it against the selection and
    ''' hands the filled enumerator back through poCmd, which is ByRef.
    ''' </summary>
    Private Sub ShowDynamicList(ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByRef poCmd As EPDM.Interop.epdm.EdmCmd, ByRef ppoData As System.Array)
        Try
            'Create LOG
            If _rcmConfigManagement.Configuration.General_CreateLog = True Then _myPDMStandard.CreateLogFile("DynamicList", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)
            Dim poVault As EPDM.Interop.epdm.IEdmVault9 = _
             CType(poCmd.mpoVault, EPDM.Interop.epdm.IEdmVault9)
            Dim poCallerData As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = _
         CType(poCmd.mpoExtra, EPDM.Interop.epdm.IEdmEnumeratorVariable5)

            Dim lNameTaskAssemble As String
            ' The group name is the third dot-separated part of the comment, so "a.b.Group1" gives
            ' "Group1"; a comment with fewer than three parts throws here and ends in the outer
            ' catch, which logs it.
            lNameTaskAssemble = poCmd.mbsComment.Split("."c)(2)

            ' With no groups configured at all, the command is only logged and ends without a
            ' message to the user.
            If _rcmConfigManagement.Configuration.DynamicList_GroupList Is Nothing Then
                _myPDMStandard.myCAD_WriteInLog(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg023", "", "", "", "", ""))
                Exit Sub
            Else
                ' The match is an exact, case-sensitive name comparison, and the first group with
                ' that name is used.
                Dim DynamicListGroup As myPDMStandard2013.myPDMtools.TaskConfigData.DynamicListGroup = _rcmConfigManagement.Configuration.DynamicList_GroupList.Find(Function(p) p.Name = lNameTaskAssemble)

                If DynamicListGroup IsNot Nothing Then
                    Dim rcmDDLID As New DynamicList_2014.clDynamicList(DynamicListGroup, poVault, ppoData, _myPDMStandard, _rcmConfigManagement.Configuration.DynamicList_OnlyActiveConfig, poCmd)
                    _myPDMStandard.myCAD_WriteInLog(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg013", "", "", "", "", ""))
                    rcmDDLID.DynamicList_Work(poCallerData, poCmd.mlParentWnd, False)
                    ' Writing the enumerator back into poCmd passes the values that
                    ' DynamicList_Work produced back to the caller.
                    poCmd.mpoExtra = poCallerData
                    _myPDMStandard.myCAD_WriteInLog(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg014", "", "", "", "", ""))
                    '18/12/2015 in addin deze functie niets nodig execty iop addin in explorer
                    'iS Addin Explorer
                    If rcmDDLID.RefreshExplorer = True Then
                        ' The folder view is refreshed only when the list asks for it and the
                        ' hosting process name contains "explorer", compared in lower case.
                        If Process.GetCurrentProcess().ProcessName.ToLower.Contains("explorer") Then
                            _myPDMStandard.mcControl.RefreshWindows(rcmDDLID.PathFolder)
                        End If
                    End If
                Else
                    ' An unknown group name is both logged and shown to the user in an error box.
                    _myPDMStandard.myCAD_WriteInLog(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg015", "", "", "", "", "") & lNameTaskAssemble)
                    MessageBox.Show("'" & lNameTaskAssemble & "' " & _myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg015", "", "", "", "", ""), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch vError As Exception
            _myPDMStandard.myCAD_WriteInLog("error in ShowDynamicList")
            _myPDMStandard.myCAD_WriteErrInLog(vError, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one PDMSearch menu command per saved favorite that the logged-in user may see, using
    ''' the favorite's SearchID as the command ID.
    ''' </summary>
    Private Sub LoadFavorites(ByVal Vault As EPDM.Interop.epdm.IEdmVault11, ByVal _rcmConfigurationManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal poCmdMgr As EPDM.Interop.epdm.IEdmCmdMgr5)
        Try
            'ophalen rechten van de loggedin user
            Dim MemberOfAnyGroup As Boolean = False
            Dim listOfGroups As New List(Of EPDM.Interop.epdm.IEdmUserGroup7)
            Dim vUser As EPDM.Interop.epdm.IEdmUser8 = CType(Vault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser
            Dim arroUserGroups As Object() = Nothing
            vUser.GetGroupMemberships(arroUserGroups)
            For i As Integer = LBound(arroUserGroups) To UBound(arroUserGroups)
                Dim UserGroup As IEdmUserGroup7 = arroUserGroups(i)
                listOfGroups.Add(UserGroup)
            Next
            If listOfGroups IsNot Nothing Then
                For Each UserGroup In listOfGroups
                    If _rcmConfigurationManagement.Configuration.PDMSearch_GroupRights IsNot Nothing Then
                        'er kan maar 1 ID bestaan als je dit niet zo neemt gaat het fout
                        Dim rcCardGroupDefault As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights = _rcmConfigurationManagement.Configuration.PDMSearch_GroupRights.Find(Function(ID) ID.ID = UserGroup.ID)
                        ' One group with SeePublicFavorites is enough; the scan stops at the first
                        ' such group.
                        If rcCardGroupDefault IsNot Nothing AndAlso rcCardGroupDefault.SeePublicFavorites = True Then
                            MemberOfAnyGroup = True
                            Exit For
                        End If
                    End If
                Next
            End If
            ' A user named "admin", in any letter case, always sees public favorites, whatever the
            ' group rights.
            If vUser.Name.ToLower = "admin" Then MemberOfAnyGroup = True
            If _rcmConfigurationManagement.Configuration.PDMSearch_lstFavorite IsNot Nothing Then
                For Each List As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite In _rcmConfigurationManagement.Configuration.PDMSearch_lstFavorite
                    If MemberOfAnyGroup = True Then
                        ' Public favorites appear only for users granted above, under the menu
                        ' path "PDMSearch\name ( Publique )".
                        If List.SeachType = "Public" Then poCmdMgr.AddCmd(CType(List.SearchID, Integer), "PDMSearch\" & List.NameSearch & " ( Publique )", 131072, "PDMSearch", "PDMSearch")
                    End If

                    ' Private favorites are shown to admin for every owner, and to anyone else
                    ' only when the favorite's UserID equals their own; a favorite with UserID 7
                    ' appears for user 7 and for admin alone.
                    If List.SeachType = "Private" Then
                        If vUser.Name.ToLower = "admin" Then
                            poCmdMgr.AddCmd(CType(List.SearchID, Integer), "PDMSearch\" & List.NameSearch & " ( Privée )", 131072, "PDMSearch", "PDMSearch")
                        ElseIf List.UserID = vUser.ID Then
                            poCmdMgr.AddCmd(CType(List.SearchID, Integer), "PDMSearch\" & List.NameSearch & " ( Privée )", 131072, "PDMSearch", "PDMSearch")
                        End If
                    End If
                Next
            End If

        Catch ex As System.Exception
            ' Errors here are only shown in a message box and are not written to any log.
            MsgBox("PDMSearch: Erreur in LoadFavorites" & ex.Message)
        End Try
    End Sub

    Private Sub ShowPDMSearch(ByVal vPpoData As System.Array, ByVal _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal poCmd As EPDM.Interop.epdm.EdmCmd, ByVal SearchID As Integer)
        ' This handler builds its own Standard from the configured language rather than taking one
        ' from the caller.
        Dim _myPDMStandard As New myPDMStandard2013.Standard("VELNONOR2014", _rcmConfigManagement.Configuration.General_Language)
        _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
        Try
            'Create LOG
            If _rcmConfigManagement.Configuration.General_CreateLog = True Then _myPDMStandard.CreateLogFile("PDMSearch", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)

            ' Registration is checked on the shared _riedmGlobalVault, while the search itself
            ' runs on the vault carried by poCmd.
            If CheckRegistration(_riedmGlobalVault, True, _myPDMStandard) = True Then
                _myPDMStandard.mcmyCAD.SendStat(_riedmGlobalVault, "PDMSearch", "myPDMtools")

                Dim vVault As EPDM.Interop.epdm.IEdmVault9 = poCmd.mpoVault

                Dim SQLUser As String = ""
                Dim SQLPassWord As String = ""

                Dim Activate As Boolean = _rcmConfigManagement.Configuration.PDMSearch_Activate
                Dim DisplayValues As Boolean = _rcmConfigManagement.Configuration.PDMSearch_DisplayValues
                Dim RespectCase As Boolean = _rcmConfigManagement.Configuration.PDMSearch_RespectCase
                Dim GroupRights As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights) = _rcmConfigManagement.Configuration.PDMSearch_GroupRights
                Dim Preview As List(Of String) = _rcmConfigManagement.Configuration.PDMSearch_lstPreview

                SQLUser = _rcmConfigManagement.Configuration.General_UserSQL
                SQLPassWord = _rcmConfigManagement.Configuration.General_SQLPassWord

                ' The favorite is found by the command's SearchID; fkSearchType is "Public" only
                ' when no favorite matches and stays empty when one is found.
                Dim Search As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite = If(_rcmConfigManagement.Configuration.PDMSearch_lstFavorite Is Nothing, Nothing, _rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Find(Function(SearchID1) SearchID1.SearchID = SearchID))
                Dim fkSearchType As String = ""
                If Search Is Nothing Then
                    fkSearchType = "Public"
                End If

                Dim ShowSearch As Boolean = False
                Dim ListOfGroups As New List(Of EPDM.Interop.epdm.IEdmUserGroup7)

                Dim vUser As EPDM.Interop.epdm.IEdmUser8 = CType(vVault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser
                Dim FolderID As Integer = 0
                Dim FileID As Integer = 0
                Dim vEnumUserGroups As Object = Nothing
                vUser.GetGroupMemberships(vEnumUserGroups)
                For Index As Integer = LBound(vEnumUserGroups) To UBound(vEnumUserGroups)
                    Dim vUserGroup As EPDM.Interop.epdm.IEdmUserGroup7 = vEnumUserGroups(Index)
                    ListOfGroups.Add(vUserGroup)
                Next
                ' Admin may always search, and only the first selected item sets the start folder
                ' and file.
                If vUser.Name.ToLower = "admin" Then
                    If vPpoData.Length <> 0 Then
                        Dim prSelEnum As EdmCmdData
                        For Each prSelEnum In vPpoData
                            If prSelEnum.mlObjectID1 <> 0 Then
                                FileID = prSelEnum.mlObjectID1
                                FolderID = prSelEnum.mlObjectID3
                            Else
                                FolderID = prSelEnum.mlObjectID2
                            End If
                            Exit For
                        Next
                    End If
                    ShowSearch = True
                Else
                    ' Other users need a group whose rights entry has SeePDMSearch; for them every
                    ' selected item is read, so the last one wins and FileID keeps a file seen
                    ' earlier, e.g. file 10 in folder 3 followed by folder 8 gives FolderID 8 with
                    ' FileID 10.
                    If ListOfGroups IsNot Nothing Then
                        For Each vUserGroup In ListOfGroups
                            ' With no rights list configured, no group matches, so every user
                            ' other than admin is refused.
                            Dim GroupsRights As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights = If(GroupRights Is Nothing, Nothing, GroupRights.Find(Function(ID) ID.ID = vUserGroup.ID))
                            If GroupsRights IsNot Nothing Then
                                If GroupsRights.SeePDMSearch = True Then
                                    If vPpoData.Length <> 0 Then
                                        Dim prSelEnum As EdmCmdData
                                        For Each prSelEnum In vPpoData
                                            If prSelEnum.mlObjectID1 <> 0 Then
                                                FileID = prSelEnum.mlObjectID1
                                                FolderID = prSelEnum.mlObjectID3
                                            Else
                                                FolderID = prSelEnum.mlObjectID2
                                            End If
                                        Next
                                    End If
                                    ShowSearch = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If


                ' A refused user gets a translated warning, which is also logged, and no form
                ' opens.
                If ShowSearch = False Then
                    MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg040", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    _myPDMStandard.myCAD_WriteInLog(_myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg040", "", "", "", "", ""))
                    Return
                End If
                Dim ShowSearchForm As New PDMSearch_2014.swffPDMSearch(vVault, Activate, DisplayValues, RespectCase, GroupRights, Preview, SQLPassWord, SQLUser, _myPDMStandard, _rcmConfigManagement, SearchID, fkSearchType, vUser.ID, FolderID, FileID, stPathInstallPDM)
                _myPDMStandard.mcmyCAD.TraductionsForm(ShowSearchForm, ShowSearchForm)
                ' Show opens the form without waiting for it to close, so this method returns
                ' while the search is still open.
                ShowSearchForm.Show()
            End If
        Catch vError As Exception
            _myPDMStandard.myCAD_WriteInLog("error in ShowPDMSearch")
            _myPDMStandard.myCAD_WriteErrInLog(vError, Err)
            ' The original error is kept as the inner exception beneath the translated message.
            Throw New Exception(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg049", "", "", "", "", ""), vError)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True once the check has run; it stays False when the registration check fails.
    ''' </summary>
    Private Function ShowPDMCheck(ByVal vPpoData As System.Array, ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal poCmd As EPDM.Interop.epdm.EdmCmd) As Boolean
        Dim vfResult As Boolean

        Dim _myPDMStandard As New myPDMStandard2013.Standard("VELNONOR2014", _rcmConfigManagement.Configuration.General_Language)

        _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
        Try
            'Create LOG
            If _rcmConfigManagement.Configuration.General_CreateLog = True Then _myPDMStandard.CreateLogFile("PDMCheck", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)

            If CheckRegistration(_riedmGlobalVault, True, _myPDMStandard) = True Then
                _myPDMStandard.mcmyCAD.SendStat(_riedmGlobalVault, "PDMCheck", "myPDMtools")
                Dim vVault As EPDM.Interop.epdm.IEdmVault9 = poCmd.mpoVault
                Dim SQLUser As String = ""
                Dim SQLPassWord As String = ""

                Dim Activate As Boolean = _rcmConfigManagement.Configuration.PDMCheck_Activate
                Dim Preview As List(Of String) = _rcmConfigManagement.Configuration.PDMCheck_lstPreview

                SQLUser = _rcmConfigManagement.Configuration.General_UserSQL
                SQLPassWord = _rcmConfigManagement.Configuration.General_SQLPassWord

                Dim rcPDMCheck As New PDMCheck.clPDMCheck(_myPDMStandard, vVault, Activate, Preview, SQLPassWord, SQLUser, _rcmConfigManagement)


                ' Each selected item runs its own check on its folder ID, files through
                ' mlObjectID3 and folders through mlObjectID2; with nothing selected, a single
                ' check runs with folder ID 0.
                If vPpoData.Length <> 0 Then
                    Dim prSelEnum As EdmCmdData
                    For Each prSelEnum In vPpoData
                        If prSelEnum.mlObjectID1 <> 0 Then
                            rcPDMCheck.PDMCheck_Work(prSelEnum.mlObjectID3, "2025 SP1.1")
                        Else
                            rcPDMCheck.PDMCheck_Work(prSelEnum.mlObjectID2, "2025 SP1.1")
                        End If

                    Next
                Else
                    rcPDMCheck.PDMCheck_Work(0, "2025 SP1.1")
                End If

                vfResult = True
            End If
        Catch vError As Exception
            _myPDMStandard.myCAD_WriteInLog("error in ShowPDMCheck")
            _myPDMStandard.myCAD_WriteErrInLog(vError, Err)
            Throw New Exception(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg049", "", "", "", "", ""), vError)
        End Try

        Return vfResult
    End Function

    ''' <summary>
    ''' Collects the selection as file and folder pairs and has the copy-link service put their
    ''' links on the clipboard; returns True only after that is done.
    ''' </summary>
    Private Function WorkCopyLink(ByVal vPpoData As System.Array, ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal poCmd As EPDM.Interop.epdm.EdmCmd) As Boolean
        Dim vfResult As Boolean

        Dim _myPDMStandard As New myPDMStandard2013.Standard("VELNONOR2014", _rcmConfigManagement.Configuration.General_Language)
        _myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
        Try
            'Create LOG
            If _rcmConfigManagement.Configuration.General_CreateLog = True Then _myPDMStandard.CreateLogFile("CopyLink", _rcmConfigManagement.Configuration.General_Pathlog, _rcmConfigManagement.Configuration.General_DayLogKeep)

            If CheckRegistration(_riedmGlobalVault, True, _myPDMStandard) = True Then
                _myPDMStandard.mcmyCAD.SendStat(_riedmGlobalVault, "CopyLink", "myPDMtools")

                Dim CopyLinkFiles As New List(Of TorteLin.CopyLink.clServiceCopyLink.CopyLinkFile)

                Dim prSelEnum As EdmCmdData
                ' An empty selection gives an empty list, which is still handed to the service.
                For Each prSelEnum In vPpoData
                    If prSelEnum.mlObjectID1 = 0 Then
                        ' commando op een map
                        CopyLinkFiles.Add(New TorteLin.CopyLink.clServiceCopyLink.CopyLinkFile With {.FileID = 0, .ParentFolderID = prSelEnum.mlObjectID2})
                    Else
                        CopyLinkFiles.Add(New TorteLin.CopyLink.clServiceCopyLink.CopyLinkFile With {.FileID = prSelEnum.mlObjectID1, .ParentFolderID = prSelEnum.mlObjectID3})
                    End If
                Next
                Dim rcCopyLink As New TorteLin.CopyLink.clServiceCopyLink(_myPDMStandard, _riedmGlobalVault, CopyLinkFiles, _rcmConfigManagement)
                rcCopyLink.AddLinkstoClipboard()

                vfResult = True
            End If

        Catch vError As Exception
            _myPDMStandard.myCAD_WriteInLog("error in WorkCopyLink")
            _myPDMStandard.myCAD_WriteErrInLog(vError, Err)
            Throw New Exception(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg049", "", "", "", "", ""), vError)
        Finally
            ' Unlike the other handlers, this one closes its Standard in Finally, so it is
            ' released on success, on a failed registration and after the wrapped rethrow alike.
            If _myPDMStandard IsNot Nothing Then
                _myPDMStandard.Close()
                _myPDMStandard = Nothing
            End If
        End Try

        Return vfResult
    End Function

    ''' <summary>
    ''' Passes its arguments unchanged to ShowAdvancedBOM, including the vault given as a parameter,
    ''' which hides the shared field of the same name.
    ''' </summary>
    Private Sub StartAdvancedBOM(ByVal vPpoData As System.Array, ByVal _riedmGlobalVault As EPDM.Interop.epdm.EdmVault5, ByRef Options_myPDMtools As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal stPathExeToExport As String)
        ShowAdvancedBOM(vPpoData, _riedmGlobalVault, Options_myPDMtools, stPathExeToExport)
    End Sub
End Class
End Namespace
