' Model wrapping an IEdmUser5 through EdmModel, with login Name, FullName and email strings. It
' also has a Selected flag that a view can toggle when users are picked as recipients.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Models
Public Class EdmUser : Inherits EdmModel(Of IEdmUser5)

#Region "Properties"

    Private _Selected As Boolean
    Private _Name As String
    Private _FullName As String
    Private _email As String

    Public Property Selected() As Boolean
        Get
            Return Me._Selected
        End Get
        Set(ByVal value As Boolean)
            Me._Selected = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property FullName() As String
        Get
            Return _FullName
        End Get
        Set(ByVal value As String)
            _FullName = value
        End Set
    End Property

    Public Property email() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            _email = value
        End Set
    End Property

#End Region

End Class
End Namespace
