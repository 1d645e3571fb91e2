' Keeps a combo box of message models backed by _Items, whose positions match the combo box
' entries one to one. Each add, update, remove and select keeps both in step by index. The buttons
' only raise the ICrudComboboxView events, and LoadPresenter gives this view to a new
' SelectMsgModelPresenter. Adding and editing open MsgModelEditor on a new or cloned model, and an
' accepted model is passed to AfterChildViewApply, which the owner sets. SelectedItemChanged
' passes combo box selection changes on to the host.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Presenters
Imports myPDMStandard2013.PDMMessage.Views

''' <summary>
''' Chooses the message model of a task in a combo box of the vault's models, with commands to add,
''' change and delete a model (its name, subject, introduction and conclusion).
''' </summary>
Public Class SelectMsgModelUc
    Inherits UserControl
    Implements ISelectMsgModelView

    Private WithEvents cbModels As New ComboBox With {.Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private WithEvents btnAdd As New Button With {.Text = "+", .Dock = DockStyle.Right, .Width = 30}
    Private WithEvents btnEdit As New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 30}
    Private WithEvents btnDelete As New Button With {.Text = "-", .Dock = DockStyle.Right, .Width = 30}
    ''' <summary>
    ''' Each tuple pairs a model with the text shown for it; a tuple's index here is its index in
    ''' cbModels.Items, which is how a selection is mapped back to its model.
    ''' </summary>
    Private _Items As New List(Of Tuple(Of MsgModel, String))
    Private _Presenter As SelectMsgModelPresenter

    Public Event SelectedItemChanged As EventHandler

    Public Sub New()
        Controls.Add(cbModels)
        Controls.Add(btnAdd)
        Controls.Add(btnEdit)
        Controls.Add(btnDelete)
        Height = 24
    End Sub

    ''' <summary>The model chosen, or Nothing.</summary>
    Public Property SelectedValue As Object
        Get
            Return ComboboxSelectedValue
        End Get
        Set(value As Object)
            ' TryCast turns any value that is not a MsgModel into Nothing, which clears the
            ' selection.
            ComboboxSelectedValue = TryCast(value, MsgModel)
        End Set
    End Property

    ''' <summary>Chooses the model of this ID; False when there is none.</summary>
    Public Function SelectItem(ByVal msgModelId As Guid?) As Boolean
        ' With a Nothing ID the condition is false for every item, so the result is False and the
        ' selection stays as it was.
        Dim item = _Items.FirstOrDefault(Function(t) msgModelId.HasValue AndAlso t.Item1.Id = msgModelId.Value)
        If item Is Nothing Then Return False
        SelectComboboxItem(item.Item1)
        Return True
    End Function

#Region "IView"
    Public Property Id As Guid Implements IView.Id
    Public Property ViewEnabled As Boolean Implements IView.ViewEnabled
    Public Property OwnerView As IView Implements IView.OwnerView
    Public Property Vault As IEdmVault5 Implements IEdmView.Vault
    Public Property VaultName As String Implements IEdmView.VaultName

    Public Sub CloseView() Implements IView.CloseView
    End Sub

    Public Sub ShowMessage(message As String, messageType As MessageType) Implements IView.ShowMessage
        MessageBox.Show(Me, message, "PDMMessage", MessageBoxButtons.OK, If(messageType = MessageType.Err, MessageBoxIcon.Error, MessageBoxIcon.Information))
    End Sub

    Public Sub LoadPresenter() Implements IView.LoadPresenter
        ' A repeated call disposes the previous presenter before a new one is created on this
        ' view.
        If _Presenter IsNot Nothing Then _Presenter.Dispose()
        _Presenter = New SelectMsgModelPresenter(Me)
    End Sub

    Public Sub LoadSubPresenters() Implements IView.LoadSubPresenters
    End Sub
#End Region

#Region "ICrudComboboxView"
    Public Property ComboboxItems As List(Of Tuple(Of MsgModel, String)) Implements IComboboxView(Of MsgModel).ComboboxItems
        Get
            Return _Items
        End Get
        Set(value As List(Of Tuple(Of MsgModel, String)))
            ' A Nothing list is replaced by an empty one, so _Items is never Nothing, and the
            ' combo box is rebuilt from the labels in the same order.
            _Items = If(value, New List(Of Tuple(Of MsgModel, String)))
            cbModels.Items.Clear()
            For Each item In _Items
                cbModels.Items.Add(item.Item2)
            Next
        End Set
    End Property

    Public Property ComboboxSelectedValue As MsgModel Implements IComboboxView(Of MsgModel).ComboboxSelectedValue
        Get
            ' SelectedIndex is -1 when nothing is chosen; the upper bound also rejects an index
            ' past the end of _Items.
            Return If(cbModels.SelectedIndex >= 0 AndAlso cbModels.SelectedIndex < _Items.Count, _Items(cbModels.SelectedIndex).Item1, Nothing)
        End Get
        Set(value As MsgModel)
            SelectComboboxItem(value)
        End Set
    End Property

    Public Property AfterChildViewApply As Action(Of MsgModel) Implements IHasApplyChildView(Of MsgModel).AfterChildViewApply

    ''' <summary>The name 017's task pages use for AfterChildViewApply.</summary>
    Public Property OnSubViewApply As Action(Of MsgModel)
        Get
            Return AfterChildViewApply
        End Get
        Set(value As Action(Of MsgModel))
            AfterChildViewApply = value
        End Set
    End Property

    Public Event AddComboboxItemFired As EventHandler Implements ICrudComboboxView(Of MsgModel).AddComboboxItemFired
    Public Event UpdateComboboxItemFired As EventHandler Implements ICrudComboboxView(Of MsgModel).UpdateComboboxItemFired
    Public Event DeleteComboboxItemFired As EventHandler Implements ICrudComboboxView(Of MsgModel).DeleteComboboxItemFired
    Public Event ConfirmDeleteComboboxItemFired As EventHandler Implements ICrudComboboxView(Of MsgModel).ConfirmDeleteComboboxItemFired

    Public Sub ShowAddChildView() Implements IHasApplyChildView(Of MsgModel).ShowAddChildView
        ' A new model gets a fresh Id and empty column and recipient lists, so the editor starts
        ' from collections that are not Nothing.
        EditModel(New MsgModel With {.Id = Guid.NewGuid(), .MsgColumns = New List(Of MsgColumn), .DefaultRecipients = New List(Of DefaultRecipient)})
    End Sub

    Public Sub ShowEditChildView(item As MsgModel) Implements IHasApplyChildView(Of MsgModel).ShowEditChildView
        ' The editor works on a clone, so cancelling leaves the listed model unchanged; with
        ' nothing selected nothing opens.
        If item IsNot Nothing Then EditModel(CType(item.Clone(), MsgModel))
    End Sub

    Public Sub RemoveComboboxItem(value As MsgModel) Implements ICrudComboboxView(Of MsgModel).RemoveComboboxItem
        ' Items are matched by Id, not by reference, so a copy of a listed model is found too; an
        ' unknown Id changes nothing.
        Dim index As Integer = _Items.FindIndex(Function(t) t.Item1.Id = value.Id)
        If index < 0 Then Return
        _Items.RemoveAt(index)
        ' Removing the same index from both lists keeps them aligned.
        cbModels.Items.RemoveAt(index)
    End Sub

    Public Sub AddComboboxItem(item As Tuple(Of MsgModel, String)) Implements ICrudComboboxView(Of MsgModel).AddComboboxItem
        _Items.Add(item)
        ' New items go at the end of both lists, so their positions stay equal.
        cbModels.Items.Add(item.Item2)
    End Sub

    Public Sub UpdateComboboxItem(item As Tuple(Of MsgModel, String)) Implements ICrudComboboxView(Of MsgModel).UpdateComboboxItem
        ' The entry is replaced at the same index, keeping its place and giving its combo box
        ' entry the new label.
        Dim index As Integer = _Items.FindIndex(Function(t) t.Item1.Id = item.Item1.Id)
        If index < 0 Then Return
        _Items(index) = item
        cbModels.Items(index) = item.Item2
    End Sub

    Public Sub ShowConfirmDeleteComboboxItemMsg(message As String) Implements ICrudComboboxView(Of MsgModel).ShowConfirmDeleteComboboxItemMsg
        ' Only Yes raises the confirm event; No ends the delete here.
        If MessageBox.Show(Me, message, "PDMMessage", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            RaiseEvent ConfirmDeleteComboboxItemFired(Me, EventArgs.Empty)
        End If
    End Sub

    Public Sub SelectComboboxItem(value As MsgModel) Implements ICrudComboboxView(Of MsgModel).SelectComboboxItem
        ' Nothing gives -1, and a model not in the list makes FindIndex return -1 too, so both
        ' clear the selection; a changed index raises SelectedIndexChanged and so
        ' SelectedItemChanged.
        cbModels.SelectedIndex = If(value Is Nothing, -1, _Items.FindIndex(Function(t) t.Item1.Id = value.Id))
    End Sub
#End Region

    ''' <summary>Edits the model in the model dialog; on OK it is stored in the vault and handed to AfterChildViewApply.</summary>
    Private Sub EditModel(ByVal model As MsgModel)
        ' When the editor returns False, AfterChildViewApply is not called.
        If Not MsgModelEditor.Edit(Me, Vault, model) Then Return
        If AfterChildViewApply IsNot Nothing Then AfterChildViewApply.Invoke(model)
    End Sub

    Private Sub cbModels_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbModels.SelectedIndexChanged
        RaiseEvent SelectedItemChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        RaiseEvent AddComboboxItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' Edit and delete are ignored when nothing is selected, so handlers of these events get a
        ' ComboboxSelectedValue that is not Nothing.
        If ComboboxSelectedValue IsNot Nothing Then RaiseEvent UpdateComboboxItemFired(Me, EventArgs.Empty)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If ComboboxSelectedValue IsNot Nothing Then RaiseEvent DeleteComboboxItemFired(Me, EventArgs.Empty)
    End Sub
End Class
