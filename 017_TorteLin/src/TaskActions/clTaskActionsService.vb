' Runs a configured sequence of vault task actions over a list of files and folders, then writes
' an HTML report and sends optional notifications. The constructor parses the action list from the
' task options and reads the logged-in user. Run sorts the files by type and handles each
' configured action in order; most actions filter the files through CheckConditionAction and hand
' the rest to a dedicated service. Actions pass state to each other through each file's Status and
' Comment, through the attached-file list that StampPDF fills for a later CheckIn, and through the
' check-out flag that Run's Finally block uses to undo locks. CreateReport turns the final
' statuses into report groups, workflow transitions and notifications, and its result becomes
' Run's result.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.Talsaro.ePDMCore.Library.FieldConverter2
Imports myPDMStandard2013.PDMMessage.Services
Imports myPDMStandard2013.PDMMessage.Services.SendMode

Namespace TaskActions
''' <summary>
''' One instance carries the options, vault, user and report for one task. The constructor must
''' succeed before Run is called, because it loads the action list that Run iterates, and Run
''' reaches CreateReport only at its end or on a failed publish.
''' </summary>
Friend Class clTaskActionsService
#Region "Declaration"
    ''' <summary>
    ''' Shared helper that every method uses for logging, translation, PDM calls, string matching,
    ''' math and I/O. Sub-services also receive it.
    ''' </summary>
    Private myPDMStandardPDMTaskActions As myPDMStandard2013.Standard
    ''' <summary>
    ''' General options: report folder, SQL credentials, the CAD version setting and the
    ''' revision-table option string. This field receives the constructor's third argument, not its
    ''' second.
    ''' </summary>
    Private rtcmTaskOptionsGeneral As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Task-level options: workflow target states, transition comments and notification switches
    ''' read by CreateReport. Its PDMTaskActions_Options string is the source of the action list.
    ''' </summary>
    Private rtcmTaskOptionsTask As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Parsed action list plus the ReplaceVersion and CommentCheckIn settings that the check-in,
    ''' rebuild and stamp actions share.
    ''' </summary>
    Friend Property rtcmTaskOptionsTaskAction As TaskActionsConfigurationManagement(Of TaskActionsConfigData)

    ''' <summary>
    ''' Vault handed to every sub-service. The constructor also casts it to IEdmUserMgr5 to find the
    ''' logged-in user.
    ''' </summary>
    Private riedmOnCmdVault As EPDM.Interop.epdm.IEdmVault8

    ''' <summary>
    ''' Read once in the constructor. Only the Checkout action uses it.
    ''' </summary>
    Private edmUserLogged As IEdmUser5 'contains the user that will be assigned

    ''' <summary>
    ''' Error group, recreated on each CreateReport call. Files and folders with Warning status land
    ''' here, and its item count decides CreateReport's result.
    ''' </summary>
    Private myReportError As myPDMStandard2013.myPDMReport.MyReportGroup
    ''' <summary>
    ''' Success group, recreated on each CreateReport call for items with ProcessOK status.
    ''' </summary>
    Private myReportOK As myPDMStandard2013.myPDMReport.MyReportGroup
    ''' <summary>
    ''' Built in the constructor. CreateReport adds its groups, and ProcesssolteMex uses it to parse
    ''' the XML report an external tool writes.
    ''' </summary>
    Private myPDMReport As myPDMStandard2013.myPDMReport.MyReport

    Private myCADSolidWorks As myPDMSWManager.myPDMSolidWorks.SolidWorks

    ''' <summary>
    ''' Polled before each action so a run can stop between actions. Also passed to the document
    ''' publication service.
    ''' </summary>
    Private TaskInstance As EPDM.Interop.epdm.IEdmTaskInstance

    ''' <summary>
    ''' Passed as the third argument of myPDMReport.CreateReport when the HTML report is written.
    ''' </summary>
    Public Property Report As String
    ''' <summary>
    ''' User ID added to the notification recipients, and looked up for an email address, when the
    ''' notify-user options are set. It must be assigned before Run for that to reach the right
    ''' user.
    ''' </summary>
    Public Property UserToLaunchTaskID As Integer

#End Region

#Region "Constructors"
    ''' <summary>
    ''' The second parameter is the task options and the third the general options. Swapping them
    ''' would feed the wrong configuration to both the action list and the report path.
    ''' </summary>
    Sub New(myPDMstandard As myPDMStandard2013.Standard, _rtcmTaskOptionsTask As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), _rtcmTaskOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), _riedmOnCmdVault As EPDM.Interop.epdm.IEdmVault8, _TaskInstance As EPDM.Interop.epdm.IEdmTaskInstance)
        myPDMStandardPDMTaskActions = myPDMstandard
        rtcmTaskOptionsGeneral = _rtcmTaskOptions
        riedmOnCmdVault = _riedmOnCmdVault
        Me.TaskInstance = _TaskInstance
        ' teste option loading
        Me.rtcmTaskOptionsTaskAction = New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
        Me.rtcmTaskOptionsTask = _rtcmTaskOptionsTask
        ' The whole action list, including each action's own SerializedSetting, comes from this
        ' one string in the task options.
        Dim sCfgLoading = _rtcmTaskOptionsTask.Configuration.PDMTaskActions_Options
        ' A configuration that cannot be parsed aborts construction, so no Run call can happen
        ' with an empty or partial action list.
        If Not (Me.rtcmTaskOptionsTaskAction.LoadConfigurationFromConfigString(sCfgLoading)) Then
            Throw New Exception("Impossible de récupérer les options")
        End If
        'get logged in user
        Dim gEdmMgr5 = CType(_riedmOnCmdVault, IEdmUserMgr5)
        Me.edmUserLogged = gEdmMgr5.GetLoggedInUser
        ' The report is created once per instance. Each CreateReport call adds new groups to it.
        myPDMReport = New myPDMStandard2013.myPDMReport.MyReport("FARO2014", "TaskActions", Nothing)
    End Sub
#End Region

    ''' <summary>
    ''' Orders files by their extension rank so Run processes them in a fixed type order.
    ''' </summary>
    Private Class ePDMFileComparer
        Implements System.Collections.Generic.IComparer(Of ePDMFile)

        ''' <summary>
        ''' Compares only the extension ranks. Two files of the same type compare equal, so
        ''' List.Sort gives no guaranteed order among them.
        ''' </summary>
        Public Function Compare(x As ePDMFile, y As ePDMFile) As Integer Implements IComparer(Of ePDMFile).Compare
            Dim iRetour As Integer
            ' For example, a .SLDDRW (rank 3) against a .SLDPRT (rank 1) returns 1, so the drawing
            ' sorts after the part.
            Dim iTypex As Integer = GetTypeFile(x)
            Dim iTypey As Integer = GetTypeFile(y)
            If iTypex = iTypey Then
                iRetour = 0
            ElseIf iTypex < iTypey Then
                iRetour = -1
            Else
                iRetour = 1
            End If
            Return iRetour
        End Function

        ''' <summary>
        ''' The extension is upper-cased before matching, so ".sldasm" and ".SLDASM" both give 2.
        ''' Any other extension, or none, ranks 0 and sorts first; then come parts, assemblies and
        ''' drawings.
        ''' </summary>
        Private Function GetTypeFile(o As ePDMFile) As Integer
            Dim stType As String = IO.Path.GetExtension(o.File.Name).ToUpper
            Select Case stType
                Case ".SLDASM"
                    Return 2
                Case ".SLDPRT"
                    Return 1
                Case ".SLDDRW"
                    Return 3
            End Select
            Return 0
        End Function
    End Class


#Region "RunTask"
    ''' <summary>
    ''' Executes the configured actions in list order over the same file list. Each action updates
    ''' file Status and Comment, and later actions and the report read those values. Any action
    ''' returning False stops the run at once with False, and later actions do not run. Reaching the
    ''' end returns CreateReport's result, which is True only when no file or folder ended with
    ''' Warning status.
    ''' </summary>
    Public Function Run(lstePDMFile As List(Of ePDMFile), lstFolder As List(Of FolderTaskProperties)) As Boolean

        Dim bCheckInInTransaction As Boolean
        Dim lstAttachedToCheckIn As New List(Of ePDMFile)

        Try
            ' Logged once at the start, before the files are sorted.
            myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg001"))

            'Check lock
            Dim bNeedCheckOut As Boolean = rtcmTaskOptionsTaskAction.Configuration.lstClActions.Exists(Function(m) m.Type = TaskActionsConfigData.enmTypeAction.Checkout)
            ' Sorting once here means every action sees files in type order, for example parts
            ' before assemblies before drawings. The flag computed just above records whether any
            ' Checkout action is configured; StampPDF receives its negation.
            lstePDMFile.Sort(New ePDMFileComparer)
            'manage the actions
            For Each clAction As TaskActionsConfigData.clAction In rtcmTaskOptionsTaskAction.Configuration.lstClActions
                ' Checked before each action, not inside one. When the task instance reports
                ' status 6, the run stops with False before the next action, skips CreateReport,
                ' and still runs the Finally block.
                If TaskInstance.GetStatus = CType(6, EdmTaskStatus) Then
                    myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("myPDMtools.msg027"))
                    Return False
                End If
                Select Case clAction.Type
                    Case TaskActionsConfigData.enmTypeAction.Checkout
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg002"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' Set before the check-out call so that even a partial check-out failure
                        ' lets the Finally block undo locks.
                        bCheckInInTransaction = True
                        ' Checks out every file in the sorted list as the logged-in user. A
                        ' failure ends the run.
                        If Not (myPDMStandardPDMTaskActions.mcPdm.CheckOutFiles(lstePDMFile, edmUserLogged)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.CheckIn
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg003"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' Cleared because the files are about to be checked in, so the Finally
                        ' block must not undo their locks.
                        bCheckInInTransaction = False

                        ' The check-in flags start at 40, and ReplaceVersion adds 64 to them. Both
                        ' file lists below use the same flags and comment.
                        Dim CheckInOption As EdmUnlockFlag = CType(40, EdmUnlockFlag)
                        If rtcmTaskOptionsTaskAction.Configuration.ReplaceVersion Then
                            CheckInOption = CType(CheckInOption + 64, EdmUnlockFlag)
                        End If
                        ' The task's own files are checked in first. A failure returns before the
                        ' attached files are checked in.
                        If Not (myPDMStandardPDMTaskActions.mcPdm.CheckInFiles(lstePDMFile, CheckInOption, rtcmTaskOptionsTaskAction.Configuration.CommentCheckIn)) Then
                            Return False
                        End If

                        ' Checks in the files that a previous StampPDF action added to this list.
                        ' A StampPDF action placed after CheckIn in the configuration leaves its
                        ' attached files out of this check-in.
                        If Not (myPDMStandardPDMTaskActions.mcPdm.CheckInFiles(lstAttachedToCheckIn, CheckInOption, rtcmTaskOptionsTaskAction.Configuration.CommentCheckIn)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.Taskproperties
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-Taskproperties", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg004"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' Runs the property-writing service. In this mode files that are not
                        ' locked are marked Warning and skipped.
                        If Not (ProcessTaskProperties(lstePDMFile, lstFolder, clAction)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.TaskPropertiesFree
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-TaskPropertiesFree", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg004Free"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' Same service with blFree set, which skips the lock check, so files need
                        ' not be checked out.
                        If Not (ProcessTaskProperties(lstePDMFile, lstFolder, clAction, True)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.Rename
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-Rename", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg005"))
                        Dim lsttoRename As New List(Of Tuple(Of ePDMFile, String, Boolean, Boolean))

                        ' A non-empty fixed variable gives exactly one rename entry per file, each
                        ' with the action's increment and drawing-with-3D switches.
                        If clAction.VarToRename <> String.Empty Then
                            For Each oFile As ePDMFile In lstePDMFile
                                lsttoRename.Add(New Tuple(Of ePDMFile, String, Boolean, Boolean)(oFile, clAction.VarToRename, clAction.IncrementRename, clAction.DrawSame3D))
                            Next
                        Else
                            'rename option by condition...
                            Dim oTaskOptions As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
                            ' Without a fixed variable, the action's own serialized setting
                            ' supplies a list of rename conditions.
                            oTaskOptions.LoadConfigurationFromConfigString(clAction.SerializedSetting)
                            Dim lstCons As List(Of TaskActionsConfigData.clRenameConditions) = oTaskOptions.Configuration.lstConditions
                            For Each oFile As ePDMFile In lstePDMFile
                                Dim oFileCon As New FieldConverter2(oFile.File, oFile.ParentFolder)
                                ' Every condition that matches a file adds one entry. A file can
                                ' therefore get several entries, or none when no condition
                                ' matches.
                                For Each Cons As TaskActionsConfigData.clRenameConditions In lstCons.FindAll(Function(m) TestRenameConditions(oFile.File, myPDMStandardPDMTaskActions, m, oFileCon))
                                    lsttoRename.Add(New Tuple(Of ePDMFile, String, Boolean, Boolean)(oFile, Cons.VarToRename, Cons.blIncrementFile, Cons.blRenameDrwWith3D))
                                Next
                            Next
                        End If

                        ' All collected entries go to RenameFiles in one call, including an empty
                        ' list when nothing matched.
                        If Not (myPDMStandardPDMTaskActions.mcPdm.RenameFiles(riedmOnCmdVault, lsttoRename)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.DocPublication
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-DocPublication", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg031"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' Document publication works only on the files that pass the action's
                        ' condition.
                        If Not (ProcessDocPublication(lstePDMFile, clAction)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.RevisionTable
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-RevisionTable", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg032"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' The revision-table action also writes its setting into the shared
                        ' general options, as ProcessRevisionTable shows.
                        If Not (Me.ProcessRevisionTable(lstePDMFile, clAction)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.Integration
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-Integration", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg032.1"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' The first argument is both the process name checked for a running
                        ' instance and the executable name looked up under the tool's install
                        ' path.
                        If Not (Me.ProcesssolteMex("Integration", lstePDMFile, clAction)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.DrawingTranslate
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-DrawingTranslate", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg032.2"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' Same external-tool path as Integration, launched with the
                        ' DrawingTranslate executable.
                        If Not (Me.ProcesssolteMex("DrawingTranslate", lstePDMFile, clAction)) Then
                            Return False
                        End If


                    Case TaskActionsConfigData.enmTypeAction.PDMRebuild
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-PDMRebuild", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg032.3"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' ReplaceVersion and the check-in comment are passed on, so the rebuild
                        ' can check files in the same way the CheckIn action does.
                        If Not (Me.ProcessPDMRebuild(lstePDMFile, clAction, rtcmTaskOptionsTaskAction.Configuration.ReplaceVersion, rtcmTaskOptionsTaskAction.Configuration.CommentCheckIn)) Then
                            Return False
                        End If


                    Case TaskActionsConfigData.enmTypeAction.StampPDF
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-StampPDF", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg032.4"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' The stamp service may append files to lstAttachedToCheckIn for a later
                        ' CheckIn action. The last argument is True when no Checkout action is
                        ' configured.
                        If Not (Me.ProcessStampPDF(lstePDMFile, clAction, lstAttachedToCheckIn, Not bNeedCheckOut)) Then
                            Return False
                        End If


                    Case TaskActionsConfigData.enmTypeAction.StartTask
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-StartTask", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg032.5"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' Starts a vault task on the files that pass the condition. It fails on
                        ' vault versions older than 18.4.
                        If Not (Me.ProcessStartTask(lstePDMFile, clAction, riedmOnCmdVault)) Then
                            Return False
                        End If
                    Case TaskActionsConfigData.enmTypeAction.CopyFile
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-CopyFile", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg005-1"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        ' The copy service receives this instance and the full file list. It
                        ' applies the action's settings itself.
                        Dim oCopyFile As New CopyFile.CopyFileservices(riedmOnCmdVault, myPDMStandardPDMTaskActions, clAction)
                        If Not (oCopyFile.ProcessCopyFile(lstePDMFile, Me)) Then
                            Return False
                        End If

                    Case TaskActionsConfigData.enmTypeAction.Publish
                        myPDMStandardPDMTaskActions.mcmyCAD.SendStat(riedmOnCmdVault, "TaskActions-Publish", "myPDMtools")
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg005-2"))
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                        Dim l As New List(Of ePDMFile)
                        ' The publisher reads its own options from the action's serialized
                        ' setting, and the IsLoaded check below depends on that.
                        Dim oPublish = New Publish.PublishAction(clAction.SerializedSetting, riedmOnCmdVault, myPDMStandardPDMTaskActions)

                        For Each onefile As ePDMFile In lstePDMFile
                            Dim oFileCon As New FieldConverter2(onefile.File, onefile.ParentFolder)
                            ' The comment argument is a literal, so condition messages are only
                            ' logged here, not stored on the file. Selected files start as Warning
                            ' with a not-processed comment; filtered-out files become NoActions
                            ' and get a filtering note appended.
                            If CheckConditionAction(onefile, oFileCon, clAction, "") Then
                                l.Add(onefile)
                                onefile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                                onefile.Comment = myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("Publish.Report.FileNotProcessed")
                            Else
                                onefile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NoActions
                                onefile.Comment &= vbCrLf & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("Publish.Report.FilteringMsg")
                            End If
                        Next

                        ' The status changes above happen before this check, so a load failure
                        ' returns False with files already marked and without any report.
                        If Not oPublish.TaskOptions.IsLoaded Then
                            myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("Publish.LoadingError"))
                            myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                            Return False
                        End If

                        ' Only SharePoint and the 3D viewer are handled. Any other publish type
                        ' leaves the files with the statuses set above.
                        If oPublish.TaskOptions.Configuration.PublishType = Publish.PublishType.SharePoint Then
                            If Not (oPublish.ProcessPublishSPAction(l)) Then
                                ' A failed publish still writes the report before the run returns
                                ' False, unlike the other actions.
                                CreateReport(lstePDMFile, lstFolder)
                                Return False
                            End If
                        ElseIf oPublish.TaskOptions.Configuration.PublishType = Publish.PublishType.my3DViewer Then
                            If Not (oPublish.ProcessPublishM3DVAction(l)) Then
                                CreateReport(lstePDMFile, lstFolder)
                                Return False
                            End If
                        End If

                End Select
            Next

            ' Every action succeeded, so the final result depends only on whether the report's
            ' error group is empty.
            Return CreateReport(lstePDMFile, lstFolder)

        Catch ex As Exception
            ' Any exception in an action ends the run with False and skips the report. The Finally
            ' block still runs.
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'run'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        Finally
            ' Still True only when a Checkout ran without a later CheckIn, or when the run stopped
            ' between the two. The locks taken for this task are then released.
            If bCheckInInTransaction Then
                Try
                    myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                    myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg032.5"))
                    myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                    For Each onefile As ePDMFile In lstePDMFile
                        Try
                            ' Files that were already checked out before the task started keep
                            ' their lock. Only locks this task took are undone. Errors for a
                            ' single file are swallowed so the loop reaches every file.
                            If Not (onefile.StartFileIsCheckOut) Then
                                onefile.File.UndoLockFile(onefile.ParentFolder.ID, True)
                            Else
                                myPDMStandardPDMTaskActions.myCAD_WriteInLog()
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                Catch ex As Exception

                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the action has no condition, or when the file's resolved values satisfy
    ''' it. On failure it appends an "&lt;BR&gt;"-prefixed message to comment. Because comment is
    ''' ByRef, passing a file's Comment property writes the appended text back to that property
    ''' after the call.
    ''' </summary>
    Public Function CheckConditionAction(listFile As ePDMFile, oFileConverter As FieldConverter2, Condition As TaskActionsConfigData.clAction, ByRef comment As String) As Boolean
        If Not (Condition.ConditionToapply) Then
            Return True
        End If

        ' Each |name| token in the condition text is replaced by the value the file's
        ' FieldConverter2 evaluator returns for it. For example, "|Revision|-|State|" becomes
        ' those two values joined by a dash. Text without pipes is left unchanged.
        Dim ValueToTest As String = Text.RegularExpressions.Regex.Replace(Condition.ConditionIf, "[|]{1}([^|]*)[|]{1}", New System.Text.RegularExpressions.MatchEvaluator(AddressOf oFileConverter.matchEvaluatorFunction))
        Dim ConditionValue As String = Text.RegularExpressions.Regex.Replace(Condition.conditionValue, "[|]{1}([^|]*)[|]{1}", New System.Text.RegularExpressions.MatchEvaluator(AddressOf oFileConverter.matchEvaluatorFunction))

        Try
            Select Case Condition.conditionType
                Case TaskActionsConfigData.enConditionToApply.Equale
                    Dim st As String = myPDMStandardPDMTaskActions.mcmyCAD.Traduction("TaskProperties.msg034")
                    ' Equality goes through the joker matcher, so the configured value may hold
                    ' wildcards.
                    If myPDMStandardPDMTaskActions.mcStrings.CheckEgalityWithJoker(ValueToTest, ConditionValue) Then
                        Return True
                    Else
                        comment &= "<BR>" & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg043-1", ValueToTest, st, ConditionValue)
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog("    - " & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg043-1", ValueToTest, st, ConditionValue))
                        Return False
                    End If

                Case TaskActionsConfigData.enConditionToApply.Different
                    Dim st As String = myPDMStandardPDMTaskActions.mcmyCAD.Traduction("TaskProperties.msg035")
                    If Not (myPDMStandardPDMTaskActions.mcStrings.CheckEgalityWithJoker(ValueToTest, ConditionValue)) Then
                        Return True
                    Else
                        comment &= "<BR>" & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg043-1", ValueToTest, st, ConditionValue)
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog("    - " & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg043-1", ValueToTest, st, ConditionValue))
                        Return False
                    End If
                Case TaskActionsConfigData.enConditionToApply.Contains
                    Dim st As String = myPDMStandardPDMTaskActions.mcmyCAD.Traduction("TaskProperties.msg040")
                    ' Contains is built on the same matcher by wrapping the value in asterisks.
                    ' For example, "ABC" is tested as the pattern "*ABC*".
                    If myPDMStandardPDMTaskActions.mcStrings.CheckEgalityWithJoker(ValueToTest, "*" & ConditionValue & "*") Then
                        Return True
                    Else
                        comment &= "<BR>" & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg043-1", ValueToTest, st, ConditionValue)
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog("    - " & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg043-1", ValueToTest, st, ConditionValue))
                        Return False
                    End If
                Case TaskActionsConfigData.enConditionToApply.DoNotContains
                    Dim st As String = myPDMStandardPDMTaskActions.mcmyCAD.Traduction("TaskProperties.msg040-1")
                    If Not myPDMStandardPDMTaskActions.mcStrings.CheckEgalityWithJoker(ValueToTest, "*" & ConditionValue & "*") Then
                        Return True
                    Else
                        comment &= "<BR>" & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg043-1", ValueToTest, st, ConditionValue)
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog("    - " & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg043-1", ValueToTest, st, ConditionValue))
                        Return False
                    End If
                ' An unrecognised condition type counts as not met.
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'TestGroupConditions'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decides whether one rename condition applies to a file. Always matches without reading any
    ''' value. The two value kinds differ only in how the tested text is built. A missing file, an
    ''' unknown group kind or an exception all yield False.
    ''' </summary>
    Public Shared Function TestRenameConditions(edmfile As EPDM.Interop.epdm.IEdmFile5, myPDMStandardPDMTaskActions As myPDMStandard2013.Standard, oCondition As TaskActionsConfigData.clRenameConditions, oFileConverter As FieldConverter2) As Boolean
        Try
            If edmfile Is Nothing Then Return False

            Select Case oCondition.GroupCondition
                Case TaskActionsConfigData.enmGroupCondition.Always
                    Return True
                Case TaskActionsConfigData.enmGroupCondition.VarValue
                    ' For VarValue the property name is wrapped in pipes, so a plain name such as
                    ' "Number" is resolved as the token "|Number|".
                    Dim sCdt As String = System.Text.RegularExpressions.Regex.Replace("|" & oCondition.PropertyName & "|", "[|]{1}([^|]*)[|]{1}", New System.Text.RegularExpressions.MatchEvaluator(AddressOf oFileConverter.matchEvaluatorFunction))
                    If TestRenameValueCondition(myPDMStandardPDMTaskActions, oCondition, sCdt) Then
                        Return True
                    Else
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog("    - " & edmfile.Name & " -> " & oCondition.NameCondition & ": " & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg049") & "' KO...")
                        Return False
                    End If
                Case TaskActionsConfigData.enmGroupCondition.SysVarValue
                    ' For SysVarValue the name is substituted as written, so it must already
                    ' contain its own |token| parts. Text outside the tokens stays part of the
                    ' tested value.
                    Dim sCdt As String = System.Text.RegularExpressions.Regex.Replace(oCondition.PropertyName, "[|]{1}([^|]*)[|]{1}", New System.Text.RegularExpressions.MatchEvaluator(AddressOf oFileConverter.matchEvaluatorFunction))
                    If TestRenameValueCondition(myPDMStandardPDMTaskActions, oCondition, sCdt) Then
                        Return True
                    Else
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog("    - " & edmfile.Name & " -> " & oCondition.NameCondition & ": " & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg049") & "' KO...")
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'TestRenameConditions'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compares the resolved value with the condition value. Text tests ignore case through
    ''' ToLower. Numeric tests require sValue to convert to a number and otherwise return False.
    ''' </summary>
    Private Shared Function TestRenameValueCondition(myPDMStandardPDMTaskActions As myPDMStandard2013.Standard, oRenameConditions As TaskActionsConfigData.clRenameConditions, sValue As String) As Boolean
        Try
            Select Case oRenameConditions.Condition
                Case TaskActionsConfigData.enmTypeEgality.Equale
                    ' Case-insensitive: "ab" equals "AB".
                    If sValue.ToLower = oRenameConditions.Value.ToLower Then Return True
                Case TaskActionsConfigData.enmTypeEgality.Different
                    If sValue.ToLower <> oRenameConditions.Value.ToLower Then Return True
                Case TaskActionsConfigData.enmTypeEgality.SupOuEgale
                    Dim bcheck As Boolean
                    ' The helper reports through bcheck whether sValue converted. A value that
                    ' fails to convert never passes a numeric test.
                    Dim dResult As Double = myPDMStandardPDMTaskActions.mcMath.ConvertStrToDbl(sValue, Nothing, bcheck)
                    If Not (bcheck) Then Return False
                    ' The configured value is converted with CDbl. A non-numeric condition value
                    ' throws, and the catch below turns that into False. For example, sValue "10"
                    ' against "5" gives 10 >= 5, so True.
                    If dResult >= (CDbl(oRenameConditions.Value)) Then Return True
                Case TaskActionsConfigData.enmTypeEgality.InfOuEgale
                    Dim bcheck As Boolean
                    Dim dResult As Double = myPDMStandardPDMTaskActions.mcMath.ConvertStrToDbl(sValue, Nothing, bcheck)
                    If Not (bcheck) Then Return False
                    If dResult <= CDbl(oRenameConditions.Value) Then Return True
                Case TaskActionsConfigData.enmTypeEgality.SupA
                    Dim bcheck As Boolean
                    Dim dResult As Double = myPDMStandardPDMTaskActions.mcMath.ConvertStrToDbl(sValue, Nothing, bcheck)
                    If Not (bcheck) Then Return False
                    If dResult > CDbl(oRenameConditions.Value) Then Return True
                Case TaskActionsConfigData.enmTypeEgality.InfA
                    Dim bcheck As Boolean
                    Dim dResult As Double = myPDMStandardPDMTaskActions.mcMath.ConvertStrToDbl(sValue, Nothing, bcheck)
                    If Not (bcheck) Then Return False
                    If dResult < CDbl(oRenameConditions.Value) Then Return True
                Case TaskActionsConfigData.enmTypeEgality.Contient
                    ' Substring test on lower-cased text: "Part-ABC" contains "abc".
                    If sValue.ToLower.Contains((oRenameConditions.Value.ToLower)) Then Return True
                Case TaskActionsConfigData.enmTypeEgality.NeContientPas
                    If Not (sValue.ToLower.Contains(oRenameConditions.Value.ToLower)) Then Return True
            End Select
            ' Reached when the chosen comparison fails, or when the condition kind matches no
            ' case.
            Return False
        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'TestRenameValueCondition'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

#End Region

#Region "Report"
    ''' <summary>
    ''' Builds the OK, error and general report groups from the final file and folder statuses. It
    ''' applies per-file workflow transitions, sends the fail and success notifications, and writes
    ''' the HTML file. Returns True only when the error group ends up empty.
    ''' </summary>
    Private Function CreateReport(lstePDMFile As List(Of ePDMFile), lstFolder As List(Of FolderTaskProperties)) As Boolean
        Try
            ' New groups are added to the instance's report each time this method runs.
            Me.myReportOK = myPDMReport.AddGroup(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg019"))
            Me.myReportError = myPDMReport.AddGroup(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg020"))
            Dim myGroupGeneral As myPDMStandard2013.myPDMReport.MyReportGeneral = myPDMReport.AddGroupGeneral

            Dim lstSuccessFile As New List(Of FileAndParent)
            Dim lstFailFile As New List(Of FileAndParent)

            'add report item for files
            For Each oFile As ePDMFile In lstePDMFile
                If oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.ProcessOK Then
                    ' Per-file transitions apply only when workflows are on and the global-result
                    ' mode is off. A ProcessOK file whose success transition fails is downgraded
                    ' to Warning here.
                    If rtcmTaskOptionsTask.Configuration.Task_UseWorkFlows AndAlso Not rtcmTaskOptionsTask.Configuration.Task_WorkFlowsGlobalResult Then
                        If Not myPDMStandardPDMTaskActions.mcPdm.ChangeState(rtcmTaskOptionsTask.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskOptionsTask.Configuration.Task_WorkFlowsTransitionCommentSucces, oFile.File, oFile.ParentFolder) Then
                            oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                            oFile.Comment &= vbCrLf & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("myPDMtools.msg048")
                        End If
                    End If
                End If

                ' A file downgraded just above falls into the Warning case, so it then also tries
                ' the failure transition. Files with NoActions status appear in neither group.
                Select Case oFile.Status
                    Case myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.ProcessOK
                        Me.myReportOK.AddItem(oFile.FullPath, "OK", oFile.Comment)
                        'save file path for PDMMessage
                        If rtcmTaskOptionsTask.Configuration.PDMmessage_EnableSuccessNotification Then
                            lstSuccessFile.Add(New FileAndParent() With {.EdmFileId = oFile.File.ID, .EdmFolderId = oFile.ParentFolder.ID, .TaskComment = oFile.Comment, .TaskResult = "OK"})
                        End If
                    Case myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                        ' A failed transition to the failure state only adds a note. The file
                        ' stays in the error group.
                        If rtcmTaskOptionsTask.Configuration.Task_UseWorkFlows AndAlso Not rtcmTaskOptionsTask.Configuration.Task_WorkFlowsGlobalResult Then
                            If Not myPDMStandardPDMTaskActions.mcPdm.ChangeState(rtcmTaskOptionsTask.Configuration.Task_WorkFlowsStatesEchec, rtcmTaskOptionsTask.Configuration.Task_WorkFlowsTransitionCommentEchec, oFile.File, oFile.ParentFolder) Then
                                oFile.Comment &= vbCrLf & myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("myPDMtools.msg048")
                            End If
                        End If
                        ' Every Warning file becomes a KO item, and each KO item makes this method
                        ' return False.
                        Me.myReportError.AddItem(oFile.FullPath, "KO", oFile.Comment)
                        'save file path for PDMMessage
                        If rtcmTaskOptionsTask.Configuration.PDMmessage_EnableFailNotification Then
                            lstFailFile.Add(New FileAndParent() With {.EdmFileId = oFile.File.ID, .EdmFolderId = oFile.ParentFolder.ID, .TaskComment = oFile.Comment, .TaskResult = "KO"})
                        End If
                End Select
            Next
            ' Folders add items to the same two groups, so a Warning folder alone makes the result
            ' False.
            For Each Folder As FolderTaskProperties In lstFolder
                Select Case Folder.Status
                    Case myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.ProcessOK
                        myReportOK.AddItem(Folder.folder.LocalPath, "OK", Folder.Comment)
                    Case myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                        Me.myReportError.AddItem(Folder.folder.LocalPath, "KO", Folder.Comment)
                End Select
            Next

            'notification
            'PDMMessage
            myPDMStandard2013.PDMMessageCommon.Language = myPDMStandardPDMTaskActions.iLanguage
            myPDMStandard2013.EditorCommon.Language = myPDMStandardPDMTaskActions.iLanguage

            Dim bHaveEmail As Boolean = False

            ' The failure notification is sent only when it is enabled and at least one file
            ' reached the fail list.
            If rtcmTaskOptionsTask.Configuration.PDMmessage_EnableFailNotification AndAlso lstFailFile.Count > 0 Then
                Dim notificationservice = New myPDMStandard2013.WinFormPDMMessageNotificationService(riedmOnCmdVault)

                Dim UserToNotify As New List(Of Integer)
                Dim email As String = Nothing
                ' When set, the launching user is added as a recipient and their mail address is
                ' looked up. Otherwise email stays Nothing and no user ID is added.
                If rtcmTaskOptionsTask.Configuration.PDMmessage_NotifyUserFailNotification Then
                    UserToNotify.Add(Me.UserToLaunchTaskID)
                    email = myPDMStandardPDMTaskActions.mcPdm.GetMailByUserID(riedmOnCmdVault, Me.UserToLaunchTaskID)
                End If

                notificationservice.SendNotification(rtcmTaskOptionsTask.Configuration.PDMmessage_FailMsgModelGuid, lstFailFile, ToUser, True, email, UserToNotify, Nothing, Nothing)

                bHaveEmail = True
            End If

            ' Same as above for successful files, with the success message model and the success
            ' notify-user option.
            If rtcmTaskOptionsTask.Configuration.PDMmessage_EnableSuccessNotification AndAlso lstSuccessFile.Count > 0 Then
                Dim notificationservice = New myPDMStandard2013.WinFormPDMMessageNotificationService(riedmOnCmdVault)
                Dim UserToNotify As New List(Of Integer)
                Dim email As String = Nothing
                If rtcmTaskOptionsTask.Configuration.PDMmessage_NotifyuserSuccessNotification Then
                    UserToNotify.Add(Me.UserToLaunchTaskID)
                    email = myPDMStandardPDMTaskActions.mcPdm.GetMailByUserID(riedmOnCmdVault, Me.UserToLaunchTaskID)
                End If

                notificationservice.SendNotification(rtcmTaskOptionsTask.Configuration.PDMmessage_SuccessMsgModelGuid, lstSuccessFile, ToUser, True, email, UserToNotify, Nothing, Nothing)
                bHaveEmail = True
            End If

            ' The notification editor's log is copied into the task log only after at least one
            ' notification was sent.
            If bHaveEmail Then
                If myPDMStandard2013.EditorCommon.Standard IsNot Nothing Then
                    myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandard2013.EditorCommon.Standard.GetLogString())
                End If
            End If

            myGroupGeneral.addItem(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg027"), lstePDMFile.Count.ToString)
            ' The folder count line appears only when at least one folder has a status other than
            ' NoActions.
            If lstFolder.FindAll(Function(m) m.Status <> myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NoActions).Count <> 0 Then
                myGroupGeneral.addItem(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg027-1"), lstFolder.FindAll(Function(m) m.Status <> myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.NoActions).Count.ToString)
            End If
            ' These counts are taken after folders were added, so they include folder items as
            ' well as files.
            myGroupGeneral.addItem(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg028"), myReportOK.GetItems.Count.ToString)
            myGroupGeneral.addItem(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg029"), myReportError.GetItems.Count.ToString)

            Dim cFileName As String = ""

            ' The hour, minute and second are not zero-padded, so 9:05:07 gives "9.5.7" in the
            ' name.
            Dim stReportFileName As String = My.Computer.Name.ToUpper & "-TaskActions " & Strings.Format(Date.Now.Date, "yyyy-MM-dd ") & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".html"

            ' With an empty report path, or when creating the folder fails, cFileName stays empty
            ' and that empty name is passed to CreateReport below.
            If rtcmTaskOptionsGeneral.Configuration.General_PathReport <> "" Then
                Try
                    myPDMStandardPDMTaskActions.mcIO.CreateFolder(rtcmTaskOptionsGeneral.Configuration.General_PathReport)
                    cFileName = IO.Path.Combine(rtcmTaskOptionsGeneral.Configuration.General_PathReport, stReportFileName)
                Catch ex As Exception

                End Try
            End If

            myPDMReport.CreateReport(cFileName, Nothing, Report)

            ' Decides Run's final result: any KO item makes it False.
            Return (myReportError.GetItems.Count = 0)

        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'CreateReport'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Status and comment for one folder handed to Run. The empty-folder step of
    ''' ProcessTaskProperties and CreateReport read and write these values.
    ''' </summary>
    Friend Class FolderTaskProperties
        Public Property folder As EPDM.Interop.epdm.IEdmFolder5
        Public Property Status As myPDMStandard2013.clPDM.StatusTaskPropertiesFiles
        Public Property Comment As String
    End Class

#Region "Manage action class"
    ''' <summary>
    ''' Writes properties on the files that pass the action's condition, then processes the folder
    ''' list. In non-free mode a file must be locked. A file already marked Warning by an earlier
    ''' action is skipped. Returns False when a needed SQL connection is missing or an exception
    ''' occurs.
    ''' </summary>
    Private Function ProcessTaskProperties(lstePDMFile As List(Of ePDMFile), lstFolderEmpty As List(Of FolderTaskProperties), clAction As TaskActionsConfigData.clAction, Optional blFree As Boolean = False) As Boolean
        Dim dbConnexion As OleDb.OleDbConnection = Nothing
        Try
            Dim oTaskProperties As New TorteLin.TaskProperties.TaskPropertiesService(Me.myPDMStandardPDMTaskActions, Me.riedmOnCmdVault, lstePDMFile)
            Dim otpcm As New TorteLin.TaskProperties.TaskPropertiesConfigurationManagement(Of TorteLin.TaskProperties.TaskPropertiesConfigData)
            ' The property groups come from this action's own serialized setting, not from the
            ' task options.
            otpcm.LoadConfigurationFromConfigString(clAction.SerializedSetting)

            Dim oConfigTaskProperties As List(Of TorteLin.TaskProperties.TaskPropertiesConfigData.clTaskPropertiesGroup) = otpcm.Configuration.TaskPropertiesGroupList
            Dim vaultsvrtool As String = ""
            Dim vaultdbtool As String = ""

            Dim ConnectionString As String = ""
            Dim lstOfficanId As New List(Of Integer)

            'open BDD Card
            ' A connection failure leaves dbConnexion as Nothing. That is fatal only if some
            ' configured group needs SQL, checked below.
            If myPDMStandardPDMTaskActions.mcPdm.GetDbServerAndDbName(vaultsvrtool, vaultdbtool, riedmOnCmdVault) Then
                Try
                    ' The connection string combines the vault's database server and name with the
                    ' SQL user and password from the general options.
                    ConnectionString = myPDMStandardPDMTaskActions.mcPdm.FormatConnexionString(vaultsvrtool, vaultdbtool, rtcmTaskOptionsGeneral.Configuration.General_UserSQL, rtcmTaskOptionsGeneral.Configuration.General_SQLPassWord)
                    dbConnexion = New OleDb.OleDbConnection
                    dbConnexion.ConnectionString = ConnectionString
                    dbConnexion.Open()
                Catch ex As Exception
                    dbConnexion = Nothing
                End Try
            Else
                dbConnexion = Nothing
                myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg007"))
            End If

            ' The check runs the service's own NeedSQLConnection test on each configured group.
            If dbConnexion Is Nothing AndAlso oConfigTaskProperties.Exists(AddressOf oTaskProperties.NeedSQLConnection) Then
                myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg033"))
                Return False
            End If


            Dim lstebtwp As New List(Of FieldConverter2.ClCard) 'list excel file to write
            Dim lstchbp As New List(Of FieldConverter2.ClCard)
            Dim olistToProcess As New List(Of ePDMFile)
            For Each oFile As ePDMFile In lstePDMFile
                ' Passing oFile.Comment ByRef writes any condition message back to the file's
                ' comment.
                If CheckConditionAction(oFile, New FieldConverter2(oFile.File, oFile.ParentFolder), clAction, oFile.Comment) Then
                    olistToProcess.Add(oFile)
                End If
            Next

            For Each oFile As ePDMFile In olistToProcess
                Dim sCompnt As String = String.Empty

                sCompnt &= "TaskProperties<BR>"
                ' Files already in Warning from an earlier action are skipped, so one failure is
                ' not compounded by later property writes.
                If oFile.Status <> myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning Then
                    myPDMStandardPDMTaskActions.myCAD_WriteInLog(" -> " & oFile.Name)
                    ' Refreshing first makes the lock check below see the file's current state.
                    oFile.File.Refresh()
                    ' Free mode writes properties whether or not the file is locked.
                    If blFree Then
                        oTaskProperties.ProcessTaskPropertiesFile(oFile, dbConnexion, oConfigTaskProperties, oTaskProperties, sCompnt, lstebtwp, lstchbp, blFree)
                    Else
                        ' Without free mode only a locked file is written. An unlocked one becomes
                        ' Warning with message msg017.
                        If oFile.File.IsLocked Then
                            oTaskProperties.ProcessTaskPropertiesFile(oFile, dbConnexion, oConfigTaskProperties, oTaskProperties, sCompnt, lstebtwp, lstchbp, blFree)
                        Else
                            myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg017"))
                            sCompnt &= myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg017") & vbCrLf
                            oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                        End If
                    End If
                    ' The per-file text starts with "TaskProperties<BR>" and is appended to
                    ' whatever earlier actions left in the comment.
                    oFile.Comment &= sCompnt
                End If
            Next

            'delete folder
            oTaskProperties.ProcessTaskPropertiesFolderEmpty(lstFolderEmpty, oConfigTaskProperties, oTaskProperties, lstOfficanId)

            ' Returns True even when individual files ended in Warning. Those show up later
            ' through CreateReport.
            Return True
        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'ProcessTaskProperties'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        Finally
            ' Disposing in Finally closes the connection on every return path, including the early
            ' SQL failure.
            If dbConnexion IsNot Nothing Then dbConnexion.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Hands the files that pass the condition to the document generator in task-action mode, with
    ''' this action's settings.
    ''' </summary>
    Private Function ProcessDocPublication(lstePDMFile As List(Of ePDMFile), clAction As TaskActionsConfigData.clAction) As Boolean
        Try

            Dim oDocPublication = New DocPublication_2014.DocPublication.GenerateDoc(Me.riedmOnCmdVault, myPDMStandardPDMTaskActions, rtcmTaskOptionsGeneral)
            oDocPublication.TaskAction = True
            ' The generator receives this action's setting string instead of reading its own saved
            ' options.
            oDocPublication.SetOptions = clAction.SerializedSetting

            Dim lFile As New List(Of ePDMFile)

            For Each oFile As ePDMFile In lstePDMFile
                If CheckConditionAction(oFile, New FieldConverter2(oFile.File, oFile.ParentFolder), clAction, oFile.Comment) Then
                    lFile.Add(oFile)
                End If
            Next

            ' Only the filtered files and the task instance are passed.
            oDocPublication.DoWork(lFile, "", TaskInstance, Nothing)

            ' Returns True once DoWork returns. Only an exception makes this action fail the run.
            Return True
        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'ProcessDocPublication'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the revision-table service on the files that pass the condition.
    ''' </summary>
    Private Function ProcessRevisionTable(lstePDMFile As List(Of ePDMFile), clAction As TaskActionsConfigData.clAction) As Boolean
        Try
            ' This writes into the shared general options object, so the value stays there for
            ' later actions and for anything else holding the same options.
            rtcmTaskOptionsGeneral.Configuration.RevisionTable_Options = clAction.SerializedSetting
            Dim oRevisionTable = New RevisionTable_2014.RevisionTable.clRevisionTable(Me.riedmOnCmdVault, myPDMStandardPDMTaskActions, rtcmTaskOptionsGeneral, "", "", rtcmTaskOptionsGeneral.Configuration.General_VersionSWUsed)
            oRevisionTable.TaskAction = True

            Dim lFile As New List(Of ePDMFile)

            For Each oFile As ePDMFile In lstePDMFile
                If CheckConditionAction(oFile, New FieldConverter2(oFile.File, oFile.ParentFolder), clAction, oFile.Comment) Then
                    lFile.Add(oFile)
                End If
            Next

            ' After the work the service is disposed on this path. Only an exception returns
            ' False.
            oRevisionTable.WorkRevisionTable(lFile, 0, "", "")
            oRevisionTable.Dispose()
            oRevisionTable = Nothing
            Return True
        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'ProcessRevisionTable'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the filtered files with the action's own rebuild configuration. ForceCheckIn
    ''' carries the task's ReplaceVersion setting and the comment is the task's check-in comment.
    ''' </summary>
    Private Function ProcessPDMRebuild(lstePDMFile As List(Of ePDMFile), clAction As TaskActionsConfigData.clAction, ForceCheckIn As Boolean, stCommentCheckInRef As String) As Boolean
        Try
            Dim oPDMRebuildconf As New TorteLin.PDMRebuild.PDMRebuildConfigurationManagement(Of TorteLin.PDMRebuild.PDMRebuildConfigData)
            oPDMRebuildconf.LoadConfigurationFromConfigString(clAction.SerializedSetting)

            Dim lFile As New List(Of ePDMFile)

            For Each oFile As ePDMFile In lstePDMFile
                If CheckConditionAction(oFile, New FieldConverter2(oFile.File, oFile.ParentFolder), clAction, oFile.Comment) Then
                    lFile.Add(oFile)
                End If
            Next

            ' The rebuild service gets a fresh, empty task-options object in place of this
            ' instance's task options.
            Dim oPDMRebuild As New TorteLin.PDMRebuild.ClPDMrebuild(Me.riedmOnCmdVault, myPDMStandardPDMTaskActions, rtcmTaskOptionsGeneral, New myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), oPDMRebuildconf)
            oPDMRebuild.IsTaskAction = True

            ' The service's result becomes the action's result, so a failed rebuild stops the run.
            Return (oPDMRebuild.WorkRebuildTaskActions(lFile, ForceCheckIn, stCommentCheckInRef))

        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'ProcessPDMRebuild'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stamps the filtered files. The service can add files to AttachedToCheckIn, and Run's CheckIn
    ''' action later checks those in. NoActionsCkeckin is True when the configuration has no
    ''' Checkout action.
    ''' </summary>
    Private Function ProcessStampPDF(lstePDMFile As List(Of ePDMFile), clAction As TaskActionsConfigData.clAction, ByRef AttachedToCheckIn As List(Of ePDMFile), NoActionsCkeckin As Boolean) As Boolean
        Try
            Dim oStampPDFconf As New TorteLin.StampPDF.StampPDFConfigurationManagement(Of TorteLin.StampPDF.StampPDFConfigData)
            oStampPDFconf.LoadConfigurationFromConfigString(clAction.SerializedSetting)

            ' The stamp service receives the task's check-in comment and ReplaceVersion setting,
            ' so any check-in it performs matches the CheckIn action's settings.
            Dim oStampPDF As New TorteLin.StampPDF.StampPDFservices(Me.riedmOnCmdVault, myPDMStandardPDMTaskActions, rtcmTaskOptionsTaskAction.Configuration.CommentCheckIn, rtcmTaskOptionsTaskAction.Configuration.ReplaceVersion, NoActionsCkeckin)

            Dim lFile As New List(Of ePDMFile)

            For Each oFile As ePDMFile In lstePDMFile
                If CheckConditionAction(oFile, New FieldConverter2(oFile.File, oFile.ParentFolder), clAction, oFile.Comment) Then
                    lFile.Add(oFile)
                End If
            Next

            ' The same list object Run owns is passed through, so additions stay visible to Run's
            ' later CheckIn.
            Return (oStampPDF.Work(lFile, oStampPDFconf, AttachedToCheckIn))

        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'ProcessStampPDF'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Launches one configured vault task on the files that pass the condition. Returns True when
    ''' no file passes or once the matching task starts. Returns False when the vault version is too
    ''' old, when no task has the configured ID, or on an exception.
    ''' </summary>
    Private Function ProcessStartTask(lstePDMFile As List(Of ePDMFile), clAction As TaskActionsConfigData.clAction, _riedmGlobalVault As IEdmVault10) As Boolean
        Dim lst As New List(Of ePDMFile)

        Try
            Dim iVersionMajor As Integer
            Dim iVersionMinor As Integer
            _riedmGlobalVault.GetVersion(iVersionMajor, iVersionMinor)
            ' Accepts 18.4 and later: 18.3 fails, 18.4 passes, 19.0 passes on the major-version
            ' test alone.
            If (iVersionMajor = 18 AndAlso iVersionMinor >= 4) Or iVersionMajor > 18 Then
                'attach to task
                For Each oFile As ePDMFile In lstePDMFile
                    If CheckConditionAction(oFile, New FieldConverter2(oFile.File, oFile.ParentFolder), clAction, oFile.Comment) Then
                        lst.Add(oFile)
                    End If
                Next

                ' Nothing to launch counts as success, and file statuses are left unchanged.
                If lst.Count = 0 Then Return True

                Dim oStartTaskconf As New TorteLin.StartTask.StartTaskConfigurationManagement(Of TorteLin.StartTask.StartTaskConfigData)
                oStartTaskconf.LoadConfigurationFromConfigString(clAction.SerializedSetting)

                Dim mgr5 As EPDM.Interop.epdm.IEdmUserMgr5 = _riedmGlobalVault
                ' The array upper bound is Count - 1, so it holds exactly one selection item per
                ' filtered file.
                Dim selection(lst.Count - 1) As EPDM.Interop.epdm.EdmSelItem2

                ' Utility type 30 is requested and used as the task manager for listing and
                ' running tasks.
                Dim idx As EPDM.Interop.epdm.IEdmTaskMgr = _riedmGlobalVault.CreateUtility(CType(30, EPDM.Interop.epdm.EdmUtility))
                Dim i As Integer = 0
                For Each oFile As ePDMFile In lst
                    Dim dt As EPDM.Interop.epdm.EdmSelItem2
                    dt.mlID = oFile.File.ID
                    dt.mlParentID = oFile.ParentFolder.ID
                    ' Each item names the file's current version in its parent folder.
                    dt.mlVersion = oFile.File.CurrentVersion
                    dt.meType = EPDM.Interop.epdm.EdmObjectType.EdmObject_File
                    selection(i) = dt
                    i += 1
                Next

                ' Tasks are matched by ID against the action's configuration. Only the first match
                ' runs, with the full selection.
                Dim Tasks() As EPDM.Interop.epdm.EdmTaskInfo = idx.GetTasks
                For Each task As EPDM.Interop.epdm.EdmTaskInfo In Tasks
                    If oStartTaskconf.Configuration.IdTask = task.mlTaskID Then
                        ' After the run call returns, each selected file gets a note naming the
                        ' launched task.
                        idx.RunTask(task, selection, 0)
                        For Each oFile As ePDMFile In lst
                            oFile.Comment &= myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("ucStartTask.msg002", task.mbsTaskName)
                        Next
                        'only 1 task will be launched by action.
                        Return True
                    End If
                Next
            Else
                myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("ucStartTask.msg004"))
                For Each oFile As ePDMFile In lstePDMFile
                    oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                    oFile.Comment &= myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("ucStartTask.msg004")
                Next
                Return False
            End If

            ' Reached when no vault task has the configured ID. The action fails with no per-file
            ' note.
            Return False
        Catch ex As Exception
            ' On an exception only the filtered files, if any were collected, are marked Warning.
            For Each oFile As ePDMFile In lst
                oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                oFile.Comment &= myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("ucStartTask.msg003")
            Next
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in 'ProcessStartTask'")
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs an external tool on the files that pass the condition. It writes the action settings
    ''' and the file list to temp files, temporarily installs the action's options for the tool,
    ''' launches the executable and waits for it, then reads per-file results from the tool's XML
    ''' report. Options are restored and temp files deleted afterwards, and any SLDWORKS process the
    ''' run started may be killed.
    ''' </summary>
    Private Function ProcesssolteMex(tools As String, olistToProcess As List(Of ePDMFile), clAction As TaskActionsConfigData.clAction) As Boolean
        ' SLDWORKS processes running before the tool starts are recorded, so the Finally block can
        ' tell which instances appeared during the run.
        Dim lstProcessWhenFinished As Process() = Process.GetProcessesByName("SLDWORKS")
        Dim lstproc As Process() = Process.GetProcessesByName(tools)
        Dim blFromToolbar As Boolean = False

        'Close SW if used
        Dim lstCADopened As New List(Of Process)
        Try
            lstCADopened.AddRange(lstProcessWhenFinished)
        Catch ex As Exception

        End Try

        Dim lst As New List(Of ePDMFile)
        For Each oFile As ePDMFile In olistToProcess
            If CheckConditionAction(oFile, New FieldConverter2(oFile.File, oFile.ParentFolder), clAction, oFile.Comment) Then
                lst.Add(oFile)
            End If
        Next

        ' No file passed the condition, so the tool is not launched and the action succeeds.
        If lst.Count = 0 Then
            Return True
        End If

        ' A running instance of the tool blocks the action. Every file passed in, filtered or not,
        ' is marked Warning and the run stops.
        If lstproc.Count >= 1 Then
            myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg050-1", tools))
            For Each oFile As ePDMFile In olistToProcess
                oFile.Comment = myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg050-1", tools))
                oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
            Next
            Return False
        End If

        Dim TempXMLFileTools As String = ""
        Dim TempXMLFileReport As String = ""
        Dim TempSelectFileTools As String = ""
        Dim TempSelectFileOption As String = ""
        Try
            Dim stPathToolFile As String = ""
            Dim blToolFailed As Boolean = False

            'create Temp file for myCAD tools 
            TempXMLFileTools = My.Computer.FileSystem.GetTempFileName & ".xml" 'file created in temp folder windows
            TempXMLFileReport = My.Computer.FileSystem.GetTempFileName & ".xml" 'file created in temp folder windows
            TempSelectFileTools = My.Computer.FileSystem.GetTempFileName & ".mcfvt"
            TempSelectFileOption = My.Computer.FileSystem.GetTempFileName & ".xml" 'file created in temp folder windows

            'write temp file
            Dim writeXMLOptionsFileTools As New IO.StreamWriter(TempXMLFileTools, True, System.Text.Encoding.UTF8)
            writeXMLOptionsFileTools.Write(clAction.SerializedSetting)
            writeXMLOptionsFileTools.Flush()
            writeXMLOptionsFileTools.Close()

            Dim writeXMLOptionsFileOption As New IO.StreamWriter(TempSelectFileOption, True, System.Text.Encoding.UTF8)
            ' The embedded file-selection settings go to their own temp file for the selection
            ' helper.
            writeXMLOptionsFileOption.Write(My.Resources.SelectFilesAndFolders)
            writeXMLOptionsFileOption.Flush()
            writeXMLOptionsFileOption.Close()

            'get last version of solteMex installed
            Dim _lEDition As String = myPDMStandardPDMTaskActions.mcTaskPlanner.GetXMLFile(TempXMLFileTools, "TaskPlanner", "Version", myPDMStandardPDMTaskActions.mcmyCAD.GetLastsolteMexInstalled())

            'copy options in tools target
            myPDMStandardPDMTaskActions.mcTaskPlanner.CopyOptionsTools(tools, _lEDition)
            ' The selection helper's options are swapped in with the same edition as the tool, and
            ' both are restored after the run.
            myPDMStandardPDMTaskActions.mcTaskPlanner.CopyOptionsTools("RdSelectFilesAndFolders", _lEDition)
            myPDMStandardPDMTaskActions.mcTaskPlanner.CopyOptionSettingTaskInTools(tools, TempXMLFileTools, _lEDition)
            myPDMStandardPDMTaskActions.mcTaskPlanner.CopyOptionSettingTaskInTools("RdSelectFilesAndFolders", TempSelectFileOption, _lEDition)

            'Launch tool only with  selectfiles in temp file.
            myPDMStandardPDMTaskActions.mcTaskPlanner.CopyXmlParameterTaskInFile(TempXMLFileTools, stPathToolFile)

            'write temp file
            Try
                ' The file list written here is what the tool processes. It contains only the
                ' filtered files.
                Dim writeXMLOptionsFileSelectfile As New IO.StreamWriter(TempSelectFileTools, True, System.Text.Encoding.UTF8)

                Dim XMLLoadSelectFileAndFolder As String
                Dim sfiles As String = ""
                Dim z As Integer = 0
                For Each onefile As ePDMFile In lst
                    ' Each path is XML-encoded and numbered, for example "<Item0>…</Item0>" then
                    ' "<Item1>…</Item1>", so special characters in paths cannot break the
                    ' document.
                    sfiles &= "<Item" & z & ">" & System.Web.Security.AntiXss.AntiXssEncoder.XmlEncode(onefile.FullPath) & "</Item" & z & ">" & vbCrLf
                    z += 1
                Next

                ' The numbered items replace the "|ListFiles|" placeholder in the embedded
                ' template.
                XMLLoadSelectFileAndFolder = My.Resources.mcfav.Replace("|ListFiles|", sfiles)
                writeXMLOptionsFileSelectfile.Write(XMLLoadSelectFileAndFolder)
                writeXMLOptionsFileSelectfile.Flush()
                writeXMLOptionsFileSelectfile.Close()

                'launch solteMex known action
                Try
                    ' Launch failures are swallowed by the empty catch. A tool that never ran
                    ' simply leaves no report entries, and each file is then marked "no process
                    ' by" the tool.
                    Dim MCADProcess As New Process()

                    MCADProcess.StartInfo.LoadUserProfile = True
                    MCADProcess.StartInfo.UseShellExecute = True
                    MCADProcess.StartInfo.CreateNoWindow = False

                    Dim MycadRegistryKey As String
                    ' The edition ">2020" uses the unversioned App Paths key. Any other edition
                    ' uses a key that contains its edition, and falls back to the unversioned key
                    ' when the executable is not found.
                    If _lEDition = ">2020" Then
                        MycadRegistryKey = "SOFTWARE\Sysaza\solteMex\App Paths"
                    Else
                        MycadRegistryKey = "SOFTWARE\Sysaza\solteMex " & _lEDition & "\App Paths"
                    End If
                    Dim myCAdPath As String = myPDMStandardPDMTaskActions.mcRegister.GetValue(myPDMStandard2013.clRegister.e_RootRegistry.LocalMachine, MycadRegistryKey)

                    MCADProcess.StartInfo.FileName = IO.Path.Combine(myCAdPath, tools & "\" & tools & ".exe")
                    ' The executable path is install path + tool folder + tool name + ".exe", for
                    ' example "Integration\Integration.exe" under the install path.
                    If Not (IO.File.Exists(MCADProcess.StartInfo.FileName)) Then
                        If _lEDition <> ">2020" Then
                            MycadRegistryKey = "SOFTWARE\Sysaza\solteMex\App Paths"
                            myCAdPath = myPDMStandardPDMTaskActions.mcRegister.GetValue(myPDMStandard2013.clRegister.e_RootRegistry.LocalMachine, MycadRegistryKey)
                            MCADProcess.StartInfo.FileName = IO.Path.Combine(myCAdPath, tools & "\" & tools & ".exe")
                        End If
                    End If

                    ' A missing exe marks the filtered files Warning and returns early, after
                    ' restoring the options.
                    If Not (IO.File.Exists(MCADProcess.StartInfo.FileName)) Then
                        myPDMStandardPDMTaskActions.myCAD_WriteInLog(myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg051", tools))
                        For Each oFile As ePDMFile In lst
                            oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                            oFile.Comment &= myPDMStandardPDMTaskActions.mcmyCAD.Traduction2("TaskProperties.msg051", tools)
                        Next
                        myPDMStandardPDMTaskActions.mcTaskPlanner.RestaureOptionsTools(tools, _lEDition)
                        myPDMStandardPDMTaskActions.mcTaskPlanner.RestaureOptionsTools("RdSelectFilesAndFolders", _lEDition)
                        Return False
                    End If

                    'check if integration version is 2021.20.12.96 to more stabiliy work on 2018 and 2019.
                    If tools.ToLower = "integration" Then
                        Try
                            ' Only when the Integration executable's file version equals this
                            ' literal does blFromToolbar get set, which lets the Finally block
                            ' close SLDWORKS processes. A version read failure leaves it False.
                            If FileVersionInfo.GetVersionInfo(MCADProcess.StartInfo.FileName).FileVersion = "2021.20.12.96" Then
                                blFromToolbar = True 'force close solid work to work on task action
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    ' The tool receives three named arguments: the selected-files file, the path
                    ' where it writes its XML report, and the tool file path filled by
                    ' CopyXmlParameterTaskInFile.
                    MCADProcess.StartInfo.Arguments = "PathLoadSelectFileAndFolder:=" & TempSelectFileTools & " " &
                        "PathXMLReport:=" & TempXMLFileReport & " " &
                        "PathToolFile:=" & stPathToolFile & ""

                    MCADProcess.Start()
                    ' WaitForExit blocks until the tool exits. The report is read only after that.
                    MCADProcess.WaitForExit()
                    MCADProcess = Nothing
                Catch
                End Try

                ' The XML report lists entries by name. Files that have no entry are treated as
                ' unprocessed.
                Dim lstxml As List(Of myPDMStandard2013.myPDMReport.MyReport.XMLReport) = myPDMReport.ConvertXMLtoList(TempXMLFileReport)

                For Each oFile As ePDMFile In lst
                    ' A report entry matches when its name contains both the file name and the
                    ' file's folder, lower-cased. For example, "c:\vault\a\p1.sldprt" needs an
                    ' entry containing "p1.sldprt" and "c:\vault\a".
                    Dim iReportEntry As Integer = lstxml.FindIndex(Function(m) m.name.ToLower.Contains(oFile.Name.ToLower) AndAlso m.name.ToLower.Contains(IO.Path.GetDirectoryName(oFile.FullPath.ToLower)))
                    If iReportEntry = -1 Then
                        oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                        oFile.Comment &= "no process by " & tools
                    Else
                        ' A matched file becomes ProcessOK, overwriting any earlier Warning status
                        ' from other actions.
                        oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.ProcessOK
                        oFile.Comment &= lstxml(iReportEntry).name & "<BR>" & vbCrLf & lstxml(iReportEntry).comment & "<BR>"
                        Try
                            ' The entry after the match is also appended. When the match is the
                            ' last entry, the out-of-range read is swallowed.
                            oFile.Comment &= lstxml(iReportEntry + 1).name & "<BR>" & lstxml(iReportEntry + 1).comment & "<BR>"
                        Catch
                        End Try
                    End If
                Next

            Catch ex As Exception
                myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in " & tools)
                myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
                ' An error while writing the list or reading the report marks the filtered files
                ' Warning and makes the action return False.
                blToolFailed = True
                For Each oFile As ePDMFile In lst
                    oFile.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Warning
                    oFile.Comment &= "no process by " & tools
                Next
            End Try

            'Restaure previous options
            myPDMStandardPDMTaskActions.mcTaskPlanner.RestaureOptionsTools(tools, _lEDition)
            ' Restoring happens on both the success and failure paths of the inner block, before
            ' the result is returned.
            myPDMStandardPDMTaskActions.mcTaskPlanner.RestaureOptionsTools("RdSelectFilesAndFolders", _lEDition)

            ' The action fails only when the inner block threw. Files the tool did not process are
            ' already marked Warning.
            Return Not blToolFailed
        Catch ex As Exception
            myPDMStandardPDMTaskActions.myCAD_WriteInLog("error in " & tools)
            myPDMStandardPDMTaskActions.myCAD_WriteErrInLog(ex, Err)
            Return False
        Finally
            ' Temp files are removed on every exit, including the early missing-executable return.
            DeleteTempFiles(TempXMLFileTools, TempXMLFileReport, TempSelectFileTools, TempSelectFileOption)
            'Close Sw if was closed
            Try
                ' Only SLDWORKS processes that appeared during the run are killed. If none ran
                ' before, every instance is killed.
                If blFromToolbar Then
                    If lstCADopened.Count = 0 Then
                        For Each oProcess As Process In Process.GetProcessesByName("SLDWORKS")
                            oProcess.Kill()
                        Next
                    Else
                        For Each oProcess As Process In Process.GetProcessesByName("SLDWORKS")
                            ' Processes are compared by ID against the list captured before
                            ' launch.
                            If Not lstCADopened.Exists(Function(m) m.Id = oProcess.Id) Then
                                oProcess.Kill()
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception

            End Try
        End Try
    End Function

    ''' <summary>
    ''' Deletes each given path and also the same path with its last extension removed, which is the
    ''' .tmp file that GetTempFileName created. Empty or Nothing entries are skipped, and delete
    ''' errors are swallowed.
    ''' </summary>
    Private Sub DeleteTempFiles(ParamArray paths() As String)
        For Each sPath As String In paths
            If String.IsNullOrEmpty(sPath) Then Continue For
            ' For example, "C:\Temp\tmp12.tmp.xml" deletes itself and "C:\Temp\tmp12.tmp".
            For Each sFile As String In {sPath, sPath.Substring(0, sPath.Length - IO.Path.GetExtension(sPath).Length)}
                Try
                    IO.File.Delete(sFile)
                Catch ex As Exception
                End Try
            Next
        Next
    End Sub
#End Region
End Class
End Namespace
