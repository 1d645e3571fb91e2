' Checks out the one file named by a vault command for the logged-in user as a step of a card
' action. Run reads the file and folder IDs from the first command data entry and wraps them in an
' ePDMFile stored on the action. It hands a one-item list to the standard's check-out routine,
' then sets the shared run data flag CheckedOutByCardAction to True; the check-in command resets
' that flag. Config returns no form.
Option Explicit On

Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Imports EPDM.Interop.epdm

'''<summary>
''' Name of the Command: Custom_CheckOut
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Friend Class CardActionsCommandCheckOut
  Implements CardActions.ICardActionsCommand

  ''' <summary>
  ''' The enum value drives both Command and CommandName.
  ''' </summary>
  Dim _command As CardActions.ECardActionsCommands = CardActions.ECardActionsCommands.Custom_CheckOut

  Public ReadOnly Property Command() As CardActions.ECardActionsCommands Implements CardActions.ICardActionsCommand.Command
    Get
      Return Me._command
    End Get
  End Property

  Public ReadOnly Property CommandName() As String Implements CardActions.ICardActionsCommand.CommandName
    Get
      Return Me._command.ToString
    End Get
  End Property
  Public ReadOnly Property IconIndex() As Integer Implements CardActions.ICardActionsCommand.IconIndex
    Get
      Return 15
    End Get
  End Property

  Public ReadOnly Property IconHoverIndex() As Integer Implements CardActions.ICardActionsCommand.IconHoverIndex
    Get
      Return 15
    End Get
  End Property
  Public ReadOnly Property CommandConditionAvailable() As Boolean Implements CardActions.ICardActionsCommand.CommandConditionAvailable
    Get
      Return False
    End Get
  End Property

  Public Function Run(ByVal action As CardActions.CardAction, _
                      ByVal standard As myPDMStandard2013.Standard, _
                      ByRef poCmd As EdmCmd, _
                      ByRef ppoData() As EdmCmdData, _
                      ByRef mpoExtra As Object, _
                      ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run

    ' The status stays Running if any later step throws, because the Catch only rethrows.
    action.ActionStatus = CardActions.ActionStatus.Running
    Try
      '--Nothing special
      If ppoData(0).mlObjectID1 = 0 Then
        action.ActionStatus = CardActions.ActionStatus.Success
        ' A zero file ID in the first entry means there is nothing to check out, so the step
        ' reports success at once.
        Return True
      End If

      ' Both IDs come from ppoData(0); other entries are ignored, and an empty array throws.
      Dim currentPDMFile As IEdmFile5 = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1)
      Dim currentPDMFolder As IEdmFolder5 = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)

      currentPDMFile.Refresh()
      currentPDMFolder.Refresh()

      action.ePDMFile = New ePDMFile(poCmd.mpoVault, currentPDMFile, currentPDMFolder)

      Dim lstPdmFile As New List(Of ePDMFile)
      lstPdmFile.Add(action.ePDMFile)

      '............................
      '--Response of Card action
      Dim loggedUser As IEdmUser5 = CType(poCmd.mpoVault, IEdmUserMgr5).GetLoggedInUser()
      ' The vault object is cast to IEdmUserMgr5 to get the logged-in user, who becomes the lock
      ' owner passed to CheckOutFiles.
      Dim status As Boolean = standard.mcPdm.CheckOutFiles(lstPdmFile, loggedUser, False)
      ' On failure the message comes from a translation key filled with the file name; the
      ' remaining placeholders are empty.
      If Not status Then Throw New CardActions.Exceptions.CardActionsCommandException(standard.mcmyCAD.Traduction("CardActions.Exception.CheckingOutFailed", action.ePDMFile.Name, "", "", "", ""), Me)

      ' A successful call can still leave the wrapper in Error; that case returns False with its
      ' comment as the action error.
      If action.ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error Then
        action.Error = action.ePDMFile.Comment
        action.ActionStatus = CardActions.ActionStatus.Failed
        Return False
      End If
      ' The flag is set only after a check-out with no error, so a failed step leaves runData
      ' unchanged.
      runData.CheckedOutByCardAction = True
      '............................

      action.ActionStatus = CardActions.ActionStatus.Success
      ' status is always True here, since False threw above.
      Return status

    Catch ex As Exception
      Throw

    End Try

  End Function

  Public Function Config(ByVal action As CardActions.CardAction, _
                         ByVal standard As myPDMStandard2013.Standard, _
                         ByVal vault As EdmVault5) As System.Windows.Forms.Form Implements CardActions.ICardActionsCommand.Config

    Return Nothing

  End Function

End Class
