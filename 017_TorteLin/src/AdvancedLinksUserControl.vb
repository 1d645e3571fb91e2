' A Windows Forms user control that serves as the passive view in an MVP pair and shows a list of
' AdvancedLinkModel rows with add, edit, delete, reorder, copy and paste commands. Buttons,
' context menu items, keyboard shortcuts, selection changes and double-clicks do no work here.
' Each one raises a matching view event with EventArgs.Empty, so a handler must read the state it
' needs back through ListViewItems and SelectedListViewItems. The presenter built in LoadPresenter
' is handed this control. Changes then come back through the Add, Update, Delete, Move, Select and
' Enable methods, and through ShowAddChildView or ShowEditChildView, which open a LinkForm.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMMessage
Imports myPDMStandard2013.PDMMessage.Common
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Common.Tools

''' <summary>
''' Implements every member of IAdvancedLinksView. Most members are thin forwards to
''' AdavncedLinkListView or to the enabled state of buttons and menu items.
''' </summary>
Friend Class AdvancedLinksUserControl
    Implements IAdvancedLinksView

    ''' <summary>
    ''' Configuration, Vault and Standard are stored only so ShowLinkForm can pass them to each
    ''' LinkForm it opens. Set them before a child view is shown.
    ''' </summary>
    Public Property Configuration As myPDMStandard2013.myPDMtools.TaskConfigData Implements IAdvancedLinksView.Configuration
    Public Property ListViewItems As System.Collections.Generic.List(Of AdvancedLinkModel) Implements IAdvancedLinksView.ListViewItems
        Get
            ' Reads the rows back from the list control as models, so this list reflects any
            ' reordering done through MoveListViewItemUp or MoveListViewItemDown.
            Return AdavncedLinkListView.GetAllItems(Of AdvancedLinkModel)
        End Get
        Set(value As System.Collections.Generic.List(Of AdvancedLinkModel))
            ' Assigning appends rows through AddListViewItem and does not clear the rows already
            ' shown. Nothing and empty lists are ignored, so assigning them leaves the list as it
            ' is.
            If value IsNot Nothing AndAlso value.Count > 0 Then
                For Each item As AdvancedLinkModel In value
                    Me.AddListViewItem(item)
                Next
            End If
        End Set
    End Property
    Public Property SelectedListViewItems As System.Collections.Generic.List(Of AdvancedLinkModel) Implements IAdvancedLinksView.SelectedListViewItems
        Get
            Return AdavncedLinkListView.GetSelectedItems(Of AdvancedLinkModel)
        End Get
        Set(value As System.Collections.Generic.List(Of AdvancedLinkModel))
            ' Passes each model to SelectItem in turn and does not clear the current selection
            ' first. Nothing or an empty list leaves the selection unchanged.
            If value IsNot Nothing AndAlso value.Count > 0 Then
                For Each item As AdvancedLinkModel In value
                    AdavncedLinkListView.SelectItem(item)
                Next
            End If
        End Set
    End Property
    Public Property ListViewColumns As System.Collections.Generic.List(Of String) Implements IAdvancedLinksView.ListViewColumns
        Get
            Return Nothing
        End Get
        Set(value As System.Collections.Generic.List(Of String))
            ' The columns are added in the order given. AddListViewItem and UpdateListViewItem
            ' fill two cells, Name then MessageModelName, so the column list is expected to follow
            ' that order.
            AdavncedLinkListView.AddColumns(value)
        End Set
    End Property
    Public Property AfterChildViewApply As System.Action(Of AdvancedLinkModel) Implements IAdvancedLinksView.AfterChildViewApply
    Public Property Id As System.Guid Implements IAdvancedLinksView.Id
    ''' <summary>
    ''' Maps to Control.Enabled. In Windows Forms, disabling the control also blocks input to every
    ''' button and menu inside it.
    ''' </summary>
    Public Property ViewEnabled As Boolean Implements IAdvancedLinksView.ViewEnabled
        Get
            Return Me.Enabled
        End Get
        Set(value As Boolean)
            Me.Enabled = value
        End Set
    End Property
    Public Property OwnerView As PDMMessage.Common.MVP.Views.IView Implements IAdvancedLinksView.OwnerView
    Public Property Vault As IEdmVault5 Implements IAdvancedLinksView.Vault
    Public Property VaultName As String Implements IAdvancedLinksView.VaultName
    Public Property Standard As myPDMStandard2013.Standard Implements IAdvancedLinksView.Standard
    ''' <summary>
    ''' Each event below is raised with EventArgs.Empty and carries no item. The current selection
    ''' is the only context a handler gets.
    ''' </summary>
    Public Event AddListViewItemFired As EventHandler Implements IAdvancedLinksView.AddListViewItemFired
    Public Event EditListViewItemFired As EventHandler Implements IAdvancedLinksView.EditListViewItemFired
    Public Event DeleteListViewItemsFired As EventHandler Implements IAdvancedLinksView.DeleteListViewItemsFired
    Public Event ConfirmDeleteListViewItemsFired As EventHandler Implements IAdvancedLinksView.ConfirmDeleteListViewItemsFired
    Public Event MoveListViewItemUpFired As EventHandler Implements IAdvancedLinksView.MoveListViewItemUpFired
    Public Event MoveListViewItemDownFired As EventHandler Implements IAdvancedLinksView.MoveListViewItemDownFired
    Public Event ListViewSelectionChanged As EventHandler Implements IAdvancedLinksView.ListViewSelectionChanged
    Public Event SelectAllListViewItemsFired As EventHandler Implements IAdvancedLinksView.SelectAllListViewItemsFired
    Public Event CopySelectedListViewItemFired As EventHandler Implements IAdvancedLinksView.CopySelectedListViewItemFired
    Public Event PastCopiedListViewItemFired As EventHandler Implements IAdvancedLinksView.PastCopiedListViewItemFired
    Public Event ListViewRowDoubleClicked As EventHandler Implements IAdvancedLinksView.ListViewRowDoubleClicked

    Public Sub AddListViewItem(item As AdvancedLinkModel) Implements IAdvancedLinksView.AddListViewItem
        ' Row text is Name then MessageModelName. UpdateListViewItem writes the same two values
        ' and must stay in step with this line.
        AdavncedLinkListView.AddItem(item, 0, False, {item.Name, item.MessageModelName})
    End Sub
    Public Sub UpdateListViewItem(item As AdvancedLinkModel) Implements IAdvancedLinksView.UpdateListViewItem
        ' Refreshes the cells of the row already bound to this model rather than adding a new row.
        AdavncedLinkListView.UpdateItem(item, 0, {item.Name, item.MessageModelName})
    End Sub
    Public Sub DeleteListViewItem(item As AdvancedLinkModel) Implements IAdvancedLinksView.DeleteListViewItem
        AdavncedLinkListView.RemoveItem(Of AdvancedLinkModel)(item)
    End Sub
    Public Sub MoveListViewItemUp(item As AdvancedLinkModel) Implements IAdvancedLinksView.MoveListViewItemUp
        AdavncedLinkListView.MoveItemUp(Of AdvancedLinkModel)(item)
    End Sub
    Public Sub MoveListViewItemDown(item As AdvancedLinkModel) Implements IAdvancedLinksView.MoveListViewItemDown
        AdavncedLinkListView.MoveItemDown(Of AdvancedLinkModel)(item)
    End Sub
    ''' <summary>
    ''' Editing has both a toolbar button and a context-menu entry, so both are toggled together.
    ''' Moving up and down only has buttons.
    ''' </summary>
    Public Sub EnableListViewEditing(enable As Boolean) Implements IAdvancedLinksView.EnableListViewEditing
        EditLinkButton.Enabled = enable
        ModifierToolStripMenuItem.Enabled = enable
    End Sub
    Public Sub EnableListViewDeleting(enable As Boolean) Implements IAdvancedLinksView.EnableListViewDeleting
        DeleteLinkButton.Enabled = enable
        SupprimerToolStripMenuItem.Enabled = enable
    End Sub
    Public Sub EnableListViewMovingUp(enable As Boolean) Implements IAdvancedLinksView.EnableListViewMovingUp
        UpButton.Enabled = enable
    End Sub
    Public Sub EnableListViewMovingDown(enable As Boolean) Implements IAdvancedLinksView.EnableListViewMovingDown
        DownButton.Enabled = enable
    End Sub
    Public Sub SelectListViewItem(item As AdvancedLinkModel) Implements IAdvancedLinksView.SelectListViewItem
        AdavncedLinkListView.SelectItem(item)
    End Sub
    Public Sub ClearListViewSelection() Implements IAdvancedLinksView.ClearListViewSelection
        AdavncedLinkListView.ClearSelection()
    End Sub
    Public Sub ResizeListViewColumns() Implements IAdvancedLinksView.ResizeListViewColumns
        ' Sizes the columns to their content each time it is called. Calling it after adding or
        ' updating rows keeps long names visible.
        AdavncedLinkListView.ResizeColumns(myPDMStandard2013.PDMMessage.Common.Tools.ColumnHeaderAutoResizeMode.ColumnContent, True, 0)
    End Sub
    Public Sub ShowConfrimDeleteListViewItemsMessage(message As String) Implements IAdvancedLinksView.ShowConfrimDeleteListViewItemsMessage
        ' Deletion takes two events. DeleteListViewItemsFired requests it, and
        ' ConfirmDeleteListViewItemsFired is raised only when the user answers Yes here. No, or
        ' closing the box, raises nothing, so the rows stay.
        If MessageBox.Show(message, "CopyLink", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            RaiseEvent ConfirmDeleteListViewItemsFired(Me, EventArgs.Empty)
        End If
    End Sub
    Public Sub ShowAddChildView() Implements IAdvancedLinksView.ShowAddChildView
        ShowLinkForm()
    End Sub
    Public Sub ShowEditChildView(item As AdvancedLinkModel) Implements IAdvancedLinksView.ShowEditChildView
        ShowLinkForm(item)
    End Sub
    ''' <summary>
    ''' One dialog serves both add and edit. With no item, Id and CommandId keep their default
    ''' values, which marks the add case for LinkForm.
    ''' </summary>
    Private Sub ShowLinkForm(Optional item As AdvancedLinkModel = Nothing)
        ' The Using block disposes the form as soon as the modal dialog returns. Nothing on the
        ' form can be read after ShowLinkForm ends.
        Using lf As New LinkForm With {.Vault = Vault, .Configuration = Configuration, .Standard = Me.Standard, .OwnerView = Me}
            With lf
                If item IsNot Nothing Then
                    .Id = item.Id
                    .CommandId = item.CommandId
                End If
                ' Passing Me as owner centres and parents the modal dialog on this control's
                ' window and blocks input to it until the dialog closes.
                .ShowDialog(Me)
            End With
        End Using
    End Sub

    Public Sub CloseView() Implements IAdvancedLinksView.CloseView

    End Sub

    Public Sub ShowMessage(message As String, messageType As PDMMessage.Common.MVP.Views.MessageType) Implements IAdvancedLinksView.ShowMessage

    End Sub

    Public Sub LoadPresenter() Implements IAdvancedLinksView.LoadPresenter
        ' The presenter receives this view in its constructor. This control keeps no reference to
        ' it.
        Dim p As New AdvancedLinksPresenter(Me)
    End Sub

    Public Sub LoadSubPresenters() Implements IAdvancedLinksView.LoadSubPresenters

    End Sub

    ''' <summary>
    ''' RaiseEvent runs the subscribed handlers synchronously, so an exception thrown in a handler
    ''' is caught here and logged through Standard instead of reaching the Windows Forms message
    ''' loop. Every handler below follows the same pattern.
    ''' </summary>
    Private Sub AddLinkButton_Click(sender As Object, e As EventArgs) Handles AddLinkButton.Click
        Try
            RaiseEvent AddListViewItemFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub EditLinkButton_Click(sender As Object, e As EventArgs) Handles EditLinkButton.Click
        Try
            RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub DeleteLinkButton_Click(sender As Object, e As EventArgs) Handles DeleteLinkButton.Click
        Try
            RaiseEvent DeleteListViewItemsFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub UpButton_Click(sender As Object, e As EventArgs) Handles UpButton.Click
        Try
            RaiseEvent MoveListViewItemUpFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub DownButton_Click(sender As Object, e As EventArgs) Handles DownButton.Click
        Try
            RaiseEvent MoveListViewItemDownFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Context-menu entries raise the same events as the toolbar buttons, so the presenter cannot
    ''' tell which one was used.
    ''' </summary>
    Private Sub AjouterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AjouterToolStripMenuItem.Click
        Try
            RaiseEvent AddListViewItemFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub ModifierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModifierToolStripMenuItem.Click
        Try
            RaiseEvent EditListViewItemFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub SupprimerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerToolStripMenuItem.Click
        Try
            RaiseEvent DeleteListViewItemsFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub CopierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopierToolStripMenuItem.Click
        Try
            RaiseEvent CopySelectedListViewItemFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub CollerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CollerToolStripMenuItem.Click
        Try
            RaiseEvent PastCopiedListViewItemFired(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Fires on every selection change, including changes made through SelectListViewItem or
    ''' ClearListViewSelection. This lets the presenter recompute which commands are enabled.
    ''' </summary>
    Private Sub AdavncedLinkListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AdavncedLinkListView.SelectedIndexChanged
        Try
            RaiseEvent ListViewSelectionChanged(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub AdavncedLinkListView_KeyDown(sender As Object, e As KeyEventArgs) Handles AdavncedLinkListView.KeyDown
        Try
            ' With Ctrl held, only A, C and V are handled, so Ctrl+Delete does nothing. Without
            ' Ctrl, only Delete is handled, and it enters the same two-step deletion as the Delete
            ' button.
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.A : RaiseEvent SelectAllListViewItemsFired(Me, EventArgs.Empty)
                    Case Keys.C : RaiseEvent CopySelectedListViewItemFired(Me, EventArgs.Empty)
                    Case Keys.V : RaiseEvent PastCopiedListViewItemFired(Me, EventArgs.Empty)
                End Select
            Else
                Select Case e.KeyCode
                    Case Keys.Delete : RaiseEvent DeleteListViewItemsFired(Me, EventArgs.Empty)
                End Select
            End If
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click raises its own event rather than EditListViewItemFired, so the presenter
    ''' decides what a double-click does.
    ''' </summary>
    Private Sub AdavncedLinkListView_DoubleClick(sender As Object, e As EventArgs) Handles AdavncedLinkListView.DoubleClick
        Try
            RaiseEvent ListViewRowDoubleClicked(Me, EventArgs.Empty)
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub AdvancedLinksUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Translation runs only if Standard was assigned before the control loaded. If it is
            ' set later, the captions are not translated.
            If Me.Standard IsNot Nothing Then
                Me.Standard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            End If
        Catch ex As Exception
            Standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Copying and pasting are only offered in the context menu and through Ctrl+C and Ctrl+V.
    ''' Disabling the menu item does not stop the key handler from raising the event.
    ''' </summary>
    Public Sub EnableListViewCoping(enable As Boolean) Implements IAdvancedLinksView.EnableListViewCoping
        CopierToolStripMenuItem.Enabled = enable
    End Sub

    Public Sub EnableListViewPasting(enable As Boolean) Implements IAdvancedLinksView.EnableListViewPasting
        CollerToolStripMenuItem.Enabled = enable
    End Sub

End Class
