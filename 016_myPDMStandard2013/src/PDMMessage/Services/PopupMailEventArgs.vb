' Event data for a mail popup. It carries the recipients as one string, user and group ID lists,
' options, an HTML body, a subject, the file concerned and the notification type. Each property
' only stores and returns its value, with no checks. Lists assigned here are shared references,
' not copies, so changes made by the handler are seen by the sender.
Imports System.Collections.Generic
Imports myPDMStandard2013.PDMMessage.Models

Namespace PDMMessage.Services
Public Class PopupMailEventArgs
    Inherits EventArgs
    Private _Recipients As String
    Private _EdmUsers As List(Of Integer)
    Private _EdmGroups As List(Of Integer)
    Private _Options As Options
    Private _HtmlContent As String
    Private _Subject As String
    ''' <summary>
    ''' Its vault-taking properties need a vault from the handler, because the file object is only
    ''' resolved when read.
    ''' </summary>
    Private _FileAndParent As FileAndParent
    Private _NotificationType As NotificationType

    Public Property Recipients As String
        Get
            Return _Recipients
        End Get
        Set(value As String)
            _Recipients = value
        End Set
    End Property
    Public Property EdmUsers As List(Of Integer)
        Get
            Return _EdmUsers
        End Get
        Set(value As List(Of Integer))
            _EdmUsers = value
        End Set
    End Property
    Public Property EdmGroups As List(Of Integer)
        Get
            Return _EdmGroups
        End Get
        Set(value As List(Of Integer))
            _EdmGroups = value
        End Set
    End Property
    Public Property Options As Options
        Get
            Return _Options
        End Get
        Set(value As Options)
            _Options = value
        End Set
    End Property
    Public Property HtmlContent As String
        Get
            Return _HtmlContent
        End Get
        Set(value As String)
            _HtmlContent = value
        End Set
    End Property

    Public Property Subject As String
        Get
            Return _Subject
        End Get
        Set(value As String)
            _Subject = value
        End Set
    End Property
    Public Property FileAndParent As FileAndParent
        Get
            Return _FileAndParent
        End Get
        Set(value As FileAndParent)
            _FileAndParent = value
        End Set
    End Property

    Public Property NotificationType As NotificationType
        Get
            Return _NotificationType
        End Get
        Set(value As NotificationType)
            _NotificationType = value
        End Set
    End Property
End Class
End Namespace
