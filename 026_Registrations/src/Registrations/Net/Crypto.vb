' Stand-in for the licence cipher. The cipher and its key are not part of these sources and are
' not rebuilt, so no licence code can be read or made: both directions refuse.
Namespace Registrations.Net
Public Class Crypto
    Public Function Encrypt(Text As String) As String
        Throw New NotSupportedException("The licence cipher is not available.")
    End Function

    Public Function Decrypt(Text As String) As String
        Throw New NotSupportedException("The licence cipher is not available.")
    End Function
End Class
End Namespace
