' Serializable model of one message template: name, description, subject, introduction and
' conclusion text, plus its ordered columns and its default recipient rules. ListOfModelContext
' stores a List of these in the vault dictionary. Both list properties may be Nothing until a
' caller assigns them.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models

Namespace PDMMessage.Models
<Serializable> Public Class MsgModel : Inherits Model

#Region "Attributes"

    Private _Name As String
    Private _Description As String
    Private _Subject As String
    Private _Introduction As String
    Private _Conclusion As String
    Private _MsgColumns As List(Of MsgColumn)
    Private _DefaultRecipients As List(Of DefaultRecipient)

#End Region

#Region "Properties"

    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            Me._Name = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            Me._Description = value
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

    Public Property Introduction() As String
        Get
            Return Me._Introduction
        End Get
        Set(ByVal value As String)
            Me._Introduction = value
        End Set
    End Property

    Public Property Conclusion() As String
        Get
            Return Me._Conclusion
        End Get
        Set(ByVal value As String)
            Me._Conclusion = value
        End Set
    End Property

    Public Property MsgColumns() As List(Of MsgColumn)
        Get
            Return Me._MsgColumns
        End Get
        Set(ByVal value As List(Of MsgColumn))
            Me._MsgColumns = value
        End Set
    End Property

    Public Property DefaultRecipients() As List(Of DefaultRecipient)
        Get
            Return Me._DefaultRecipients
        End Get
        Set(ByVal value As List(Of DefaultRecipient))
            Me._DefaultRecipients = value
        End Set
    End Property

#End Region

End Class
End Namespace
