' Serializable data holder for a condition: a document-type flag and extension string, an optional
' property name, rule and value test, an integer identification and a Guid, all stored without
' checks.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models
Imports DocBundle.Core
Namespace Models
<Serializable> Public Class ConditionModel
    Inherits Model
    Public Property AllDocumentType As Boolean
    Public Property Extensions As String

    Public Property WithProperties As Boolean
    Public Property PropertyName As String
    Public Property PropertyRule As PropertyRule
    Public Property PropertyValue As String

    Public Property Identification As Integer


    ''' <summary>
    ''' Defaults to Guid.Empty, because the constructor assigns nothing.
    ''' </summary>
    Private _Guid As Guid
    Public Property Guid As Guid
        Get
            Return _Guid
        End Get
        Set(value As Guid)
            _Guid = value
        End Set
    End Property

    Sub New()
    End Sub
End Class
End Namespace
