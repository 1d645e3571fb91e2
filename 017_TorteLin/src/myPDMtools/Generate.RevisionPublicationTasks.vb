' Runs two vault task handlers and one list helper. processTaskRevisionTable gathers distinct
' drawing files from the command data, hands them to a revision-table worker and reports the
' outcome on the task instance as an HTML report plus the log. processTaskDocPublication builds
' its file list either from the command data or, when scheduling is on, from a named stored list,
' then runs the publication worker and reports in the same way. Both handlers create a Standard
' object for logging and keyed message text, check registration before touching files, can move
' files through workflow states according to the global result, and close the Standard in Finally.
' UpdateListAfterProcess prunes handled and error entries from the stored publication list and
' writes it back.
Imports EPDM.Interop.epdm
Imports System.Reflection
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace myPDMtools

    Partial Public Class Generate
        Implements IEdmAddIn5

#Region "Function supplementaire de monsieur tout le monde pour le PDMWorks Enterprise"

#Region "Task State : REVISIONTABLE"
        ''' <summary>
        ''' Handles one revision-table task run. The Boolean result is False on a registration
        ''' failure; the outcome of the work itself is reported through SetStatus on
        ''' riedmtiTaskInstance, together with the log and the report ID stored as task values.
        ''' </summary>
        Private Function processTaskRevisionTable(ByVal _iedmOnCmdVault As EPDM.Interop.epdm.EdmVault5, ByVal v_ppoData As Array, ByVal OptionsTaskRevisionTable As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal Options_General As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal msbComment As String, ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, ByVal UserToLaunchTaskID As Integer) As Boolean
            ' A new Standard is created on each call and closed in the Finally block, so the log
            ' and message state of one task run never carry over to the next.
            Dim myPDMStandardRevisionTable As New myPDMStandard2013.Standard("VELNONOR2014", Options_General.Configuration.General_Language, "RevisionTable 2025")
            ' The message XML is loaded before any Traduction2 lookup below, including the
            ' registration failure message.
            myPDMStandardRevisionTable.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            If Options_General.Configuration.General_CreateLog Then
                ' The log file is only created when the general options ask for it; its folder and
                ' retention days also come from those options.
                myPDMStandardRevisionTable.oLogFile = myPDMStandardRevisionTable.CreateLogFile("RevisionTable", Options_General.Configuration.General_Pathlog, Options_General.Configuration.General_DayLogKeep)
            End If
            myPDMStandardRevisionTable.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603)
            myPDMStandardRevisionTable.myCAD_WriteInLog("----------------------------------------------")
            Try
                Dim fFile As EPDM.Interop.epdm.IEdmFile6
                Dim lCurrentID As Long
                Dim lParentID As Long
                Dim lStartID As Long
                Dim lEndID As Long
                Dim fFolder As EPDM.Interop.epdm.IEdmFolder6
                Dim rtRevisionTable As RevisionTable_2014.RevisionTable.clRevisionTable

                Dim ioItem As EdmCmdData

                Dim listFileOrigin As Generic.List(Of Talsaro.ePDMCore.Library.ePDMFile) = New Generic.List(Of Talsaro.ePDMCore.Library.ePDMFile)

                ' Registration is checked against the class-level global vault, not the command
                ' vault. On failure the log is stored on the task, the status is set to DoneFailed
                ' and the method returns before any file is read.
                If CheckRegistration(_riedmGlobalVault, False, myPDMStandardRevisionTable) = False Then
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardRevisionTable.GetLogString)
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardRevisionTable.mcmyCAD.Traduction2("myPDMtools.msg006"), Nothing, myPDMStandardRevisionTable.mcmyCAD.Traduction2("myPDMtools.msg006"))
                    Return False
                Else
                    ' Usage statistics are sent only once registration has passed.
                    myPDMStandardRevisionTable.mcmyCAD.SendStat(_riedmGlobalVault, "RevisionTable", "myPDMtools")
                End If


                ' Each element of v_ppoData is read as EdmCmdData: ObjectID1 is taken as the file
                ' ID and ObjectID2 as its parent folder ID, with zero meaning no object.
                For Each ioItem In v_ppoData
                    ' Both references are reset on every item so an object from the previous item
                    ' can never be reused when the current ID is zero.
                    fFile = Nothing
                    fFolder = Nothing
                    ' This is the ID numbers of the current file / folder
                    lCurrentID = ioItem.mlObjectID1
                    lParentID = ioItem.mlObjectID2
                    lStartID = ioItem.mlObjectID3
                    lEndID = ioItem.mlObjectID4
                    ' These two parameters are not used yet
                    Dim lSourceID As Long = ioItem.mlLongData1
                    Dim lTargetID As Long = ioItem.mlLongData2
                    If lCurrentID <> 0 Then
                        ' The Long ID is narrowed with CInt because GetObject takes an Integer ID.
                        fFile = _iedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, CInt(lCurrentID))
                    Else
                        fFile = Nothing
                    End If


                    If lParentID <> 0 Then
                        fFolder = _iedmOnCmdVault.GetObject(EdmObjectType.EdmObject_Folder,
                                                            CInt(lParentID))
                    Else
                        fFolder = Nothing
                    End If
                    ' Only items with both a file and a folder whose extension is .slddrw are
                    ' kept; ToLower makes the test case-insensitive, so "A.SLDDRW" passes and
                    ' "A.sldprt" is skipped.
                    If fFile IsNot Nothing AndAlso fFolder IsNot Nothing AndAlso
                        fFile IsNot Nothing AndAlso
                        System.IO.Path.GetExtension(fFile.Name).ToLower = ".slddrw" Then
                        ' Duplicates are detected by file name alone, so a second drawing with the
                        ' same name in another folder is not added.
                        If listFileOrigin.Exists(Function(Obj) Obj.File.Name =
                                                                    fFile.Name) = False Then
                            listFileOrigin.Add(New Talsaro.ePDMCore.Library.ePDMFile(_iedmOnCmdVault, fFile, fFolder))
                        End If

                    End If
                Next

                ' When no drawing qualified, the worker is never created and the method goes
                ' straight to the Finally block.
                If listFileOrigin.Count > 0 Then

                    If Options_General.Configuration.General_DisableNotify = False Then
                        NotifyStatus("RevisionTable", myPDMStandardRevisionTable.mcmyCAD.Traduction2("myPDMtools.msg001-1"))
                    End If

                    ' Both values start empty and are handed to WorkRevisionTable; whatever
                    ' reportID holds afterwards is stored on the task as "myPDMtools-Report".
                    Dim stPathCreateReportGarbage As String = ""
                    Dim reportID As String = ""


                    ' The worker shares this call's Standard, so its log lines end up in the same
                    ' log string that is written back to the task.
                    rtRevisionTable = New RevisionTable_2014.RevisionTable.clRevisionTable(_iedmOnCmdVault, myPDMStandardRevisionTable, OptionsTaskRevisionTable, msbComment,
                                                                                                         Options_General.Configuration.General_PathReport, Options_General.Configuration.General_VersionSWUsed)
                    rtRevisionTable.UserToLaunchTaskID = UserToLaunchTaskID
                    ' A False result from the worker takes the failure path; both paths build the
                    ' same report and differ only in status, message key and workflow targets.
                    If rtRevisionTable.WorkRevisionTable(listFileOrigin, 0, stPathCreateReportGarbage, reportID) = False Then

                        ' Report lines are joined with vbNewLine and converted to <BR> only when
                        ' passed to SetStatus, so the log path and report link display as HTML.
                        Dim stReport As String = "<U><B>RevisionTable</B></U>" & vbNewLine

                        stReport = stReport & myPDMStandardRevisionTable.mcmyCAD.Traduction2("DocPublication.msg122") &
                            "<a href=""" & myPDMStandardRevisionTable.LogPath & """>" &
                            myPDMStandardRevisionTable.LogPath & "</a>" & vbNewLine

                        ' The report link is added only when the worker has set a report path.
                        If rtRevisionTable.stPathCreateReport <> "" Then
                            stReport = stReport & vbNewLine & myPDMStandardRevisionTable.mcmyCAD.Traduction2("DocPublication.msg123") &
                                "<a href=""" & rtRevisionTable.stPathCreateReport & """>" &
                                rtRevisionTable.stPathCreateReport & "</a>" & vbNewLine
                        End If
                        stReport = stReport & vbNewLine

                        myPDMStandardRevisionTable.myCAD_WriteInLog("WorkRevisionTable -> False")
                        ' The log and report ID are stored on the task before the status is set,
                        ' so they are present when the failed status is shown.
                        riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardRevisionTable.GetLogString)
                        riedmtiTaskInstance.SetValEx("myPDMtools-Report", reportID)
                        riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardRevisionTable.mcmyCAD.Traduction2("myPDMtools.msg007"), Nothing, stReport.Replace(vbNewLine, "<BR>") & myPDMStandardRevisionTable.GetLogString.Replace(vbNewLine, "<BR>"))

                        ' Files are moved to the failure state only when workflows are enabled and
                        ' the global-result option is set; the result of each ChangeState is not
                        ' checked here.
                        If OptionsTaskRevisionTable.Configuration.Task_UseWorkFlows AndAlso OptionsTaskRevisionTable.Configuration.Task_WorkFlowsGlobalResult Then
                            myPDMStandardRevisionTable.myCAD_WriteInLog("WorkRevisionTable -> ChangeState")
                            For Each oFilePassed As Talsaro.ePDMCore.Library.ePDMFile In listFileOrigin
                                myPDMStandardRevisionTable.mcPdm.ChangeState(OptionsTaskRevisionTable.Configuration.Task_WorkFlowsStatesEchec, OptionsTaskRevisionTable.Configuration.Task_WorkFlowsTransitionCommentEchec, oFilePassed.File, oFilePassed.ParentFolder)
                            Next
                        End If

                    Else
                        ' Success path: the same report is built, followed by DoneOK with message
                        ' msg008.
                        Dim stReport As String = "<U><B>RevisionTable</B></U>" & vbNewLine


                        stReport = stReport & myPDMStandardRevisionTable.mcmyCAD.Traduction2("DocPublication.msg122") &
                            "<a href=""" & myPDMStandardRevisionTable.LogPath & """>" &
                            myPDMStandardRevisionTable.LogPath & "</a>" & vbNewLine

                        If rtRevisionTable.stPathCreateReport <> "" Then
                            stReport = stReport & vbNewLine & myPDMStandardRevisionTable.mcmyCAD.Traduction2("DocPublication.msg123") &
                                "<a href=""" & rtRevisionTable.stPathCreateReport & """>" &
                                rtRevisionTable.stPathCreateReport & "</a>" & vbNewLine
                        End If
                        stReport = stReport & vbNewLine

                        myPDMStandardRevisionTable.myCAD_WriteInLog("WorkRevisionTable -> True")
                        riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardRevisionTable.GetLogString)
                        riedmtiTaskInstance.SetValEx("myPDMtools-Report", reportID)
                        riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, -1, myPDMStandardRevisionTable.mcmyCAD.Traduction2("myPDMtools.msg008"), Nothing, stReport.Replace(vbNewLine, "<BR>") & myPDMStandardRevisionTable.GetLogString.Replace(vbNewLine, "<BR>"))

                        ' On success, each file is moved to the configured success state with the
                        ' success transition comment, under the same two option flags as the
                        ' failure path.
                        If OptionsTaskRevisionTable.Configuration.Task_UseWorkFlows AndAlso OptionsTaskRevisionTable.Configuration.Task_WorkFlowsGlobalResult Then
                            myPDMStandardRevisionTable.myCAD_WriteInLog("WorkRevisionTable -> ChangeState")
                            For Each oFilePassed As Talsaro.ePDMCore.Library.ePDMFile In listFileOrigin
                                myPDMStandardRevisionTable.mcPdm.ChangeState(OptionsTaskRevisionTable.Configuration.Task_WorkFlowsStatesSucces, OptionsTaskRevisionTable.Configuration.Task_WorkFlowsTransitionCommentSucces, oFilePassed.File, oFilePassed.ParentFolder)
                            Next
                        End If


                        ' The end notification is sent only on the success path, while the start
                        ' notification was sent before either outcome.
                        If Options_General.Configuration.General_DisableNotify = False Then
                            NotifyStatus("RevisionTable", myPDMStandardRevisionTable.mcmyCAD.Traduction2("myPDMtools.msg001-2"))
                        End If
                    End If
                    ' The worker is disposed after either outcome; an exception thrown earlier
                    ' skips this and goes to the Catch block.
                    rtRevisionTable.Dispose()
                    rtRevisionTable = Nothing
                End If

            Catch ex As Exception
                ' Any exception ends the task as DoneFailed with msg007, and the full log,
                ' including the error details, is shown as the status text.
                myPDMStandardRevisionTable.myCAD_WriteInLog("Error in processTaskRevisionTable")
                myPDMStandardRevisionTable.myCAD_WriteErrInLog(ex, Err)
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardRevisionTable.GetLogString)
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardRevisionTable.mcmyCAD.Traduction2("myPDMtools.msg007"), Nothing, myPDMStandardRevisionTable.GetLogString.Replace(vbNewLine, "<BR>"))

            Finally

                ' Finally also runs after the Return at the registration check, so the Standard is
                ' closed on every exit path.
                If myPDMStandardRevisionTable IsNot Nothing Then
                    myPDMStandardRevisionTable.Close()
                    myPDMStandardRevisionTable = Nothing
                End If
            End Try

        End Function
#End Region

#Region "Task State :Document Publication"
        ''' <summary>
        ''' Handles one document-publication task run. blExplorer tells whether the call comes from
        ''' the explorer side; together with the RunOnExplorer option and the process name, it
        ''' decides whether this process does the work. The result is False on a registration
        ''' failure or when the process does not match, and True after the work runs.
        ''' </summary>
        Private Function processTaskDocPublication(ByVal _riedmOnCmdVault As EPDM.Interop.epdm.EdmVault5, ByVal v_ppoData As Array, ByVal rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal Options_General As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, ByVal UserToLaunchTaskID As Integer,
                                                   Optional ByVal blExplorer As Boolean = False) As Boolean
            ' The publication options string from the task configuration is passed unchanged to
            ' the worker.
            Dim stOptionsDocPublication As String = rtcmTaskConfigMng.Configuration.DocPublication_Options

            Dim myPDMStandardDocPublication As New myPDMStandard2013.Standard("VELNONOR2014", Options_General.Configuration.General_Language, "DocPublication 2025")
            myPDMStandardDocPublication.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            If Options_General.Configuration.General_CreateLog Then
                myPDMStandardDocPublication.oLogFile = myPDMStandardDocPublication.CreateLogFile("DocPublication", Options_General.Configuration.General_Pathlog, Options_General.Configuration.General_DayLogKeep)
            End If
            myPDMStandardDocPublication.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603)
            myPDMStandardDocPublication.myCAD_WriteInLog("----------------------------------------------")
            ' Writing the launch details stands in its own Try with an empty Catch, so a missing
            ' or unreadable "LaunchLog" task value never stops the publication.
            Try
                myPDMStandardDocPublication.myCAD_WriteInLog(myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg069-2"))
                myPDMStandardDocPublication.myCAD_WriteInLog(CStr(riedmtiTaskInstance.GetValEx("LaunchLog")))
            Catch ex As Exception

            End Try


            Try

                ' The current process is read once; its name is tested below to tell a task host
                ' process from other processes.
                Dim getCurrentProcess = System.Diagnostics.Process.GetCurrentProcess()


                ' The worker is built before the registration check and uses the class fields
                ' _redmCmd and stPathInstallPDM as well as this call's Standard for logging.
                Dim doc As New DocPublication_2014.DocPublication.GenerateDoc(_riedmOnCmdVault, _redmCmd, myPDMStandardDocPublication,
                                                          stOptionsDocPublication, Options_General.Configuration.General_PathReport, Options_General, stPathInstallPDM)

                Dim mOptions = doc.getOptions
                doc.UserToLaunchTaskID = UserToLaunchTaskID

                ' The file list stays Nothing until one of the two branches below fills it.
                Dim _gliedmFilesAndParents As Generic.List(Of Talsaro.ePDMCore.Library.ePDMFile)
                ' The same dictionary manager variable goes to GetFilesAndParentsList and later to
                ' UpdateListAfterProcess, which saves the pruned list through it.
                Dim _gDicoMngGetFiles As myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement = Nothing
                Dim myListfile2014 As String = rtcmTaskConfigMng.Configuration.DocPublication_ListFile
                ' Entries that could not be resolved while the stored list is read are collected
                ' here, so they can be removed from that list after the run.
                Dim _gErrorList As New Generic.List(Of myPDMStandard2013.myPDMtools.TaskListDocPublication.FileList)


                ' A failed registration sets DoneFailed with msg006 and returns False before any
                ' file list is built.
                If CheckRegistration(_riedmGlobalVault, False, myPDMStandardDocPublication) = False Then
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg006"), Nothing, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg006"))
                    Return False
                Else
                    ' Work goes ahead only when the caller side matches the option and the
                    ' process. Example: blExplorer False, RunOnExplorer False and a process name
                    ' containing "task" (any case) runs; blExplorer True with RunOnExplorer True
                    ' runs only when the name does not contain "task". Any other mix returns False
                    ' without setting a status.
                    If (blExplorer = True AndAlso doc.getOptions.Configuration.RunOnExplorer = True AndAlso getCurrentProcess.ProcessName.ToLower.Contains("Task".ToLower) = False) OrElse (blExplorer = False AndAlso doc.getOptions.Configuration.RunOnExplorer = False AndAlso getCurrentProcess.ProcessName.ToLower.Contains("Task".ToLower)) Then

                        myPDMStandardDocPublication.mcmyCAD.SendStat(_riedmGlobalVault, "DocPublication", "myPDMtools")
                        ' Without scheduling, the files come from the command data, analysed by
                        ' GetListFileAndFolderWithCSVAnalyse into the new list.
                        If rtcmTaskConfigMng.Configuration.Task_StartScheduling = False Then
                            _gliedmFilesAndParents = New Generic.List(Of Talsaro.ePDMCore.Library.ePDMFile)
                            GetListFileAndFolderWithCSVAnalyse(_riedmOnCmdVault, v_ppoData, riedmtiTaskInstance, myPDMStandardDocPublication, _gliedmFilesAndParents)
                        Else
                            ' Verification de la liste des fichiers
                            If String.IsNullOrEmpty(myListfile2014) = True Then
                                ' Scheduling is on but no list name is configured: the task is
                                ' marked DoneFailed with msg010 and the method returns.
                                myPDMStandardDocPublication.myCAD_WriteInLog(myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg067"))
                                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg010"), Missing.Value, Nothing)
                                Return True
                            Else
                                ' With scheduling, the files are read from the stored list named
                                ' in the task configuration, and unresolved entries go to
                                ' _gErrorList.
                                _gliedmFilesAndParents = GetFilesAndParentsList(myPDMStandardDocPublication, riedmtiTaskInstance, rtcmTaskConfigMng, _riedmGlobalVault, _gDicoMngGetFiles, myListfile2014, _gErrorList)
                                ' An empty stored list is logged with the list name and the status
                                ' is set to DoneOK with msg032.
                                If _gliedmFilesAndParents.Count = 0 Then

                                    myPDMStandardDocPublication.myCAD_WriteInLog(myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg068", myListfile2014))
                                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg032"), myPDMStandardDocPublication.GetLogString.Replace(vbNewLine, "<BR>"), Nothing)
                                End If
                            End If
                        End If

                        ' reportID starts empty and is handed to DoWork; its value afterwards is
                        ' stored as "myPDMtools-Report".
                        Dim reportID As String = ""
                        If Options_General.Configuration.General_DisableNotify = False Then
                            NotifyStatus("DocPublication", myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg001-1"))
                        End If

                        ' DoWork receives the file list, the task instance and the task
                        ' configuration; its Boolean result selects the success or failure report.
                        If doc.DoWork(_gliedmFilesAndParents, reportID, riedmtiTaskInstance, rtcmTaskConfigMng) Then
                            Dim stReport As String = "<U><B>DocPublication</B></U>" & vbNewLine
                            ' The report holds a link to the log path and, when the worker set
                            ' one, a link to its report path.
                            stReport = stReport & myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg122") &
                            "<a href=""" & myPDMStandardDocPublication.LogPath & """>" &
                            myPDMStandardDocPublication.LogPath & "</a>" & vbNewLine

                            If doc.stPathCreateReport <> "" Then
                                stReport = stReport & vbNewLine & myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg123") &
                                    "<a href=""" & doc.stPathCreateReport & """>" &
                                    doc.stPathCreateReport & "</a>" & vbNewLine
                            End If
                            stReport = stReport & vbNewLine

                            ' WorkflowGlobalStatus starts True and turns False on any failed
                            ' ChangeState. Example: with three files and a failed transition on
                            ' the second, the task ends DoneFailed even though DoWork succeeded;
                            ' msg009 is used either way.
                            Dim WorkflowGlobalStatus As Boolean = True
                            ' Workflow transitions run only without scheduling, and only when
                            ' workflows and the global result are both enabled.
                            If rtcmTaskConfigMng.Configuration.Task_StartScheduling = False Then
                                If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows AndAlso rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult Then
                                    For Each oFilePassed As Talsaro.ePDMCore.Library.ePDMFile In _gliedmFilesAndParents
                                        If Not myPDMStandardDocPublication.mcPdm.ChangeState(rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentSucces, oFilePassed.File, oFilePassed.ParentFolder) Then
                                            WorkflowGlobalStatus = False
                                        End If
                                    Next
                                End If
                            End If

                            ' The log and report ID are stored before the status, as in the
                            ' revision-table handler.
                            riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                            riedmtiTaskInstance.SetValEx("myPDMtools-Report", reportID)
                            If WorkflowGlobalStatus = False Then
                                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg009"), Nothing, stReport.Replace(vbNewLine, "<BR>") & myPDMStandardDocPublication.GetLogString.Replace(vbNewLine, "<BR>"))
                            Else
                                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg009"), Nothing, stReport.Replace(vbNewLine, "<BR>") & myPDMStandardDocPublication.GetLogString.Replace(vbNewLine, "<BR>"))
                            End If
                        Else

                            Dim stReport As String = "<U><B>DocPublication</B></U>" & vbNewLine
                            stReport = stReport & myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg122") &
                            "<a href=""" & myPDMStandardDocPublication.LogPath & """>" &
                            myPDMStandardDocPublication.LogPath & "</a>" & vbNewLine

                            If doc.stPathCreateReport <> "" Then
                                stReport = stReport & vbNewLine & myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg123") &
                                    "<a href=""" & doc.stPathCreateReport & """>" &
                                    doc.stPathCreateReport & "</a>" & vbNewLine
                            End If
                            stReport = stReport & vbNewLine
                            riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                            riedmtiTaskInstance.SetValEx("myPDMtools-Report", reportID)
                            ' A failed DoWork ends the task as DoneFailed with msg010 before any
                            ' failure transitions are attempted.
                            riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg010"), Nothing, stReport.Replace(vbNewLine, "<BR>") & myPDMStandardDocPublication.GetLogString.Replace(vbNewLine, "<BR>"))

                            ' Failure transitions follow the same conditions as on success, but
                            ' their results do not change the status already set.
                            If rtcmTaskConfigMng.Configuration.Task_StartScheduling = False Then
                                If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows AndAlso rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult Then
                                    For Each oFilePassed As Talsaro.ePDMCore.Library.ePDMFile In _gliedmFilesAndParents
                                        myPDMStandardDocPublication.mcPdm.ChangeState(rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesEchec, rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentEchec, oFilePassed.File, oFilePassed.ParentFolder)
                                    Next
                                End If
                            End If

                        End If

                        ' In scheduled mode the stored list is pruned after the run unless the
                        ' configuration asks to keep it.
                        If rtcmTaskConfigMng.Configuration.Task_StartScheduling AndAlso rtcmTaskConfigMng.Configuration.Task_DontClearListDocPublication = False Then
                            UpdateListAfterProcess(myPDMStandardDocPublication, _gliedmFilesAndParents, _gErrorList, _riedmGlobalVault, _gDicoMngGetFiles, myListfile2014)
                        End If

                        ' The end notification is sent after both outcomes here, unlike in the
                        ' revision-table handler.
                        If Options_General.Configuration.General_DisableNotify = False Then
                            NotifyStatus("DocPublication", myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg001-2"))
                        End If
                    Else
                        ' The process does not match the run mode, so no work is done; Finally
                        ' still closes the Standard.
                        Return False
                    End If
                    Return True
                End If

            Catch ex As Exception
                ' Any exception ends the task as DoneFailed with msg010 and the log, including the
                ' error details, as the status text.
                myPDMStandardDocPublication.myCAD_WriteInLog("Error in processTaskDocPublication")
                myPDMStandardDocPublication.myCAD_WriteErrInLog(ex, Err)
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg010"), Nothing, myPDMStandardDocPublication.GetLogString.Replace(vbNewLine, "<BR>"))
            Finally
                If myPDMStandardDocPublication IsNot Nothing Then
                    myPDMStandardDocPublication.Close()
                    myPDMStandardDocPublication = Nothing
                End If
            End Try


        End Function

        ''' <summary>
        ''' Loads the named publication list through the dictionary manager, removes entries for
        ''' handled files and for error entries, then serialises the list back under the same name
        ''' stlist. No explicit value is returned.
        ''' </summary>
        Private Function UpdateListAfterProcess(myPDMStandardDocPublication As myPDMStandard2013.Standard, _gliedmFilesAndParents As List(Of ePDMFile), _gErrorList As List(Of myPDMStandard2013.myPDMtools.TaskListDocPublication.FileList), _riedmOnCmdVault As IEdmVault10, _rdmDictionaryManagement As myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement, stlist As String)
            ' The list is reloaded from the dictionary rather than reused, so removals apply to
            ' the saved version of the list.
            Dim mOptions As myPDMStandard2013.myPDMtools.ListDocPublication_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskListDocPublication) = myPDMStandardDocPublication.mcPdm.LoadListDocPublication(_riedmOnCmdVault, stlist, _rdmDictionaryManagement)
            Dim i As Integer
            For Each _oFilePassed As Talsaro.ePDMCore.Library.ePDMFile In _gliedmFilesAndParents
                ' Only files whose status is not Success are looked up in the list.
                If (_oFilePassed.Status <> myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Success) Then
                    ' A list that is Nothing jumps straight to the error pass, which exits at
                    ' once, so the list is still saved.
                    If mOptions.Configuration.DocPublication_ListFile Is Nothing Then
                        GoTo GoToErrorList
                    End If
                    Try
                        ' An entry matches on either the full vault path or the bare file name; Or
                        ' evaluates both comparisons.
                        i = mOptions.Configuration.DocPublication_ListFile.FindIndex(Function(m) m.PathNameRefFile = _oFilePassed.FullPath Or
                                                                   m.PathNameRefFile = _oFilePassed.File.Name)
                        ' When nothing matches, FindIndex gives -1 and RemoveAt throws; the empty
                        ' Catch skips that file and the loop goes on.
                        mOptions.Configuration.DocPublication_ListFile.RemoveAt(i)

                    Catch ex As Exception

                    End Try
                End If
            Next
GoToErrorList:
            Try
                ' Error entries are matched by stored path only; an exception here leaves the
                ' remaining error entries in the list.
                For Each oErrorList As myPDMStandard2013.myPDMtools.TaskListDocPublication.FileList In _gErrorList
                    If mOptions.Configuration.DocPublication_ListFile Is Nothing Then
                        Exit For
                    End If
                    i = mOptions.Configuration.DocPublication_ListFile.FindIndex(Function(m) m.PathNameRefFile = oErrorList.PathNameRefFile)
                    mOptions.Configuration.DocPublication_ListFile.RemoveAt(i)
                Next
            Catch ex As Exception

            End Try
            ' The list is saved after both passes, even when nothing was removed.
            Dim str As String = ""
            mOptions.SaveConfigurationToConfigString(str)
            _rdmDictionaryManagement.SetValue(stlist, str)
            ' Only the local parameter is cleared; the caller's reference to the dictionary
            ' manager is not affected.
            _rdmDictionaryManagement = Nothing
        End Function

#End Region


#End Region

    End Class

End Namespace
