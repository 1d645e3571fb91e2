' Lists and searches vault users and groups, copying each match into EdmUser or EdmGroup models
' that also keep the underlying interop object. Every listing or search walks a cursor:
' GetFirst…Position starts it, GetNext… returns the current item and moves it forward, and the
' loop stops once the position reports IsNull. Name lookups go through the user manager, ID
' lookups through the vault's GetObject, and group membership through the group's own cursor. The
' only shared state is the vault and the user manager, which is cached on first use.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Interfaces

Namespace PDMMessage.Services
Public Class EdmUserService

#Region "Properties"

    Private _Vault As IEdmVault5
    ''' <summary>
    ''' Filled on the first read of UserMgr and reused afterwards.
    ''' </summary>
    Private _UserMgr As IEdmUserMgr5

#End Region

#Region "Ctor"

    ''' <summary>
    ''' A Nothing vault is rejected here, so the lazy cast and the GetObject calls below always have
    ''' a vault to work with.
    ''' </summary>
    Public Sub New(vault As IEdmVault5)
        If vault Is Nothing Then
            Throw New ArgumentNullException()
        End If
        _Vault = vault
    End Sub

    Private ReadOnly Property UserMgr As IEdmUserMgr5
        Get
            If _UserMgr Is Nothing Then
                ' The vault object itself is converted to the user manager interface at runtime,
                ' so a vault that does not support it fails on the first search rather than in the
                ' constructor.
                _UserMgr = _Vault
            End If
            Return _UserMgr
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Each user is cast to IEdmUser7 for its names and to IEdmUser10 for Email. An empty vault
    ''' gives an empty list.
    ''' </summary>
    Public Function GetAllEdmUsers() As List(Of EdmUser)
        Dim list As New List(Of EdmUser)


        'Get first position in the list
        Dim position As IEdmPos5
        Dim user As IEdmUser7
        position = UserMgr.GetFirstUserPosition
        ' GetNextUser moves position forward, so leaving that call out would make this loop never
        ' end.
        Do While Not position.IsNull
            user = CType(UserMgr.GetNextUser(position), IEdmUser7)
            list.Add(New EdmUser With {.EdmId = user.ID, .EdmObject = user, .Name = user.Name, .FullName = user.FullName, .email = CType(user, IEdmUser10).Email})
        Loop

        Return list

    End Function
    Public Function GetAllEdmGroups() As List(Of EdmGroup)
        Dim list As New List(Of EdmGroup)

        Dim position As IEdmPos5
        Dim group As IEdmUserGroup5

        position = UserMgr.GetFirstUserGroupPosition
        Do While Not position.IsNull
            group = UserMgr.GetNextUserGroup(position)
            list.Add(New EdmGroup With {.EdmId = group.ID, .EdmObject = group, .Name = group.Name})
        Loop

        Return list

    End Function

    ''' <summary>
    ''' Case-insensitive substring match on FullName. For example, "ANN" becomes "ann" and matches
    ''' "Joanne Smith". An empty filter matches every user, and a Nothing filter throws at ToLower.
    ''' </summary>
    Public Function FindUsers(filterLabel As String) As List(Of EdmUser)
        filterLabel = filterLabel.ToLower

        Dim list As New List(Of EdmUser)

        'Get first position in the list
        Dim position As IEdmPos5
        Dim user As IEdmUser7
        position = UserMgr.GetFirstUserPosition
        Do While Not position.IsNull
            user = CType(UserMgr.GetNextUser(position), IEdmUser7)
            If user.FullName.ToLower.Contains(filterLabel) Then
                list.Add(New EdmUser With {.EdmId = user.ID, .EdmObject = user, .Name = user.Name, .FullName = user.FullName, .email = CType(user, IEdmUser10).Email})
            End If

        Loop

        Return list

    End Function


    Public Function FindUsersbyFullName(filterLabel As String) As List(Of EdmUser)
        filterLabel = filterLabel.ToLower

        Dim list As New List(Of EdmUser)

        'Get first position in the list
        Dim position As IEdmPos5
        Dim user As IEdmUser7
        position = UserMgr.GetFirstUserPosition
        Do While Not position.IsNull
            user = CType(UserMgr.GetNextUser(position), IEdmUser7)
            ' Exact match with both sides trimmed and lowercased, so " Jo Doe " matches "jo doe".
            ' An inner difference such as a double space still fails.
            If user.FullName.ToLower.Trim = filterLabel.Trim Then
                list.Add(New EdmUser With {.EdmId = user.ID,
                         .EdmObject = user,
                         .Name = user.Name,
                         .FullName = user.FullName,
                         .email = CType(user, IEdmUser10).Email
                         })
            End If

        Loop

        Return list

    End Function

    Public Function FindUsersbyShortName(filterLabel As String) As List(Of EdmUser)
        filterLabel = filterLabel.ToLower

        Dim list As New List(Of EdmUser)

        'Get first position in the list
        Dim position As IEdmPos5
        Dim user As IEdmUser7
        position = UserMgr.GetFirstUserPosition
        Do While Not position.IsNull
            user = CType(UserMgr.GetNextUser(position), IEdmUser7)
            ' Compares against Initials, not Name, with the same trim and lowercase rule as the
            ' full-name search.
            If user.Initials.ToLower.Trim = filterLabel.Trim Then
                list.Add(New EdmUser With {.EdmId = user.ID,
                         .EdmObject = user,
                         .Name = user.Name,
                         .FullName = user.FullName,
                         .email = CType(user, IEdmUser10).Email
                         })
            End If

        Loop

        Return list

    End Function


    Public Function FindUsersbymail(filterLabel As String) As List(Of EdmUser)
        filterLabel = filterLabel.ToLower

        Dim list As New List(Of EdmUser)

        'Get first position in the list
        Dim position As IEdmPos5
        Dim user As IEdmUser10
        position = UserMgr.GetFirstUserPosition
        Do While Not position.IsNull
            ' Cast straight to IEdmUser10 because Email is the key being compared, and the older
            ' interfaces used elsewhere in this class do not give Email without a further cast.
            user = CType(UserMgr.GetNextUser(position), IEdmUser10)
            If user.Email.ToLower.Trim = filterLabel.Trim Then
                list.Add(New EdmUser With {.EdmId = user.ID,
                         .EdmObject = user,
                         .Name = user.Name,
                         .FullName = user.FullName,
                         .email = user.Email
                         })
            End If

        Loop

        Return list

    End Function

    Public Function FindGroups(filterLabel As String) As List(Of EdmGroup)
        filterLabel = filterLabel.ToLower
        Dim list As New List(Of EdmGroup)

        Dim position As IEdmPos5
        Dim group As IEdmUserGroup5

        position = UserMgr.GetFirstUserGroupPosition
        Do While Not position.IsNull
            group = UserMgr.GetNextUserGroup(position)
            ' Substring match on the group name, case-insensitive. An empty filter returns all
            ' groups.
            If group.Name.ToLower.Contains(filterLabel) Then
                list.Add(New EdmGroup With {.EdmId = group.ID, .EdmObject = group, .Name = group.Name})
            End If

        Loop

        Return list

    End Function
    ''' <summary>
    ''' Passes the string straight to the user manager without any lowercasing or trimming, unlike
    ''' the Find methods.
    ''' </summary>
    Public Function GetEdmUser(fullName As String) As IEdmUser5

        Return UserMgr.GetUser(fullName)

    End Function

    Public Function GetEdmGroup(name As String) As IEdmUserGroup5


        Return UserMgr.GetUserGroup(name)

    End Function

    Public Function GetEdmUser(edmUserId As Integer) As IEdmUser7

        ' Lookup by numeric ID goes through the vault rather than the user manager, and the result
        ' is cast to IEdmUser7.
        Return CType(_Vault.GetObject(EdmObjectType.EdmObject_User, edmUserId), IEdmUser7)

    End Function

    Public Function GetEdmGroup(edmGroupId As Integer) As IEdmUserGroup5

        Return CType(_Vault.GetObject(EdmObjectType.EdmObject_UserGroup, edmGroupId), IEdmUserGroup5)

    End Function


    ''' <summary>
    ''' Walks the group's own member cursor and returns the raw interop users, without mapping them
    ''' to EdmUser. A Nothing group throws on the first call.
    ''' </summary>
    Public Function GetMembers(userGroup As IEdmUserGroup5) As List(Of IEdmUser5)

        Dim list As New List(Of IEdmUser5)

        Dim position As IEdmPos5 = userGroup.GetFirstUserPosition
        Dim user As IEdmUser5 = Nothing
        While (Not position.IsNull)
            user = userGroup.GetNextUser(position)
            list.Add(user)
        End While

        Return list

    End Function

#End Region

End Class
End Namespace
