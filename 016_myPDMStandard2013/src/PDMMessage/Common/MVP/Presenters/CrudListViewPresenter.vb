' Extends ListViewPresenter with an apply/cancel dialog. Edits stay in the list view's items until
' Apply passes the whole list to ApplyItems and closes the view; Cancel closes it without calling
' ApplyItems. Added items get a fresh Guid. Selection changes refresh the editor: one selected
' item is shown, while no selection or several selections show a blank new model.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Common.MVP.Presenters
    Public MustInherit Class CrudListViewPresenter(Of TModel As Model, TView As {IListViewView(Of TModel), IApplyCancelView})
        Inherits ListViewPresenter(Of TModel, TView)

        Public MustOverride Sub ApplyItems(ByVal items As List(Of TModel))

        Public Sub New(ByVal view As TView)
            MyBase.New(view)
        End Sub		

        #Region "Events handling"
        Protected Overrides Sub RegisterToViewEvents()
            ' The base registrations run first, and this method then adds the Apply and Cancel
            ' handlers.
            MyBase.RegisterToViewEvents()
            AddHandler _View.Apply, AddressOf OnApply
            AddHandler _View.Cancel, AddressOf OnCancel
        End Sub

        Protected Overridable Sub OnApply(sender As Object, e As EventArgs)
            ApplyItems(_View.ListViewItems)
            _View.CloseView()
        End Sub
		
        Protected Overridable Sub OnCancel(sender As Object, e As EventArgs)
            _View.CloseView()
        End Sub	

        Protected Overrides Sub OnAddListViewItemFired(sender As Object, e As EventArgs)
            If ValidateView() Then
                ' The new Guid keeps the added item distinct under Model.Equals, which compares
                ' only Id.
                Dim item = GetModelFromView(Of TModel)()
                item.Id = Guid.NewGuid
                AddListViewItemToView(item)
            End If
        End Sub

        Protected Overrides Sub OnEditListViewItemFired(sender As Object, e As EventArgs)
            ' An edit is taken only when isEditingListEnabled is set, isLoading and isUpdatingView
            ' are both clear, and ValidateView passes.
            If isEditingListEnabled AndAlso Not isLoading AndAlso Not isUpdatingView AndAlso ValidateView() Then
                Dim item As TModel = GetModelFromView(Of TModel)()
                EditListViewItemInView(item)
            End If
        End Sub
        #End Region

        #Region "ListView Rules"
        Protected Overrides Sub OnNoSelectionInListView()
            MyBase.OnNoSelectionInListView()
            'A new model is instantiated
            Dim newModel As TModel = Activator.CreateInstance(Of TModel)
            ' Loading a blank model clears the editor fields.
            UpdateViewFromModel(newModel)
        End Sub

        Protected Overrides Sub OnOneSelectionInListView(ByVal item As TModel)
            MyBase.OnOneSelectionInListView(item)
            UpdateViewFromModel(item)
        End Sub

        Protected Overrides Sub OnMultipleSelectionsInListView()
            MyBase.OnMultipleSelectionsInListView()
            'A new model is instantiated
            Dim newModel As TModel = Activator.CreateInstance(Of TModel)()
            UpdateViewFromModel(newModel)
        End Sub

        ''' <summary>
        ''' Always reports success without touching storage. The final list reaches storage only
        ''' through ApplyItems when Apply fires.
        ''' </summary>
        Protected Overrides Function RemoveListViewItemFromContext(item As TModel) As Boolean
            Return True
        End Function

        #End Region

    End Class
End Namespace
