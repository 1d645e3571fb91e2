' Routes each vault command callback to the matching handler: pre-state transitions, task setup
' and execution, menus, card buttons, and serial-number work on add and unlock. Each call first
' settles which vault to use and confirms the install folder. Branches that run plugin code
' register an assembly resolver on that folder, and the outer Finally removes it once the Select
' has been reached. Card-button actions are chosen by a dot-separated command string in
' mbsComment. The class fields _riedmGlobalVault, stPathInstallPDM and _redmCmd carry state from
' one callback to the next.
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports myPDMStandard2013.myPDMtools
Imports EPDM.Interop.epdm

Imports TorteLin.myPDMtools
Imports TorteLin.SerialNumber

Imports System.IO
Imports System.Runtime.InteropServices
Imports myPDMStandard2013.Talsaro.ePDMCore.Database

Namespace myPDMtools
Partial Public Class Generate
    Implements IEdmAddIn5

    ''' <summary>
    ''' Locks each file named in the command data, using mlObjectID1 as the file ID and mlObjectID2
    ''' as the parent folder ID. Items whose IDs are zero are skipped.
    ''' </summary>
    Private Sub SerialNumberlockFile(v_ppoData As Array, _riedmOnCmdVault As IEdmVault8)

        For Each oData As Object In v_ppoData
            Dim poData As EdmCmdData
            ' A Nothing entry becomes a default EdmCmdData whose IDs are all zero, so both checks
            ' below fail and nothing is locked for that item.
            If oData Is Nothing Then
                Dim pdmData As EdmCmdData
                poData = pdmData
            Else
                poData = CType(oData, EdmCmdData)
            End If

            ' The Try covers one item at a time, so a failed lookup or lock does not stop the
            ' remaining items.
            Try
                Dim _redmDocument As IEdmFile5 = Nothing
                Dim IdFile As Long = poData.mlObjectID1
                Dim IdDoc As Long = poData.mlObjectID2
                ' Comparing a Long with Nothing compares it with 0, so a zero file ID leaves
                ' _redmDocument as Nothing.
                If IdFile <> Nothing Then
                    _redmDocument = CType(_riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, CInt(IdFile)), IEdmFile5)
                Else
                    _redmDocument = Nothing
                End If
                If IdDoc <> Nothing Then
                    If Not _redmDocument Is Nothing Then
                        ' LockFile takes the parent folder ID from mlObjectID2, a zero parent
                        ' window handle and no lock flags.
                        _redmDocument.LockFile(CInt(IdDoc), 0, 0)
                    End If
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Entry point the host calls for every subscribed command. Exceptions from the handlers are
    ''' swallowed so that none reach the host.
    ''' </summary>
    Public Sub OnCmd(ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData) Implements IEdmAddIn5.OnCmd
        Dim _runningVault As IEdmVault11 = Nothing
        ' The command is also kept in the _redmCmd field, which the task-execution branch passes
        ' on.
        _redmCmd = poCmd

        ' If reading mpoVault throws, _runningVault stays Nothing and the cached vault below is
        ' used in its place.
        Try
            _runningVault = _redmCmd.mpoVault
        Catch ex As Exception

        End Try


        ' The first command that carries a vault seeds the cached global vault, and later commands
        ' without one borrow it. With neither, no handler can work, so the method returns.
        If _riedmGlobalVault Is Nothing AndAlso Not _runningVault Is Nothing Then
            _riedmGlobalVault = _runningVault
        ElseIf _runningVault Is Nothing AndAlso Not _riedmGlobalVault Is Nothing Then
            _runningVault = _riedmGlobalVault
        ElseIf _riedmGlobalVault Is Nothing AndAlso _runningVault Is Nothing Then
            Exit Sub
        End If

        ' The install path is resolved once and cached. It is resolved again when
        ' myPDMtools_ref.zip is no longer found in the cached folder.
        If String.IsNullOrEmpty(stPathInstallPDM) Then
            stPathInstallPDM = ManageInstallFilemyPDMtools()
        Else
            If Not IO.File.Exists(stPathInstallPDM & "\myPDMtools_ref.zip") Then
                stPathInstallPDM = ManageInstallFilemyPDMtools()
            End If
        End If

        ' Card input and list-source commands return here, before the Try, so no resolver is added
        ' or removed for them.
        If (_redmCmd.meCmdType = EdmCmdType.EdmCmd_CardInput) = True Or (_redmCmd.meCmdType = EdmCmdType.EdmCmd_CardListSrc) = True Then
            'process is managed by myPDMtools.PDMPropertiesCard 
            Exit Sub
        End If

        Try
            Select Case _redmCmd.meCmdType
                ' Stores transition details per file ID in the dictionary named
                ' myPDMtools_PreStateInfo. For example, transition 12 from state 3 to state 4 by
                ' user 7 is stored as
                ' "IDTransition:=12;IDSourceState:=3;IDDestinationState:=4;IDUser:=7". Items with
                ' a zero file ID are skipped.
                Case EdmCmdType.EdmCmd_PreState
                    Dim rDictionary As New Talsaro.ePDMCore.Library.DictionaryManagement(Me._riedmGlobalVault, "myPDMtools_PreStateInfo", True)
                    For Each poData As EdmCmdData In ppoData
                        Dim extraInfo As String = ""
                        If poData.mlObjectID1 <> Nothing Then
                            extraInfo = "IDTransition:=" & poData.mlObjectID3 & ";IDSourceState:=" & poData.mlLongData1 & ";IDDestinationState:=" & poData.mlLongData2 & ";IDUser:=" & poData.mlObjectID4
                            rDictionary.SetValue(poData.mlObjectID1, extraInfo)
                        End If
                    Next
                Case EdmCmdType.EdmCmd_TaskDetails
                    RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM, False)
                    OnTaskDetails(poCmd, ppoData)
                Case EdmCmdType.EdmCmd_Menu
                    RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM, False)
                    SendMenuPDM(poCmd, ppoData, _runningVault)
                Case EdmCmdType.EdmCmd_TaskSetup, EdmCmdType.EdmCmd_TaskSetupButton, EdmCmdType.EdmCmd_TaskLaunchButton
                    RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM, False)
                    ' A setup handler that returns False cancels the command in the host.
                    If processTaskConfigEvent(_runningVault) = False Then
                        poCmd.mbCancel = True
                    End If
                Case EdmCmdType.EdmCmd_TaskRun, EdmCmdType.EdmCmd_TaskLaunch
                    RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM, False)
                    ' On failure, only TaskLaunch is cancelled. A failed TaskRun is left to
                    ' complete.
                    If processTaskExecutionEvent(ppoData, poCmd.mpoVault, _redmCmd) = False Then
                        If poCmd.meCmdType = EdmCmdType.EdmCmd_TaskLaunch Then poCmd.mbCancel = True
                    End If
                ' Skipped while blTaskStart is set, when the login event is not enabled for the
                ' vault, or when IsInstallFilemyPDMtools returns True for these items.
                Case EdmCmdType.EdmCmd_PostAdd
                    If blTaskStart = False Then
                        If IsEventChecked(poCmd.mpoVault, enmtoolsEvents.tolLogin) = False Then Exit Sub
                        If IsInstallFilemyPDMtools(poCmd.mpoVault, stPathInstallPDM, ppoData) = True Then Exit Sub
                        RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM, False)

                        Dim poConfig As myPDMtools_SaveLoadOptions(Of TaskConfigData) = OptionsmPDMtools.LoadmyPDMtoolsOptions(poCmd.mpoVault, "2025")
                        ' The options stored under key "2025" are written back only when
                        ' AddDocumentToPDMRRebuild reports True, so the two rebuild-folder flags
                        ' and the document list stay in step.
                        If AddDocumentToPDMRRebuild(ppoData, poCmd.mpoVault, poConfig, poConfig.Configuration.PDMRebuild_CheckSelectFolder, poConfig.Configuration.PDMRebuild_CheckAutoFolder) = True Then
                            'save the configuration 
                            Dim sOption As String = ""
                            poConfig.SaveConfigurationToConfigString(sOption)
                            OptionsmPDMtools.SavemyPDMtoolsOptions(poCmd.mpoVault, "2025", sOption)
                        End If
                        poConfig = Nothing
                    End If
                Case EdmCmdType.EdmCmd_CardButton
                    ' Only comments starting with "myPDMtools." or "SerialNumber."
                    ' (case-insensitive) are handled. Any other card button is ignored.
                    If poCmd.mbsComment.ToLower.StartsWith("myPDMtools.".ToLower) = True Or poCmd.mbsComment.ToLower.StartsWith("SerialNumber.".ToLower) = True Then
                        RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM, False)
                        Dim poConfig As myPDMtools_SaveLoadOptions(Of TaskConfigData) = Nothing
                        poConfig = OptionsmPDMtools.LoadmyPDMtoolsOptions(poCmd.mpoVault, "2025")
                        ' A Standard instance is built for each command using the configured
                        ' language, with the translation XML loaded for messages. The Finally
                        ' below always closes it.
                        Dim _pdmStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", poConfig.Configuration.General_Language)
                        _pdmStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
                        Try
                            ' When the host process is named pdmpropertiescard, only a message is
                            ' shown and no action runs.
                            If System.Diagnostics.Process.GetCurrentProcess.ProcessName.ToLower = "pdmpropertiescard" Then
                                MessageBox.Show(_pdmStandard.mcmyCAD.Traduction2("PDMPropertiesCard.msg001"), "PDMPropertiesCard", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Else
                                If CheckRegistration(_riedmGlobalVault, True, _pdmStandard) = True Then
                                    ' Select Case True runs the first branch whose lower-cased
                                    ' prefix matches the comment, so each action is keyed by its
                                    ' second dot segment.
                                    Select Case True
                                        Case poCmd.mbsComment.ToLower.StartsWith("myPDMtools.DynamicList".ToLower)
                                            _pdmStandard.mcmyCAD.SendStat(poCmd.mpoVault, "DynamicList", "myPDMtools")
                                            ShowDynamicList(_pdmStandard, poConfig, poCmd, ppoData)
                                            'on raffraichi le panneau de file view
                                            poCmd.mlEdmRefreshFlags = 15
                                        Case poCmd.mbsComment.ToLower.StartsWith("SerialNumber.Increment".ToLower)
                                            ' With no serial-number definitions configured, the
                                            ' button does nothing and shows no message.
                                            If poConfig.Configuration.SerialNumber_lst Is Nothing Then Exit Sub
                                            If poConfig.Configuration.SerialNumber_lst.Count = 0 Then
                                                Exit Sub
                                            Else
                                                Call StartSerialNumberIncrement(poCmd, ppoData, _pdmStandard, poConfig)
                                            End If
                                        Case poCmd.mbsComment.ToLower.StartsWith("SerialNumber.Update".ToLower)
                                            If poConfig.Configuration.SerialNumber_lst Is Nothing Then Exit Sub
                                            If poConfig.Configuration.SerialNumber_lst.Count = 0 Then
                                                Exit Sub
                                            Else
                                                Call StartSerialNumberUpdate(poCmd, ppoData, _pdmStandard, poConfig)
                                            End If
                                        Case poCmd.mbsComment.ToLower.StartsWith("mypdmtools.starttask".ToLower)
                                            'call the task here
                                            Call StartTaskPDM(poCmd, ppoData, _pdmStandard)
                                        Case poCmd.mbsComment.ToLower.StartsWith("mypdmtools.CardActions".ToLower)
                                            Call StartCardAction(poCmd, ppoData, _pdmStandard, stPathInstallPDM, poConfig)
                                    End Select
                                End If
                            End If
                        Catch ex As Exception
                            ' Errors are logged through the Standard instance before the Finally
                            ' closes it.
                            _pdmStandard.myCAD_WriteInLog("error in onCMD")
                            _pdmStandard.myCAD_WriteErrInLog(ex, Err)
                        Finally
                            If Not _pdmStandard Is Nothing Then
                                _pdmStandard.Close()
                                _pdmStandard = Nothing
                            End If
                            poConfig = Nothing
                        End Try
                    End If
                ' Runs serial-number processing on new files when the serialNumber event is
                ' enabled and the vault is registered. It passes False, False, while the unlock
                ' branch passes True, False.
                Case EdmCmdType.EdmCmd_PreAdd 'SERIALNUMBER post new file
                    If IsEventChecked(poCmd.mpoVault, enmtoolsEvents.tolserialNumber) = False Then Exit Sub
                    If IsInstallFilemyPDMtools(poCmd.mpoVault, stPathInstallPDM, ppoData) = True Then Exit Sub
                    RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM, False)

                    Dim poConfig As myPDMtools_SaveLoadOptions(Of TaskConfigData) = Nothing
                    poConfig = OptionsmPDMtools.LoadmyPDMtoolsOptions(poCmd.mpoVault, "2025")

                    Dim _pdmStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", poConfig.Configuration.General_Language)
                    _pdmStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

                    If CheckRegistration(_riedmGlobalVault, False, _pdmStandard) = True Then
                        Dim poServiceSN As New SerialService()
                        poServiceSN._myPDMStandard = _pdmStandard
                        poServiceSN._riedmGlobalVault = _riedmGlobalVault
                        poServiceSN._rcmConfigManagement = poConfig
                        poServiceSN.ProcessSerialNumber(poCmd, ppoData, False, False)
                    End If

                    If Not _pdmStandard Is Nothing Then
                        _pdmStandard.Close()
                        _pdmStandard = Nothing
                    End If
                ' Same sequence as PreAdd, except IsInstallFilemyPDMtools is not checked and the
                ' third ProcessSerialNumber argument is True.
                Case EdmCmdType.EdmCmd_PostUnlock 'SERIALNUMBER_UpdateNO
                    If IsEventChecked(poCmd.mpoVault, enmtoolsEvents.tolserialNumber) = False Then Exit Sub

                    RDAssemblyResolve.AddHandlerToAssemblyResolve(stPathInstallPDM, False)
                    Dim poConfig As myPDMtools_SaveLoadOptions(Of TaskConfigData) = Nothing
                    poConfig = OptionsmPDMtools.LoadmyPDMtoolsOptions(poCmd.mpoVault, "2025")

                    Dim _pdmStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("FARO2014", poConfig.Configuration.General_Language)
                    _pdmStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

                    If CheckRegistration(_riedmGlobalVault, False, _pdmStandard) = True Then
                        Dim poServiceSN As New SerialService()
                        poServiceSN._myPDMStandard = _pdmStandard
                        poServiceSN._riedmGlobalVault = _riedmGlobalVault
                        poServiceSN._rcmConfigManagement = poConfig
                        poServiceSN.ProcessSerialNumber(poCmd, ppoData, True, False)
                    End If

                    If Not _pdmStandard Is Nothing Then
                        _pdmStandard.Close()
                        _pdmStandard = Nothing
                    End If
                Case EdmCmdType.EdmCmd_CardInput, EdmCmdType.EdmCmd_CardListSrc
            End Select
        Catch ex As Exception

        Finally
            ' Removing the resolver has its own Try, so a failure here cannot escape OnCmd.
            Try
                RDAssemblyResolve.RemoveHandlerFromAssemblyResolve()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Expects a comment of the form "SerialNumber.Increment.&lt;value&gt;" with optional further
    ''' segments. For example, "SerialNumber.Increment.PN.Silent.ActiveConfigOnly" gives segment 2
    ''' "PN" with both flags True. When a file is found, its number is incremented; otherwise the
    ''' folder's serial numbers are reloaded with the increment flag True.
    ''' </summary>
    Private Sub StartSerialNumberIncrement(poCmd As EdmCmd, ppoData() As EdmCmdData, _myPDMStandard As myPDMStandard2013.Standard, _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData))
        Try
            Dim poService As New SerialService() With {._myPDMStandard = _myPDMStandard, ._riedmGlobalVault = _riedmGlobalVault, ._rcmConfigManagement = _rcmConfigManagement}

            'SerialNumber.Increment.selectedvalue
            'SerialNumber.Update.selectedvalue
            'SerialNumber.Update

            Dim splitParams() As String = poCmd.mbsComment.Split(".")
            ' Fewer than three segments means no value to look up, so an error message is shown
            ' and nothing changes.
            If splitParams.Length < 3 Then
                MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg055"), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim SilentCode As Boolean = False
            Dim ActiveConfigOnly As Boolean = False
            If splitParams.Length > 3 Then
                ' Option segments are matched case-insensitively, in any order, and any unknown
                ' segment is ignored.
                For index = 3 To splitParams.Length - 1
                    If splitParams(index).ToLower = "silent" Then SilentCode = True
                    If splitParams(index).ToLower = "activeconfigonly" Then ActiveConfigOnly = True
                Next
            End If

            ' The command data and segment 2 decide which file is used; Nothing sends control to
            ' the folder branch below.
            Dim poDocument As IEdmFile5 = poService.GetFileSerialNumber(ppoData, splitParams(2))
            If poDocument IsNot Nothing Then
                poService.IncrementSerialNumber(poDocument, poCmd, ppoData, _rcmConfigManagement, SilentCode, ActiveConfigOnly)

                poCmd.mlEdmRefreshFlags = 15
                ' Each successful branch writes to ppoData(0), so an empty data array throws here
                ' and the Catch logs it.
                ppoData(0).mlLongData1 = 1

                ' The file is refreshed before its variable enumerator is read, so the object
                ' handed back through mpoExtra reflects the new number.
                poDocument.Refresh()

                'add number to the folder path
                Dim poEnumVariable As IEdmEnumeratorVariable5 = poDocument.GetEnumeratorVariable("")
                poCmd.mpoExtra = poEnumVariable

                ' Only when hosted in explorer is the directory holding the file's local copy (in
                ' folder mlObjectID2) refreshed on screen.
                If System.Diagnostics.Process.GetCurrentProcess.ProcessName.ToLower.Contains("explorer") Then
                    _myPDMStandard.mcControl.RefreshWindows(IO.Path.GetDirectoryName(poDocument.GetLocalPath(ppoData(0).mlObjectID2)))
                End If
            Else
                'dynamic pattern -> save on folder ?
                Dim poFolder As IEdmFolder5
                ' If mlObjectID2 does not resolve to a folder, GetObject's exception is turned
                ' into Nothing.
                Try
                    poFolder = Me._riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)
                Catch ex As Exception
                    poFolder = Nothing
                End Try

                If poFolder IsNot Nothing Then
                    ' The final True tells ReloadFolderSerialNumber to increment. The update path
                    ' passes False here.
                    poService.ReloadFolderSerialNumber(poFolder, poCmd, ppoData, _rcmConfigManagement, True)

                    poCmd.mlEdmRefreshFlags = 15
                    ppoData(0).mlLongData1 = 1
                Else
                    'on cherche si on est sur le dossier root ou pas 
                    poService.ReloadFolderSerialNumber(Nothing, poCmd, ppoData, _rcmConfigManagement, True)

                    poCmd.mlEdmRefreshFlags = 15
                    ppoData(0).mlLongData1 = 1
                End If
            End If
        Catch ex As Exception
            _myPDMStandard.myCAD_WriteInLog("error in StartSerialNumberIncrement")
            _myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the same "SerialNumber.Update.&lt;value&gt;[.options]" comment as the increment path.
    ''' It reloads the existing number through ReloadSerialNumber rather than incrementing, and
    ''' passes False to ReloadFolderSerialNumber in the folder branch.
    ''' </summary>
    Private Sub StartSerialNumberUpdate(poCmd As EdmCmd, ppoData() As EdmCmdData, _myPDMStandard As myPDMStandard2013.Standard, _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData))
        Try
            Dim poService As New SerialService() With {._myPDMStandard = _myPDMStandard, ._riedmGlobalVault = _riedmGlobalVault, ._rcmConfigManagement = _rcmConfigManagement}
            'SerialNumber.Increment.selectedvalue
            'SerialNumber.Update.selectedvalue
            'SerialNumber.Update
            Dim splitParams() As String = poCmd.mbsComment.Split(".")
            ' Fewer than three segments shows the same error message as the increment path.
            If splitParams.Length < 3 Then
                MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg055"), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim SilentCode As Boolean = False
            Dim ActiveConfigOnly As Boolean = False
            If splitParams.Length > 3 Then
                For index = 3 To splitParams.Length - 1
                    If splitParams(index).ToLower = "silent" Then SilentCode = True
                    If splitParams(index).ToLower = "activeconfigonly" Then ActiveConfigOnly = True
                Next
            End If

            Dim poDocument As IEdmFile5 = poService.GetFileSerialNumber(ppoData, splitParams(2))
            If poDocument IsNot Nothing Then
                ' Only ActiveConfigOnly is passed to ReloadSerialNumber.
                poService.ReloadSerialNumber(poDocument, poCmd, ppoData, _rcmConfigManagement, ActiveConfigOnly)

                poCmd.mlEdmRefreshFlags = 15
                ppoData(0).mlLongData1 = 1

                ' Refreshing before GetEnumeratorVariable lets the host receive the reloaded
                ' values through mpoExtra.
                poDocument.Refresh()

                'add number to the folder path
                Dim poEnumVariable As IEdmEnumeratorVariable5 = poDocument.GetEnumeratorVariable("")
                poCmd.mpoExtra = poEnumVariable

                If System.Diagnostics.Process.GetCurrentProcess.ProcessName.ToLower.Contains("explorer") Then
                    _myPDMStandard.mcControl.RefreshWindows(IO.Path.GetDirectoryName(poDocument.GetLocalPath(ppoData(0).mlObjectID2)))
                End If
            Else
                'dynamic pattern -> save on folder ?
                Dim poFolder As IEdmFolder5
                Try
                    ' A failed folder lookup becomes Nothing, which takes the Nothing branch
                    ' below.
                    poFolder = Me._riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)
                Catch ex As Exception
                    poFolder = Nothing
                End Try

                If poFolder IsNot Nothing Then
                    ' False here reloads the folder's numbers without incrementing them.
                    poService.ReloadFolderSerialNumber(poFolder, poCmd, ppoData, _rcmConfigManagement, False)

                    poCmd.mlEdmRefreshFlags = 15
                    ppoData(0).mlLongData1 = 1
                Else
                    'on cherche si on est sur le dossier root ou pas

                    poService.ReloadFolderSerialNumber(Nothing, poCmd, ppoData, _rcmConfigManagement, False)

                    poCmd.mlEdmRefreshFlags = 15
                    ppoData(0).mlLongData1 = 1
                End If
            End If
        Catch ex As Exception
            _myPDMStandard.myCAD_WriteInLog("error in StartSerialNumberUpdate")
            _myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the vault task named in segment 2 of "myPDMtools.StartTask.&lt;name&gt;" on the
    ''' selected file, or on the folder when no file ID is given. A comment without a name segment
    ''' makes splitParams(2) throw, which the Catch logs.
    ''' </summary>
    Private Sub StartTaskPDM(poCmd As EdmCmd, ppoData() As EdmCmdData, _myPDMStandard As myPDMStandard2013.Standard)
        Try
            Dim splitParams() As String = poCmd.mbsComment.Split(".")
            'myPDMtools.StartTask.<pdmtaskname>
            Dim poFile As IEdmFile5 = Nothing
            ' A zero mlObjectID1 means the button was used on a folder, so poFile stays Nothing
            ' and a folder item is built below.
            If ppoData(0).mlObjectID1 <> 0 Then poFile = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, ppoData(0).mlObjectID1)
            Dim poFolder As IEdmFolder5 = _riedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, ppoData(0).mlObjectID2)

            Dim oUserManager As IEdmUserMgr5 = _riedmGlobalVault

            Dim TaskForEvent As IEdmTaskMgr = _riedmGlobalVault.CreateUtility(EdmUtility.EdmUtil_TaskMgr)
            Dim poTask As EdmTaskInfo
            ' RunTask receives exactly one selection item.
            Dim swsiArray(0) As EdmSelItem2

            For Each poTaskNext In TaskForEvent.GetTasks
                ' Task names are compared case-insensitively. The first task returned by GetTasks
                ' with a matching name wins.
                If splitParams(2).ToLower = poTaskNext.mbsTaskName.ToLower Then
                    poTask = poTaskNext
                    Dim swsi As EdmSelItem2
                    If Not poFile Is Nothing Then
                        swsi.mlID = poFile.ID
                        swsi.mlParentID = poFolder.ID
                        swsi.mlVersion = poFile.CurrentVersion
                        swsi.meType = EdmObjectType.EdmObject_File
                    Else
                        ' Nothing for these Integer fields is 0, so the folder item carries only
                        ' the parent folder ID.
                        swsi.mlID = Nothing
                        swsi.mlParentID = poFolder.ID
                        swsi.mlVersion = Nothing
                        swsi.meType = EdmObjectType.EdmObject_Folder
                    End If
                    swsiArray(0) = swsi

                    ' The task is launched with the command's parent window handle. The method
                    ' then returns at once, so the not-found message below is reached only when no
                    ' task name matched.
                    TaskForEvent.RunTask(poTask, swsiArray, poCmd.mlParentWnd)
                    Exit Sub
                End If
            Next
            'on a pas trouvé la tache 
            MessageBox.Show(_myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg050", splitParams(2)), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            _myPDMStandard.myCAD_WriteInLog("error in StartTaskPDM")
            _myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

End Class
End Namespace
