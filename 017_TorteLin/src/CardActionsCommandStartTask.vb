' Runs a card action that starts a vault task, chosen in the action's settings, on the file the
' command was invoked on. Run wraps the file and folder from the first command data entry and
' rejects vaults below the required version. It then loads the task ID from the serialized
' settings, builds a selection of the file's current version, and runs the first task in the task
' manager's list whose ID matches. Outcome and messages are written to the wrapper and the action.
' Config returns the settings form and stores the control's data back on the action when it
' closes; this is the string Run parses.
Option Explicit On

Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports TorteLin.StartTask

Imports EPDM.Interop.epdm


'''<summary>
''' Name of the Command: Start_Task
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Friend Class CardActionsCommandStartTask
  Implements CardActions.ICardActionsCommand

  Dim _command As CardActions.ECardActionsCommands = CardActions.ECardActionsCommands.Start_Task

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
      Return 11
    End Get
  End Property

  Public ReadOnly Property IconHoverIndex() As Integer Implements CardActions.ICardActionsCommand.IconHoverIndex
    Get
      Return 11
    End Get
  End Property

  Public ReadOnly Property CommandConditionAvailable() As Boolean Implements CardActions.ICardActionsCommand.CommandConditionAvailable
    Get
      Return True
    End Get
  End Property

  Public Function Run(ByVal action As CardActions.CardAction, _
                      ByVal standard As myPDMStandard2013.Standard, _
                      ByRef poCmd As EdmCmd, _
                      ByRef ppoData() As EdmCmdData, _
                      ByRef mpoExtra As Object, _
                      ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run


    '................
    '--Execute  the extra code
    action.ActionStatus = CardActions.ActionStatus.Running

    Try
      ' Only ppoData(0) is read: mlObjectID1 gives the file and mlObjectID2 its folder.
      Dim currentPDMFile As IEdmFile5 = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1)
      Dim currentPDMFolder As IEdmFolder5 = poCmd.mpoVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)

      currentPDMFile.Refresh()
      currentPDMFolder.Refresh()

      action.ePDMFile = New ePDMFile(poCmd.mpoVault, currentPDMFile, currentPDMFolder)

      Dim lstPdmFile As New List(Of ePDMFile)
      lstPdmFile.Add(action.ePDMFile)

      Dim bsmajorversion As Integer
      Dim bsminorversion As Integer
      ' GetVersion fills both integers by reference.
      poCmd.mpoVault.GetVersion(bsmajorversion, bsminorversion)

      ' For example, major 18 minor 3 makes both flags False and the action fails; 18.4 sets
      ' above18141; 19 with any minor sets above18X.
      Dim above18141 As Boolean = (bsmajorversion = 18) AndAlso (bsminorversion >= 4)
      Dim above18X As Boolean = bsmajorversion > 18

      ' On a version failure the message is logged and appended to each wrapper's comment, and
      ' each wrapper is marked Error. ActionStatus is set to Failed, but action.Error is left
      ' unchanged.
      If Not (above18141 Or above18X) Then
        standard.myCAD_WriteInLog(standard.mcmyCAD.Traduction2("ucStartTask.msg004", "", "", "", "", "", ""), False, Nothing)
        For Each pdmfile In lstPdmFile
          pdmfile.Status = clPDM.StatusTaskPropertiesFiles.Error
          pdmfile.Comment &= standard.mcmyCAD.Traduction2("ucStartTask.msg004", "", "", "", "", "", "")
          action.ActionStatus = CardActions.ActionStatus.Failed
        Next

        Return False
      End If

      '...........

      Dim objucstarttaskback As New StartTaskConfigurationManagement(Of StartTaskConfigData)
      ' Parses the string saved by Config's form; Configuration.IdTask is compared against vault
      ' task IDs below.
      objucstarttaskback.LoadConfigurationFromConfigString(action.SerializedActionSetting)

      Dim userMgr As IEdmUserMgr5 = CType(poCmd.mpoVault, IEdmUserMgr5)

      ' The upper bound Count - 1 gives one element per file, so a single-file list yields a
      ' one-element array.
      Dim selects = New EdmSelItem2(lstPdmFile.Count - 1) {}
      Dim selection As EdmSelItem2
      Dim taskMgr As IEdmTaskMgr = poCmd.mpoVault.CreateUtility(EdmUtility.EdmUtil_TaskManager)
      Dim currLoop As Integer = 0
      For Each pdmfile In lstPdmFile
        selection.mlID = pdmfile.File.ID
        selection.mlParentID = pdmfile.ParentFolder.ID
        ' The selection targets the file's current version, together with its folder ID as parent.
        selection.mlVersion = pdmfile.File.CurrentVersion
        selection.meType = EdmObjectType.EdmObject_File
        selects(currLoop) = selection
        currLoop += 1
      Next

      ' GetTasks returns the tasks defined in the vault; the loop below matches on mlTaskID.
      Dim taskList As EdmTaskInfo() = taskMgr.GetTasks()

      Dim currTask As EdmTaskInfo
      ' Only the first task whose ID matches is run. If none matches, nothing runs, the method
      ' returns False at the end, and ActionStatus is set to Failed.
      For currIndex As Integer = 0 To taskList.Length - 1

        currTask = taskList(currIndex)
        If objucstarttaskback.Configuration.IdTask = currTask.mlTaskID Then
          taskMgr.RunTask(currTask, selects, 0)
          For Each pdmfile In lstPdmFile
            ' The message, formatted with the task name, is appended to every wrapper's comment
            ' after RunTask is called.
            pdmfile.Comment &= standard.mcmyCAD.Traduction2("ucStartTask.msg002", currTask.mbsTaskName, "", "", "", "", "")
          Next

          ' Failure is judged from the wrapper's status, and its comment is copied to
          ' action.Error.
          If action.ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error Then
            action.Error = action.ePDMFile.Comment
            action.ActionStatus = CardActions.ActionStatus.Failed
            Return False
          End If
          action.ActionStatus = CardActions.ActionStatus.Success
          Return True

        End If
      Next

    Catch ex As Exception
      ' Rethrowing leaves ActionStatus at Running.
      Throw
    End Try
    action.ActionStatus = CardActions.ActionStatus.Failed
    Return False

  End Function

  Public Function Config(ByVal action As CardActions.CardAction, _
                         ByVal standard As myPDMStandard2013.Standard, _
                         ByVal vault As EdmVault5) As System.Windows.Forms.Form Implements CardActions.ICardActionsCommand.Config

    Dim fconfig As New fmStartTask(action, standard, vault)
    Dim ucConfig As ucStartTask = fconfig.ucConfiguration1
    ' The captured control's data is written to the action on every close of the form.
    AddHandler fconfig.FormClosed, Sub(sender As Object, e As EventArgs)
                                     action.SerializedActionSetting = ucConfig.StoreData
                                   End Sub

    Return fconfig

  End Function

End Class
