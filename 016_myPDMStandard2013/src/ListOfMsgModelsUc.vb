' Shows the vault's message models in a list with add, edit and delete buttons, and lets the user
' choose whether notifications go out as PDM messages or as e-mails. LoadPresenter fills the list
' and the two radio buttons from the vault, and it runs only once unless ForceNewLoad is set. Each
' add, edit or delete that stored something calls Reload, which sets that flag so the list is read
' again. While the radio buttons are being filled, the _Loading flag keeps their change handler
' from writing back to the vault.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Context
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Services

''' <summary>
''' The message models of the vault and how they are sent: the list of models (add, change,
''' delete), PDM message or e-mail, and the SMTP server of the e-mails.
''' </summary>
Public Class ListOfMsgModelsUc
    Inherits UserControl

    Public Property Vault As IEdmVault5
    ''' <summary>Reload the models and options from the vault on the next LoadPresenter.</summary>
    Public Property ForceNewLoad As Boolean

    Private ReadOnly lvModels As New ListView With {.View = View.Details, .Dock = DockStyle.Fill, .FullRowSelect = True, .MultiSelect = False}
    Private WithEvents rbPdm As New RadioButton With {.Text = "PDM", .AutoSize = True, .Dock = DockStyle.Left}
    Private WithEvents rbEmail As New RadioButton With {.Text = "E-mail", .AutoSize = True, .Dock = DockStyle.Left}
    Private WithEvents btnSmtp As New Button With {.Text = "SMTP...", .Dock = DockStyle.Left}
    Private WithEvents btnAdd As New Button With {.Text = "+", .Dock = DockStyle.Right, .Width = 30}
    Private WithEvents btnEdit As New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 30}
    Private WithEvents btnDelete As New Button With {.Text = "-", .Dock = DockStyle.Right, .Width = 30}
    ''' <summary>
    ''' True once a load has finished; after that LoadPresenter returns at once unless ForceNewLoad
    ''' is set.
    ''' </summary>
    Private _Loaded As Boolean
    ''' <summary>
    ''' True only while LoadPresenter sets the radio buttons, so NotificationType_CheckedChanged
    ''' does not save the value that is merely being shown.
    ''' </summary>
    Private _Loading As Boolean

    Public Sub New()
        lvModels.Columns.Add("Name", 200)
        lvModels.Columns.Add("Description", 300)
        Dim bar As New Panel With {.Dock = DockStyle.Top, .Height = 26}
        bar.Controls.AddRange({btnSmtp, rbEmail, rbPdm, btnDelete, btnEdit, btnAdd})
        Controls.Add(lvModels)
        Controls.Add(bar)
    End Sub

    ''' <summary>Shows the models and the notification type stored in the vault.</summary>
    Public Sub LoadPresenter()
        ' A call without ForceNewLoad keeps the list as it is. The flag is cleared at once, so
        ' each request causes exactly one reload.
        If _Loaded AndAlso Not ForceNewLoad Then Return
        ForceNewLoad = False
        _Loading = True
        Try
            lvModels.Items.Clear()
            ' A vault with no stored list gives Nothing, which is read here as an empty list. Each
            ' row keeps its model in Tag for SelectedModel.
            For Each model As MsgModel In If(New ListOfModelContextService(Vault).GetAllMsgModel(), New List(Of MsgModel))
                lvModels.Items.Add(New ListViewItem({model.Name, model.Description}) With {.Tag = model})
            Next
            Dim options As Options = If(New OptionsContext(Vault).SerializedItemValue, New Options)
            rbEmail.Checked = options.NotificationType = NotificationType.EMAIL
            ' Any stored type other than EMAIL is shown as PDM.
            rbPdm.Checked = Not rbEmail.Checked
            btnSmtp.Enabled = rbEmail.Checked
        Finally
            _Loading = False
        End Try
        ' Set only after the Try block completes, so a load that threw is tried again on the next
        ' call.
        _Loaded = True
    End Sub

    Private ReadOnly Property SelectedModel As MsgModel
        Get
            ' Nothing unless exactly one row is selected.
            Return If(lvModels.SelectedItems.Count = 1, CType(lvModels.SelectedItems(0).Tag, MsgModel), Nothing)
        End Get
    End Property

    Private Sub Reload()
        ForceNewLoad = True
        LoadPresenter()
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' A fresh Id keeps the editor's save-by-Id from replacing an existing model. The empty
        ' lists give the new model no columns and no default recipients, instead of Nothing.
        Dim model As New MsgModel With {.Id = Guid.NewGuid(), .MsgColumns = New List(Of MsgColumn), .DefaultRecipients = New List(Of DefaultRecipient)}
        ' Edit returns True only after it saved, so the list is reloaded only then.
        If MsgModelEditor.Edit(Me, Vault, model) Then Reload()
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' The editor receives what Clone returns, not the object held in the row's Tag.
        If SelectedModel IsNot Nothing AndAlso MsgModelEditor.Edit(Me, Vault, CType(SelectedModel.Clone(), MsgModel)) Then Reload()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If SelectedModel Is Nothing Then Return
        ' The model's name is the question text; any answer other than Yes leaves the model in
        ' place.
        If MessageBox.Show(Me, SelectedModel.Name, "PDMMessage", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        Call New ListOfModelContextService(Vault).DeleteMsgModel(SelectedModel.Id)
        Reload()
    End Sub

    ''' <summary>The notification type chosen is stored in the vault's options at once.</summary>
    Private Sub NotificationType_CheckedChanged(sender As Object, e As EventArgs) Handles rbPdm.CheckedChanged, rbEmail.CheckedChanged
        btnSmtp.Enabled = rbEmail.Checked
        ' Switching buttons raises CheckedChanged on both of them. Returning early for the one
        ' being unchecked means the value is saved once, and never during loading.
        If _Loading OrElse Not CType(sender, RadioButton).Checked Then Return
        Dim context As New OptionsContext(Vault)
        ' The stored options are read, changed and written back, so the SMTP settings and other
        ' values are kept.
        Dim options As Options = If(context.SerializedItemValue, New Options)
        options.NotificationType = If(rbEmail.Checked, NotificationType.EMAIL, NotificationType.PDM)
        context.SerializedItemValue = options
        context.SaveChanges()
    End Sub

    Private Sub btnSmtp_Click(sender As Object, e As EventArgs) Handles btnSmtp.Click
        Using dlg As New ConfigureSmtpForm With {.Vault = Vault}
            dlg.ShowDialog(Me)
        End Using
    End Sub
End Class
