Imports DocBundle.Core
Imports DocBundle.Models

Namespace View
    ''' <summary>
    ''' The values of the condition editor that IConditionsListView shows: the rule being edited and
    ''' the rows it starts from.
    ''' </summary>
    Public Interface IConditionsListViewModel
        Property AllDocumentType As Boolean
        Property Extensions As String
        Property WithProperties As Boolean
        Property PropertyName As String
        Property PropertyRule As PropertyRule
        Property PropertyValue As String
        Property InitConditions As List(Of ConditionModel)
        WriteOnly Property PropertiesRules As List(Of Tuple(Of PropertyRule, String))
        Property Identification As Integer
    End Interface
End Namespace
