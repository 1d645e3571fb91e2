' Stand-in for the PDM vault's COM interop (EPDM.Interop.epdm): the data structures that the
' vault, the host and the add-ins hand each other.
Namespace EPDM.Interop.epdm

    ''' <summary>What an add-in tells the host about itself in GetAddInInfo.</summary>
    Partial Public Structure EdmAddInInfo
        Public mbsAddInName As String
        Public mbsCompany As String
        Public mbsDescription As String
        Public mlAddInVersion As Integer
        Public mlRequiredVersionMajor As Integer
        Public mlRequiredVersionMinor As Integer
    End Structure

    ''' <summary>The command the host runs through an add-in's OnCmd.</summary>
    Partial Public Structure EdmCmd
        Public meCmdType As EdmCmdType
        Public mlCmdID As Integer
        Public mpoVault As Object
        Public mpoExtra As Object
        Public mbsComment As String
        Public mlParentWnd As Integer
        Public mlCurrentFolderID As Integer
        Public mlEdmRefreshFlags As Integer
        Public mbCancel As Short
    End Structure

    ''' <summary>One selected or affected item of a command.</summary>
    Partial Public Structure EdmCmdData
        Public mlObjectID1 As Integer
        Public mlObjectID2 As Integer
        Public mlObjectID3 As Integer
        Public mlObjectID4 As Integer
        Public mlLongData1 As Integer
        Public mlLongData2 As Integer
        Public mbsStrData1 As String
        Public mbsStrData2 As String
        Public mpoExtra As Object
    End Structure

    Partial Public Structure EdmSelItem
        Public mlDocID As Integer
        Public mlProjID As Integer
    End Structure

    Partial Public Structure EdmSelItem2
        Public meType As EdmObjectType
        Public mlID As Integer
        Public mlParentID As Integer
        Public mlVersion As Integer
    End Structure

    Partial Public Structure EdmFileInfo
        Public mlArg As Integer
        Public mlFileID As Integer
        Public mlFolderID As Integer
        Public mhResult As Integer
        Public mbsPath As String
        Public mpoObject As IEdmObject5
    End Structure

    Partial Public Structure EdmAddFileInfo
        Public mbsPath As String
        Public mbsNewName As String
        Public mlEdmAddFlags As Integer
        Public mlFileID As Integer
        Public mlSrcDocumentID As Integer
        Public mlSrcProjectID As Integer
    End Structure

    Partial Public Structure EdmBatchError2
        Public mlErrorCode As Integer
        Public mlFileID As Integer
        Public mlFolderID As Integer
        Public mlVariableID As Integer
    End Structure

    Partial Public Structure EdmBatchDelErrInfo
        Public mlErrorCode As Integer
        Public mlFileID As Integer
        Public mlFolderID As Integer
        Public mbsPath As String
    End Structure

    Partial Public Structure EdmBomColumn
        Public mbsCaption As String
        Public mlVariableID As Integer
        Public meType As EdmBomColumnType
    End Structure

    Partial Public Structure EdmBomLayout
        Public mbsLayoutName As String
        Public mlLayoutID As Integer
    End Structure

    Partial Public Structure EdmChangeStateTransitionInfo
        Public moName As String
        Public mlTransitionID As Integer
    End Structure

    Partial Public Structure EdmFolderData
        Public mlEdmFolderFlags As Integer
    End Structure

    Partial Public Structure EdmFolderPermission
        Public mlFolderID As Integer
        Public mlOwnerID As Integer
        Public meOwnerType As EdmObjectType
        Public mlPermissions As Integer
    End Structure

    Partial Public Structure EdmGetVarData
        Public mlVersion As Integer
        Public mbsConfiguration As String
    End Structure

    Partial Public Structure EdmHistoryItem
        Public meType As Integer
        Public mbsUserName As String
        Public moDate As Date
        Public mbsComment As String
        Public moData As EdmCmdData
    End Structure

    Partial Public Structure EdmObjectInfo
        Public meType As EdmObjectType
        Public moObjectID As Object
        Public mpoObject As IEdmObject5
    End Structure

    Partial Public Structure EdmRevComponent2
        Public mlComponentID As Integer
        Public mbsComponentName As String
        Public mbsData As String
        Public mlEdmRevComponentFlags As Integer
    End Structure

    Partial Public Structure EdmRevCounter
        Public mlComponentID As Integer
        Public mlCounter As Integer
    End Structure

    Partial Public Structure EdmRevNo
        Public mlRevNoID As Integer
        Public mbsName As String
        Public mbsData As String
    End Structure

    Partial Public Structure EdmRevError
        Public mlFileID As Integer
        Public mhError As Integer
    End Structure

    Partial Public Structure EdmTaskInfo
        Public mlTaskID As Integer
        Public mbsTaskName As String
    End Structure

    Partial Public Structure EdmTaskMenuCmd
        Public mlCmdID As Integer
        Public mbsMenuString As String
        Public mbsStatusBarHelp As String
        Public mlEdmMenuFlags As Integer
    End Structure

    Partial Public Structure EdmTaskSetupPage
        Public mbsPageName As String
        Public mlPageHwnd As Integer
        Public mpoPageImpl As Object
    End Structure

    Partial Public Structure EdmViewInfo
        Public mbsVaultName As String
        Public mbsPath As String
    End Structure

    Partial Public Structure EdmCardViewParams
        Public mlFileID As Integer
        Public mlFolderID As Integer
        Public mlCardID As Integer
        Public mlX As Integer
        Public mlY As Integer
        Public mhParentWindow As Integer
        Public mlEdmCardViewFlags As Integer
    End Structure

End Namespace
