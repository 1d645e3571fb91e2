' Model for one outgoing mail shown in a popup. It holds the sender, the recipients as a single
' string, the subject and body, and integer lists for users and groups. The lists may be Nothing
' until assigned, and this class keeps the recipients string and the lists independent.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Models
Public Class PopupMailModel : Inherits Model

#Region "Attributes"

    Private _FromAddress As String
    Private _Recipients As String
    Private _Subject As String
    Private _Body As String
    Private _EdmUsers As List(Of Integer)
    Private _EdmGroups As List(Of Integer)

#End Region

#Region "Properties"

    Public Property FromAddress() As String
        Get
            Return Me._FromAddress
        End Get
        Set(ByVal value As String)
            Me._FromAddress = value
        End Set
    End Property

    Public Property Recipients() As String
        Get
            Return Me._Recipients
        End Get
        Set(ByVal value As String)
            Me._Recipients = value
        End Set
    End Property

    Public Property Subject() As String
        Get
            Return Me._Subject
        End Get
        Set(ByVal value As String)
            Me._Subject = value
        End Set
    End Property

    Public Property Body() As String
        Get
            Return Me._Body
        End Get
        Set(ByVal value As String)
            Me._Body = value
        End Set
    End Property

    Public Property EdmUsers() As List(Of Integer)
        Get
            Return Me._EdmUsers
        End Get
        Set(ByVal value As List(Of Integer))
            Me._EdmUsers = value
        End Set
    End Property

    Public Property EdmGroups() As List(Of Integer)
        Get
            Return Me._EdmGroups
        End Get
        Set(ByVal value As List(Of Integer))
            Me._EdmGroups = value
        End Set
    End Property

#End Region

End Class
End Namespace
