' Turns vault command data or a saved list into lists of ePDMFile entries and runs a
' document-print task over them. Both command-data paths read a file ID and a folder ID from each
' EdmCmdData item and attach the version that GetVersionToppoData stored for that pair, or -1 when
' there is none. They skip an entry whose name and folder already appear in the list.
' GetFilesAndParentsList builds the same kind of list from a saved list and adds entries that fail
' to the caller's error list. processTaskDocPrint logs through one Standard object, checks
' registration, hands the files to PrintDoc.DoWork, then records log, report, status and optional
' workflow moves on the task instance before closing that Standard object.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports System.IO
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace myPDMtools
    Partial Public Class Generate
        Implements IEdmAddIn5
        '**************************************************************************************************************************************************************************************

        '**************************************************************************************************************************************************************************************
        Private Sub GetListFileAndFolderWithCSVAnalyse(_riedmOnCmdVault As EdmVault5,
                                                 v_ppoData As Array,
                                                 riedmtiTaskInstance As IEdmTaskInstance,
                                                 myPDMStandardDocPublication As myPDMStandard2013.Standard,
                                                 _gliedmFilesAndParents As List(Of ePDMFile))
            ' The outer handler catches failures in GetVersionToppoData and in converting an item
            ' to EdmCmdData, which end the loop. The inner Try only skips the one item that
            ' failed.
            Try

                Dim _gliedmAdditionnalFilesAndParents As List(Of FileAndParentID)
                ' GetVersionToppoData can give Nothing, so it is replaced by an empty list. Find
                ' below then simply finds no match and the version falls back to -1.
                _gliedmAdditionnalFilesAndParents = GetVersionToppoData(myPDMStandardDocPublication, riedmtiTaskInstance)
                If _gliedmAdditionnalFilesAndParents Is Nothing Then
                    _gliedmAdditionnalFilesAndParents = New List(Of FileAndParentID)
                End If

                ' mlObjectID1 holds the file ID and mlObjectID2 the parent folder ID of each
                ' selected item.
                For Each oData As EdmCmdData In v_ppoData
                    Dim oFile As IEdmFile5 = Nothing
                    ' The IDs are declared outside the inner Try so the Catch can put them in its
                    ' log message.
                    Dim lFileID As Long
                    Dim lFolderID As Long
                    Try
                        Dim oFolder As IEdmFolder5 = Nothing
                        lFileID = oData.mlObjectID1
                        lFolderID = oData.mlObjectID2

                        ' An ID of 0 means the item carries no object of that kind, so GetObject
                        ' is not called and the check below skips the item.
                        If lFileID <> 0 Then
                            oFile = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, lFileID)
                        Else
                            oFile = Nothing
                        End If

                        If lFolderID <> 0 Then
                            oFolder = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_Folder, lFolderID)
                        Else
                            oFolder = Nothing
                        End If

                        ' An item is used only when both file and folder resolved, so items that
                        ' carry only a folder are dropped without logging.
                        If Not oFile Is Nothing AndAlso Not oFolder Is Nothing Then
                            ' The extension is lower-cased first, so "Parts.CSV" and "parts.csv"
                            ' both take the CSV path.
                            If System.IO.Path.GetExtension(oFile.Name).ToLower = ".csv" Then
                                myPDMStandardDocPublication.myCAD_WriteInLog("Analyse CSV file to process " & oFile.Name, False)
                                ' AddCSVFileToList adds entries to the caller's shared list as it
                                ' reads the CSV. The CSV file is not added as an entry by this
                                ' branch.
                                myPDMStandardDocPublication.mcPdm.AddCSVFileToList(oFile, oFolder, _gliedmFilesAndParents)
                            Else
                                ' The match needs both the folder and the file ID, so the same
                                ' file reached through two folders can carry different stored
                                ' versions.
                                Dim oStoredVersion As FileAndParentID = _gliedmAdditionnalFilesAndParents.Find(Function(n As FileAndParentID)
                                                                                                        Return (n.IDFolder = lFolderID And n.IDFile = lFileID)
                                                                                                    End Function)
                                Dim ver As Integer
                                If oStoredVersion IsNot Nothing Then
                                    ver = oStoredVersion.Version
                                Else
                                    ' -1 marks "no stored version". If the stored list holds
                                    ' IDFile 12, IDFolder 5, Version 3, then item 12/5 gets 3 and
                                    ' item 12/7 gets -1.
                                    ver = -1
                                End If

                                If oFile IsNot Nothing Then
                                    ' Duplicates are detected by file name plus parent folder ID,
                                    ' not by file ID. An entry already added from a CSV with the
                                    ' same name and folder blocks this one.
                                    If Not _gliedmFilesAndParents.Exists(Function(z As ePDMFile) z.Name = oFile.Name And z.ParentFolder.ID = lFolderID) Then
                                        ' The entry is built on the class-level _riedmGlobalVault,
                                        ' not on the vault parameter used to resolve the objects.
                                        _gliedmFilesAndParents.Add(New ePDMFile(_riedmGlobalVault, oFile, oFolder) With {.Version = ver})
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' The translated message gets the two IDs, then the exception details are
                        ' written, and the loop goes on to the next item.
                        myPDMStandardDocPublication.myCAD_WriteInLog(myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg001-3", lFileID, lFolderID), False)
                        myPDMStandardDocPublication.myCAD_WriteErrInLog(ex, Err)
                    End Try
                Next
            Catch ex As Exception
                ' The list is the caller's object, so entries added before the failure remain in
                ' it.
                myPDMStandardDocPublication.myCAD_WriteInLog("Error on processTaskDocPublication, Add _gliedmFilesAndParents", False)
                myPDMStandardDocPublication.myCAD_WriteErrInLog(ex, Err)
            End Try
        End Sub

        ''' <summary>
        ''' Loads the saved list named stlist and resolves each entry's file and folder IDs in the
        ''' vault. It returns a new list, empty if nothing could be loaded, and appends entries that
        ''' threw to _gErrorList.
        ''' </summary>
        Private Function GetFilesAndParentsList(myPDMStandardDocPublication As myPDMStandard2013.Standard,
                                                riedmtiTaskInstance As IEdmTaskInstance,
                                                rtcmTaskConfig As myPDMtools_SaveLoadOptions(Of TaskConfigData),
                                                _riedmOnCmdVault As IEdmVault10,
                                                _rdmDictionaryManagement As DictionaryManagement,
                                                stlist As String,
                                                ByRef _gErrorList As List(Of TaskListDocPublication.FileList)
                                                ) As List(Of ePDMFile)
            Dim _gliedmFilesAndParents As New List(Of ePDMFile)
            Try
                Dim _SLODP = myPDMStandardDocPublication.mcPdm.LoadListDocPublication(_riedmOnCmdVault, stlist, _rdmDictionaryManagement)

                ' A missing or empty saved list gives an empty result without writing to the log.
                If _SLODP.Configuration.DocPublication_ListFile Is Nothing OrElse _SLODP.Configuration.DocPublication_ListFile.Count = 0 Then
                    Return _gliedmFilesAndParents
                Else
                    _gliedmFilesAndParents = New List(Of ePDMFile)
                    For Each fList In _SLODP.Configuration.DocPublication_ListFile
                        Try
                            Dim _fle As IEdmFile5
                            Dim fdr As IEdmFolder5
                            Dim vers As Integer
                            _fle = Nothing
                            fdr = Nothing
                            _fle = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, fList.EpdmFileID)
                            fdr = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_Folder, fList.ParentFolderID)
                            ' CInt throws for a version it cannot convert, for example non-numeric
                            ' text. The entry then goes to the Catch and into _gErrorList.
                            vers = CInt(fList.version)
                            ' When GetObject gives Nothing for the file or folder, the entry is
                            ' skipped silently and is not reported in _gErrorList.
                            If Not _fle Is Nothing AndAlso Not fdr Is Nothing Then
                                If System.IO.Path.GetExtension(_fle.Name).ToLower = ".csv" Then
                                    myPDMStandardDocPublication.myCAD_WriteInLog("Analyse CSV file to process " & _fle.Name, False)
                                    myPDMStandardDocPublication.mcPdm.AddCSVFileToList(_fle, fdr, _gliedmFilesAndParents)
                                Else
                                    ' Unlike the command-data path, no name-and-folder duplicate
                                    ' check is made here, and the saved version is used as it is.
                                    _gliedmFilesAndParents.Add(New ePDMFile(_riedmGlobalVault, _fle, fdr) With {.Version = vers})
                                End If
                            End If
                        Catch ex As Exception
                            myPDMStandardDocPublication.myCAD_WriteInLog(myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg001-3", fList.EpdmFileID, fList.ParentFolderID), False)
                            myPDMStandardDocPublication.myCAD_WriteInLog(myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg001-4"), False)
                            myPDMStandardDocPublication.myCAD_WriteErrInLog(ex, Err)
                            ' If the caller passed _gErrorList as Nothing, this Add throws inside
                            ' the Catch. The outer handler then ends the loop and returns the
                            ' entries built so far.
                            _gErrorList.Add(fList)
                        End Try
                    Next

                    Return _gliedmFilesAndParents
                End If
            Catch ex As Exception
                ' Returns whatever was collected before the failure, which is empty when
                ' LoadListDocPublication itself failed.
                myPDMStandardDocPublication.myCAD_WriteInLog("Error on GetFilesAndParentsList, load " & stlist, False)
                myPDMStandardDocPublication.myCAD_WriteErrInLog(ex, Err)
                Return _gliedmFilesAndParents
            End Try
        End Function
        ''' <summary>
        ''' Runs one print task. It returns True once registration passes and processing finished,
        ''' whether DoWork succeeded or failed, because the task status carries that outcome. It
        ''' returns False when registration fails or an exception escapes.
        ''' </summary>
        Private Function processTaskDocPrint(_riedmOnCmdVault As EdmVault5,
                                     v_ppoData As Array,
                                     rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData),
                                     Options_General As myPDMtools_SaveLoadOptions(Of TaskConfigData),
                                     riedmtiTaskInstance As IEdmTaskInstance,
                                     userToLaunchTaskID As Integer) As Boolean
            Dim stConfig As String = rtcmTaskConfigMng.Configuration.DocPrinter_Options
            ' Created before the Try so the Finally can close it; it supplies logging,
            ' translations through Traduction2, and the PDM helpers used below.
            Dim myPDMStandardDocPublication = New myPDMStandard2013.Standard("FARO2014", Options_General.Configuration.General_Language, "DocPrinter 2025")
            ' The translation file must be loaded before any Traduction2 call, including the
            ' messages in the error handlers.
            myPDMStandardDocPublication.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
            'Create a LogFile
            If Options_General.Configuration.General_CreateLog Then
                ' A log file is created only when General_CreateLog is set. Log lines are still
                ' collected for GetLogString, which is stored on the task later.
                myPDMStandardDocPublication.oLogFile = myPDMStandardDocPublication.CreateLogFile("DocPrinter", Options_General.Configuration.General_Pathlog, Options_General.Configuration.General_DayLogKeep)
            End If
            myPDMStandardDocPublication.myCAD_WriteInLog("myPDMtools 2025 SP1.1 - " & 20250603, False)
            myPDMStandardDocPublication.myCAD_WriteInLog("----------------------------------------------", False)

            Try
                Dim currentProcess As Process = Process.GetCurrentProcess
                ' PrintDoc gets the command vault, the class-level _redmCmd, this Standard object
                ' for logging, and the printer options string read above.
                Dim ptDocPrint As New DocPrinter.DocPrint.PrintDoc(_riedmOnCmdVault, _redmCmd, myPDMStandardDocPublication, stConfig, Options_General.Configuration.General_PathReport, Options_General, rtcmTaskConfigMng)
                With ptDocPrint.getOptions
                End With
                ptDocPrint.UserToLaunchTaskID = userToLaunchTaskID
                ' When registration fails, no files are collected or printed and the Else at the
                ' end marks the task failed.
                If CheckRegistration(_riedmGlobalVault, False, myPDMStandardDocPublication) Then
                    myPDMStandardDocPublication.mcmyCAD.SendStat(_riedmGlobalVault, "DocPrinter", "myPDMtools")

                    'Execute process

                    Dim lstFiles As New List(Of ePDMFile)

                    ' When the task is started by scheduling, no files come from the command data,
                    ' so lstFiles stays empty for DoWork and the workflow moves below are skipped.
                    If rtcmTaskConfigMng.Configuration.Task_StartScheduling = False Then
                        Try
                            Dim _gliedmAdditionnalFilesAndParents As List(Of FileAndParentID)
                            _gliedmAdditionnalFilesAndParents = GetVersionToppoData(myPDMStandardDocPublication, riedmtiTaskInstance)
                            If _gliedmAdditionnalFilesAndParents Is Nothing Then
                                _gliedmAdditionnalFilesAndParents = New List(Of FileAndParentID)
                            End If

                            ' This mirrors GetListFileAndFolderWithCSVAnalyse with two
                            ' differences. CSV files are added as ordinary entries instead of
                            ' being expanded, and entries are built on the command vault.
                            For Each oData As EdmCmdData In v_ppoData
                                Dim oFile As IEdmFile5 = Nothing
                                Dim fdr As IEdmFolder5 = Nothing
                                Dim lFileID As Long
                                Dim lFolderID As Long
                                lFileID = oData.mlObjectID1
                                lFolderID = oData.mlObjectID2
                                Try

                                    If lFileID <> 0 Then
                                        oFile = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_File, lFileID)
                                    Else
                                        oFile = Nothing
                                    End If

                                    If lFolderID <> 0 Then
                                        fdr = _riedmOnCmdVault.GetObject(EdmObjectType.EdmObject_Folder, lFolderID)
                                    Else
                                        fdr = Nothing
                                    End If

                                    If Not oFile Is Nothing AndAlso Not fdr Is Nothing Then
                                        ' The stored version is matched on the folder and file ID
                                        ' pair. When no pair matches, the entry gets -1.
                                        Dim oStoredVersion As FileAndParentID = _gliedmAdditionnalFilesAndParents.Find(Function(n As FileAndParentID)
                                                                                                                Return (n.IDFolder = lFolderID And n.IDFile = lFileID)
                                                                                                            End Function)
                                        Dim ver As Integer
                                        If oStoredVersion IsNot Nothing Then
                                            ver = oStoredVersion.Version
                                        Else
                                            ver = -1
                                        End If

                                        If oFile IsNot Nothing Then
                                            ' The same name-and-folder duplicate rule applies, so
                                            ' selecting one file twice in a folder yields one
                                            ' entry.
                                            If Not lstFiles.Exists(Function(z As ePDMFile) z.Name = oFile.Name And z.ParentFolder.ID = lFolderID) Then
                                                lstFiles.Add(New ePDMFile(_riedmOnCmdVault, oFile, fdr) With {.Version = ver})
                                            End If
                                        End If

                                    End If
                                Catch ex As Exception
                                    myPDMStandardDocPublication.myCAD_WriteInLog(myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg001-3", lFileID, lFolderID), False)
                                    myPDMStandardDocPublication.myCAD_WriteErrInLog(ex, Err)
                                End Try
                            Next
                        Catch ex As Exception
                            myPDMStandardDocPublication.myCAD_WriteInLog("Error on processTaskDocPublication, Add _gliedmFilesAndParents", False)
                            myPDMStandardDocPublication.myCAD_WriteErrInLog(ex, Err)
                        End Try
                    End If

                    ' The path starts empty and is saved as "myPDMtools-Report" after DoWork,
                    ' whatever its value then.
                    Dim stReturnPath As String = ""
                    ' Start and end notifications are both skipped when General_DisableNotify is
                    ' set.
                    If Options_General.Configuration.General_DisableNotify = False Then NotifyStatus("DocPrint", myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg001-1")) 'Start process
                    If ptDocPrint.DoWork(lstFiles, stReturnPath) Then
                        ' The report is HTML with links to the log and to PrintDoc's report. Its
                        ' vbCrLf breaks become <BR> when passed to SetStatus.
                        Dim stReport As String = "<U><B>DocPrint</B></U>" & vbCrLf
                        stReport = stReport & myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg122") & "<a href=""" & myPDMStandardDocPublication.LogPath & """>" & myPDMStandardDocPublication.LogPath & "</a>" & vbCrLf
                        If ptDocPrint.stPathCreateReport <> "" Then
                            stReport = stReport & vbCrLf & myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg123") & "<a href=""" & ptDocPrint.stPathCreateReport & """>" & ptDocPrint.stPathCreateReport & "</a>" & vbCrLf
                        End If
                        stReport = stReport & vbCrLf
                        ' Log and report path are stored as task values before the status is set,
                        ' so they are present once the task shows as done.
                        riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                        riedmtiTaskInstance.SetValEx("myPDMtools-Report", stReturnPath)
                        ' The detail text is the report followed by the full log, both with line
                        ' breaks converted to <BR>.
                        riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneOK, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg009-1"), Nothing, stReport.Replace(vbCrLf, "<BR>") & myPDMStandardDocPublication.GetLogString.Replace(vbCrLf, "<BR>"))

                        'manage workflow
                        If rtcmTaskConfigMng.Configuration.Task_StartScheduling = False Then
                            ' Workflow moves need a command-started task with both
                            ' Task_UseWorkFlows and Task_WorkFlowsGlobalResult set. Every
                            ' collected file is then moved to the success state with its comment.
                            If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows Then
                                If rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult Then
                                    For Each _rfile As ePDMFile In lstFiles
                                        myPDMStandardDocPublication.mcPdm.ChangeState(rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentSucces, _rfile.File, _rfile.ParentFolder)
                                    Next
                                End If
                            End If
                        End If
                    Else
                        ' The failure branch builds the same report but sets DoneFailed and moves
                        ' the files to the failure state instead.
                        Dim stReport As String = "<U><B>DocPrint</B></U>" & vbCrLf
                        stReport = stReport & myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg122") & "<a href=""" & myPDMStandardDocPublication.LogPath & """>" & myPDMStandardDocPublication.LogPath & "</a>" & vbCrLf
                        If ptDocPrint.stPathCreateReport <> "" Then
                            stReport = stReport & vbCrLf & myPDMStandardDocPublication.mcmyCAD.Traduction2("DocPublication.msg123") & "<a href=""" & ptDocPrint.stPathCreateReport & """>" & ptDocPrint.stPathCreateReport & "</a>" & vbCrLf
                        End If
                        stReport = stReport & vbCrLf
                        riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                        riedmtiTaskInstance.SetValEx("myPDMtools-Report", stReturnPath)
                        riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg010-1"), Nothing, stReport.Replace(vbCrLf, "<BR>") & myPDMStandardDocPublication.GetLogString.Replace(vbCrLf, "<BR>"))
                        If rtcmTaskConfigMng.Configuration.Task_StartScheduling = False Then
                            If rtcmTaskConfigMng.Configuration.Task_UseWorkFlows Then
                                If rtcmTaskConfigMng.Configuration.Task_WorkFlowsGlobalResult Then
                                    For Each _rfile As ePDMFile In lstFiles
                                        ' Each file is moved with the failure state and failure
                                        ' comment, using the same loop shape as the success
                                        ' branch.
                                        myPDMStandardDocPublication.mcPdm.ChangeState(rtcmTaskConfigMng.Configuration.Task_WorkFlowsStatesEchec, rtcmTaskConfigMng.Configuration.Task_WorkFlowsTransitionCommentEchec, _rfile.File, _rfile.ParentFolder)
                                    Next
                                End If
                            End If
                        End If
                    End If

                    ' The end notification is sent after either DoWork outcome.
                    If Options_General.Configuration.General_DisableNotify = False Then NotifyStatus("DocPrint", myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg001-2")) 'End sub process

                    ' True here means the task ran through; whether the printing worked is
                    ' recorded in the task status set above.
                    Return True
                Else
                    ' On failed registration only the log and a translated failure message are
                    ' stored, with no report and no workflow moves.
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg006"), Nothing, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg006"))
                    Return False
                End If
            Catch ex As Exception
                ' The error is logged and the task is marked as failed.
                myPDMStandardDocPublication.myCAD_WriteErrInLog(ex, Err)
                ' Nested so that an error while setting the failed status is only logged and the
                ' function still returns False.
                Try
                    riedmtiTaskInstance.SetValEx("myPDMtools-myLog", myPDMStandardDocPublication.GetLogString)
                    riedmtiTaskInstance.SetStatus(EdmTaskStatus.EdmTaskStat_DoneFailed, -1, myPDMStandardDocPublication.mcmyCAD.Traduction2("myPDMtools.msg010-1"), Nothing, myPDMStandardDocPublication.GetLogString.Replace(vbCrLf, "<BR>"))
                Catch ex2 As Exception
                    myPDMStandardDocPublication.myCAD_WriteErrInLog(ex2, Err)
                End Try
                Return False
            Finally
                ' The Finally closes the Standard object on every exit from the Try, including the
                ' Return statements above.
                If Not myPDMStandardDocPublication Is Nothing Then
                    myPDMStandardDocPublication.Close()
                    myPDMStandardDocPublication = Nothing
                End If
            End Try
        End Function
        '*****************************************************************************************************************************************************************************************************
    End Class
End Namespace
