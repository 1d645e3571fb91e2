' Turns a message model and a list of files into a subject and an HTML body, and delivers them.
' The |...| fields in the subject, introduction and conclusion are resolved against the first
' file; each table row is resolved against its own file. SendPdmNotification and
' SendEmailNotification merge the model's default recipients with the given ones and fill a
' PopupMailEventArgs. They then either raise ShowPopupMail in POPUP mode, or send at once through
' SendPdmMessage or SendEmail and return the result text in popMessage. A missing model or an
' empty recipient list surfaces to the caller as an exception.
Imports System.Net
Imports System.Net.Mail
Imports System.Text
Imports System.Text.RegularExpressions
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Context
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace PDMMessage.Services
    ''' <summary>
    ''' Builds the message of a model (subject, introduction, one row per file, conclusion) and
    ''' sends it as a PDM message to vault users or as an e-mail through the SMTP server of the
    ''' options; in POPUP mode the message is handed to ShowPopupMail to be checked before sending.
    ''' </summary>
    Public Class NotificationService
        Private ReadOnly _Vault As IEdmVault5

        ''' <summary>
        ''' Raised in POPUP mode instead of sending; with no handler attached, nothing is sent.
        ''' </summary>
        Public Event ShowPopupMail As EventHandler(Of PopupMailEventArgs)

        Public Sub New(ByVal vault As IEdmVault5)
            If vault Is Nothing Then Throw New ArgumentNullException(NameOf(vault))
            _Vault = vault
        End Sub

        ''' <summary>The options stored in the vault, or new options (PDM messages) when none are.</summary>
        Public Function GetOptions() As Options
            Return If(New OptionsContext(_Vault).SerializedItemValue, New Options)
        End Function

        Public Function GetMsgModel(ByVal msgModelId As Guid) As MsgModel
            Dim models As List(Of MsgModel) = New ListOfModelContext(_Vault).SerializedItemValue
            Dim model As MsgModel = If(models Is Nothing, Nothing, models.Find(Function(m) m.Id = msgModelId))
            ' Callers get an exception rather than Nothing when the ID is not stored.
            If model Is Nothing Then Throw New InvalidOperationException("Message model not found: " & msgModelId.ToString())
            Return model
        End Function

#Region "Message"
        ''' <summary>The subject of the model, its |...| fields taken from the first file.</summary>
        Public Function GetSubject(ByVal model As MsgModel, ByVal fps As List(Of FileAndParent)) As String
            ' Without files the subject is returned raw, with its |...| fields unresolved.
            If fps Is Nothing OrElse fps.Count = 0 Then Return If(model.Subject, "")
            Return ResolveFields(If(model.Subject, ""), fps(0))
        End Function

        ''' <summary>The HTML body: introduction, a table with one row per file and one column per model column, conclusion.</summary>
        Public Function GetHtmlContent(ByVal model As MsgModel, ByVal fps As List(Of FileAndParent)) As String
            Dim html As New StringBuilder("<html><body>")
            ' The introduction and conclusion are appended without HTML encoding, so HTML in the
            ' model is kept. Without files they are appended raw, and Nothing appends nothing.
            If fps IsNot Nothing AndAlso fps.Count > 0 Then html.Append(ResolveFields(If(model.Introduction, ""), fps(0))) Else html.Append(model.Introduction)
            Dim columns As List(Of MsgColumn) = If(model.MsgColumns, New List(Of MsgColumn))
            ' The table is written only when there is at least one column and at least one file.
            If columns.Count > 0 AndAlso fps IsNot Nothing AndAlso fps.Count > 0 Then
                html.Append("<table border=""1"" cellpadding=""3"" style=""border-collapse:collapse""><tr>")
                For Each column As MsgColumn In columns
                    html.Append("<th>").Append(WebUtility.HtmlEncode(column.Title)).Append("</th>")
                Next
                html.Append("</tr>")
                For Each fp As FileAndParent In fps
                    html.Append("<tr>")
                    For Each column As MsgColumn In columns
                        html.Append("<td>").Append(GetCell(column, fp)).Append("</td>")
                    Next
                    html.Append("</tr>")
                Next
                html.Append("</table>")
            End If
            If fps IsNot Nothing AndAlso fps.Count > 0 Then html.Append(ResolveFields(If(model.Conclusion, ""), fps(0))) Else html.Append(model.Conclusion)
            Return html.Append("</body></html>").ToString()
        End Function

        Private Function GetCell(ByVal column As MsgColumn, ByVal fp As FileAndParent) As String
            ' Any column type other than PROP or LINK shows the task comment or the task result.
            Select Case column.Type
                Case MsgColumnType.PROP
                    Return WebUtility.HtmlEncode(ResolveFields(If(column.PropertyValue, ""), fp))
                Case MsgColumnType.LINK
                    Dim path As String = fp.Path(_Vault)
                    ' EXPLORE links to the folder that contains the file; any other link type
                    ' links to the file itself.
                    Dim target As String = If(column.LinkType = LinkType.EXPLORE, IO.Path.GetDirectoryName(path), path)
                    Return "<a href=""" & WebUtility.HtmlEncode(New Uri(target).AbsoluteUri) & """>" & WebUtility.HtmlEncode(IO.Path.GetFileName(path)) & "</a>"
                Case Else
                    Return WebUtility.HtmlEncode(If(column.TaskInfo = TaskInfo.COMMENT, fp.TaskComment, fp.TaskResult))
            End Select
        End Function

        ''' <summary>Replaces each |...| field of the text by its value for the file.</summary>
        Private Function ResolveFields(ByVal text As String, ByVal fp As FileAndParent) As String
            ' Text without a pipe is returned unchanged.
            If String.IsNullOrEmpty(text) OrElse Not text.Contains("|") Then Return text
            ' The file's own converter is used when it has one; otherwise a new one is built from
            ' the file and its folder.
            Dim converter As FieldConverter2 = If(fp.FieldConverter, New FieldConverter2(fp.EdmFile(_Vault), fp.EdmFolder(_Vault)))
            ' Each match is a pipe, a run of non-pipe characters and a pipe. For example, "Part
            ' |A| rev |B|" yields the matches |A| and |B|, while a lone pipe in "a|b" matches
            ' nothing.
            Return Regex.Replace(text, "[|]{1}([^|]*)[|]{1}", AddressOf converter.matchEvaluatorFunction)
        End Function
#End Region

#Region "Send"
        ''' <summary>Puts the subject and the HTML of the message on the clipboard.</summary>
        Public Sub CopyEmail(ByVal msgModelId As Guid, ByVal fps As List(Of FileAndParent))
            Dim model As MsgModel = GetMsgModel(msgModelId)
            ' The subject and the HTML are separated by a newline. The Clipboard class needs an
            ' STA thread.
            Clipboard.SetText(GetSubject(model, fps) & Environment.NewLine & GetHtmlContent(model, fps))
        End Sub

        Public Sub SendPdmNotification(ByVal msgModelId As Guid, ByVal fps As List(Of FileAndParent), ByVal sendMode As SendMode, ByVal edmUsers As List(Of Integer), ByVal edmGroups As List(Of Integer), ByRef popMessage As String)
            Dim model As MsgModel = GetMsgModel(msgModelId)
            ' Ids given by the caller come first, followed by default recipients not already
            ' present.
            Dim users As List(Of Integer) = MergeIds(edmUsers, model.DefaultRecipients, Function(d) d.EdmUsers)
            Dim groups As List(Of Integer) = MergeIds(edmGroups, model.DefaultRecipients, Function(d) d.EdmGroups)
            ' Recipients stays empty for PDM messages; FileAndParent is the first file, or Nothing
            ' when there are none.
            Dim args As New PopupMailEventArgs With {.NotificationType = NotificationType.PDM, .Options = GetOptions(), .Subject = GetSubject(model, fps),
                .HtmlContent = GetHtmlContent(model, fps), .EdmUsers = users, .EdmGroups = groups, .Recipients = "",
                .FileAndParent = If(fps IsNot Nothing AndAlso fps.Count > 0, fps(0), Nothing)}
            ' In POPUP mode nothing is sent here and popMessage is left unchanged.
            If sendMode = SendMode.POPUP Then
                RaiseEvent ShowPopupMail(Me, args)
                Return
            End If
            popMessage = SendPdmMessage(args.Subject, args.HtmlContent, users, groups)
        End Sub

        Public Sub SendEmailNotification(ByVal msgModelId As Guid, ByVal fps As List(Of FileAndParent), ByVal sendMode As SendMode, ByVal recipients As String, ByVal edmUsers As List(Of Integer), ByVal edmGroups As List(Of Integer), ByRef popMessage As String, Optional ByVal lstAttachments As List(Of Attachment) = Nothing)
            Dim model As MsgModel = GetMsgModel(msgModelId)
            Dim recipientService As New DefaultRecipientService(_Vault)
            ' The addresses come from the typed text, the users and the groups, and then from each
            ' default recipient if not already listed. List.Contains compares case-sensitively
            ' here.
            Dim addresses As List(Of String) = recipientService.GetEmailAddresses(If(recipients, ""), edmUsers, edmGroups)
            For Each defaultRecipient As DefaultRecipient In If(model.DefaultRecipients, New List(Of DefaultRecipient))
                For Each address As String In recipientService.GetEmailAddresses(defaultRecipient)
                    If Not addresses.Contains(address) Then addresses.Add(address)
                Next
            Next
            ' EdmUsers and EdmGroups carry only the caller's ids, while Recipients also includes
            ' the default recipients' addresses.
            Dim args As New PopupMailEventArgs With {.NotificationType = NotificationType.EMAIL, .Options = GetOptions(), .Subject = GetSubject(model, fps),
                .HtmlContent = GetHtmlContent(model, fps), .Recipients = String.Join(";", addresses), .EdmUsers = edmUsers, .EdmGroups = edmGroups,
                .FileAndParent = If(fps IsNot Nothing AndAlso fps.Count > 0, fps(0), Nothing)}
            If sendMode = SendMode.POPUP Then
                RaiseEvent ShowPopupMail(Me, args)
                Return
            End If
            popMessage = SendEmail(args.Options, addresses, args.Subject, args.HtmlContent, lstAttachments)
        End Sub

        ''' <summary>Sends the message to each user, and to each member of the groups, once. Returns the text to show.</summary>
        Public Function SendPdmMessage(ByVal subject As String, ByVal htmlContent As String, ByVal edmUsers As List(Of Integer), ByVal edmGroups As List(Of Integer)) As String
            Dim userService As New EdmUserService(_Vault)
            ' Keying by user ID sends one message per user. For example, user 5, listed directly
            ' and also a member of group 2, is messaged once.
            Dim recipients As New Dictionary(Of Integer, IEdmUser5)
            For Each id As Integer In If(edmUsers, New List(Of Integer))
                Dim user As IEdmUser5 = userService.GetEdmUser(id)
                If user IsNot Nothing Then recipients(user.ID) = user
            Next
            For Each id As Integer In If(edmGroups, New List(Of Integer))
                Dim group As IEdmUserGroup5 = userService.GetEdmGroup(id)
                ' An id that resolves to no group is skipped, as is an unknown user above.
                If group Is Nothing Then Continue For
                For Each member As IEdmUser5 In userService.GetMembers(group)
                    recipients(member.ID) = member
                Next
            Next
            If recipients.Count = 0 Then Throw New InvalidOperationException("No recipient")
            For Each user As IEdmUser5 In recipients.Values
                ' SendMsg is called through IEdmUser8, so each user object must also implement
                ' that interface.
                CType(user, IEdmUser8).SendMsg(subject, htmlContent)
            Next
            Return "Message sent to " & String.Join(", ", recipients.Values.Select(Function(u) u.Name))
        End Function

        ''' <summary>Sends the e-mail through the SMTP server of the options. Returns the text to show.</summary>
        Public Function SendEmail(ByVal options As Options, ByVal addresses As List(Of String), ByVal subject As String, ByVal htmlContent As String, Optional ByVal lstAttachments As List(Of Attachment) = Nothing) As String
            If addresses Is Nothing OrElse addresses.Count = 0 Then Throw New InvalidOperationException("No recipient")
            ' MailAddress throws if FromAddress is not a valid address. Disposing the message also
            ' disposes the attachments added to it.
            Using message As New MailMessage With {.From = New MailAddress(options.FromAddress), .Subject = subject, .Body = htmlContent, .IsBodyHtml = True}
                For Each address As String In addresses
                    message.To.Add(address)
                Next
                For Each attachment As Attachment In If(lstAttachments, New List(Of Attachment))
                    message.Attachments.Add(attachment)
                Next
                ' A port of 0 or less falls back to 25, the standard SMTP port.
                Using client As New SmtpClient(options.Host, If(options.Port > 0, options.Port, 25)) With {.EnableSsl = options.EnableSsl}
                    ' MACHINE uses the current Windows account, and USERNAME_PASSWORD uses the
                    ' stored credentials. Any other type sets neither.
                    Select Case options.SMTPAuthenticationType
                        Case SMTPAuthenticationType.MACHINE
                            client.UseDefaultCredentials = True
                        Case SMTPAuthenticationType.USERNAME_PASSWORD
                            client.Credentials = New NetworkCredential(options.UserName, options.Password)
                    End Select
                    ' A failed send throws out of both Using blocks, and no result text is
                    ' returned.
                    client.Send(message)
                End Using
            End Using
            Return "E-mail sent to " & String.Join(", ", addresses)
        End Function

        Private Shared Function MergeIds(ByVal ids As List(Of Integer), ByVal defaults As List(Of DefaultRecipient), ByVal pick As Func(Of DefaultRecipient, List(Of Integer))) As List(Of Integer)
            ' The caller's list is copied, not changed. For example, ids {3} merged with defaults
            ' {3, 7} gives {3, 7}.
            Dim merged As New List(Of Integer)(If(ids, New List(Of Integer)))
            For Each defaultRecipient As DefaultRecipient In If(defaults, New List(Of DefaultRecipient))
                For Each id As Integer In If(pick(defaultRecipient), New List(Of Integer))
                    If Not merged.Contains(id) Then merged.Add(id)
                Next
            Next
            Return merged
        End Function
#End Region
    End Class
End Namespace
