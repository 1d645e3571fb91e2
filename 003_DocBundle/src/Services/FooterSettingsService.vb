' Connects footer settings entities to their view and keeps the view passed in.
Namespace Services

    Public Class FooterSettingsService
        Inherits Service(Of Core.FooterSettings, View.IFooterSettingsView)


        Sub New()
        End Sub

        Sub New(ByVal view As View.IFooterSettingsView)
            _View = view
        End Sub

    End Class

End Namespace
