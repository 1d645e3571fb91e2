' Model wrapping an IEdmUserGroup5 through EdmModel. It adds a display Name and a Selected flag
' that a view can toggle.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Models
Public Class EdmGroup : Inherits EdmModel(Of IEdmUserGroup5)

#Region "Properties"

    Private _Selected As Boolean
    Private _Name As String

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

#End Region

End Class
End Namespace
