' Keeps the configuration's list of advanced links in step with AdvancedLinkModel objects,
' converting between the two by property copying and filling in the message model name from the
' vault. Each link is keyed by a command id drawn from 200 to 299. Adding a link picks the lowest
' free id, and update, lookup, delete and reordering all match on that id. The configuration list
' may be Nothing until the first add.
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMMessage.Common.Tools
Imports myPDMStandard2013.PDMMessage.Services

Friend Class AdvancedLinkService
    Public Property Configuration As TaskConfigData
    Public Property Vault As EPDM.Interop.epdm.IEdmVault5
    Private _CommandIds As List(Of Integer)

    Sub New(_Configuration As TaskConfigData, _Vault As EPDM.Interop.epdm.IEdmVault5)
        Me.Configuration = _Configuration
        Me.Vault = _Vault
        _CommandIds = New List(Of Integer)
        ' Pool of command ids from 200 through 299 inclusive, so at most 100 links can get
        ' distinct ids.
        For i = 200 To 299
            _CommandIds.Add(i)
        Next
    End Sub

    Public Sub Add(advancedLinkModel As AdvancedLinkModel)
        'nouvel id
        If advancedLinkModel Is Nothing Then Throw New ArgumentNullException
        advancedLinkModel.Id = Guid.NewGuid
        Dim usedCommandIds = Configuration.AdvancedLinks?.Select(Function(al) al.CommandId).ToList
        ' Takes the first pool id that no existing link uses; with 200 and 202 taken, the new link
        ' gets 201. With no list yet it gets 200. If all 100 ids are used, First throws
        ' InvalidOperationException.
        advancedLinkModel.CommandId = If(usedCommandIds IsNot Nothing, _CommandIds.First(Function(commandId) Not usedCommandIds.Any(Function(usedCommandId) usedCommandId = commandId)), 200)
        'set Msg Model
        SetMsgModelName(advancedLinkModel)
        'conversion
        Dim advancedLink = ConvertToAdvancedLink(advancedLinkModel)
        'init AvLinks si null
        If Configuration.AdvancedLinks Is Nothing Then Configuration.AdvancedLinks = New List(Of TaskConfigData.AdvancedLink)
        'ajout dans config
        Configuration.AdvancedLinks.Add(advancedLink)
    End Sub

    Private Sub SetMsgModelName(advancedLinkModel As AdvancedLinkModel)
        'get name
        Dim listOfModelCtxSrv = New ListOfModelContextService(_Vault)
        ' The name becomes Nothing when no message model matches the id.
        advancedLinkModel.MessageModelName = listOfModelCtxSrv.GetByIdMsgModel(advancedLinkModel.MessageModelId)?.Name
    End Sub

    Public Sub Update(advancedLinkModel As AdvancedLinkModel)
        If advancedLinkModel Is Nothing Then Throw New ArgumentNullException
        Dim existingAdvLink = Configuration.AdvancedLinks.FirstOrDefault(Function(advLink) advLink.CommandId = advancedLinkModel.CommandId)
        If existingAdvLink IsNot Nothing Then
            ' Copies the model's properties onto the stored link, then refreshes the message model
            ' name on the incoming model.
            PropertyInfoUtil.Copy(advancedLinkModel, existingAdvLink)
            SetMsgModelName(advancedLinkModel)
        End If
    End Sub

    Public Function GetById(id As Integer) As AdvancedLinkModel
        ' For an Integer, comparing to Nothing means comparing to zero, so id 0 is rejected.
        If id = Nothing Then Throw New ArgumentNullException
        Dim advLink = Configuration.AdvancedLinks?.FirstOrDefault(Function(item) item.CommandId = id)
        Return If(advLink Is Nothing, Nothing, ConvertToAdvancedLinkModel(advLink))
    End Function

    Public Sub Delete(id As Integer)
        Configuration.AdvancedLinks?.RemoveAll(Function(advancedLink) advancedLink.CommandId = id)
    End Sub

    Friend Function GetAll() As List(Of AdvancedLinkModel)
        ' Returns Nothing, not an empty list, when no links exist yet.
        Return Configuration.AdvancedLinks?.Select(Function(advancedLink) ConvertToAdvancedLinkModel(advancedLink)).ToList
    End Function

    Private Function ConvertToAdvancedLinkModel(advancedLink As TaskConfigData.AdvancedLink) As AdvancedLinkModel
        Dim advancedLinkModel = New AdvancedLinkModel
        PropertyInfoUtil.Copy(advancedLink, advancedLinkModel)
        SetMsgModelName(advancedLinkModel)
        Return advancedLinkModel
    End Function

    Private Function ConvertToAdvancedLink(advancedLinkModel As AdvancedLinkModel) As TaskConfigData.AdvancedLink
        Dim advancedLink = New TaskConfigData.AdvancedLink
        PropertyInfoUtil.Copy(advancedLinkModel, advancedLink)
        Return advancedLink
    End Function

    Public Sub MoveUp(id As Integer)
        ListTools.MoveItemUp(Configuration.AdvancedLinks, Function(advancedLink) advancedLink.CommandId = id)
    End Sub

    Public Sub MoveDown(id As Integer)
        ListTools.MoveItemDown(Configuration.AdvancedLinks, Function(advancedLink) advancedLink.CommandId = id)
    End Sub
End Class
