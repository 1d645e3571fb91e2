' Adds or updates revision-table rows in SOLIDWORKS drawings stored in a PDM vault, fills the row
' cells from vault variables, and then checks the drawings back in. WorkRevisionTable is the entry
' point: it starts the SOLIDWORKS sessions, walks the file list, calls ApplyRevisionTable for each
' file and records each outcome in an HTML report; outside TaskAction mode it also sends
' notifications and moves files through workflow states. ApplyRevisionTable gets a local copy,
' reuses an already open document or opens one, and checks the file out when needed. It then hands
' off to GetValuesFromEDM and AddRevisionInDraw, which walks the sheets and calls AddRevision or
' UpdateRevision on each table. The constructor must run first because it loads TaskOptions and
' the logged-in user that these methods read, and Dispose ends the session started here.
Imports System.IO
Imports EPDM.Interop
Imports EPDM.Interop.epdm
Imports SolidWorks.Interop
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports System.Runtime.InteropServices
Imports myPDMSWManager.myPDMSolidWorks
Imports myPDMStandard2013.myPDMReport
Imports myPDMStandard2013.PDMMessage.Services
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.myPDMtools
Namespace RevisionTable
''' <summary>
''' Keeps the vault connection, the task options and the SOLIDWORKS sessions in fields that every
''' processing method shares. The constructor and WorkRevisionTable set these fields, and Dispose
''' releases the sessions.
''' </summary>
Public Class clRevisionTable

    ''' <summary>
    ''' Created in the constructor. Its mcSolidWorks member starts sessions and opens documents, and
    ''' its mcDrawing member activates the first sheet in AddRevisionInDraw.
    ''' </summary>
    Private myPDMSW As myPDMSWManager.myPDMSolidWorks.SolidWorks
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Session returned by the second GetSolidWorks3 call in WorkRevisionTable. It opens drawings
    ''' that are not already open in the task session, closes the drawings opened here, and is
    ''' exited by Dispose.
    ''' </summary>
    Private swApp As SolidWorks.Interop.sldworks.SldWorks

    Private blForceOpenSwapp As Boolean
    ''' <summary>
    ''' Options specific to the revision table, parsed from a configuration string in the
    ''' constructor. They supply the sheet list, table template, add or update mode, header and
    ''' insert position, row height, row limit and the replace-version check-in choice.
    ''' </summary>
    Private TaskOptions As RevisionTableTaskConfigurationManagement(Of RevisionTableTaskConfigData)
    ''' <summary>
    ''' General task options: notification switches and message models, the per-file workflow
    ''' switches and the transition states and comments.
    ''' </summary>
    Private rtcmTaskConfigMngGeneral As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of TaskConfigData)

    ''' <summary>
    ''' Text used for the "#TransitionComment" variable in GetValuesFromEDM, where "&lt;br&gt;"
    ''' becomes a line break.
    ''' </summary>
    Private mbsComment As String
    Private edmvault As EPDM.Interop.epdm.IEdmVault5
    ''' <summary>
    ''' Passed to the second GetSolidWorks3 call. Afterwards the performance counter reads its name
    ''' and machine, and Dispose kills it when it is not Nothing.
    ''' </summary>
    Private oProcessSW As System.Diagnostics.Process
    'Variable pour avoir la consommation memoire du process SW
    Private PCPerform As Diagnostics.PerformanceCounter
    ''' <summary>
    ''' Folder that receives the HTML report. An empty value leaves stPathCreateReport empty.
    ''' </summary>
    Private stPathReport As String
    Private _stPathCreateReport As String
    ''' <summary>
    ''' Full path of the last report, set by WorkRevisionTable outside TaskAction mode. It is ""
    ''' when there is no report folder or the path cannot be combined.
    ''' </summary>
    Property stPathCreateReport() As String
        Get
            Return _stPathCreateReport
        End Get
        Set(ByVal value As String)
            _stPathCreateReport = value
        End Set
    End Property
    Private _UserToLaunchTaskID As Integer
    ''' <summary>
    ''' Vault user ID that the caller must set before WorkRevisionTable when notify-user options are
    ''' on. The ID is added to the recipients and its mail address is looked up for copy.
    ''' </summary>
    Property UserToLaunchTaskID() As Integer
        Get
            Return _UserToLaunchTaskID
        End Get
        Set(ByVal value As Integer)
            _UserToLaunchTaskID = value
        End Set
    End Property

    Private _TaskAction As Boolean = False
    ''' <summary>
    ''' When True, WorkRevisionTable skips files already marked Warning and sends no notifications.
    ''' It also makes no workflow transitions and writes no report, so stPathCreateReport keeps its
    ''' previous value.
    ''' </summary>
    Property TaskAction() As Boolean
        Get
            Return _TaskAction
        End Get
        Set(ByVal value As Boolean)
            _TaskAction = value
        End Set
    End Property
    ''' <summary>
    ''' Logged-in vault user, read in the constructor. ApplyRevisionTable compares lock owners
    ''' against its ID.
    ''' </summary>
    Private user As IEdmUser5
    ''' <summary>
    ''' SOLIDWORKS version string from the constructor. When empty, WorkRevisionTable replaces it
    ''' with the VersionSWUsed task option.
    ''' </summary>
    Private _SwVersion As String

    ''' <summary>
    ''' Stores the vault, general options, transition comment, report folder and version string,
    ''' then parses the task options and resolves the logged-in user. Nothing here starts
    ''' SOLIDWORKS; that happens in WorkRevisionTable.
    ''' </summary>
    Sub New(ByVal _edmvault As EdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _OptionsRevisionTable As myPDMtools_SaveLoadOptions(Of TaskConfigData), ByVal _mbsComment As String, ByVal _stPathReport As String, ByVal SWVersion As String)
        Try

            myPDMStandard = _myPDMStandard
            stPathReport = _stPathReport
            rtcmTaskConfigMngGeneral = _OptionsRevisionTable
            _SwVersion = SWVersion
            '-------------
            'SOLIDWORKS
            '-------------
            If TaskOptions Is Nothing Then
                Try
                    TaskOptions = New RevisionTableTaskConfigurationManagement(Of RevisionTableTaskConfigData)
                    TaskOptions.LoadConfigurationFromConfigString(_OptionsRevisionTable.Configuration.RevisionTable_Options)
                Catch ex As Exception

                End Try
            End If

            mbsComment = _mbsComment
            edmvault = _edmvault

            myPDMSW = New myPDMSWManager.myPDMSolidWorks.SolidWorks("VELNONOR2014", Nothing, "")

            ' The vault object also implements the user manager interface, so a cast is enough to
            ' reach GetLoggedInUser.
            Dim userManager As IEdmUserMgr5 = CType(edmvault, IEdmUserMgr5)
            user = userManager.GetLoggedInUser()
        Catch ex As Exception
            ' A failure here is only logged, so later calls can meet Nothing in myPDMSW, edmvault
            ' or user.
            myPDMStandard.myCAD_WriteInLog("Error in New", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Exits the session in swApp and kills its process when oProcessSW is known; all errors are
    ''' swallowed. If swApp is Nothing, ExitApp throws and the kill is skipped as well, because both
    ''' calls share one Try.
    ''' </summary>
    Sub Dispose()
        Try

            swApp.ExitApp()
            If Not (oProcessSW Is Nothing) Then
                oProcessSW.Kill()
                oProcessSW = Nothing
            End If


        Catch ex As Exception

        End Try
        ' Cleared in every case so that no later call reuses the exited session.
        swApp = Nothing


    End Sub

    ''' <summary>
    ''' Converts the private working set of the SOLIDWORKS process from bytes to kilobytes for the
    ''' report, e.g. 524,288,000 bytes gives 512,000. Returns 1 when the counter cannot be read,
    ''' including when it was never fully set up.
    ''' </summary>
    Private Function GetMemoryValue() As Double
        Try
            Return PCPerform.NextValue() / 1024
        Catch ex As Exception
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Processes every file in riedmFile in list order and returns True only when none failed.
    ''' Failures are appended to InfoLog, and the report text is returned through stReport. Each
    ''' file's Comment and Status are updated in place, so the caller reads the per-file results
    ''' from the list itself. If an exception escapes the loop, the catch logs it and the function
    ''' ends with the default value False.
    ''' </summary>
    Public Function WorkRevisionTable(ByVal riedmFile As List(Of ePDMFile), ByVal mlParentWnd As Integer, ByRef InfoLog As String, ByRef stReport As String) As Boolean
        Dim swAppTask As SldWorks = Nothing
        Dim stCommentError As String
        Dim bHasBeenInError As Boolean


        Dim lstAllSuccess As New List(Of FileAndParent)
        Dim lstAllFail As New List(Of FileAndParent)
        Dim MyReport As MyReport
        Dim MaReussiteGroup As MyReportGroup
        Dim MaFailGroup As MyReportGroup
        Dim StartTime As DateTime
        Dim sReportName As String
        Try
            ' Zero is the fallback version when no version string is given or it does not convert.
            Dim lVersion As myPDMSWManager.myPDMSolidWorks.Application.e_swVersion = 0

            ' An explicit constructor argument takes precedence over the configured version.
            If String.IsNullOrEmpty(_SwVersion) Then
                _SwVersion = TaskOptions.Configuration.VersionSWUsed
            End If

            If Not (String.IsNullOrEmpty(_SwVersion)) Then

                Try
                    ' CType from String to the enum converts a numeric string, e.g. "22", to that
                    ' value. Any string that does not convert leaves lVersion at 0.
                    lVersion = CType(_SwVersion, myPDMSWManager.myPDMSolidWorks.Application.e_swVersion)
                Catch ex As Exception

                End Try

            End If

            ' Session searched by ApplyRevisionTable for drawings that are already open. Errors in
            ' this block are swallowed, so either session may stay Nothing.
            swAppTask = myPDMSW.mcSolidWorks.GetSolidWorks3(myPDMSWManager.myPDMSolidWorks.Application.e_swVersion.swV_Undefined, swDocTemplateTypes_e.swDocTemplateTypeInContext, False, True, True, Nothing, False, Nothing, lVersion)


            ' Second session, used to open and close drawings not found in the task session. It
            ' also fills oProcessSW for the memory counter and Dispose.
            swApp = myPDMSW.mcSolidWorks.GetSolidWorks3(myPDMSWManager.myPDMSolidWorks.Application.e_swVersion.swV_Undefined, swDocTemplateTypes_e.swDocTemplateTypeInContext, False, False, True, Nothing, True, oProcessSW, lVersion)

        Catch ex As Exception

        End Try

        ' Machine name plus a timestamp whose time part uses dots instead of colons, which keeps
        ' the file name valid, e.g. "<machine> - RevisionTable yyyy-MM-dd HH.mm.ss.html".
        sReportName = My.Computer.Name & " - RevisionTable" & " " & Format(Date.Now, "yyyy-MM-dd HH.mm.ss") & ".html"

        ' Report with a success group and a fail group. Their item counts later feed the summary.
        MyReport = New MyReport("VELNONOR2014", "RevisionTable", Nothing, "", -1)
        MyReport.blIsTask = True
        MaReussiteGroup = MyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg002", "", "", "", "", "", ""))
        MaFailGroup = MyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg003", "", "", "", "", "", ""))
        ' Start time for the duration line in the summary.
        StartTime = Date.Now

        ' Any failure while setting up the counter is swallowed; GetMemoryValue then returns 1
        ' whenever reading throws.
        Try
            PCPerform = New Diagnostics.PerformanceCounter
            PCPerform.CategoryName = "Process"
            PCPerform.CounterName = "Working Set - Private"
            PCPerform.InstanceName = oProcessSW.ProcessName
            PCPerform.MachineName = oProcessSW.MachineName
        Catch ex As Exception

        End Try
        Try

            For Each riedmFilet In riedmFile
                ' In TaskAction mode, files an earlier action marked failed (Warning) are skipped, as
                ' the other actions skip them.
                If TaskAction AndAlso riedmFilet.Status = clPDM.StatusTaskPropertiesFiles.Warning Then Continue For
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg004", "", "", "", "", "", "") & riedmFilet.File.Name, False, Nothing)

                ' Reset for each file so that one file's error text never reaches the next file's
                ' report line or notification.
                stCommentError = ""
                ' A False result means the revision was not applied, and stCommentError usually
                ' carries the reason.
                If Not ApplyRevisionTable(riedmFilet.File, riedmFilet.ParentFolder, mlParentWnd, swAppTask, stCommentError) Then
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg005", "", "", "", "", "", "") & riedmFilet.File.Name, False, Nothing)

                    InfoLog = InfoLog & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg006", "", "", "", "", "", "") & riedmFilet.File.Name & vbCrLf
                    ' Logs the local path, a failure label, the reason and the current memory use
                    ' of SOLIDWORKS.
                    MaFailGroup.AddItem(riedmFilet.File.GetLocalPath(riedmFilet.ParentFolder.ID), myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg007", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg005", "", "", "", "", "", "") & vbCrLf & stCommentError, GetMemoryValue(), 0)
                    riedmFilet.Comment = riedmFilet.Comment & vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg005", "", "", "", "", "", "") & vbCrLf & stCommentError
                    ' Warning is the marker that later actions test to skip this file in
                    ' TaskAction mode.
                    riedmFilet.Status = clPDM.StatusTaskPropertiesFiles.Warning
                    bHasBeenInError = True

                    ' Notifications and workflow moves belong only to a standalone run, not to
                    ' TaskAction mode.
                    If Not (TaskAction) Then

                        ' Collected now and sent in one notification after the loop.
                        If rtcmTaskConfigMngGeneral.Configuration.PDMmessage_EnableFailNotification Then
                            lstAllFail.Add(New FileAndParent With {.EdmFileId = riedmFilet.File.ID, .EdmFolderId = riedmFilet.ParentFolder.ID, .TaskComment = stCommentError _
                                                                   , .TaskResult = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020", "", "", "", "", "", "")})
                        End If

                        ' Only the per-file workflow mode acts here: the file moves to the failure
                        ' state right away. With Task_WorkFlowsGlobalResult set, this method makes
                        ' no transition.
                        If rtcmTaskConfigMngGeneral.Configuration.Task_UseWorkFlows = True Then
                            If rtcmTaskConfigMngGeneral.Configuration.Task_WorkFlowsGlobalResult = False Then
                                myPDMStandard.mcPdm.ChangeState(rtcmTaskConfigMngGeneral.Configuration.Task_WorkFlowsStatesEchec, rtcmTaskConfigMngGeneral.Configuration.Task_WorkFlowsTransitionCommentEchec, CType(riedmFilet.File, IEdmFile5), riedmFilet.ParentFolder)
                            End If
                        End If
                    End If
                Else
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg008", "", "", "", "", "", "") & riedmFilet.File.Name, False, Nothing)

                    ' Success entry in the report, with the same memory reading as failures.
                    MaReussiteGroup.AddItem(riedmFilet.File.GetLocalPath(riedmFilet.ParentFolder.ID), myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg008", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg009", "", "", "", "", "", ""), GetMemoryValue(), 0)
                    riedmFilet.Comment = riedmFilet.Comment & vbCrLf & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg009", "", "", "", "", "", "")
                    riedmFilet.Status = clPDM.StatusTaskPropertiesFiles.ProcessOK
                    If Not (TaskAction) Then
                        If rtcmTaskConfigMngGeneral.Configuration.PDMmessage_EnableSuccessNotification Then
                            ' stCommentError is always "" on success, because every path in
                            ' ApplyRevisionTable that fills it also fails.
                            lstAllSuccess.Add(New FileAndParent With {.EdmFileId = riedmFilet.File.ID, .EdmFolderId = riedmFilet.ParentFolder.ID, .TaskComment = stCommentError _
                                                                     , .TaskResult = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg034", "", "", "", "", "", "")})
                        End If

                        If rtcmTaskConfigMngGeneral.Configuration.Task_UseWorkFlows = True Then
                            If rtcmTaskConfigMngGeneral.Configuration.Task_WorkFlowsGlobalResult = False Then
                                ' Per-file workflow move to the success state, under the same
                                ' conditions as the failure move.
                                myPDMStandard.mcPdm.ChangeState(rtcmTaskConfigMngGeneral.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskConfigMngGeneral.Configuration.Task_WorkFlowsTransitionCommentSucces, CType(riedmFilet.File, IEdmFile5), riedmFilet.ParentFolder)
                            End If

                        End If
                    End If
                End If

            Next
            If Not TaskAction Then
                ' Sets the language of the notification and editor components to the task language
                ' before sending.
                PDMMessageCommon.Language = myPDMStandard.iLanguage
                EditorCommon.Language = myPDMStandard.iLanguage

                Dim bIsNotificationSent As Boolean = False
                ' Sent only when fail notifications are enabled and at least one file failed; all
                ' failures go in one message.
                If rtcmTaskConfigMngGeneral.Configuration.PDMmessage_EnableFailNotification = True AndAlso lstAllFail.Count > 0 Then
                    Dim notifService As New WinFormPDMMessageNotificationService(edmvault)
                    Dim lstUserId As New List(Of Integer)
                    Dim stCcAddress As String = Nothing
                    If rtcmTaskConfigMngGeneral.Configuration.PDMmessage_NotifyUserFailNotification = True Then
                        lstUserId.Add(UserToLaunchTaskID)
                        ' The launching user is both a recipient and, through the mail address
                        ' looked up here, a copy address.
                        stCcAddress = myPDMStandard.mcPdm.GetMailByUserID(edmvault, UserToLaunchTaskID)
                    End If

                    notifService.SendNotification(rtcmTaskConfigMngGeneral.Configuration.PDMmessage_FailMsgModelGuid, lstAllFail, SendMode.vault, True, stCcAddress, lstUserId, Nothing, Nothing)
                    bIsNotificationSent = True
                End If
                ' Same logic for successes, using the success message model and the success
                ' notify-user switch.
                If rtcmTaskConfigMngGeneral.Configuration.PDMmessage_EnableSuccessNotification = True AndAlso lstAllSuccess.Count > 0 Then
                    Dim notifService As New WinFormPDMMessageNotificationService(edmvault)
                    Dim lstUserId As New List(Of Integer)
                    Dim stCcAddress As String = ""
                    If rtcmTaskConfigMngGeneral.Configuration.PDMmessage_NotifyuserSuccessNotification = True Then
                        lstUserId.Add(UserToLaunchTaskID)
                        stCcAddress = myPDMStandard.mcPdm.GetMailByUserID(edmvault, UserToLaunchTaskID)
                    End If
                    notifService.SendNotification(rtcmTaskConfigMngGeneral.Configuration.PDMmessage_SuccessMsgModelGuid, lstAllSuccess, SendMode.vault, True, stCcAddress, lstUserId, Nothing, Nothing)
                    bIsNotificationSent = True
                End If
                ' The editor log is copied into the task log only when something was sent.
                If bIsNotificationSent = True AndAlso EditorCommon.Standard IsNot Nothing Then myPDMStandard.myCAD_WriteInLog(EditorCommon.Standard.GetLogString(), False, Nothing)


                ' Only the hour, minute and second components are printed, each padded to two
                ' digits, e.g. 1 h 5 min 7 s gives "01:05:07". A day part beyond 24 hours does not
                ' appear.
                Dim tempsDePriseEnCharge As TimeSpan = Date.Now - StartTime
                Dim MyReportGeneral As myPDMReport.MyReportGeneral = MyReport.AddGroupGeneral
                MyReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg010", "", "", "", "", "", ""), tempsDePriseEnCharge.Hours.ToString("d2") & ":" & tempsDePriseEnCharge.Minutes.ToString("d2") & ":" & tempsDePriseEnCharge.Seconds.ToString("d2"), "")
                ' The total counts every file in the list, including those skipped as Warning, so
                ' the successes plus failures can be less than the total.
                MyReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg011", "", "", "", "", "", ""), riedmFile.Count.ToString, "")
                MyReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg012", "", "", "", "", "", ""), CStr(MaReussiteGroup.GetItems.Count), "")
                MyReportGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg013", "", "", "", "", "", ""), CStr(MaFailGroup.GetItems.Count), "")
                ' The folder is created before the report path is built.
                myPDMStandard.mcIO.CreateFolder(stPathReport)
                Try
                    ' An empty folder gives an empty report path; Path.Combine failures also fall
                    ' back to "".
                    If Not (stPathReport = "") Then stPathCreateReport = IO.Path.Combine(stPathReport, sReportName) Else : stPathCreateReport = ""
                Catch ex As Exception
                    stPathCreateReport = ""
                End Try


                ' Writes the report to stPathCreateReport and returns its text through stReport.
                MyReport.CreateReport(stPathCreateReport, Nothing, stReport, Date.MinValue)
            End If

            ' One failed file is enough to make the whole call return False.
            If bHasBeenInError Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in WorkRevisionTable", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Processes one drawing and returns True when the revision was applied and, where this call
    ''' checked the file out, checked back in. Stages: get a local copy, find or open the document,
    ''' check out, write the revision, close the document, check in or undo. Early exits return
    ''' False with stCommentError set. Later failures clear the result but still reach the check-in
    ''' or undo stage.
    ''' </summary>
    Public Function ApplyRevisionTable(ByVal riedmFile As IEdmFile5, ByVal riedmParentFolder As IEdmFolder5, ByVal mlParentWnd As Integer, ByVal swappAlreadyOpen As SldWorks, ByRef stCommentError As String) As Boolean
        Dim swDraw As ModelDoc2
        Dim swappCurrent As SldWorks

        ' The function name serves as the result variable, so later steps only need to set it to
        ' False.
        ApplyRevisionTable = True
        Try

            'Récupération des valeurs de l'EDM
            Dim lstValues As List(Of String)
            Dim sLocalFilePath As String

            Dim bComeFromOpen As Boolean = False

            ' True only when this call performed the check-out. Only then does the check-in or
            ' undo step run.
            Dim bHadToCheckOut As Boolean = False
            Dim iVersionFile As Integer = 0

            Try
                ' An unlocked file gets a local copy here. A locked file is first tested for owner
                ' and computer, and then gets its copy in the Else branch.
                If Not riedmFile.IsLocked Then
                    ' Get version in the current folder
                    Try
                        riedmFile.GetFileCopy(0, iVersionFile, riedmParentFolder.ID, 21, "")

                    Catch ex As Exception
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg013", "", "", "", "", "", "") & ex.Message, False, Nothing)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg014", "", "", "", "", "", ""), False, Nothing)

                        Try
                            ' One retry with the same arguments. A second failure ends the file
                            ' with the exception message in stCommentError.
                            riedmFile.GetFileCopy(0, iVersionFile, riedmParentFolder.ID, 21, "")

                        Catch ex2 As Exception
                            stCommentError = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015", "", "", "", "", "", "") & ex2.Message
                            Return False
                        End Try
                    End Try
                Else
                    ' If the file is locked by another user, the file is not processed
                    If riedmFile.LockedByUserID <> user.ID Then

                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018", "", "", "", "", "", "") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg112", "", "", "", "", "", "") & riedmFile.Name & vbCrLf, False, Nothing)
                        stCommentError = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018", "", "", "", "", "", "") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg112", "", "", "", "", "", "") & riedmFile.Name & vbCrLf
                        Return False


                        ' If the file is locked by the same user, but on another computer
                    ElseIf riedmFile.LockedOnComputer <> My.Computer.Name Then

                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018", "", "", "", "", "", "") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg113", "", "", "", "", "", "") & riedmFile.LockedOnComputer, False, Nothing)
                        ' This branch appends to stCommentError instead of replacing it, unlike
                        ' the other early exits.
                        stCommentError = stCommentError & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg018", "", "", "", "", "", "") & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg113", "", "", "", "", "", "") & riedmFile.LockedOnComputer
                        Return False
                    End If

                    'Compare file version in view with the lastest version in vault
                    Try
                        riedmFile.GetFileCopy(0, iVersionFile, riedmParentFolder.ID, 20, "")

                    Catch ex As Exception
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg013", "", "", "", "", "", "") & ex.Message, False, Nothing)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg014", "", "", "", "", "", ""), False, Nothing)

                        Try
                            ' One retry, as in the unlocked branch.
                            riedmFile.GetFileCopy(0, iVersionFile, riedmParentFolder.ID, 20, "")
                        Catch ex2 As Exception
                            stCommentError = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015", "", "", "", "", "", "") & ex2.Message
                            Return False
                        End Try

                    End Try
                End If

                ' Local path in the parent folder; used both to match open documents and to open
                ' the file.
                sLocalFilePath = riedmFile.GetLocalPath(riedmParentFolder.ID)

                ' Documents already open in the task session are reused instead of opened again,
                ' and bComeFromOpen records this so they are not closed afterwards.
                If Not swappAlreadyOpen Is Nothing Then
                    If Not swappAlreadyOpen.GetDocuments Is Nothing Then

                        For Each Doc As ModelDoc2 In CType(swappAlreadyOpen.GetDocuments, Array)

                            ' The path comparison ignores case, so "C:\Vault\A.SLDDRW" matches
                            ' "c:\vault\a.slddrw".
                            If Doc.GetPathName.ToLower = sLocalFilePath.ToLower Then
                                swDraw = Doc
                                swappCurrent = swappAlreadyOpen
                                bComeFromOpen = True
                                Exit For
                            End If

                        Next
                    End If

                End If

                ' Falls back to the session started for this class when the drawing is not open in
                ' the task session.
                If swappCurrent Is Nothing Then swappCurrent = swApp
                Dim myWin32Window As New Win32Window(mlParentWnd)


                'Try to lock the file
                Try
                    ' Files already checked out by this user on this computer skip the check-out
                    ' and are left checked out at the end.
                    If Not riedmFile.IsLocked Then
                        bHadToCheckOut = True

                        If Not (swDraw Is Nothing) Then
                            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg014", "", "", "", "", "", ""), False, Nothing)
                            ' An open document releases its hold on the file before the check-out.
                            ' Afterwards it is made writable and reloaded from disk, so SOLIDWORKS
                            ' works on the checked-out copy.
                            swDraw.ForceReleaseLocks()
                        End If

                        myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg015", "", "", "", "", "", "") & riedmFile.Name, False, Nothing)
                        riedmFile.LockFile(riedmParentFolder.ID, mlParentWnd, 0)

                        If Not (swDraw Is Nothing) Then swDraw.SetReadOnlyState(False)
                        riedmFile.Refresh()

                        If Not (swDraw Is Nothing) Then swDraw.ReloadOrReplace(False, swDraw.GetPathName, False)

                    End If
                Catch ex As Exception
                    ' A check-out failure is logged with the file name and its current workflow
                    ' state, and the file fails.
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg016", "", "", "", "", "", "") & riedmFile.Name & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg017", "", "", "", "", "", "") & riedmFile.CurrentState.Name, False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    stCommentError = myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg016", "", "", "", "", "", "") & riedmFile.Name & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg017", "", "", "", "", "", "") & riedmFile.CurrentState.Name
                    Return False
                End Try

                'Open the doc
                If swDraw Is Nothing Then

                    myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg018", "", "", "", "", "", ""), False, Nothing)

                    ' Opens the drawing in the chosen session when it was not found already open.
                    swDraw = myPDMSW.mcSolidWorks.OpenDocument2(swappCurrent, sLocalFilePath, "", Nothing, True, False, False, "", True, False, False, False, "", False, False, Nothing, False, "en", True)

                End If

                ' A document that could not be opened fails the file. Because the check-out
                ' already happened, the undo step below releases it again.
                If Not (swDraw Is Nothing) Then

                    ' One value per configured variable, in the same order as the table columns
                    ' that AddRevision and UpdateRevision fill.
                    lstValues = GetValuesFromEDM(riedmFile, riedmParentFolder, TaskOptions.Configuration.glProperties)


                    Try

                        myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg019", "", "", "", "", "", ""), False, Nothing)

                        ' AddRevisionInDraw returns False on any exception. The result is kept so
                        ' that the check-out is undone rather than checked in.
                        If AddRevisionInDraw(swDraw, lstValues) = False Then
                            ApplyRevisionTable = False
                        End If

                        ' Only documents opened by this call are closed. A document found open in
                        ' the task session stays open.
                        If bComeFromOpen = False Then
                            Try
                                swApp.QuitDoc(swDraw.GetTitle)
                            Catch ex As Exception

                            End Try
                            swDraw = Nothing
                        End If

                    Catch ex As Exception
                        ' An exception while writing or closing fails the file with a generic
                        ' message.
                        stCommentError = myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg025", "", "", "", "", "", "")
                        myPDMStandard.myCAD_WriteInLog("Error in ApplyRevisionTable", False, Nothing)
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                        ApplyRevisionTable = False
                    End Try
                Else
                    myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg036", "", "", "", "", "", ""), False, Nothing)
                    ApplyRevisionTable = False
                End If
                Try

                    If bHadToCheckOut = True Then

                        ' After a failure, the document is set back to read-only and the check-out
                        ' is undone, so no version is created.
                        If ApplyRevisionTable = False Then
                            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg021-1", "", "", "", "", "", ""), False, Nothing)

                            Try
                                If Not (swDraw Is Nothing) Then swDraw.SetReadOnlyState(True)
                                riedmFile.UndoLockFile(mlParentWnd, True)
                                riedmFile.Refresh()
                            Catch ex As Exception
                            End Try
                        Else

                            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg020", "", "", "", "", "", ""), False, Nothing)

                            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg021", "", "", "", "", "", ""), False, Nothing)
                            Try
                                If Not (swDraw Is Nothing) Then swDraw.SetReadOnlyState(True)

                                ' Check-in flags built from the numeric value 44, with 64 added
                                ' when the ReplaceVersion option is on.
                                Dim unlockFlag As EdmUnlockFlag = CType(44, EdmUnlockFlag)
                                If TaskOptions.Configuration.ReplaceVersion Then
                                    unlockFlag = CType(unlockFlag + 64, EdmUnlockFlag)
                                End If

                                ' Checks the file in with a translated comment. The document was
                                ' set to read-only first to match the checked-in state.
                                riedmFile.UnlockFile(mlParentWnd, myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg022", "", "", "", "", "", ""), unlockFlag, Nothing)
                                myPDMStandard.myCAD_WriteInLog("UnlockFile -> OK", False, Nothing)
                            Catch ex As Exception
                                ' A check-in failure turns the file into a failure and refreshes
                                ' the file object so its lock state is current.
                                stCommentError = myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg023", "", "", "", "", "", "") & " " & ex.Message
                                ApplyRevisionTable = False
                                riedmFile.Refresh()
                            End Try


                        End If

                    End If
                Catch ex As Exception
                    ' Errors in the check-in or undo step fail the file without changing
                    ' stCommentError.
                    myPDMStandard.myCAD_WriteInLog("Error in UndoLockFile", False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    ApplyRevisionTable = False
                End Try

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in LockFile", False, Nothing)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                ApplyRevisionTable = False
            End Try

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in ApplyRevisionTable", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            ApplyRevisionTable = False
        End Try
    End Function


    ' This function permits to get all variables from a file
    Private Function GetValuesFromEDM(ByVal oFile As IEdmFile6, ByVal edmFolder As IEdmFolder5, ByVal oListVariable As List(Of String)) As List(Of String)
        Dim oListStringData As New List(Of String)
        Dim stDataValue As String = ""

        ' Converter bound to this file and folder; it resolves each variable name to its value.
        Dim oFieldConverter As New FieldConverter2(oFile, edmFolder)
        Try
            For Each stVar As String In oListVariable

                If stVar = "#TransitionComment" Then
                    stDataValue = mbsComment

                    ' If mbsComment is Nothing, Replace throws and the catch returns an empty
                    ' list.
                    stDataValue = stDataValue.Replace("<br>", vbCrLf)
                    ' The transition comment is also written back to the file's "Description3"
                    ' variable.
                    oFile.GetEnumeratorVariable("").SetVar("Description3", "@", stDataValue, False)

                    oListStringData.Add(stDataValue)
                ElseIf stVar = "#KeepSOLIDWORKSInformation" Then
                    oListStringData.Add("#KeepSOLIDWORKSInformation")
                Else
                    stDataValue = oFieldConverter.getFieldValue(stVar, EnumVar:=Nothing)
                    ' A missing value becomes "", so the Replace call below and the cell write
                    ' never see Nothing.
                    If stDataValue Is Nothing Then stDataValue = ""
                    stDataValue = stDataValue.Replace("<br>", vbCrLf)
                    oListStringData.Add(stDataValue)
                End If
            Next

            ' The list reference is taken here. Setting the local to Nothing in Finally does not
            ' affect what the caller receives.
            Return oListStringData

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in GetValuesFromEDM", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return New List(Of String)
        Finally
            oListStringData = Nothing
            stDataValue = Nothing
        End Try

    End Function

    ' This function add or update the existing revision table
    Public Function AddRevisionInDraw(ByVal oSWModel As ModelDoc2, ByVal lstProperties As List(Of String)) As Boolean
        Dim oSelectedSheet As Sheet = Nothing
        Dim oRevTable As RevisionTableAnnotation = Nothing
        Dim oDrawportName As String
        Dim oDrawing As DrawingDoc
        Dim lTotalSheet As Integer

        ' NumberSheetToAdd lists sheet numbers separated by ";", e.g. "1;3" for sheets 1 and 3, or
        ' "*" for every sheet.
        Dim lstSheetTable = Split(TaskOptions.Configuration.NumberSheetToAdd, ";")
        Try

            ' Waits until the first SOLIDWORKS process uses less than 5 by the measure in
            ' WaitTimeProcesseur. If no such process exists, this call throws and the method
            ' returns False.
            WaitTimeProcesseur(FindProcess("SLDWORKS"), 5)

            oDrawing = oSWModel

            ' The active sheet name is saved so that the same sheet can be active again after the
            ' walk.
            oSelectedSheet = oDrawing.GetCurrentSheet
            oDrawportName = oSelectedSheet.GetName

            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg026", "", "", "", "", "", ""), False, Nothing)

            ' The walk starts at the first sheet and advances with SheetNext, so the loop counter
            ' equals the sheet number.
            myPDMSW.mcDrawing.ActivateFirstSheet(oDrawing)

            Dim RevTableStyle As swRevisionTableMultipleSheetStyle_e
            ' With ForceIndependent, the drawing preference with codes 297 and 154 is set to 3 and
            ' treated as the independent multi-sheet style.
            If TaskOptions.Configuration.ForceIndependent = True Then
                oSWModel.Extension.SetUserPreferenceInteger(297, 154, 3)
                RevTableStyle = swRevisionTableMultipleSheetStyle_e.swRevisionTable_Independent
            End If
            lTotalSheet = oDrawing.GetSheetCount
            Dim iSheet As Integer
            Dim blIdc As Boolean = False
            ' blIdc becomes True once any sheet has had a table handled in Add mode or inserted,
            ' and it controls whether later sheets get their own revision.
            For iSheet = 1 To lTotalSheet
                oRevTable = Nothing
                oSelectedSheet = Nothing
                oSelectedSheet = oDrawing.GetCurrentSheet
                'on récupère le tableau de révision de la feuille
                oRevTable = oSelectedSheet.RevisionTable

                ' The style is read again on every sheet, because an insertion below may have
                ' changed the preference.
                RevTableStyle = oSWModel.Extension.GetUserPreferenceInteger(297, 154)
                If Not (oRevTable Is Nothing) Then
                    Select Case TaskOptions.Configuration.TypeRevision
                        Case RevisionTableTaskConfigData.eTypeRevision.Add
                            ' In Add mode, the first table always gets the revision. Later tables
                            ' get one only when the style is independent, since otherwise the
                            ' sheets share one revision sequence.
                            If Not blIdc Or (blIdc AndAlso RevTableStyle = swRevisionTableMultipleSheetStyle_e.swRevisionTable_Independent) Then
                                myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg027", "", "", "", "", "", ""), False, Nothing)
                                AddRevision(oRevTable, lstProperties)
                            End If
                            blIdc = True
                        ' Update mode rewrites the latest revision of every table found, whatever
                        ' the style.
                        Case RevisionTableTaskConfigData.eTypeRevision.Update
                            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg028", "", "", "", "", "", ""), False, Nothing)
                            UpdateRevision(oRevTable, lstProperties)
                    End Select
                Else

                    ' Sheets without a table get one only when AddRevisionTable is on and the
                    ' sheet appears in the list.
                    If TaskOptions.Configuration.AddRevisionTable Then
                        myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg029", "", "", "", "", "", "") & TaskOptions.Configuration.NumberSheetToAdd, False, Nothing)
                        Dim insertada As Boolean = False

                        ' Every matching entry reaches the insert step, so a sheet listed twice,
                        ' or listed and also covered by "*", is handled once for each match.
                        For Each sheetNumber In lstSheetTable
                            If sheetNumber = iSheet.ToString Or sheetNumber = "*" Then
                                ' Once a table exists on an earlier sheet, the style is forced to
                                ' independent so that the new table keeps its own revisions.
                                If blIdc AndAlso RevTableStyle <> swRevisionTableMultipleSheetStyle_e.swRevisionTable_Independent Then
                                    oSWModel.Extension.SetUserPreferenceInteger(297, 154, 3)
                                    RevTableStyle = swRevisionTableMultipleSheetStyle_e.swRevisionTable_Independent
                                End If
                                If Not blIdc Or (blIdc AndAlso RevTableStyle = swRevisionTableMultipleSheetStyle_e.swRevisionTable_Independent) Then
                                    insertada = True
                                    myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg030", "", "", "", "", "", "") & CStr(iSheet), False, Nothing)
                                    ' The template path may start with the "|I#VaultRootPath|"
                                    ' token, which is replaced by the vault root folder.
                                    Dim stPath As String = Replace(TaskOptions.Configuration.PathTableModel, "|I#VaultRootPath|", edmvault.RootFolderPath)
                                    Try
                                        Dim edmfile As IEdmFile5 = Nothing
                                        Dim cDir As IEdmFolder5 = Nothing

                                        ' When the template is a vault file, its current version
                                        ' is fetched first. Fetch errors are ignored and the
                                        ' existence check below decides.
                                        edmfile = edmvault.GetFileFromPath(stPath, cDir)
                                        If Not (edmfile Is Nothing) Then
                                            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg031", "", "", "", "", "", ""), False, Nothing)
                                            ' No fetch happens when the template is checked out on
                                            ' this computer, because the local copy is then the
                                            ' working one.
                                            If edmfile.IsLocked = False Then
                                                edmfile.GetFileCopy(0, edmfile.CurrentVersion, cDir.ID, 0, "")
                                            ElseIf edmfile.LockedOnComputer <> My.Computer.Name Then
                                                edmfile.GetFileCopy(0, edmfile.CurrentVersion, cDir.ID, 0, "")
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' A template missing on disk is replaced by an empty path, so
                                    ' the table is inserted without one.
                                    If Not IO.File.Exists(stPath) Then stPath = ""

                                    ' The new table becomes oRevTable, so the revision added below
                                    ' goes into it.
                                    oRevTable = oSelectedSheet.InsertRevisionTable2(False, 0, 0, 2, stPath, 3, True)
                                    blIdc = True
                                    ' The same object viewed as a generic table is anchored at the
                                    ' configured anchor, and its header is placed at the top or
                                    ' bottom.
                                    Dim oTableAnnotation As TableAnnotation = oRevTable
                                    oTableAnnotation.Anchored = True
                                    oTableAnnotation.AnchorType = TaskOptions.Configuration.AnchorTable
                                    Select Case TaskOptions.Configuration.HeaderPosition
                                        Case RevisionTableTaskConfigData.eHeaderPos.swTableHeader_Top
                                            oTableAnnotation.SetHeader(1, 2)
                                        Case RevisionTableTaskConfigData.eHeaderPos.swTableHeader_Bottom
                                            oTableAnnotation.SetHeader(2, 2)
                                    End Select

                                    myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg032", "", "", "", "", "", ""), False, Nothing)
                                    AddRevision(oRevTable, lstProperties)
                                Else
                                    myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg032", "", "", "", "", "", ""), False, Nothing)

                                End If
                            End If

                        Next

                        ' Logs when AddRevisionTable is on but this sheet matched no entry in the
                        ' list.
                        If insertada = False Then
                            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg033", "", "", "", "", "", ""), False, Nothing)
                        End If
                    End If
                End If
                ' Moves to the next sheet for the next iteration; the loop runs exactly
                ' GetSheetCount times.
                oDrawing.SheetNext()
            Next

            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg034", "", "", "", "", "", ""), False, Nothing)
            ' Restores the sheet that was active on entry, by name.
            oDrawing.ActivateSheet(oDrawportName)
            myPDMStandard.myCAD_WriteInLog(vbTab & vbTab & myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg035", "", "", "", "", "", ""), False, Nothing)


            ' Rebuild and silent save persist the table changes before ApplyRevisionTable checks
            ' the file in.
            Call oSWModel.EditRebuild3()
            oSWModel.Save3(swSaveAsOptions_e.swSaveAsOptions_Silent, 0, 0)
            Return True

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AddRevisionInDraw", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        Finally
            oSelectedSheet = Nothing
            oRevTable = Nothing
            oDrawing = Nothing
        End Try
    End Function

    ' The following subroutine permits to add a revision in the revision table
    Private Function AddRevision(ByVal oRevisionTable As RevisionTableAnnotation, ByVal lstProperties As List(Of String))
        Dim dRowHeight As Double = TaskOptions.Configuration.RowHeight
        Dim oTableAnnotation As TableAnnotation
        Dim iNewRevIndex As Integer
        Dim iNewRowIndex As Integer
        Dim iRevTableIndex As Integer
        Try
            oTableAnnotation = oRevisionTable
            Dim iIndex As Integer
            ' Finds the first column whose type code is 302. If none matches, the index stays 0.
            For iIndex = 0 To oTableAnnotation.ColumnCount - 1
                If oTableAnnotation.GetColumnType(iIndex) = 302 Then
                    iRevTableIndex = iIndex
                    Exit For
                End If
            Next
            ' The value at that column index becomes the label of the new revision, e.g. with that
            ' column at index 1, lstProperties(1) is used. A list too short for the index gives
            ' "".
            If lstProperties.Count > iRevTableIndex Then
                iNewRevIndex = oRevisionTable.AddRevision(lstProperties(iRevTableIndex))
            Else
                iNewRevIndex = oRevisionTable.AddRevision("")
            End If

            ' AddRevision returns an ID, and the row to fill is looked up from that ID.
            iNewRowIndex = oRevisionTable.GetRowNumberForId(iNewRevIndex)
            If iNewRevIndex <> -1 Then


                ' Property i goes to column i. The "#KeepSOLIDWORKSInformation" marker leaves that
                ' cell with the text SOLIDWORKS produced.
                For iCount As Integer = 0 To lstProperties.Count - 1
                    If lstProperties(iCount) <> "#KeepSOLIDWORKSInformation" Then
                        CType(oRevisionTable, Object).Text(iNewRowIndex, iCount) = lstProperties(iCount)
                    End If
                Next

                ' The row height applies only when IsRowHeight is on.
                If TaskOptions.Configuration.IsRowHeight Then
                    CType(oRevisionTable, Object).SetRowHeight(iNewRowIndex, dRowHeight, 0)
                End If
                ' When the row count exceeds MaxRowNumber, one revision is deleted by ID, e.g. new
                ' ID 7 with a limit of 5 deletes ID 3.
                If TaskOptions.Configuration.IsMaxRowNumber AndAlso oTableAnnotation.RowCount > TaskOptions.Configuration.MaxRowNumber Then
                    oRevisionTable.DeleteRevision(iNewRevIndex - TaskOptions.Configuration.MaxRowNumber + 1, True)
                End If
            End If

            ' With the header on top and insertion at the beginning, the new row moves under the
            ' header. With the header at the bottom and insertion at the end, it moves to RowCount
            ' - 1.
            If TaskOptions.Configuration.HeaderPosition = RevisionTableTaskConfigData.eHeaderPos.swTableHeader_Top Then
                If TaskOptions.Configuration.InsertLines = RevisionTableTaskConfigData.eInsertLine.swTableLine_AtBegin Then
                    oTableAnnotation.MoveRow(iNewRowIndex, 2, 2)
                End If
            ElseIf TaskOptions.Configuration.InsertLines = RevisionTableTaskConfigData.eInsertLine.swTableLine_AtEnd Then
                oTableAnnotation.MoveRow(iNewRowIndex, 2, oTableAnnotation.RowCount - 1)
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AddRevision", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ' The following subroutine permits to update the current revision (the last one added) of the revision table
    Private Function UpdateRevision(ByVal oRevisionTable As RevisionTableAnnotation, ByVal lstProperties As List(Of String))
        Dim oTableAnnotation As TableAnnotation = oRevisionTable
        Dim iRowIndex As Integer = -1
        Dim iLastRevIndex As Integer = 0
        Try
            ' Only rows whose ID is greater than 0 can be chosen. If no row qualifies, iRowIndex
            ' stays -1.
            For iRow As Integer = 0 To oTableAnnotation.RowCount - 1
                If oRevisionTable.GetIdForRowNumber(iRow) > iLastRevIndex Then
                    iLastRevIndex = oRevisionTable.GetIdForRowNumber(iRow)
                    iRowIndex = iRow
                End If
            Next
            ' A table without revision gets its first one.
            If iRowIndex = -1 Then Return AddRevision(oRevisionTable, lstProperties)
            ' Property i goes to column i of that row, skipping the marker.
            For iCount As Integer = 0 To lstProperties.Count - 1
                If lstProperties(iCount) <> "#KeepSOLIDWORKSInformation" Then
                    CType(oRevisionTable, Object).Text(iRowIndex, iCount) = lstProperties(iCount)
                End If
            Next
            If TaskOptions.Configuration.IsRowHeight Then
                CType(oRevisionTable, Object).SetRowHeight(iRowIndex, TaskOptions.Configuration.RowHeight, 0)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in UpdateRevision", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Returns the name of the first sheet, or "" on error. It leaves that sheet active.
    ''' </summary>
    Public Function swGetFirstSheet(ByVal i_swApp As SldWorks, ByVal i_swModel As ModelDoc2) As String
        ' Method permettant de récupérer le nom de la première feuille du plan
        Dim swDrawing As SolidWorks.Interop.sldworks.DrawingDoc

        Try

            swDrawing = i_swModel

            ' Nom de la première feuille
            swGetFirstSheet = ""

            ' on place le curseur sur la première feuille car comme l'on 'insert' une 'nouvelle feuille
            ' on ne peut pas savoir le nom de la première si elle n'est pas la feuille sélectionnée
            For i As Long = 1 To swDrawing.GetSheetCount
                swDrawing.SheetPrevious()
            Next

            ' Récupère le nom de la feuille
            swGetFirstSheet = CType(swDrawing.GetCurrentSheet, Sheet).GetName

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swGetFirstSheet", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            swGetFirstSheet = ""
        Finally
            swDrawing = Nothing
        End Try

    End Function


    Public Function ProcessRunning(ByVal i_strProcess As String) As Boolean
        ' Looks if the version of SW is running or not
        ' i_strProcess = Version to check
        ' Return: True = already running | False = not started

        If System.Diagnostics.Process.GetProcessesByName(i_strProcess).Length > 1 Then
            ' True only when more than one process has that name; with exactly one running
            ' instance the result is False.
            ProcessRunning = True
        Else
            ProcessRunning = False
        End If

    End Function

    ''' <summary>
    ''' Returns the first element of the array that GetProcessesByName gives for that name, or
    ''' Nothing when none runs.
    ''' </summary>
    Public Function FindProcess(ByVal i_strProcess As String) As Process

        Dim AllProc() As Process = System.Diagnostics.Process.GetProcessesByName(i_strProcess)

        If AllProc.Length = 0 Then
            FindProcess = Nothing
        Else
            FindProcess = AllProc(0)
        End If

    End Function

    ''' <summary>
    ''' Blocks until the process's CPU time over a one-second sample, taken as the Milliseconds
    ''' component divided by 10 and rounded, falls below i_WaitPourcent. For example, 230 ms gives
    ''' 23 and keeps waiting against 5, while 40 ms gives 4 and stops. A Nothing process throws on
    ''' Refresh.
    ''' </summary>
    Public Sub WaitTimeProcesseur(ByVal i_Proc As Process, ByVal i_WaitPourcent As Integer)
        Dim tStartProcessor As TimeSpan
        Dim tEndProcessor As TimeSpan
        Dim tTempProcessor As TimeSpan

        Do

            i_Proc.Refresh()

            If i_Proc.Responding Then
                tStartProcessor = i_Proc.TotalProcessorTime
            End If

            Threading.Thread.Sleep(1000)

            i_Proc.Refresh()

            If i_Proc.Responding Then
                tEndProcessor = i_Proc.TotalProcessorTime
            End If

            ' When the process is not responding, the previous sample values stay in place and are
            ' compared again.
            tTempProcessor = tEndProcessor.Subtract(tStartProcessor)

        Loop Until Math.Round(tTempProcessor.Milliseconds / 10) < i_WaitPourcent

    End Sub

    ''' <summary>
    ''' Turns a wildcard filter into an anchored regular expression: "?" becomes ".", "*" becomes
    ''' ".*", and regex metacharacters become literal character classes. Digits stay as they are,
    ''' and any other character matches either case. For example, "a*.TXT" gives
    ''' "^(a|A).*[.]{1}(t|T)(x|X)(t|T)$", and an empty filter gives "^$". On an exception it returns
    ''' False and r_ereg is "".
    ''' </summary>
    Private Function filterToEreg(ByVal v_sFilter As String, ByRef r_ereg As String) As Boolean
        Dim r_s As Boolean = False
        Dim l_ereg As String = ""

        Try
            l_ereg = "^"
            For Each l_schar As Char In v_sFilter

                Select Case l_schar
                    Case "["c
                        l_ereg = l_ereg & "[[]{1}"
                    Case "]"c
                        l_ereg = l_ereg & "[]]{1}"
                    Case "("c
                        l_ereg = l_ereg & "[(]{1}"
                    Case ")"c
                        l_ereg = l_ereg & "[)]{1}"
                    Case "{"c
                        l_ereg = l_ereg & "[{]{1}"
                    Case "}"c
                        l_ereg = l_ereg & "[}]{1}"
                    Case "."c
                        l_ereg = l_ereg & "[.]{1}"
                    Case "+"c
                        l_ereg = l_ereg & "[+]{1}"
                    Case "$"c
                        l_ereg = l_ereg & "[\$]{1}"
                    Case "^"c
                        l_ereg = l_ereg & "[\^]{1}"
                    Case "?"c
                        l_ereg = l_ereg & "."
                    Case "*"c
                        l_ereg = l_ereg & ".*"
                    Case Else
                        If Char.IsDigit(l_schar) Then
                            l_ereg = l_ereg & l_schar.ToString()
                        Else
                            ' Writing each letter as a lower|upper pair makes the pattern
                            ' case-insensitive without regex options.
                            l_ereg = l_ereg & "(" & l_schar.ToString.ToLower & "|" & l_schar.ToString.ToUpper & ")"
                        End If
                End Select

            Next

            l_ereg = l_ereg & "$"

            r_s = True
        Catch ex As Exception
            r_s = False
            l_ereg = ""
        End Try

        r_ereg = l_ereg

        Return r_s
    End Function

    Private Function IsValidPath(ByVal v_sPath As String) As Boolean
        ' Retourne si le chemin du fichier est valide
        ' v_sPath : le chemin du fichier
        ' Retour  : True = chemin valide, False = chemin invalide ou erreur

        IsValidPath = False
        Dim c As Char
        Dim cList As Char

        Try

            ' test de validité du chemin
            For Each c In v_sPath.ToCharArray
                ' Checks each character against every invalid path character. The first match
                ' returns False, an empty path returns True, and Nothing throws inside the Try and
                ' gives False.
                For Each cList In IO.Path.GetInvalidPathChars
                    If c = cList Then Return False
                Next
            Next

            IsValidPath = True

        Catch ex As Exception
            IsValidPath = False
        End Try

    End Function

    ''' <summary>
    ''' Same check as IsValidPath, but against invalid file-name characters, which also include path
    ''' separators.
    ''' </summary>
    Private Function IsValidFilename(ByVal v_sFilename As String) As Boolean
        ' Retourne si le nom de fichier est valide
        ' v_sFilename : le nom du fichier
        ' Retour      : True = caractères valides, False = caractère invalide

        IsValidFilename = False
        Dim c As Char
        Dim cList As Char

        Try
            'Validation des caractère un par un
            For Each c In v_sFilename.ToCharArray
                For Each cList In IO.Path.GetInvalidFileNameChars
                    If c = cList Then Return False
                Next
            Next

            IsValidFilename = True

        Catch ex As Exception
            IsValidFilename = False
        End Try
    End Function


    ''' <summary>
    ''' Same logic as FindProcess: the first process with that name, or Nothing.
    ''' </summary>
    Public Function vbTrouveProcess(ByVal i_strProcess As String) As Process

        Dim AllProc() As Process = System.Diagnostics.Process.GetProcessesByName(i_strProcess)

        If AllProc.Length = 0 Then
            vbTrouveProcess = Nothing
        Else
            vbTrouveProcess = AllProc(0)
        End If

    End Function

    ''' <summary>
    ''' Same sampling loop as WaitTimeProcesseur, with the same exit test on the Milliseconds
    ''' component.
    ''' </summary>
    Public Sub vbWaitTimeProcesseur(ByVal i_Proc As Process, ByVal i_WaitPourcent As Integer)
        Dim tStartProcessor As TimeSpan
        Dim tEndProcessor As TimeSpan
        Dim tTempProcessor As TimeSpan

        Do

            i_Proc.Refresh()

            If i_Proc.Responding Then
                tStartProcessor = i_Proc.TotalProcessorTime
            End If

            Threading.Thread.Sleep(1000)

            i_Proc.Refresh()

            If i_Proc.Responding Then
                tEndProcessor = i_Proc.TotalProcessorTime
            End If

            tTempProcessor = tEndProcessor.Subtract(tStartProcessor)

        Loop Until Math.Round(tTempProcessor.Milliseconds / 10) < i_WaitPourcent

    End Sub

End Class
End Namespace
