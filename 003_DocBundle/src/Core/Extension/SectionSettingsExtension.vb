' Resolves a SectionSettings record to its Section through SectionId in context.Data.Sections, and
' through that section to its bundle's Settings.
Imports System.Runtime.CompilerServices
Imports DocBundle.Data

Namespace Core.Extension

    Public Module SectionSettingsExtension
        <Extension()>
        Public Function GetSection(sectionSettings As SectionSettings, context As Context) As Section
            Return context.Data.Sections.FirstOrDefault(Function(section) section.Id = sectionSettings.SectionId)
        End Function

        <Extension()>
        Public Function GetBundleSettings(sectionSettings As SectionSettings, context As Context) As Settings
            ' Chained through GetSection, so it needs the owning section to be present in the
            ' context.
            Return sectionSettings.GetSection(context).GetBundleSettings(context)
        End Function
    End Module
End Namespace
