' View contract for editing one condition of a section. It covers a document-type filter by
' extensions, a configuration check, and an optional property test built from a name, a
' PropertyRule and a value. ValidateCmd hands the built Condition back.
Imports DocBundle.Core

Namespace View
    Public Interface IConditionView
        Inherits IView

        Property Id As Integer
        Property Condition() As Condition
        Property SectionId() As Integer

        Property AllDocumentType() As Boolean
        Property OnlyExtensions() As Boolean
        Property Extensions() As String

        Property CheckInConfig() As Boolean
        Property WithProperties() As Boolean

        Property PropertyName() As String
        Property PropertyRule() As PropertyRule
        Property PropertyValue() As String

        Property AdvancedAddSettingsId() As Integer

        Property Sections() As List(Of KeyValuePair(Of Integer, String))
        ''' <summary>
        ''' Write-only: the presenter supplies the rule choices, each a PropertyRule paired with a
        ''' string.
        ''' </summary>
        WriteOnly Property PropertiesRules() As List(Of Tuple(Of PropertyRule, String))

        Event ValidateCmd As Action(Of Condition)

        Event AddSectionCmd As Action(Of String)
        Event SectionAdded As Action

        ''' <summary>
        ''' For unit tests only
        ''' </summary>
        Event ValidateStartCmd As Action

    End Interface
End Namespace
