' Generic presenter bases for the MVP screens. Presenter binds a view by reflection: properties
' with the same name on a model and on the view's contract are copied in either direction, and
' isUpdatingView is set while the view is being filled. SimpleApplyCancelPresenter loads one model
' into the view. On a valid Apply it writes the view back into that same instance and passes it to
' ApplyViewModel. ListViewPresenter fills a list view from a context, and each selection change is
' turned into enabled or disabled list commands.
Imports System.Reflection
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Common.MVP.Presenters
    ''' <summary>
    ''' Base of the presenters. The view creates its presenter and keeps no reference to it: the
    ''' constructor fills the view (InitView) and then listens to its events.
    ''' </summary>
    Public MustInherit Class Presenter(Of TView As IView)
        ''' <summary>
        ''' The view this presenter drives; set by the constructor before InitView runs.
        ''' </summary>
        Protected _View As TView
        ''' <summary>True while InitView runs.</summary>
        Protected isLoading As Boolean
        ''' <summary>True while the view is being filled from a model, so its change events can be ignored.</summary>
        Protected isUpdatingView As Boolean

        ''' <summary>
        ''' Leaves _View as Nothing and runs neither InitView nor RegisterToViewEvents.
        ''' </summary>
        Protected Sub New()
        End Sub

        Public Sub New(ByVal view As TView)
            _View = view
            ' isLoading is reset in Finally, so it does not stay True when InitView throws.
            isLoading = True
            Try
                InitView()
            Finally
                isLoading = False
            End Try
            ' Handlers are attached only after InitView, so view events raised while the view is
            ' filled reach none of them.
            RegisterToViewEvents()
        End Sub

        ''' <summary>
        ''' Hook run by the constructor before any handler is attached; overrides fill the view
        ''' here.
        ''' </summary>
        Protected Overridable Sub InitView()
        End Sub

        Protected Overridable Sub RegisterToViewEvents()
        End Sub

        ''' <summary>
        ''' Counterpart of RegisterToViewEvents; overrides remove the same handlers they added.
        ''' </summary>
        Protected Overridable Sub DeleteToViewEvents()
        End Sub

        ''' <summary>
        ''' Checked by SimpleApplyCancelPresenter.OnApply before the view is read; returning False
        ''' keeps the view open.
        ''' </summary>
        Protected Overridable Function ValidateView() As Boolean
            Return True
        End Function

        ''' <summary>A new model whose properties take the values of the view's properties of the same name.</summary>
        Protected Function GetModelFromView(Of T)() As T
            ' Activator.CreateInstance(Of T) needs a public parameterless constructor and throws
            ' when T has none.
            Dim model As T = Activator.CreateInstance(Of T)()
            UpdateModelFromView(model)
            Return model
        End Function

        ''' <summary>
        ''' The model takes the values of the view's properties of the same name that the view lets
        ''' the user change (read-write in the view's contract); the others keep their value.
        ''' </summary>
        Protected Sub UpdateModelFromView(Of T)(ByVal model As T)
            For Each modelProperty As PropertyInfo In model.GetType().GetProperties()
                Dim viewProperty As PropertyInfo = FindViewProperty(modelProperty.Name)
                ' A value is copied only when the model property is writable, the view property is
                ' both readable and writable, and the model's type accepts the view's type. For
                ' example, a String view property goes into an Object model property, but an
                ' Object view property is skipped for a String model property.
                If modelProperty.CanWrite AndAlso viewProperty IsNot Nothing AndAlso viewProperty.CanRead AndAlso viewProperty.CanWrite AndAlso modelProperty.PropertyType.IsAssignableFrom(viewProperty.PropertyType) Then
                    modelProperty.SetValue(model, viewProperty.GetValue(_View, Nothing), Nothing)
                End If
            Next
        End Sub

        ''' <summary>Shows the model in the view: each view property takes the value of the model's property of the same name.</summary>
        Protected Sub UpdateViewFromModel(Of T)(ByVal model As T)
            ' Nothing is a no-op, and isUpdatingView is then left untouched.
            If model Is Nothing Then Return
            ' Subclasses can check isUpdatingView in their view change handlers to ignore the
            ' events these setters raise. Finally clears the flag even when a setter throws.
            isUpdatingView = True
            Try
                For Each modelProperty As PropertyInfo In model.GetType().GetProperties()
                    Dim viewProperty As PropertyInfo = FindViewProperty(modelProperty.Name)
                    ' Here the view property only has to be writable, and its type must accept the
                    ' model's type.
                    If modelProperty.CanRead AndAlso viewProperty IsNot Nothing AndAlso viewProperty.CanWrite AndAlso viewProperty.PropertyType.IsAssignableFrom(modelProperty.PropertyType) Then
                        viewProperty.SetValue(_View, modelProperty.GetValue(model, Nothing), Nothing)
                    End If
                Next
            Finally
                isUpdatingView = False
            End Try
        End Sub

        ''' <summary>The property of the view's contract (TView and the interfaces it inherits) with this name.</summary>
        Private Function FindViewProperty(ByVal name As String) As PropertyInfo
            ' GetProperty on an interface type does not search the interfaces it inherits, so
            ' TView and each of its interfaces are tried in turn. DeclaredOnly limits each lookup
            ' to that type's own members, and the first match wins.
            For Each viewType As Type In {GetType(TView)}.Concat(GetType(TView).GetInterfaces())
                Dim viewProperty As PropertyInfo = viewType.GetProperty(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                ' Indexed properties are skipped, since they cannot be read or set without index
                ' arguments.
                If viewProperty IsNot Nothing AndAlso viewProperty.GetIndexParameters().Length = 0 Then Return viewProperty
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Presenter of a view with an Apply and a Cancel button that edits one model: the model is
    ''' loaded and shown, then on Apply checked, read back from the view and applied.
    ''' </summary>
    Public MustInherit Class SimpleApplyCancelPresenter(Of T, TView As IApplyCancelView)
        Inherits Presenter(Of TView)

        Public Sub New(ByVal view As TView)
            MyBase.New(view)
        End Sub

        Public MustOverride Function LoadViewModel() As T
        Public MustOverride Sub ApplyViewModel(ByVal viewModel As T)

        ''' <summary>The model shown, which Apply updates from the view and applies.</summary>
        Private _ViewModel As T

        ''' <summary>
        ''' Order: InitViewStart, load the model, fall back to a new T, show it, and then
        ''' InitViewEnd with the same instance.
        ''' </summary>
        Protected Overrides Sub InitView()
            InitViewStart()
            _ViewModel = LoadViewModel()
            ' A source with nothing to show still yields a fresh T, so Apply has an instance to
            ' update.
            If _ViewModel Is Nothing Then _ViewModel = Activator.CreateInstance(Of T)()
            UpdateViewFromModel(_ViewModel)
            InitViewEnd(_ViewModel)
        End Sub

        Protected Overridable Sub InitViewStart()
        End Sub

        Protected Overridable Sub InitViewEnd(ByVal viewModel As T)
        End Sub

        ''' <summary>
        ''' Replaces the base hook without calling it; the base version does nothing.
        ''' </summary>
        Protected Overrides Sub RegisterToViewEvents()
            AddHandler _View.Apply, AddressOf OnApply
            AddHandler _View.Cancel, AddressOf OnCancel
        End Sub

        Protected Overrides Sub DeleteToViewEvents()
            RemoveHandler _View.Apply, AddressOf OnApply
            RemoveHandler _View.Cancel, AddressOf OnCancel
        End Sub

        ''' <summary>
        ''' A failed ValidateView leaves the view open and the model unchanged. Otherwise the
        ''' instance loaded in InitView is updated in place, so its properties that the view lacks
        ''' keep their loaded values. The view closes only after ApplyViewModel has returned.
        ''' </summary>
        Protected Overridable Sub OnApply(ByVal sender As Object, ByVal e As EventArgs)
            If Not ValidateView() Then Return
            UpdateModelFromView(_ViewModel)
            ApplyViewModel(_ViewModel)
            _View.CloseView()
        End Sub

        ''' <summary>
        ''' The model is written from the view only on Apply, so closing here discards the user's
        ''' edits.
        ''' </summary>
        Protected Overridable Sub OnCancel(ByVal sender As Object, ByVal e As EventArgs)
            _View.CloseView()
        End Sub
    End Class

    ''' <summary>
    ''' Presenter of a list of models: columns and items are loaded into the view, and the editing,
    ''' deleting and moving of items follow the selection.
    ''' </summary>
    Public MustInherit Class ListViewPresenter(Of TModel As Model, TView As IListViewView(Of TModel))
        Inherits Presenter(Of TView)

        ''' <summary>Editing from the view's fields is allowed once one item is selected.</summary>
        Protected isEditingListEnabled As Boolean

        Public Sub New(ByVal view As TView)
            MyBase.New(view)
        End Sub

        Protected MustOverride Function LoadListViewItemsFromContext() As List(Of TModel)
        ''' <summary>
        ''' True when the context dropped the item; only then is its row removed from the view.
        ''' </summary>
        Protected MustOverride Function RemoveListViewItemFromContext(ByVal item As TModel) As Boolean

        ''' <summary>
        ''' Returning Nothing leaves the view's columns unchanged.
        ''' </summary>
        Protected Overridable Function LoadListViewColumns() As List(Of String)
            Return Nothing
        End Function

        ''' <summary>
        ''' Default confirmation text, the same whichever items are selected.
        ''' </summary>
        Protected Overridable Function GetDeleteListViewItemsConfirmMsg(ByVal items As List(Of TModel)) As String
            Return "Voulez vous vraiment supprimer les éléments sélectionnés ?"
        End Function

        ''' <summary>
        ''' Order: hook, columns, items from the context (Nothing becomes an empty list), column
        ''' sizing, and finally the no-selection state. That state disables every list command until
        ''' the user selects something.
        ''' </summary>
        Protected Overrides Sub InitView()
            InitViewStart()
            Dim columns As List(Of String) = LoadListViewColumns()
            If columns IsNot Nothing Then _View.ListViewColumns = columns
            Dim items As List(Of TModel) = LoadListViewItemsFromContext()
            _View.ListViewItems = If(items, New List(Of TModel))
            _View.ResizeListViewColumns()
            OnNoSelectionInListView()
        End Sub

        Protected Overridable Sub InitViewStart()
        End Sub

        Protected Overrides Sub RegisterToViewEvents()
            AddHandler _View.AddListViewItemFired, AddressOf OnAddListViewItemFired
            AddHandler _View.EditListViewItemFired, AddressOf OnEditListViewItemFired
            AddHandler _View.DeleteListViewItemsFired, AddressOf OnDeleteListViewItemsFired
            AddHandler _View.ConfirmDeleteListViewItemsFired, AddressOf OnConfirmDeleteListViewItemsFired
            AddHandler _View.MoveListViewItemUpFired, AddressOf OnMoveListViewItemUpFired
            AddHandler _View.MoveListViewItemDownFired, AddressOf OnMoveListViewItemDownFired
            AddHandler _View.ListViewSelectionChanged, AddressOf OnListViewSelectionChanged
        End Sub

        Protected Overrides Sub DeleteToViewEvents()
            RemoveHandler _View.AddListViewItemFired, AddressOf OnAddListViewItemFired
            RemoveHandler _View.EditListViewItemFired, AddressOf OnEditListViewItemFired
            RemoveHandler _View.DeleteListViewItemsFired, AddressOf OnDeleteListViewItemsFired
            RemoveHandler _View.ConfirmDeleteListViewItemsFired, AddressOf OnConfirmDeleteListViewItemsFired
            RemoveHandler _View.MoveListViewItemUpFired, AddressOf OnMoveListViewItemUpFired
            RemoveHandler _View.MoveListViewItemDownFired, AddressOf OnMoveListViewItemDownFired
            RemoveHandler _View.ListViewSelectionChanged, AddressOf OnListViewSelectionChanged
        End Sub

        Protected Overridable Sub OnAddListViewItemFired(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        Protected Overridable Sub OnEditListViewItemFired(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        ''' <summary>
        ''' Deleting takes two steps. With at least one item selected, only the confirmation message
        ''' is shown here; the removal itself happens in OnConfirmDeleteListViewItemsFired.
        ''' </summary>
        Protected Overridable Sub OnDeleteListViewItemsFired(ByVal sender As Object, ByVal e As EventArgs)
            Dim items As List(Of TModel) = _View.SelectedListViewItems
            If items Is Nothing OrElse items.Count = 0 Then Return
            _View.ShowConfrimDeleteListViewItemsMessage(GetDeleteListViewItemsConfirmMsg(items))
        End Sub

        Protected Overridable Sub OnConfirmDeleteListViewItemsFired(ByVal sender As Object, ByVal e As EventArgs)
            ' ToList takes a snapshot, so removing rows from the view does not change the
            ' collection being walked. An item the context does not remove stays in the list.
            For Each item As TModel In _View.SelectedListViewItems.ToList()
                If RemoveListViewItemFromContext(item) Then _View.DeleteListViewItem(item)
            Next
            ' The commands are recomputed for whatever remains selected.
            OnListViewSelectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnMoveListViewItemUpFired(ByVal sender As Object, ByVal e As EventArgs)
            Dim items As List(Of TModel) = _View.SelectedListViewItems
            ' Moving needs exactly one selected item. The commands are refreshed in every case, so
            ' the up and down buttons match the item's new position.
            If items IsNot Nothing AndAlso items.Count = 1 Then _View.MoveListViewItemUp(items(0))
            OnListViewSelectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnMoveListViewItemDownFired(ByVal sender As Object, ByVal e As EventArgs)
            Dim items As List(Of TModel) = _View.SelectedListViewItems
            If items IsNot Nothing AndAlso items.Count = 1 Then _View.MoveListViewItemDown(items(0))
            OnListViewSelectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnListViewSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim items As List(Of TModel) = _View.SelectedListViewItems
            ' A Nothing selection counts as zero.
            Select Case If(items Is Nothing, 0, items.Count)
                Case 0
                    OnNoSelectionInListView()
                Case 1
                    OnOneSelectionInListView(items(0))
                Case Else
                    OnMultipleSelectionsInListView()
            End Select
        End Sub

        Protected Overridable Sub OnNoSelectionInListView()
            isEditingListEnabled = False
            EnableListCommands(False, False, False, False)
        End Sub

        Protected Overridable Sub OnOneSelectionInListView(ByVal item As TModel)
            isEditingListEnabled = True
            Dim index As Integer = _View.ListViewItems.IndexOf(item)
            ' Up is enabled unless the item is first, and down unless it is last. With 3 items,
            ' index 0 gives up False and down True, and index 2 gives up True and down False. An
            ' item not found (index -1) disables both.
            EnableListCommands(True, True, index > 0, index >= 0 AndAlso index < _View.ListViewItems.Count - 1)
        End Sub

        Protected Overridable Sub OnMultipleSelectionsInListView()
            isEditingListEnabled = False
            ' Several selected items can be deleted together but not edited or moved.
            EnableListCommands(False, True, False, False)
        End Sub

        Private Sub EnableListCommands(ByVal editing As Boolean, ByVal deleting As Boolean, ByVal movingUp As Boolean, ByVal movingDown As Boolean)
            _View.EnableListViewEditing(editing)
            _View.EnableListViewDeleting(deleting)
            _View.EnableListViewMovingUp(movingUp)
            _View.EnableListViewMovingDown(movingDown)
        End Sub

        Protected Sub AddListViewItemToView(ByVal item As TModel)
            _View.AddListViewItem(item)
            _View.SelectListViewItem(item)
        End Sub

        Protected Sub EditListViewItemInView(ByVal item As TModel)
            _View.UpdateListViewItem(item)
        End Sub
    End Class
End Namespace
