Option Compare Text
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

''' <summary>
''' Service class for PDMReport.
''' </summary>
Public NotInheritable Class clService

    ''' <summary>
    ''' Gets all users name.
    ''' </summary>
    ''' <param name="edmVault">The EDM vault.</param>
    ''' <param name="myPDMStandard">The PDMStandard object.</param>
    ''' <returns>The list of users name.</returns>
  Public Shared Function GetAllUsersName(ByVal edmVault As IEdmVault5, ByVal myPDMStandard As myPDMStandard2013.Standard) As List(Of String)
    ' Whatever was collected before an exception is still returned, so on failure the caller gets
    ' a partial or empty list, not Nothing.
    Dim lstUserName As New List(Of String)
    Try
      Dim myUserMgr As IEdmUserMgr5 = edmVault.CreateUtility(EdmUtility.EdmUtil_UserMgr)
      Dim myUserPos As IEdmPos5 = myUserMgr.GetFirstUserPosition
      ' GetNextUser moves myUserPos to the next entry, and the loop ends once the position is
      ' null.
      Do While Not myUserPos.IsNull
        Dim myUser As IEdmUser5 = myUserMgr.GetNextUser(myUserPos)
        lstUserName.Add(myUser.Name)
      Loop
      Return lstUserName
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation)
      ' Err is the Visual Basic error object, passed together with the exception to the shared
      ' log.
      myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      Return lstUserName
    End Try

  End Function

    ''' <summary>
    ''' Gets the user ID.
    ''' </summary>
    ''' <param name="UserName">The user name.</param>
    ''' <param name="edmVault">The EDM vault.</param>
    ''' <param name="myPDMStandard">The PDMStandard object.</param>
  Public Shared Function GetUserId(ByVal UserName As String, ByVal edmVault As IEdmVault5, ByVal myPDMStandard As myPDMStandard2013.Standard) As Integer
    Try
      ' The vault object is cast directly to the user manager interface; a failed cast falls into
      ' the Catch and also yields 0.
      Dim myUser As IEdmUser5 = CType(edmVault, IEdmUserMgr5).GetUser(UserName)
      If myUser IsNot Nothing Then
        Return myUser.ID
      Else
        ' 0 is returned both when the name is unknown and after an error, so callers cannot tell
        ' the two apart.
        Return 0
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation)
      myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      Return 0
    End Try
  End Function

    ''' <summary>
    ''' Gets the group ID.
    ''' </summary>
    ''' <param name="GroupName">The group name.</param>
    ''' <param name="edmVault">The EDM vault.</param>
    ''' <param name="myPDMStandard">The PDMStandard object.</param>
  Public Shared Function GetGroupId(ByVal GroupName As String, ByVal edmVault As IEdmVault5, ByVal myPDMStandard As myPDMStandard2013.Standard) As Integer
    Try
      ' Same contract as GetUserId: the group ID, or 0 when the group is not found or any call
      ' fails.
      Dim myGroup As IEdmUserGroup5 = CType(edmVault, IEdmUserMgr5).GetUserGroup(GroupName)
      If myGroup IsNot Nothing Then
        Return myGroup.ID
      Else
        Return 0
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation)
      myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      Return 0
    End Try
  End Function

    ''' <summary>
    ''' Gets the preview state.
    ''' </summary>
    ''' <param name="FilePath">The file path.</param>
    ''' <param name="edmVault">The EDM vault.</param>
    ''' <param name="myPDMStandard">The PDMStandard object.</param>
  Public Shared Function GetPreviewState(ByVal FilePath As String, ByVal edmVault As IEdmVault5, ByVal myPDMStandard As myPDMStandard2013.Standard) As String
    ' Empty is the result whenever an exception is caught.
    Dim strState As String = String.Empty
    Try
      Dim objEdmHistory As IEdmHistory = edmVault.CreateUtility(EdmUtility.EdmUtil_History)
      Dim myFile As IEdmFile5 = edmVault.GetFileFromPath(FilePath)
      objEdmHistory.AddFile(myFile.ID)

      Dim EdmHistoryList() As EdmHistoryItem = Nothing
      objEdmHistory.GetHistory(EdmHistoryList)

      ' This reads the second-to-last history entry, so the history needs at least two entries;
      ' with fewer, the result is empty without going through the Catch. Line feeds
      ' become periods, so "A" + vbLf + "B" gives "A.B".
      If EdmHistoryList.Length < 2 Then
        Return strState
      End If
      strState = Replace(EdmHistoryList(EdmHistoryList.Length - 2).moData.mbsStrData2, vbLf, ".")
      Return strState
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation)
      myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      Return strState
    End Try
  End Function

    ''' <summary>
    ''' Gets the preview state.
    ''' </summary>
    ''' <param name="FilePath">The file path.</param>
    ''' <param name="edmVault">The EDM vault.</param>
    ''' <param name="myPDMStandard">The PDMStandard object.</param>
  Public Shared Function GetPreviewStateTuple(ByVal FilePath As String, ByVal edmVault As IEdmVault5, ByVal myPDMStandard As myPDMStandard2013.Standard) As Tuple(Of String, String, Date)
    Dim strState As String = String.Empty
    Try
      Dim objEdmHistory As IEdmHistory = edmVault.CreateUtility(EdmUtility.EdmUtil_History)
      Dim myFile As IEdmFile5 = edmVault.GetFileFromPath(FilePath)

      ' An unresolved path returns Nothing without a message or log entry.
      If myFile IsNot Nothing Then
        objEdmHistory.AddFile(myFile.ID)
      Else
        Return Nothing
      End If

      Dim EdmHistoryList() As EdmHistoryItem = Nothing
      objEdmHistory.GetHistory(EdmHistoryList)

      ' A one-entry history has no entry at index 1, so Nothing is returned here instead of going
      ' through the Catch.
      If EdmHistoryList.Length = 1 Then
        Return Nothing
      End If

      Dim itemEdmHistoryList As EdmHistoryItem = EdmHistoryList(1)
      ' Transition of last version
      Dim TransitionState As String = itemEdmHistoryList.moData.mbsStrData2  

      ' Line feeds become periods to keep the text on one line, e.g. "A" + vbLf + "B" gives "A.B".
      TransitionState = Replace(TransitionState, vbLf, ".")
      ' Item1 is the transition text, Item2 the user name and Item3 the date of the same history
      ' entry.
      Return New Tuple(Of String, String, Date)(TransitionState, itemEdmHistoryList.mbsUserName, itemEdmHistoryList.moDate)
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation)
      ' Nothing is returned for all three failure paths, so callers must check for it before
      ' reading the tuple items.
      myPDMStandard.myCAD_WriteInLog("Error in function 'GetPreviewStateTuple'")
      myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      Return Nothing
    End Try
  End Function

End Class
