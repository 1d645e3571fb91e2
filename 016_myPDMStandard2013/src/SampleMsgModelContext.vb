' Binds a Boolean vault dictionary item, through the base context, to the names "myPDMtools" and
' "sampleMsgModelUsed".
Imports myPDMStandard2013.PDMMessage.Common.Data.Context
Imports EPDM.Interop.epdm

Public Class SampleMsgModelContext
    Inherits PDMDictionaryItemContext(Of Boolean)

    Public Sub New(vault As IEdmVault5)
        MyBase.New(vault, "myPDMtools", "sampleMsgModelUsed")
    End Sub
End Class
