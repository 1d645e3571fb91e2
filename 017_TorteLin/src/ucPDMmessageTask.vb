' Lets the user pick one message model for successful tasks and one for failed ones, and switch
' success and failure notifications and their user notification on or off. Every change is written
' straight into the task configuration held by _TaskConfigMng. The constructor sets up both model
' selectors and fills any empty model Guid from their current selection. LoadData then pushes the
' stored configuration back into the controls.
Imports RD.Controls.RdWpfTitle
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models


Class ucPDMmessageTask
    Implements IEdmView


    Private _TaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    Private _Standard As myPDMStandard2013.Standard


    Public Sub New(pdmVault As EPDM.Interop.epdm.IEdmVault11, taskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), standard As myPDMStandard2013.Standard)
        InitializeComponent()

        Vault = pdmVault

        _Standard = standard
        ' Both selectors get their owner, vault and presenter here, before the lines below read
        ' their SelectedValue.
        Init(SelectMsgModelUcSuccess, pdmVault)
        Init(SelectMsgModelUcFail, pdmVault)

        AddHandler SelectMsgModelUcSuccess.SelectedItemChanged, AddressOf OnSuccessSelectedItemChanged
        AddHandler SelectMsgModelUcFail.SelectedItemChanged, AddressOf OnFailSelectedItemChanged
        _TaskConfigMng = taskConfigMng

        ' A Guid compared with Nothing is Guid.Empty, so only an unset model Id is replaced, and
        ' it takes the selector's current choice.
        If _TaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid = Nothing Then _TaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid = CType(SelectMsgModelUcFail.SelectedValue, Model).Id
        If _TaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid = Nothing Then _TaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid = CType(SelectMsgModelUcSuccess.SelectedValue, Model).Id


    End Sub


    Public Property Vault As EPDM.Interop.epdm.IEdmVault5 Implements IEdmView.Vault


    Public Property VaultName As String Implements IEdmView.VaultName
    Public Property Id As Guid Implements IEdmView.Id

    Public Property ViewEnabled As Boolean Implements IEdmView.ViewEnabled


    Public Property OwnerView As IView Implements IEdmView.OwnerView


    ''' <summary>
    ''' Sets the selector's owner and vault before calling LoadPresenter, so both are in place when
    ''' its presenter loads.
    ''' </summary>
    Public Sub Init(_SelectMsgModelUc As SelectMsgModelUc, _Vault As EPDM.Interop.epdm.IEdmVault5)

        _SelectMsgModelUc.OwnerView = Me
        _SelectMsgModelUc.Vault = _Vault

        _SelectMsgModelUc.LoadPresenter()

    End Sub

    ''' <summary>
    ''' These IEdmView members have empty bodies, so calls to them do nothing in this view.
    ''' </summary>
    Public Sub CloseView() Implements IEdmView.CloseView

    End Sub

    Public Sub ShowMessage(message As String, messageType As MessageType) Implements IEdmView.ShowMessage

    End Sub

    Public Sub LoadPresenter() Implements IEdmView.LoadPresenter
    End Sub

    Public Sub LoadSubPresenters() Implements IEdmView.LoadSubPresenters
    End Sub

    ''' <summary>
    ''' Keeps the stored fail model Id equal to the selector's current item.
    ''' </summary>
    Private Sub OnFailSelectedItemChanged(ByVal sender As Object, ByVal e As EventArgs)
        _TaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid = CType(SelectMsgModelUcFail.SelectedValue, Model).Id
    End Sub

    Private Sub OnSuccessSelectedItemChanged(ByVal sender As Object, ByVal e As EventArgs)
        _TaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid = CType(SelectMsgModelUcSuccess.SelectedValue, Model).Id
    End Sub

    Private Sub SwfcbNotifyUserSuccess_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbNotifyUserSuccess.CheckedChanged
        _TaskConfigMng.Configuration.PDMmessage_NotifyuserSuccessNotification = swfcbNotifyUserSuccess.Checked
    End Sub

    Private Sub SwfcbNotifyUserFail_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbNotifyUserFail.CheckedChanged
        _TaskConfigMng.Configuration.PDMmessage_NotifyUserFailNotification = swfcbNotifyUserFail.Checked
    End Sub

    ''' <summary>
    ''' Besides storing the flag, this enables the two success user panels only while success
    ''' notification is on. LoadData relies on this to set the panels' state.
    ''' </summary>
    Private Sub SwfcbSuccess_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbSuccess.CheckedChanged
        _TaskConfigMng.Configuration.PDMmessage_EnableSuccessNotification = swfcbSuccess.Checked

        SuccessUserPanel1.Enabled = swfcbSuccess.Checked
        SuccessUserPanel2.Enabled = swfcbSuccess.Checked

    End Sub

    Private Sub SwfcbFail_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbFail.CheckedChanged
        _TaskConfigMng.Configuration.PDMmessage_EnableFailNotification = swfcbFail.Checked

        FailUserPanel1.Enabled = swfcbFail.Checked
        FailUserPanel2.Enabled = swfcbFail.Checked

    End Sub


    Friend Sub LoadData()

        ' An empty Guid skips the lookup. If SelectItem returns False because the stored Id is not
        ' found, the stored Id is replaced by whatever the selector currently shows.
        If _TaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid <> Nothing Then

            If Not SelectMsgModelUcSuccess.SelectItem(_TaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid) Then
                _TaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid = CType(SelectMsgModelUcSuccess.SelectedValue, Model).Id
            End If
        End If
        If _TaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid <> Nothing Then

            If Not SelectMsgModelUcFail.SelectItem(_TaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid) Then
                _TaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid = CType(SelectMsgModelUcFail.SelectedValue, Model).Id
            End If
        End If

        ' Setting Checked to its current value raises no CheckedChanged, so in that case the
        ' handler is called directly to bring the panels in line with the stored flag.
        If swfcbSuccess.Checked <> _TaskConfigMng.Configuration.PDMmessage_EnableSuccessNotification Then
            swfcbSuccess.Checked = _TaskConfigMng.Configuration.PDMmessage_EnableSuccessNotification
        Else
            SwfcbSuccess_CheckedChanged(Me, EventArgs.Empty)
        End If
        ' A change here raises the handler, which writes the same value back into the
        ' configuration.
        swfcbNotifyUserSuccess.Checked = _TaskConfigMng.Configuration.PDMmessage_NotifyuserSuccessNotification
        swfcbNotifyUserFail.Checked = _TaskConfigMng.Configuration.PDMmessage_NotifyUserFailNotification
        If swfcbFail.Checked <> _TaskConfigMng.Configuration.PDMmessage_EnableFailNotification Then
            swfcbFail.Checked = _TaskConfigMng.Configuration.PDMmessage_EnableFailNotification
        Else
            SwfcbFail_CheckedChanged(Me, EventArgs.Empty)
        End If

    End Sub

    Private Sub ucPDMmessageTask_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Traductions
        _Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
    End Sub
End Class
