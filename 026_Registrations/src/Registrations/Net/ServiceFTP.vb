' Stand-in for the maker's link service, which handed out web links and the list of refused
' mail domains from its server. That server is not to be had: no link and no domain is known.
Namespace Registrations.Net
Public Class ServiceFTP
    Public Enum e_SiteWebLink
        Link_RegistrationsMailSupport
        Link_RegistrationsMailSupportFree
        SWBase
        BuyGoldSite
        WelvaVanSerialUpdateWebSite
    End Enum

    Public Shared Function GetWebSiteLink(Link As e_SiteWebLink, EditorName As String) As List(Of String)
        Return New List(Of String)
    End Function

    Public Shared Function GetEmailInvalid(SuiteName As String) As List(Of String)
        Return New List(Of String)
    End Function
End Class
End Namespace
