' Two PDM task handlers and one helper that gathers files for them. processTaskAddFileInTaskList
' reads the file and folder IDs from the command data, pairs each file with a version recovered
' from the task instance, appends the entries to the configured list file, and can then move those
' files through a workflow transition. processTaskActions takes its files either from the command
' data, through GetePDMFileToProcess, or from that same list file when scheduling is on. It runs
' the task action service on them, sets workflow states from the overall result, and can clear the
' processed list entries. Both handlers build a Standard object for translations and logging,
' check registration first, copy the log into the "myPDMtools-myLog" task variable, set the task
' status, and close the Standard object in Finally.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Imports System.IO

Imports System.IO.Compression
Imports System.Reflection

Imports EPDM_omd = TorteLin.TaskActions

Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMtools.PDMSearch

Imports myPDMStandard2013.myPDMtools.BrowserFilter

Imports System.Data.OleDb

Namespace myPDMtools
    Partial Public Class Generate
        Implements EPDM.Interop.epdm.IEdmAddIn5

        ''' <summary>
        ''' Returns False when registration fails or an exception escapes. It returns True in every
        ''' other case, including when it marks the task failed, so the outcome is read from the
        ''' task status.
        ''' </summary>
        Private Function processTaskAddFileInTaskList(ByVal _riedmOnCmdVault As EPDM.Interop.epdm.EdmVault5, ByVal v_ppoData As System.Array, ByVal rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal Options_General As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance) As Boolean

            ' Starts False. It becomes True once the list file has been written, then drops back
            ' to False if any workflow transition fails.
            Dim bTaskAddFileSucces As Boolean

            Dim rtcmTaskPropertiesDocPublication As String
            rtcmTaskPropertiesDocPublication = rtcmTaskConfigMng.Configuration.DocPublication_Options

            ' Holds the translations, the log and the mcPdm helpers for the whole run. It is
            ' closed in Finally.
            Dim myCadStandardTasksProperties As New myPDMStandard2013.Standard("FARO2014", Options_General.Configuration.General_Language, "DocPublication 2025")
            ' Stays Nothing in this method and is handed as is to AddFileToTaskList.
            Dim _gOleDbConnectionDictionary As myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement = Nothing

            Dim _gliTaskAddfileInTaskList As New System.Collections.Generic.List(Of myPDMStandard2013.myPDMtools.TaskListDocPublication.FileList)

            Dim _gstrListFile As String


            ' The XML must be loaded before any Traduction2 call, including the registration
            ' failure message just below.
            myCadStandardTasksProperties.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            ' A log file is created only when the general options ask for it, with the configured
            ' folder and the number of days to keep.
            If Options_General.Configuration.General_CreateLog Then
                myCadStandardTasksProperties.oLogFile = myCadStandardTasksProperties.CreateLogFile("DocPublication-Addfile", Options_General.Configuration.General_Pathlog, Options_General.Configuration.General_DayLogKeep)
            End If


            ' Registration is checked against the _riedmGlobalVault field, not the vault passed
            ' in. On failure the log goes to the task, msg006 is used as both message and details,
            ' and the method returns False.
            Try
                'CHECK REGISTRATION
                If CheckRegistration(_riedmGlobalVault, False, myCadStandardTasksProperties) = False Then
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myCadStandardTasksProperties.GetLogString())
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myCadStandardTasksProperties.mcmyCAD.Traduction2("myPDMtools.msg006", "", "", "", "", "", ""), Nothing, myCadStandardTasksProperties.mcmyCAD.Traduction2("myPDMtools.msg006", "", "", "", "", "", ""))
                    Return False
                End If


                ' The LaunchLog variable may not be readable, so any error reading it is ignored
                ' and the run goes on.
                Try
                    myCadStandardTasksProperties.myCAD_WriteInLog(riedmtiTaskInstance.GetValEx("LaunchLog"), False)
                Catch ex As Exception
                End Try


                _gstrListFile = rtcmTaskConfigMng.Configuration.DocPublication_ListFile

                ' With no list file path configured, nothing is added. The task is marked failed
                ' with msg010, yet the method returns True.
                If _gstrListFile = "" Then
                    myCadStandardTasksProperties.myCAD_WriteInLog(myCadStandardTasksProperties.mcmyCAD.Traduction2("DocPublication.msg067", "", "", "", "", "", ""), False)
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myCadStandardTasksProperties.GetLogString())

                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myCadStandardTasksProperties.mcmyCAD.Traduction2("myPDMtools.msg010", "", "", "", "", "", ""), Missing.Value, Nothing)
                    Return True
                End If


                ' Filled alongside _gliTaskAddfileInTaskList with the same files. It drives the
                ' workflow transitions after the list is written.
                Dim _gliRefs_Update As New System.Collections.Generic.List(Of Generate.FileAndParent)

                Try


                    Dim _riedmNewUser As EPDM.Interop.epdm.IEdmUser5
                    ' The logged-in user's name is recorded as the requester on each list entry.
                    _riedmNewUser = CType(Me._riedmGlobalVault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser()

                    ' Versions captured earlier for this task instance. Nothing becomes an empty
                    ' list, so each Find below simply misses and yields -1.
                    Dim _lsFileVersion As System.Collections.Generic.List(Of FileAndParentID) = GetVersionToppoData(myCadStandardTasksProperties, riedmtiTaskInstance)
                    If _lsFileVersion Is Nothing Then
                        _lsFileVersion = New System.Collections.Generic.List(Of FileAndParentID)
                    End If

                    For Each ppoData As Object In v_ppoData

                        ' mlObjectID1 is taken as the file ID and mlObjectID2 as the folder ID. A
                        ' zero ID leaves that object Nothing instead of calling GetObject.
                        Dim my_Data As EPDM.Interop.epdm.EdmCmdData = CType(ppoData, EPDM.Interop.epdm.EdmCmdData)

                        Dim _riedmInput As EPDM.Interop.epdm.IEdmFile5 = Nothing
                        Dim _riedmParentFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing

                        Dim _lFileID As Long = my_Data.mlObjectID1
                        Dim _lFolderID As Long = my_Data.mlObjectID2
                        If _lFileID = 0 Then
                            _riedmInput = Nothing
                        Else
                            _riedmInput = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, _lFileID)
                        End If


                        If _lFolderID = 0 Then
                            _riedmParentFolder = Nothing
                        Else
                            _riedmParentFolder = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_Folder, _lFolderID)
                        End If


                        ' An item lacking its file or folder is skipped without a log line. It
                        ' reaches neither the list file nor the workflow step.
                        If Not _riedmInput Is Nothing AndAlso Not _riedmParentFolder Is Nothing AndAlso Not _riedmInput Is Nothing Then

                            'Version
                            Dim _Version As Integer

                            ' A match needs the same file, the same folder and a version of 0 or
                            ' more. For example, an entry with IDFile 12, IDFolder 5 and Version 3
                            ' gives 3. A file shown in two folders needs an entry for each.
                            Dim myFileAndParent = _lsFileVersion.Find(Function(fp) fp.IDFile = _lFileID AndAlso fp.IDFolder = _lFolderID AndAlso fp.Version >= 0)
                            If Not myFileAndParent Is Nothing Then
                                _Version = myFileAndParent.Version
                            Else
                                myCadStandardTasksProperties.myCAD_WriteInLog(_riedmInput.Name & " -> Version no found", False)
                                _Version = -1
                            End If
                            myCadStandardTasksProperties.myCAD_WriteInLog(myCadStandardTasksProperties.mcmyCAD.Traduction2("DocPublication.msg069", _riedmInput.Name, _riedmNewUser.Name, _Version.ToString, "", "", ""), False)


                            ' Each entry stores the name, both IDs as strings, the version, the
                            ' user name and the file's local path inside that folder.
                            _gliTaskAddfileInTaskList.Add(New TaskListDocPublication.FileList(_riedmInput.Name, _lFileID.ToString, _lFolderID.ToString, _Version, _riedmNewUser.Name, _riedmInput.GetLocalPath(_lFolderID)))

                            _gliRefs_Update.Add(New FileAndParent(_riedmInput, _riedmParentFolder))

                        End If

                    Next

                Catch ex As Exception
                    ' An exception ends the loop early. Entries gathered before it stay and are
                    ' still written below.
                    myCadStandardTasksProperties.myCAD_WriteInLog("Error on processTaskDocPublication, Add _gliedmFilesAndParents")
                    myCadStandardTasksProperties.myCAD_WriteErrInLog(ex, Err())
                End Try

                ' Runs even when no entry was collected.
                ' DocPublication_ListFileUsedVersionCheckDoublon is passed through unchanged.
                myCadStandardTasksProperties.mcPdm.AddFileToTaskList(_riedmGlobalVault, _gstrListFile, _gliTaskAddfileInTaskList, _gOleDbConnectionDictionary, rtcmTaskConfigMng.Configuration.DocPublication_ListFileUsedVersionCheckDoublon)

                bTaskAddFileSucces = True


                ' Every collected file gets the success state and comment. One False from
                ' ChangeState marks the result failed but the loop goes on, while an exception
                ' stops the remaining transitions.
                If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows = True Then
                    Try

                        For Each pFile In _gliRefs_Update
                            If myCadStandardTasksProperties.mcPdm.ChangeState(rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentSucces, pFile.EpdmFile, pFile.ParentFolder) = False Then
                                bTaskAddFileSucces = False
                            End If
                        Next
                    Catch ex As Exception
                        bTaskAddFileSucces = False
                        myCadStandardTasksProperties.myCAD_WriteInLog("Change state error")
                        myCadStandardTasksProperties.myCAD_WriteErrInLog(ex, Err())
                    End Try
                End If


                ' Both branches store the log and use msg009 as the message, with the log as
                ' details and line breaks turned into <BR>. Only the status differs.
                If bTaskAddFileSucces = True Then
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myCadStandardTasksProperties.GetLogString())
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, -1, myCadStandardTasksProperties.mcmyCAD.Traduction2("myPDMtools.msg009", "", "", "", "", "", ""), Nothing, myCadStandardTasksProperties.GetLogString().Replace(vbNewLine, "<BR>"))
                Else
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myCadStandardTasksProperties.GetLogString())
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myCadStandardTasksProperties.mcmyCAD.Traduction2("myPDMtools.msg009", "", "", "", "", "", ""), Nothing, myCadStandardTasksProperties.GetLogString().Replace(vbNewLine, "<BR>"))
                End If

                ' Reached whether or not the transitions succeeded. The status set above carries
                ' the outcome.
                Return True

            Catch ex As Exception
                ' There is no Return in this handler, so after the status is set the function ends
                ' with the default False.
                myCadStandardTasksProperties.myCAD_WriteInLog("Error on processTaskAddFileInTaskList")
                myCadStandardTasksProperties.myCAD_WriteErrInLog(ex, Err())
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myCadStandardTasksProperties.GetLogString())
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, 0)
            Finally
                ' Finally also runs after each early Return above, so the Standard object is
                ' closed on every path.
                If Not myCadStandardTasksProperties Is Nothing Then
                    myCadStandardTasksProperties.Close()
                    myCadStandardTasksProperties = Nothing
                End If
            End Try


        End Function

        ''' <summary>
        ''' In manual mode files come from the command data. When Task_StartScheduling is set they
        ''' come from the list file. userToLaunchTask is handed to the service as
        ''' UserToLaunchTaskID.
        ''' </summary>
        Private Function processTaskActions(ByVal _riedmOnCmdVault As EPDM.Interop.epdm.EdmVault5, ByVal v_ppoData As System.Array, ByVal rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal Options_General As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, ByVal userToLaunchTask As Integer) As Boolean

            ' Starts False. It is set to True when a success transition fails, which turns the
            ' final status into DoneFailed even though Run succeeded.
            Dim mySetAllOkState As Boolean
            Dim _gOleDBConnection As New System.Data.OleDb.OleDbConnection

            Dim _gOleDbConnectionDictionary As myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement = Nothing

            ' Read up front but used only in scheduling mode, for loading files and for clearing
            ' the list afterwards.
            Dim _gstrListFile As String = rtcmTaskConfigMng.Configuration.DocPublication_ListFile
            ' Filled by GetFilesAndParentsList, then handed to UpdateListAfterProcess so the same
            ' list entries can be removed.
            Dim _gliTaskAddfileInTaskList As New System.Collections.Generic.List(Of myPDMStandard2013.myPDMtools.TaskListDocPublication.FileList)


            Dim myPDMStandardTaskProperties As New myPDMStandard2013.Standard("FARO2014", Options_General.Configuration.General_Language, "TaskActions 2025")

            myPDMStandardTaskProperties.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            If Options_General.Configuration.General_CreateLog Then
                myPDMStandardTaskProperties.oLogFile = myPDMStandardTaskProperties.CreateLogFile("TaskActions-Task", Options_General.Configuration.General_Pathlog, Options_General.Configuration.General_DayLogKeep)
            End If

            myPDMStandardTaskProperties.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603, False)
            myPDMStandardTaskProperties.myCAD_WriteInLog("----------------------------------------------", False)

            Try
                myPDMStandardTaskProperties.myCAD_WriteInLog(riedmtiTaskInstance.GetValEx("LaunchLog"), False)
            Catch ex As Exception

            End Try

            Try

                'CHECK REGISTRATION
                If CheckRegistration(_riedmGlobalVault, False, myPDMStandardTaskProperties) = False Then
                    ' Same registration handling as in processTaskAddFileInTaskList: log stored,
                    ' task failed with msg006, and the method returns False.
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardTaskProperties.GetLogString())
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardTaskProperties.mcmyCAD.Traduction2("myPDMtools.msg006", "", "", "", "", "", ""), Nothing, myPDMStandardTaskProperties.mcmyCAD.Traduction2("myPDMtools.msg006", "", "", "", "", "", ""))
                    Return False
                End If

                ' Called once per run, after registration passes and before any file is gathered.
                myPDMStandardTaskProperties.mcmyCAD.SendStat(_riedmGlobalVault, "TaskActions", "myPDMtools")

                ' The start notice is shown unless notifications are disabled. The closing notice
                ' further down appears only when the run reaches its normal end.
                If Options_General.Configuration.General_DisableNotify = False Then
                    NotifyStatus("TaskActions", myPDMStandardTaskProperties.mcmyCAD.Traduction2("myPDMtools.msg001-1", "", "", "", "", "", ""))
                End If

                'recuperation du dernier contenu des fichiers precedents
                Dim _lsFileVersion As System.Collections.Generic.List(Of FileAndParentID) = GetVersionToppoData(myPDMStandardTaskProperties, riedmtiTaskInstance)
                ' Nothing becomes an empty list, so every version lookup falls back to -1.
                If _lsFileVersion Is Nothing Then
                    _lsFileVersion = New System.Collections.Generic.List(Of FileAndParentID)
                End If

                ' The service receives the logging object, both option sets, the command vault and
                ' the task instance. Its own option set decides whether selected folders and their
                ' subfolders are expanded.
                Dim TaskActionsManager As New TorteLin.TaskActions.clTaskActionsService(myPDMStandardTaskProperties, rtcmTaskConfigMng, Options_General, _riedmOnCmdVault, riedmtiTaskInstance)
                TaskActionsManager.UserToLaunchTaskID = userToLaunchTask

                Dim _lstFolder As New System.Collections.Generic.List(Of TorteLin.TaskActions.clTaskActionsService.FolderTaskProperties)
                Dim _gliFilesToLoad As System.Collections.Generic.List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile)
                Dim mybGenerateFiles As Boolean


                ' Manual mode reads the selection from the command data. In scheduling mode the
                ' files come from the configured list file instead.
                If Not rtcmTaskConfigMng.Configuration.Task_StartScheduling Then
                    _gliFilesToLoad = GetePDMFileToProcess(v_ppoData, _riedmOnCmdVault, myPDMStandardTaskProperties, _lsFileVersion, _lstFolder, TaskActionsManager.rtcmTaskOptionsTaskAction.Configuration.AddSelectFolder, TaskActionsManager.rtcmTaskOptionsTaskAction.Configuration.addSubFolder)
                Else

                    ' Without a list path the task is marked failed with msg010, but the method
                    ' still returns True.
                    If String.IsNullOrEmpty(_gstrListFile) Then
                        myPDMStandardTaskProperties.myCAD_WriteInLog(myPDMStandardTaskProperties.mcmyCAD.Traduction2("DocPublication.msg067", "", "", "", "", "", ""), False)
                        riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardTaskProperties.GetLogString())
                        riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardTaskProperties.mcmyCAD.Traduction2("myPDMtools.msg010", "", "", "", "", "", ""), Missing.Value, Nothing)
                        Return True
                    End If

                    _gliFilesToLoad = GetFilesAndParentsList(myPDMStandardTaskProperties, riedmtiTaskInstance, rtcmTaskConfigMng, Me._riedmGlobalVault, _gOleDbConnectionDictionary, _gstrListFile, _gliTaskAddfileInTaskList)

                    ' An empty list is not an error. The task ends as DoneOK with msg032, nothing
                    ' is run and the list is left unchanged.
                    If _gliFilesToLoad.Count = 0 Then
                        myPDMStandardTaskProperties.myCAD_WriteInLog(myPDMStandardTaskProperties.mcmyCAD.Traduction2("DocPublication.msg068", _gstrListFile, "", "", "", "", ""), False)
                        riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardTaskProperties.GetLogString())
                        riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, -1, myPDMStandardTaskProperties.mcmyCAD.Traduction2("myPDMtools.msg032", "", "", "", "", "", ""), myPDMStandardTaskProperties.GetLogString().Replace(vbNewLine, "<BR>"), Nothing)
                        Return True
                    End If

                End If

                ' In scheduling mode _lstFolder stays empty, because only GetePDMFileToProcess
                ' fills it.
                mybGenerateFiles = TaskActionsManager.Run(_gliFilesToLoad, _lstFolder)

                If mybGenerateFiles = True Then

                    ' Transitions here happen only when both Task_UseWorkFlows and
                    ' Task_WorkFlowsGlobalResult are set. Otherwise no state change is made in
                    ' this method.
                    If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows = True AndAlso rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult Then

                        For Each myPDdMFile As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile In _gliFilesToLoad
                            If myPDMStandardTaskProperties.mcPdm.ChangeState(rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentSucces, myPDdMFile.File, myPDdMFile.ParentFolder) = False Then
                                mySetAllOkState = True
                            End If
                        Next
                    End If

                    ' For example, with three files where the second transition fails, the flag is
                    ' True, msg048 is logged and the task ends DoneFailed.
                    If mySetAllOkState Then
                        myPDMStandardTaskProperties.myCAD_WriteInLog(myPDMStandardTaskProperties.mcmyCAD.Traduction2("myPDMtools.msg048", "", "", "", "", "", ""), False)
                        riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, 0)
                    Else
                        riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, 0)
                    End If

                Else

                    ' When Run fails, the files go to the failure state with its comment. The
                    ' results of those ChangeState calls are not checked.
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, 0)

                    If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows = True AndAlso rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult Then

                        For Each myPDMFile As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile In _gliFilesToLoad
                            myPDMStandardTaskProperties.mcPdm.ChangeState(rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesEchec, rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentEchec, myPDMFile.File, myPDMFile.ParentFolder)
                        Next
                    End If

                End If

                ' Processed entries are removed after a run, whether or not Run succeeded, unless
                ' Task_DontClearListDocPublication is set. This happens only in scheduling mode.
                If rtcmTaskConfigMng.Configuration.Task_StartScheduling AndAlso rtcmTaskConfigMng.Configuration.Task_DontClearListDocPublication = False Then
                    UpdateListAfterProcess(myPDMStandardTaskProperties, _gliFilesToLoad, _gliTaskAddfileInTaskList, _riedmGlobalVault, _gOleDbConnectionDictionary, _gstrListFile)
                End If

                myPDMStandardTaskProperties.myCAD_WriteInLog("")
                myPDMStandardTaskProperties.myCAD_WriteInLog(myPDMStandardTaskProperties.mcmyCAD.Traduction2("TaskProperties.msg006", "", "", "", "", "", ""))
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardTaskProperties.GetLogString())
                ' The service's Report is stored next to the log so it can be read from the task
                ' instance.
                riedmtiTaskInstance.SetValEx("myPDMtools-Report", TaskActionsManager.Report)

                If Options_General.Configuration.General_DisableNotify = False Then
                    NotifyStatus("TaskActions", myPDMStandardTaskProperties.mcmyCAD.Traduction2("myPDMtools.msg001-2", "", "", "", "", "", ""))
                End If

                ' Returns True whatever status was set. The Catch below has no Return, so an
                ' exception yields the default False.
                Return True

            Catch ex As Exception
                myPDMStandardTaskProperties.myCAD_WriteInLog("Erreur dans 'processPDMTaskActions'")
                myPDMStandardTaskProperties.myCAD_WriteErrInLog(ex, Err())
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardTaskProperties.GetLogString())
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, 0)
            Finally
                ' Runs after every Return above as well, so the Standard object is always closed.
                If Not myPDMStandardTaskProperties Is Nothing Then
                    myPDMStandardTaskProperties.Close()
                    myPDMStandardTaskProperties = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Builds a list of files, without duplicates, from the command data and adds the folders
        ''' it meets to lstFolder. Recurcivity is passed to GetFolderReferences when an item is a
        ''' folder.
        ''' </summary>
        Private Function GetePDMFileToProcess(ByVal ppoData As Array, ByVal edmVault As IEdmVault5, ByVal myPDMStandardTaskProperties As myPDMStandard2013.Standard, ByVal lsFileVersion As List(Of FileAndParentID), ByVal lstFolder As List(Of TorteLin.TaskActions.clTaskActionsService.FolderTaskProperties), Optional ByVal addFolder As Boolean = False, Optional ByVal Recurcivity As Boolean = False) As List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile)

            ' Returned from both the normal and the error path, so callers get whatever was
            ' gathered before an error.
            Dim _gliemtdFilesToLoad As New List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile)
            Try

                For Each ppoData1 As Object In ppoData
                    Dim my_Data As EdmCmdData = CType(ppoData1, EdmCmdData)
                    Dim _riedmInput As IEdmFile5 = Nothing
                    Dim _riedmParentFolder As IEdmFolder5 = Nothing

                    Dim _lFileID As Long = my_Data.mlObjectID1
                    Dim _lFolderID As Long = my_Data.mlObjectID2

                    ' Each item has its own Try. A failure logs msg001-3 with the two IDs and
                    ' moves on to the next item.
                    Try
                        ' mlLongData1 equal to 1 marks a file inside a folder. Any other value
                        ' makes the item a folder whose ID is in mlObjectID1.
                        If my_Data.mlLongData1 = 1 Then

                            ' A non-zero Long counts as True here. A zero ID leaves _riedmInput
                            ' Nothing, and an ePDMFile is still built with it.
                            If _lFileID Then _riedmInput = edmVault.GetObject(EdmObjectType.EdmObject_File, _lFileID)
                            Dim _riedmFolder = edmVault.GetObject(EdmObjectType.EdmObject_Folder, _lFolderID)

                            Dim myFPoPDMFile As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(edmVault, _riedmInput, _riedmFolder, myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.All)
                            Try
                                ' Unlike processTaskAddFileInTaskList, this lookup does not
                                ' require a non-negative version. A miss or an error gives -1.
                                Dim myFileAndParent = lsFileVersion.Find(Function(fp) fp.IDFile = _lFileID AndAlso fp.IDFolder = _lFolderID)
                                If Not myFileAndParent Is Nothing Then
                                    myFPoPDMFile.Version = myFileAndParent.Version
                                Else
                                    myFPoPDMFile.Version = -1
                                End If
                            Catch ex As Exception
                                myFPoPDMFile.Version = -1
                            End Try


                            ' Files are matched by FullPath and the first one is kept. Two
                            ' selections with the same path give a single entry.
                            If Not _gliemtdFilesToLoad.Exists(Function(fp) fp.FullPath = myFPoPDMFile.FullPath) Then _gliemtdFilesToLoad.Add(myFPoPDMFile)
                            ' Folders are matched by ID and recorded as Selected, so each folder
                            ' appears once however many of its files were picked.
                            If Not lstFolder.Exists(Function(fp) fp.folder.ID = _riedmFolder.ID) Then _
                                lstFolder.Add(New TorteLin.TaskActions.clTaskActionsService.FolderTaskProperties With {
                                .folder = _riedmFolder,
                                .Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Selected
                                })
                        Else
                            Dim _riedmNewFolder As IEdmFolder5
                            If _lFileID Then

                                ' In the folder case the folder ID comes from mlObjectID1, not
                                ' mlObjectID2.
                                _riedmNewFolder = edmVault.GetObject(EdmObjectType.EdmObject_Folder, _lFileID)
                            Else
                                _riedmNewFolder = Nothing
                            End If


                            ' GetFolderReferences adds the folder's files to the same file,
                            ' version and folder lists, following subfolders according to
                            ' Recurcivity.
                            If Not _riedmNewFolder Is Nothing Then GetFolderReferences(edmVault, myPDMStandardTaskProperties, _gliemtdFilesToLoad, lsFileVersion, _riedmNewFolder, Recurcivity, lstFolder)
                        End If

                    Catch ex As Exception
                        myPDMStandardTaskProperties.myCAD_WriteInLog(myPDMStandardTaskProperties.mcmyCAD.Traduction2("myPDMtools.msg001-3", _lFileID, _lFolderID, "", "", "", ""))
                        myPDMStandardTaskProperties.myCAD_WriteErrInLog(ex, Err())
                    End Try
                Next
                ' Files and folders added by GetFolderReferences are included, in the order they
                ' were added.
                Return _gliemtdFilesToLoad
            Catch ex As Exception
                myPDMStandardTaskProperties.myCAD_WriteInLog("error in 'GetePDMFileToProcess'")
                myPDMStandardTaskProperties.myCAD_WriteErrInLog(ex, Err())
                Return _gliemtdFilesToLoad
            End Try
        End Function

    End Class


End Namespace
