' Holds the whole tool configuration as one serializable object: public fields grouped by task,
' plus nested data classes and enums for entries that need several values, such as cache-refresh
' computers, dynamic list groups, serial number definitions, search favorites, rebuild entries and
' report models. The constructor sets defaults that depend on the current culture or are fixed.
' Every other member starts at its type default until a caller assigns it. No list field of the
' outer class is created by the constructor, so each is Nothing on a new instance, and
' GetTaskList_CustomizeColunm is the only method that builds its list on first use and stores it
' back. Most nested classes copy constructor arguments into private fields exposed through
' properties, and the rebuild entry also carries runtime-only values that serialization skips.
#Region " Imports "


Imports EPDM.Interop.epdm

Imports myPDMStandard2013.myPDMtools.modGblVariables.eNumTaskMenu
Imports myPDMStandard2013.myPDMTools.TaskConfigData


#End Region

Namespace myPDMtools

#Region " Class TaskConfigData "


    ''' <summary>
    ''' Class to contain the configuration of the tasks
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class TaskConfigData

        ''' <summary>
        ''' Sets the defaults for a new configuration. Fields not assigned here keep their type
        ''' defaults: False, 0, Nothing or an empty Guid. Field initializers written in the class
        ''' body, such as the outsourcing ones, run before this body.
        ''' </summary>
        Public Sub New()
            ' Global
            Me.Task_ToolsUsed = ToolsName.NoSelection

            ' Global General section
            Dim sCultur = System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName
            ' TwoLetterISOLanguageName drops the region, so "de-CH" and "de-DE" both give "de" and
            ' German, and "zh-CN" and "zh-TW" both give "zh" and Chinese.
            Select Case sCultur
                Case "de"
                    Me.General_Language = GeneralLang.German
                Case "en"
                    Me.General_Language = GeneralLang.English
                Case "fr"
                    Me.General_Language = GeneralLang.French
                Case "zh"
                    Me.General_Language = GeneralLang.Chinese
                ' Any culture not listed falls back to English. For example, an Italian system
                ' ("it") starts in English until the stored configuration says otherwise.
                Case Else
                    Me.General_Language = GeneralLang.English
            End Select

            ' Five days is the starting retention. Nothing here checks the value, so zero or a
            ' negative number is kept as given.
            Me.General_DayLogKeep = 5
            ' The folder and name defaults are template text stored verbatim. The token between
            ' the pipe characters is not resolved here, only saved with the configuration.
            Me.AdvancedBOM_PDFFolder = "|I#absolutedirectory|\PDF"
            Me.AdvancedBOM_PDFName = "|I#name|"
            Me.AdvancedBOM_SeparatorCSV = ";"
            ' CreateAndBuild has the value 1, the same value as the aliases analyse and Batch in
            ' enDocBundleTaskType, so a new configuration compares equal to any of those three
            ' names.
            Me.DocBundle_Task_TypeProcess = enDocBundleTaskType.CreateAndBuild

            ' All six copy-link options start enabled, while CopyLink_Activate and CopyLink_blMail
            ' keep their default False, so the options are on but the task itself is off.
            Me.CopyLink_blGet = True
            Me.CopyLink_blDisplay = True
            Me.CopyLink_blFolder = True
            Me.CopyLink_blHistory = True
            Me.CopyLink_blProperties = True
            Me.CopyLink_blName = True

            ' This is the only workflow setting with a non-default start value. Task_UseWorkFlows
            ' stays False and the state and comment strings stay Nothing.
            Me.Task_WorkFlowsGlobalResult = True

            Me.Viewer_ShowToolbar = True
            Me.Viewer_ShowAttribut = True
            ' The assignment only restates the default, so Viewer_ValueAttribut has no list to add
            ' to until a caller creates one.
            Me.Viewer_ValueAttribut = Nothing

            ' The default text for rebuild runs. The other rebuild fields keep their type
            ' defaults, and PDMRebuild_ListFile in particular stays Nothing.
            Me.PDMRebuild_Comment = "PDMRebuild"
        End Sub


        ''' <summary>
        ''' Return the customized columns of the task list
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTaskList_CustomizeColunm() As List(Of ColunmInfo)

            ' Defaults are built only when the field is Nothing. A stored list that is empty, not
            ' Nothing, is returned as it is, with no columns added.
            If Me.TaskList_CustomizeColunm Is Nothing Then

                ' The five default columns have empty Name and Value. Each is identified by its
                ' Tag, and their order here is the order in the list.
                Dim _lstColunmInfo As New List(Of ColunmInfo)
                _lstColunmInfo.Add(New ColunmInfo With {.Name = "", .Value = "", .Size = 150, .Tag = "IDColunmName"})
                _lstColunmInfo.Add(New ColunmInfo With {.Name = "", .Value = "", .Size = 100, .Tag = "IDColunmPath"})
                _lstColunmInfo.Add(New ColunmInfo With {.Name = "", .Value = "", .Size = 50, .Tag = "IDColunmUser"})
                _lstColunmInfo.Add(New ColunmInfo With {.Name = "", .Value = "", .Size = 75, .Tag = "IDColunmAddDate"})
                ' The version column starts with width 0, so it is present in the list but takes
                ' no width until someone changes it.
                _lstColunmInfo.Add(New ColunmInfo With {.Name = "", .Value = "", .Size = 0, .Tag = "IDColunmAddVersion"})
                Me.TaskList_CustomizeColunm = _lstColunmInfo

            End If

            ' Returns the same list instance the field holds, so a caller that edits, adds or
            ' removes entries changes the stored configuration directly.
            Return Me.TaskList_CustomizeColunm
        End Function

#Region " Task Doc Bundle "
        ''' <summary>
        ''' DocBundle_Activate and DocBundle_Activate_ByTask each have their own name field, so the
        ''' two switches and their labels can be set independently.
        ''' </summary>
        Public DocBundle_Activate As Boolean
        Public DocBundle_ActivateName As String
        Public DocBundle_DefaultFavorite As String
        Public DocBundle_Activate_ByTask As Boolean
        Public DocBundle_ActivateName_ByTask As String
        ''' <summary>
        ''' Starts as CreateAndBuild through the constructor. The analyse mode below has no
        ''' constructor default and so starts as FilesAndDependencies, its value 0.
        ''' </summary>
        Public DocBundle_Task_TypeProcess As enDocBundleTaskType
        ''' <summary>
        ''' Because FilesAndDependencies is 0, an unset field and an explicit FilesAndDependencies
        ''' cannot be told apart.
        ''' </summary>
        Public DocBundle_Task_TypeAnalyse As enDocBundleTaskAnalyse
        Public DocBundle_Task_IDFileModel As Integer
        Public DocBundle_Task_IDFolderModel As Integer
        Public DocBundle_Task_Favoris As String
        Public DocBundle_Task_AddHeader As Boolean
        Public DocBundle_Task_Configuration As String
        Public DocBundle_Task_SearchWhereUsed As Boolean
        Public DocBundle_Task_WhereUsedExtension As String
        Public DocBundle_Task_SubFolder As Boolean
        Public DocBundle_Task_AddDocOnSectionIfAllIsTrue As Boolean
        Public DocBundle_Task_DrawNamed3D As Boolean
        Public DocBundle_Task_DrawFolder3D As Boolean
        Public DocBundle_Task_DrawSameReferencedConfiguration As Boolean
        Public DocBundle_Task_AskConfiguration As Boolean
#End Region

#Region " Task Trace Workflow "
        ''' <summary>
        ''' Trace-workflow switch and label. Both start at their defaults, False and Nothing.
        ''' </summary>
        Public EpdmTraceWorkflow_Activate As Boolean
        Public EpdmTraceWorkflow_ActivateName As String
#End Region

#Region " Global "

        'New PDMMessage
        Public PDMmessage_MsgModelGuid As Guid
        ''' <summary>
        ''' The message model identifiers above and below are Guids with no constructor default, so
        ''' a new configuration holds Guid.Empty for each until one is chosen.
        ''' </summary>
        Public PDMmessage_ShowEmailPreview As Boolean
        Public PDMmessage_SuccessMsgModelGuid As Guid
        Public PDMmessage_FailMsgModelGuid As Guid
        ''' <summary>
        ''' Success and failure notifications have separate enable flags and separate user-notify
        ''' flags, and all four start False.
        ''' </summary>
        Public PDMmessage_EnableSuccessNotification As Boolean
        Public PDMmessage_EnableFailNotification As Boolean
        Public PDMmessage_NotifyUserFailNotification As Boolean
        Public PDMmessage_NotifyuserSuccessNotification As Boolean
        ''' <summary>
        ''' The context menu flag and its name form a pair. The name stays Nothing until it is set,
        ''' even if the flag is turned on.
        ''' </summary>
        Public PDMmessage_Task_AddContextMenu As Boolean
        Public PDMmessage_Task_ContextMenuName As String

        ''' <summary>
        ''' The report lists start as Nothing, so code that adds to them has to create the list
        ''' first.
        ''' </summary>
        Public PDMReport_lstPreview As List(Of String)
        Public PDMReport_lstModel As List(Of clPDMReportModels)
        Public PDMReport_SeparatorCSV As String
        Public PDMReport_ExportColCSV As Boolean
        ''' <summary>
        ''' clRapport entries describe menu-driven reports with a command id. clTaskRapport entries
        ''' describe task reports with a type, output path and file name.
        ''' </summary>
        Public PDMReport_lstRapports As List(Of clRapport)
        Public PDMReport_lstRapportsTask As List(Of clTaskRapport)

        ''' <summary>
        ''' Indicating which software will be used for the Task
        ''' </summary>
        ''' <remarks></remarks>
        Public Task_ToolsUsed As ToolsName

        ''' <summary>
        ''' Used in Queue mode, Schedule value is ON/OFF
        ''' </summary>
        ''' <remarks></remarks>
        Public Task_StartScheduling As Boolean

        ''' <summary>
        ''' Used in Queue mode, indicate the list of file publication have to be cleared
        ''' </summary>
        ''' <remarks></remarks>
        Public Task_DontClearListDocPublication As Boolean

        ''' <summary>
        ''' The workflow group reads as one setting: the use flag, the global result flag, then
        ''' success and failure values for the name, the state and the transition comment.
        ''' </summary>
        Public Task_UseWorkFlows As Boolean
        ''' <summary>
        ''' Set to True by the constructor, unlike the rest of the group.
        ''' </summary>
        Public Task_WorkFlowsGlobalResult As Boolean
        Public Task_WorkFlowsSucces As String
        Public Task_WorkFlowsEchec As String
        Public Task_WorkFlowsStatesSucces As String
        Public Task_WorkFlowsStatesEchec As String
        Public Task_WorkFlowsTransitionCommentSucces As String
        Public Task_WorkFlowsTransitionCommentEchec As String

        ''' <summary>
        ''' Contextual menu configuration for the Task list
        ''' </summary>
        ''' <remarks></remarks>
        Public TaskList_ContextMenu As ListMenu

        ''' <summary>
        ''' Coulomn customize
        ''' </summary>
        ''' <remarks></remarks>
        Public TaskList_CustomizeColunm As List(Of ColunmInfo)

        ''' <summary>
        ''' Language
        ''' </summary>
        ''' <remarks></remarks>
        Public General_Language As Integer

        ''' <summary>
        ''' Create Log
        ''' </summary>
        ''' <remarks></remarks>
        Public General_CreateLog As Boolean

        ''' <summary>
        ''' Path for the Log
        ''' </summary>
        ''' <remarks></remarks>
        Public General_Pathlog As String

        ''' <summary>
        ''' Number of days to keep log
        ''' </summary>
        ''' <remarks></remarks>
        Public General_DayLogKeep As Integer

        ''' <summary>
        ''' Path for the report
        ''' </summary>
        ''' <remarks></remarks>
        Public General_PathReport As String

        ''' <summary>
        ''' So disable the email notification
        ''' </summary>
        ''' <remarks></remarks>
        Public General_DisableNotify As Boolean

        ''' <summary>
        ''' Show the legacy tools
        ''' </summary>
        ''' <remarks></remarks>
        Public General_ShowLegacyTools As Boolean

        ''' <summary>
        ''' Version of SolidWoks to used
        ''' </summary>
        ''' <remarks></remarks>
        Public General_VersionSWUsed As String

        ''' <summary>
        ''' Path string stored as given. Nothing here checks that it exists.
        ''' </summary>
        Public General_PathTask As String

        ''' <summary>
        ''' ODBC settings
        ''' </summary>
        ''' <remarks></remarks>
        Public General_UserSQL As String
        ''' <summary>
        ''' The SQL credentials are kept as plain string fields next to the user name, and they are
        ''' written out with everything else the serializer writes.
        ''' </summary>
        Public General_SQLPassWord As String
        ''' <summary>
        ''' Access-group text is kept as a single string. Any inner format is not parsed by this
        ''' class.
        ''' </summary>
        Public General_AccesGroupeOptions As String
#End Region

#Region " Task Advanced Bom "
        ''' <summary>
        ''' Activate the Task "Tasks\\Advanced Bom"
        ''' </summary>
        ''' <remarks></remarks>
        Public AdvancedBom_Activate As Boolean
        ''' <summary>
        ''' The advanced BOM activation label, with an optional fixed user. AdvancedBom_ForceUser
        ''' decides whether the name and password fields are meant to apply.
        ''' </summary>
        Public AdvancedBom_ActivateName As String
        Public AdvancedBom_ForceUser As Boolean
        Public AdvancedBom_NameUser As String
        Public AdvancedBom_PassUser As String
#End Region

#Region " Task Cache refresh "
        ''' <summary>
        ''' Return a list of comupter connected under EPDM
        ''' </summary>
        ''' <remarks></remarks>
        <Serializable()>
        Public Class TaskComputer

            ''' <summary>
            ''' Each TaskComputer is built only through its constructor. Its properties are
            ''' read-only, but the lists they return are the caller's own list objects, so their
            ''' contents can still change.
            ''' </summary>
            Private _stComputerName As String
            Public ReadOnly Property ComputerName() As String
                Get
                    Return _stComputerName
                End Get
            End Property

            ''' <summary>
            ''' Keeps the list reference passed to the constructor, and Nothing is accepted. A
            ''' caller that later clears its own list also clears this one.
            ''' </summary>
            Private _lstClearCache As List(Of String)
            Public ReadOnly Property lstClearCache() As List(Of String)
                Get
                    Return _lstClearCache
                End Get
            End Property

            Private _lstGetLastVersion As List(Of String)
            Public ReadOnly Property lstGetLastVersion() As List(Of String)
                Get
                    Return _lstGetLastVersion
                End Get
            End Property

            Private _lstLockFile As List(Of String)
            Public ReadOnly Property lstLockFile() As List(Of String)
                Get
                    Return _lstLockFile
                End Get
            End Property

            Private _lstLockFile_2 As List(Of String)
            Public ReadOnly Property lstLockFile_2() As List(Of String)
                Get
                    Return _lstLockFile_2
                End Get
            End Property

            Private _lstDestroyFiles As List(Of String)
            Public ReadOnly Property lstDestroyFiles() As List(Of String)
                Get
                    Return _lstDestroyFiles
                End Get
            End Property


            ''' <summary>
            ''' Arguments are taken by position: the computer name, then the five lists in the same
            ''' order as the properties. Passing two lists in swapped order compiles without any
            ''' error.
            ''' </summary>
            Public Sub New(ByVal stComputerName As String,
                           ByVal lstClearCache As List(Of String),
                           ByVal lstGetLastVersion As List(Of String),
                           ByVal lstLockFile As List(Of String),
                           ByVal lstlockFile_2 As List(Of String),
                           ByVal lstDestroyFiles As List(Of String))
                ' Assigns the fields directly, with no checks for Nothing or duplicate entries.
                _stComputerName = stComputerName
                _lstClearCache = lstClearCache
                _lstGetLastVersion = lstGetLastVersion
                _lstLockFile = lstLockFile
                _lstLockFile_2 = lstlockFile_2
                _lstDestroyFiles = lstDestroyFiles
            End Sub
        End Class

        ''' <summary>
        ''' Return the list of the computer
        ''' </summary>
        ''' <remarks></remarks>
        Public CacheRefresh_ListComputer As List(Of TaskComputer)
        ''' <summary>
        ''' The executable folder, the auto-connect flag and the user map complete the cache-refresh
        ''' settings. The user map is Nothing until it is assigned.
        ''' </summary>
        Public CacheRefresh_FolderExe As String
        Public CacheRefresh_ConnectAuto As Boolean
        ''' <summary>
        ''' A Dictionary rejects a second Add with the same key, so each user name key can appear
        ''' only once.
        ''' </summary>
        Public CacheRefresh_lstUsers As Dictionary(Of String, String)
#End Region

#Region " Class DynamicListGroup "
        ''' <summary>
        ''' Contains the definition properties of the list
        ''' </summary>
        ''' <remarks></remarks>
        <Serializable()>
        Public Class DynamicListGroup

            ''' <summary>
            ''' Most values of a dynamic list group are fixed at construction through read-only
            ''' properties. Only the query type and the ODBC settings have setters and can be
            ''' changed later.
            ''' </summary>
            Private _stPathName As String
            Public ReadOnly Property PathName() As String
                Get
                    Return _stPathName
                End Get
            End Property

            Private _stName As String
            Public ReadOnly Property Name() As String
                Get
                    Return _stName
                End Get
            End Property

            Private _stDescription As String
            Public ReadOnly Property Description() As String
                Get
                    Return _stDescription
                End Get
            End Property

            ''' <summary>
            ''' _stType is declared next to the enum field. The Type property reads only _enType,
            ''' which the constructor fills.
            ''' </summary>
            Private _stType As String
            Private _enType As Type_DynamiqueList
            Public ReadOnly Property Type() As Type_DynamiqueList
                Get
                    Return _enType
                End Get
            End Property

            Private _stQueryOledb As String
            Public ReadOnly Property QueryOledb() As String
                Get
                    Return _stQueryOledb
                End Get
            End Property

            Private _stVar As String
            Public ReadOnly Property Var() As String
                Get
                    Return _stVar
                End Get
            End Property

            Private _stWording As String
            Public ReadOnly Property Wording() As String
                Get
                    Return _stWording
                End Get
            End Property

            Private __stCSVSeparator As String
            Public ReadOnly Property CSVSeparator() As String
                Get
                    Return __stCSVSeparator
                End Get
            End Property

            Private _SeparatorLastMenu As String
            Public ReadOnly Property SeparatorLastMenu() As String
                Get
                    Return _SeparatorLastMenu
                End Get
            End Property

            Private _LastMenuIsList As Boolean
            Public ReadOnly Property LastMenuIsList() As Boolean
                Get
                    Return _LastMenuIsList
                End Get
            End Property

            ''' <summary>
            ''' Unlike the fields above, the query type can be reassigned after construction, for
            ''' example when an ODBC connector is chosen.
            ''' </summary>
            Private _enTypeQuery As Type_Query
            Public Property TypeQuery As Type_Query
                Get
                    Return _enTypeQuery
                End Get
                Set(ByVal value As Type_Query)
                    _enTypeQuery = value
                End Set
            End Property

            ''' <summary>
            ''' blODBC is not a constructor argument, so it starts False even when a connector
            ''' string is passed in.
            ''' </summary>
            Private _blODBC As Boolean
            Public Property blODBC As Boolean
                Get
                    Return _blODBC
                End Get
                Set(ByVal value As Boolean)
                    _blODBC = value
                End Set
            End Property

            Private _sConnectorODBC As String
            Public Property sConnectorODBC As String
                Get
                    Return _sConnectorODBC
                End Get
                Set(ByVal value As String)
                    _sConnectorODBC = value
                End Set
            End Property

            Private _sUserODBC As String
            Public Property sUserODBC As String
                Get
                    Return _sUserODBC
                End Get
                Set(ByVal value As String)
                    _sUserODBC = value
                End Set
            End Property

            Private _sPassWordODBC As String
            Public Property sPassWordODBC As String
                Get
                    Return _sPassWordODBC
                End Get
                Set(ByVal value As String)
                    _sPassWordODBC = value
                End Set
            End Property

            ''' <summary>
            ''' The argument order differs from the field order: name, wording, description, type,
            ''' path, query, variable, CSV separator, the last-menu flag before its separator, query
            ''' type, then connector, user and password. Most of these are strings, so passing them
            ''' in the wrong order compiles without any error.
            ''' </summary>
            Public Sub New(ByVal stName As String,
                           ByVal stWording As String,
                           ByVal stDescription As String,
                           ByVal enType As Type_DynamiqueList,
                           ByVal stPathName As String,
                           ByVal stQueryOledb As String,
                           ByVal stVar As String,
                           ByVal stcsvSeparator As String,
                           ByVal blLastMenuIsList As Boolean,
                           ByVal stSeparatorLastMenu As String,
                           ByVal enTypeQuery As Type_Query,
                           ByVal sConnectorODBC As String,
                           ByVal sUserODBC As String,
                           ByVal sPassWordODBC As String)
                ' Every argument is stored as given. An empty separator or a Nothing query is kept
                ' and not replaced with a default.
                _stName = stName
                _stDescription = stDescription
                _enType = enType
                _stPathName = stPathName
                _stVar = stVar
                _stQueryOledb = stQueryOledb
                _stWording = stWording
                __stCSVSeparator = stcsvSeparator
                _SeparatorLastMenu = stSeparatorLastMenu
                _LastMenuIsList = blLastMenuIsList
                _enTypeQuery = enTypeQuery
                _sConnectorODBC = sConnectorODBC
                _sUserODBC = sUserODBC
                _sPassWordODBC = sPassWordODBC
            End Sub 'New
        End Class
#End Region

#Region " Task Dynamic List "

        ''' <summary>
        ''' Return the list of the dynamic list groups
        ''' </summary>
        ''' <remarks></remarks>
        Public DynamicList_GroupList As List(Of DynamicListGroup)
        ''' <summary>
        ''' A plain flag placed next to the group list. It is not stored inside each group.
        ''' </summary>
        Public DynamicList_OnlyActiveConfig As Boolean

#End Region

#Region " Task PDM Check "
        'Tâche permettant de vérifier les fichiers dans EPDM selon certains critères
        'définie par l'utilisateur et affirmation

        ''' <summary>
        ''' Activate the Task "Tasks\\PDM Check"
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_Activate As Boolean
        ''' <summary>
        ''' The PDM Check label. It is a separate field from the activate flag, and both start at
        ''' their defaults.
        ''' </summary>
        Public PDMCheck_ActivateName As String

        ''' <summary>
        ''' Number of modification to overkkept for the Task
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_History As Integer

        ''' <summary>
        ''' List of modification for the Task
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_lstHistory As List(Of String)

        ''' <summary>
        ''' List of the preview kept for the Task
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_lstPreview As List(Of String)

        ''' <summary>
        ''' Bom Bad Status
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_BomBadStatus As Boolean
        ''' <summary>
        ''' Each BOM check has a flag, a first-level-only flag and an extension filter string, and
        ''' the same three-part shape repeats for the latest-version check further down.
        ''' </summary>
        Public PDMCheck_FirstNiv_BomBadStatus As Boolean

        ''' <summary>
        ''' Extensions
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_Extensions_BomBadStatus As String

        ''' <summary>
        ''' List of components which haven't the good state
        ''' </summary>
        ''' <remarks></remarks>
        <Serializable()>
        Public Class PDMCheckBomBadStatus

            Private _sParent As String
            Public Property sParent() As String
                Set(ByVal value As String)
                    _sParent = value
                End Set
                Get
                    Return _sParent
                End Get
            End Property

            Private _sChild As String
            Public Property sChild() As String
                Set(ByVal value As String)
                    _sChild = value
                End Set
                Get
                    Return _sChild
                End Get
            End Property

            Public Sub New(ByVal sParent As String, ByVal sChild As String)
                _sParent = sParent
                _sChild = sChild
            End Sub
        End Class
        ''' <summary>
        ''' Parent and child pairs collected by the check. The same pair class is reused for the
        ''' drawing and assembly 3D results below.
        ''' </summary>
        Public PDMCheck_lstBomBadStatus As List(Of PDMCheckBomBadStatus)

        <Serializable()>
        Public Class PDMCheckNamesFiles

            ''' <summary>
            ''' Unlike most nested classes here, both values have setters, so an entry can be
            ''' changed after construction.
            ''' </summary>
            Private _sEmplacement As String
            Public Property sEmplacement() As String
                Set(ByVal value As String)
                    _sEmplacement = value
                End Set
                Get
                    Return _sEmplacement
                End Get
            End Property

            Private _sConcat As String
            Public Property sConcat() As String
                Set(ByVal value As String)
                    _sConcat = value
                End Set
                Get
                    Return _sConcat
                End Get
            End Property

            ''' <summary>
            ''' Stores both strings as given. Nothing is accepted for either.
            ''' </summary>
            Public Sub New(ByVal sEmplacement As String, ByVal sConcat As String)
                _sEmplacement = sEmplacement
                _sConcat = sConcat
            End Sub
        End Class
        ''' <summary>
        ''' Nothing until assigned, like every list field of the outer class.
        ''' </summary>
        Public PDMCheck_lstNamesFiles As List(Of PDMCheckNamesFiles)

        ''' <summary>
        ''' If true, return the old file to remove from the computer
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_BomDelete As Boolean

        ''' <summary>
        ''' Verify if the name respect the rules definied in EDPM --> Tasks\\PDM Rules\\...
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_VerifyName As Boolean

        ''' <summary>
        ''' Verify if the name of the file containe some bad characteres
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_VerifyChar As Boolean
        ''' <summary>
        ''' The characters to reject are kept as one string, and this class does not split or
        ''' validate it.
        ''' </summary>
        Public PDMCheck_sBadChars As String

        ''' <summary>
        ''' Verify if the drawing have a 3D
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_Drw3D As Boolean

        ''' <summary>
        ''' Verify if the assembly have a 3D
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_Asm3D As Boolean

        ''' <summary>
        ''' List of drawing which do not have a 3D
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_lstDrw3D As List(Of PDMCheckBomBadStatus)

        ''' <summary>
        ''' List of assembly which do not have a 3D
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_lstAsm3D As List(Of PDMCheckBomBadStatus)

        ''' <summary>
        ''' Used to test, the Bom of a project.
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_BomLatest As Boolean
        ''' <summary>
        ''' First-level restriction for the latest-version BOM check, paired with the extension
        ''' string that follows.
        ''' </summary>
        Public PDMCheck_FirstNiv_BomLatest As Boolean

        ''' <summary>
        ''' Extensions selected
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_Extensions_BomLatest As String

        ''' <summary>
        ''' Return a list of empty folder
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMCheck_EmptyFolders As Boolean

#End Region

#Region " Task PDM SerialNumber "
        '----------------------------------------------------------------
        ' TASK SERIAL NUMBER
        '----------------------------------------------------------------
        'Tâche mise en place permettent de créer un compteur dans EPDM et de le modifier à chaque check-in.
        '----------------------------------------------------------------
        <Serializable()>
        Public Enum SerialNumberConfiguration
            ''' <summary>
            ''' Declared in this order, the three main members get the values 0, 1 and 2, so an
            ''' unset option equals FirstConfig.
            ''' </summary>
            FirstConfig
            NamedConfig
            AllConfiguration
            ' Names the tools use: the first configuration, one value taken from the named
            ' configuration for all, one value per configuration.
            first = FirstConfig
            specific = NamedConfig
            all = AllConfiguration
            CommonValueAllConfig = NamedConfig
            MultiplevalueOnePerConifig = AllConfiguration
        End Enum

        ''' <summary>
        ''' Contains the definition properties of the serial number
        ''' </summary>
        ''' <remarks></remarks>
        <Serializable()>
        Public Class clSerialNumber


            ''' <summary>
            ''' The private fields back the named properties below. The auto-properties that follow
            ''' have no constructor argument, so they start at their type defaults.
            ''' </summary>
            Private _stName As String
            Private _stFormat As String
            Private _sCounterID As String
            Private _stUpdateVarSerial As String
            Private _sVarSaveCounter As String
            Private _blUpdateVarSerial As Boolean
            Private _sConfigurationOption As SerialNumberConfiguration
            Private _sConfiguration As String
            Private _blAddMenuRenameFiles As Boolean
            Private _stAddMenuRenameFiles As String
            Private _blAddMenuRenameChilds As Boolean
            Private _stAddMenuRenameChilds As String
            Private _blConfirm As Boolean
            Private _blRecurcive As Boolean
            Private _blForceUpdate As Boolean
            Private _IdCmd As Integer
            Private _IdCmdChild As Integer
            ''' <summary>
            ''' None of these auto-properties is set by the constructor. Extension filtering, the
            ''' variable filter and the renaming options start False, and the string values start as
            ''' Nothing.
            ''' </summary>
            Public Property IsCheckedExtention As Boolean
            Public Property ListExtention As String
            ''' <summary>
            ''' VarSaveCounterID is an Integer while VarSerialNumberID is a String, so the two ids
            ''' are stored in different forms.
            ''' </summary>
            Public Property VarSaveCounterID As Integer
            Public Property VarSerialNumberID As String
            Public Property blUpdateRename As Boolean
            Public Property blFilterVar As Boolean
            Public Property FilterVarName As String
            Public Property FilterVarValue As String
            Public Property RenameDrawSameSerial As Boolean
            Public Property NoStartToCheckin As Boolean
            Public Property NewCounterforEachConfiguration As Boolean

            Public Property Name() As String
                Get
                    Return _stName
                End Get
                Set(ByVal value As String)
                    _stName = value
                End Set
            End Property

            Public Property Format() As String
                Get
                    Return _stFormat
                End Get
                Set(ByVal value As String)
                    _stFormat = value
                End Set
            End Property

            Public Property CounterID() As String
                Get
                    Return _sCounterID
                End Get
                Set(ByVal value As String)
                    _sCounterID = value
                End Set
            End Property

            Public Property VarSaveCounter() As String
                Get
                    Return _sVarSaveCounter
                End Get
                Set(ByVal value As String)
                    _sVarSaveCounter = value
                End Set
            End Property

            ''' <summary>
            ''' Holds a SerialNumberConfiguration. Any alias assigned here is the same stored value
            ''' as its main member.
            ''' </summary>
            Public Property sConfigurationOption() As SerialNumberConfiguration
                Get
                    Return _sConfigurationOption
                End Get
                Set(ByVal value As SerialNumberConfiguration)
                    _sConfigurationOption = value
                End Set
            End Property

            Public Property Configuration() As String
                Get
                    Return _sConfiguration
                End Get
                Set(ByVal value As String)
                    _sConfiguration = value
                End Set
            End Property


            Public Property blAddMenuRenameFiles() As Boolean
                Get
                    Return _blAddMenuRenameFiles
                End Get
                Set(ByVal value As Boolean)
                    _blAddMenuRenameFiles = value
                End Set
            End Property

            Public Property stAddMenuRenameFiles() As String
                Get
                    Return _stAddMenuRenameFiles
                End Get
                Set(ByVal value As String)
                    _stAddMenuRenameFiles = value
                End Set
            End Property

            Public Property blAddMenuRenameChilds() As Boolean
                Get
                    Return _blAddMenuRenameChilds
                End Get
                Set(ByVal value As Boolean)
                    _blAddMenuRenameChilds = value
                End Set
            End Property

            Public Property stAddMenuRenameChilds() As String
                Get
                    Return _stAddMenuRenameChilds
                End Get
                Set(ByVal value As String)
                    _stAddMenuRenameChilds = value
                End Set
            End Property

            Public Property blConfirm() As Boolean
                Get
                    Return _blConfirm
                End Get
                Set(ByVal value As Boolean)
                    _blConfirm = value
                End Set
            End Property

            Public Property blUpdateVarSerial() As Boolean
                Get
                    Return _blUpdateVarSerial
                End Get
                Set(ByVal value As Boolean)
                    _blUpdateVarSerial = value
                End Set
            End Property

            Public Property stUpdateVarSerial() As String
                Get
                    Return _stUpdateVarSerial
                End Get
                Set(ByVal value As String)
                    _stUpdateVarSerial = value
                End Set
            End Property

            Public Property blRecurcive() As String
                Get
                    Return _blRecurcive
                End Get
                Set(ByVal value As String)
                    _blRecurcive = value
                End Set
            End Property

            Public Property blForceUpdate() As String
                Get
                    Return _blForceUpdate
                End Get
                Set(ByVal value As String)
                    _blForceUpdate = value
                End Set
            End Property

            Public Property IdCmd() As String
                Get
                    Return _IdCmd
                End Get
                Set(ByVal value As String)
                    _IdCmd = value
                End Set
            End Property


            Public Property IdCmdChild() As String
                Get
                    Return _IdCmdChild
                End Get
                Set(ByVal value As String)
                    _IdCmdChild = value
                End Set
            End Property

            ''' <summary>Predicates of 017's rename menu: the entries of the same child command, or of the same command.</summary>
            Public Function CheckSerialNumber(ByVal other As clSerialNumber) As Boolean
                ' Compares the two entries' IdCmdChild values, so a call such as
                ' list.FindAll(AddressOf chosen.CheckSerialNumber) keeps every entry that has the
                ' chosen entry's child command id.
                Return other.IdCmdChild = IdCmdChild
            End Function
            ''' <summary>
            ''' Compares IdCmd, not IdCmdChild, so this predicate groups entries by their main
            ''' command id.
            ''' </summary>
            Public Function CheckSerialNumberByIDCmdChild(ByVal other As clSerialNumber) As Boolean
                Return other.IdCmd = IdCmd
            End Function

            ''' <summary>
            ''' Seventeen arguments stored in order. The configuration option is the last argument
            ''' even though its field sits between the counter and configuration fields, and many
            ''' adjacent arguments are strings or booleans, so swapped arguments compile without any
            ''' error.
            ''' </summary>
            Public Sub New(ByVal sName As String,
                           ByVal sFormat As String,
                           ByVal sCounterID As String,
                           ByVal stUpdateVarSerial As String,
                           ByVal sVarSaveCounter As String,
                           ByVal blUpdateVarSerial As Boolean,
                           ByVal sConfiguration As String,
                           ByVal blAddMenuRenameFiles As Boolean,
                           ByVal stAddMenuRenameFiles As String,
                           ByVal blAddMenuRenameChilds As Boolean,
                           ByVal stAddMenuRenameChilds As String,
                           ByVal blConfirm As Boolean,
                           ByVal blRecurcive As Boolean,
                           ByVal blForceUpdate As Boolean,
                           ByVal IdCmd As Integer,
                           ByVal IdCmdChild As Integer,
                           ByVal scConfigurationOption As SerialNumberConfiguration)
                ' Plain copies with no checks. The auto-properties declared above stay at their
                ' defaults until assigned separately.
                _stName = sName
                _stFormat = sFormat
                _sCounterID = sCounterID
                _stUpdateVarSerial = stUpdateVarSerial
                _sVarSaveCounter = sVarSaveCounter
                _blUpdateVarSerial = blUpdateVarSerial
                _sConfiguration = sConfiguration
                _blAddMenuRenameFiles = blAddMenuRenameFiles
                _stAddMenuRenameFiles = stAddMenuRenameFiles
                _blAddMenuRenameChilds = blAddMenuRenameChilds
                _stAddMenuRenameChilds = stAddMenuRenameChilds
                _blConfirm = blConfirm
                _blRecurcive = blRecurcive
                _blForceUpdate = blForceUpdate
                _IdCmd = IdCmd
                _IdCmdChild = IdCmdChild
                _sConfigurationOption = scConfigurationOption
            End Sub 'New
        End Class

        ''' <summary>
        ''' Return the List of SerialNumber with theirs properties
        ''' </summary>
        ''' <remarks></remarks>
        Public SerialNumber_lst As List(Of clSerialNumber)

        ''' <summary>
        ''' Default definition if renommage is active
        ''' </summary>
        ''' <remarks></remarks>
        Public SerialNumber_blRename As Boolean
        ''' <summary>
        ''' Label for the default rename entry. It starts as Nothing like the flag's False.
        ''' </summary>
        Public SerialNumber_blRenameName As String

#End Region

#Region " Task PDM copy link "
        '----------------------------------------------------------------
        ' TASK COPY LINK
        '----------------------------------------------------------------
        ''' <summary>
        ''' Activate the Task "Tasks_PDM Copy Link"
        ''' </summary>
        ''' <remarks></remarks>
        Public CopyLink_Activate As Boolean
        ''' <summary>
        ''' CopyLink_ActivateName has no constructor default, so it is Nothing even though the six
        ''' option flags below it start True.
        ''' </summary>
        Public CopyLink_ActivateName As String
        Public CopyLink_blName As Boolean
        Public CopyLink_blDisplay As Boolean
        Public CopyLink_blGet As Boolean
        Public CopyLink_blProperties As Boolean
        Public CopyLink_blHistory As Boolean
        Public CopyLink_blFolder As Boolean
        Public CopyLink_blMail As Boolean

        ''' <summary>
        ''' Advanced Links
        ''' </summary>
        ''' <remarks></remarks>
        <Serializable>
        Public Class AdvancedLink

            ''' <summary>
            ''' Guid that identifies the link entry. It defaults to Guid.Empty unless assigned.
            ''' </summary>
            Public Property Id As Guid

            Public Property CommandId As Integer

            Public Property Name As String

            ''' <summary>
            ''' The message model and send mode choose how the link is sent. SendMode is the enum
            ''' type from PDMMessage.Services.
            ''' </summary>
            Public Property MessageModelId As Guid
            Public Property SendMode As PDMMessage.Services.SendMode

        End Class

        ''' <summary>
        ''' Nothing until assigned. Since AdvancedLink has a parameterless constructor and
        ''' read/write properties, a serializer can rebuild its entries.
        ''' </summary>
        Public AdvancedLinks As List(Of AdvancedLink)

#End Region

#Region " Task PDM Properties "

        ''' <summary>
        ''' Active the menu for update properties
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMProperties_Activate As Boolean
        Public PDMProperties_ActivateName As String
        ''' <summary>
        ''' The access options are kept as a single string, and this class does not parse them.
        ''' </summary>
        Public PDMProperties_AccessOptions As String
#End Region

#Region " Task PDM Properties Card for files "
        ''' <summary>
        ''' Active the menu for update properties card
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMPropertiesCard_Activate As Boolean
        Public PDMPropertiesCard_ActivateName As String
        ''' <summary>
        ''' The selection value and the card ids are integers that start at 0. The card names beside
        ''' them start as Nothing.
        ''' </summary>
        Public PDMPropertiesCard_DataCardSelection As Integer
        Public PDMPropertiesCard_FileCard As Integer
        Public PDMPropertiesCard_FolderCard As Integer
        Public PDMPropertiesCard_FileCardName As String
        Public PDMPropertiesCard_FolderCardName As String
        Public PDMPropertiesCard_Comment As String
        Public PDMPropertiesCard_Overwrite As Boolean
        ''' <summary>
        ''' A Type_Config value. Only the specific configuration name beside it is a string.
        ''' </summary>
        Public PDMPropertiesCard_Configuration As Type_Config
        Public PDMPropertiesCard_ConfigurationSpecific As String
#End Region

#Region " Task Data Recovery "
        '----------------------------------------------------------------
        ' TASK DATA RECOVERY
        '----------------------------------------------------------------
        ''' <summary>
        ''' Activate the Task "Tasks\\PDM Data Recovery"
        ''' </summary>
        ''' <remarks></remarks>
        Public DataRecovery_Activate As Boolean
        ''' <summary>
        ''' Label, access options and options of the data recovery task, each kept as one string.
        ''' </summary>
        Public DataRecovery_ActivateName As String
        Public DataRecovery_AccessOptions As String
        Public DataRecovery_Options As String

#End Region

#Region " Task Outsourcing "
        '----------------------------------------------------------------
        ' TASK OUTSOURCING
        '----------------------------------------------------------------
        Public PDMOutsourcing_Activate As Boolean = False
        ''' <summary>
        ''' Activate the Task "Tasks\\PDM Outsourcing"
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMOutsourcing_ActivateName As String = "myPDMtools\PDMOutsourcing"
        ''' <summary>
        ''' The outsourcing options and the card-action data are kept as opaque strings with no
        ''' default.
        ''' </summary>
        Public PDMOutsourcing_Options As String
        Public CardActions_Datas As String

#End Region

#Region " Task Search "
        '----------------------------------------------------------------
        'TASK SEARCH
        '----------------------------------------------------------------

        ''' <summary>
        ''' Activate the Task "Tasks\\PDM Search"
        ''' </summary>
        ''' <remarks></remarks>
        Public PDMSearch_Activate As Boolean
        Public PDMSearch_ActivateName As String

        ''' <summary>
        ''' Search display and case flags, both False on a new instance.
        ''' </summary>
        Public PDMSearch_DisplayValues As Boolean
        Public PDMSearch_RespectCase As Boolean

        ''' <summary>
        ''' Group rights are fixed at construction except GroupID, which has a setter so it can be
        ''' filled after the group is looked up.
        ''' </summary>
        <Serializable()>
        Public Class PDMSearchGroupRights

            Private _stNameOfGroup As String
            Public ReadOnly Property NameOfGroup() As String
                Get
                    Return _stNameOfGroup
                End Get
            End Property

            Private _blSeePDMSearch As Boolean
            Public ReadOnly Property SeePDMSearch() As Boolean
                Get
                    Return _blSeePDMSearch
                End Get
            End Property

            Private _blSeePublicFavorites As Boolean
            Public ReadOnly Property SeePublicFavorites() As Boolean
                Get
                    Return _blSeePublicFavorites
                End Get
            End Property

            Private _blAddPublicSearch As Boolean
            Public ReadOnly Property AddPublicSearch() As Boolean
                Get
                    Return _blAddPublicSearch
                End Get
            End Property

            ''' <summary>
            ''' Stores the group name and the three rights as given. GroupID is not an argument, so
            ''' it starts at 0.
            ''' </summary>
            Public Sub New(ByVal stNameOfGroup As String, ByVal blSeePDMSearch As Boolean, ByVal blSeePublicFavorites As Boolean, ByVal blAddPublicSearch As Boolean)
                _stNameOfGroup = stNameOfGroup
                _blSeePDMSearch = blSeePDMSearch
                _blSeePublicFavorites = blSeePublicFavorites
                _blAddPublicSearch = blAddPublicSearch
            End Sub

            ''' <summary>The vault ID of the group NameOfGroup, set when the options are stored.</summary>
            Public Property GroupID As Integer

            ''' <summary>
            ''' Read-only view of GroupID. Both return the same number, and only GroupID can be
            ''' assigned.
            ''' </summary>
            Public ReadOnly Property ID As Integer
                Get
                    Return GroupID
                End Get
            End Property
        End Class
        ''' <summary>
        ''' One entry per group, but nothing here stops two entries with the same group name.
        ''' </summary>
        Public PDMSearch_GroupRights As List(Of PDMSearchGroupRights)

        Public PDMSearch_lstPreview As List(Of String)

        <Serializable()>
        Public Class PDMSearchFavorite

            ''' <summary>
            ''' Name, type, criteria and preview flag can all be replaced after construction through
            ''' their setters.
            ''' </summary>
            Private _NameSearch As String
            Public Property NameSearch As String
                Get
                    Return _NameSearch
                End Get
                Set(value As String)
                    _NameSearch = value
                End Set
            End Property


            Private _SearchID As Integer
            Public Property SearchID As String
                Get
                    Return _SearchID
                End Get
                Set(value As String)
                    _SearchID = value
                End Set
            End Property

            Private _SeachType As String
            Public Property SeachType As String
                Get
                    Return _SeachType
                End Get
                Set(value As String)
                    _SeachType = value
                End Set
            End Property

            Private _UserID As Integer
            Public Property UserID As String
                Get
                    Return _UserID
                End Get
                Set(value As String)
                    _UserID = value
                End Set
            End Property

            ''' <summary>
            ''' Defaults to False through its initializer, and the constructor then overwrites it
            ''' with its argument.
            ''' </summary>
            Private _blPreviewCrit As Boolean = False
            Public Property blPreviewCrit As Boolean
                Get
                    Return _blPreviewCrit
                End Get
                Set(value As Boolean)
                    _blPreviewCrit = value
                End Set
            End Property

            ''' <summary>
            ''' Holds the search levels by reference, so edits to the list passed in also show up
            ''' here.
            ''' </summary>
            Private _lstCritères As List(Of clPDMSearchLevels)
            Public Property lstCritères As List(Of clPDMSearchLevels)
                Get
                    Return _lstCritères
                End Get
                Set(value As List(Of clPDMSearchLevels))
                    _lstCritères = value
                End Set
            End Property

            ''' <summary>
            ''' SearchID arrives as an Integer but UserID arrives as text and is converted into the
            ''' Integer field, so UserID has to be numeric text; for example "42" is stored as 42.
            ''' </summary>
            Public Sub New(ByVal NameSearch As String, ByVal SeachType As String, ByVal lstCritères As List(Of clPDMSearchLevels), ByVal SearchID As Integer, ByVal UserID As String, ByVal blPreviewCrit As Boolean)
                _NameSearch = NameSearch
                _SeachType = SeachType
                _lstCritères = lstCritères
                _SearchID = SearchID
                _UserID = UserID
                _blPreviewCrit = blPreviewCrit
            End Sub


        End Class
        Public PDMSearch_lstFavorite As List(Of PDMSearchFavorite)

        ''' <summary>
        ''' One search level: a level label, a path, a mode and a list of criteria rows. There is no
        ''' explicit constructor, so each value starts at its default.
        ''' </summary>
        <Serializable()>
        Public Class clPDMSearchLevels

            Private _stNiveau As String
            Private _stPath As String
            Private _enMode As Type_SearchMode
            ''' <summary>
            ''' A list of lists, where each inner list of strings is one criteria row. Both levels
            ''' are Nothing until assigned.
            ''' </summary>
            Private _lstCriteres As List(Of List(Of String))

            Public Property lstCriteres As List(Of List(Of String))
                Get
                    Return _lstCriteres
                End Get
                Set(value As List(Of List(Of String)))
                    _lstCriteres = value
                End Set
            End Property

            Public Property stPath As String
                Get
                    Return _stPath
                End Get
                Set(value As String)
                    _stPath = value
                End Set
            End Property

            Public Property enMode As Type_SearchMode
                Get
                    Return _enMode
                End Get
                Set(value As Type_SearchMode)
                    _enMode = value
                End Set
            End Property

            Public Property stNiveau As String
                Get
                    Return _stNiveau
                End Get
                Set(value As String)
                    _stNiveau = value
                End Set
            End Property

        End Class

#End Region

#Region " Task My Advanced Bom "
        '----------------------------------------------------------------
        'My Advanced Bom
        '----------------------------------------------------------------
        Public AdvancedBOM_PDFFolder As String
        ''' <summary>
        ''' Sits between the PDF folder and name fields. Its default is False, while the folder and
        ''' name get template defaults from the constructor.
        ''' </summary>
        Public AdvancedBOM_blRecurcive As Boolean

        ''' <summary>
        ''' Defaults to the name template set by the constructor. The export folders below have no
        ''' default.
        ''' </summary>
        Public AdvancedBOM_PDFName As String
        Public AdvancedBOM_ExportDefautFolder As String
        Public AdvancedBOM_ExportDefautFolderPDF As String

        ''' <summary>
        ''' CSV settings in the task Advanced Bom
        ''' </summary>
        ''' <remarks></remarks>

        Public AdvancedBOM_SeparatorCSV As String
        ''' <summary>
        ''' Option Export Level
        ''' </summary>
        ''' <remarks></remarks>
        Public AdvancedBOM_ExportLevel As Boolean
        ''' <summary>
        ''' A second export-level flag beside AdvancedBOM_ExportLevel, and both start False.
        ''' </summary>
        Public AdvancedBOM_ExportLevelNumber As Boolean
#End Region

#Region " Task Doc Publication "
        '----------------------------------------------------------------
        'DOCUMENT PUBLICATON
        '
        'But de cette tâche est de réciéver un Epdm File ID et de générer les fichiers suivant demande
        '----------------------------------------------------------------
        Public DocPublication_Options As String
        Public DocPublication_ListFile As String
        ''' <summary>
        ''' Duplicate-check flag for the publication file list, which is itself kept as one string.
        ''' </summary>
        Public DocPublication_ListFileUsedVersionCheckDoublon As Boolean

        Public DocPublication_ListFileAddContextMenu As Boolean
        Public DocPublication_ListFileNameContextMenu As String
#End Region

#Region " Revision Table "
        ''' <summary>
        ''' Revision table options kept as a single string with no default.
        ''' </summary>
        Public RevisionTable_Options As String
#End Region

#Region " Task Rebuild "
        '----------------------------------------------------------------
        'PDMRebuild 
        '
        ' But est de vérifier les fichiers dans EPDM et de demander de les ouvrir.
        ' Puis de régénérer les fichiers de la liste
        '----------------------------------------------------------------

        Public PDMRebuild_Activate As Boolean
        ''' <summary>
        ''' SOLIDWORKS version text for rebuild, separate from General_VersionSWUsed.
        ''' </summary>
        Public PDMRebuild_VersionSWUsed As String
        Public PDMRebuild_ActivateName As String
        ''' <summary>
        ''' One rebuild entry. It records ids and names at construction and can link to a child
        ''' entry through ChildFile, forming a chain.
        ''' </summary>
        <Serializable()>
        Public Class EPMRebuildFileList
            Private _riedmFileID As String
            Private _riedmParentFolderID As String
            Private _childFile As EPMRebuildFileList
            Private _dtDate As String
            Private _stUserName As String
            Private _RefFileName As String
            Private _FileName As String
            Public Property NoCheckedState As Boolean


            ''' <summary>
            ''' Both attributes keep the library file object out of XML and binary serialization, so
            ''' it is Nothing after deserialization until LibFile is set again.
            ''' </summary>
            <Xml.Serialization.XmlIgnore>
            <NonSerialized()> Private edmLibFile As Talsaro.ePDMCore.Library.ePDMFile

            ''' <summary>
            ''' These status values are marked XmlIgnore, so they are left out of XML output and
            ''' have to be set again after each load.
            ''' </summary>
            <Xml.Serialization.XmlIgnore>
            Public Property IsLocked As Boolean

            <Xml.Serialization.XmlIgnore>
            Public Property IsOpenInSOLIDWORKS As Boolean

            <Xml.Serialization.XmlIgnore>
            Public Property ResultSave As Boolean

            <Xml.Serialization.XmlIgnore>
            Public Property InfoErrorWarn As String

            ''' <summary>
            ''' Ids are taken as strings. The entry's date is stamped at construction, not passed
            ''' in, so rebuilding an entry from its data gives a new date.
            ''' </summary>
            Public Sub New(ByVal _Name As String, ByVal v_riedmFileID As String, ByVal v_riedmParentFolderID As String, ByVal _stUser As String,
                           ByVal _stRefFileName As String)
                _riedmFileID = v_riedmFileID
                _riedmParentFolderID = v_riedmParentFolderID
                ' Local time as day-month-year then hours and minutes joined by a dot, with no
                ' seconds. Two entries made within the same minute share a stamp, and sorting
                ' these strings as text does not give time order because the day comes first.
                _dtDate = Now.ToString("dd-MM-yyyy HH.mm")
                _RefFileName = _stRefFileName
                _FileName = _Name
                _stUserName = _stUser


            End Sub 'New

            ''' <summary>
            ''' Setter and getter around the non-serialized field. A value assigned here is lost
            ''' when the entry goes through serialization.
            ''' </summary>
            Public Property LibFile As Talsaro.ePDMCore.Library.ePDMFile
                Set(value As Talsaro.ePDMCore.Library.ePDMFile)
                    edmLibFile = value
                End Set
                Get
                    Return edmLibFile
                End Get
            End Property

            Public ReadOnly Property name As String
                Get
                    Return _FileName
                End Get
            End Property

            Public ReadOnly Property PathNameRefFile As String
                Get
                    Return _RefFileName
                End Get
            End Property

            ''' <summary>
            ''' The ids are returned as the strings given at construction, and no conversion to
            ''' numbers is done here.
            ''' </summary>
            Public ReadOnly Property EpdmFileID As String
                Get
                    Return _riedmFileID
                End Get
            End Property

            Public ReadOnly Property ParentFolderID As String
                Get
                    Return _riedmParentFolderID
                End Get
            End Property

            Public ReadOnly Property DateToAdd As String
                Get
                    Return _dtDate
                End Get
            End Property

            Public ReadOnly Property UserToAdd As String
                Get
                    Return _stUserName
                End Get
            End Property

            ''' <summary>
            ''' A single child link, not a list. Each entry can reference one further entry, and
            ''' serializers that follow properties walk the whole chain.
            ''' </summary>
            Public Property ChildFile() As EPMRebuildFileList
                Get
                    Return _childFile
                End Get
                Set(ByVal value As EPMRebuildFileList)
                    _childFile = value
                End Set
            End Property

        End Class
        ''' <summary>
        ''' Rebuild entries, Nothing until assigned.
        ''' </summary>
        Public PDMRebuild_ListFile As List(Of EPMRebuildFileList)
        Public PDMRebuild_CheckAuto As Boolean
        Public PDMRebuild_CheckSelectFolder As Boolean
        ''' <summary>
        ''' Folders for automatic checking. They go with PDMRebuild_CheckAuto and
        ''' PDMRebuild_CheckSelectFolder, which both start False.
        ''' </summary>
        Public PDMRebuild_CheckAutoFolder As List(Of String)
        Public PDMRebuild_Comment As String

        ''' <summary>
        ''' The rebuild type is an Integer with no default, so an unset configuration reads 0.
        ''' </summary>
        Private _PDMRebuild_TypeRebuild As Integer
        Property PDMRebuild_TypeRebuild As Integer
            Get
                Return _PDMRebuild_TypeRebuild
            End Get
            Set(ByVal value As Integer)
                _PDMRebuild_TypeRebuild = value
            End Set
        End Property

        Private _PDMRebuild_ExtractDependencies As Boolean
        Public Property PDMRebuild_ExtractDependencies As Boolean
            Get
                Return _PDMRebuild_ExtractDependencies
            End Get
            Set(ByVal value As Boolean)
                _PDMRebuild_ExtractDependencies = value
            End Set
        End Property


        ''' <summary>
        ''' Flag and state list for ignored states. The list is Nothing until assigned, even if the
        ''' flag is set.
        ''' </summary>
        Public PDMRebuild_IgnoredState As Boolean
        Public PDMRebuild_IgnoredStateList As List(Of String)

        ''' <summary>
        ''' Rebuild replace-version flag, default False.
        ''' </summary>
        Public PDMRebuild_ReplaceVersion As Boolean

#End Region

#Region " Task Doc Printer "
        '----------------------------------------------------------------
        'PDM Doc Printer 
        '
        'Lancer l'impression d'un fichier.
        '----------------------------------------------------------------
        Public DocPrinter_Options As String
        ''' <summary>
        ''' Doc printer file list kept as one string, with its own context menu flag and name.
        ''' </summary>
        Public DocPrinter_ListFile As String
        Public DocPrinter_ListFileAddContextMenu As Boolean
        Public DocPrinter_ListFileNameContextMenu As String
#End Region

#Region " Task PDMVuewer "
        '----------------------------------------------------------------
        'PDM Viewer 
        '----------------------------------------------------------------

        Public Viewer_Activate As Boolean
        Public Viewer_ActivateName As String
        Public Viewer_ShowToolbar As Boolean
        Public Viewer_ShowAttribut As Boolean
        Public Viewer_ShowAttributConfigOrPerso As Boolean
        Public Viewer_ValueAttribut As List(Of String)
        ''' <summary>
        ''' Viewer single-instance flag. It is the only viewer option besides the activate flag that
        ''' starts False, apart from the config-or-custom choice.
        ''' </summary>
        Public Viewer_InstanceUnique As Boolean

#End Region

#Region " Task PDM Report "
        '----------------------------------------------------------------
        ' Create Report XL
        '----------------------------------------------------------------
        <Serializable()>
        Public Class clQuery
            ''' <summary>
            ''' The backing fields are public as well as the properties, so both paths read and
            ''' write the same storage.
            ''' </summary>
            Public _Name As String
            Public _lstParam As List(Of String)

            Public Property Name As String
                Set(value As String)
                    _Name = value
                End Set
                Get
                    Return _Name
                End Get
            End Property

            Public Property lstParam As List(Of String)
                Set(value As List(Of String))
                    _lstParam = value
                End Set
                Get
                    Return _lstParam
                End Get
            End Property

            ''' <summary>
            ''' Keeps the parameter list by reference, and Nothing is accepted.
            ''' </summary>
            Public Sub New(ByVal Name As String, ByVal lstParam As List(Of String))
                _Name = Name
                _lstParam = lstParam
            End Sub

            ''' <summary>
            ''' The empty constructor leaves Name and lstParam as Nothing and lets serializers such
            ''' as XmlSerializer create an instance before filling its properties.
            ''' </summary>
            Public Sub New()

            End Sub

        End Class

        <Serializable()>
        Public Class clPDMReportModels

            ''' <summary>
            ''' Public backing fields behind the matching properties, so code can change a model
            ''' through either path.
            ''' </summary>
            Public _ModelName As String
            Public _ModelPath As String
            Public _ModelPosition As String
            Public _ModelExportColExcel As Boolean
            Public _ModelOneFilePerQuery As Boolean

            Public Property ModelName As String
                Set(value As String)
                    _ModelName = value
                End Set
                Get
                    Return _ModelName
                End Get
            End Property

            Public Property ModelPath As String
                Set(value As String)
                    _ModelPath = value
                End Set
                Get
                    Return _ModelPath
                End Get
            End Property

            Public Property ModelPosition As String
                Set(value As String)
                    _ModelPosition = value
                End Set
                Get
                    Return _ModelPosition
                End Get
            End Property

            Public Property ModelExportColExcel As Boolean
                Set(value As Boolean)
                    _ModelExportColExcel = value
                End Set
                Get
                    Return _ModelExportColExcel
                End Get
            End Property

            Public Property ModelOneFilePerQuery As Boolean
                Set(value As Boolean)
                    _ModelOneFilePerQuery = value
                End Set
                Get
                    Return _ModelOneFilePerQuery
                End Get
            End Property

            ''' <summary>
            ''' There is no parameterless constructor, so this class can only be created with all
            ''' five values.
            ''' </summary>
            Public Sub New(ByVal ModelName As String, ByVal ModelPath As String, ByVal ModelPosition As String, ByVal ModelExportColExcel As Boolean, ByVal ModelOneFilePerQuery As Boolean)
                _ModelName = ModelName
                _ModelPath = ModelPath
                _ModelPosition = ModelPosition
                _ModelExportColExcel = ModelExportColExcel
                _ModelOneFilePerQuery = ModelOneFilePerQuery
            End Sub

        End Class

        <Serializable()>
        Public Class clRapport
            ''' <summary>
            ''' Report definition with a name, context menu text, permissions, model, queries and
            ''' command id.
            ''' </summary>
            Public _sName As String
            Public _sContextMenu As String
            ''' <summary>
            ''' Initialized to an empty list, but the full constructor overwrites it with the
            ''' argument, which may be Nothing. Only the empty constructor keeps the empty list.
            ''' </summary>
            Public _lstPermission As New List(Of String)
            Public _sModele As String
            Public _lstQuery As New List(Of clQuery)
            Public _CmdID As Integer


            Public Property sName As String
                Set(value As String)
                    _sName = value
                End Set
                Get
                    Return _sName
                End Get
            End Property

            Public Property sContextMenu As String
                Set(value As String)
                    _sContextMenu = value
                End Set
                Get
                    Return _sContextMenu
                End Get
            End Property

            Public Property lstPermission As List(Of String)
                Set(value As List(Of String))
                    _lstPermission = value
                End Set
                Get
                    Return _lstPermission
                End Get
            End Property

            Public Property sModele As String
                Set(value As String)
                    _sModele = value
                End Set
                Get
                    Return _sModele
                End Get
            End Property

            Public Property lstQuery As List(Of clQuery)
                Set(value As List(Of clQuery))
                    _lstQuery = value
                End Set
                Get
                    Return _lstQuery
                End Get
            End Property

            Public Property CmdID As Integer
                Set(value As Integer)
                    _CmdID = value
                End Set
                Get
                    Return _CmdID
                End Get
            End Property

            ''' <summary>
            ''' Every field is replaced by its argument, so the empty-list initializers have no
            ''' effect on this path.
            ''' </summary>
            Public Sub New(ByVal sName As String, ByVal sContextMenu As String, ByVal lstPermission As List(Of String), ByVal sModele As String, ByVal lstQuery As List(Of clQuery), ByVal CmdID As Integer)
                _sName = sName
                _sContextMenu = sContextMenu
                _lstPermission = lstPermission
                _sModele = sModele
                _lstQuery = lstQuery
                _CmdID = CmdID
            End Sub

            ''' <summary>
            ''' Leaves the initialized empty permission and query lists in place, with the other
            ''' values at their defaults.
            ''' </summary>
            Public Sub New()

            End Sub
        End Class

        <Serializable()>
        Public Class clTaskRapport
            ''' <summary>
            ''' The field initializers create empty permission and query lists, but the only
            ''' constructor replaces both with its arguments.
            ''' </summary>
            Public _sName As String
            Public _lstPermission As New List(Of String)
            Public _sType As String
            Public _sExcelModele As String
            Public _sPath As String
            Public _sFileName As String
            Public _lstQuery As New List(Of clQuery)

            Public Property sName As String
                Set(value As String)
                    _sName = value
                End Set
                Get
                    Return _sName
                End Get
            End Property

            Public Property lstPermission As List(Of String)
                Set(value As List(Of String))
                    _lstPermission = value
                End Set
                Get
                    Return _lstPermission
                End Get
            End Property

            Public Property sType As String
                Set(value As String)
                    _sType = value
                End Set
                Get
                    Return _sType
                End Get
            End Property

            Public Property sExcelModele As String
                Set(value As String)
                    _sExcelModele = value
                End Set
                Get
                    Return _sExcelModele
                End Get
            End Property

            Public Property sPath As String
                Set(value As String)
                    _sPath = value
                End Set
                Get
                    Return _sPath
                End Get
            End Property

            Public Property sFileName As String
                Set(value As String)
                    _sFileName = value
                End Set
                Get
                    Return _sFileName
                End Get
            End Property

            Public Property lstQuery As List(Of clQuery)
                Set(value As List(Of clQuery))
                    _lstQuery = value
                End Set
                Get
                    Return _lstQuery
                End Get
            End Property

            ''' <summary>
            ''' With no parameterless constructor, an instance needs all seven values, and a Nothing
            ''' list passed in is stored as Nothing.
            ''' </summary>
            Public Sub New(ByVal sName As String, ByVal lstPermission As List(Of String), ByVal sType As String, ByVal sExcelModele As String, ByVal sPath As String, ByVal sFileName As String, ByVal lstQuery As List(Of clQuery))
                _sName = sName
                _lstPermission = lstPermission
                _sType = sType
                _sExcelModele = sExcelModele
                _sPath = sPath
                _sFileName = sFileName
                _lstQuery = lstQuery
            End Sub

        End Class

        ''' <summary>
        ''' General report options kept as one string, separate from the report lists declared
        ''' earlier.
        ''' </summary>
        Public PDMReport_Options As String

#End Region

#Region " Task PDM Task Actions "
        '----------------------------------------------------------------
        'PDM Task 
        '----------------------------------------------------------------
        Public PDMTaskActions_Options As String
#End Region

#Region " Task Range Counter "
        ''' <summary>
        ''' Contains information of the range counter
        ''' </summary>
        ''' <remarks></remarks>

        Public RangeCounter_ActiveCreateRange As Boolean
        ''' <summary>
        ''' Each range-counter feature comes as a flag and a name pair: create, force and import,
        ''' followed by one access-options string.
        ''' </summary>
        Public RangeCounter_ActiveCreateRangeName As String
        Public RangeCounter_ForceCounter As Boolean
        Public RangeCounter_ForceCounterName As String
        Public RangeCounter_ActiveImportRange As Boolean
        Public RangeCounter_ActiveImportRangeName As String
        Public RangeCounter_AccessOptions As String
#End Region

#Region " Task Drag To PDM "
        '---
        'Tache Drag to PDM
        '---
        Public DragToPDM_ActivateContextMenu As Boolean
        Public DragToPDM_TextContextMenu As String
        Public DragToPDM_AutoStart As Boolean
        Public DragToPDM_Checkin As Boolean
        Public DragToPDM_CheckinOptions As String

        ''' <summary>
        ''' Rules text and column widths of the drag-to-PDM list. The widths start at 0 until
        ''' assigned.
        ''' </summary>
        Public DragToPDM_Rules As String
        Public DragToPDM_ColNameWidth As Integer
        Public DragToPDM_ColDescriptionWidth As Integer
        Public DragToPDM_ColPathWidth As Integer

        ''' <summary>
        ''' Declared in the drag-to-PDM region but named and used as a rebuild setting, the report
        ''' path for rebuild runs.
        ''' </summary>
        Public PDMRebuild_PathReport As String

#End Region

#Region " Doc Bundle enums "

        ''' <summary>
        ''' FilesAndDependencies is 0, so it is the value of any unset field of this type.
        ''' </summary>
        Public Enum enDocBundleTaskAnalyse
            FilesAndDependencies = 0
            FilesAndFolders = 1
            ' The mode 017's bundle task reads: only the top-level parts and assemblies.
            BomHead = 2
        End Enum

        ''' <summary>
        ''' Build is 0 and CreateAndBuild is 1. The constructor chooses CreateAndBuild as the
        ''' starting mode.
        ''' </summary>
        Public Enum enDocBundleTaskType
            Build = 0
            CreateAndBuild = 1
            ' The names 017's bundle task uses for the bundle it creates before building.
            analyse = CreateAndBuild
            ''' <summary>
            ''' Batch and analyse share the value 1 with CreateAndBuild, so any of the three names
            ''' stores the same value, and reading the value back as text may give any of them.
            ''' </summary>
            Batch = CreateAndBuild
        End Enum

#End Region

    End Class

#End Region

End Namespace
