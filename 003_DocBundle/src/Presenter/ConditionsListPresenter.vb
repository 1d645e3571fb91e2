' Runs the conditions list as a CRUD list view over ConditionModel items taken from the view's
' InitConditions. It supplies translated column headers and the delete confirmation text, offers
' every PropertyRule value with its display name, and resets to all document types when nothing is
' selected. ValidateView checks the edit fields and shows or clears one error per field.
Imports DocBundle.Core
Imports DocBundle.Models
Imports DocBundle.Services
Imports DocBundle.View
Imports myPDMStandard2013.PDMMessage.Common.MVP.Presenters

Namespace Presenter
Public Class ConditionsListPresenter
    Inherits CrudListViewPresenter(Of ConditionModel, IConditionsListView)

    Public Sub New(view As IConditionsListView)
        MyBase.New(view)
    End Sub

    Protected Overrides Sub InitViewStart()
        MyBase.InitViewStart()
        Dim condSvc As New ConditionService
        ' Each enum value is paired with its name from ConditionService, giving the view a (rule,
        ' label) list in enum value order.
        _View.PropertiesRules = [Enum].GetValues(GetType(PropertyRule)).OfType(Of PropertyRule)() _
            .Select(Function(propertyRule) New Tuple(Of PropertyRule, String)(propertyRule, CStr(condSvc.GetPropertyRuleName(propertyRule)))).ToList()
    End Sub

    Protected Overrides Function LoadListViewColumns() As List(Of String)
        Return New List(Of String) From {_Shared.Standard.mcmyCAD.Traduction2("ConditionFrm.ConditionsListView.0.Text", "", "", "", "", "", ""), _
                _Shared.Standard.mcmyCAD.Traduction2("ConditionFrm.ConditionsListView.1.Text", "", "", "", "", "", ""), _
                _Shared.Standard.mcmyCAD.Traduction2("ConditionFrm.ConditionsListView.2.Text", "", "", "", "", "", ""), _
                _Shared.Standard.mcmyCAD.Traduction2("ConditionFrm.ConditionsListView.3.Text", "", "", "", "", "", "")}
    End Function

    Protected Overrides Function GetDeleteListViewItemsConfirmMsg(items As List(Of ConditionModel)) As String
        Return _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg131", "", "", "", "", "", "")
    End Function

    Protected Overrides Function LoadListViewItemsFromContext() As List(Of ConditionModel)
        Return _View.InitConditions
    End Function

    Public Overrides Sub ApplyItems(items As List(Of ConditionModel))
    End Sub

    Protected Overrides Sub OnNoSelectionInListView()
        MyBase.OnNoSelectionInListView()

        _View.AllDocumentType = True
    End Sub

    ''' <summary>
    ''' Each field is checked independently so every error shows at once, and passing fields get an
    ''' empty message to clear an earlier error. Extensions are required unless AllDocumentType is
    ''' set, while property name and value are required only when WithProperties is set. Example:
    ''' with WithProperties on, the name filled in and the value blank, the result is False and only
    ''' the value error is shown.
    ''' </summary>
    Protected Overrides Function ValidateView() As Boolean
        Dim isError As Boolean = False

        If (Not _View.AllDocumentType AndAlso String.IsNullOrWhiteSpace(_View.Extensions)) Then
            _View.ShowErrorForExtensions(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg132", "", "", "", "", "", ""))
            isError = True
        Else
            _View.ShowErrorForExtensions("")
        End If

        If (_View.WithProperties AndAlso String.IsNullOrWhiteSpace(_View.PropertyName)) Then
            _View.ShowErrorForPropertyName(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg133", "", "", "", "", "", ""))
            isError = True
        Else
            _View.ShowErrorForPropertyName("")
        End If

        If (_View.WithProperties AndAlso String.IsNullOrWhiteSpace(_View.PropertyValue)) Then
            _View.ShowErrorForPropertyValue(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg134", "", "", "", "", "", ""))
            isError = True
        Else
            _View.ShowErrorForPropertyValue("")
        End If

        Return Not isError
    End Function
End Class
End Namespace
