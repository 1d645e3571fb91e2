''' <summary>
''' Collects the options of an extraction run in one serializable object: chosen folders and files,
''' the execution, extension, extraction and configuration modes, column names, Excel template and
''' destination, and an optional extension filter. The lists are created with the object, so they
''' start empty rather than Nothing.
''' </summary>
<Serializable>
Public Class clSettingsExtract

    Public Property AxFolders As New List(Of clDeclare.AxFolder)

    Public Property TypeExecution As clDeclare.ExecutionType
    Public Property TypeExtension As clDeclare.ExtensionType
    Public Property ColumnName As String

    Public Property TypeExtraction As clDeclare.ExtractionType
    Public Property ColumnLevel As String
    Public Property ColumnConfigName As String
    Public Property ProcessConfigName As String
    Public Property blExtractAllAuto As Boolean

    Public Property TemplateExcelExtract As String
    Public Property DestPathExcelExtract As String

    Public Property TypeConfig As clDeclare.ConfigurationType

    Public Property blStoppedProcess As Boolean

    Public Property lstFilesExtracted As New List(Of String)

    Public Property blOnlyExt As Boolean
    Public Property OnlyExtList As New List(Of String)


End Class
