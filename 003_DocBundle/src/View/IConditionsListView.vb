' Combines the conditions model, a list view of ConditionModel items, and the apply/cancel and
' vault view contracts, and adds error display for the extensions, property name and property
' value fields.
Imports DocBundle.Core
Imports DocBundle.Models
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views

Namespace View
    Public Interface IConditionsListView
        Inherits IConditionsListViewModel
        Inherits IListViewView(Of ConditionModel)
        Inherits IApplyCancelView
        Inherits IEdmView

        Sub ShowErrorForExtensions(errorMsg As String)
        Sub ShowErrorForPropertyName(errorMsg As String)
        Sub ShowErrorForPropertyValue(errorMsg As String)

    End Interface
End Namespace
