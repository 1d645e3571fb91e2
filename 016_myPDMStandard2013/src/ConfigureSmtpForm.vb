' Edits the SMTP settings of the e-mail notifications through a passive view. A presenter built
' when the form loads reads and writes the fields through the IConfigureSmtpViewModel properties,
' each of which is backed directly by a control. The form itself only raises events: OK and Cancel
' raise Apply and Cancel, and choosing an authentication kind raises
' RadioButtonSelectedValueChanged. The user name and password boxes change their enabled state
' only through OnRadioButtonSelectedValueChanged.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Presenters
Imports myPDMStandard2013.PDMMessage.Views

''' <summary>
''' The SMTP server of the e-mail notifications: sender, host, port, SSL and the kind of
''' authentication (none, the Windows account, or a user name and password).
''' </summary>
Public Class ConfigureSmtpForm
    Inherits Form
    Implements IConfigureSmtpView

    Private ReadOnly txtFrom As New TextBox With {.Width = 300}
    Private ReadOnly txtHost As New TextBox With {.Width = 300}
    ''' <summary>
    ''' Minimum stays at the control's default of 0, so the box holds 0 to 65535 and opens at 25.
    ''' </summary>
    Private ReadOnly numPort As New NumericUpDown With {.Maximum = 65535, .Value = 25}
    Private ReadOnly chkSsl As New CheckBox With {.Text = "SSL", .AutoSize = True}
    ''' <summary>
    ''' Each radio button's caption is its enum member's name. rbNone is checked before the Handles
    ''' clause is wired, so no event follows and the user boxes start enabled.
    ''' </summary>
    Private WithEvents rbNone As New RadioButton With {.Text = SMTPAuthenticationType.NONE.ToString(), .AutoSize = True, .Checked = True}
    Private WithEvents rbMachine As New RadioButton With {.Text = SMTPAuthenticationType.MACHINE.ToString(), .AutoSize = True}
    Private WithEvents rbUser As New RadioButton With {.Text = SMTPAuthenticationType.USERNAME_PASSWORD.ToString(), .AutoSize = True}
    Private ReadOnly txtUser As New TextBox With {.Width = 300}
    Private ReadOnly txtPassword As New TextBox With {.Width = 300, .UseSystemPasswordChar = True}
    Private WithEvents btnOK As New Button With {.Text = "OK"}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel"}
    Private _NotificationType As NotificationType

    Public Sub New()
        Text = "SMTP"
        Size = New Size(460, 360)
        StartPosition = FormStartPosition.CenterParent
        ' With two columns the panel fills row by row, so each tuple below puts its label in the
        ' left column and its control in the right. An empty label keeps the control in the right
        ' column.
        Dim table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
        For Each row In {Tuple.Create("From", CType(txtFrom, Control)), Tuple.Create("Host", CType(txtHost, Control)), Tuple.Create("Port", CType(numPort, Control)),
                         Tuple.Create("", CType(chkSsl, Control)), Tuple.Create("", CType(rbNone, Control)), Tuple.Create("", CType(rbMachine, Control)),
                         Tuple.Create("", CType(rbUser, Control)), Tuple.Create("User", CType(txtUser, Control)), Tuple.Create("Password", CType(txtPassword, Control)),
                         Tuple.Create("", CType(btnOK, Control)), Tuple.Create("", CType(btnCancel, Control))}
            table.Controls.Add(New Label With {.Text = row.Item1, .AutoSize = True})
            table.Controls.Add(row.Item2)
        Next
        Controls.Add(table)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' The presenter is built only here, so it exists only once the form is shown.
        LoadPresenter()
    End Sub

#Region "IView"
    Public Property Id As Guid Implements IView.Id
    Public Property ViewEnabled As Boolean Implements IView.ViewEnabled
    Public Property OwnerView As IView Implements IView.OwnerView
    Public Property Vault As IEdmVault5 Implements IEdmView.Vault
    Public Property VaultName As String Implements IEdmView.VaultName

    Public Sub CloseView() Implements IView.CloseView
        Close()
    End Sub

    Public Sub ShowMessage(message As String, messageType As MessageType) Implements IView.ShowMessage
        MessageBox.Show(Me, message, Text)
    End Sub

    Public Sub LoadPresenter() Implements IView.LoadPresenter
        ' The form keeps no reference to the presenter; only Me is handed to it.
        Dim presenter As New ConfigureSmtpPresenter(Me)
    End Sub

    Public Sub LoadSubPresenters() Implements IView.LoadSubPresenters
    End Sub

    ''' <summary>
    ''' Raised by OK and Cancel. The form neither closes nor sets a DialogResult itself, which
    ''' leaves that to the listeners; they can call CloseView.
    ''' </summary>
    Public Event Apply As EventHandler Implements IApplyCancelView.Apply
    Public Event Cancel As EventHandler Implements IApplyCancelView.Cancel
#End Region

#Region "IConfigureSmtpViewModel"
    ''' <summary>Shown only; the list of models chooses it. The presenter fills it from the stored options.</summary>
    Public Property NotificationType As NotificationType
        Get
            Return _NotificationType
        End Get
        Set(value As NotificationType)
            _NotificationType = value
        End Set
    End Property

    ''' <summary>
    ''' The interface sees NotificationType as read-only; only the public property above can set it.
    ''' </summary>
    Private ReadOnly Property IConfigureSmtpViewModel_NotificationType As NotificationType Implements IConfigureSmtpViewModel.NotificationType
        Get
            Return _NotificationType
        End Get
    End Property

    Public Property FromAddress As String Implements IConfigureSmtpViewModel.FromAddress
        Get
            Return txtFrom.Text
        End Get
        Set(value As String)
            txtFrom.Text = value
        End Set
    End Property

    Public Property Host As String Implements IConfigureSmtpViewModel.Host
        Get
            Return txtHost.Text
        End Get
        Set(value As String)
            txtHost.Text = value
        End Set
    End Property

    Public Property Port As Integer Implements IConfigureSmtpViewModel.Port
        Get
            ' The value is a whole number because DecimalPlaces is left at 0, so the conversion
            ' loses nothing.
            Return CInt(numPort.Value)
        End Get
        Set(value As Integer)
            ' A zero or negative port falls back to 25: 0 gives 25, while 587 stays 587. A value
            ' above 65535 makes NumericUpDown throw ArgumentOutOfRangeException.
            numPort.Value = If(value > 0, value, 25)
        End Set
    End Property

    Public Property SMTPAuthenticationType As SMTPAuthenticationType Implements IConfigureSmtpViewModel.SMTPAuthenticationType
        Get
            Return RadioButtonSelectedValue
        End Get
        Set(value As SMTPAuthenticationType)
            ' Setting all three keeps exactly one checked for any listed kind. A value outside the
            ' enum leaves all three unchecked, which the getter reads back as NONE.
            rbNone.Checked = value = SMTPAuthenticationType.NONE
            rbMachine.Checked = value = SMTPAuthenticationType.MACHINE
            rbUser.Checked = value = SMTPAuthenticationType.USERNAME_PASSWORD
            ' Called directly because Authentication_CheckedChanged only raises the event and
            ' never updates the boxes.
            OnRadioButtonSelectedValueChanged(value)
        End Set
    End Property

    Public Property UserName As String Implements IConfigureSmtpViewModel.UserName
        Get
            Return txtUser.Text
        End Get
        Set(value As String)
            txtUser.Text = value
        End Set
    End Property

    Public Property Password As String Implements IConfigureSmtpViewModel.Password
        Get
            Return txtPassword.Text
        End Get
        Set(value As String)
            txtPassword.Text = value
        End Set
    End Property

    Public Property EnableSsl As Boolean Implements IConfigureSmtpViewModel.EnableSsl
        Get
            Return chkSsl.Checked
        End Get
        Set(value As Boolean)
            chkSsl.Checked = value
        End Set
    End Property
#End Region

#Region "IRadioButtonView"
    Public ReadOnly Property RadioButtonSelectedValue As SMTPAuthenticationType Implements IConfigureSmtpView.RadioButtonSelectedValue
        Get
            ' Checked in this order with NONE as the fallback, so having no button checked also
            ' reads as NONE.
            If rbMachine.Checked Then Return SMTPAuthenticationType.MACHINE
            If rbUser.Checked Then Return SMTPAuthenticationType.USERNAME_PASSWORD
            Return SMTPAuthenticationType.NONE
        End Get
    End Property

    Public Event RadioButtonSelectedValueChanged As EventHandler Implements IRadioButtonView(Of SMTPAuthenticationType).RadioButtonSelectedValueChanged

    ''' <summary>The user name and password are asked only for that kind of authentication.</summary>
    Public Sub OnRadioButtonSelectedValueChanged(item As SMTPAuthenticationType) Implements IRadioButtonView(Of SMTPAuthenticationType).OnRadioButtonSelectedValueChanged
        ' For example, USERNAME_PASSWORD enables both boxes, while MACHINE or NONE disables both
        ' without clearing their text.
        txtUser.Enabled = item = SMTPAuthenticationType.USERNAME_PASSWORD
        txtPassword.Enabled = txtUser.Enabled
    End Sub

    Private Sub Authentication_CheckedChanged(sender As Object, e As EventArgs) Handles rbNone.CheckedChanged, rbMachine.CheckedChanged, rbUser.CheckedChanged
        ' A change of choice fires CheckedChanged on the button losing the check and on the one
        ' gaining it. Only the latter raises the event, so listeners hear it once.
        If CType(sender, RadioButton).Checked Then RaiseEvent RadioButtonSelectedValueChanged(Me, EventArgs.Empty)
    End Sub
#End Region

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        RaiseEvent Apply(Me, EventArgs.Empty)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel(Me, EventArgs.Empty)
    End Sub
End Class
