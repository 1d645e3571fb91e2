' Settings model stored by OptionsContext. It holds the notification type and the SMTP parameters
' used to send mail: sender address, host, port, authentication type, credentials and the SSL
' flag. ConfigureSmtpPresenter loads this object, lets the view edit it and writes it back whole.
' Port is a plain Int32, and this class does no range check on it.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Models
Public Class Options : Inherits Model

#Region "Attributes"

    Private _NotificationType As NotificationType

    Private _FromAddress As String
    Private _Host As String
    Private _Port As Int32
    Private _SMTPAuthenticationType As SMTPAuthenticationType
    Private _UserName As String
    Private _Password As String
    Private _EnableSsl As Boolean

#End Region

#Region "Properties"

    Public Property NotificationType() As NotificationType
        Get
            Return Me._NotificationType
        End Get
        Set(ByVal value As NotificationType)
            Me._NotificationType = value
        End Set
    End Property

    Public Property FromAddress() As String
        Get
            Return Me._FromAddress
        End Get
        Set(ByVal value As String)
            Me._FromAddress = value
        End Set
    End Property

    Public Property Host() As String
        Get
            Return Me._Host
        End Get
        Set(ByVal value As String)
            Me._Host = value
        End Set
    End Property

    Public Property Port() As Int32
        Get
            Return Me._Port
        End Get
        Set(ByVal value As Int32)
            Me._Port = value
        End Set
    End Property

    Public Property SMTPAuthenticationType() As SMTPAuthenticationType
        Get
            Return Me._SMTPAuthenticationType
        End Get
        Set(ByVal value As SMTPAuthenticationType)
            Me._SMTPAuthenticationType = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(ByVal value As String)
            Me._UserName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return Me._Password
        End Get
        Set(ByVal value As String)
            Me._Password = value
        End Set
    End Property

    Public Property EnableSsl() As Boolean
        Get
            Return Me._EnableSsl
        End Get
        Set(ByVal value As Boolean)
            Me._EnableSsl = value
        End Set
    End Property

#End Region

End Class
End Namespace
