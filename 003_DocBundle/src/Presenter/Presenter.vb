' Base for presenters that pair a view with a service. The constructor wires the view events,
' builds the service by passing the view to its constructor, and loads the context for the view's
' file. When the view's file id is not above zero, it loads an empty context instead.
Imports DocBundle.View

Namespace Presenter
    Public MustInherit Class Presenter(Of TView As IView, TService As Services.Service)
        Protected _View As TView
        Protected _Service As TService

        Public MustOverride Sub DefineDelegates()

        Public MustOverride Sub AddViewHandlers()

        Public MustOverride Sub RemoveViewHandlers()

        Public Sub New(view As TView, Optional forceLoadContext As Boolean = False)
            ' This runs before _View is set and before any derived constructor body, so overrides
            ' can only prepare delegates.
            DefineDelegates()
            _View = view
            AddViewHandlers()
            _Service = Activator.CreateInstance(GetType(TService), {_View})
            If _View.EdmFileId > 0 Then
                If Not forceLoadContext Then
                    _Service.LoadContext(_View.EdmVault, _View.EdmFolderId, _View.EdmFileId, _View.IsTaskMode)
                Else
                    _Service.ForceLoadContext(_View.EdmVault, _View.EdmFolderId, _View.EdmFileId, _View.IsTaskMode)
                End If
            Else
                _Service.LoadEmptyContext(_View.EdmVault, _View.EdmFolderId)
            End If
        End Sub


    End Class
End Namespace
