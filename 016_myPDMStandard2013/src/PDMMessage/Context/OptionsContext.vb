' Subclasses the dictionary item context for a single Options, passing the vault, "myPDMtools" and
' "pdmmessage_options" to the base.
Imports Dict = myPDMStandard2013.PDMMessage.Common.Data.Context
Imports EPDM.Interop.epdm

Namespace PDMMessage.Context
Public Class OptionsContext : Inherits Dict.PDMDictionaryItemContext(Of Models.Options)

    Public Sub New(ByVal vault As IEdmVault5)
        MyBase.New(vault, "myPDMtools", "pdmmessage_options")
    End Sub

End Class
End Namespace
