' Shows the text stored in a card action's setting in an information message box, with the
' action's name as the caption. Config offers a multi-line text box to edit that text. Run always
' ends in Success and returns True, so this action never stops the actions after it.
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace Message
    ''' <summary>Card action that shows the message set in its settings to the user.</summary>
    <Serializable>
    Public Class CardActionsCommandMessage
        Inherits CardActions.CardActionsCommandSimple

        Public Sub New()
            MyBase.New(CardActions.ECardActionsCommands.Message, 7)
        End Sub

        Public Overrides Function Run(action As CardActions.CardAction, standard As Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As CardActions.RunData) As Boolean
            action.ActionStatus = CardActions.ActionStatus.Running
            MessageBox.Show(action.SerializedActionSetting, action.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
            action.ActionStatus = CardActions.ActionStatus.Success
            Return True
        End Function

        Public Overrides Function Config(action As CardActions.CardAction, standard As Standard, vault As EdmVault5) As Form
            Dim txt As New TextBox With {.Multiline = True, .Text = action.SerializedActionSetting, .Width = 360, .Height = 120}
            Dim frm As New CardActions.Forms.CommandConfigForm(txt, action)
            ' The text is copied into the action only when OK is clicked; Cancel leaves the stored
            ' setting as it was.
            AddHandler frm.OkButton.Click, Sub() action.SerializedActionSetting = txt.Text
            Return frm
        End Function
    End Class
End Namespace
