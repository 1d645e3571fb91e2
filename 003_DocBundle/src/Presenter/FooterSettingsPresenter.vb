' Edits the footer settings for a parent view. The view is filled from the parent's FooterSetting,
' or from the shared default when the parent has none. Apply writes the view into the service
' context, hands the first footer setting in the context back to the parent and closes, while
' Cancel closes without changes.
Imports DocBundle.Core
Imports DocBundle.Services
Imports DocBundle.View

Namespace Presenter
Public Class FooterSettingsPresenter
    Inherits Presenter(Of IFooterSettingsView, FooterSettingsService)

    Public Sub New(view As IFooterSettingsView, Optional forceLoadContext As Boolean = False)
        MyBase.New(view, forceLoadContext)
        Dim aDefFooterStg = _View.ParentView.FooterSetting
        If aDefFooterStg Is Nothing Then
            aDefFooterStg = _Shared.DefaultFooterSetting
        End If

        _Service.UpdateViewFromContext(aDefFooterStg)
    End Sub

    Public Overrides Sub DefineDelegates()

    End Sub

    Public Overrides Sub AddViewHandlers()
        AddHandler _View.Cancel, AddressOf OnCancel
        AddHandler _View.Apply, AddressOf OnApply
    End Sub

    Private Sub OnCancel(sender As Object, e As EventArgs)
        _View.CloseView()
    End Sub

    Public Overrides Sub RemoveViewHandlers()

    End Sub

    Private Sub OnApply(sender As Object, e As EventArgs)
        _Service.UpdateContextFromView()
        _View.ParentView.FooterSetting = _Service.Context.Data.FooterSettings(0)
        _View.CloseView()
    End Sub
End Class
End Namespace
