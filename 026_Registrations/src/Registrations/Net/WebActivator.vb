' Stand-in for the client of the licence activation server. That server is not part of these
' sources and is not rebuilt: no server answers here, so every call is refused as by a server
' that cannot be reached.
Namespace Registrations.Net
Public Class WebActivator
    Private ReadOnly _ProductFamily As String
    Private ReadOnly _SuiteVersion As String
    Private ReadOnly _Renewal As Boolean

    Public Sub New(ProductFamily As String, SuiteVersion As String, Renewal As Boolean)
        _ProductFamily = ProductFamily
        _SuiteVersion = SuiteVersion
        _Renewal = Renewal
    End Sub

    ''' <summary>
    ''' Returns a Success holding the licence code, or an Err; here always an Err.
    ''' </summary>
    Public Function Activate(Licence As LicenceInfo, Form As validationMailForm) As Object
        Return Unavailable()
    End Function

    Public Function Deactivate(LicenceId As String) As System.Net.Http.HttpResponseMessage
        Return New System.Net.Http.HttpResponseMessage(System.Net.HttpStatusCode.ServiceUnavailable)
    End Function

    Friend Shared Function Unavailable() As Err
        Dim oErr As New Err
        oErr.ErrorBody.ErrorCode = ErrorCode.ServerUnavailable
        oErr.ErrorBody.Message = ErrorCode.ServerUnavailable.ToString
        Return oErr
    End Function
End Class

''' <summary>
''' Sends the mail-validation contact form to the activation server; Nothing means accepted.
''' Refused here like every activation call.
''' </summary>
Public Class welvaVanAPI
    Public Sub New(ProductFamily As String, SuiteVersion As String)
    End Sub

    Public Function sendForm(Form As validationMailForm) As Object
        Return WebActivator.Unavailable()
    End Function
End Class
End Namespace
