' Drives the list view of advanced links by supplying the base list presenter with column titles,
' a delete confirmation text and the context operations it calls to load, add, reorder and remove
' items. Each operation forwards to an AdvancedLinkService that is built lazily from the view's
' configuration and vault, and items are identified by CommandId.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Presenters
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Friend Class AdvancedLinksPresenter
    Inherits ListViewWithApplySubViewPresenter(Of AdvancedLinkModel, IAdvancedLinksView)

    Private _AdvancedLinkService As AdvancedLinkService
    Private ReadOnly Property AdvancedLinkService As AdvancedLinkService
        Get
            ' Created on first access and then reused, so every operation works on the same
            ' configuration object.
            _AdvancedLinkService = If(_AdvancedLinkService, New AdvancedLinkService(_View.Configuration, _View.Vault))
            Return _AdvancedLinkService
        End Get
    End Property

    Sub New(view As IAdvancedLinksView)
        MyBase.New(view)
    End Sub

    Protected Overrides Sub InitViewStart()
        MyBase.InitViewStart()
        ' Both values must be set on the view before it starts, since every service call depends
        ' on them.
        If _View.Configuration Is Nothing Then Throw New InvalidOperationException
        If _View.Vault Is Nothing Then Throw New InvalidOperationException
    End Sub

    Protected Overrides Function LoadListViewColumns() As List(Of String)
        Return New List(Of String) From {
        _View.Standard.mcmyCAD.Traduction2("CopyLink.PDMMessage.msg001"),
        _View.Standard.mcmyCAD.Traduction2("CopyLink.PDMMessage.msg002")
        }
    End Function

    Protected Overrides Function GetDeleteListViewItemsConfirmMsg(items As List(Of AdvancedLinkModel)) As String
        Dim strItems = ""
        For Each item As AdvancedLinkModel In items
            ' Each name goes on its own line after the translated prompt.
            strItems &= vbLf & item.Name
        Next
        Return _View.Standard.mcmyCAD.Traduction2("CopyLink.PDMMessage.msg003") & strItems
    End Function

    Protected Overrides Function LoadListViewItemsFromContext() As List(Of AdvancedLinkModel)
        Return AdvancedLinkService.GetAll
    End Function

    Protected Overrides Sub AddListViewItemToContext(item As AdvancedLinkModel)
        AdvancedLinkService.Add(item)
    End Sub

    Protected Overrides Sub MoveListViewItemUpInContext(item As AdvancedLinkModel)
        AdvancedLinkService.MoveUp(item.CommandId)
    End Sub

    Protected Overrides Sub MoveListViewItemDownInContext(item As AdvancedLinkModel)
        AdvancedLinkService.MoveDown(item.CommandId)
    End Sub

    Protected Overrides Function RemoveListViewItemFromContext(item As AdvancedLinkModel) As Boolean
        AdvancedLinkService.Delete(item.CommandId)
        ' Reports success unconditionally, even when no link had that command id.
        Return True
    End Function
End Class
