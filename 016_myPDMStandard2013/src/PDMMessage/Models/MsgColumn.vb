' Serializable model for one column of a message. It holds a title, a column type, a property
' value, a link type and a TaskInfo setting. The three Label properties turn the Type, LinkType
' and TaskInfo values into display text through SharedService on each read, so the labels always
' match the current enum values.
Imports myPDMStandard2013.PDMMessage.Common.MVP.Models
Imports myPDMStandard2013.PDMMessage.Services
Imports PDMMessageCommon.Standard

Namespace PDMMessage.Models
<Serializable> Public Class MsgColumn : Inherits Model

#Region "Attributes"

    Private _Title As String
    Private _Type As MsgColumnType
    Private _PropertyValue As String
    Private _LinkType As LinkType
    Private _TaskInfo As TaskInfo

#End Region

#Region "Properties"

    Public Property Title() As String
        Get
            Return Me._Title
        End Get
        Set(ByVal value As String)
            Me._Title = value
        End Set
    End Property

    Public Property Type() As MsgColumnType
        Get
            Return Me._Type
        End Get
        Set(ByVal value As MsgColumnType)
            Me._Type = value
        End Set
    End Property

    Public Property PropertyValue() As String
        Get
            Return Me._PropertyValue
        End Get
        Set(ByVal value As String)
            Me._PropertyValue = value
        End Set
    End Property

    Public Property LinkType() As LinkType
        Get
            Return Me._LinkType
        End Get
        Set(ByVal value As LinkType)
            Me._LinkType = value
        End Set
    End Property

    Public Property TaskInfo() As TaskInfo
        Get
            Return Me._TaskInfo
        End Get
        Set(ByVal value As TaskInfo)
            Me._TaskInfo = value
        End Set
    End Property

    Public ReadOnly Property TypeLabel() As String
        Get
            Return SharedService.GetMsgColumnTypeLabel(Me.Type)
        End Get
    End Property

    Public ReadOnly Property LinkTypeLabel() As String
        Get
            Return SharedService.GetLinkTypeLabel(Me.LinkType)
        End Get
    End Property

    Public ReadOnly Property TaskInfoLabel() As String
        Get
            Return SharedService.GetTaskInfoLabel(Me.TaskInfo)
        End Get
    End Property

#End Region

End Class
End Namespace
