' Contract for a view that edits one section's settings: how files are obtained, output name and
' location, an export format picked from a list, PDF merging and grouping by attribute.
Imports DocBundle.Core

Namespace View
    Public Interface ISectionSettingsView
        Inherits IView

        Property Id As Integer
        Property ObtainFilesMode As ObtainFilesMode
        Property FileName As String
        Property Location As String
        Property ExportFormats As List(Of FileExtension)
        Property ExportFormat As FileExtension
        Property MergePdfs As Boolean
        Property SectionId As Integer

        Event ValidateCmd As Action
        Event ValidateCmdEnded As Action

        ''' <summary>
        ''' Write-only, so the view can be told to show or hide it but never asked for it.
        ''' </summary>
        WriteOnly Property ShowSldworkPart As Boolean
        Property BundleCreationType As BundleCreationType

        Sub EnableSaving(enable As Boolean)

        Property AutoGrouping As Boolean
        Property GroupingAttribute As String


    End Interface
End Namespace
