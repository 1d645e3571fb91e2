' View contract for footer settings: dialing position, double dialing and date display with its
' format. Changes are confirmed or dropped through the Apply and Cancel events, and ParentView
' links back to the settings view.
Imports DocBundle.Core

Namespace View
    Public Interface IFooterSettingsView
        Inherits IView

        Property Id As Integer

        Property Dialing As Dialing
        Property EnableDoubleDialing As Boolean
        Property EnableDate As Boolean
        Property FormatDate As String

        Event Apply As EventHandler
        Event Cancel As EventHandler

        Sub CloseView()
        Property ParentView As ISettingsView

    End Interface
End Namespace
