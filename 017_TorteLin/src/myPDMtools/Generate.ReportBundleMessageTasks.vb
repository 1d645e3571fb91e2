' Runs three kinds of scheduled PDM task: a report export with an optional result notification, a
' document bundle, and a message notification. Each handler follows the same order. It builds a
' Standard helper in the configured language, loads translations, optionally opens a log and
' writes a header. It then checks registration through CheckRegistration and fails the task at
' once if that check does not pass, sends a usage stat, and only then does its own work. The log
' text is stored on the task instance under "myPDMtools-myLog", and Finally closes the Standard
' helper.
Imports System.Drawing
Imports System.Windows.Forms
Imports DynamicList.CopyCutPasteDropRename
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.myPDMscript

Namespace myPDMtools
Partial Public Class Generate
    Implements IEdmAddIn5

#Region "Task"
#Region "PDMReportTask"

    ''' <summary>
    ''' Loads the shared report settings from the general options and the report definition from the
    ''' task options, then analyses. It exports to Excel or CSV, collecting the output paths in
    ''' lstFile. Each output file then becomes a mail attachment and, when found in the vault, a
    ''' FileAndParent entry for the success or failure notification. The function returns the export
    ''' result. _riedmOnCmdVault and v_ppoData are not read.
    ''' </summary>
    Private Function processTaskPDMReport(ByVal _riedmOnCmdVault As EPDM.Interop.epdm.EdmVault5, ByVal v_ppoData As System.Array, ByVal rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal Options_General As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, ByVal userToLaunchTaskID As Integer) As Boolean
        ' retValue is never reassigned, so it stays True.
        Dim retValue As Boolean = True

        ' This line and the logging setup below run before the outer Try, so an exception here
        ' reaches the caller without the failure status or the Finally cleanup.
        Dim swStandard As New myPDMStandard2013.Standard("FARO2014", Options_General.Configuration.General_Language, "PDMReport 2025")
        swStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
        If Options_General.Configuration.General_CreateLog Then
            swStandard.oLogFile = swStandard.CreateLogFile("PDMReport-Task", Options_General.Configuration.General_Pathlog, Options_General.Configuration.General_DayLogKeep)
        End If

        Try
            ' reportSelector.TaskReport holds the task's own report configuration. reportSelector
            ' also supplies the predicate that picks the selected model.
            Dim reportSelector As New TaskReportModelSelector
            swStandard.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603, False, Nothing)
            swStandard.myCAD_WriteInLog("----------------------------------------------", False, Nothing)

            ' The export methods fill lstFile with the paths of the files they produce; every path
            ' is attached to the notification later.
            Dim lstFile As New List(Of String)

            'Lancement du Rep 
            Dim lResult As Boolean = True

            'Vérification de l'enregistrement
            If Not CheckRegistration(_riedmGlobalVault, False, swStandard) Then
                ' The log is stored before the status, so the failed task keeps whatever
                ' CheckRegistration wrote. The Finally still closes swStandard after this Return.
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", swStandard.GetLogString)
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_Failed, -1, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"), Nothing, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
                Return False
            End If
            swStandard.mcmyCAD.SendStat(_riedmGlobalVault, "PDMReport", "myPDMtools")


            ' The general options supply the preview list, the model list and the CSV settings.
            ' The task options below supply TaskPDMReport, which holds the output path, file name
            ' and export type.
            Dim rtcmGeneralConfigMng As New myPDMStandard2013.PDMReport.PDMReportConfigurationManagement(Of myPDMStandard2013.PDMReport.PDMReportConfigData)
            rtcmGeneralConfigMng.LoadConfigurationFromConfigString(Options_General.Configuration.PDMReport_Options)


            reportSelector.TaskReport = New myPDMStandard2013.PDMReport.PDMReportConfigurationManagement(Of myPDMStandard2013.PDMReport.PDMReportConfigData)
            reportSelector.TaskReport.LoadConfigurationFromConfigString(rtcmTaskConfigMng.Configuration.PDMReport_Options)

            Try
                ' The processor is built from the task configuration. Its preview list is then
                ' replaced with the general one before Analyse runs, so the preview settings
                ' always come from the general options.
                Dim ProcessReport As New PDMReport.ProcessPDMReport(0, _riedmGlobalVault, swStandard, Options_General, reportSelector.TaskReport, Nothing, reportSelector.TaskReport.Configuration.TaskPDMReport, Nothing)
                ProcessReport.PDMReport_rcmConfigManagement.Configuration.PDMReport_lstPreview = rtcmGeneralConfigMng.Configuration.PDMReport_lstPreview

                ProcessReport.Analyse()

                ' An empty path and an empty file name are checked separately, so both messages
                ' are logged when both are missing.
                If reportSelector.TaskReport.Configuration.TaskPDMReport.sPath = String.Empty Then
                    swStandard.myCAD_WriteInLog(vbCrLf & swStandard.mcmyCAD.Traduction2("PDMReport.msg197") & vbCrLf & swStandard.mcmyCAD.Traduction2("PDMReport.msg199") & vbCrLf, False, Nothing)
                    lResult = False
                End If
                If reportSelector.TaskReport.Configuration.TaskPDMReport.sFileName = String.Empty Then
                    swStandard.myCAD_WriteInLog(vbCrLf & swStandard.mcmyCAD.Traduction2("PDMReport.msg198") & vbCrLf & swStandard.mcmyCAD.Traduction2("PDMReport.msg199") & vbCrLf, False, Nothing)
                    lResult = False
                End If

                ' A type other than ModelRep or CSV matches no case, so nothing is exported and
                ' lstFile stays empty.
                Select Case reportSelector.TaskReport.Configuration.TaskPDMReport.sType
                    Case myPDMStandard2013.PDMReport.enType.ModelRep
                        Dim PDMReportModel As myPDMStandard2013.PDMReport.PDMReportConfigData.clPDMReportModels = Nothing
                        ' List.Find returns the first model accepted by SelectModelDefault, or
                        ' Nothing. In that case the model named exactly "[Default]" is looked up
                        ' instead.
                        PDMReportModel = rtcmGeneralConfigMng.Configuration.PDMReport_lstModel.Find(AddressOf reportSelector.SelectModelDefault)
                        If PDMReportModel Is Nothing Then 'Si pas de modèle sélectionné on prend le [DEFAULT]
                            PDMReportModel = rtcmGeneralConfigMng.Configuration.PDMReport_lstModel.Find(Function(m1) m1.ModelName = "[Default]")
                        End If
                        ' ModelOneFilePerQuery selects the per-query Excel export; otherwise the
                        ' single export is used. Both receive the same task definition, model and
                        ' lstFile.
                        If PDMReportModel.ModelOneFilePerQuery Then
                            lResult = ProcessReport.ExportExcelfromClassResultTask_PerFiles(reportSelector.TaskReport.Configuration.TaskPDMReport, PDMReportModel, lstFile)
                        Else
                            lResult = ProcessReport.ExportExcelfromClassResultTask(reportSelector.TaskReport.Configuration.TaskPDMReport, PDMReportModel, lstFile)

                        End If
                    Case myPDMStandard2013.PDMReport.enType.CSV
                        ' The CSV separator and the exported columns come from the general
                        ' options, not from the task.
                        lResult = ProcessReport.ExportCSVfromClassResultTask(reportSelector.TaskReport.Configuration.TaskPDMReport, rtcmGeneralConfigMng.Configuration.PDMReport_SeparatorCSV, rtcmGeneralConfigMng.Configuration.PDMReport_ExportColCSV, lstFile)
                End Select
                ProcessReport = Nothing
                swStandard.myCAD_WriteInLog(vbCrLf & swStandard.mcmyCAD.Traduction2("myPDMtools.msg034") & vbCrLf, False, Nothing)


                ' The two lists are filled in the same loop. Every path in lstFile becomes an
                ' attachment, but only paths the vault resolves become FileAndParent entries.
                Dim attachmentList As List(Of System.Net.Mail.Attachment) = New List(Of System.Net.Mail.Attachment)
                Dim fileAndIdentity As List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent) = New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)

                If lstFile IsNot Nothing Then


                    For Each myFile In lstFile

                        Dim eFile As EPDM.Interop.epdm.IEdmFile5
                        Dim fold As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                        ' A path the vault does not resolve gives Nothing. That file is still
                        ' logged and attached, but no FileAndParent entry is made for it. The
                        ' folder output is not used.
                        eFile = _riedmGlobalVault.GetFileFromPath(myFile, fold)
                        If Not eFile Is Nothing Then
                            Dim firstFolderPos = eFile.GetFirstFolderPosition()
                            ' The parent folder recorded is the first one in the file's folder
                            ' enumeration, so a file shared in several folders records only that
                            ' one.
                            Dim leFolder = eFile.GetNextFolder(firstFolderPos)

                            ' The "OK" or "KO" tag comes from the overall export result, not from
                            ' each file, so all entries in one run carry the same tag.
                            If lResult Then
                                fileAndIdentity.Add(New myPDMStandard2013.PDMMessage.Services.FileAndParent() With {
                                    .EdmFileId = eFile.ID,
                                    .EdmFolderId = leFolder.ID,
                                    .TaskComment = String.Empty,
                                    .TaskResult = "OK"
                                    })


                            Else


                                fileAndIdentity.Add(New myPDMStandard2013.PDMMessage.Services.FileAndParent() With {
                                    .EdmFileId = eFile.ID,
                                    .EdmFolderId = leFolder.ID,
                                    .TaskComment = String.Empty,
                                    .TaskResult = "KO"
                                    })

                            End If

                        End If

                        swStandard.myCAD_WriteInLog(myFile, False, Nothing)
                        ' Each Attachment opens its file from disk. The list is disposed after the
                        ' notifications so those files are released.
                        Dim oAttachment As New System.Net.Mail.Attachment(myFile)
                        attachmentList.Add(oAttachment)

                    Next
                End If

                ' No task status is set on this branch; a notification goes out only when success
                ' notifications are enabled.
                If lResult Then

                    If lResult = retValue AndAlso rtcmTaskConfigMng.Configuration.PDMmessage_EnableSuccessNotification Then
                        Dim modelGuid As Guid = rtcmTaskConfigMng.Configuration.PDMmessage_SuccessMsgModelGuid
                        Dim notificationService As myPDMStandard2013.WinFormPDMMessageNotificationService = New myPDMStandard2013.WinFormPDMMessageNotificationService(_riedmGlobalVault)
                        Dim ids As List(Of Integer) = New List(Of Integer)
                        Dim mail As String = Nothing

                        ' When the launching user is not to be notified, ids stays empty and mail
                        ' stays Nothing, so that user is not added as a recipient.
                        If rtcmTaskConfigMng.Configuration.PDMmessage_NotifyuserSuccessNotification Then
                            ids.Add(userToLaunchTaskID)
                            mail = swStandard.mcPdm.GetMailByUserID(_riedmGlobalVault, userToLaunchTaskID)
                        End If

                        ' The send mode is fixed to background here, whatever the preview setting
                        ' used by processTaskPDMmessage.
                        notificationService.SendNotification(modelGuid,
                                         fileAndIdentity,
                                         myPDMStandard2013.PDMMessage.Services.SendMode.OpenEmailClientInBackground,
                                         True,
                                         mail,
                                         ids,
                                         Nothing,
                                         attachmentList
                                         )
                    End If



                Else

                    ' The failed status is set before the notification is attempted, so it is
                    ' recorded even if sending throws. The catch below then sets it again with
                    ' message msg006.
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_Failed, -1, "", Nothing, "")

                    If rtcmTaskConfigMng.Configuration.PDMmessage_EnableFailNotification Then
                        Dim modelGuid As Guid = rtcmTaskConfigMng.Configuration.PDMmessage_FailMsgModelGuid
                        Dim notificationService As myPDMStandard2013.WinFormPDMMessageNotificationService = New myPDMStandard2013.WinFormPDMMessageNotificationService(_riedmGlobalVault)
                        Dim ids As List(Of Integer) = New List(Of Integer)
                        Dim mail As String = Nothing

                        If rtcmTaskConfigMng.Configuration.PDMmessage_NotifyUserFailNotification Then
                            ids.Add(userToLaunchTaskID)
                            mail = swStandard.mcPdm.GetMailByUserID(_riedmGlobalVault, userToLaunchTaskID)
                        End If

                        notificationService.SendNotification(modelGuid,
                                         fileAndIdentity,
                                         myPDMStandard2013.PDMMessage.Services.SendMode.OpenEmailClientInBackground,
                                         True,
                                         mail,
                                         ids,
                                         Nothing,
                                         attachmentList
                                         )
                    End If

                End If
                ' Disposal runs after either notification branch. It sits inside the inner Try, so
                ' it runs only on the normal path.
                For Each oAttach As System.Net.Mail.Attachment In attachmentList
                    oAttach.Dispose()
                Next
            Catch ex As Exception
                swStandard.myCAD_WriteInLog("Erreur dans processTaskPDMReport", False, Nothing)
                ' An error here is logged and the task is marked failed. The log is still
                ' stored on the task below.
                swStandard.myCAD_WriteErrInLog(ex, Err)
                lResult = False
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_Failed, -1, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"), Nothing, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
            End Try

            ' This runs after the inner Try whether it succeeded or was caught, so the task always
            ' receives the log once analysis has started.
            riedmtiTaskInstance.SetValEx("myPDMtools-myLog", swStandard.GetLogString)
            Return lResult

        Catch ex As Exception
            ' This catch handles failures outside the inner Try, such as loading configuration. No
            ' Return runs after it, so the function yields False, the default Boolean.
            swStandard.myCAD_WriteInLog("Erreur dans processTaskPDMReport", False, Nothing)
            swStandard.myCAD_WriteErrInLog(ex, Err)
            riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_Failed, -1, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"), Nothing, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
        Finally
            ' This runs on every exit from the Try, including the early Return after a
            ' registration failure.
            If swStandard IsNot Nothing Then
                swStandard.Close()
                swStandard = Nothing
            End If
        End Try

    End Function
#End Region


#Region "DocBunlde"
    ''' <summary>
    ''' Does the registration and stat steps, then hands the whole job to the DocBundleEventHandler
    ''' returned by INSTANCE. That call receives the command vault, command data, task instance and
    ''' launching user. Optional status notifications run before and after the handoff. oCmd is not
    ''' read.
    ''' </summary>
    Private Function processTaskDocBundle(ByVal _riedmOnCmdVault As EPDM.Interop.epdm.EdmVault5, ByVal v_ppoData As System.Array, ByVal rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal Options_General As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, ByVal UserToLaunchTaskID As Integer, ByVal oCmd As EdmCmd) As Boolean
        ' Only the Standard construction runs before the Try; here translation loading and log
        ' creation are inside it.
        Dim swStandard As New myPDMStandard2013.Standard("FARO2014", Options_General.Configuration.General_Language, "DocBundle 2025")
        Try
            swStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            If Options_General.Configuration.General_CreateLog Then
                swStandard.oLogFile = swStandard.CreateLogFile("DocBundle-Task", Options_General.Configuration.General_Pathlog, Options_General.Configuration.General_DayLogKeep)
            End If


            swStandard.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603, False, Nothing)
            swStandard.myCAD_WriteInLog("----------------------------------------------", False, Nothing)

            'Vérification de l'enregistrement
            If Not CheckRegistration(_riedmGlobalVault, False, swStandard) Then
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", swStandard.GetLogString)
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_Failed, -1, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"), Nothing, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
                Return False
            End If

            ' The stat is sent through _riedmOnCmdVault here, while the other two handlers use
            ' _riedmGlobalVault.
            swStandard.mcmyCAD.SendStat(_riedmOnCmdVault, "DocBundle", "myPDMtools")


            ' The start message msg001-1 and the end message msg001-2 are shown only when
            ' General_DisableNotify is False, so both appear or neither does.
            If Options_General.Configuration.General_DisableNotify = False Then NotifyStatus("DocBundle", swStandard.mcmyCAD.Traduction2("myPDMtools.msg001-1"))
            ' INSTANCE receives this Standard, both option sets and this Generate object.
            Dim docBundle As DocBundleEventHandler = DocBundleEventHandler.INSTANCE(swStandard, Options_General, rtcmTaskConfigMng, Me)

            docBundle.OnTaskRun(_riedmOnCmdVault, v_ppoData, riedmtiTaskInstance, UserToLaunchTaskID)
            If Options_General.Configuration.General_DisableNotify = False Then NotifyStatus("DocBundle", swStandard.mcmyCAD.Traduction2("myPDMtools.msg001-2"))
            ' The log is stored on the task only when OnTaskRun returns normally; if it throws,
            ' the catch writes only to swStandard's log.
            riedmtiTaskInstance.SetValEx("myPDMtools-myLog", swStandard.GetLogString)

        Catch ex As Exception
            swStandard.myCAD_WriteInLog("Erreur dans processTaskDocBundle", False, Nothing)
            swStandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            If swStandard IsNot Nothing Then
                swStandard.Close()
                swStandard = Nothing
            End If
        End Try

    End Function
#End Region


#Region "PDMMessage"




    ''' <summary>
    ''' Turns each item of the command data into a FileAndParent entry and sends one notification
    ''' built from the configured message model. blExplorer is not read.
    ''' </summary>
    Private Function processTaskPDMmessage(ByVal _riedmOnCmdVault As EdmVault5, ByVal v_ppoData As System.Array, ByVal rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal Options_General As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, Optional blExplorer As Boolean = False) As Boolean
        Dim swStandard As New myPDMStandard2013.Standard("FARO2014", Options_General.Configuration.General_Language, "PDMMessage 2025")
        Try
            swStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

            ' These are shared static settings, so they persist across calls. CreateLogFile is
            ' rewritten on every run, but the product name, path and retention are rewritten only
            ' when logging is on.
            myPDMStandard2013.PDMMessageCommon.CreateLogFile = Options_General.Configuration.General_CreateLog
            myPDMStandard2013.EditorCommon.CreateLogFile = Options_General.Configuration.General_CreateLog
            If Options_General.Configuration.General_CreateLog Then
                myPDMStandard2013.PDMMessageCommon.Standard = Nothing
                myPDMStandard2013.PDMMessageCommon.PRODUCT_NAME = "PDMMessage-Task"
                myPDMStandard2013.PDMMessageCommon.LogPath = Options_General.Configuration.General_Pathlog
                myPDMStandard2013.PDMMessageCommon.NumDay = Options_General.Configuration.General_DayLogKeep
                myPDMStandard2013.EditorCommon.Standard = Nothing
                myPDMStandard2013.EditorCommon.PRODUCT_NAME = "PDMMessage-Task"
                myPDMStandard2013.EditorCommon.LogPath = Options_General.Configuration.General_Pathlog
                myPDMStandard2013.EditorCommon.NumDay = Options_General.Configuration.General_DayLogKeep
            End If

            swStandard.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603, False, Nothing)
            swStandard.myCAD_WriteInLog("----------------------------------------------", False, Nothing)

            'Vérification de l'enregistrement
            If Not CheckRegistration(_riedmGlobalVault, False, swStandard) Then
                riedmtiTaskInstance.SetValEx("myPDMtools-myLog", swStandard.GetLogString)
                riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_Failed, -1, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"), Nothing, swStandard.mcmyCAD.Traduction2("myPDMtools.msg006"))
                Return False
            End If
            swStandard.mcmyCAD.SendStat(_riedmGlobalVault, "PDMmessage", "myPDMtools")


            ' A Guid compared with Nothing is compared with Guid.Empty. With no model configured,
            ' nothing is sent, but the log is still stored below.
            If rtcmTaskConfigMng.Configuration.PDMmessage_MsgModelGuid <> Nothing Then

                Dim lstFiles As List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent) = New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)()

                ' mlObjectID1 holds the file ID and mlObjectID2 the folder ID. A zero file ID
                ' stands for a folder item, so a command on folder 12 yields EdmFileId 0 and
                ' EdmFolderId 12.
                For Each cdm As EPDM.Interop.epdm.EdmCmdData In v_ppoData
                    If cdm.mlObjectID1 = 0 Then
                        lstFiles.Add(New myPDMStandard2013.PDMMessage.Services.FileAndParent() With {.EdmFileId = 0, .EdmFolderId = cdm.mlObjectID2})
                    Else
                        lstFiles.Add(New myPDMStandard2013.PDMMessage.Services.FileAndParent() With {.EdmFileId = cdm.mlObjectID1, .EdmFolderId = cdm.mlObjectID2})
                    End If
                Next


                Try
                    Dim notificationService As myPDMStandard2013.WinFormPDMMessageNotificationService = New myPDMStandard2013.WinFormPDMMessageNotificationService(_riedmGlobalVault)
                    ' ShowEmailPreview chooses between the foreground and background email client
                    ' modes. No extra address, user IDs or attachments are passed here.
                    notificationService.SendNotification(rtcmTaskConfigMng.Configuration.PDMmessage_MsgModelGuid,
                                         lstFiles,
                                         If(rtcmTaskConfigMng.Configuration.PDMmessage_ShowEmailPreview, myPDMStandard2013.PDMMessage.Services.SendMode.OpenEmailClientInForeground, myPDMStandard2013.PDMMessage.Services.SendMode.OpenEmailClientInBackground),
                                         True,
                                         String.Empty,
                                         Nothing,
                                         Nothing,
                                         Nothing
                                         )
                Catch ex As Exception

                    ' The log stored here is taken from PDMMessageCommon.Standard, not from
                    ' swStandard, so swStandard's header lines are not part of it.
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandard2013.PDMMessageCommon.Standard.GetLogString)
                    Return False

                End Try


            End If

            riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandard2013.PDMMessageCommon.Standard.GetLogString)

        Catch ex As Exception
            ' Failures outside the send, such as the registration check throwing, are logged only
            ' to swStandard and return False; nothing is stored on the task.
            swStandard.myCAD_WriteInLog("Erreur dans processTaskPDMmessage", False, Nothing)
            swStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        Finally
            ' This closes swStandard on every exit, including the early Return after a
            ' registration failure and the Return inside the send catch.
            If swStandard IsNot Nothing Then
                swStandard.Close()
                swStandard = Nothing
            End If
        End Try
    End Function
#End Region

#End Region


End Class
End Namespace
