Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Common.MVP.Presenters
    ''' <summary>
    ''' Presenter of a list whose items are added and edited in a child view (a dialog with Apply
    ''' and Cancel) that stores them itself. Once the child view is closed, the list shows what the
    ''' context then holds. Moving, copying and pasting items go to the context and to the list.
    ''' </summary>
    Public MustInherit Class ListViewWithApplySubViewPresenter(Of TModel As Model, TView As {IListViewView(Of TModel), IHasApplyChildView(Of TModel)})
        Inherits ListViewPresenter(Of TModel, TView)

        ''' <summary>The item Copy took, pasted as a new item by Paste.</summary>
        Private copiedItem As TModel

        Public Sub New(ByVal view As TView)
            MyBase.New(view)
        End Sub

        Protected MustOverride Sub AddListViewItemToContext(ByVal item As TModel)
        Protected MustOverride Sub MoveListViewItemUpInContext(ByVal item As TModel)
        Protected MustOverride Sub MoveListViewItemDownInContext(ByVal item As TModel)

        Protected Overrides Sub InitView()
            MyBase.InitView()
            _View.AfterChildViewApply = AddressOf OnChildViewApplied
            _View.EnableListViewPasting(False)
        End Sub

        Protected Overrides Sub RegisterToViewEvents()
            MyBase.RegisterToViewEvents()
            AddHandler _View.ListViewRowDoubleClicked, AddressOf OnEditListViewItemFired
            AddHandler _View.SelectAllListViewItemsFired, AddressOf OnSelectAllListViewItemsFired
            AddHandler _View.CopySelectedListViewItemFired, AddressOf OnCopySelectedListViewItemFired
            AddHandler _View.PastCopiedListViewItemFired, AddressOf OnPastCopiedListViewItemFired
        End Sub

        Protected Overrides Sub DeleteToViewEvents()
            MyBase.DeleteToViewEvents()
            RemoveHandler _View.ListViewRowDoubleClicked, AddressOf OnEditListViewItemFired
            RemoveHandler _View.SelectAllListViewItemsFired, AddressOf OnSelectAllListViewItemsFired
            RemoveHandler _View.CopySelectedListViewItemFired, AddressOf OnCopySelectedListViewItemFired
            RemoveHandler _View.PastCopiedListViewItemFired, AddressOf OnPastCopiedListViewItemFired
        End Sub

        Protected Overrides Sub OnAddListViewItemFired(ByVal sender As Object, ByVal e As EventArgs)
            _View.ShowAddChildView()
            ShowItemsOfContext()
        End Sub

        Protected Overrides Sub OnEditListViewItemFired(ByVal sender As Object, ByVal e As EventArgs)
            Dim items As List(Of TModel) = _View.SelectedListViewItems
            If items Is Nothing OrElse items.Count <> 1 Then Return
            _View.ShowEditChildView(items(0))
            ShowItemsOfContext()
        End Sub

        Protected Overrides Sub OnMoveListViewItemUpFired(ByVal sender As Object, ByVal e As EventArgs)
            Dim items As List(Of TModel) = _View.SelectedListViewItems
            If items IsNot Nothing AndAlso items.Count = 1 Then MoveListViewItemUpInContext(items(0))
            MyBase.OnMoveListViewItemUpFired(sender, e)
        End Sub

        Protected Overrides Sub OnMoveListViewItemDownFired(ByVal sender As Object, ByVal e As EventArgs)
            Dim items As List(Of TModel) = _View.SelectedListViewItems
            If items IsNot Nothing AndAlso items.Count = 1 Then MoveListViewItemDownInContext(items(0))
            MyBase.OnMoveListViewItemDownFired(sender, e)
        End Sub

        Protected Overridable Sub OnSelectAllListViewItemsFired(ByVal sender As Object, ByVal e As EventArgs)
            For Each item As TModel In _View.ListViewItems
                _View.SelectListViewItem(item)
            Next
        End Sub

        Protected Overridable Sub OnCopySelectedListViewItemFired(ByVal sender As Object, ByVal e As EventArgs)
            Dim items As List(Of TModel) = _View.SelectedListViewItems
            If items Is Nothing OrElse items.Count <> 1 Then Return
            copiedItem = items(0)
            _View.EnableListViewPasting(True)
        End Sub

        ''' <summary>A copy of the copied item (with a new Id) is added to the context and the list.</summary>
        Protected Overridable Sub OnPastCopiedListViewItemFired(ByVal sender As Object, ByVal e As EventArgs)
            If copiedItem Is Nothing Then Return
            Dim item As TModel = CType(copiedItem.Clone(), TModel)
            item.Id = Nothing
            AddListViewItemToContext(item)
            _View.ClearListViewSelection()
            AddListViewItemToView(item)
        End Sub

        ''' <summary>What a child view applied, shown in the list: a new item is added, a known one updated.</summary>
        Protected Overridable Sub OnChildViewApplied(ByVal item As TModel)
            If item Is Nothing Then Return
            If _View.ListViewItems.Any(Function(i) i.Id = item.Id) Then
                EditListViewItemInView(item)
            Else
                _View.ClearListViewSelection()
                AddListViewItemToView(item)
            End If
        End Sub

        ''' <summary>Brings the list in line with the context after a child view stored its item.</summary>
        Private Sub ShowItemsOfContext()
            Dim items As List(Of TModel) = LoadListViewItemsFromContext()
            If items Is Nothing Then Return
            For Each item As TModel In items
                OnChildViewApplied(item)
            Next
            OnListViewSelectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnOneSelectionInListView(ByVal item As TModel)
            MyBase.OnOneSelectionInListView(item)
            _View.EnableListViewCoping(True)
        End Sub

        Protected Overrides Sub OnNoSelectionInListView()
            MyBase.OnNoSelectionInListView()
            _View.EnableListViewCoping(False)
        End Sub

        Protected Overrides Sub OnMultipleSelectionsInListView()
            MyBase.OnMultipleSelectionsInListView()
            _View.EnableListViewCoping(False)
        End Sub
    End Class
End Namespace
