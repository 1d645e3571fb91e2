''' <summary>
''' Groups the program's shared data types as nested classes and enums under one container class.
''' FolderEPDM, AxFolder and FolderAndLevel describe folders and the files chosen in them.
''' stPairValues, HeaderAndValue and FileAndRevision carry values alongside vault file and folder
''' interfaces. The enums and option classes choose how extraction and import runs behave.
''' </summary>
Public Class clDeclare

    <Serializable>
    Public Class FolderEPDM
        Public cFolderWindows As String
        Public cFolderEPDMID As Integer
        Public cFolderEPDMParentID As Integer
        Public cFolderChilds As New List(Of FolderEPDM)
        Public isFile As Boolean
        Public PathFile As String
    End Class
    <Serializable>
    Public Class AxFolder
        Public cFolderID As Integer
        Public cFilesID As New List(Of Integer)
        Public Sub New(ByVal oFolderID As Integer)
            cFolderID = oFolderID
        End Sub
    End Class

    <Serializable>
    Public Enum ModificationType
        eAPI
        eSQL
    End Enum

    <Serializable>
    Public Enum ConfigurationType
        eAllConfig
        eDefinedConfig
        eFoundInSearch
        ''' <summary>
        ''' eCurrent is an alias with the same value as eAllConfig, so the two compare equal and
        ''' cannot be told apart in a Select Case.
        ''' </summary>
        eCurrent = eAllConfig
    End Enum

    <Serializable>
    Public Enum SearchFromType
        eExcel
        eVault
    End Enum

    <Serializable>
    Public Enum CreationFolder
        eNoCreation
        eCreateFolder
        eCreateFolderByTemplate
    End Enum

    Public Enum ExtractionType
        eFiles
        eFolders
        ''' <summary>
        ''' eAllFiles likewise shares the value of eFiles.
        ''' </summary>
        eAllFiles = eFiles
    End Enum

    <Serializable>
    Public Enum ExecutionType
        eCopie
        eArchive
        eFillcard
        eExctractVars
    End Enum

    <Serializable>
    Public Enum ExtensionType
        eWithoutExt
        eWithExt
        eFullPath
        eVarOfFile

    End Enum

    Public Enum CopyType
        eExplorer
        eFile
    End Enum

    Public Class FolderAndLevel
        Public edmFolder As EPDM.Interop.epdm.IEdmFolder5
        Public iLevel As Integer

        Public Sub New(ByVal oFolder As EPDM.Interop.epdm.IEdmFolder5, ByVal iLev As Integer)
            edmFolder = oFolder
            iLevel = iLev
        End Sub

    End Class

    ''' <summary>
    ''' Gathers one entry's key and values, its configuration, template, revision, permission and
    ''' folder template text, the resolved file and folder, and the outcome in ErrorProcess and
    ''' Comment; PropertiesValues has no initializer and stays Nothing until assigned.
    ''' </summary>
    Public Class stPairValues
        Public Key As String
        Public PropertiesValues As List(Of String)
        Public stConfiguration As String
        Public stTemplate As String
        Public stNewRevision As String
        Public stPermission As String
        Public stFolderTemplate As String
        Public Property edmFileToProcess As EPDM.Interop.epdm.IEdmFile5
        Public Property edmFolderFile As EPDM.Interop.epdm.IEdmFolder5
        Public Property Comment As String
        Public Property ErrorProcess As Boolean
        Public Property ligne As Integer
    End Class

    Public Class HeaderAndValue
        ''' <summary>
        ''' These are read-only auto-properties, so only the constructor can set them, through their
        ''' backing fields _Header, _Value and _Config.
        ''' </summary>
        Public ReadOnly Property Header As String
        Public ReadOnly Property Value As String
        Public ReadOnly Property Config As String

        Public Sub New(v_Header As String, v_Value As String, v_Config As String)
            _Header = v_Header
            _Value = v_Value
            _Config = v_Config
        End Sub
    End Class


    <Serializable>
    Public Enum CheckinType
        eSameState
        eNotCheckIn
        eCheckIn
    End Enum
    <Serializable>
    Public Class clCheckInOptions
        Public sNbrLignes As Integer
        Public enCkeckInType As CheckinType
        Public sComment As String
        Public ReplaceCheckin As Boolean

    End Class

    <Serializable>
    Public Class clTemplates
        Public sExt As String
        Public sPath As String
        Public sName As String

    End Class

    <Serializable>
    Public Class FilesTemplatesOptions

        Public sColName As String
        Public lstModels As New List(Of clTemplates)

    End Class

    Public Class FileAndRevision
        Public ReadOnly Property ePDMFile As EPDM.Interop.epdm.IEdmFile5
        Public ReadOnly Property Revision As String
        Public ReadOnly Property FolderID As Integer
        Public ReadOnly Property FolderPath As String

        ''' <summary>
        ''' Here the read-only properties are set by name instead, which VB allows only inside the
        ''' constructor.
        ''' </summary>
        Public Sub New(v_ePDMFile As EPDM.Interop.epdm.IEdmFile5, v_ssRevision As String, v_ssFolderID As Integer, v_ssFolderPath As String)
            ePDMFile = v_ePDMFile
            Revision = v_ssRevision
            FolderID = v_ssFolderID
            FolderPath = v_ssFolderPath
        End Sub

    End Class

End Class
