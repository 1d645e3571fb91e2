' Drives a dialog in which the user picks vault users and groups as message recipients for an
' owner view. CreateAsync builds the presenter, hooks the view's events, then validates the view,
' sets column headers and loads all users and groups off the calling thread, pre-checking those
' whose ids the owner view already holds. Filter re-queries the service and carries the current
' check marks over by id. Apply writes the choice back to the owner view as a ";"-separated
' recipient string plus id lists. The user service is built lazily from the view's Vault, so Vault
' must be set before first use.
Imports myPDMStandard2013.PDMMessage.Common.Tools
Imports myPDMStandard2013.PDMMessage.Common.MVP.Presenters
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Services
Imports myPDMStandard2013.PDMMessage.Views

Namespace PDMMessage.Presenters
    Public Class SelectPdmRecipientsPresenter
        Inherits Presenter(Of ISelectPdmRecipientsView)

#Region "Properties"

        Private _EdmUserService As EdmUserService

        ''' <summary>
        ''' Created on first access from the view's Vault; both initialisation paths reject a
        ''' Nothing Vault before reaching this.
        ''' </summary>
        Public ReadOnly Property EdmUserService As EdmUserService
            Get
                If (Me._EdmUserService Is Nothing) Then
                    Me._EdmUserService = New EdmUserService(Me._View.Vault)
                End If
                Return Me._EdmUserService
            End Get
        End Property
#End Region

        Public Sub New(view As ISelectPdmRecipientsView)
            MyBase.New(view)
        End Sub

        ''' <summary>
        ''' Used only by CreateAsync, which assigns _View itself and registers events explicitly
        ''' instead of going through the base constructor.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Builds a new SelectPdmRecipientsPresenter object
        ''' </summary>
        ''' <param name="view"></param>
        ''' <returns></returns>
        Public Shared Function CreateAsync(view As ISelectPdmRecipientsView) As Task(Of SelectPdmRecipientsPresenter)
            Dim presenter As New SelectPdmRecipientsPresenter() With {._View = view}

            presenter.RegisterToViewEvents()

            ' InitViewAsync is Async, so a missing Vault or OwnerView faults the returned task
            ' instead of throwing here.
            Return presenter.InitViewAsync()
        End Function

        ''' <summary>
        ''' Loads users and groups candidates as recipients
        ''' </summary>
        Protected Overrides Sub InitView()
            If (Me._View.Vault Is Nothing) Then
                Throw New InvalidOperationException("Empty Vault")
            End If
            If (Me._View.OwnerView Is Nothing) Then
                Throw New InvalidOperationException("Empty OwnerView")
            End If

            ' The users grid gets two translated headers (keys msg024 and msg028) and the groups
            ' grid gets one (msg024).
            Me._View.UsersColumns = New List(Of String) From {
                PDMMessageCommon.Standard.mcmyCAD.Traduction2("msg024", "", "", "", "", "", ""),
                PDMMessageCommon.Standard.mcmyCAD.Traduction2("msg028", "", "", "", "", "", "")
                }

            Me._View.GroupsColumns = New List(Of String) From {
                PDMMessageCommon.Standard.mcmyCAD.Traduction2("msg024", "", "", "", "", "", "")
                }

            ' Paired with the Finally below, so the view is re-enabled even when loading throws.
            Me._View.DisableViewWileLoading(True)

            Try
                Dim users As List(Of EdmUser) = Me.EdmUserService.GetAllEdmUsers()
                Dim groups As List(Of EdmGroup) = Me.EdmUserService.GetAllEdmGroups()
                ' Check marks are set on the objects before they are handed to the view, so the
                ' view shows them already selected.
                Me.CheckUsersAndGroupsFromOwnerView(users, groups)

                Me.UpdateUsersListInView(users)
                Me.UpdateGroupsListInView(groups)
            Finally
                Me._View.DisableViewWileLoading(False)
            End Try
        End Sub
#Region "Methods for events"

        Protected Overrides Sub RegisterToViewEvents()
            AddHandler Me._View.Cancel, AddressOf OnCancel
            AddHandler Me._View.Apply, AddressOf OnApply
            AddHandler Me._View.Filter, AddressOf OnFilter
            AddHandler Me._View.SelectAllUsersFired, AddressOf OnSelectAllUsersFired
            AddHandler Me._View.SelectAllGroupsFired, AddressOf OnSelectAllGroupsFired
        End Sub

        ''' <summary>
        ''' Removes exactly the five handlers added in RegisterToViewEvents.
        ''' </summary>
        Protected Overrides Sub DeleteToViewEvents()
            RemoveHandler Me._View.Cancel, AddressOf OnCancel
            RemoveHandler Me._View.Apply, AddressOf OnApply
            RemoveHandler Me._View.Filter, AddressOf OnFilter
            RemoveHandler Me._View.SelectAllUsersFired, AddressOf OnSelectAllUsersFired
            RemoveHandler Me._View.SelectAllGroupsFired, AddressOf OnSelectAllGroupsFired
        End Sub

        Private Sub OnCancel(sender As Object, e As EventArgs)
            Me._View.CloseView()
        End Sub

        Private Sub OnApply(sender As Object, e As EventArgs)
            Dim ownerView As IRecipientsView = Me._View.OwnerView
            ' True until the first entry is written; it decides whether a ";" separator goes
            ' before the next entry.
            Dim hasNoRecipients As Boolean = True

            'Get the recipients already selected
            If (Not String.IsNullOrEmpty(ownerView.Recipients)) Then
                'Split the Recipients string
                Dim strList As List(Of String) = StringTools.ConvertToList(ownerView.Recipients, ";")
                'Clear the Recipients in the current view
                ownerView.Recipients = ""

                For Each item As String In strList
                    Try
                        ' The MailAddress is built only as a format test; a FormatException drops
                        ' the entry from the rebuilt string.
                        Dim m As New System.Net.Mail.MailAddress(item)
                        ownerView.Recipients &= If(hasNoRecipients, "", ";") & item
                        hasNoRecipients = False
                    Catch exFormat As FormatException
                        Continue For
                    End Try
                Next
            Else
                ownerView.Recipients = ""
            End If

            ' The id lists stay Nothing, not empty, when nothing of that kind is checked.
            ownerView.EdmUsers = Nothing
            ownerView.EdmGroups = Nothing

            'Add the EDM users selected
            Dim edmUsersSelected As IEnumerable(Of EdmUser) = Me._View.Users.Where(Function(u As EdmUser) u.Selected)

            If (edmUsersSelected IsNot Nothing AndAlso edmUsersSelected.Count > 0) Then
                ' The owner view gets ids here, while the recipient string below gets display
                ' names.
                ownerView.EdmUsers = edmUsersSelected.Select(Function(u As EdmUser) u.EdmId).ToList()

                For Each user As EdmUser In edmUsersSelected
                    ownerView.Recipients &= If(hasNoRecipients, "", ";") & user.FullName
                    hasNoRecipients = False
                Next
            End If

            Dim edmGroupsSelected As IEnumerable(Of EdmGroup) = Me._View.Groups.Where(Function(g As EdmGroup) g.Selected)

            If (edmGroupsSelected IsNot Nothing AndAlso edmGroupsSelected.Count > 0) Then
                ownerView.EdmGroups = edmGroupsSelected.Select(Function(g As EdmGroup) g.EdmId).ToList()

                For Each group As EdmGroup In edmGroupsSelected
                    ownerView.Recipients &= If(hasNoRecipients, "", ";") & group.Name
                    hasNoRecipients = False
                Next
            End If

            Me._View.CloseView()
        End Sub

        ''' <summary>
        ''' Replaces both lists with the filter's matches. Checked items that fall outside the new
        ''' results are no longer in the view, so Apply will not see them.
        ''' </summary>
        Private Sub OnFilter(sender As Object, e As EventArgs)
            Dim filter As String = Me._View.FilterLabel

            Dim users As List(Of EdmUser) = Me.EdmUserService.FindUsers(filter)
            Dim groups As List(Of EdmGroup) = Me.EdmUserService.FindGroups(filter)

            ' Must run before the lists are replaced, because it reads the check marks from the
            ' lists the view still shows.
            Me.CheckUsersAndGroupsFromCurrentView(users, groups)

            Me.UpdateUsersListInView(users)
            Me.UpdateGroupsListInView(groups)
        End Sub

        Private Sub UpdateUsersListInView(users As List(Of EdmUser))
            Me._View.Users = users

            Me._View.ResizeUserColumns()
        End Sub

        Private Sub UpdateGroupsListInView(groups As List(Of EdmGroup))
            Me._View.Groups = groups

            Me._View.ResizeGroupColumns()
        End Sub

        ''' <summary>
        ''' If the owner view holds no ids (Nothing or empty), the Selected flags are left as the
        ''' service returned them.
        ''' </summary>
        Private Sub CheckUsersAndGroupsFromOwnerView(users As List(Of EdmUser), groups As List(Of EdmGroup))
            Dim ownerView As IRecipientsView = Me._View.OwnerView

            Dim userIds As List(Of Integer) = ownerView.EdmUsers

            If (userIds IsNot Nothing AndAlso userIds.Count > 0) Then
                For Each user As EdmUser In users
                    user.Selected = userIds.Contains(user.EdmId)
                Next
            End If

            Dim groupIds As List(Of Integer) = ownerView.EdmGroups

            If (groupIds IsNot Nothing AndAlso groupIds.Count > 0) Then
                For Each group As EdmGroup In groups
                    group.Selected = groupIds.Contains(group.EdmId)
                Next
            End If
        End Sub

        Private Sub CheckUsersAndGroupsFromCurrentView(users As List(Of EdmUser), groups As List(Of EdmGroup))
            ' This query is lazy. It is evaluated against _View.Users at Count and Contains time,
            ' which is still before UpdateUsersListInView replaces that list.
            Dim userIdsSelected As IEnumerable(Of Integer) = Me._View.Users.Where(Function(u As EdmUser) u.Selected).Select(Function(u As EdmUser) u.EdmId)

            ' With nothing checked in the current list, the new objects keep the Selected value
            ' the service gave them.
            If (userIdsSelected IsNot Nothing AndAlso userIdsSelected.Count > 0) Then
                For Each user As EdmUser In users
                    user.Selected = userIdsSelected.Contains(user.EdmId)
                Next
            End If

            Dim groupIdsSelected As IEnumerable(Of Integer) = Me._View.Groups.Where(Function(g As EdmGroup) g.Selected).Select(Function(g As EdmGroup) g.EdmId)

            If (groupIdsSelected IsNot Nothing AndAlso groupIdsSelected.Count > 0) Then
                For Each group As EdmGroup In groups
                    group.Selected = groupIdsSelected.Contains(group.EdmId)
                Next
            End If
        End Sub

        ''' <summary>
        ''' The view performs the selection itself; the presenter only forwards the event.
        ''' </summary>
        Private Sub OnSelectAllUsersFired(sender As Object, e As EventArgs)
            Me._View.SelectAllUsers()
        End Sub

        Private Sub OnSelectAllGroupsFired(sender As Object, e As EventArgs)
            Me._View.SelectAllGroups()
        End Sub

#End Region

        ''' <summary>
        ''' Same steps as InitView, but the service calls and view updates run inside Task.Run.
        ''' Validation and header setup still run on the caller's thread before the first Await.
        ''' </summary>
        Private Async Function InitViewAsync() As Task(Of SelectPdmRecipientsPresenter)
            If (Me._View.Vault Is Nothing) Then
                Throw New InvalidOperationException("Empty Vault")
            End If
            If (Me._View.OwnerView Is Nothing) Then
                Throw New InvalidOperationException("Empty OwnerView")
            End If

            Me._View.UsersColumns = New List(Of String) From {
                PDMMessageCommon.Standard.mcmyCAD.Traduction2("msg024", "", "", "", "", "", ""),
                PDMMessageCommon.Standard.mcmyCAD.Traduction2("msg028", "", "", "", "", "", "")
                }

            Me._View.GroupsColumns = New List(Of String) From {
                PDMMessageCommon.Standard.mcmyCAD.Traduction2("msg024", "", "", "", "", "", "")
                }

            Me._View.DisableViewWileLoading(True)

            Await Task.Run(
                Sub()
                    Try
                        Dim users As List(Of EdmUser) = Me.EdmUserService.GetAllEdmUsers()
                        Dim groups As List(Of EdmGroup) = Me.EdmUserService.GetAllEdmGroups()
                        Me.CheckUsersAndGroupsFromOwnerView(users, groups)

                        Me.UpdateUsersListInView(users)
                        Me.UpdateGroupsListInView(groups)
                    Catch ex As Exception
                        ' Rethrowing faults the Task.Run task, so the exception reaches the caller
                        ' through the Await and the task returned by CreateAsync.
                        Throw
                    Finally
                        ' Runs whether loading succeeds or fails, so the view is never left
                        ' disabled by this method.
                        Me._View.DisableViewWileLoading(False)
                    End Try
                End Sub)

            ' The caller of CreateAsync receives the presenter only once both lists are in the
            ' view.
            Return Me
        End Function
    End Class
End Namespace
