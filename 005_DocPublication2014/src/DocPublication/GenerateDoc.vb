' Runs a document publication job over vault files. SetOptions parses a configuration string into
' TaskConfigMngDocPublication, and either Convert (one file, with an export path or its own
' setting string) or DoWork (a task's file list) then passes each file to ConverteFile, along with
' the converter objects and two report groups. DoWork also checks for task cancellation, collects
' success and failure entries for notifications, can move files to workflow states, and writes an
' HTML report. A per-run temporary folder, a lazily created Word instance and the converters are
' shared fields; Dispose or DoWork's Finally block releases them. SetOptions must receive a
' non-empty string before either entry point, because both read its Configuration.
Imports Microsoft.Office.Interop
Imports myPDMStandard2013.myPDMtools
Imports Microsoft.Office.Interop.Word
Imports System.Diagnostics
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMMessage

Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace DocPublication

Partial Public Class GenerateDoc
    ''' <summary>
    ''' Holds the last non-empty configuration string passed to SetOptions.
    ''' </summary>
    Private sOptionsDocP As String
    ''' <summary>
    ''' Read only in Convert: when True and no setting string is given for a file whose extension
    ''' contains "sld", oOptionsSolidWorks.PDF_MultipleSheets is forced to 2.
    ''' </summary>
    Private ClassSettings As Boolean

    '''<summary>Microsoft.Office.Interop.Word.Application variable object</summary>
    Private _WordApplication As Microsoft.Office.Interop.Word.Application


    Private Const _vsbDEBUG As Boolean = False

    '''<summary>EPDM variables objects</summary>
    Private _riedmOnCmdVault As EPDM.Interop.epdm.IEdmVault11

    Private _riedmCmdMgr As EPDM.Interop.epdm.IEdmCmdMgr5

    Private stPathInstalledFiles As String

    '''<summary>String containing the last error messages.</summary>
    Private _rssLastErrorMessage As String

    Private OptionSetupPage As ucDocPublicationOptions

    Private myPDMStandard As myPDMStandard2013.Standard

    Private myPDMSW As myPDMSWManager.myPDMSolidWorks.SolidWorks

    ''' <summary>
    ''' Parsed options, created by SetOptions. Convert and DoWork both dereference its
    ''' Configuration, so SetOptions must have been given a non-empty string first.
    ''' </summary>
    Private TaskConfigMngDocPublication As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)

    ''' <summary>
    ''' Supplies General_VersionSWUsed whenever a ClConvertSW is built, in both Convert and DoWork,
    ''' even though DoWork also receives its own settings object.
    ''' </summary>
    Private rtcmTaskConfigMngGeneral As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

    ''' <summary>
    ''' Folder where DoWork writes its HTML report; when it is empty, CreateReport receives an empty
    ''' path.
    ''' </summary>
    Private stPathReport As String
    Private PCPerform As PerformanceCounter
    Private oDraftSightConvert As ClDraftSightConvert
    Private oAutoCADConvert As clConvertAutoCAD

    ''' <summary>
    ''' Per-run temporary folder named "DocPublication" plus the current tick count. Convert creates
    ''' it only while it is Nothing, DoWork builds a new one on every call, and Dispose and DoWork's
    ''' Finally block delete it.
    ''' </summary>
    Private stFolderTempDocPub As String

    Private intParentWnd As Integer

    ''' <summary>
    ''' SolidWorks converter reused across Convert calls: it is built on the first file whose
    ''' extension contains "sld" and released in Dispose.
    ''' </summary>
    Private oConvertSW As ClConvertSW

    Private myCADSolidWorksResponding As myPDMSWManager.myPDMSolidWorks.SolidWorksResponding

    Private oConverteDRW As clConverteDRW


    ''' <summary>
    ''' Starts Word on first access only. Dispose and DoWork's Finally block quit it and reset the
    ''' field to Nothing, so the next access starts a new instance.
    ''' </summary>
    Private ReadOnly Property WordApplication As Microsoft.Office.Interop.Word.Application
        Get
            If _WordApplication Is Nothing Then
                _WordApplication = New Microsoft.Office.Interop.Word.Application

            End If
            Return _WordApplication
        End Get
    End Property


    Private _TaskAction As Boolean

#Region "property"


    ''' <summary>
    ''' When True, DoWork skips files whose Status is Doing and sends no notifications, changes no
    ''' workflow states and writes no report.
    ''' </summary>
    Public Property TaskAction As Boolean
        Get
            Return _TaskAction
        End Get
        Set(ByVal value As Boolean)
            _TaskAction = value
        End Set
    End Property

    Private _stPathCreateReport As String
    Public Property stPathCreateReport As String
        Get
            Return _stPathCreateReport
        End Get
        Set(ByVal value As String)
            _stPathCreateReport = value
        End Set
    End Property

    Private _allowCheckout As Boolean
    ''' <summary>
    ''' Permet de savoir si on est authorisé à checkout les fichiers si nécessaires
    ''' </summary>
    Public Property allowCheckout As Boolean
        Get
            Return _allowCheckout
        End Get
        Set(value As Boolean)
            _allowCheckout = value
        End Set

    End Property


    Private _GetLocalVersion As Boolean

    ''' <summary>
    ''' Copied into each ClConvertSW when it is built, so changing it later does not affect a
    ''' converter that already exists.
    ''' </summary>
    Public Property GetLocalVersion As Boolean
        Get
            Return _GetLocalVersion
        End Get
        Set(value As Boolean)
            _GetLocalVersion = value
        End Set
    End Property
    Private _UserToLaunchTaskID As Integer

    ''' <summary>
    ''' The user added as a notification recipient, and whose mail address is looked up, when the
    ''' NotifyUser options are on.
    ''' </summary>
    Public Property UserToLaunchTaskID As Integer
        Get
            Return _UserToLaunchTaskID
        End Get
        Set(value As Integer)
            _UserToLaunchTaskID = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Load options
    ''' </summary>
    Public WriteOnly Property SetOptions() As String
        Set(value As String)
            ' A null or empty value keeps the current configuration; any other value builds a new
            ' manager, which discards any changes Convert made to the previous one.
            If Not String.IsNullOrEmpty(value) Then
                sOptionsDocP = value

                TaskConfigMngDocPublication = New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)()
                TaskConfigMngDocPublication.LoadConfigurationFromConfigString(value)
                ' -1 means no sheet mode was given, so it is derived from SeparateSheet: True
                ' gives 1 and False gives 2. Any other value is kept as loaded.
                If TaskConfigMngDocPublication.Configuration.PDF_MultipleSheets = -1 Then
                    If TaskConfigMngDocPublication.Configuration.SeparateSheet = True Then
                        TaskConfigMngDocPublication.Configuration.PDF_MultipleSheets = 1
                    Else
                        TaskConfigMngDocPublication.Configuration.PDF_MultipleSheets = 2
                    End If
                End If

            End If

        End Set
    End Property
    Private Direct32B As Boolean


    ''' <summary>
    ''' Return an non modifiable instance of options
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property getOptions() As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
        Get
            Return TaskConfigMngDocPublication

        End Get
    End Property

    ''' <summary>
    ''' Converts a single file and returns ConverteFile's result. Without stSetting, the format,
    ''' directory and base name come from stFullPathExport; for example, C:\Out\A100.pdf gives
    ''' StListExportSW "PDF", PDFDirectory "C:\Out" and PDFFileName "A100". With stSetting,
    ''' SetOptions replaces the whole configuration instead.
    ''' </summary>
    Public Function Convert(ByVal mFilesAndParents As ePDMFile, ByVal stFullPathExport As String, Optional ByVal stSetting As String = "") As Boolean
        ' This report only collects ConverteFile's entries in its two groups; Convert never calls
        ' CreateReport on it.
        Dim rmrMyReport As New myPDMStandard2013.myPDMReport.MyReport("FARO2014", "DocPublication", Nothing, "", myPDMStandard.iLanguage)
        rmrMyReport.blIsTask = True

        'Create the groups
        Dim rrgBilan As myPDMStandard2013.myPDMReport.MyReportGroup = rmrMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg003", "", "", "", "", "", ""))
        ' If AddGroup returns Nothing, AddGroup is called a second time with the same title.
        If rrgBilan Is Nothing Then rrgBilan = rmrMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg003", "", "", "", "", "", ""))

        Dim rrgFilesDocPDF As myPDMStandard2013.myPDMReport.MyReportGroup = rmrMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg004", "", "", "", "", "", ""))
        If rrgFilesDocPDF Is Nothing Then rrgFilesDocPDF = rmrMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg004", "", "", "", "", "", ""))


        If String.IsNullOrEmpty(stSetting) Then
            TaskConfigMngDocPublication.Configuration.StListExportSW = System.IO.Path.GetExtension(stFullPathExport).ToUpper.Replace(".", "")
            TaskConfigMngDocPublication.Configuration.PDFDirectory = System.IO.Path.GetDirectoryName(stFullPathExport)
            TaskConfigMngDocPublication.Configuration.PDFFileName = System.IO.Path.GetFileNameWithoutExtension(stFullPathExport)
            ' Clears the secondary folder and the export path list so values from an earlier
            ' configuration are not reused. Since lstExportPath has just been set to Nothing, the
            ' check below always rebuilds it from ConvertOptionToSettingsExportPath.
            TaskConfigMngDocPublication.Configuration.SecondaryPDFDirectory = ""
            TaskConfigMngDocPublication.Configuration.lstExportPath = Nothing
            If TaskConfigMngDocPublication.Configuration.lstExportPath Is Nothing Then
                TaskConfigMngDocPublication.Configuration.lstExportPath = TaskConfigMngDocPublication.Configuration.ConvertOptionToSettingsExportPath
            End If
        Else
            SetOptions = stSetting
        End If



        ' Within Convert the folder is created once and reused by later calls on the same object.
        If stFolderTempDocPub Is Nothing Then
            stFolderTempDocPub = System.IO.Path.Combine(System.IO.Path.GetTempPath, "DocPublication" & System.DateTime.Now.Ticks.ToString)
            myPDMStandard.mcPdm.CheckAndCreateFolder(stFolderTempDocPub, _riedmOnCmdVault)
        End If

        ' The match ignores case and only checks that the extension contains "sld" (for example
        ' .SLDDRW or .sldprt). For other files oConvertSW is passed on as it stands, which is
        ' Nothing if no SolidWorks file has come through yet.
        If IO.Path.GetExtension(mFilesAndParents.File.Name).ToLower.Contains("sld") Then
            If oConvertSW Is Nothing Then
                oConvertSW = New ClConvertSW(myPDMStandard, TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks.clone, _riedmOnCmdVault, myCADSolidWorksResponding, TaskConfigMngDocPublication.Configuration.SWOptions, rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed)
                ' Only the single-file path sets DocBundle; DoWork does not set it on its
                ' converters.
                oConvertSW.DocBundle = True
                oConvertSW.GetLocalVersion = GetLocalVersion
            End If
            ' Applies only when no setting string was given, so a configuration passed through
            ' stSetting keeps its own sheet mode.
            If ClassSettings AndAlso String.IsNullOrEmpty(stSetting) = True Then
                TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks.PDF_MultipleSheets = 2
            End If
        End If


        Dim stWarning As String = ""
        Return ConverteFile(mFilesAndParents, oConvertSW, oConverteDRW, rrgBilan, rrgFilesDocPDF, stWarning)
    End Function

    ''' <summary>
    ''' Deletes the temporary folder, releases the SolidWorks and DraftSight converters, and quits
    ''' Word without saving. It then deletes from the vault each file recorded in odic.
    ''' </summary>
    Public Function Dispose() As Boolean
        If Not stFolderTempDocPub Is Nothing Then myPDMStandard.mcIO.DeleteFolder(stFolderTempDocPub)

        If Not Me.oConvertSW Is Nothing Then oConvertSW.Release(False)
        If Not Me.oDraftSightConvert Is Nothing Then
            oDraftSightConvert.dispose()
        End If

        If Not _WordApplication Is Nothing Then
            _WordApplication.Quit(SaveChanges:=False)
            _WordApplication = Nothing
        End If


        If Not Me.odic Is Nothing Then
            Try
                For Each g As KeyValuePair(Of String, EPDM.Interop.epdm.IEdmFile5) In odic
                    Try
                        ' Each key is a full path: its directory locates the vault folder and the
                        ' value's ID selects the file. A failure on one file is ignored so the
                        ' remaining deletions still run.
                        _riedmOnCmdVault.GetFolderFromPath(System.IO.Path.GetDirectoryName(g.Key)).DeleteFile(0, g.Value.ID, True)

                    Catch ex As Exception

                    End Try

                Next
            Catch ex As Exception

            End Try
        End If


    End Function

    ''' <summary>
    ''' Converts every file in the list and returns True only when no file failed and the task was
    ''' not cancelled. Unless TaskAction is set, it also handles notifications, workflow state
    ''' changes and the HTML report.
    ''' </summary>
    Public Function DoWork(ByVal v_gliedmFilesAndParents As List(Of ePDMFile), ByRef stReport As String, riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, ByVal rtcmTaskConfigMng As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)) As Boolean

        ' These locals hide the fields of the same names, so converters built here are released in
        ' Finally and do not outlive the call. oConvertSW stays Nothing when blGenerateSW is
        ' False.
        Dim oConvertSW As ClConvertSW
        Dim oConverteDRW As clConverteDRW
        Dim PCPerform As Process = Nothing
        Dim gFaiList As New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)
        Dim gSucessList As New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)

        ' Rebuilds the export path list only when the loaded configuration has none.
        If TaskConfigMngDocPublication.Configuration.lstExportPath Is Nothing Then
            TaskConfigMngDocPublication.Configuration.lstExportPath = TaskConfigMngDocPublication.Configuration.ConvertOptionToSettingsExportPath
        End If

        ' A new temporary folder for every call; Finally deletes it.
        stFolderTempDocPub = System.IO.Path.Combine(System.IO.Path.GetTempPath, "DocPublication" & System.DateTime.Now.Ticks.ToString)
        myPDMStandard.mcPdm.CheckAndCreateFolder(stFolderTempDocPub, _riedmOnCmdVault)

        Try

            If TaskConfigMngDocPublication.Configuration.blGenerateSW = True Then
                oConvertSW = New ClConvertSW(myPDMStandard, TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks.clone, _riedmOnCmdVault, myCADSolidWorksResponding, TaskConfigMngDocPublication.Configuration.SWOptions, rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed)
                oConvertSW.riedmtiTaskInstance = riedmtiTaskInstance

                oConvertSW.GetLocalVersion = GetLocalVersion
                ' Fetches all files and their dependencies with GetVersion before any conversion
                ' starts. A failure here is logged and does not stop the conversions.
                If TaskConfigMngDocPublication.Configuration.GetRefVersion Then
                    Try
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg001", "", "", "", "", "", ""), False, Nothing)
                        Dim ldependFile As New List(Of ePDMFile)
                        ldependFile = myPDMStandard.mcPdm.AddDependenciesToList(v_gliedmFilesAndParents, _riedmOnCmdVault, False)
                        myPDMStandard.mcPdm.GetVersion(ldependFile, _riedmOnCmdVault)
                    Catch ex As Exception
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg002", "", "", "", "", "", ""), False, Nothing)
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    End Try
                End If

            End If
            ' Report file name made of the machine name and a timestamp that uses dots instead of
            ' colons, since colons are not allowed in Windows file names.
            Dim stNameHTMLFile As String = My.Computer.Name & " - DocPublication " & Format(Now, "yyyy-MM-dd HH.mm.ss") & ".html"
            Dim rmrMyReport As New myPDMStandard2013.myPDMReport.MyReport("FARO2014", "DocPublication", Nothing, "", myPDMStandard.iLanguage)
            rmrMyReport.blIsTask = True
            'Create the groups
            Dim rrgBilan As myPDMStandard2013.myPDMReport.MyReportGroup = rmrMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg003", "", "", "", "", "", ""))
            Dim rrgFilesDocPDF As myPDMStandard2013.myPDMReport.MyReportGroup = rmrMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg004", "", "", "", "", "", ""))
            ' Start time used for the duration entry in the report.
            Dim iTimer As Date = Date.Now

            Try
                If Not PCPerform Is Nothing Then
                    Me.PCPerform = New PerformanceCounter
                    Me.PCPerform.CategoryName = "Process"
                    Me.PCPerform.CounterName = "Working Set - Private"
                    Me.PCPerform.InstanceName = PCPerform.ProcessName
                    Me.PCPerform.MachineName = PCPerform.MachineName
                End If
            Catch ex As Exception

            End Try

            'BEGIN
            Dim blres As Boolean

            For i As Integer = 0 To v_gliedmFilesAndParents.Count - 1
                ' When TaskAction is set, a file already marked Doing is logged and skipped; it
                ' does not count as a failure.
                If TaskAction AndAlso v_gliedmFilesAndParents(i).Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.Doing Then
                    'il traite
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg027-1", "", "", "", "", "", ""), False, Nothing)
                    Continue For
                End If

                ' Cancellation is checked before each file. A pending cancel sets blres, so DoWork
                ' returns False, and leaves the remaining files unprocessed; the report below is
                ' still written.
                If riedmtiTaskInstance.GetStatus = EPDM.Interop.epdm.EdmTaskStatus.EdmTaskStat_CancelPending Then
                    blres = True
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg027", "", "", "", "", "", ""), False, Nothing)
                    Exit For
                End If

                Dim stWarning As String = ""
                ' A failure always sets blres, whatever TaskAction is. Only outside TaskAction
                ' does it also add a notification entry, when fail notification is on, and move
                ' the file to the failure state when workflows are enabled.
                If ConverteFile(v_gliedmFilesAndParents(i), oConvertSW, oConverteDRW, rrgBilan, rrgFilesDocPDF, stWarning) = False Then
                    If Not TaskAction Then
                        If rtcmTaskConfigMng.Configuration.PDMmessage_EnableFailNotification Then
                            gFaiList.Add(New myPDMStandard2013.PDMMessage.Services.FileAndParent With _
                   {
                    .EdmFileId = v_gliedmFilesAndParents(i).File.ID,
                    .EdmFolderId = v_gliedmFilesAndParents(i).ParentFolder.ID,
                    .TaskComment = stWarning,
                    .TaskResult = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020", "", "", "", "", "", "")})
                        End If
                        If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows Then
                            ' When Task_WorkFlowsGlobalResult is set, no state change is made for
                            ' each file here.
                            If Not rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult Then
                                myPDMStandard.mcPdm.ChangeState(
                                                rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesEchec,
                                                rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentEchec,
                                                v_gliedmFilesAndParents(i).File,
                                                v_gliedmFilesAndParents(i).ParentFolder
                                            )
                            End If
                        End If
                    End If
                    blres = True
                Else
                    ' Mirrors the failure branch: a success entry and the success state, under the
                    ' same conditions.
                    If Not TaskAction Then
                        If rtcmTaskConfigMng.Configuration.PDMmessage_EnableSuccessNotification Then
                            gSucessList.Add(New myPDMStandard2013.PDMMessage.Services.FileAndParent With _
                   {
                    .EdmFileId = v_gliedmFilesAndParents(i).File.ID,
                    .EdmFolderId = v_gliedmFilesAndParents(i).ParentFolder.ID,
                    .TaskComment = stWarning,
                    .TaskResult = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg034", "", "", "", "", "", "")})
                        End If
                        If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows Then
                            If Not rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult Then
                                myPDMStandard.mcPdm.ChangeState(
                                                rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesSucces,
                                                rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentSucces,
                                                v_gliedmFilesAndParents(i).File,
                                                v_gliedmFilesAndParents(i).ParentFolder
                                            )
                            End If
                        End If
                    End If
                End If

                ' After each file, FreesMemory is called with "SLDWORKS"; any error from it is
                ' ignored so the loop continues.
                Try
                    Dim mylist As New Generic.List(Of String)
                    mylist.Add("SLDWORKS")

                    myPDMStandard.mcStandard.FreesMemory(mylist)
                Catch

                End Try

            Next

#Region "Report et Notification"

            ' Notifications and the report are produced only when TaskAction is False.
            If Not TaskAction Then

                Try
                    ' The language is set before the notification services are created below.
                    PDMMessageCommon.Language = myPDMStandard.iLanguage
                    EditorCommon.Language = myPDMStandard.iLanguage
                    Dim bSend As Boolean
                    ' One notification is sent for the whole batch, and only if at least one file
                    ' failed. Without the NotifyUser option, the recipient list stays empty and
                    ' the mail stays Nothing.
                    If rtcmTaskConfigMng.Configuration.PDMmessage_EnableFailNotification AndAlso gFaiList.Count > 0 Then
                        Dim fail As New myPDMStandard2013.WinFormPDMMessageNotificationService(Me._riedmOnCmdVault)
                        Dim gUserid As New List(Of Integer)
                        Dim sMail As String = Nothing
                        If rtcmTaskConfigMng.Configuration.PDMmessage_NotifyUserFailNotification Then
                            gUserid.Add(Me.UserToLaunchTaskID)
                            sMail = myPDMStandard.mcPdm.GetMailByUserID((Me._riedmOnCmdVault), Me.UserToLaunchTaskID)
                        End If

                        fail.SendNotification(rtcmTaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid, gFaiList, myPDMStandard2013.PDMMessage.Services.SendMode.ePDM, True, sMail, gUserid, Nothing, Nothing)

                        bSend = True
                    End If


                    ' Same logic as the failure notification, using the success list and the
                    ' success message model.
                    If rtcmTaskConfigMng.Configuration.PDMmessage_EnableSuccessNotification AndAlso gSucessList.Count > 0 Then
                        Dim sucess As New myPDMStandard2013.WinFormPDMMessageNotificationService(Me._riedmOnCmdVault)
                        Dim gUserid1 As New List(Of Integer)
                        Dim sMail1 As String = Nothing
                        If rtcmTaskConfigMng.Configuration.PDMmessage_NotifyuserSuccessNotification Then
                            gUserid1.Add(Me.UserToLaunchTaskID)
                            sMail1 = myPDMStandard.mcPdm.GetMailByUserID((Me._riedmOnCmdVault), Me.UserToLaunchTaskID)
                        End If

                        sucess.SendNotification(rtcmTaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid, gSucessList, myPDMStandard2013.PDMMessage.Services.SendMode.ePDM, True, sMail1, gUserid1, Nothing, Nothing)
                        bSend = True
                    End If
                    ' The log string is written once when either notification was sent.
                    If bSend Then
                        If Not myPDMStandard2013.EditorCommon.Standard Is Nothing Then
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard2013.EditorCommon.Standard.GetLogString, False, Nothing)
                        End If
                    End If


                    'la durée

                    'Création des donnees generales
                    Dim t As TimeSpan = System.DateTime.Now - iTimer

                    ' Duration is shown as hh:mm:ss with two digits each, so 1 h 2 min 5 s gives
                    ' 01:02:05. TimeSpan.Hours runs from 0 to 23, so a 25-hour run shows 01.
                    Dim rrggGeneral As myPDMStandard2013.myPDMReport.MyReportGeneral = rmrMyReport.AddGroupGeneral
                    rrggGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg006", "", "", "", "", "", ""), t.Hours.ToString("d2") & ":" & t.Minutes.ToString("d2") & ":" & t.Seconds.ToString("d2"), "")

                    ' Total number of files received, including skipped and unreached ones,
                    ' followed by the item counts of the two report groups.
                    rrggGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg007", "", "", "", "", "", ""), v_gliedmFilesAndParents.Count.ToString, "")
                    rrggGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg008", "", "", "", "", "", ""), CStr(rrgBilan.GetItems.Count), "")
                    rrggGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg009", "", "", "", "", "", ""), CStr(rrgFilesDocPDF.GetItems.Count), "")
                    myPDMStandard.mcIO.CreateFolder(stPathReport)

                    Try
                        ' An empty report folder gives an empty path to CreateReport; an exception
                        ' while combining the paths also falls back to an empty path.
                        If stPathReport <> "" Then
                            stPathCreateReport = System.IO.Path.Combine(stPathReport, stNameHTMLFile)
                        Else
                            stPathCreateReport = ""
                        End If
                    Catch ex As Exception
                        stPathCreateReport = ""
                    End Try
                    rmrMyReport.CreateReport(stPathCreateReport, Nothing, stReport, Date.MinValue)

                Catch ex As Exception
                    ' Errors while reporting or notifying are logged and do not change the return
                    ' value.
                    myPDMStandard.myCAD_WriteInLog("Error on creating report and notification : " & ex.Message, False, Nothing)
                End Try
            End If

#End Region

            'END TASK
            ' blres records failure or cancellation, so the return value is its inverse.
            If blres Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            ' Any other exception ends the run with False; the Finally block below still releases
            ' everything.
            myPDMStandard.myCAD_WriteInLog("Erreur générique  : " & ex.Message, False, Nothing)
            Return False
        Finally
            ' Each release has its own Try so that one failure does not skip the rest. The
            ' DraftSight, AutoCAD and Word fields are reset so that later calls start new
            ' instances.
            Try
                If Not oConverteDRW Is Nothing Then
                    oConverteDRW.Release()
                End If
            Catch

            End Try

            Try
                If Not oConvertSW Is Nothing Then
                    oConvertSW.Release(False)
                End If
            Catch

            End Try

            Try

                If Not oDraftSightConvert Is Nothing Then
                    oDraftSightConvert.dispose()
                    oDraftSightConvert = Nothing
                End If
            Catch
            End Try
            Try
                If Not oAutoCADConvert Is Nothing Then
                    oAutoCADConvert.dispose()
                    oAutoCADConvert = Nothing
                End If
            Catch
            End Try
            Try
                If Not Me._WordApplication Is Nothing Then
                    Me._WordApplication.Quit(SaveChanges:=False)
                    Me._WordApplication = Nothing
                End If
            Catch

            End Try
            Try
                ' The temporary folder is deleted last, after every converter and Word have been
                ' released.
                myPDMStandard.mcIO.DeleteFolder(stFolderTempDocPub)
            Catch
            End Try

        End Try

    End Function

End Class

End Namespace
