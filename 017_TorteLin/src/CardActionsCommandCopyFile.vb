' Runs a card action that copies the file the vault command was invoked on, and provides the form
' used to configure that copy. Run resolves the file and its folder from the first command data
' entry and wraps them in an ePDMFile stored on the action. It passes that file as a one-element
' list to a CopyFileservices object built from the vault, the standard and the action's serialized
' settings. Afterwards the wrapper's status decides whether the action succeeded. Config returns
' the settings form and writes the control's stored data back to the action when the form closes,
' so Run later reads what Config saved.
Option Explicit On

Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Imports EPDM.Interop.epdm

'''<summary>
''' Name of the Command: CopyFile
''' </summary>
''' <remarks></remarks>
<Serializable()>
Friend Class CardActionsCommandCopyFile
  Implements CardActions.ICardActionsCommand

  ''' <summary>
  ''' Fixed command identity; CommandName is derived from it through the enum's ToString.
  ''' </summary>
  Dim _command As CardActions.ECardActionsCommands = CardActions.ECardActionsCommands.CopyFile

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
      Return 7
    End Get
  End Property

  Public ReadOnly Property IconHoverIndex() As Integer Implements CardActions.ICardActionsCommand.IconHoverIndex
    Get
      Return 7
    End Get
  End Property

  Public ReadOnly Property CommandConditionAvailable() As Boolean Implements CardActions.ICardActionsCommand.CommandConditionAvailable
    Get
      Return True
    End Get
  End Property

  Public Function Run(ByVal action As CardActions.CardAction,
                      ByVal standard As myPDMStandard2013.Standard,
                      ByRef poCmd As EdmCmd,
                      ByRef ppoData() As EdmCmdData,
                      ByRef mpoExtra As Object,
                      ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run


    '................
    '--Execute  the extra code
    action.ActionStatus = CardActions.ActionStatus.Running

    Try

      ' The copy settings come from SerializedActionSetting, the string Config writes. The
      ' services object is created before the zero-ID check, so it exists even on the early
      ' return.
      Dim mcopyFileServices As New TorteLin.CopyFile.CopyFileservices(poCmd.mpoVault, standard, action.SerializedActionSetting)

      ' A zero file ID means there is nothing to do, so the action returns early as a success.
      If ppoData(0).mlObjectID1 = 0 Then
        action.ActionStatus = CardActions.ActionStatus.Success
        Return True
      End If
      ' Only ppoData(0) is used: mlObjectID1 is the file ID and mlObjectID2 is its parent folder
      ' ID.
      Dim currentPDMFile As IEdmFile5 = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1)
      Dim currentPDMFolder As IEdmFolder5 = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)

      ' Both objects are refreshed before wrapping, so the ePDMFile is built from their current
      ' vault state.
      currentPDMFile.Refresh()
      currentPDMFolder.Refresh()

      action.ePDMFile = New ePDMFile(poCmd.mpoVault, currentPDMFile, currentPDMFolder)

      Dim lstPdmFile As New List(Of ePDMFile)
      lstPdmFile.Add(action.ePDMFile)

      ' ProcessCopyFile returns nothing here; its outcome is read back from the wrapper's Status
      ' and Comment.
      mcopyFileServices.ProcessCopyFile(lstPdmFile)

      ' On an Error status the wrapper's accumulated comment becomes the action's error text.
      If action.ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error Then
        action.Error = action.ePDMFile.Comment
        action.ActionStatus = CardActions.ActionStatus.Failed
        Return False
      End If

    Catch ex As Exception
      ' Rethrowing leaves ActionStatus at Running, since neither Success nor Failed is set on this
      ' path.
      Throw

    End Try
    action.ActionStatus = CardActions.ActionStatus.Success

    Return True

  End Function

  Public Function Config(ByVal action As CardActions.CardAction,
                         ByVal standard As myPDMStandard2013.Standard,
                         ByVal vault As EdmVault5) As System.Windows.Forms.Form Implements CardActions.ICardActionsCommand.Config

    Dim fconfig As New fmCopyFiles(action, standard, vault)
    Dim ucConfig As ucCopyFiles = fconfig.ucConfiguration1
    ' The handler captures the action and the control, so the settings are stored on every close,
    ' whatever way the form was closed.
    AddHandler fconfig.FormClosed, Sub(sender As Object, e As EventArgs)
                                     action.SerializedActionSetting = ucConfig.StoreData
                                   End Sub

    Return fconfig
  End Function

End Class
