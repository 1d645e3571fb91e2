' Presents a single condition editor. The constructor loads the view data, fills the view from its
' existing condition, or from a fresh Condition covering all document types and tied to the view's
' AdvancedAddSettingsId when there is none. Section additions and start validation are forwarded
' to ConditionService.
Imports DocBundle.Core
Imports DocBundle.Services
Imports DocBundle.View
Namespace Presenter
Public Class ConditionPresenter
    Inherits Presenter(Of IConditionView, ConditionService)

    Private _dOnAddSectionCmd As Action(Of String)

    Private _dOnValidateStartCmd As Action
    Public Sub New(view As IConditionView)
        MyBase.New(view)
        _Service.LoadView()
        ' If() keeps an existing condition, so editing reuses it while a new one starts with
        ' AllDocumentType set to true.
        view.Condition = If(view.Condition, New Condition() With {.AllDocumentType = True, .AdvancedAddSettingsId = _View.AdvancedAddSettingsId})
        _Service.UpdateViewFromContext(view.Condition)
    End Sub

    Public Overrides Sub DefineDelegates()
        _dOnAddSectionCmd = New Action(Of String)(AddressOf OnAddSectionCmd)
        _dOnValidateStartCmd = New Action(AddressOf OnValidateStartCmd)
    End Sub

    Public Overrides Sub AddViewHandlers()
        AddHandler _View.AddSectionCmd, _dOnAddSectionCmd
        AddHandler _View.ValidateStartCmd, _dOnValidateStartCmd
    End Sub

    Public Overrides Sub RemoveViewHandlers()
        RemoveHandler _View.AddSectionCmd, _dOnAddSectionCmd
        RemoveHandler _View.ValidateStartCmd, _dOnValidateStartCmd
    End Sub

    Private Sub OnAddSectionCmd(sectionName As String)
        _Service.AddSection(sectionName)
    End Sub

    Private Sub OnValidateStartCmd()
        _Service.UpdateViewConditionFromView()
    End Sub
End Class
End Namespace
