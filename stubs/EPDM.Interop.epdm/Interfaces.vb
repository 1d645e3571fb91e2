' Stand-in for the PDM vault's COM interop (EPDM.Interop.epdm): the interfaces its callers use.
' Each family keeps its version chain (IEdmFile5 <- IEdmFile6 <- ...); the members sit on the
' first interface of the chain, so every later version offers them too. The classes of this
' stand-in implement the highest version of each chain.
Namespace EPDM.Interop.epdm

    Partial Public Interface IEdmPos5
        ReadOnly Property IsNull As Boolean
    End Interface

    Partial Public Interface IEdmObject5
        ReadOnly Property ID As Integer
        ReadOnly Property Name As String
        ReadOnly Property ObjectType As EdmObjectType
        ReadOnly Property Vault As IEdmVault5
    End Interface

    Partial Public Interface IEdmStrLst5
        Function GetHeadPosition() As IEdmPos5
        Function GetNext(poPos As IEdmPos5) As String
        Sub AddTail(bsString As String)
        ReadOnly Property Count As Integer
    End Interface
    Partial Public Interface EdmStrLst5
        Inherits IEdmStrLst5
    End Interface

    '---------------------------------------------------------------- vault
    Partial Public Interface IEdmVault5
        Sub Login(bsUserName As String, bsPassword As String, bsVaultName As String)
        Sub LoginAuto(bsVaultName As String, lParentWnd As Integer)
        ReadOnly Property IsLoggedIn As Boolean
        ReadOnly Property Name As String
        ReadOnly Property RootFolder As IEdmFolder5
        ReadOnly Property RootFolderPath As String
        ReadOnly Property RootFolderID As Integer
        ReadOnly Property Language As EdmLanguage
        Function GetObject(eType As EdmObjectType, lObjectID As Integer) As IEdmObject5
        Function GetFileFromPath(bsFilePath As String, <Out> Optional ByRef ppoRetParentFolder As IEdmFolder5 = Nothing) As IEdmFile5
        Function GetFolderFromPath(bsFolderPath As String) As IEdmFolder5
        Function GetDictionary(bsName As String, bCreateIfNew As Boolean) As IEdmDictionary5
        Function CreateSearch() As IEdmSearch5
        ''' <summary>
        ''' In the PDM API, CreateUtility is declared on IEdmVault7, not IEdmVault5. This stub puts
        ''' it on IEdmVault5, so a call made through an IEdmVault5 reference compiles here but needs
        ''' a cast to IEdmVault7 or later when built against the library.
        ''' </summary>
        Function CreateUtility(eType As EdmUtility) As Object
        Sub GetVersion(ByRef plMajorVersion As Integer, ByRef plMinorVersion As Integer)
        Function GetVaultNameFromPath(bsPath As String) As String
        Sub GetVaultViews(ByRef ppoViews() As EdmViewInfo, bOnlyLoggedIn As Boolean)
        Sub GetErrorString(lErrorCode As Integer, ByRef pbsErrorName As String, ByRef pbsErrorMessage As String)
        Function GetErrorMessage(lErrorCode As Integer) As String
        Function BrowseForFile(lParentWnd As Integer, Optional lEdmBrowseFlags As Integer = 0, Optional bsFilter As String = "", Optional bsDefaultExtension As String = "", Optional bsDefaultFileName As String = "", Optional bsDefaultFolder As String = "", Optional bsCaption As String = "") As EdmStrLst5
        Function BrowseForFolder(lParentWnd As Integer, bsCaption As String) As IEdmFolder5
        Function BrowseForFolder2(lParentWnd As Integer, bsCaption As String, poStartFolder As IEdmFolder5, lEdmBrowseForFolderFlags As Integer) As IEdmFolder5
        Sub OpenContainingFolder(oIDOrPath As Object, Optional oFolderID As Object = Nothing)
        Function GetLoggedInWindowsUserID(bsVaultName As String) As Integer
        Sub LogInWindowsUser(bsUserName As String, bsPassword As String, bsVaultName As String)
        Sub GetObjects(ByRef ppoObjects() As EdmObjectInfo)
        Function CreateCardViewEx2(ByRef poParams As EdmCardViewParams, poCallback As IEdmCardViewCallback6) As IEdmCardView63
    End Interface
    Partial Public Interface IEdmVault7 : Inherits IEdmVault5 : End Interface
    Partial Public Interface IEdmVault8 : Inherits IEdmVault7 : End Interface
    Partial Public Interface IEdmVault9 : Inherits IEdmVault8 : End Interface
    Partial Public Interface IEdmVault10 : Inherits IEdmVault9 : End Interface
    Partial Public Interface IEdmVault11 : Inherits IEdmVault10 : End Interface
    Partial Public Interface IEdmVault15 : Inherits IEdmVault11 : End Interface

    '---------------------------------------------------------------- folders and files
    Partial Public Interface IEdmFolder5
        Inherits IEdmObject5
        ReadOnly Property LocalPath As String
        ReadOnly Property ParentFolder As IEdmFolder5
        Function GetFirstSubFolderPosition() As IEdmPos5
        Function GetNextSubFolder(poPos As IEdmPos5) As IEdmFolder5
        Function GetFirstFilePosition() As IEdmPos5
        Function GetNextFile(poPos As IEdmPos5) As IEdmFile5
        Function GetFile(bsFileName As String) As IEdmFile5
        Sub Refresh()
        Function AddFile(lParentWnd As Integer, bsSrcPath As String, Optional bsNewName As String = "", Optional lEdmAddFlags As Integer = 0) As Integer
        Function AddFile2(lParentWnd As Integer, bsSrcPath As String, ByRef plErrorCode As Integer, Optional bsNewName As String = "", Optional lEdmAddFlags As Integer = 0) As Integer
        Sub AddFiles(lParentWnd As Integer, ByRef ppoFiles() As EdmAddFileInfo, Optional poCallback As Object = Nothing)
        Function AddFolder(lParentWnd As Integer, bsFolderName As String, Optional ByRef poData As EdmFolderData = Nothing) As IEdmFolder5
        Function CreateFolderPath(bsFolderPath As String, Optional lParentWnd As Integer = 0) As IEdmFolder5
        Sub DeleteFile(lParentWnd As Integer, lFileID As Integer, Optional bForce As Boolean = False)
        Sub DeleteFolder(lParentWnd As Integer, lFolderID As Integer, Optional bForce As Boolean = False)
        Sub Rename(lParentWnd As Integer, bsNewName As String, Optional lFlags As Integer = 0)
        Function GetCard(bsExtension As String) As IEdmCard5
        Function GetCardID(bsExtension As String) As Integer
        Function HasRightsEx(lEdmRights As Integer, Optional lOwnerID As Integer = 0) As Boolean
        Function BrowseForFolder(lParentWnd As Integer, bsCaption As String) As IEdmFolder5
        Sub DestroyDeletedItems(bRecursive As Boolean, oDeletedBefore As Date, ByRef ppoFiles() As EdmFileInfo, ByRef ppoErrors() As EdmBatchDelErrInfo)
    End Interface
    Partial Public Interface IEdmFolder6 : Inherits IEdmFolder5 : End Interface
    Partial Public Interface IEdmFolder7 : Inherits IEdmFolder6 : End Interface
    Partial Public Interface IEdmFolder8 : Inherits IEdmFolder7 : End Interface
    Partial Public Interface IEdmFolder10 : Inherits IEdmFolder8 : End Interface

    Partial Public Interface IEdmFile5
        Inherits IEdmObject5
        ReadOnly Property CurrentVersion As Integer
        ReadOnly Property CurrentRevision As String
        ReadOnly Property CurrentState As IEdmState5
        ReadOnly Property IsLocked As Boolean
        ReadOnly Property LockedByUser As IEdmUser5
        ReadOnly Property LockedByUserID As Integer
        ReadOnly Property LockedInFolder As IEdmFolder5
        ReadOnly Property LockedOnComputer As String
        ReadOnly Property LockPath As String
        ReadOnly Property FileType As EdmFileType
        Function GetLocalPath(lFolderID As Integer) As String
        Function GetLocalVersionNo(lFolderID As Integer) As Integer
        Sub GetFileCopy(lParentWnd As Integer, Optional ByRef poVersionNoOrRevisionName As Object = Nothing, Optional ByRef poPathOrFolderID As Object = Nothing, Optional lEdmGetFlags As Integer = 0, Optional bsLocalFileName As String = "")
        Sub LockFile(lParentFolderID As Integer, Optional lParentWnd As Integer = 0, Optional lEdmLockFlags As Integer = 0)
        Sub UnlockFile(lParentWnd As Integer, Optional bsComment As String = "", Optional lEdmUnlockFlags As Integer = 0, Optional poCallback As Object = Nothing)
        Sub UndoLockFile(lParentWnd As Integer, Optional bForce As Boolean = False)
        Sub Refresh()
        Function GetEnumeratorVariable(Optional bsFilePath As String = "") As IEdmEnumeratorVariable5
        Function GetConfigurations(Optional ByRef poVersion As Object = Nothing) As EdmStrLst5
        Function GetReferenceTree(lFolderID As Integer, Optional lVersion As Integer = 0) As IEdmReference5
        Function GetFirstFolderPosition() As IEdmPos5
        Function GetNextFolder(poPos As IEdmPos5) As IEdmFolder5
        Sub ChangeState(oStateIDorName As Object, lFolderID As Integer, bsComment As String, Optional lParentWnd As Integer = 0, Optional lEdmStateFlags As Integer = 0, Optional bsPassword As String = "")
        Sub Rename(lParentWnd As Integer, bsNewName As String, Optional bMoveLocalFile As Boolean = True)
        Sub RenameEx(lParentWnd As Integer, bsNewName As String, Optional lEdmRenameFlags As Integer = 0)
        Sub Move(lParentWnd As Integer, lSrcFolderID As Integer, lDestFolderID As Integer, Optional lEdmMoveFlags As Integer = 0)
        ''' <summary>
        ''' In the PDM API, GetComputedBOM is declared on IEdmFile7, not IEdmFile5. Here it sits on
        ''' IEdmFile5, so code that calls it on an IEdmFile5 variable builds against this stub but
        ''' needs an IEdmFile7 or later reference when built against the library.
        ''' </summary>
        Function GetComputedBOM(oBomLayoutNameOrID As Object, Optional lVersionNo As Integer = 0, Optional bsConfiguration As String = "", Optional lEdmBomFlags As Integer = 0) As EdmBomView
    End Interface
    Partial Public Interface IEdmFile6 : Inherits IEdmFile5 : End Interface
    Partial Public Interface IEdmFile7 : Inherits IEdmFile6 : End Interface
    Partial Public Interface IEdmFile8 : Inherits IEdmFile7 : End Interface
    Partial Public Interface IEdmFile10 : Inherits IEdmFile8 : End Interface
    Partial Public Interface IEdmFile11 : Inherits IEdmFile10 : End Interface

    Partial Public Interface IEdmEnumeratorVersion5
        Function GetFirstVersionPosition() As IEdmPos5
        Function GetNextVersion(poPos As IEdmPos5) As IEdmVersion5
        Function GetVersion(lVersionNo As Integer) As IEdmVersion5
    End Interface

    Partial Public Interface IEdmVersion5
        ReadOnly Property VersionNo As Integer
        ReadOnly Property Comment As String
        Sub GetFileCopy(lParentWnd As Integer, Optional oPathOrFolderID As Object = Nothing, Optional lEdmGetFlags As Integer = 0)
    End Interface

    Partial Public Interface IEdmEnumeratorCustomReference5
        Sub AddReference(lFileID As Integer, lFolderID As Integer, Optional lRefCount As Integer = 1)
        Sub RemoveReference(lFileID As Integer, lFolderID As Integer)
    End Interface
    Partial Public Interface IEdmEnumeratorCustomReference6 : Inherits IEdmEnumeratorCustomReference5 : End Interface

    '---------------------------------------------------------------- variables
    Partial Public Interface IEdmVariable5
        Inherits IEdmObject5
        ReadOnly Property VariableType As EdmVariableType
        ReadOnly Property Flags As Integer
    End Interface

    Partial Public Interface IEdmVariableMgr5
        Function GetVariable(ByRef oNameOrID As Object) As IEdmVariable5
        Function GetFirstVariablePosition() As IEdmPos5
        Function GetNextVariable(poPos As IEdmPos5) As IEdmVariable5
    End Interface
    Partial Public Interface IEdmVariableMgr6 : Inherits IEdmVariableMgr5 : End Interface
    Partial Public Interface IEdmVariableMgr7 : Inherits IEdmVariableMgr6 : End Interface

    Partial Public Interface IEdmEnumeratorVariable5
        Function GetVar(bsVarName As String, bsCfgName As String, ByRef poRetValue As Object) As Boolean
        Sub SetVar(bsVarName As String, bsCfgName As String, ByRef poValue As Object, Optional bOnlyIfPartOfCard As Boolean = False)
        Sub Flush()
        Sub CloseFile(bFlushChanges As Boolean)
        Sub StoreValuesFromDatabase(lFolderID As Integer, bFlush As Boolean, Optional poCallback As Object = Nothing)
        Sub GetVersionVars(lVersion As Integer, lFolderID As Integer, ByRef ppoVariables As System.Array, ByRef ppoNames As System.Array, ByRef poConfigData As EdmGetVarData)
    End Interface
    Partial Public Interface IEdmEnumeratorVariable8 : Inherits IEdmEnumeratorVariable5 : End Interface
    Partial Public Interface IEdmEnumeratorVariable10 : Inherits IEdmEnumeratorVariable8 : End Interface

    Partial Public Interface IEdmVariableValue6
        ReadOnly Property VariableName As String
        ReadOnly Property VariableID As Integer
        Function GetValue(bsConfiguration As String) As Object
    End Interface

    Partial Public Interface IEdmBatchUpdate2
        Sub SetVar(lFileID As Integer, lVariableID As Integer, ByRef poValue As Object, bsConfiguration As String, Optional lEdmBatchFlags As Integer = 0)
        Function CommitUpdate(ByRef ppoErrors() As EdmBatchError2, Optional poCallback As Object = Nothing) As Integer
    End Interface

    '---------------------------------------------------------------- cards
    Partial Public Interface IEdmCard5
        Inherits IEdmObject5
    End Interface
    Partial Public Interface IEdmCard6
        Inherits IEdmCard5
        Function GetFirstControlPosition() As IEdmPos5
        Function GetNextControl(poPos As IEdmPos5) As IEdmCardControl5
    End Interface

    Partial Public Interface IEdmCardControl5
        Inherits IEdmObject5
        ReadOnly Property ControlType As EdmCardControlType
        ReadOnly Property VariableID As Integer
    End Interface

    Partial Public Interface IEdmCardView5
        Sub ShowWindow(bShow As Boolean)
        Sub GetCardSize(<Out> ByRef plWidth As Integer, <Out> ByRef plHeight As Integer)
        Function SaveData() As Integer
    End Interface
    Partial Public Interface IEdmCardView63 : Inherits IEdmCardView5 : End Interface

    Partial Public Interface EdmCallback
        Sub SetModifiedFlag()
        Sub SetProgressRange(lMin As Integer, lMax As Integer)
        Sub SetProgressPos(lPos As Integer)
        Sub SetStatusMessage(bsMessage As String)
    End Interface

    Partial Public Interface IEdmCardViewCallback6
        Sub OnAddInInput(lFlags As Integer)
        Function GetCtrlData(lCardWnd As Integer, lCardId As Integer, lControlId As Integer, lVariableId As Integer, bsVariableName As String, poView As IEdmCardView5) As Object
        Sub SetCtrlData(lCardWnd As Integer, lCardId As Integer, lControlId As Integer, lVariableId As Integer, bsVariableName As String, poView As IEdmCardView5, ByRef poValue As Object)
        Function GetDefaultValueComponent(eValue As EdmDefValComp) As Object
    End Interface

    '---------------------------------------------------------------- workflows
    Partial Public Interface IEdmState5
        Inherits IEdmObject5
    End Interface
    Partial Public Interface IEdmState6
        Inherits IEdmState5
        ReadOnly Property WorkflowID As Integer
    End Interface

    Partial Public Interface IEdmWorkflow4
        Inherits IEdmObject5
    End Interface
    Partial Public Interface IEdmWorkflow5
        Inherits IEdmWorkflow4
    End Interface
    Partial Public Interface IEdmWorkflow6
        Inherits IEdmWorkflow5
        Function GetFirstStatePosition() As IEdmPos5
        Function GetNextState(poPos As IEdmPos5) As IEdmState5
    End Interface

    Partial Public Interface IEdmWorkflowMgr6
        Function GetFirstWorkflowPosition() As IEdmPos5
        Function GetNextWorkflow(poPos As IEdmPos5) As IEdmWorkflow6
    End Interface

    Partial Public Interface IEdmBatchChangeState4
        Sub AddFile(lFileID As Integer, lFolderID As Integer)
        Property Comment As String
        Function CreateTree(bsStateOrTransitionName As String) As Boolean
        Sub GetAvailableTransitionList(ByRef ppoTransitions() As EdmChangeStateTransitionInfo)
        Function ShowDlg(lParentWnd As Integer) As Boolean
        Sub ChangeState2(lParentWnd As Integer, Optional bsPassword As String = "")
    End Interface

    '---------------------------------------------------------------- references
    Partial Public Interface IEdmReference5
        ReadOnly Property File As IEdmFile5
        ReadOnly Property FileID As Integer
        ReadOnly Property Folder As IEdmFolder5
        ReadOnly Property FolderID As Integer
        ReadOnly Property FoundPath As String
        ReadOnly Property RefConfiguration As String
        ReadOnly Property VersionRef As Integer
        Function GetFirstChildPosition(ByRef bsProjectName As String, bTop As Boolean, bIsTopLevel As Boolean, Optional lVersion As Integer = 0) As IEdmPos5
        Function GetFirstChildPosition3(ByRef bsProjectName As String, bTop As Boolean, bIsTopLevel As Boolean, lEdmRefFlags As Integer, bsConfiguration As String, lVersion As Integer) As IEdmPos5
        Function GetFirstChildPosition4(ByRef bsProjectName As String, bTop As Boolean, bIsTopLevel As Boolean, bShowVirtual As Boolean, lEdmRefFlags As EdmRefFlags, Optional bsConfiguration As String = "", Optional lVersion As Integer = 0) As IEdmPos5
        Function GetNextChild(poPos As IEdmPos5) As IEdmReference5
        Function GetFirstParentPosition(Optional lVersion As Integer = 0, Optional bOnlyTop As Boolean = False) As IEdmPos5
        Function GetFirstParentPosition2(lVersion As Integer, bOnlyTop As Boolean, lEdmRefFlags As Integer) As IEdmPos5
        Function GetNextParent(poPos As IEdmPos5) As IEdmReference5
    End Interface
    Partial Public Interface IEdmReference6 : Inherits IEdmReference5 : End Interface
    Partial Public Interface IEdmReference7 : Inherits IEdmReference6 : End Interface
    Partial Public Interface IEdmReference9 : Inherits IEdmReference7 : End Interface
    Partial Public Interface IEdmReference10 : Inherits IEdmReference9 : End Interface

    '---------------------------------------------------------------- users and groups
    Partial Public Interface IEdmUser5
        Inherits IEdmObject5
        ReadOnly Property FullName As String
        ReadOnly Property Initials As String
        ReadOnly Property Email As String
        ReadOnly Property UserData As String
        Sub SendMsg(bsSubject As String, bsMessage As String)
        Sub GetGroupMemberships(ByRef ppoGroups() As IEdmUserGroup5)
    End Interface
    Partial Public Interface IEdmUser6 : Inherits IEdmUser5 : End Interface
    Partial Public Interface IEdmUser7 : Inherits IEdmUser6 : End Interface
    Partial Public Interface IEdmUser8 : Inherits IEdmUser7 : End Interface
    Partial Public Interface IEdmUser10 : Inherits IEdmUser8 : End Interface

    Partial Public Interface IEdmUserGroup5
        Inherits IEdmObject5
        Function GetFirstUserPosition() As IEdmPos5
        Function GetNextUser(poPos As IEdmPos5) As IEdmUser5
    End Interface
    Partial Public Interface IEdmUserGroup7 : Inherits IEdmUserGroup5 : End Interface

    Partial Public Interface IEdmUserMgr5
        Function GetLoggedInUser() As IEdmUser5
        Function GetUser(oNameOrID As Object) As IEdmUser5
        Function GetUserGroup(oNameOrID As Object) As IEdmUserGroup5
        Function GetFirstUserPosition() As IEdmPos5
        Function GetNextUser(poPos As IEdmPos5) As IEdmUser5
        Function GetFirstUserGroupPosition() As IEdmPos5
        Function GetNextUserGroup(poPos As IEdmPos5) As IEdmUserGroup5
        Sub GetFolderPermissions(lOwnerID As Integer, eOwnerType As EdmObjectType, lFolderID As Integer, lFlags As Integer, ByRef ppoPermissions() As EdmFolderPermission)
        Sub SetFolderPermissions(ByRef ppoPermissions() As EdmFolderPermission)
    End Interface
    Partial Public Interface IEdmUserMgr7 : Inherits IEdmUserMgr5 : End Interface

    '---------------------------------------------------------------- dictionaries
    Partial Public Interface IEdmDictionary5
        Inherits IEdmObject5
        Function StringGetAt(bsKey As String, <Out> ByRef pbsRetValue As String) As Boolean
        Sub StringSetAt(bsKey As String, bsValue As String)
        Function StringTestAndSetAt(bsKey As String, bsValue As String) As Boolean
        Sub StringRemoveAt(bsKey As String)
        Function StringGetFirstPosition() As IEdmPos5
        Sub StringGetNextAssoc(poPos As IEdmPos5, ByRef pbsKey As String, ByRef pbsValue As String)
        Sub Refresh()
        Sub RemoveDictionary()
    End Interface

    '---------------------------------------------------------------- search
    Partial Public Interface IEdmSearch5
        Property FileName As String
        Property StartFolderID As Integer
        Property Recursive As Boolean
        Property FindFiles As Boolean
        Property FindFolders As Boolean
        Property FindLockedFiles As Boolean
        Property FindUnlockedFiles As Boolean
        Sub Clear()
        Function GetFirstResult() As IEdmSearchResult5
        Function GetNextResult() As IEdmSearchResult5
        Sub SetToken(eToken As EdmSearchToken, oValue As Object)
        Sub BeginAND()
        Sub EndAND()
        Sub AddVariable2(oVarNameOrID As Object, oValue As Object, Optional lEdmVarOp As Integer = 0)
    End Interface
    Partial Public Interface IEdmSearch6 : Inherits IEdmSearch5 : End Interface
    Partial Public Interface IEdmSearch7 : Inherits IEdmSearch6 : End Interface
    Partial Public Interface IEdmSearch8 : Inherits IEdmSearch7 : End Interface

    Partial Public Interface IEdmSearchResult5
        Inherits IEdmObject5
        ReadOnly Property Path As String
        ReadOnly Property ParentFolderID As Integer
        ReadOnly Property LockedByUserID As Integer
        ReadOnly Property LockedByUserName As String
        ReadOnly Property LockedOnComputer As String
    End Interface

    '---------------------------------------------------------------- batch helpers
    Partial Public Interface IEdmBatchGet
        Sub AddSelection(poVault As IEdmVault5, ByRef ppoSelection() As EdmSelItem)
        Sub AddSelectionEx(poVault As IEdmVault5, lFileID As Integer, lFolderID As Integer, Optional oVersion As Object = Nothing)
        Sub CreateTree(lParentWnd As Integer, lEdmGetCmdFlags As Integer)
        Sub GetFiles(lParentWnd As Integer, Optional poCallback As Object = Nothing)
    End Interface

    Partial Public Interface IEdmBatchUnlock
        Property Comment As String
        Sub AddSelection(poVault As IEdmVault5, ByRef ppoSelection() As EdmSelItem)
        Function CreateTree(lParentWnd As Integer, lEdmUnlockBuildTreeFlags As Integer) As Boolean
        Sub UnlockFiles(lParentWnd As Integer, Optional poCallback As Object = Nothing)
    End Interface

    Partial Public Interface IEdmBatchAdd
        Function AddFileFromPath(bsLocalPath As String, lDestFolderID As Integer, Optional lID As Integer = 0, Optional bsNewName As String = "", Optional lEdmAddFlags As Integer = 0) As Integer
        Function CommitAdd(lParentWnd As Integer, ByRef ppoAddedFiles() As EdmFileInfo, Optional lEdmAddFlags As Integer = 0) As Integer
    End Interface

    Partial Public Interface IEdmClearLocalCache
        Sub AddFolder(bsFolderPath As String, Optional bRecursive As Boolean = False)
        Sub CommitClear(Optional poCallback As Object = Nothing)
    End Interface
    Partial Public Interface IEdmClearLocalCache3
        Inherits IEdmClearLocalCache
        Sub AddFileByPath(bsFilePath As String)
    End Interface

    Partial Public Interface IEdmHistory
        Sub AddFile(lFileID As Integer)
        Sub GetHistory(ByRef ppoItems() As EdmHistoryItem, Optional lEdmHistoryType As Integer = 0)
    End Interface

    Partial Public Interface IEdmRevisionMgr2
        Function GetRevisionNumberIDFromFile(lFileID As Integer, ByRef pbCached As Boolean) As Integer
        Sub GetRevisionNumbers(oRevNoID As Object, ByRef ppoRevNos() As EdmRevNo)
        Sub GetRevisionNumberComponents2(lRevNoID As Integer, ByRef ppoComponents() As EdmRevComponent2)
        Sub SetRevisionCounters(lFileID As Integer, ByRef ppoCounters() As EdmRevCounter)
        Sub IncrementRevision(lFileID As Integer)
        Sub Commit(bsComment As String, ByRef ppoErrors() As EdmRevError)
    End Interface

    Partial Public Interface IEdmTemplateMgr5
        Function GetFirstTemplatePosition() As IEdmPos5
        Function GetNextTemplate(poPos As IEdmPos5) As IEdmTemplate53
    End Interface
    Partial Public Interface IEdmTemplate53
        Function GetMenuString() As String
        Function RunEx(lParentWnd As Integer, lCurrentFolderID As Integer, ByRef ppoOutput() As EdmData) As EdmRefreshFlag
    End Interface
    Partial Public Interface EdmData
        ReadOnly Property Type As EdmDataType
        Function [Get](eProperty As EdmDataPropertyType) As Object
    End Interface

    Partial Public Interface IEdmBomMgr
        Sub GetBomLayouts(ByRef ppoRetLayouts() As EdmBomLayout)
    End Interface
    Partial Public Interface EdmBomView
        Sub GetRows(ByRef ppoRows() As EdmBomCell)
        Sub GetColumns(ByRef ppoColumns() As EdmBomColumn)
    End Interface
    Partial Public Interface EdmBomCell
        Function GetPathName() As String
        Sub GetVar(lVariableID As Integer, eColumnType As EdmBomColumnType, ByRef poValue As Object, ByRef poComputedValue As Object, ByRef pbsConfiguration As String, ByRef pbReadOnly As Boolean)
    End Interface

    Partial Public Interface IEdmBitmap5
    End Interface

    '---------------------------------------------------------------- tasks
    Partial Public Interface IEdmTaskProperties
        Property TaskName As String
        Property TaskFlags As Integer
        Function GetValEx(bsValName As String) As Object
        Sub SetValEx(bsValName As String, oValue As Object)
        Sub SetMenuCmds(ByRef ppoCmds() As EdmTaskMenuCmd)
        Sub SetSetupPages(ByRef ppoPages() As EdmTaskSetupPage)
    End Interface

    Partial Public Interface IEdmTaskInstance
        Inherits IEdmTaskProperties
        Function GetStatus() As EdmTaskStatus
        Sub SetStatus(eStatus As EdmTaskStatus, Optional hRes As Integer = 0, Optional bsCustomMsg As String = "", Optional oNotificationAttachments As Object = Nothing, Optional bsExtraNotificationMsg As String = "")
        Sub SetProgressRange(lMax As Integer, lPos As Integer, bsDocStr As String)
        Sub SetProgressPos(lPos As Integer, bsDocStr As String)
    End Interface

    Partial Public Interface IEdmTaskMgr
        Function GetTasks() As EdmTaskInfo()
        Sub RunTask(ByRef poTask As EdmTaskInfo, ByRef ppoSelection() As EdmSelItem2, lParentWnd As Integer)
    End Interface

    '---------------------------------------------------------------- add-ins and host
    Partial Public Interface IEdmCmdMgr5
        Sub AddCmd(lCmdID As Integer, bsMenuString As String, Optional lEdmMenuFlags As Integer = 0, Optional bsStatusBarHelp As String = "", Optional bsToolbarToolTip As String = "", Optional lButtonIndex As Integer = -1, Optional lToolbarImageID As Integer = 0)
        Sub AddHook(eCmdType As EdmCmdType, Optional poReserved As Object = Nothing)
    End Interface

    Partial Public Interface IEdmAddIn5
        Sub GetAddInInfo(ByRef poInfo As EdmAddInInfo, poVault As IEdmVault5, poCmdMgr As IEdmCmdMgr5)
        Sub OnCmd(ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData)
    End Interface

    Partial Public Interface IEdmCallback6
        Function MsgBox(lParentWnd As Integer, lMsgID As Integer, bsMsg As String, Optional eType As EdmMBoxType = EdmMBoxType.EdmMbt_OKOnly) As EdmMBoxResult
        Sub Resolve(lParentWnd As Integer, ByRef ppoItems() As EdmCmdData)
        Function SetProgress(lBarIndex As Integer, lPos As Integer, bsMsg As String) As Boolean
        Sub SetProgressRange(lBarIndex As Integer, lMax As Integer)
        Sub SetStatusMessage(lBarIndex As Integer, bsMessage As String)
    End Interface

End Namespace
