''' <summary>
''' Collects the options of an import run in one serializable object: the Excel file and sheet,
''' switches for permissions, empty cells, revisions and file creation, whether changes go through
''' the API or SQL, the column names the run reads, template and check-in options, and lists filled
''' during the run.
''' </summary>
<Serializable>
Public Class clSettingsImport

    Public Property ExcelTemplatePath As String
    Public Property SheetName As String

    ' Options '
    Public Property _sbApplyPermission As Boolean
    Public Property _sbIgnoreEmptyCells As Boolean
    Public Property _sbUpdateRev As Boolean
    Public Property _sbCreateFiles As Boolean
    Public Property exModificationType As clDeclare.ModificationType
    Public Property TypeExecution As clDeclare.ExecutionType
    Public Property OptionFolder As clDeclare.CreationFolder
    Public Property TypeSearchFrom As clDeclare.SearchFromType
    Public Property TypeExtension As clDeclare.ExtensionType
    Public Property TypeConfiguration As clDeclare.ConfigurationType
    Public Property AxFolders As New List(Of clDeclare.AxFolder)
    ''' <summary>
    ''' ConnectionSQL starts as String.Empty rather than Nothing.
    ''' </summary>
    Public Property ConnectionSQL As String = String.Empty
    Public Property sUserSQL As String
    Public Property sPasswordSQL As String

    ' Column names ! '
    Public Property ColumnName As String
    Public Property ColumnConfigName As String
    Public Property VarName As String
    Public Property ColumnRevName As String
    Public Property ColumnPermission As String
    Public Property stColumnFolderTemplate As String
    Public Property MajeurComponentRevision As String
    Public Property RevisionName As String

    ''' <summary>
    ''' clOptTemplates and clOptCheckIn have no initializer and stay Nothing until assigned, unlike
    ''' the list properties, which start empty.
    ''' </summary>
    Public Property clOptTemplates As clDeclare.FilesTemplatesOptions

    Public Property clOptCheckIn As clDeclare.clCheckInOptions

    Public Property blStoppedProcess As Boolean

    Public Property lstFilesUpdate As New List(Of String)

    Public Property lstFolders As New List(Of String)
    Public Property lstFilesRevision As New List(Of String)

    Public Property lstColNameDate As New List(Of String)

End Class
