' Runs the add-in's side of PDM task events. On launch it records the launching user and, for some
' tools, the exact version of each selected file as XML in task variables. On execution it reads
' those variables back and dispatches to the tool named in the task's stored settings. Settings
' are looked up under three variable names in turn, and general options come from the vault.
' AddVersionToppoData and GetVersionToppoData write and read the same "FileAndParentID" variable
' with the same XML type, while IsRestartExplorer compares expected option values with the loaded
' configuration and NotifyStatus shows a tray balloon that cleans itself up.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Standard ' C'est mon module de fonctions
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.TSCalcul
Imports TorteLin.Strings
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMReport
Imports myPDMStandard2013.Talsaro.ePDMAdmin
Imports myPDMStandard2013

Imports System.IO
Imports System.Threading.Thread
Imports System.Xml
Imports System.Xml.Serialization
Imports myPDMStandard2013.StandardShared
Imports System.Web.HttpUtility

Namespace myPDMtools
Partial Public Class Generate
    Implements IEdmAddIn5

    ''' <summary>
    ''' Returns True as soon as one given value differs from its counterpart in the loaded
    ''' configurations, so the caller learns that an activation flag or a list size changed. False
    ''' means every compared item matches or an exception occurred (for instance a Nothing
    ''' configuration or list), and an exception counts as no change.
    ''' </summary>
    Private Function IsRestartExplorer(ByVal _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData),
                                       ByVal _rcmConfigDataRecovery As myPDMStandard2013.DataRecovery.DataRecoveryConfigurationManagement(Of myPDMStandard2013.DataRecovery.DataRecoveryConfigData),
                                       ByVal blAdvancedBom_Activate As Boolean,
                                       ByVal blPDMRebuild_CheckAuto As Boolean,
                                       ByVal blPDMRebuild_Activate As Boolean,
                                       ByVal blPDMSearch_Activate As Boolean,
                                       ByVal blPDMCheck_Activate As Boolean,
                                       ByVal blCopyLink_Activate As Boolean,
                                       ByVal blRangeCounter_ActiveCreateRange As Boolean,
                                       ByVal blRangeCounter_ActiveImportRange As Boolean,
                                       ByVal blDocBundle As Boolean,
                                       ByVal blTraceWorkflow As Boolean,
                                       ByVal blPDMProperties_Activate As Boolean,
                                       ByVal blDataRecovery_Activate As Boolean,
                                       ByVal intSerialNumber As Integer,
                                       ByVal blViewer As Boolean,
                                       ByVal advancedCopyLinksCount As Integer,
                                       ByVal DataRecoveryMenuCount As Integer,
                                       ByVal intPDMReport As Integer,
                                       ByVal PDMReport_rcmConfigManagement As PDMReportConfigurationManagement(Of PDMReportConfigData),
                                       ByVal blPDMPropertiesCard_Activate As Boolean,
                                       ByVal blDragToPDM_Activate As Boolean,
                                       ByVal blDragToPDM_ActivateAuto As Boolean,
                                       ByVal blPDMOutsourcing_Activate As Boolean) As Boolean

        Try
            If blPDMPropertiesCard_Activate <> _rcmConfigManagement.Configuration.PDMPropertiesCard_Activate Then Return True
            If blPDMRebuild_Activate <> _rcmConfigManagement.Configuration.PDMRebuild_Activate Then Return True
            If blPDMRebuild_CheckAuto <> _rcmConfigManagement.Configuration.PDMRebuild_CheckAuto Then Return True
            If _rcmConfigManagement.Configuration.AdvancedBom_Activate <> blAdvancedBom_Activate Then Return True
            If _rcmConfigManagement.Configuration.PDMSearch_Activate <> blPDMSearch_Activate Then Return True
            If _rcmConfigManagement.Configuration.PDMCheck_Activate <> blPDMCheck_Activate Then Return True
            If _rcmConfigManagement.Configuration.CopyLink_Activate <> blCopyLink_Activate Then Return True
            If _rcmConfigManagement.Configuration.PDMProperties_Activate <> blPDMProperties_Activate Then Return True
            If _rcmConfigManagement.Configuration.DataRecovery_Activate <> blDataRecovery_Activate Then Return True
            ' Sizes are compared, not contents: replacing one menu entry with another keeps the
            ' count, so no change is reported.
            If _rcmConfigDataRecovery.Configuration.lstClMenu.Count <> DataRecoveryMenuCount Then Return True
            If _rcmConfigManagement.Configuration.RangeCounter_ActiveCreateRange <> blRangeCounter_ActiveCreateRange Then Return True
            If _rcmConfigManagement.Configuration.RangeCounter_ActiveImportRange <> blRangeCounter_ActiveImportRange Then Return True
            If _rcmConfigManagement.Configuration.DocBundle_Activate <> blDocBundle Then Return True
            If _rcmConfigManagement.Configuration.EpdmTraceWorkflow_Activate <> blTraceWorkflow Then Return True
            If _rcmConfigManagement.Configuration.SerialNumber_lst.Count <> intSerialNumber Then Return True
            If _rcmConfigManagement.Configuration.Viewer_Activate <> blViewer Then Return True
            ' A Nothing AdvancedLinks list counts as zero, so passing 0 with no list matches, and
            ' passing 2 with a two-link list also matches.
            If advancedCopyLinksCount <> If(_rcmConfigManagement.Configuration.AdvancedLinks IsNot Nothing, _rcmConfigManagement.Configuration.AdvancedLinks.Count, 0) Then Return True
            If PDMReport_rcmConfigManagement.Configuration.PDMReport_lstRapports.Count <> intPDMReport Then Return True
            If _rcmConfigManagement.Configuration.DragToPDM_AutoStart <> blDragToPDM_ActivateAuto Then Return True
            If _rcmConfigManagement.Configuration.DragToPDM_ActivateContextMenu <> blDragToPDM_Activate Then Return True
            If _rcmConfigManagement.Configuration.PDMOutsourcing_Activate <> blPDMOutsourcing_Activate Then Return True

            Return False

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Reads back the list stored in the "FileAndParentID" task variable by deserializing its XML
    ''' as List(Of FileAndParentID), the type AddVersionToppoData serializes. A missing variable
    ''' gives an empty list. Malformed XML or any other error is logged and also gives an empty
    ''' list, so callers cannot tell the two cases apart.
    ''' </summary>
    Private Function GetVersionToppoData(ByVal myPDMStandard As myPDMStandard2013.Standard, ByVal otaskInstance As EPDM.Interop.epdm.IEdmTaskInstance) As List(Of FileAndParentID)
        Try

            Dim sVersionto As String = ""
            sVersionto = otaskInstance.GetValEx("FileAndParentID")

            If sVersionto Is Nothing Then
                Return New List(Of FileAndParentID)
            End If

            Dim serializer As XmlSerializer
            serializer = New XmlSerializer(GetType(List(Of FileAndParentID)))
            Dim myStream As Stream
            myStream = New MemoryStream
            Dim sWriter As StreamWriter
            sWriter = New StreamWriter(myStream)
            sWriter.Write(sVersionto)
            sWriter.Flush()
            ' The stream is rewound after the flush so Deserialize reads the text from its start;
            ' left at the end, deserialization would fail.
            myStream.Position = 0
            Return CType(serializer.Deserialize(myStream), List(Of FileAndParentID))


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans GetVersionToppoData", False)    '-------; Fichier Log
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, False)   '-------; Fichier Log
            Return New List(Of FileAndParentID)


        End Try

    End Function

    ''' <summary>
    ''' Captures at task launch which version of each selected file is meant. For every command
    ''' entry with both a file ID and a folder ID, it keeps the version held in that folder's local
    ''' cache, or the vault's current version when the file is not cached there. The list goes to
    ''' "FileAndParentID" and the collected log text to "LaunchLog", so later steps work on the same
    ''' versions and can show this launch log. Any exception returns False without writing either
    ''' variable.
    ''' </summary>
    Private Function AddVersionToppoData(ByVal v_ppoData As Array, ByVal mpoVault As EdmVault5, ByVal otaskInstance As EPDM.Interop.epdm.IEdmTaskInstance, ByVal language As Integer) As Boolean


        Try

            ' No log file is created for this Standard; its log text is collected and read back
            ' with GetLogString at the end.
            Dim myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("VELNONOR2014", language, "AddVersionToppoData 2025")
            myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

            Dim fileAndParentIDList As List(Of FileAndParentID) = New List(Of FileAndParentID)()

            For Each mobjData In v_ppoData

                Dim data As EdmCmdData = CType(mobjData, EdmCmdData)

                ' mlObjectID1 is used as the file ID and mlObjectID2 as the folder ID; the CInt
                ' conversions throw beyond Integer range, which ends the whole call with False.
                Dim objectIdLong As Long = data.mlObjectID1
                Dim parentIdLong As Long = data.mlObjectID2
                Dim emzFile As IEdmFile5 = Nothing

                ' Entries with a zero ID on either side leave no record.
                If objectIdLong <> 0 AndAlso parentIdLong <> 0 Then
                    emzFile = CType(mpoVault.GetObject(EdmObjectType.EdmObject_File, CInt(objectIdLong)), IEdmFile5)

                    Dim fileVersion As Integer = emzFile.GetLocalVersionNo(parentIdLong)

                    ' Example: file 1234 in folder 56 is not in the local cache, so -1 comes back;
                    ' with a current version of 7, the stored record is IDFile 1234, IDFolder 56,
                    ' Version 7.
                    If (fileVersion = -1) Then
                        fileVersion = emzFile.CurrentVersion

                    End If

                    fileAndParentIDList.Add(New FileAndParentID() With {.IDFile = CInt(objectIdLong), .IDFolder = CInt(parentIdLong), .Version = fileVersion})

                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg069-1", emzFile.Name, fileVersion, "", "", "", ""), False)

                End If

            Next

            Dim serializer As XmlSerializer
            serializer = New XmlSerializer(GetType(List(Of FileAndParentID)))
            Dim myStream As Stream
            myStream = New MemoryStream
            Dim sWriter As StreamWriter
            sWriter = New StreamWriter(myStream)
            serializer.Serialize(sWriter, fileAndParentIDList)
            sWriter.Flush()
            ' Rewinding lets the StreamReader read the whole serialized XML rather than nothing
            ' from the end of the stream.
            myStream.Position = 0
            Dim sFileAndParentID As String = New StreamReader(myStream).ReadToEnd
            otaskInstance.SetValEx("FileAndParentID", sFileAndParentID)

            myPDMStandard.myCAD_WriteInLog("----------------------------------------------", False)

            otaskInstance.SetValEx("LaunchLog", myPDMStandard.GetLogString)

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Handles a task event in two phases, told apart by oCmd.meCmdType. On EdmCmd_TaskLaunch it
    ''' stores the user, records file versions and may run DocBundle's launch handler, then returns.
    ''' On any other type it runs the configured tool. The task instance comes from the _redmCmd
    ''' field, not from oCmd. v_ppoData is ByRef because the DocBundle launch step can hand back an
    ''' array to the caller.
    ''' </summary>
    Private Function processTaskExecutionEvent(ByRef v_ppoData As Array, ByVal mpoVault As EdmVault5, ByRef oCmd As EdmCmd) As Boolean

        Dim myproc As Process = System.Diagnostics.Process.GetCurrentProcess()

        Dim rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData) = New myPDMtools_SaveLoadOptions(Of TaskConfigData)()
        Dim OptionGeneral As myPDMtools_SaveLoadOptions(Of TaskConfigData) = Nothing

        Dim cTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance
        Dim stData As String = ""
        Dim iUser As Integer

        Try
            cTaskInstance = _redmCmd.mpoExtra

            If oCmd.meCmdType = EdmCmdType.EdmCmd_TaskLaunch Then
                Try
                    Dim mgr5 As IEdmUserMgr5 = mpoVault

                    ' The launching user's ID is kept in the task so the execution phase can pass
                    ' it to the tools; a failure here is ignored.
                    cTaskInstance.SetValEx("UserLaunch", mgr5.GetLoggedInUser.ID)

                Catch ex As Exception

                End Try

            Else
                Try
                    ' If the variable is missing or unreadable, iUser stays 0.
                    iUser = cTaskInstance.GetValEx("UserLaunch")
                Catch ex As Exception

                End Try

            End If


            ' Settings lookup order is "Set-" plus the task name, then "myPDMtools-Settings", then
            ' a variable named as the task itself; the first non-empty value wins. A failed read
            ' leaves stData empty and nothing at all runs.
            Try
                stData = CType(cTaskInstance.GetValEx("Set-" & cTaskInstance.TaskName), String)
                If stData = "" Then
                    stData = CType(cTaskInstance.GetValEx("myPDMtools-Settings"), String)
                    If stData = "" Then
                        stData = CType(cTaskInstance.GetValEx(cTaskInstance.TaskName), String)
                    End If
                End If
            Catch ex As Exception

            End Try

            If stData <> "" Then
                If rtcmTaskConfigMng.LoadConfigurationFromConfigString(stData) = True Then
                    ' OptionGeneral is still Nothing at this point, so the general options
                    ' (language, log settings) are loaded from the vault on every event.
                    If OptionGeneral Is Nothing Then
                        OptionGeneral = OptionsmPDMtools.LoadmyPDMtoolsOptions(mpoVault, VERSION)
                    End If

                    If rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.DocPublication Then

                        If oCmd.meCmdType = EdmCmdType.EdmCmd_TaskLaunch Then
                            AddVersionToppoData(v_ppoData, mpoVault, cTaskInstance, OptionGeneral.Configuration.General_Language)

                            ' When scheduling is off, publication runs at once during launch with
                            ' user 0 and the launch flag True, and success marks the task DoneOK.
                            ' On failure, control falls through to the launch branch below, which
                            ' returns True and leaves the task to run normally.
                            If rtcmTaskConfigMng.Configuration.Task_StartScheduling = False Then

                                blTaskStart = True

                                If processTaskDocPublication(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, cTaskInstance, 0, True) = True Then
                                    cTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK)

                                    Return True
                                End If

                            End If

                        End If

                    End If

                    ' These tools also need the launch-time versions; DocPublication already
                    ' recorded them in the block above.
                    If (rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.TaskActions Or rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.DocPublicationAddList) AndAlso
                        oCmd.meCmdType = EdmCmdType.EdmCmd_TaskLaunch Then
                        AddVersionToppoData(v_ppoData, mpoVault, cTaskInstance, OptionGeneral.Configuration.General_Language)
                    End If

                    ' Every launch path ends here. Only DocBundle with
                    ' DocBundle_Task_AskConfiguration does extra work, and a cancel from its
                    ' handler (mbCancel = -1) returns False; otherwise the result is True. Nothing
                    ' below runs during launch.
                    If oCmd.meCmdType = EdmCmdType.EdmCmd_TaskLaunch Then
                        If rtcmTaskConfigMng.Configuration.Task_ToolsUsed = ToolsName.DocBundle Then
                            If rtcmTaskConfigMng.Configuration.DocBundle_Task_AskConfiguration = True Then
                                v_ppoData = LaunchDocBundle(v_ppoData, oCmd, rtcmTaskConfigMng, OptionGeneral, cTaskInstance)
                                If oCmd.mbCancel = -1 Then
                                    Return False
                                End If
                            End If


                        End If
                        Return True
                    End If


                    ' Execution phase: blTaskStart stays set while a tool runs and is reset in
                    ' Finally, even when an exception is swallowed. The tools' results are not
                    ' used, so this path returns the default False. A tool not listed in the
                    ' Select does nothing.
                    If rtcmTaskConfigMng.IsLoaded = True Then

                        blTaskStart = True

                        Select Case rtcmTaskConfigMng.Configuration.Task_ToolsUsed
                            Case ToolsName.DocPublication
                                processTaskDocPublication(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, cTaskInstance, iUser, False)
                            Case ToolsName.RevisionTable
                                processTaskRevisionTable(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, "", cTaskInstance, iUser)
                            Case ToolsName.PDMRebuild
                                processTaskPDMRebuild(mpoVault, v_ppoData, OptionGeneral, "", cTaskInstance, rtcmTaskConfigMng)
                            Case ToolsName.DocPrinter
                                processTaskDocPrint(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, cTaskInstance, iUser)
                            Case ToolsName.DocPublicationAddList
                                processTaskAddFileInTaskList(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, cTaskInstance)
                            Case ToolsName.PDMReport
                                processTaskPDMReport(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, cTaskInstance, iUser)
                            Case ToolsName.DocBundle
                                processTaskDocBundle(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, cTaskInstance, iUser, oCmd)
                            Case ToolsName.TaskActions
                                processTaskActions(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, cTaskInstance, iUser)
                            Case ToolsName.PDMMessage
                                processTaskPDMmessage(mpoVault, v_ppoData, rtcmTaskConfigMng, OptionGeneral, cTaskInstance, False)
                        End Select

                    End If

                End If

            End If


        Catch ex As Exception


        Finally
            blTaskStart = False


        End Try

    End Function

    ''' <summary>
    ''' Runs DocBundle's launch handler with a fresh Standard. It creates an optional log file from
    ''' the general options, then writes a version header, a translated message and the "LaunchLog"
    ''' text stored earlier in the task. It then calls OnTaskLaunch, which may set oCmd.mbCancel.
    ''' The same array reference is returned whether or not an error occurs, and the Standard is
    ''' closed in Finally in both cases.
    ''' </summary>
    Private Function LaunchDocBundle(ByVal v_ppoData As Array, ByRef oCmd As EdmCmd, ByVal rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData), ByVal OptionGeneral As myPDMtools_SaveLoadOptions(Of TaskConfigData), ByVal riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance) As Array

        Dim myPDMStandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("VELNONOR2014", OptionGeneral.Configuration.General_Language, MPT_Global.VERSION & MPT_Global.BUILD(True))

        Try


            myPDMStandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")

            'Création fichier log
            If OptionGeneral.Configuration.General_CreateLog = True Then
                myPDMStandard.oLogFile = myPDMStandard.CreateLogFile("DocBundle-TaskLaunch", OptionGeneral.Configuration.General_Pathlog, OptionGeneral.Configuration.General_DayLogKeep)
            End If

            myPDMStandard.myCAD_WriteInLog(MPT_Global.VERSION & MPT_Global.BUILD(True), False)
            myPDMStandard.myCAD_WriteInLog("----------------------------------------------", False)

            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg069-2", "", "", "", "", "", ""), False)

            myPDMStandard.myCAD_WriteInLog(riedmtiTaskInstance.GetValEx("LaunchLog"), False)

            DocBundleEventHandler.INSTANCE(myPDMStandard, OptionGeneral, rtcmTaskConfigMng, Me).OnTaskLaunch(oCmd, v_ppoData)

            Return v_ppoData

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans processTaskPDMmessage", False)    '-------; Fichier Log
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, False)   '-------; Fichier Log
            Return v_ppoData

        Finally
            If Not myPDMStandard Is Nothing Then
                myPDMStandard.Close()
                myPDMStandard = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Shows a tray balloon with the tool name as title and tooltip and stInfo as its text. Any
    ''' error is ignored, so a notification never stops the caller.
    ''' </summary>
    Private Sub NotifyStatus(ByVal stTools As String, ByVal stInfo As String)

        Try

            Dim taskiconNotify As System.Windows.Forms.NotifyIcon = New System.Windows.Forms.NotifyIcon With {
                        .Icon = My.Resources.myPDMtools,
                        .Text = stTools,
                        .Visible = True,
                        .ContextMenuStrip = Nothing,
                        .BalloonTipTitle = stTools
            }

            taskiconNotify.Visible = True
            taskiconNotify.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
            taskiconNotify.BalloonTipText = stInfo

            ' The timeout is 8000 ms. The call does not block, so the icon is hidden and disposed
            ' only once the balloon closes or is clicked, and no tray icon is left behind.
            taskiconNotify.ShowBalloonTip(8000)

            ' Hiding the icon closes the balloon, which can raise BalloonTipClosed again at once,
            ' so the icon is taken out of the variable before it is hidden.
            Dim releaseIcon As EventHandler = Sub(s, e)
                                                  Dim shownIcon As System.Windows.Forms.NotifyIcon = taskiconNotify
                                                  taskiconNotify = Nothing
                                                  If Not shownIcon Is Nothing Then
                                                      shownIcon.Visible = False
                                                      shownIcon.Dispose()
                                                  End If
                                              End Sub
            ' Both events share one handler: whichever fires first hides and disposes the icon,
            ' and the other then finds the captured variable set to Nothing and does nothing.
            AddHandler taskiconNotify.BalloonTipClosed, releaseIcon
            AddHandler taskiconNotify.BalloonTipClicked, releaseIcon

        Catch ex As Exception

        End Try


    End Sub

End Class
End Namespace
