' Checks in the one file named by a vault command as a step of a card action. Run turns the file
' and folder IDs of the first command data entry into vault objects and wraps them in an ePDMFile
' stored on the action. It then passes a one-item list to the standard's check-in routine and
' moves the action from Running to Success or Failed. It also clears the CheckedOutByCardAction
' flag on the shared run data, which the check-out command sets. Config offers no settings form.
Option Explicit On

Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Imports EPDM.Interop.epdm

'''<summary>
''' The name of the command: Custom_Checkin
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Friend Class CardActionsCommandCheckIn
  Implements CardActions.ICardActionsCommand

  ''' <summary>
  ''' CommandName is built from this enum value's ToString, so renaming the enum member changes the
  ''' shown name.
  ''' </summary>
  Dim _command As CardActions.ECardActionsCommands = CardActions.ECardActionsCommands.Custom_Checkin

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
      Return 14
    End Get
  End Property

  Public ReadOnly Property IconHoverIndex() As Integer Implements CardActions.ICardActionsCommand.IconHoverIndex
    Get
      Return 14
    End Get
  End Property
  Public ReadOnly Property CommandConditionAvailable() As Boolean Implements CardActions.ICardActionsCommand.CommandConditionAvailable
    Get
      ' False here, while the copy and start-task commands return True.
      Return False
    End Get
  End Property

  Public Function Run(ByVal action As CardActions.CardAction, _
                      ByVal standard As myPDMStandard2013.Standard, _
                      ByRef poCmd As EdmCmd, _
                      ByRef ppoData() As EdmCmdData, _
                      ByRef mpoExtra As Object, _
                      ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run

    Dim bsMessage As String = ""

    action.ActionStatus = CardActions.ActionStatus.Running

    ' Only ppoData(0) is read, so at least one entry must exist; an empty array throws and the
    ' Catch rethrows it.
    Try
      '--Nothing special
      If ppoData(0).mlObjectID1 = 0 Then
        ' A file ID of zero means the entry carries no file, so the step succeeds without touching
        ' the vault.
        action.ActionStatus = CardActions.ActionStatus.Success
        Return True
      End If

      Dim currentPDMFile As IEdmFile5 = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1)
      Dim currentPDMFolder As IEdmFolder5 = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)

      currentPDMFile.Refresh()
      currentPDMFolder.Refresh()

      action.ePDMFile = New ePDMFile(poCmd.mpoVault, currentPDMFile, currentPDMFolder)

      Dim lstPdmFile As New List(Of ePDMFile)
      lstPdmFile.Add(action.ePDMFile)

      ' These flags make the unlock skip references that the caller has not locked or that lie
      ' outside the vault.
      Dim uf As EdmUnlockFlag = EdmUnlockFlag.EdmUnlock_IgnoreRefsNotLockedByCaller Or EdmUnlockFlag.EdmUnlock_IgnoreRefsOutsideVault

      ' CheckInFiles reports failure by its return value and fills bsMessage by reference; a False
      ' result becomes an exception carrying that message.
      Dim bs As Boolean = standard.mcPdm.CheckInFiles(lstPdmFile, uf, bsMessage)
      If Not bs Then Throw New CardActions.Exceptions.CardActionsCommandException(bsMessage, Me)

      ' Even after a True result the wrapper may be marked Error; its comment then becomes the
      ' action error and Run returns False without throwing.
      If action.ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error Then
        action.Error = action.ePDMFile.Comment
        action.ActionStatus = CardActions.ActionStatus.Failed
        Return False
      End If
      ' Window refresh happens only when the host process name contains "explorer".
      If Diagnostics.Process.GetCurrentProcess.ProcessName.ToLower.Contains("explorer") Then
        standard.mcControl.RefreshWindows(action.ePDMFile.FullPath)
      End If
      ' Resets the flag that the check-out command sets to True.
      runData.CheckedOutByCardAction = False

      '............................
      '--Response of Card action
      '...............

      action.ActionStatus = CardActions.ActionStatus.Success
      Return bs

    Catch ex As Exception
      ' Rethrown unchanged, so on any exception ActionStatus stays Running.
      Throw

    End Try

  End Function

  Public Function Config(ByVal action As CardActions.CardAction, _
                         ByVal standard As myPDMStandard2013.Standard, _
                         ByVal vault As EdmVault5) As System.Windows.Forms.Form Implements CardActions.ICardActionsCommand.Config

    Return Nothing

  End Function

End Class
