' Generic presenter that drives a combobox of (value, display text) tuples with add, edit and
' delete. Subclasses supply the items, the display text and the removal from storage. Add and edit
' each set a callback in AfterChildViewApply and then open a child view; when the child view
' applies, that callback inserts or updates the tuple and selects it. Delete takes two steps: the
' presenter shows a confirmation message, and only the view's ConfirmDeleteComboboxItemFired event
' removes the item from storage and from the combobox.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views

Namespace PDMMessage.Common.MVP.Presenters
    Public MustInherit Class CrudComboboxPresenter(Of T, TView As ICrudComboboxView(Of T))
        Inherits Presenter(Of TView)		

        Public Sub New(ByVal view As TView)
            MyBase.New(view)
        End Sub

        Public MustOverride Function GetDisplayMember(ByVal item As T) As String
        Public MustOverride Sub DeleteFromContext(ByVal item As T)
        Public MustOverride Function GetItems() As List(Of Tuple(Of T, String))

        ''' <summary>
        ''' Unhooks the four view handlers so later view events no longer reach this presenter.
        ''' </summary>
        Public Sub Dispose()
            DeleteToViewEvents()
        End Sub

		#Region "View Rules"
        ''' <summary>
        ''' A Nothing or empty list leaves the view untouched. Otherwise the items are loaded and
        ''' the first one is selected.
        ''' </summary>
        Protected Overrides Sub InitView()
            Dim items As List(Of Tuple(Of T, String)) = GetItems()
			If Not items Is Nothing AndAlso items.Count > 0 Then
				_View.ComboboxItems = items
                _View.ComboboxSelectedValue = items(0).Item1
            End If
        End Sub
        #End Region

        #Region "Events handling"
        Protected Overrides Sub RegisterToViewEvents()
            AddHandler _View.AddComboboxItemFired, AddressOf OnAddFired
            AddHandler _View.UpdateComboboxItemFired, AddressOf OnUpdateFired
            AddHandler _View.DeleteComboboxItemFired, AddressOf OnDeleteFired
            AddHandler _View.ConfirmDeleteComboboxItemFired, AddressOf OnConfirmDeleteFired
        End Sub

        Protected Overrides Sub DeleteToViewEvents()
            RemoveHandler _View.AddComboboxItemFired, AddressOf OnAddFired
            RemoveHandler _View.UpdateComboboxItemFired, AddressOf OnUpdateFired
            RemoveHandler _View.DeleteComboboxItemFired, AddressOf OnDeleteFired
            RemoveHandler _View.ConfirmDeleteComboboxItemFired, AddressOf OnConfirmDeleteFired
        End Sub

        Protected Overridable Sub OnAddFired(sender As Object, e As EventArgs)
            ' The callback is assigned before the child view is shown. OnUpdateFired assigns its
            ' own callback, so whichever of the two ran last decides what an apply does.
            _View.AfterChildViewApply = AddressOf OnSubViewApplyAdd						
            _View.ShowAddChildView()
        End Sub
		
		Private Sub OnSubViewApplyAdd(item As T)
			_View.AddComboboxItem(New Tuple(Of T, String)(item, GetDisplayMember(item)))
			_View.SelectComboboxItem(item)
		End Sub
		
        Protected Overridable Sub OnUpdateFired(sender As Object, e As EventArgs)
            _View.AfterChildViewApply = AddressOf OnSubViewApplyUpdate
            _View.ShowEditChildView(_View.ComboboxSelectedValue)
        End Sub
		
        Private Sub OnSubViewApplyUpdate(item As T)
			_View.UpdateComboboxItem(New Tuple(Of T, String)(item, GetDisplayMember(item)))
			_View.SelectComboboxItem(item)
		End Sub	

        Protected Overridable Sub OnDeleteFired(sender As Object, e As EventArgs)
            ' The prompt names the currently selected item through GetDisplayMember.
            _View.ShowConfirmDeleteComboboxItemMsg("Voulez vous vraiment supprimer l'élément " & GetDisplayMember(_View.ComboboxSelectedValue) & "?")
        End Sub

        ''' <summary>
        ''' The item is removed from storage first and from the combobox second. The last remaining
        ''' item is then selected; for example, with three items, deleting one leaves count 2 and
        ''' selects index 1. If the list becomes empty, the selection is left as it is.
        ''' </summary>
        Protected Overridable Sub OnConfirmDeleteFired(sender As Object, e As EventArgs)
            DeleteFromContext(_View.ComboboxSelectedValue)
            _View.RemoveComboboxItem(_View.ComboboxSelectedValue)
            Dim count As Integer = If(_View.ComboboxItems Is Nothing, 0, _View.ComboboxItems.Count)

            If count > 0 Then
                _View.ComboboxSelectedValue = _View.ComboboxItems(count - 1).Item1
            End If
        End Sub
        #End Region

    End Class
End Namespace
