Imports System.Security.Cryptography
Namespace Talsaro.ePDMCore.Library
    ''' <summary>
    ''' A setting kept protected for the Windows user (DPAPI), for a value that only this user's runs
    ''' read back, such as a password in the user's settings file.
    ''' </summary>
    Public NotInheritable Class UserProtection

        Public Shared Function Protect(ByVal stValue As String) As String
            Return Convert.ToBase64String(ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(stValue), Nothing, DataProtectionScope.CurrentUser))
        End Function

        ''' <summary>
        ''' The value Protect kept. A value kept plain (by an earlier version, or as a default) is
        ''' returned as it is.
        ''' </summary>
        Public Shared Function Unprotect(ByVal stValue As String) As String
            Try
                Return System.Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(stValue), Nothing, DataProtectionScope.CurrentUser))
            Catch ex As Exception
                Return stValue
            End Try
        End Function
    End Class
End Namespace
