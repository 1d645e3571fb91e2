' Stand-in for the PDM vault's COM interop (EPDM.Interop.epdm): the enumerations its callers use.
' Values follow the raw numbers that the callers pass in their place.
Namespace EPDM.Interop.epdm

    Public Enum EdmObjectType
        EdmObject_Invalid = 0
        EdmObject_File = 1
        EdmObject_Folder = 2
        EdmObject_State = 3
        EdmObject_Transition = 4
        EdmObject_Card = 5
        EdmObject_CardControl = 6
        EdmObject_User = 7
        EdmObject_UserGroup = 8
        EdmObject_Variable = 9
        EdmObject_Attribute = 10
        EdmObject_Label = 11
        EdmObject_Dictionary = 12
        EdmObject_Workflow = 13
        EdmObject_Category = 14
        EdmObject_BOM = 15
        EdmObject_Item = 16
        EdmObject_ItemFolder = 17
        EdmObject_ItemRootFolder = 18
    End Enum

    ''' <summary>
    ''' The hooks the add-in registers by number in GetAddInInfo (16, 23, 37, 40-44) are the
    ''' commands its OnCmd handles by name: the two file hooks and the task commands.
    ''' </summary>
    Public Enum EdmCmdType
        EdmCmd_Unknown = 0
        EdmCmd_Menu = 1
        EdmCmd_CardButton = 2
        EdmCmd_CardInput = 3
        EdmCmd_CardListSrc = 4
        EdmCmd_InstallAddIn = 5
        EdmCmd_UninstallAddIn = 6
        EdmCmd_PostState = 8
        EdmCmd_PreAdd = 9
        EdmCmd_PostAdd = 10
        EdmCmd_PreLock = 11
        EdmCmd_PostLock = 12
        EdmCmd_PreUnlock = 13
        EdmCmd_PostDelete = 14
        EdmCmd_PreDelete = 15
        EdmCmd_PostUnlock = 16
        EdmCmd_PreState = 23
        EdmCmd_TaskLaunchButton = 37
        EdmCmd_TaskRun = 40
        EdmCmd_TaskSetup = 41
        EdmCmd_TaskSetupButton = 42
        EdmCmd_TaskDetails = 43
        EdmCmd_TaskLaunch = 44
    End Enum

    <Flags>
    Public Enum EdmMenuFlags
        EdmMenu_Nothing = 0
        EdmMenu_OnlyFiles = 1
        EdmMenu_OnlyFolders = 2
        EdmMenu_OnlySingleSelection = 4
        EdmMenu_MustHaveSelection = 64
        EdmMenu_Administration = 512
        EdmMenu_ContextMenuItem = 131072
    End Enum

    Public Enum EdmTaskStatus
        EdmTaskStat_Unknown = 0
        EdmTaskStat_Running = 4
        EdmTaskStat_CancelPending = 6
        EdmTaskStat_DoneOK = 7
        EdmTaskStat_DoneFailed = 8
        EdmTaskStat_Failed = 8
        EdmTaskStat_DoneCancelled = 9
    End Enum

    <Flags>
    Public Enum EdmTaskFlag
        EdmTask_Nothing = 0
        EdmTask_SupportsPause = 2
        EdmTask_SupportsCancel = 4
        EdmTask_SupportsChangeState = 8
    End Enum

    Public Enum EdmUtility
        EdmUtil_BatchGet = 1
        EdmUtil_BatchUnlock = 2
        EdmUtil_BatchUpdate = 3
        EdmUtil_BatchAdd = 4
        EdmUtil_BatchChangeState = 5
        EdmUtil_ClearLocalCache = 6
        EdmUtil_History = 7
        EdmUtil_RevisionMgr = 8
        EdmUtil_BomMgr = 9
        EdmUtil_UserMgr = 10
        EdmUtil_TaskMgr = 30
        EdmUtil_TaskManager = 30
    End Enum

    <Flags>
    Public Enum EdmUnlockFlag
        EdmUnlock_Simple = 0
        EdmUnlock_KeepLocked = 1
        EdmUnlock_RemoveLocalCopy = 2
        EdmUnlock_IgnoreCorruptFile = 4
        EdmUnlock_IgnoreRefsOutsideVault = 8
        EdmUnlock_FailOnRegenerationNeed = 16
        EdmUnlock_IgnoreRefsNotLockedByCaller = 32
        EdmUnlock_OverwriteLatestVersion = 64
    End Enum

    <Flags>
    Public Enum EdmUnlockCmdFlags
        Eul_Nothing = 0
        Eul_MakeWriteable = 1
    End Enum

    Public Enum EdmVariableType
        EdmVarType_None = 0
        EdmVarType_Text = 1
        EdmVarType_Int = 2
        EdmVarType_Float = 3
        EdmVarType_Date = 4
        EdmType_Text = 1
        EdmVar_Text = 1
        EdmVar_Int = 2
        EdmVar_Float = 3
    End Enum

    <Flags>
    Public Enum EdmBatchFlags
        EdmBatch_Nothing = 0
        EdmBatch_None = 0
        EdmBatch_AllConfigs = 1
        EdmBatch_UpdateVarVal = 2
    End Enum

    <Flags>
    Public Enum EdmGetFlag
        EdmGet_Simple = 0
        EdmGet_Refs = 1
        EdmGet_Force = 2
    End Enum

    <Flags>
    Public Enum EdmGetFileFlags
        EdmGet_Simple = 0
        EdmGet_Refs = 1
        EdmGet_Force = 2
    End Enum

    <Flags>
    Public Enum EdmGetCmdFlags
        Egcf_Nothing = 0
        Egcf_SkipUnlockedActiveVersion = 1
        Egcf_Lock = 2
    End Enum

    Public Enum EdmFileType
        EdmFileType_Document = 0
        EdmFileType_SolidWorks = 1
        EdmFile_SolidWorks = 1
    End Enum

    Public Enum EdmSearchToken
        Edmstok_FindFiles = 1
        Edmstok_FindFolders = 2
        Edmstok_Name = 3
        Edmstok_Recursive = 31
    End Enum

    Public Enum EdmBomColumnType
        swBomType_PrimaryQuantity = 1
        swBomType_ExportNumber = 2
    End Enum

    <Flags>
    Public Enum EdmRefreshFlag
        EdmRefresh_Nothing = 0
        EdmRefresh_FileList = 1
    End Enum

    <Flags>
    Public Enum EdmRefreshFlags
        EdmRefresh_Nothing = 0
        EdmRefresh_FileList = 1
    End Enum

    <Flags>
    Public Enum EdmAddFlag
        EdmAdd_Simple = 0
    End Enum

    Public Enum EdmLanguage
        EdmLang_Chinese = 4
        EdmLang_English = 9
        EdmLang_French = 12
        EdmLang_German = 19
        EdmLang_Polish = 21
    End Enum

    Public Enum EdmMBoxType
        EdmMbt_OKOnly = 0
    End Enum

    Public Enum EdmMBoxResult
        EdmMbr_OK = 1
    End Enum

    <Flags>
    Public Enum EdmRefFlags
        EdmRef_Nothing = 0
        EdmRef_File = 1
    End Enum

    Public Enum EdmBrowseForFolderFlag
        EdmBff_Nothing = 0
        EdmBff_UseSimpleDialog = 1
    End Enum

    Public Enum EdmCardControlType
        EdmCtrl_Invalid = 0
    End Enum

    Public Enum EdmDataType
        EdmDT_File = 1
        EdmDT_Folder = 2
    End Enum

    Public Enum EdmDataPropertyType
        EdmDPT_Path = 1
    End Enum

    Public Enum EdmDefValComp
        EdmDefVal_Nothing = 0
    End Enum

End Namespace
