Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace Pause
    ''' <summary>Card action that waits the number of seconds set in its settings before the next action runs.</summary>
    <Serializable>
    Public Class CardActionsCommandPause
        Implements CardActions.ICardActionsCommand

        Private ReadOnly _command As CardActions.ECardActionsCommands = CardActions.ECardActionsCommands.Pause

        Public ReadOnly Property Command As CardActions.ECardActionsCommands Implements CardActions.ICardActionsCommand.Command
            Get
                Return _command
            End Get
        End Property

        Public ReadOnly Property CommandName As String Implements CardActions.ICardActionsCommand.CommandName
            Get
                Return _command.ToString
            End Get
        End Property

        Public ReadOnly Property IconIndex As Integer Implements CardActions.ICardActionsCommand.IconIndex
            Get
                Return 6
            End Get
        End Property

        Public ReadOnly Property IconHoverIndex As Integer Implements CardActions.ICardActionsCommand.IconHoverIndex
            Get
                Return 6
            End Get
        End Property

        Public ReadOnly Property CommandConditionAvailable As Boolean Implements CardActions.ICardActionsCommand.CommandConditionAvailable
            Get
                Return False
            End Get
        End Property

        Public Function Run(action As CardActions.CardAction, standard As Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run
            action.ActionStatus = CardActions.ActionStatus.Running
            Dim seconds As Double
            Double.TryParse(action.SerializedActionSetting, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, seconds)
            If seconds > 0 Then Threading.Thread.Sleep(TimeSpan.FromSeconds(seconds))
            action.ActionStatus = CardActions.ActionStatus.Success
            Return True
        End Function

        Public Function Config(action As CardActions.CardAction, standard As Standard, vault As EdmVault5) As Form Implements CardActions.ICardActionsCommand.Config
            Dim seconds As Decimal
            Decimal.TryParse(action.SerializedActionSetting, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, seconds)
            Dim nud As New NumericUpDown With {.Maximum = 3600, .DecimalPlaces = 1, .Value = Math.Min(seconds, 3600), .Height = 26}
            Dim frm As New CardActions.Forms.CommandConfigForm(nud, action)
            AddHandler frm.OkButton.Click, Sub() action.SerializedActionSetting = nud.Value.ToString(Globalization.CultureInfo.InvariantCulture)
            Return frm
        End Function
    End Class
End Namespace
