' Wraps the vault's stored list of message models for reading, lookup by ID and deletion, all
' through one ListOfModelContext.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Context
Imports myPDMStandard2013.PDMMessage.Models

Namespace PDMMessage.Services
    ''' <summary>The message models kept in the vault dictionary: list and delete.</summary>
    Public Class ListOfModelContextService
        Private ReadOnly _Context As ListOfModelContext

        Public Sub New(ByVal vault As IEdmVault5)
            _Context = New ListOfModelContext(vault)
        End Sub

        Public Function GetAllMsgModel() As List(Of MsgModel)
            Return _Context.SerializedItemValue
        End Function

        ''' <summary>The model of this ID, or Nothing.</summary>
        Public Function GetByIdMsgModel(ByVal msgModelId As Guid) As MsgModel
            Dim models As List(Of MsgModel) = _Context.SerializedItemValue
            ' Gives Nothing when the vault holds no list or no model has that ID.
            Return models?.Find(Function(m) m.Id = msgModelId)
        End Function

        Public Sub DeleteMsgModel(ByVal msgModelId As Guid)
            Dim models As List(Of MsgModel) = _Context.SerializedItemValue
            ' The context is saved only when at least one model was removed, so an unknown ID
            ' writes nothing.
            If models Is Nothing OrElse models.RemoveAll(Function(m) m.Id = msgModelId) = 0 Then Return
            _Context.SaveChanges()
        End Sub
    End Class
End Namespace
