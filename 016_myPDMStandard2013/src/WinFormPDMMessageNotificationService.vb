' Sends a notification about vault files from a Windows Forms context, leaving the work to
' NotificationService and adding dialogs around it. SendNotification either copies an email and
' stops, or attaches a popup handler, reads the configured notification type, sends through PDM or
' email, and then shows the summary text the service wrote into popMessage. OnShowPopupMail opens
' a modal PopupMailForm each time the service raises ShowPopupMail.
Imports myPDMStandard2013.PDMMessage.Services
Imports EPDM.Interop.epdm
Imports System.Windows.Forms
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage
Imports System.Net.Mail

Public Class WinFormPDMMessageNotificationService
    Private _Vault As IEdmVault5

    Public Sub New(ByVal vault As IEdmVault5)
        _Vault = vault
    End Sub

    Public Sub SendNotification(ByVal msgModelId As Guid, ByVal fps As System.Collections.Generic.List(Of FileAndParent), ByVal sendMode As SendMode, Optional ByVal task As Boolean = False, Optional ByVal recipients As String = "", Optional ByVal edmUsers As List(Of Integer) = Nothing, Optional ByVal edmGroups As List(Of Integer) = Nothing, Optional ByVal lstAttachments As List(Of Attachment) = Nothing)
        Try
            Dim service As New NotificationService(_Vault)
            ' The copy path returns before the popup handler is attached, so copies never open the
            ' popup form.
            If (sendMode = SendMode.COPY) Then
                service.CopyEmail(msgModelId, fps)
                Exit Sub
            End If
            AddHandler service.ShowPopupMail, AddressOf OnShowPopupMail
            Dim options As Options = service.GetOptions()
            Dim popMessage As String = ""
            ' If the options name neither type, nothing is sent and popMessage stays empty.
            Select Case options.NotificationType
                Case NotificationType.PDM
                    service.SendPdmNotification(msgModelId, fps, sendMode, edmUsers, edmGroups, popMessage)
                Case NotificationType.EMAIL
                    service.SendEmailNotification(msgModelId, fps, sendMode, recipients, edmUsers, edmGroups, popMessage, lstAttachments)
            End Select
            ' A true task suppresses both the summary and the error boxes, so scheduled calls need
            ' no user.
            If Not task AndAlso sendMode = SendMode.SEND Then
                MessageBox.Show(popMessage, "PDMMessage", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        Catch ex As Exception
            If Not task Then MessageBox.Show(ex.Message, "PDMMessage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnShowPopupMail(ByVal sender As Object, ByVal e As PDMMessage.Services.PopupMailEventArgs)
        Using form As Form = New PopupMailForm With {.Vault = _Vault, .Args = e, .TopMost = True}
            form.ShowDialog()
        End Using
    End Sub


End Class
