' Defines the serializable settings for PDM reports: preview and model lists, CSV export options,
' the reports a user can launch with their queries and permissions, and one task report.
' PDMReportConfigurationManagement wraps a PDMReportConfigData, or a subclass, inside a
' LoadSaveConverter, so the whole tree is handled as one object. Each nested class keeps public
' backing fields next to matching properties, and both routes read and write the same value. Lists
' are created inline, so a new object starts with empty lists, but the full constructors replace
' them with whatever the caller passes, Nothing included.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.myPDMtools.TaskConfigData

Namespace PDMReport
    ''' <summary>
    ''' T must be PDMReportConfigData or a subclass with a public parameterless constructor, which
    ''' the New constraint guarantees so that Activator.CreateInstance can build it.
    ''' </summary>
    <Serializable()>
    Public Class PDMReportConfigurationManagement(Of T As {PDMReportConfigData, New})
        Inherits LoadSaveConverter(Of T)

        Public Sub New()
            ' Starts with a fresh, empty configuration of the concrete type T, stored in the
            ' _cdConfiguration field inherited from LoadSaveConverter, so Configuration is not
            ' Nothing right after construction.
            _cdConfiguration = Activator.CreateInstance(Of T)()
        End Sub
        ''' <summary>
        ''' Typed as the base class, so the setter accepts any PDMReportConfigData, not only T, and
        ''' the getter returns it without a cast to T.
        ''' </summary>
        Public Property Configuration() As PDMReportConfigData
            Get
                Return _cdConfiguration
            End Get
            Set(ByVal Value As PDMReportConfigData)
                _cdConfiguration = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Marked Serializable, like the nested classes defined here, because runtime serialization
    ''' needs each type reached from this object to carry the attribute.
    ''' </summary>
    <Serializable()>
    Public Class PDMReportConfigData
        ''' <summary>
        ''' Created inline so a newly built configuration has empty lists rather than Nothing.
        ''' </summary>
        Public PDMReport_lstPreview As New List(Of String)
        Public PDMReport_lstModel As New List(Of clPDMReportModels)
        ''' <summary>
        ''' Not initialized, so it stays Nothing until a separator is assigned.
        ''' </summary>
        Public PDMReport_SeparatorCSV As String
        Public PDMReport_ExportColCSV As Boolean

        Public PDMReport_lstRapports As New List(Of clRapport)

        <Serializable()>
        Public Class clQuery
            Public _Name As String
            Public _lstParam As List(Of String)
            Public _lstBomBadStatus As List(Of PDMCheckBomBadStatus)
            Public _lstVerifyNames As List(Of PDMCheckNamesFiles)

            Property Name As String
                Get
                    Return _Name
                End Get
                Set(value As String)
                    _Name = value
                End Set
            End Property
            Property lstParam As List(Of String)
                Get
                    Return _lstParam
                End Get
                Set(value As List(Of String))
                    _lstParam = value
                End Set
            End Property

            Sub New(Name As String, lstParam As List(Of String), lstBomBadStatus As List(Of PDMCheckBomBadStatus), lstVerifyNames As List(Of PDMCheckNamesFiles))
                _Name = Name
                _lstParam = lstParam
                _lstBomBadStatus = lstBomBadStatus
                _lstVerifyNames = lstVerifyNames
            End Sub
            ''' <summary>
            ''' Short form for queries without check results: both check lists are set to Nothing,
            ''' so code that reads them must test for Nothing first.
            ''' </summary>
            Sub New(Name As String, lstParam As List(Of String) )
                _Name = Name
                _lstParam = lstParam
                _lstBomBadStatus = Nothing
                _lstVerifyNames = Nothing
            End Sub
        End Class
        <Serializable()>
        Public Class clPDMReportModels
            Public _ModelName As String
            Public _ModelPath As String
            Public _ModelPosition As String
            Public _ModelExportColExcel As Boolean
            Public _ModelOneFilePerQuery As Boolean

            Property ModelName As String
                Get
                    Return _ModelName
                End Get
                Set(value As String)
                    _ModelName = value
                End Set
            End Property
            Property ModelPath As String
                Get
                    Return _ModelPath
                End Get
                Set(value As String)
                    _ModelPath = value
                End Set
            End Property
            Property ModelPosition As String
                Get
                    Return _ModelPosition
                End Get
                Set(value As String)
                    _ModelPosition = value
                End Set
            End Property
            Property ModelExportColExcel As Boolean
                Get
                    Return _ModelExportColExcel
                End Get
                Set(value As Boolean)
                    _ModelExportColExcel = value
                End Set
            End Property
            Property ModelOneFilePerQuery As Boolean
                Get
                    Return _ModelOneFilePerQuery
                End Get
                Set(value As Boolean)
                    _ModelOneFilePerQuery = value
                End Set
            End Property

            Sub New(ModelName As String, ModelPath As String, ModelPosition As String, ModelExportColExcel As Boolean, ModelOneFilePerQuery As Boolean)
                _ModelName = ModelName
                _ModelPath = ModelPath
                _ModelPosition = ModelPosition
                _ModelExportColExcel = ModelExportColExcel
                _ModelOneFilePerQuery = ModelOneFilePerQuery
            End Sub

        End Class
        <Serializable()>
        Public Class clRapport
            Public _sName As String
            Public _sContextMenu As String
            Public _lstPermission As New List(Of String)
            Public _sModele As String
            Public _lstQuery As New List(Of clQuery)
            Public _CmdID As Integer

            Property sName As String  ' Nom du rapport
                Get
                    Return _sName
                End Get
                Set(value As String)
                    _sName = value
                End Set
            End Property
            Property sContextMenu As String 'Menu contextuel
                Get
                    Return _sContextMenu
                End Get
                Set(value As String)
                    _sContextMenu = value
                End Set
            End Property

            Property lstPermission As List(Of String) 'Permission lié au rapport
                Get
                    Return _lstPermission
                End Get
                Set(value As List(Of String))
                    _lstPermission = value
                End Set
            End Property
            Property sModele As String 'Modèle de données associé
                Get
                    Return _sModele
                End Get
                Set(value As String)
                    _sModele = value
                End Set
            End Property
            Property lstQuery As List(Of clQuery) 'List des requeêtes
                Get
                    Return _lstQuery
                End Get
                Set(value As List(Of clQuery))
                    _lstQuery = value
                End Set
            End Property
            Property CmdID As Integer
                Get
                    Return _CmdID
                End Get
                Set(value As Integer)
                    _CmdID = value
                End Set
            End Property
            ''' <summary>
            ''' Replaces the inline empty lists with the given ones, so passing Nothing for
            ''' lstPermission or lstQuery leaves those properties Nothing.
            ''' </summary>
            Sub New(sName As String, sContextMenu As String, lstPermission As List(Of String), sModele As String, lstQuery As List(Of clQuery), CmdID As Integer)

                _sName = sName
                _sContextMenu = sContextMenu
                _lstPermission = lstPermission
                _sModele = sModele
                _lstQuery = lstQuery
                _CmdID = CmdID
            End Sub
            ''' <summary>
            ''' Keeps the inline empty lists and default values, giving an empty report whose lists
            ''' can be filled directly.
            ''' </summary>
            Sub New()

            End Sub
        End Class
        <Serializable()>
        Public Class clTaskRapport
            Public _sName As String
            Public _lstPermission As New List(Of String)
            Public _enType As enType
            Public _enHistoryMode As enHistoryMode
            Public _sExcelModele As String
            Public _sPath As String
            Public _sFileName As String
            Public _lstQuery As New List(Of clQuery)
            Public _NbrToKeep As Integer

            Property sName As String  ' Nom du rapport
                Get
                    Return _sName
                End Get
                Set(value As String)
                    _sName = value
                End Set
            End Property
            Property lstPermission As List(Of String) 'Permission lié au rapport
                Get
                    Return _lstPermission
                End Get
                Set(value As List(Of String))
                    _lstPermission = value
                End Set
            End Property
            ''' <summary>
            ''' Exposes _enType under the name sType.
            ''' </summary>
            Property sType As enType
                Get
                    Return _enType
                End Get
                Set(value As enType)
                    _enType = value
                End Set
            End Property
            Property enHistoryMode As enHistoryMode
                Get
                    Return _enHistoryMode
                End Get
                Set(value As enHistoryMode)
                    _enHistoryMode = value
                End Set
            End Property
            Property sExcelModele As String
                Get
                    Return _sExcelModele
                End Get
                Set(value As String)
                    _sExcelModele = value
                End Set
            End Property
            Property sPath As String
                Get
                    Return _sPath
                End Get
                Set(value As String)
                    _sPath = value
                End Set
            End Property
            Property sFileName As String
                Get
                    Return _sFileName
                End Get
                Set(value As String)
                    _sFileName = value
                End Set
            End Property
            Property NbrToKeep As Integer
                Get
                    Return _NbrToKeep
                End Get
                Set(value As Integer)
                    _NbrToKeep = value
                End Set
            End Property
            Property lstQuery As List(Of clQuery)
                Get
                    Return _lstQuery
                End Get
                Set(value As List(Of clQuery))
                    _lstQuery = value
                End Set
            End Property

            ''' <summary>
            ''' Does not set _enHistoryMode or _NbrToKeep, so they keep their zero defaults until
            ''' assigned through enHistoryMode and NbrToKeep.
            ''' </summary>
            Sub New(sName As String,
                    lstPermission As List(Of String),
                    enType As enType,
                    sExcelModele As String,
                    sPath As String,
                    sFileName As String,
                    lstQuery As List(Of clQuery))
                _sName = sName
                _lstPermission = lstPermission
                _enType = enType
                _sExcelModele = sExcelModele
                _sPath = sPath
                _sFileName = sFileName
                _lstQuery = lstQuery
            End Sub
            ''' <summary>
            ''' Keeps the inline empty lists, and every other field stays at its default.
            ''' </summary>
            Sub New()

            End Sub

        End Class
        ''' <summary>
        ''' The single task report of this configuration; it is not created inline, so it is Nothing
        ''' until assigned.
        ''' </summary>
        Public TaskPDMReport As clTaskRapport

    End Class


End Namespace
