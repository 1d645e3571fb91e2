' Runs the edit dialog for a single advanced link. When editing, it loads the existing link by
' command id; for a new link, it proposes a unique default name. It checks that a name and a
' message model are given, then adds or updates the link through AdvancedLinkService. A Nothing Id
' marks a new link throughout.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Presenters
Imports myPDMStandard2013.PDMMessage.Common.MVP.Views
Imports myPDMStandard2013.PDMMessage.Services
Friend Class LinkPresenter
    Inherits SimpleApplyCancelPresenter(Of AdvancedLinkModel, ILinkView)

    Private _AdvancedLinkService As AdvancedLinkService
    Private ReadOnly Property AdvancedLinkService As AdvancedLinkService
        Get
            _AdvancedLinkService = If(_AdvancedLinkService, New AdvancedLinkService(_View.Configuration, _View.Vault))
            Return _AdvancedLinkService
        End Get
    End Property

    Sub New(view As ILinkView)
        MyBase.New(view)
    End Sub

    Protected Overrides Sub InitViewStart()
        MyBase.InitViewStart()
        If _View.Configuration Is Nothing Then Throw New InvalidOperationException
        If _View.Vault Is Nothing Then Throw New InvalidOperationException
    End Sub

    Protected Overrides Sub InitViewEnd(viewModel As AdvancedLinkModel)
        MyBase.InitViewEnd(viewModel)
        If viewModel.Id = Nothing Then
            Dim i = 0
            Dim newName = String.Empty
            Dim items = DirectCast(_View.OwnerView, IAdvancedLinksView).ListViewItems
            Do
                i += 1
                ' Tries CopyLink1, CopyLink2 and so on until no list item has that name, ignoring
                ' case; if CopyLink1 and copylink2 exist, the proposal is myPDMtools\CopyLink3.
                newName = "myPDMtools\CopyLink" & i
            Loop While items IsNot Nothing AndAlso items.Any(Function(itm) Not String.IsNullOrEmpty(itm.Name) AndAlso itm.Name.ToUpper.Equals(newName.ToUpper))
            _View.Name = newName
        End If
    End Sub

    Protected Overrides Function ValidateView() As Boolean
        Dim hasError = False
        Dim errMsg = ""
        If String.IsNullOrEmpty(_View.Name) Then
            errMsg = _View.Standard.mcmyCAD.Traduction2("CopyLink.PDMMessage.msg004")
            hasError = True
        End If
        If _View.MessageModelId = Nothing Then
            ' Messages from both checks are joined by a line feed so one dialog shows them all.
            errMsg &= If(hasError, vbLf, "") & _View.Standard.mcmyCAD.Traduction2("CopyLink.PDMMessage.msg005")
            hasError = True
        End If
        If hasError Then _View.ShowMessage(errMsg, MessageType.ErrorMsg)
        Return Not hasError
    End Function

    Public Overrides Sub ApplyViewModel(viewModel As AdvancedLinkModel)
        If viewModel.Id = Nothing Then
            AdvancedLinkService.Add(viewModel)
        Else
            AdvancedLinkService.Update(viewModel)
        End If
    End Sub

    Public Overrides Function LoadViewModel() As AdvancedLinkModel
        'If modify load from context
        Return If(_View.Id = Nothing, Nothing, AdvancedLinkService.GetById(_View.CommandId))
    End Function
End Class
