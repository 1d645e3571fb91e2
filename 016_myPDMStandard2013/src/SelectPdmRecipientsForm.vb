Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Presenters
Imports myPDMStandard2013.PDMMessage.Views

''' <summary>
''' Picks the vault users and groups that receive a message: two check lists, a filter on the
''' names, "all" buttons, OK and Cancel. The recipients are written back into the owner view.
''' </summary>
Public Class SelectPdmRecipientsForm
    Inherits Form
    Implements ISelectPdmRecipientsView

    Private ReadOnly lvUsers As New ListView With {.View = View.Details, .CheckBoxes = True, .Dock = DockStyle.Fill, .FullRowSelect = True}
    Private ReadOnly lvGroups As New ListView With {.View = View.Details, .CheckBoxes = True, .Dock = DockStyle.Fill, .FullRowSelect = True}
    Private ReadOnly txtFilter As New TextBox With {.Dock = DockStyle.Fill}
    Private WithEvents btnFilter As New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 40}
    Private WithEvents btnAllUsers As New Button With {.Text = "All", .Dock = DockStyle.Left}
    Private WithEvents btnAllGroups As New Button With {.Text = "All", .Dock = DockStyle.Left}
    Private WithEvents btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Right}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .Dock = DockStyle.Right}
    Private _Users As New List(Of EdmUser)
    Private _Groups As New List(Of EdmGroup)

    Public Sub New()
        Text = "PDMMessage"
        Size = New Size(600, 500)
        StartPosition = FormStartPosition.CenterParent
        Dim split As New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
        split.Panel1.Controls.Add(lvUsers)
        Dim usersBar As New Panel With {.Dock = DockStyle.Bottom, .Height = 26}
        usersBar.Controls.Add(btnAllUsers)
        split.Panel1.Controls.Add(usersBar)
        split.Panel2.Controls.Add(lvGroups)
        Dim groupsBar As New Panel With {.Dock = DockStyle.Bottom, .Height = 26}
        groupsBar.Controls.Add(btnAllGroups)
        split.Panel2.Controls.Add(groupsBar)
        Dim filterBar As New Panel With {.Dock = DockStyle.Top, .Height = 24}
        filterBar.Controls.Add(txtFilter)
        filterBar.Controls.Add(btnFilter)
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        buttons.Controls.Add(btnOK)
        buttons.Controls.Add(btnCancel)
        Controls.Add(split)
        Controls.Add(filterBar)
        Controls.Add(buttons)
        AcceptButton = btnFilter
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        LoadPresenter()
    End Sub

#Region "IView"
    Public Property Id As Guid Implements IView.Id
    Public Property ViewEnabled As Boolean Implements IView.ViewEnabled
        Get
            Return Enabled
        End Get
        Set(value As Boolean)
            Enabled = value
        End Set
    End Property
    Public Property OwnerView As IView Implements IView.OwnerView
    Public Property Vault As IEdmVault5 Implements IEdmView.Vault
    Public Property VaultName As String Implements IEdmView.VaultName

    Public Sub CloseView() Implements IView.CloseView
        Close()
    End Sub

    Public Sub ShowMessage(message As String, messageType As MessageType) Implements IView.ShowMessage
        MessageBox.Show(Me, message, Text, MessageBoxButtons.OK, If(messageType = MessageType.Err, MessageBoxIcon.Error, MessageBoxIcon.Information))
    End Sub

    Public Sub LoadPresenter() Implements IView.LoadPresenter
        ' The presenter fills the lists when users and groups are read; the form keeps no reference to it.
        Dim loading As Task = SelectPdmRecipientsPresenter.CreateAsync(Me)
        ' A failed load is shown, not left as an empty list.
        loading.ContinueWith(Sub(t) BeginInvoke(New Action(Of String, MessageType)(AddressOf ShowMessage), t.Exception.GetBaseException().Message, MessageType.Err), TaskContinuationOptions.OnlyOnFaulted)
    End Sub

    Public Sub LoadSubPresenters() Implements IView.LoadSubPresenters
    End Sub

    Public Event Apply As EventHandler Implements IApplyCancelView.Apply
    Public Event Cancel As EventHandler Implements IApplyCancelView.Cancel
#End Region

#Region "ISelectPdmRecipientsView"
    ''' <summary>The users shown; reading it takes the ticks of the list into each user's Selected.</summary>
    Public Property Users As List(Of EdmUser) Implements ISelectPdmRecipientsView.Users
        Get
            For Each item As ListViewItem In lvUsers.Items
                CType(item.Tag, EdmUser).Selected = item.Checked
            Next
            Return _Users
        End Get
        Set(value As List(Of EdmUser))
            _Users = If(value, New List(Of EdmUser))
            lvUsers.Items.Clear()
            For Each user As EdmUser In _Users
                lvUsers.Items.Add(New ListViewItem({user.Name, user.FullName}) With {.Tag = user, .Checked = user.Selected})
            Next
        End Set
    End Property

    Public Property Groups As List(Of EdmGroup) Implements ISelectPdmRecipientsView.Groups
        Get
            For Each item As ListViewItem In lvGroups.Items
                CType(item.Tag, EdmGroup).Selected = item.Checked
            Next
            Return _Groups
        End Get
        Set(value As List(Of EdmGroup))
            _Groups = If(value, New List(Of EdmGroup))
            lvGroups.Items.Clear()
            For Each group As EdmGroup In _Groups
                lvGroups.Items.Add(New ListViewItem(group.Name) With {.Tag = group, .Checked = group.Selected})
            Next
        End Set
    End Property

    Public Property FilterLabel As String Implements ISelectPdmRecipientsView.FilterLabel
        Get
            Return txtFilter.Text
        End Get
        Set(value As String)
            txtFilter.Text = value
        End Set
    End Property

    Public WriteOnly Property UsersColumns As List(Of String) Implements ISelectPdmRecipientsView.UsersColumns
        Set(value As List(Of String))
            lvUsers.Columns.Clear()
            For Each title As String In value
                lvUsers.Columns.Add(title)
            Next
        End Set
    End Property

    Public WriteOnly Property GroupsColumns As List(Of String) Implements ISelectPdmRecipientsView.GroupsColumns
        Set(value As List(Of String))
            lvGroups.Columns.Clear()
            For Each title As String In value
                lvGroups.Columns.Add(title)
            Next
        End Set
    End Property

    Public Event Filter As EventHandler Implements ISelectPdmRecipientsView.Filter
    Public Event SelectAllUsersFired As EventHandler Implements ISelectPdmRecipientsView.SelectAllUsersFired
    Public Event SelectAllGroupsFired As EventHandler Implements ISelectPdmRecipientsView.SelectAllGroupsFired

    Public Sub ResizeGroupColumns() Implements ISelectPdmRecipientsView.ResizeGroupColumns
        lvGroups.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Public Sub ResizeUserColumns() Implements ISelectPdmRecipientsView.ResizeUserColumns
        lvUsers.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Public Sub DisableViewWileLoading(disable As Boolean) Implements ISelectPdmRecipientsView.DisableViewWileLoading
        UseWaitCursor = disable
        Enabled = Not disable
    End Sub

    Public Sub SelectAllUsers() Implements ISelectPdmRecipientsView.SelectAllUsers
        For Each item As ListViewItem In lvUsers.Items
            item.Checked = True
        Next
    End Sub

    Public Sub SelectAllGroups() Implements ISelectPdmRecipientsView.SelectAllGroups
        For Each item As ListViewItem In lvGroups.Items
            item.Checked = True
        Next
    End Sub
#End Region

    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        RaiseEvent Filter(Me, EventArgs.Empty)
    End Sub

    Private Sub btnAllUsers_Click(sender As Object, e As EventArgs) Handles btnAllUsers.Click
        RaiseEvent SelectAllUsersFired(Me, EventArgs.Empty)
    End Sub

    Private Sub btnAllGroups_Click(sender As Object, e As EventArgs) Handles btnAllGroups.Click
        RaiseEvent SelectAllGroupsFired(Me, EventArgs.Empty)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        RaiseEvent Apply(Me, EventArgs.Empty)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel(Me, EventArgs.Empty)
    End Sub
End Class
