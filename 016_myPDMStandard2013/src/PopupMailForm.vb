' Shows a message built from a model so the user can adjust it before it is sent. Vault and Args
' must be set before the form is shown: OnLoad copies Args into the three text boxes, and Send
' builds a NotificationService on Vault and reads the boxes back. It chooses between e-mail and
' PDM message from Args.NotificationType. The Send button shows the returned text and closes the
' dialog with OK; an exception leaves the form open and shows its message.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Services

''' <summary>
''' The message of a model, shown before it is sent: the user may change the recipients, the
''' subject and the HTML text, then send it (e-mail or PDM message, as the options say) or cancel.
''' </summary>
Public Class PopupMailForm
    Inherits Form

    Public Property Vault As IEdmVault5
    Public Property Args As PopupMailEventArgs

    Private ReadOnly txtRecipients As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly txtSubject As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly txtBody As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Both}
    Private WithEvents btnSend As New Button With {.Text = "Send", .Dock = DockStyle.Right}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "PDMMessage"
        Size = New Size(700, 500)
        StartPosition = FormStartPosition.CenterScreen
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        buttons.Controls.Add(btnSend)
        buttons.Controls.Add(btnCancel)
        ' Docking runs in reverse order of adding, so buttons takes the bottom first, recipients
        ' sits above subject at the top, and the body fills what is left.
        Controls.Add(txtBody)
        Controls.Add(txtSubject)
        Controls.Add(txtRecipients)
        Controls.Add(buttons)
        CancelButton = btnCancel
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        If Args Is Nothing Then Return
        txtRecipients.Text = Args.Recipients
        ' A PDM message goes to Args.EdmUsers and EdmGroups in Send, not to this text, so the box
        ' is only shown and cannot be edited.
        txtRecipients.ReadOnly = Args.NotificationType = NotificationType.PDM
        txtSubject.Text = Args.Subject
        txtBody.Text = Args.HtmlContent
    End Sub

    ''' <summary>Sends the message as shown; returns the text that tells to whom.</summary>
    Public Function Send() As String
        Dim service As New NotificationService(Vault)
        If Args.NotificationType = NotificationType.EMAIL Then
            ' The text is split on semicolons, each part trimmed and empty parts dropped: "x; ;y;"
            ' gives the two entries "x" and "y".
            Dim addresses As List(Of String) = txtRecipients.Text.Split(";"c).Select(Function(a) a.Trim()).Where(Function(a) a <> "").ToList()
            Return service.SendEmail(Args.Options, addresses, txtSubject.Text, txtBody.Text)
        End If
        Return service.SendPdmMessage(txtSubject.Text, txtBody.Text, Args.EdmUsers, Args.EdmGroups)
    End Function

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Try
            MessageBox.Show(Me, Send(), "PDMMessage", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' Setting DialogResult closes the modal form, and this line is reached only when Send
            ' did not throw.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMMessage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
