' Dialog for editing a link entry in an MVP setup: the form implements ILinkView, and its
' properties read and write its own controls so a presenter can work through the interface alone.
' On Load the form translates itself and restores its saved layout. It then hands Vault to the
' message-model selector and loads that selector's presenter before creating its own
' LinkPresenter. Apply and Cancel only raise events for whoever subscribes to them. Closing saves
' the layout under the same keys used when it was restored. Failures in these handlers are logged
' rather than rethrown.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Services
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Friend Class LinkForm
    Implements ILinkView

    Property Configuration As myPDMStandard2013.myPDMtools.TaskConfigData Implements ILinkView.Configuration

    Property MessageModelId() As Guid Implements ILinkView.MessageModelId
        Get
            ' Throws if the selector has no selection (Nothing) or if the selected value is not a
            ' Model.
            Return CType(SelectMsgModelUc.SelectedValue, Model).Id
        End Get
        Set(ByVal value As Guid)
            SelectMsgModelUc.SelectItem(value)
        End Set
    End Property

    Property SendMode As myPDMStandard2013.PDMMessage.Services.SendMode Implements ILinkView.SendMode
        Get
            ' The order of checks sets the priority, and if no radio button is checked the getter
            ' falls back to Open.
            If CopyEmailRadioButton.Checked Then
                Return myPDMStandard2013.PDMMessage.Services.SendMode.CopyToClipboard
            ElseIf SendEmailRadioButton.Checked Then
                Return myPDMStandard2013.PDMMessage.Services.SendMode.Send
            Else
                Return myPDMStandard2013.PDMMessage.Services.SendMode.Open
            End If
        End Get
        Set(ByVal value As myPDMStandard2013.PDMMessage.Services.SendMode)
            Select Case value
                Case myPDMStandard2013.PDMMessage.Services.SendMode.CopyToClipboard : CopyEmailRadioButton.Checked = True
                Case myPDMStandard2013.PDMMessage.Services.SendMode.Send : SendEmailRadioButton.Checked = True
                Case myPDMStandard2013.PDMMessage.Services.SendMode.Open : OpenEmailRadioButton.Checked = True
                ' Only the three known modes are accepted, so an undefined enum value fails loudly
                ' instead of leaving the buttons unchanged.
                Case Else : Throw New NotSupportedException()
            End Select
        End Set
    End Property

    Public Property Id As Guid Implements IView.Id

    Public Property ViewEnabled As Boolean Implements IView.ViewEnabled
        Get
            Return Me.Enabled
        End Get
        Set(value As Boolean)
            Me.Enabled = value
        End Set
    End Property

    Public Property OwnerView As IView Implements IView.OwnerView

    Public Property Vault As EPDM.Interop.epdm.IEdmVault5 Implements ILinkView.Vault
    Public Property VaultName As String Implements ILinkView.VaultName
    Public Property CommandId As Integer Implements ILinkView.CommandId
    Public Property Standard As myPDMStandard2013.Standard Implements ILinkView.Standard

    Private Property ILinkViewModel_Name As String Implements ILinkViewModel.Name
        Get
            Return Me.NameTextBox.Text
        End Get
        Set(value As String)
            Me.NameTextBox.Text = value
        End Set
    End Property

    Public Event Apply As EventHandler Implements ILinkView.Apply

    Public Event Cancel As EventHandler Implements ILinkView.Cancel
    Public Sub CloseView() Implements IView.CloseView
        Me.Close()
    End Sub
    Public Sub ShowMessage(message As String, messageType As MessageType) Implements IView.ShowMessage
        ' Only Error messages are displayed, and every other MessageType is silently ignored.
        Select Case messageType
            Case myPDMStandard2013.PDMMessage.Common.MVP.Views.MessageType.Error
                System.Windows.MessageBox.Show(message, "CopyLink", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Hand)
        End Select
    End Sub

    Public Sub LoadPresenter() Implements IView.LoadPresenter
        ' The presenter is given this form as its view, and the instance is not kept in a field.
        Dim presenter As New LinkPresenter(Me)
    End Sub

    Public Sub LoadSubPresenters() Implements IView.LoadSubPresenters
        ' Vault must already be set before the form loads, because it is copied into the selector
        ' before the selector's presenter is created.
        SelectMsgModelUc.OwnerView = Me
        SelectMsgModelUc.Vault = Me.Vault
        SelectMsgModelUc.LoadPresenter()
    End Sub

    Private Sub LinkForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            ' This must use the same "2025"/"CopyLink" arguments as SaveFormState2 in FormClosing,
            ' so the saved state is found again.
            Me.Standard.mcControl.GetFormState3(Me, False, "", "2025", "CopyLink", "", True)
            LoadSubPresenters()
            LoadPresenter()
        Catch ex As Exception
            ' Errors are logged without being rethrown, so a failure here still lets the form
            ' appear, though possibly without presenters.
            Me.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Try
            ' Exceptions thrown by Cancel subscribers are caught and logged here, so the dialog
            ' stays open.
            RaiseEvent Cancel(Me, EventArgs.Empty)
        Catch ex As Exception
            Me.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub ApplyButton_Click(sender As Object, e As EventArgs) Handles ApplyButton.Click
        Try
            ' Exceptions thrown by Apply subscribers are caught and logged here, so the dialog
            ' stays open.
            RaiseEvent Apply(Me, EventArgs.Empty)
        Catch ex As Exception
            Me.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub LinkForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' A failure while saving the layout is logged and does not stop the form from closing.
            Me.Standard.mcControl.SaveFormState2(Me, False, "", "2025", "CopyLink", "")
        Catch ex As Exception
            Me.Standard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

End Class
