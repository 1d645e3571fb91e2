Option Strict On
Option Explicit On

Imports myPDMStandard2013.PDMMessage.Models
Imports System.Net.Mail
Imports EPDM.Interop.epdm

Namespace PDMMessage.Services
    ''' <summary>
    ''' Turns recipient text plus user and group ids into lowercase e-mail addresses. A user or
    ''' group counts only when its id is listed and its name also appears in the text.
    ''' </summary>
    Public Class DefaultRecipientService
        Private _EdmUserService As EdmUserService
        Private _Vault As IEdmVault5

        Private ReadOnly Property EdmUserService As EdmUserService
            Get
                If (Me._EdmUserService Is Nothing) Then
                    Me._EdmUserService = New EdmUserService(Me._Vault)
                End If
                Return Me._EdmUserService
            End Get
        End Property

        Public Sub New(vault As IEdmVault5)
            ' Checked here because EdmUserService is only created later, on first use.
            If (vault Is Nothing) Then Throw New ArgumentNullException()

            Me._Vault = vault
        End Sub
        ''' <summary>
        ''' Returns all the mail addresses of the recipients of a default recipients. It includes all the email addresses, all the EDM users
        ''' extracts from the default recipients
        ''' </summary>
        ''' <param name="defaultRecipient"></param>
        ''' <returns></returns>
        Public Function GetEmailAddresses(defaultRecipient As DefaultRecipient) As List(Of String)
            ' PDM_VAR recipients and empty recipient text give no addresses. Ids alone can never
            ' match without names.
            If (defaultRecipient.Type = DefaultRecipientType.PDM_VAR OrElse String.IsNullOrEmpty(defaultRecipient.Recipients)) Then
                Return New List(Of String)
            End If

            Return Me.GetEmailAddresses(defaultRecipient.Recipients, defaultRecipient.EdmUsers, defaultRecipient.EdmGroups)
        End Function

        ''' <summary>
        ''' Returns all the mail addresses from a ";" separated recipients string plus the recipients of subscribed EDM usersn or EDM groups
        ''' </summary>
        ''' <param name="recipientstr">
        ''' This can be a mix of email addresses and edm user/group names, with ";" as separation character
        ''' </param>
        ''' <param name="edmUsers">List of EDM user ids</param>
        ''' <param name="edmGroups">List of EDM group ids</param>
        ''' <returns></returns>
        Public Function GetEmailAddresses(recipientstr As String, edmUsers As List(Of Integer), edmGroups As List(Of Integer)) As List(Of String)
            ' recipientstr must not be Nothing, since Split is called on it directly.
            Dim str As String = recipientstr

            'Get a list with all the items between the ";"s
            Dim recipients As List(Of String) = str.Split(";"c).ToList()
            'Remove the empty items, all to lower case
            Me.ClearAndLowerCase(recipients)

            Return Me.GetEmailAddresses(recipients, edmUsers, edmGroups)
        End Function

        Public Function GetEmailAddresses(recipients As List(Of String), edmUsers As List(Of Integer), edmGroups As List(Of Integer)) As List(Of String)
            'Remove the empty items, all to lower case
            Me.ClearAndLowerCase(recipients)

            Dim emailAddresses As New List(Of String)
            Dim edmUsersAndGroups As New List(Of String)

            ' Typed addresses come first; user and group e-mails are appended only if not already
            ' present.
            Me.ExtractMailAddressesAndEdmUsersAndGroups(recipients, emailAddresses, edmUsersAndGroups)
            Me.RetrieveEdmUsersEmails(edmUsers, edmUsersAndGroups, emailAddresses)
            Me.RetrieveEdmGroupEmails(edmGroups, edmUsersAndGroups, emailAddresses)

            Return emailAddresses
        End Function

        Private Sub ClearAndLowerCase(recipients As List(Of String))
            recipients.RemoveAll(Function(r As String) String.IsNullOrEmpty(r))
            'Turn all to lower case, because EDM treates the users and groups names case insensitive
            For i As Integer = 0 To recipients.Count - 1
                ' Lowercasing lets names match the lowercased FullName and group Name used below.
                recipients(i) = recipients(i).ToLower()
            Next
        End Sub

        Private Sub ExtractMailAddressesAndEdmUsersAndGroups(recipients As List(Of String), ByRef mailAddresses As List(Of String), ByRef edmUsersAndGroups As List(Of String))
            'Separate email addreess from edm user or group names
            For Each recipient As String In recipients
                Try
                    Dim mailAddress As New System.Net.Mail.MailAddress(recipient)
                    ' The entry is stored as typed, lowercased, not as the address parsed from it.
                    mailAddresses.Add(recipient)
                Catch exFormat As FormatException
                    ' Anything that is not a valid address is taken as a user or group name, kept
                    ' once.
                    If (Not edmUsersAndGroups.Contains(recipient)) Then
                        edmUsersAndGroups.Add(recipient)  'recipient is an Edm user or group
                    End If
                End Try
            Next
        End Sub
#Region "Get Edm users email addresses"


        Public Sub RetrieveEdmUsersEmails(edmUsersIds As List(Of Integer), edmUsersAndGroups As List(Of String), ByRef emailAddresses As List(Of String))
            'Check if there are Edm users subscribed
            If (edmUsersIds IsNot Nothing AndAlso edmUsersIds.Count > 0) Then

                Dim edmUser As IEdmUser10 = Nothing 'Needed for Email property
                Dim edmUserName As String = ""

                For Each edmUserId As Integer In edmUsersIds
                    edmUser = CType(Me.EdmUserService.GetEdmUser(edmUserId), IEdmUser10)

                    If (edmUser IsNot Nothing) Then
                        ' Matching is by full name, the form the presenter writes into Recipients.
                        edmUserName = edmUser.FullName.ToLower() 'Names are lower case

                        If (edmUsersAndGroups.Contains(edmUserName)) Then
                            'Retrieves the Edm user email
                            Me.RetrieveEdmUserEmail(edmUser, emailAddresses)
                        End If
                    End If
                Next
            End If
        End Sub

        Private Sub RetrieveEdmUserEmail(edmUser As IEdmUser10, ByRef emailAddresses As List(Of String))
            ' Lowercased so the duplicate check ignores case. Empty or invalid e-mails are skipped
            ' silently.
            Dim edmUserMailAddress As String = edmUser.Email.ToLower()

            If (Not String.IsNullOrEmpty(edmUserMailAddress) AndAlso Not emailAddresses.Contains(edmUserMailAddress)) Then
                Try
                    Dim addr As New MailAddress(edmUserMailAddress)
                    emailAddresses.Add(edmUserMailAddress)
                Catch ex As Exception
                    'Do nothing because it is not valid
                End Try
            End If
        End Sub

        Private Sub RetrieveEdmGroupEmails(edmGroupsIds As List(Of Integer), edmUsersAndGroups As List(Of String), ByRef emailAddresses As List(Of String))
            'Check if there are Edm groups subscribed
            If (edmGroupsIds IsNot Nothing AndAlso edmGroupsIds.Count > 0) Then

                Dim edmGroup As IEdmUserGroup5 = Nothing 'Needed for retrieve members
                Dim edmGroupName As String = ""
                Dim groupMembers As List(Of IEdmUser5) = Nothing

                For Each edmGroupId As Integer In edmGroupsIds
                    edmGroup = Me.EdmUserService.GetEdmGroup(edmGroupId)
                    'Get name in lower case, it is case insensitive in EDM
                    edmGroupName = edmGroup.Name.ToLower()

                    ' Members are added only when the group's name appears in the recipient text.
                    If (edmUsersAndGroups.Contains(edmGroupName)) Then
                        'Recuperates the Edm group members
                        groupMembers = Me.EdmUserService.GetMembers(edmGroup)

                        ' Members shared by several groups, or also selected directly, are added
                        ' once because RetrieveEdmUserEmail checks for duplicates.
                        For Each groupMember As IEdmUser5 In groupMembers
                            'Recuperates the email of the group member
                            Me.RetrieveEdmUserEmail(CType(groupMember, IEdmUser10), emailAddresses)
                        Next
                    End If

                Next
            End If

        End Sub
#End Region
    End Class
End Namespace
