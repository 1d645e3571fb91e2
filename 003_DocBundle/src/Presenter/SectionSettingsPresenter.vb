' Presents the settings of one section. It shows the stored settings for the view's section id, or
' defaults when there are none. On validation it writes the view into the context and, when
' auto-grouping is on, asks the service to check it.
Namespace Presenter
    Public Class SectionSettingsPresenter
        Inherits Presenter(Of View.ISectionSettingsView, Services.SectionSettingsService)

        Private _DOnValidateCmd As Action

        Public Sub New(view As View.ISectionSettingsView)
            MyBase.New(view)
            _Service.LoadView(_View.SectionId)
            Dim sectionsettings = _Service.GetBySectionId(_View.SectionId)
            ' When the section has no stored settings, defaults with this section id are built and
            ' shown; they are not added to the service here.
            If sectionsettings Is Nothing Then
                sectionsettings = New Core.SectionSettings With {.SectionId = _View.SectionId,
                .FileName = "|I#name|", .Location = "|I#absolutedirectory|\PDF"}
            End If
            _Service.UpdateViewFromContext(sectionsettings)
        End Sub

        Public Overrides Sub DefineDelegates()
            _DOnValidateCmd = AddressOf OnValidateCmd
        End Sub

        Public Overrides Sub AddViewHandlers()
            AddHandler _View.ValidateCmd, _DOnValidateCmd
        End Sub

        Public Overrides Sub RemoveViewHandlers()
            RemoveHandler _View.ValidateCmd, _DOnValidateCmd
        End Sub

        Private Sub OnValidateCmd()
            _View.Id = _Service.UpdateContextFromView()
            ' The auto-grouping check runs only after the view has been written to the context.
            If _View.AutoGrouping Then
                _Service.CheckAutoGroupingIsPossible()
            End If
        End Sub
    End Class
End Namespace
