' A user control that re-raises changes in its child controls as its own events, with itself as
' sender, for an owning view. The constructor forwards selection changes from the embedded
' message-model selector. The preview checkbox, the context-menu option and its message text are
' forwarded the same way. InitMsgModels hands the selector a vault and loads its presenter.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views

Public Class PDMmessageTaskUc
    Implements IView

#Region "Déclaration"
    ''' <summary>
    ''' Id ou Name
    ''' </summary>
    Public Property Id As System.Guid Implements IView.Id

    Public Property ViewEnabled As Boolean Implements IView.ViewEnabled

    Public Property OwnerView As IView Implements IView.OwnerView
#End Region

#Region "Constructeurs"
    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        AddHandler SelectMsgModelUc1.SelectedItemChanged, AddressOf OnSelectedItemChanged
    End Sub
#End Region


#Region "Evènements"
    Event PreviewCheckChanged As EventHandler
    Event SelectedMsgModelChaged As EventHandler
    Event OptionContextMenuChange As EventHandler
#End Region

#Region "Méthodes"
    Private Sub OnSelectedItemChanged(sender As Object, e As EventArgs)
        ' The sender is replaced by Me, so listeners never see the inner selector; the original
        ' arguments are dropped.
        RaiseEvent SelectedMsgModelChaged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Sets the owner and the vault before LoadPresenter, the last step.
    ''' </summary>
    Public Sub InitMsgModels(_Vault As EPDM.Interop.epdm.IEdmVault5)
        Me.SelectMsgModelUc1.OwnerView = Me
        Me.SelectMsgModelUc1.Vault = _Vault
        Me.SelectMsgModelUc1.LoadPresenter()
    End Sub


    Private Sub PreviewCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles PreviewCheckBox.CheckedChanged
        RaiseEvent PreviewCheckChanged(Me, EventArgs.Empty)
    End Sub
#End Region

#Region "IView"
    Public Sub CloseView() Implements IView.CloseView

    End Sub

    Public Sub ShowMessage(message As String, messageType As MessageType) Implements IView.ShowMessage

    End Sub

    Public Sub LoadPresenter() Implements IView.LoadPresenter

    End Sub

    Public Sub LoadSubPresenters() Implements IView.LoadSubPresenters

    End Sub
#End Region

#Region "Handle menu contextuel"
    Private Sub PDMmessageTaskUc_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
    ''' <summary>
    ''' The handler is also bound to swftbMessage.TextChanged, so each text edit raises
    ''' OptionContextMenuChange and re-applies the enabled state.
    ''' </summary>
    Private Sub swfcbMessageAddContextMenu_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbMessageAddContextMenu.CheckedChanged, swftbMessage.TextChanged
        swftbMessage.Enabled = swfcbMessageAddContextMenu.Checked
        RaiseEvent OptionContextMenuChange(Me, EventArgs.Empty)
    End Sub
#End Region

End Class
