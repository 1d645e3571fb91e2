' Turns a batch of vault files into published output and produces an HTML task report describing
' the run. The constructor stores the vault, command, standard helper, report folder and both
' option sets, and it loads the DocPrint configuration from a string. DoWork then calls PrintFile
' once per file, sharing one ClPrintSW instance and three report groups across the whole batch.
' From each result, DoWork adds entries to the success or failure notification lists and can
' change the file's workflow state. After the loop it sends the notifications, adds timing and
' count statistics to the report, and writes the report.
Imports System.Xml, System.IO
Imports System.Collections.Generic
Imports EPDM.Interop.epdm

Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.PDMMessage.Services
Imports System.Net.Mail
Imports myPDMStandard2013.PDMMessage
Imports myPDMStandard2013

''' <summary> Classe générique permettant la publication de document de différents formats en PDF </summary>
Public Class PrintDoc

#Region "classe et boutons"

    ''' <summary>
    ''' Vault user ID of the person who launched the task; DoWork uses it as the notification
    ''' recipient only when the matching notify-user option is enabled, and it defaults to 0 if
    ''' never set.
    ''' </summary>
    Private _UserToLaunchTaskID As Integer

    Public Property UserToLaunchTaskID() As Integer
        Get
            Return _UserToLaunchTaskID
        End Get
        Set(ByVal Value As Integer)
            _UserToLaunchTaskID = Value
        End Set
    End Property

#End Region

#Region "Classes locales"
    Private Const _vsbDEBUG As Boolean = False
    ''' <summary>
    ''' The vault, the command manager and the command are all set by the constructor; the command's
    ''' mlParentWnd is passed as the parent window to every GetFileCopy call in PrintFile.
    ''' </summary>
    Private _riedmOnCmdVault As IEdmVault11
    Private _riedmCmdMgr As EPDM.Interop.epdm.IEdmCmdMgr5
    Private _redmCmd As EdmCmd

    ' Classe
    Private _rssLastErrorMessage As String

    ''' <summary>
    ''' Holds a temporary output path and a final output path, both fixed at construction; nothing
    ''' can change them afterwards because the class exposes only read-only properties.
    ''' </summary>
    Class GeneratedFile
        Public Sub New(ByVal v_stmpFinalPdfPath As String, ByVal v_sFinalPdfFullPath As String)
            _stmpFinalPdfPath = v_stmpFinalPdfPath
            _sFinalPdfFullPath = v_sFinalPdfFullPath
        End Sub

        Private _stmpFinalPdfPath As String
        Private _sFinalPdfFullPath As String

        Public ReadOnly Property TempPdfPath() As String
            Get
                Return _stmpFinalPdfPath
            End Get
        End Property

        Public ReadOnly Property FinalPdfFullPath() As String
            Get
                Return _sFinalPdfFullPath
            End Get
        End Property
    End Class

    ''' <summary> Classe Standard </summary>
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary> Classe Standard SolidWorks </summary>
    Private myPDMSW As myPDMSWManager.myPDMSolidWorks.SolidWorks
    ''' <summary>
    ''' General options, from which ClPrintSW gets the SolidWorks version, and task options, which
    ''' control notifications and workflow transitions; both come from the constructor, so DoWork
    ''' depends on construction having succeeded.
    ''' </summary>
    Private rtcmmyPDMtoolsOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    Private rtcmTask As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

    ''' <summary> Chemin du dossier des rapports </summary>
    Private stPathReport As String
    ''' <summary>
    ''' Private working set counter for the current process, created in DoWork and read by
    ''' GetMemoryValue to stamp each report item.
    ''' </summary>
    Private PCPerform As Diagnostics.PerformanceCounter

    Private stFolderTempDocPub As String

    Private myCADSolidWorksResponding As myPDMSWManager.myPDMSolidWorks.SolidWorksResponding
#End Region

    ''' <summary>
    ''' DocPrint settings (SolidWorks generation switch, reference-version fetching, SolidWorks
    ''' print options), filled from the configuration string in the constructor.
    ''' </summary>
    Private _getOptions As DocPrintTaskConfigurationManagement(Of DocPrinter.DocPrint.DocPrintTaskConfigData)


    Public ReadOnly Property getOptions As DocPrintTaskConfigurationManagement(Of DocPrinter.DocPrint.DocPrintTaskConfigData)
        Get
            Return _getOptions
        End Get
    End Property

    ''' <summary>
    ''' After DoWork runs, this holds the full path of the written report, or an empty string when
    ''' no report folder was given or the combined path was rejected.
    ''' </summary>
    Private _stPathCreateReport As String

    Public Property stPathCreateReport() As String
        Get
            Return _stPathCreateReport
        End Get
        Set(ByVal Value As String)
            _stPathCreateReport = Value
        End Set
    End Property

    ''' <summary>
    ''' Processes every entry of the list in order and returns True only if PrintFile succeeded for
    ''' all of them. Any exception outside the per-step handlers returns False. The stReport
    ''' argument receives the report content from CreateReport. Whatever happens, the Finally block
    ''' releases the shared SolidWorks processor.
    ''' </summary>
    Public Function DoWork(v_gliedmFilesAndParents As List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile), ByRef stReport As String) As Boolean
        Dim oProcessSW As ClPrintSW = Nothing
        Try
            ' Déclaration des variables de rapport
            Dim stReportName As String
            Dim dtStartts As DateTime
            Dim dtEndts As TimeSpan
            Dim RepGeneral As myPDMStandard2013.myPDMReport.MyReportGeneral
            Dim blErrorFound As Boolean = False
            Dim blReportGenerated As Boolean = False
            ' Variables des rapports spécifique à la tache
            Dim RepGroupOk, RepGroupError, RepGroupNoImplemented As myPDMStandard2013.myPDMReport.MyReportGroup

            '********************************
            'DECLARATION DES NOTIFICATIONS MESSAGE PDM
            ' PDM Message
            Dim listFilesSuccessNotification As New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)
            Dim listFilesFailNotification As New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)
            '********************************


            If getOptions.Configuration.blGenerateSW Then
                ' One SolidWorks processor is created here and reused for every file; when
                ' SolidWorks generation is off it stays Nothing, which is acceptable because
                ' PrintFile only calls it when the same option is on.
                oProcessSW = New ClPrintSW(myPDMStandard, getOptions.Configuration.oOptionsPrintSolidWorks, _riedmOnCmdVault, rtcmmyPDMtoolsOptions.Configuration.General_VersionSWUsed)

                Try
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg007"), False)

                    ' Collects the dependencies of the selected files and fetches their versions
                    ' before any printing starts; a failure here is only logged, and the batch
                    ' continues with the original list.
                    Dim newfileandparents As List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile) = myPDMStandard.mcPdm.AddDependenciesToList(v_gliedmFilesAndParents, _riedmOnCmdVault, False)
                    myPDMStandard.mcPdm.GetVersion(newfileandparents, _riedmOnCmdVault)
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg006"), False)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                End Try
            End If

            ' Nom du rapport
            stReportName = My.Computer.Name & " - " & "DocPrinter" & " " & Format(Date.Now, "yyyy-MM-dd HH.mm.ss") & ".html"
            ' Entête du rapport
            Dim rpMyReport As myPDMStandard2013.myPDMReport.MyReport = New myPDMStandard2013.myPDMReport.MyReport("VELNONOR2014", "DocPrinter", Nothing, "", myPDMStandard.iLanguage)
            ' Spécifie que nous sommes dans le cas d'un rapport de tache
            rpMyReport.blIsTask = True

            ' Définition des groupes de rapport spécifiques à la tache
            RepGroupOk = rpMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg003"))
            RepGroupError = rpMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg004"))
            RepGroupNoImplemented = rpMyReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg005"))

            ' Mémorisation du temps de départ du traitement
            dtStartts = System.DateTime.Now()

            ' The counter is bound to this process by name and machine; if creation fails the
            ' error is swallowed, and GetMemoryValue then falls back to 1.
            Dim oProcess As Process = Process.GetCurrentProcess()
            Try
                PCPerform = New Diagnostics.PerformanceCounter()
                PCPerform.CategoryName = "Process"
                PCPerform.CounterName = "Working Set - Private"
                PCPerform.InstanceName = oProcess.ProcessName
                PCPerform.MachineName = oProcess.MachineName
            Catch ex As Exception
            End Try

            ' Each file is counted as a success or a failure from PrintFile's result alone. A file
            ' with an unsupported extension returns True, so it also receives the success
            ' notification and the success workflow state.
            For i As Integer = 0 To v_gliedmFilesAndParents.Count - 1
                If Not PrintFile(v_gliedmFilesAndParents(i), oProcessSW, RepGroupOk, RepGroupError, RepGroupNoImplemented) Then
                    ' Liste pour les notifications
                    If rtcmTask.Configuration.PDMmessage_EnableFailNotification Then
                        ' Création PDF error
                        listFilesFailNotification.Add(New myPDMStandard2013.PDMMessage.Services.FileAndParent() With {.EdmFileId = v_gliedmFilesAndParents(i).File.ID, .EdmFolderId = v_gliedmFilesAndParents(i).ParentFolder.ID, .TaskComment = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), .TaskResult = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020")})
                    End If
                    ' Moves the file to the failure state right away only when workflows are
                    ' enabled and not set to a global result; in the global-result mode this loop
                    ' performs no transition.
                    If rtcmTask.Configuration.Task_UseWorkFlows Then
                        If Not rtcmTask.Configuration.Task_WorkFlowsGlobalResult Then
                            myPDMStandard.mcPdm.ChangeState(rtcmTask.Configuration.Task_WorkFlowsStatesEchec, rtcmTask.Configuration.Task_WorkFlowsTransitionCommentEchec, CType(v_gliedmFilesAndParents(i).File, IEdmFile5), v_gliedmFilesAndParents(i).ParentFolder)
                        End If
                    End If
                    ' One failure is enough to make DoWork return False, but the remaining files
                    ' are still processed.
                    blErrorFound = True
                Else
                    ' Liste pour les notifications
                    If rtcmTask.Configuration.PDMmessage_EnableSuccessNotification Then
                        ' Création PDF OK
                        listFilesSuccessNotification.Add(New myPDMStandard2013.PDMMessage.Services.FileAndParent() With {.EdmFileId = v_gliedmFilesAndParents(i).File.ID, .EdmFolderId = v_gliedmFilesAndParents(i).ParentFolder.ID, .TaskComment = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg045"), .TaskResult = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg034")})
                    End If
                    If rtcmTask.Configuration.Task_UseWorkFlows Then
                        If Not rtcmTask.Configuration.Task_WorkFlowsGlobalResult Then
                            myPDMStandard.mcPdm.ChangeState(rtcmTask.Configuration.Task_WorkFlowsStatesSucces, rtcmTask.Configuration.Task_WorkFlowsTransitionCommentSucces, CType(v_gliedmFilesAndParents(i).File, IEdmFile5), v_gliedmFilesAndParents(i).ParentFolder)
                        End If
                    End If
                End If

                'Force la cloture des composant actifs
                Try
                    ' After each file, the SolidWorks process name is passed to FreesMemory; an
                    ' error there is logged and does not stop the loop or change the file's
                    ' result.
                    Dim arrayKillProcess As List(Of String) = New List(Of String)
                    arrayKillProcess.Add("SLDWORKS")
                    myPDMStandard.mcStandard.FreesMemory(arrayKillProcess)
                Catch
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg005"), False)
                End Try
            Next

            '********************************
            'ENVOI DES NOTIFICATIONS MESSAGE PDM
            ' ********************************
            Try
                ' The language of both the message and editor components is set before any
                ' notification service is created, so the messages use the task's language.
                myPDMStandard2013.PDMMessageCommon.Language = myPDMStandard.iLanguage
                myPDMStandard2013.EditorCommon.Language = myPDMStandard.iLanguage

                ' PDM Message Fail
                If rtcmTask.Configuration.PDMmessage_EnableFailNotification AndAlso listFilesFailNotification.Count > 0 Then
                    ' A failure message goes out only when failure notifications are enabled and
                    ' at least one file failed. If notifying the user is off, the recipient list
                    ' stays empty and the e-mail stays Nothing.
                    Dim msn As New WinFormPDMMessageNotificationService(_riedmOnCmdVault)
                    Dim listRecipientsUserID As New List(Of Integer)
                    Dim notifyemail As String = Nothing
                    If rtcmTask.Configuration.PDMmessage_NotifyUserFailNotification Then
                        listRecipientsUserID.Add(UserToLaunchTaskID)
                        notifyemail = myPDMStandard.mcPdm.GetMailByUserID(_riedmOnCmdVault, UserToLaunchTaskID)
                    End If
                    ' Envoi le message
                    msn.SendNotification(rtcmTask.Configuration.PDMmessage_FailMsgModelGuid,
                                         listFilesFailNotification,
                                         SendMode.SEND,
                                         True,
                                         notifyemail,
                                         listRecipientsUserID,
                                         Nothing,
                                         Nothing)
                    ' Flag of Result
                    blReportGenerated = True
                End If
                ' PDM Message Success
                If rtcmTask.Configuration.PDMmessage_EnableSuccessNotification AndAlso listFilesSuccessNotification.Count > 0 Then
                    ' Mirrors the failure branch, using the success model GUID, the success list
                    ' and the success notify-user option.
                    Dim msn As New WinFormPDMMessageNotificationService(_riedmOnCmdVault)
                    Dim listRecipientsUserID As New List(Of Integer)
                    Dim notifyemail As String = Nothing
                    If rtcmTask.Configuration.PDMmessage_NotifyuserSuccessNotification Then
                        listRecipientsUserID.Add(UserToLaunchTaskID)
                        notifyemail = myPDMStandard.mcPdm.GetMailByUserID(_riedmOnCmdVault, UserToLaunchTaskID)
                    End If
                    ' Envoi le message
                    msn.SendNotification(rtcmTask.Configuration.PDMmessage_SuccessMsgModelGuid,
                                         listFilesSuccessNotification,
                                         SendMode.SEND,
                                         True,
                                         notifyemail,
                                         listRecipientsUserID,
                                         Nothing,
                                         Nothing)
                    ' Flag of Result
                    blReportGenerated = True
                End If
                ' The editor's log text is copied into the task log only if at least one message
                ' was sent and the shared editor standard object exists.
                If blReportGenerated Then
                    ' Ecriture du log des notifications
                    If Not (myPDMStandard2013.EditorCommon.Standard Is Nothing) Then
                        ' Ecriture du log des notifications avec l'objet standard2010EC s'il est renseigné
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard2013.EditorCommon.Standard.GetLogString(), False)
                    End If
                End If

            Catch e As Exception
                ' A notification error is logged but does not affect the value DoWork returns.
                myPDMStandard.myCAD_WriteErrInLog(e, Err)
            End Try

            ' Report ---------------------------------------------
            ' Mémorisation du temps de fin du traitement
            dtEndts = System.DateTime.Now() - dtStartts
            'Ajout du sous-groupe et des items de statistique
            RepGeneral = rpMyReport.AddGroupGeneral()
            ' Ajout du temps écoulé pour le traitement
            RepGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg008"), dtEndts.Hours.ToString("d2") & ":" & dtEndts.Minutes.ToString("d2") & ":" & dtEndts.Seconds.ToString("d2"), "")
            ' Ajout du nombre de fichier sélectionnés
            RepGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg009"), v_gliedmFilesAndParents.Count.ToString, "")
            ' The OK, error and not-implemented counts are read from the report groups. A
            ' SolidWorks generation that returns False adds no item in PrintFile, so these three
            ' counts can add up to less than the number of selected files.
            RepGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg010"), CStr(RepGroupOk.GetItems.Count), "")
            RepGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg011"), CStr(RepGroupError.GetItems.Count), "")
            RepGeneral.addItem(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg012"), CStr(RepGroupNoImplemented.GetItems.Count), "")

            ' Ajoute le dossier si nécessaire
            myPDMStandard.mcIO.CreateFolder(stPathReport)

            Try
                If stPathReport <> "" Then
                    ' Path.Combine can throw on illegal path characters; the Catch then clears the
                    ' path, so the report is built without writing a file instead of failing the
                    ' whole run.
                    stPathCreateReport = Path.Combine(stPathReport, stReportName)
                Else
                    stPathCreateReport = ""
                End If
            Catch ex As Exception
                stPathCreateReport = ""
            End Try


            ' Si stPathCreateReport n'est pas renseigné aucun fichier n'est créé
            rpMyReport.CreateReport(stPathCreateReport, , stReport)
            ' The result depends only on the per-file loop; errors in notification or reporting do
            ' not change it.
            If blErrorFound Then
                Return (False)
            Else
                Return (True)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur générique  : " & ControlChars.CrLf & ex.Message, False)
            Return (False)
        Finally
            Try
                ' dispose
                If oProcessSW IsNot Nothing Then
                    ' Runs on every exit path, including early failures, provided the processor
                    ' was created.
                    oProcessSW.Release(False)
                End If
            Catch

            End Try
        End Try
    End Function
    ''' <summary>
    ''' Refreshes and fetches the local copy of one file, then sends it down a path chosen by its
    ''' lowercased extension. Supported CAD extensions go to SWGenerate when generation is enabled
    ''' and are reported as errors when it is disabled. Every other extension is put in the
    ''' not-implemented group and counts as success. The report groups are passed ByRef but are only
    ''' added to, never replaced.
    ''' </summary>
    Private Function PrintFile(ByVal tmpFileAndParent As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile, _
                               oProcessSW As ClPrintSW, _
                               ByRef GroupReportOk As myPDMStandard2013.myPDMReport.MyReportGroup, _
                               ByRef GroupReportError As myPDMStandard2013.myPDMReport.MyReportGroup, _
                               ByRef GroupReportNoImplemented As myPDMStandard2013.myPDMReport.MyReportGroup) As Boolean
        ' Récupération du process en cours
        Dim oProcess As Process = Process.GetCurrentProcess()
        Try

            Dim tmpEdmFile As IEdmFile5
            Dim tmpEdmFolder As IEdmFolder5
            Dim stTmpPdfFullPath As String = ""
            Dim stFinalPdfFullPath As String = ""
            Dim blErrorSW As Boolean = False

            ' Module P3D ---------------------------------------------------------------------------------------------
            tmpEdmFile = tmpFileAndParent.File
            tmpEdmFolder = tmpFileAndParent.ParentFolder

            ' Récupération du fichier en local
            Dim tmpEdmClearCache As IEdmClearLocalCache
            ' The local cache of the file's parent folder is cleared before the copy, so that
            ' GetLocalPath below points to a freshly fetched file rather than a stale one.
            tmpEdmClearCache = _riedmOnCmdVault.CreateUtility(EdmUtility.EdmUtil_ClearLocalCache)
            tmpEdmClearCache.AddFolder(tmpEdmFolder.ID, True)
            tmpEdmClearCache.CommitClear(Nothing)

            ' A locked file is not fetched again, and the existing local path is used as it is.
            If tmpEdmFile.IsLocked = False Then
                ' Récupération de la version de référence
                If getOptions.Configuration.GetRefVersion Then
                    Try
                        ' In reference-version mode, the current version is fetched first with
                        ' flag value 5. If that fails, the version recorded in the ePDMFile is
                        ' fetched with flag value 21. If the second attempt also fails, only a log
                        ' entry is written and processing continues with whatever is on disk.
                        tmpEdmFile.GetFileCopy(_redmCmd.mlParentWnd, tmpEdmFile.CurrentVersion, tmpEdmFolder.ID, 5)
                    Catch e As Exception
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg013") & e.Message, False)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg014"), False)
                        Try
                            tmpEdmFile.GetFileCopy(_redmCmd.mlParentWnd, tmpFileAndParent.Version, tmpEdmFolder.ID, 21)
                        Catch ex As Exception
                            Dim stErrorMessage As String = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015") & ex.Message
                            myPDMStandard.myCAD_WriteInLog(stErrorMessage, False)
                        End Try
                    End Try
                Else
                    Try
                        ' Récupération de la version directe du fichier
                        tmpEdmFile.GetFileCopy(_redmCmd.mlParentWnd, tmpEdmFile.CurrentVersion, tmpEdmFolder.ID, 21)
                    Catch f As Exception
                        ' En cas d'erreur on récupère la version courante
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg013") & f.Message, False)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg014"), False)
                        Try
                            ' The retry repeats the same call as the first attempt (current
                            ' version, flag value 21), so it only helps when the first failure was
                            ' transient.
                            tmpEdmFile.GetFileCopy(_redmCmd.mlParentWnd, tmpEdmFile.CurrentVersion, tmpEdmFolder.ID, 21)
                        Catch ex As Exception
                            Dim stErrorMessage As String = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg015") & ex.Message
                            myPDMStandard.myCAD_WriteInLog(stErrorMessage, False)
                        End Try
                    End Try
                End If
            End If

            ' Récupère le fichier
            Dim stFileCADlocalName As String = tmpEdmFile.GetLocalPath(tmpEdmFolder.ID)
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg001") & " " & stFileCADlocalName, False)

            ' The extension is lowercased, so ".SLDPRT" and ".sldprt" take the same branch; a path
            ' without an extension gives "" and falls into the not-implemented branch.
            Dim stExtension As String = System.IO.Path.GetExtension(stFileCADlocalName).ToLower

            If (stExtension = ".sldasm") OrElse (stExtension = ".sldprt") _
                OrElse (stExtension = ".slddrw") _
                OrElse (stExtension = ".drw") _
                OrElse (stExtension = ".prt") _
                OrElse (stExtension = ".asm") Then

                If getOptions.Configuration.blGenerateSW Then
                    Try
                        ' Both path variables are still empty here; SWGenerate receives them as
                        ' arguments. A False result sets blErrorSW and makes PrintFile return
                        ' False, and PrintFile itself adds no report item for it.
                        If Not oProcessSW.SWGenerate(stFileCADlocalName, stTmpPdfFullPath, stFinalPdfFullPath) Then

                            blErrorSW = True
                        Else
                            GroupReportOk.AddItem(stFileCADlocalName, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg045"), myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg013"), GetMemoryValue())
                        End If
                    Catch erc As Exception
                        ' An exception from SWGenerate is logged with its details and recorded as
                        ' a report error, and False is returned immediately.
                        myPDMStandard.myCAD_WriteErrInLog(erc, Err)
                        GroupReportError.AddItem(stFileCADlocalName, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPrinter.msg002"), GetMemoryValue())
                        Return False
                    End Try
                Else
                    ' A CAD file with SolidWorks generation turned off cannot be processed, so it
                    ' is counted as an error rather than as not implemented.
                    GroupReportError.AddItem(stFileCADlocalName, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg020"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg078"), GetMemoryValue())
                    Return False
                End If
            Else
                ' Unsupported formats return True, so DoWork treats them as successes for
                ' notifications and workflow, while the report lists them separately.
                GroupReportNoImplemented.AddItem(stFileCADlocalName, myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg045"), myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg082"), GetMemoryValue())
                Return True
            End If
            ' Vérification de l'export de fichier P3D
            If blErrorSW Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            ' Any unexpected exception, for example from cache clearing or from GetLocalPath, logs
            ' a fixed label plus the exception details and fails only this file.
            myPDMStandard.myCAD_WriteInLog("Error in GenerateDoc", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Keeps the mapping rows whose first element names a card field whose value, parsed with Val,
    ''' equals 1. Val reads leading digits, so "1" and "1 " are kept, while "0", "" and "abc" (all
    ''' 0) are dropped. The rows keep their original order, and each row array is added to the
    ''' result unchanged.
    ''' </summary>
    Private Function GetLayerToExport(edmFiedConv As FieldConverter2, LayerMappingVar_Items As List(Of String())) As List(Of String())
        ' Créer une "vue" de la liste avec simplement les layers à exporter
        Dim tmpLayerMappingVar As List(Of String()) = New List(Of String())
        For Each strItem As String() In LayerMappingVar_Items
            If Val(edmFiedConv.getFieldValue(strItem(0))) = 1 Then
                tmpLayerMappingVar.Add(strItem)
            End If
        Next
        Return tmpLayerMappingVar
    End Function

#Region "DocPublication V8R2"

    ''' <summary>
    ''' The private working set is in bytes, so dividing by 1024 gives kilobytes; for example,
    ''' 52,428,800 bytes gives 51,200. If the counter was never created or cannot be read, 1 is
    ''' returned.
    ''' </summary>
    Private Function GetMemoryValue() As Double
        Try
            Return (PCPerform.NextValue / 1024)
        Catch
            Return (1)
        End Try
    End Function

    ''' <summary>
    ''' The path is uppercased before the extension is taken, so the check ignores case. Part,
    ''' assembly and drawing files, their template forms and library feature files all count as
    ''' SolidWorks files. A Nothing path throws on ToUpper and is caught, giving False.
    ''' </summary>
    Private Function IsSolidWorksfile(stPathName As String) As Boolean
        ' Check extension
        Try
            Dim stFileExt As String = IO.Path.GetExtension(stPathName.ToUpper)

            ' test si c'est une extension reconnu
            Select Case stFileExt
                Case ".SLDPRT", ".PRTDOT", ".SLDLFP", _
                     ".SLDASM", ".ASMDOT", _
                     ".SLDDRW", ".DRWDOT"
                    Return True
            End Select
            Return False
        Catch
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Returning Nothing from a Boolean function yields False in Visual Basic, so this method
    ''' always returns False whatever its arguments.
    ''' </summary>
    Public Function WordPrint(v_sSourceFullPath As String, v_sPdfFullPath As String) As Boolean

        Return Nothing
    End Function

    ''' <summary>
    ''' As with WordPrint, returning Nothing makes the result False whatever the arguments or the
    ''' Excel visibility option.
    ''' </summary>
    Public Function ExcelPrint(v_sSourceFullPath As String, v_sPdfFullPath As String, v_sPdfFinalFullPath As String, stSeparator_MultiSheet As String, Optional ByVal blVisibleExcel As Boolean = False) As Boolean

        Return Nothing

    End Function


#End Region

#Region "New"

    ''' <summary>
    ''' Stores all external dependencies before anything else, so DoWork can use them. If an
    ''' exception occurs, it is logged and the object is left partly initialised; DoWork's outer
    ''' Catch then turns any resulting null access into a False result.
    ''' </summary>
    Public Sub New(v_riedmOnCmdVault As EPDM.Interop.epdm.IEdmVault11, v_redmCmd As EPDM.Interop.epdm.EdmCmd, _myPDMStandard As myPDMStandard2013.Standard, ByVal stLoadConfig As String, ByVal _stPathReport As String, _OptionG As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), _OptionTask As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData))
        Try
            ' Standard 2010 / SolidWorks
            rtcmmyPDMtoolsOptions = _OptionG
            rtcmTask = _OptionTask
            _riedmOnCmdVault = v_riedmOnCmdVault
            _redmCmd = v_redmCmd
            myPDMStandard = _myPDMStandard
            stPathReport = _stPathReport

            ' SolidWorks
            myPDMSW = New myPDMSWManager.myPDMSolidWorks.SolidWorks("VELNONOR2014", myPDMStandard.oLogFile, "")
            myCADSolidWorksResponding = New myPDMSWManager.myPDMSolidWorks.SolidWorksResponding("VELNONOR2014")
            ' _getOptions has no initialiser and no other setter, so at this point it is always
            ' Nothing and the configuration is always loaded from stLoadConfig.
            If getOptions Is Nothing Then
                ' Needs to load standalone connection string
                _getOptions = New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
                getOptions.LoadConfigurationFromConfigString(stLoadConfig)
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in New", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region

End Class


''' <summary>
''' Specialises the base load/save converter for DocPrint settings. The constraint requires T to be
''' a DocPrintTaskConfigData with a parameterless constructor, which lets New build a default
''' configuration before anything is loaded.
''' </summary>
<Serializable()>
Public Class DocPrintTaskConfigurationManagement(Of T As {DocPrintTaskConfigData, New})
    Inherits LoadSaveConverter(Of T)
    Public Sub New()
        _cdConfiguration = New T
    End Sub
    ''' <summary>
    ''' Shadows the base Configuration property with one typed as DocPrintTaskConfigData. The setter
    ''' casts to T, so assigning a base-typed instance when T is a subclass throws
    ''' InvalidCastException; the getter returns the stored object itself.
    ''' </summary>
    Public Overloads Property Configuration() As DocPrintTaskConfigData
        Set(ByVal Value As DocPrintTaskConfigData)
            _cdConfiguration = CType(Value, T)
        End Set
        Get
            Configuration = _cdConfiguration
        End Get
    End Property

End Class
