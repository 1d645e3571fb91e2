Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace CardActions
    ''' <summary>
    ''' One command that a card button can run. The list of commands offered is built by the add-in;
    ''' a configured action names its command, and the runner hands it that action.
    ''' </summary>
    Public Interface ICardActionsCommand
        ReadOnly Property Command As ECardActionsCommands
        ReadOnly Property CommandName As String
        ReadOnly Property IconIndex As Integer
        ReadOnly Property IconHoverIndex As Integer
        ReadOnly Property CommandConditionAvailable As Boolean

        ''' <summary>Runs the action on the card's selection; False (with action.Error) stops the button.</summary>
        Function Run(action As CardAction, standard As Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As RunData) As Boolean

        ''' <summary>The form that edits action.SerializedActionSetting, or Nothing when there is nothing to set.</summary>
        Function Config(action As CardAction, standard As Standard, vault As EdmVault5) As Form
    End Interface
End Namespace
