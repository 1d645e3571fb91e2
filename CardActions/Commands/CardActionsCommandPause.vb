' Holds up a card button for a number of seconds, which the action's setting keeps as
' invariant-culture text. Config edits the number in a spin box from 0 to 3600 with one decimal,
' and OK writes the value back in the same culture, so Run reads exactly what Config stored. The
' wait blocks the calling thread, so the next action starts only after it.
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace Pause
    ''' <summary>Card action that waits the number of seconds set in its settings before the next action runs.</summary>
    <Serializable>
    Public Class CardActionsCommandPause
        Inherits CardActions.CardActionsCommandSimple

        Public Sub New()
            MyBase.New(CardActions.ECardActionsCommands.Pause, 6)
        End Sub

        Public Overrides Function Run(action As CardActions.CardAction, standard As Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As CardActions.RunData) As Boolean
            action.ActionStatus = CardActions.ActionStatus.Running
            Dim seconds As Double
            ' A setting that does not parse leaves seconds at 0, so nothing waits. Float allows no
            ' thousands separator, so "2,5" gives 0, while "2.5" waits two and a half seconds.
            Double.TryParse(action.SerializedActionSetting, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, seconds)
            If seconds > 0 Then Threading.Thread.Sleep(TimeSpan.FromSeconds(seconds))
            action.ActionStatus = CardActions.ActionStatus.Success
            Return True
        End Function

        Public Overrides Function Config(action As CardActions.CardAction, standard As Standard, vault As EdmVault5) As Form
            Dim seconds As Decimal
            Decimal.TryParse(action.SerializedActionSetting, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, seconds)
            ' Math.Min keeps a stored value above the spin box's maximum of 3600 from being set as
            ' its Value.
            Dim nud As New NumericUpDown With {.Maximum = 3600, .DecimalPlaces = 1, .Value = Math.Min(seconds, 3600), .Height = 26}
            Dim frm As New CardActions.Forms.CommandConfigForm(nud, action)
            AddHandler frm.OkButton.Click, Sub() action.SerializedActionSetting = nud.Value.ToString(Globalization.CultureInfo.InvariantCulture)
            Return frm
        End Function
    End Class
End Namespace
