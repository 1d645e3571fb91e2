' View contract for adding drawings. It carries the reference file id and its parent id, offers a
' section list and a selected SectionId, and reports a new section or new documents through events
' paired with AddedSection and AddedDocuments.
Imports DocBundle.Core

Namespace View
    Public Interface IAddDrawingsView
        Inherits IView

        Property EdmRefId() As Integer
        Property EdmRefParentId() As Integer

        Property Sections() As List(Of KeyValuePair(Of Integer, String))
        Property SectionId As Integer

        Event AddSectionCmd As Action(Of String)

        Event SectionAdded As Action

        Event AddParentReferencesCmd As Action

        Property AddedSection() As Section
        Property AddedDocuments() As List(Of Document)
        Event DocumentsAdded As Action
        Property Context() As Data.Context

    End Interface
End Namespace
