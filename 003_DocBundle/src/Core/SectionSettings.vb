' Serializable per-section options covering how files are obtained, the output name, location and
' format, PDF merging and attribute-based grouping.
Namespace Core
<Serializable()>
Public Class SectionSettings
    Inherits Entity

#Region " Properties "

    Public Property ObtainFilesMode As ObtainFilesMode
    Public Property FileName As String
    Public Property Location As String
    Public Property ExportFormat As FileExtension
    Public Property MergePdfs As Boolean
    Public Property SectionId As Integer
    Public Property AutoGrouping As Boolean
    Public Property GroupingAttribute As String

#End Region

End Class
End Namespace
