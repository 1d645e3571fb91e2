Imports EPDM.Interop.epdm

''' <summary>
''' The settings dialog of the card action that starts a vault task: the task choice panel
''' with OK and Cancel, filled from the action's stored settings.
''' </summary>
Public Class fmStartTask
    Inherits CardActions.Forms.CommandConfigForm

    Public ReadOnly Property ucConfiguration1 As ucStartTask

    Public Sub New(ByVal action As CardActions.CardAction, ByVal standard As myPDMStandard2013.Standard, ByVal vault As EdmVault5)
        Me.New(New ucStartTask With {.vault = vault}, action, standard)
    End Sub

    Private Sub New(ByVal panel As ucStartTask, ByVal action As CardActions.CardAction, ByVal standard As myPDMStandard2013.Standard)
        MyBase.New(panel, action)
        ucConfiguration1 = panel
        panel.LoadData(action.SerializedActionSetting, standard)
    End Sub
End Class
