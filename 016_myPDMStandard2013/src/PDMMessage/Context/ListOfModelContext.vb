' Subclasses the dictionary item context for a List(Of MsgModel), passing the vault, "myPDMtools"
' and "ListOfMsgModel" to the base.
Imports Dict = myPDMStandard2013.PDMMessage.Common.Data.Context
Imports EPDM.Interop.epdm

Namespace PDMMessage.Context
Public Class ListOfModelContext : Inherits Dict.PDMDictionaryItemContext(Of List(Of Models.MsgModel))

    Public Sub New(ByVal vault As IEdmVault5)
        MyBase.New(vault, "myPDMtools", "ListOfMsgModel")
    End Sub

End Class
End Namespace
