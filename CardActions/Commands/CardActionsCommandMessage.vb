Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace Message
    ''' <summary>Card action that shows the message set in its settings to the user.</summary>
    <Serializable>
    Public Class CardActionsCommandMessage
        Implements CardActions.ICardActionsCommand

        Private ReadOnly _command As CardActions.ECardActionsCommands = CardActions.ECardActionsCommands.Message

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
                Return 7
            End Get
        End Property

        Public ReadOnly Property IconHoverIndex As Integer Implements CardActions.ICardActionsCommand.IconHoverIndex
            Get
                Return 7
            End Get
        End Property

        Public ReadOnly Property CommandConditionAvailable As Boolean Implements CardActions.ICardActionsCommand.CommandConditionAvailable
            Get
                Return False
            End Get
        End Property

        Public Function Run(action As CardActions.CardAction, standard As Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run
            action.ActionStatus = CardActions.ActionStatus.Running
            MessageBox.Show(action.SerializedActionSetting, action.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
            action.ActionStatus = CardActions.ActionStatus.Success
            Return True
        End Function

        Public Function Config(action As CardActions.CardAction, standard As Standard, vault As EdmVault5) As Form Implements CardActions.ICardActionsCommand.Config
            Dim txt As New TextBox With {.Multiline = True, .Text = action.SerializedActionSetting, .Width = 360, .Height = 120}
            Dim frm As New CardActions.Forms.CommandConfigForm(txt, action)
            AddHandler frm.OkButton.Click, Sub() action.SerializedActionSetting = txt.Text
            Return frm
        End Function
    End Class
End Namespace
