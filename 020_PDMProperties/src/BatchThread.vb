' Writes values computed from per-variable templates into PDM vault variables for a list of files
' or folders. Each outcome goes into one of two report groups, and the form's progress bar is
' updated as the work proceeds. ProcessFilesPDM is the entry point: it logs in if needed and asks
' FreeVarOnly whether check-out is required. It then takes one of three paths: folders through
' UpdateVariablesFolders, files through the vault API (CheckOutFiles, UpdateVariablesAPI,
' CheckinFiles in that order), or files through a direct database connection in
' UpdateVariablesSQL. Every path reads the same flat name/template collection and turns templates
' into values with CalculateValue or CalculateValueForFolder. Progress fields are set by each
' phase and read by delegates run through oForm.Invoke.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports telnoLia

Public Class BatchThread

    ''' <summary>
    ''' Entries to process, each addressed by stFileName. In folder mode that path is resolved with
    ''' GetFolderFromPath; otherwise it is resolved with GetFileFromPath.
    ''' </summary>
    Private clAllFiles As List(Of InfoFile)
    ''' <summary>
    ''' Entries that are never processed. ProcessFilesPDM adds each one to the failure group with
    ''' its own Comment, whatever mode runs.
    ''' </summary>
    Private clNoUsedFiles As List(Of InfoFile)
    ''' <summary>
    ''' Flat 1-based Collection holding pairs: the variable name at an odd index and its value
    ''' template at the next index. Every loop over it steps by 2 and reads both items, so the count
    ''' is expected to be even.
    ''' </summary>
    Private clAllStandardProperties As New Collection

    Private oForm As swffMain
    ''' <summary>
    ''' Progress counter that UpdateProgressBar passes to the form. Each phase sets it and advances
    ''' it as entries are handled.
    ''' </summary>
    Private inCpte As Integer = 0
    ''' <summary>
    ''' Lower bound passed to the form when a phase starts. Nothing here changes it from 0.
    ''' </summary>
    Private iMin As Integer = 0
    ''' <summary>
    ''' Upper bound of the progress bar. Each phase sets it to clAllFiles.Count before invoking
    ''' InitialiseProgressBar.
    ''' </summary>
    Private iMax As Integer
    ''' <summary>
    ''' Caption for the current phase. It is set from a translated message just before
    ''' InitialiseProgressBar is invoked.
    ''' </summary>
    Private sCommentPb As String

    Private myPDMReport As myPDMReport.MyReport
    Private edmVault As IEdmVault11
    Private myCADEpdm As ePDMConnecteur
    ''' <summary>
    ''' Option flags read with Select Case True, so when several flags are True only the first
    ''' matching Case runs.
    ''' </summary>
    Private clOptions As swffMain.ProcessOptions
    Private myPDMstandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' True selects the folder path in ProcessFilesPDM. It also switches the titles of both report
    ''' groups and of the summary lines.
    ''' </summary>
    Private blApplyToFolders As Boolean

    ''' <summary>
    ''' The three delegates wrap the private form-update methods so they can be passed to
    ''' oForm.Invoke, which runs them on the thread that owns the form and waits for them to finish.
    ''' </summary>
    Public Delegate Sub EndTreatment()
    Private FunctionEndTreatment As New EndTreatment(AddressOf EndOfTreatment)

    Public Delegate Sub InitialisePb()
    Private FunctionInitialiseProgressBar As New InitialisePb(AddressOf InitialiseProgressBar)

    Public Delegate Sub DisplayProgressBar()
    Private FunctionDisplayProgressBar As New DisplayProgressBar(AddressOf UpdateProgressBar)

    Private Sub EndOfTreatment()
        oForm.EndTreatment()
    End Sub

    Private Sub InitialiseProgressBar()
        oForm.InitialiseProgressBar(iMin, iMax, sCommentPb)
    End Sub

    Private Sub UpdateProgressBar()
        oForm.DisplayProgressBar(inCpte)
    End Sub

    ''' <summary>
    ''' Only stores the references; no vault or form call happens until ProcessFilesPDM. The
    ''' IEdmVault5 argument is assigned to an IEdmVault11 field, so the object passed in must also
    ''' implement IEdmVault11 for the conversion to succeed.
    ''' </summary>
    Public Sub New(p_oForm As swffMain, p_clAllFiles As List(Of InfoFile), p_clNoUsedFiles As List(Of InfoFile), p_MyReport As myPDMReport.MyReport, _edmVault As EPDM.Interop.epdm.IEdmVault5, _myCADEpdm As ePDMConnecteur, _clOptions As swffMain.ProcessOptions, _clAllStandardProperties As Collection, _myPDMstandard As myPDMStandard2013.Standard, _blApplyToFolders As Boolean)
        clAllFiles = p_clAllFiles
        myPDMReport = p_MyReport
        oForm = p_oForm
        clNoUsedFiles = p_clNoUsedFiles
        edmVault = _edmVault
        myCADEpdm = _myCADEpdm
        clOptions = _clOptions
        clAllStandardProperties = _clAllStandardProperties
        myPDMstandard = _myPDMstandard
        blApplyToFolders = _blApplyToFolders
    End Sub

    ''' <summary>
    ''' Runs one whole batch and then invokes EndOfTreatment on the form. Any exception that escapes
    ''' a phase lands in the Catch at the end, which shows the message and logs it.
    ''' </summary>
    Public Sub ProcessFilesPDM()
        Try
            Dim mcmyCAD As myPDMStandard2013.clmyCAD = myPDMstandard.mcmyCAD
            Dim oLogGroup1 As myPDMReport.MyReportGroup
            Dim oLogGroup2 As myPDMReport.MyReportGroup
            Dim blIsNothingOk As Boolean = True

            ' In both modes group 1 collects successful entries (reported with msg033) and group 2
            ' collects failed ones (msg034); only the titles differ by mode.
            If blApplyToFolders = False Then
                oLogGroup1 = myPDMReport.AddGroup(mcmyCAD.Traduction2("msg078"))
                oLogGroup2 = myPDMReport.AddGroup(mcmyCAD.Traduction2("msg081"))
            Else
                oLogGroup1 = myPDMReport.AddGroup(mcmyCAD.Traduction2("msg075"))
                oLogGroup2 = myPDMReport.AddGroup(mcmyCAD.Traduction2("msg076"))
            End If

            Dim oLogGroupGeneral As myPDMReport.MyReportGeneral = myPDMReport.AddGroupGeneral
            oLogGroupGeneral.WithFirstColunm = 1000
            '--set process start time-------------
            Dim timer As New Stopwatch

            ' The vault to log into is located from the first entry's path. With an empty
            ' clAllFiles, First throws InvalidOperationException and the outer Catch handles it.
            If edmVault.IsLoggedIn = False Then
                myCADEpdm.LoginAutoToVault(myCADEpdm.getVaultByPath(clAllFiles.First.stFileName))
            End If

            ' Timing starts after the login, so the reported duration excludes it.
            timer.Start()

            ' False means at least one listed variable is not a free variable. The API path then
            ' locks files before writing and checks them in afterwards; with True both steps are
            ' skipped.
            blIsNothingOk = FreeVarOnly()


            If blApplyToFolders Then
                UpdateVariablesFolders(oLogGroup1, oLogGroup2)
            Else
                ' If neither blrbAPI nor blrbSQL is True, no file is written and only the unused
                ' entries and the summary reach the report.
                Select Case True
                    Case clOptions.blrbAPI
                        Dim lstFileAttInfo As New List(Of FileAttInfo)
                        Dim edmFile As IEdmFile5
                        Dim edmFolder As IEdmFolder5
                        For Each oInfoFile As InfoFile In clAllFiles
                            ' Entries with FileStatus 1 are skipped without any report line.
                            If oInfoFile.FileStatus <> 1 Then
                                ' GetFileFromPath also returns the containing folder through its
                                ' second argument. That folder is kept with the file for locking
                                ' and for building the local path.
                                edmFile = edmVault.GetFileFromPath(oInfoFile.stFileName, edmFolder)
                                If Not edmFile Is Nothing Then
                                    lstFileAttInfo.Add(New FileAttInfo(edmFile, edmFolder))
                                Else
                                    ' A path the vault does not know is reported as failed right
                                    ' away and never enters lstFileAttInfo, so later phases do not
                                    ' see it.
                                    oLogGroup2.AddItem(oInfoFile.stFileName, mcmyCAD.Traduction2("msg034"), mcmyCAD.Traduction2("msg053-1"), 0, 0)
                                End If
                            End If
                        Next
                        ' Order matters here: values are queued and committed while the files are
                        ' locked, and check-in happens only after the batch commit inside
                        ' UpdateVariablesAPI.
                        If blIsNothingOk = False Then
                            CheckOutFiles(lstFileAttInfo)
                        End If
                        UpdateVariablesAPI(lstFileAttInfo)

                        If blIsNothingOk = False Then
                            CheckinFiles(lstFileAttInfo)
                        End If
                        '----check state of process for each one --------------------------------
                        For Each oFileAttInfo In lstFileAttInfo.FindAll(Function(m As FileAttInfo) m.Sucess = True)
                            ' GetLocalPath with the folder's ID gives the path of the file in that
                            ' particular folder.
                            oLogGroup1.AddItem(oFileAttInfo.edmfile.GetLocalPath(oFileAttInfo.edmfolder.ID), mcmyCAD.Traduction2("msg033"), oFileAttInfo.Comment, 0, 0)
                        Next
                        For Each oFileAttInfo In lstFileAttInfo.FindAll(Function(m As FileAttInfo) m.Sucess = False)
                            'ERREUR
                            oLogGroup2.AddItem(oFileAttInfo.edmfile.GetLocalPath(oFileAttInfo.edmfolder.ID), mcmyCAD.Traduction2("msg034"), oFileAttInfo.Comment, 0, 0)
                        Next
                    ' The SQL path writes and reports on its own and ignores blIsNothingOk, so no
                    ' check-out or check-in happens there.
                    Case clOptions.blrbSQL
                        UpdateVariablesSQL(oLogGroup1, oLogGroup2)
                End Select
            End If

            '---------------------------------------------------------------------------
            For Each oInfoFile As InfoFile In clNoUsedFiles
                oLogGroup2.AddItem(oInfoFile.stFileName, mcmyCAD.Traduction2("msg034"), oInfoFile.Comment, 0, 0)
            Next

            '--Stop the traitment---------------------
            timer.Stop()

            '---- Add Result ------------------------
            If blApplyToFolders = False Then
                ' The summary figures are item counts of the two groups, so group 2 also counts
                ' paths not found in the vault and the unused entries.
                oLogGroupGeneral.addItem(mcmyCAD.Traduction2("msg039"), oLogGroup1.GetItems.Count, "")
                oLogGroupGeneral.addItem(mcmyCAD.Traduction2("msg040"), oLogGroup2.GetItems.Count, "")
            Else
                oLogGroupGeneral.addItem(mcmyCAD.Traduction2("msg079"), oLogGroup1.GetItems.Count, "")
                oLogGroupGeneral.addItem(mcmyCAD.Traduction2("msg080"), oLogGroup2.GetItems.Count, "")
            End If

            ' TimeSpan.ToString gives "hh:mm:ss.fffffff", so the first 8 characters keep hours,
            ' minutes and seconds; for example "00:01:23.4567890" becomes "00:01:23".
            oLogGroupGeneral.addItem(mcmyCAD.Traduction2("msg041"), Left(timer.Elapsed.ToString(), 8), "")
            mcmyCAD = Nothing
            oForm.Invoke(FunctionEndTreatment)
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when every listed variable that exists in the vault is a free variable, and
    ''' False at the first one that is not. Names not found in the vault are ignored, and an empty
    ''' collection gives True.
    ''' </summary>
    Private Function FreeVarOnly() As Boolean
        Dim mgr5 As IEdmVariableMgr5
        ' The vault object also implements IEdmVariableMgr5; this assignment converts the
        ' reference to that interface.
        mgr5 = edmVault
        For indx As Integer = 1 To clAllStandardProperties.Count Step 2
            Dim oVariable As IEdmVariable5 = Nothing
            oVariable = mgr5.GetVariable(CStr(clAllStandardProperties.Item(indx)))
            If Not oVariable Is Nothing Then
                If myPDMstandard.mcPdm.isFreeVariable(oVariable) = False Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' For each folder path, computes every template with CalculateValueForFolder and writes it
    ''' straight into the folder's variables. Nothing is queued: each variable is flushed as soon as
    ''' it is set.
    ''' </summary>
    Private Sub UpdateVariablesFolders(ByRef oLogGroup1 As myPDMReport.MyReportGroup, ByRef oLogGroup2 As myPDMReport.MyReportGroup)
        Try
            sCommentPb = myPDMstandard.mcmyCAD.Traduction2("msg074")

            iMax = clAllFiles.Count

            ' Invoke blocks until the form has applied iMin, iMax and sCommentPb, so the fields
            ' are not changed while the form reads them.
            oForm.Invoke(FunctionInitialiseProgressBar)

            inCpte = 0

            Dim edmVar5 As IEdmVariableMgr5
            edmVar5 = edmVault

            Dim edmFolder5 As IEdmFolder5


            Dim stName As String
            Dim stValue As String
            For Each oInfoFile As InfoFile In clAllFiles

                Dim blFileOk1 As Boolean = True

                Dim stRefProcess As String = ""

                ' DoEvents processes messages queued for the current thread between entries.
                Application.DoEvents()

                edmFolder5 = edmVault.GetFolderFromPath(oInfoFile.stFileName)

                ' The counter advances only for folders that exist, so missing folders leave the
                ' bar short of iMax.
                If Not edmFolder5 Is Nothing Then '** Le File doit exister dans la base **
                    inCpte += 1

                    For iStandardPros As Integer = 1 To clAllStandardProperties.Count Step 2
                        stName = clAllStandardProperties(iStandardPros)
                        stValue = clAllStandardProperties(iStandardPros + 1)

                        ' The value is computed even when the variable turns out to be missing;
                        ' only the write below depends on the lookup.
                        Dim strResult As String = CalculateValueForFolder(edmFolder5, stValue)

                        ' The folder object is used through its IEdmEnumeratorVariable5 interface
                        ' to set and flush variables.
                        Dim edmEnumeratorVariable As IEdmEnumeratorVariable5 = edmFolder5
                        Dim _edmVariable5 As IEdmVariable5 = edmVar5.GetVariable(stName)

                        '--update solidworks variable---------------------------

                        If Not _edmVariable5 Is Nothing Then
                            edmEnumeratorVariable.SetVar(_edmVariable5.Name, "", strResult, True)
                            ' Flush is called after each SetVar, so values written before a later
                            ' failure stay saved.
                            edmEnumeratorVariable.Flush()
                        Else
                            'ERREUR
                            blFileOk1 = False
                            ' Details accumulate as tab-indented lines separated by <BR>, the same
                            ' format the file paths use for their report comments.
                            stRefProcess = stRefProcess + vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg062", stName) + "<BR>"
                            myPDMstandard.myCAD_WriteInLog(edmFolder5.Name + ", " + myPDMstandard.mcmyCAD.Traduction2("msg062", stName))
                        End If
                    Next
                Else
                    ' The folder path was not found in the vault, so the entry fails without any
                    ' variable being attempted.
                    blFileOk1 = False
                    stRefProcess += myPDMstandard.mcmyCAD.Traduction2("msg065")
                    myPDMstandard.myCAD_WriteInLog(oInfoFile.stFileName + ": " + myPDMstandard.mcmyCAD.Traduction2("msg065"))
                End If


                '---then Add informations into the log-------------------------------------------------------------
                If blFileOk1 = True Then
                    oLogGroup1.AddItem(edmFolder5.Name, myPDMstandard.mcmyCAD.Traduction2("msg033"), oInfoFile.stFileName, 0, 0)
                Else
                    ' A missing folder has no name, so the input path identifies the entry
                    ' instead.
                    oLogGroup2.AddItem(If(edmFolder5 Is Nothing, oInfoFile.stFileName, edmFolder5.Name), myPDMstandard.mcmyCAD.Traduction2("msg034"), stRefProcess, 0, 0)
                End If

                oForm.Invoke(FunctionDisplayProgressBar)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("error in UpdateVariablesFolders")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Checks in entries whose FileCheckIn is False and that are locked after a refresh. Entries
    ''' that are not locked keep their Sucess and Comment unchanged. Each outcome of
    ''' clServiceCheckIn is recorded on the entry itself.
    ''' </summary>
    Private Sub CheckinFiles(ByRef lstFileAttInfo As List(Of FileAttInfo))

        Try
            sCommentPb = myPDMstandard.mcmyCAD.Traduction2("msg059")

            ' The bar range is clAllFiles.Count, while the counter advances once per entry handled
            ' here.
            iMax = clAllFiles.Count       '** Car 1 Pourcent -> 1 Fichier **

            oForm.Invoke(FunctionInitialiseProgressBar)

            inCpte = 0

            Dim serviceCheckIn As New clServiceCheckIn(clOptions.oCheckInOptions, edmVault, myPDMstandard.iLanguage)

            For Each oFileAttInfo As FileAttInfo In lstFileAttInfo.FindAll(Function(m As FileAttInfo) m.FileCheckIn = False)
                Application.DoEvents()
                Try
                    ' Refresh re-reads the file state from the vault, so IsLocked reflects the
                    ' state after the batch commit rather than the state cached at check-out.
                    oFileAttInfo.edmfile.Refresh()
                    If oFileAttInfo.edmfile.IsLocked = True Then
                        Dim stResult As String = String.Empty
                        ' The result text is appended after a <br> whether check-in succeeds or
                        ' fails, so the report keeps the earlier update details as well.
                        If serviceCheckIn.CheckInFile(oFileAttInfo.edmfile, stResult) Then
                            oFileAttInfo.Sucess = True
                            oFileAttInfo.Comment += "<br>" + stResult
                        Else
                            oFileAttInfo.Sucess = False
                            oFileAttInfo.Comment += "<br>" + stResult
                        End If
                    End If
                Catch ex As Exception
                    ' A per-file error marks only that entry as failed and moves to the next one
                    ' without advancing the progress counter.
                    myPDMstandard.myCAD_WriteInLog(ex.ToString)
                    oFileAttInfo.Sucess = False
                    oFileAttInfo.Comment += "<br>" + myPDMstandard.mcmyCAD.Traduction2("msg067-2") + Err.Description
                    Continue For
                End Try

                inCpte += 1
                oForm.Invoke(FunctionDisplayProgressBar)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("error in CheckinFiles")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Locks each entry that is not already locked, in its own folder. A file that is already
    ''' locked, by anyone, is left as it is. A lock failure overwrites the entry's Comment instead
    ''' of appending to it and sets Sucess to False. The loop then moves on without counting the
    ''' entry.
    ''' </summary>
    Private Sub CheckOutFiles(ByRef lstFileAttInfo As List(Of FileAttInfo))

        Try
            sCommentPb = myPDMstandard.mcmyCAD.Traduction2("msg058")

            iMax = clAllFiles.Count

            oForm.Invoke(FunctionInitialiseProgressBar)
            Dim edmFile As IEdmFile5

            For Each oFileAttInfo As FileAttInfo In lstFileAttInfo
                Application.DoEvents()
                edmFile = oFileAttInfo.edmfile

                Try
                    If edmFile.IsLocked = False Then
                        ' LockFile gets the folder ID stored with the file, which identifies the
                        ' folder the file is locked in when it has more than one.
                        edmFile.LockFile(oFileAttInfo.edmfolder.ID, 0, 0)
                    End If
                Catch ex As Exception
                    myPDMstandard.myCAD_WriteInLog(ex.ToString)
                    oFileAttInfo.Comment = (myPDMstandard.mcmyCAD.Traduction2("msg067-1") + "<BR>" + Err.Description)
                    oFileAttInfo.Sucess = False

                    Continue For '*** si le fichier est deja locke par un autre utilisateur ***
                End Try


                inCpte += 1
                oForm.Invoke(FunctionDisplayProgressBar)
            Next
        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("error in CheckOutFiles")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Queues every variable write for all entries into one IEdmBatchUpdate2 and commits them
    ''' together at the end. Per-entry problems are written to that entry's Comment and Sucess.
    ''' Commit errors are only logged and announced, and they leave each FileAttInfo's Sucess as it
    ''' is.
    ''' </summary>
    Private Sub UpdateVariablesAPI(LstFile As List(Of FileAttInfo))
        Dim edmFile As IEdmFile5
        Dim stValuesConfigs As New List(Of String)
        Dim lstErrors As New List(Of String)

        Dim Batch As IEdmBatchUpdate2
        ' The batch object collects SetVar calls in memory; nothing reaches the vault until
        ' CommitUpdate.
        Batch = edmVault.CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
        Try
            Dim stName As String
            Dim stValue As String
            Dim mgr5 As IEdmVariableMgr5
            Dim edmFolder5 As IEdmFolder5
            sCommentPb = myPDMstandard.mcmyCAD.Traduction2("msg060")

            iMax = clAllFiles.Count

            oForm.Invoke(FunctionInitialiseProgressBar)

            inCpte = 0

            mgr5 = edmVault
            Dim aErrors() As EdmBatchError2 = Nothing

            For Each oFileAttInfo In LstFile
                Application.DoEvents()
                edmFile = oFileAttInfo.edmfile
                edmFolder5 = oFileAttInfo.edmfolder
                inCpte += 1

                ' The configuration choice is: "@" if present, else the empty name if present,
                ' else the first name in the list, and the empty name for an empty list. For
                ' example, {"Default", "Alt"} gives "Default", while {"Alt", "@"} gives "@".
                stValuesConfigs = GetFilesConfigurations(edmFile)
                Dim stUsedConfig As String
                If stValuesConfigs.Contains("@") Then
                    stUsedConfig = "@"
                ElseIf stValuesConfigs.Contains("") Then
                    stUsedConfig = ""
                ElseIf stValuesConfigs.Count = 0 Then
                    stUsedConfig = ""
                Else
                    stUsedConfig = stValuesConfigs.Item(0)
                End If


                For iStandardPros As Integer = 1 To clAllStandardProperties.Count Step 2

                    stName = clAllStandardProperties(iStandardPros)
                    stValue = clAllStandardProperties(iStandardPros + 1)

                    ' When values must come from a named configuration that this file lacks
                    ' (compared case-insensitively), the file fails and Exit For skips all its
                    ' remaining variables.
                    If clOptions.blrbFromConfig AndAlso
                       stValuesConfigs.Exists(Function(m As String) m.ToLower = clOptions.blrbFromConfigName.ToLower) = False Then
                        oFileAttInfo.Sucess = False
                        oFileAttInfo.Comment += (vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg064-1", clOptions.blrbFromConfigName) + "<BR>")
                        myPDMstandard.myCAD_WriteInLog(edmFile.Name + ", " + myPDMstandard.mcmyCAD.Traduction2("msg064-1", clOptions.blrbFromConfigName))
                        Exit For
                    End If
                    Dim stNewValue As String = String.Empty
                    ' The value is read either with no configuration name or with the configured
                    ' source name; if neither flag is True, stNewValue stays empty.
                    Select Case True
                        Case clOptions.blrbFromFirstConfig
                            stNewValue = CalculateValue(edmFile, edmFolder5, stValue, String.Empty)
                        Case clOptions.blrbFromConfig
                            stNewValue = CalculateValue(edmFile, edmFolder5, stValue, clOptions.blrbFromConfigName)

                    End Select

                    Dim dtNewValue As Date = Nothing
                    Dim blIsADateVariable As Boolean = False


                    Dim _edmVariable5 As IEdmVariable5 = mgr5.GetVariable(stName)

                    If Not _edmVariable5 Is Nothing Then '** Do we find the Variable in Variables list ? **
                        ' Date variables accept the value only if Date.TryParse succeeds under the
                        ' current culture. A parsed value is written as ToShortDateString; a value
                        ' that does not parse fails this variable and Continue For moves to the
                        ' next one.
                        If _edmVariable5.VariableType = EdmVariableType.EdmVarType_Date Then
                            If Date.TryParse(stNewValue, dtNewValue) Then
                                blIsADateVariable = True
                            Else
                                oFileAttInfo.Sucess = False
                                oFileAttInfo.Comment += vbTab + vbTab + "'" + stNewValue + "', " + myPDMstandard.mcmyCAD.Traduction2("msg083") + _edmVariable5.Name + "<BR>"
                                myPDMstandard.myCAD_WriteInLog(edmFile.Name + "-> '" + stNewValue + "', " + myPDMstandard.mcmyCAD.Traduction2("msg083") + _edmVariable5.Name)
                                Continue For
                            End If
                        End If

                        '--update solidworks variable---------------------------
                        Select Case True
                            Case clOptions.blrbFirstConfig
                                oFileAttInfo.Comment += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg053-1", _edmVariable5.Name, stNewValue, stUsedConfig) + "<BR>"

                                If blIsADateVariable = False Then
                                    Batch.SetVar(edmFile.ID, _edmVariable5.ID, stNewValue, stUsedConfig)
                                Else
                                    Batch.SetVar(edmFile.ID, _edmVariable5.ID, dtNewValue.ToShortDateString, stUsedConfig)
                                End If
                            Case clOptions.blrbConfig

                                Dim blIsValide As Boolean = False
                                For Each stValuesConfig As String In stValuesConfigs
                                    ' The configuration list is split on ';' and each
                                    ' configuration is tested against every pattern, so a
                                    ' configuration matching two patterns is queued twice with the
                                    ' same value.
                                    For Each configWildcard As String In clOptions.stbConfig.Split(";")
                                        If myPDMstandard.mcStrings.CheckEgalityWithJoker(stValuesConfig, configWildcard) Then
                                            oFileAttInfo.Comment += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg053-1", _edmVariable5.Name, stNewValue, stValuesConfig) + "<BR>"
                                            If blIsADateVariable = False Then
                                                Batch.SetVar(edmFile.ID, _edmVariable5.ID, stNewValue, stValuesConfig)
                                            Else
                                                Batch.SetVar(edmFile.ID, _edmVariable5.ID, dtNewValue.ToShortDateString, stValuesConfig)
                                            End If
                                            blIsValide = True
                                        End If
                                    Next
                                Next
                                ' No matching configuration fails the file and stops its remaining
                                ' variables. On a match, Continue For simply moves on to the next
                                ' variable.
                                If blIsValide = False Then
                                    oFileAttInfo.Sucess = False
                                    oFileAttInfo.Comment += vbTab + vbTab + clOptions.stbConfig + ": " + myPDMstandard.mcmyCAD.Traduction2("msg064") + "<BR>"
                                    myPDMstandard.myCAD_WriteInLog(edmFile.Name + ", " + clOptions.stbConfig + ": " + myPDMstandard.mcmyCAD.Traduction2("msg064"))
                                    Exit For
                                Else
                                    Continue For
                                End If
                            Case clOptions.blrbAllConfig
                                ' Without per-configuration sources, the single value computed
                                ' above is queued once with EdmBatch_AllConfigs. Otherwise the
                                ' value is recomputed for each configuration using that
                                ' configuration's own name.
                                If clOptions.blrbFromAllConfigs = False Then
                                    oFileAttInfo.Comment += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg053-2", _edmVariable5.Name, stNewValue) + "<BR>"
                                    If blIsADateVariable = False Then
                                        Batch.SetVar(edmFile.ID, _edmVariable5.ID, stNewValue, "", EdmBatchFlags.EdmBatch_AllConfigs)
                                    Else
                                        Batch.SetVar(edmFile.ID, _edmVariable5.ID, dtNewValue.ToShortDateString, "", EdmBatchFlags.EdmBatch_AllConfigs)
                                    End If

                                Else
                                    For Each stValuesConfig As String In stValuesConfigs
                                        stNewValue = CalculateValue(edmFile, edmFolder5, stValue, stValuesConfig)

                                        oFileAttInfo.Comment += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg053-1", _edmVariable5.Name, stNewValue, stValuesConfig) + "<BR>"
                                        If blIsADateVariable = False Then
                                            Batch.SetVar(edmFile.ID, _edmVariable5.ID, stNewValue, stValuesConfig)
                                        Else
                                            Batch.SetVar(edmFile.ID, _edmVariable5.ID, dtNewValue.ToShortDateString, stValuesConfig)
                                        End If
                                    Next
                                End If
                        End Select
                    Else
                        'Ajouter erreur de variable
                        oFileAttInfo.Sucess = False
                        oFileAttInfo.Comment += (vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg062", stName) + "<BR>")
                        myPDMstandard.myCAD_WriteInLog(edmFile.Name + ", " + myPDMstandard.mcmyCAD.Traduction2("msg062", stName))
                    End If

                Next

                oForm.Invoke(FunctionDisplayProgressBar)
                stValuesConfigs.Clear()
            Next

            aErrors = Nothing
            Try
                ' CommitUpdate writes everything queued above and returns per-file failures in
                ' aErrors. Those are turned into "name|;|message" lines, logged, and announced
                ' with a single message box.
                Batch.CommitUpdate(aErrors, Nothing)
                lstErrors = GetErrorsBatchUpdate(aErrors)
                If lstErrors.Count > 0 Then
                    MessageBox.Show(myPDMstandard.mcmyCAD.Traduction2("msg067"), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    For Each stError As String In lstErrors
                        myPDMstandard.myCAD_WriteInLog(stError)
                    Next
                End If
            Catch ex As Exception
                myPDMstandard.myCAD_WriteInLog(Err.Description)
                myPDMstandard.myCAD_WriteInLog(ex.ToString)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("error in UpdateVariablesAPI")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Writes variable values through an OleDb connection built from the vault's database details
    ''' and the SQL credentials in clOptions, instead of the batch API. Files are neither locked nor
    ''' checked in. Each value is written against the file's current version, and each file is
    ''' reported as it is processed.
    ''' </summary>
    Private Sub UpdateVariablesSQL(ByRef oLogGroup1 As myPDMReport.MyReportGroup, ByRef oLogGroup2 As myPDMReport.MyReportGroup)

        Dim CurrentFile As IEdmFile5 = Nothing
        Dim stValuesConfigs As New List(Of String)
        Dim SWFile As String = ""
        Dim Folder As String = ""

        Dim dbConnexion As New OleDb.OleDbConnection
        Try
            ' SWFile and Folder are filled by GetDbServerAndDbName and then passed unchanged to
            ' FormatConnexionString.
            myPDMstandard.mcPdm.GetDbServerAndDbName(SWFile, Folder, edmVault)

            Dim stConnexionString As String = myPDMstandard.mcPdm.FormatConnexionString(SWFile, Folder, clOptions.sUserSQL, clOptions.sPasswordSQL)

            dbConnexion.ConnectionString = stConnexionString
            Try
                dbConnexion.Open()
            Catch ex As Exception
                myPDMstandard.myCAD_WriteInLog(ex.ToString)
                MessageBox.Show(myPDMstandard.mcmyCAD.Traduction2("msg057"), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                ' If the connection fails, the method returns before any progress or report entry
                ' is made, so only unused entries and the summary appear.
                Exit Sub
            End Try

            sCommentPb = myPDMstandard.mcmyCAD.Traduction2("msg061")

            iMax = clAllFiles.Count

            oForm.Invoke(FunctionInitialiseProgressBar)

            inCpte = 0
            Dim edmFolder5 As IEdmFolder5
            Dim edmPos As IEdmPos5
            For Each oInfoFile As InfoFile In clAllFiles
                Dim edmVar5 As IEdmVariableMgr5
                Dim stRefProcess As String = ""
                Dim blFileOk1 As Boolean = True

                edmVar5 = edmVault
                Application.DoEvents()

                ' The file's folder is taken from its first folder position, since only a path was
                ' given.
                CurrentFile = edmVault.GetFileFromPath(oInfoFile.stFileName, Nothing)
                If Not CurrentFile Is Nothing Then
                    edmPos = CurrentFile.GetFirstFolderPosition
                    edmFolder5 = CurrentFile.GetNextFolder(edmPos)
                    inCpte += 1
                    Dim lePDMFile As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(edmVault, CurrentFile, edmFolder5)
                    stValuesConfigs = GetFilesConfigurations(CurrentFile)
                    Dim stUsedConfig As String
                    ' Same configuration choice as in UpdateVariablesAPI: "@", then the empty
                    ' name, then the first configuration.
                    If stValuesConfigs.Contains("@") Then
                        stUsedConfig = "@"
                    ElseIf stValuesConfigs.Contains("") Then
                        stUsedConfig = ""
                    ElseIf stValuesConfigs.Count = 0 Then
                        stUsedConfig = ""
                    Else
                        stUsedConfig = stValuesConfigs.Item(0)
                    End If

                    ' A lock held by someone else is only noted in the details; the database write
                    ' still goes ahead.
                    If CurrentFile.IsLocked Then
                        stRefProcess += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg066-1", CurrentFile.LockedOnComputer, CurrentFile.LockedByUser.Name) + "<BR>"
                    End If

                    For iStandardPros As Integer = 1 To clAllStandardProperties.Count Step 2

                        Dim stName As String = clAllStandardProperties(iStandardPros)
                        Dim stValue As String = clAllStandardProperties(iStandardPros + 1)

                        If clOptions.blrbFromConfig AndAlso
                           stValuesConfigs.Exists(Function(m As String) m.ToLower = clOptions.blrbFromConfigName.ToLower) = False Then
                            blFileOk1 = False
                            stRefProcess += (vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg064-1", clOptions.blrbFromConfigName) + "<BR>")
                            myPDMstandard.myCAD_WriteInLog(CurrentFile.Name + ", " + myPDMstandard.mcmyCAD.Traduction2("msg064-1", clOptions.blrbFromConfigName))
                            Exit For
                        End If

                        Dim stNewValue As String = String.Empty
                        Select Case True
                            Case clOptions.blrbFromFirstConfig
                                stNewValue = CalculateValue(CurrentFile, edmFolder5, stValue, String.Empty)
                            Case clOptions.blrbFromConfig
                                stNewValue = CalculateValue(CurrentFile, edmFolder5, stValue, clOptions.blrbFromConfigName)

                        End Select

                        Dim _edmVariable5 As IEdmVariable5 = edmVar5.GetVariable(stName)

                        If Not _edmVariable5 Is Nothing Then '** Do we find the Variable in Variables list ? **
                            Dim SLVariable As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMVariable(_edmVariable5.Name, _edmVariable5.ID, _edmVariable5.VariableType)

                            '--update solidworks variable---------------------------
                            Select Case True
                                Case clOptions.blrbFirstConfig
                                    stRefProcess += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg053-1", _edmVariable5.Name, stNewValue, stUsedConfig) + "<BR>"
                                    ' The value goes to the file's current version in the chosen
                                    ' configuration.
                                    lePDMFile.SetVariableValueWithConfig(dbConnexion, SLVariable, lePDMFile.File.CurrentVersion, stNewValue, stUsedConfig)
                                Case clOptions.blrbConfig

                                    Dim blIsValide As Boolean = False
                                    For Each stValuesConfig As String In stValuesConfigs
                                        ' A configuration matching several ';'-separated patterns
                                        ' is written once per matching pattern.
                                        For Each configWildcard As String In clOptions.stbConfig.Split(";")
                                            If myPDMstandard.mcStrings.CheckEgalityWithJoker(stValuesConfig, configWildcard) Then
                                                stRefProcess += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg053-1", _edmVariable5.Name, stNewValue, stValuesConfig) + "<BR>"
                                                lePDMFile.SetVariableValueWithConfig(dbConnexion, SLVariable, lePDMFile.File.CurrentVersion, stNewValue, stValuesConfig)
                                                blIsValide = True
                                            End If

                                        Next
                                    Next
                                    ' As in UpdateVariablesAPI, no match fails the file and ends
                                    ' its variable loop.
                                    If blIsValide = False Then
                                        blFileOk1 = False
                                        stRefProcess += vbTab + vbTab + clOptions.stbConfig + ": " + myPDMstandard.mcmyCAD.Traduction2("msg064") + "<BR>"
                                        myPDMstandard.myCAD_WriteInLog(CurrentFile.Name + ", " + clOptions.stbConfig + ": " + myPDMstandard.mcmyCAD.Traduction2("msg064"))
                                        Exit For
                                    Else
                                        Continue For
                                    End If
                                ' This path has no all-configurations flag, so a write is issued
                                ' for each listed configuration; a file with no configurations
                                ' gets none.
                                Case clOptions.blrbAllConfig
                                    If clOptions.blrbFromAllConfigs = False Then
                                        stRefProcess += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg053-2", _edmVariable5.Name, stNewValue) + "<BR>"

                                        For Each stValueConfig As String In stValuesConfigs
                                            lePDMFile.SetVariableValueWithConfig(dbConnexion, SLVariable, lePDMFile.File.CurrentVersion, stNewValue, stValueConfig)
                                        Next
                                    Else
                                        For Each stValueConfig As String In stValuesConfigs

                                            stNewValue = CalculateValue(CurrentFile, edmFolder5, stValue, stValueConfig)

                                            stRefProcess += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg053-1", _edmVariable5.Name, stNewValue, stValueConfig) + "<BR>"
                                            lePDMFile.SetVariableValueWithConfig(dbConnexion, SLVariable, lePDMFile.File.CurrentVersion, stNewValue, stValueConfig)
                                        Next

                                    End If
                            End Select
                        Else
                            'Ajouter erreur de configuration
                            blFileOk1 = False
                            stRefProcess += vbTab + vbTab + myPDMstandard.mcmyCAD.Traduction2("msg062", stName) + "<BR>"
                            myPDMstandard.myCAD_WriteInLog(CurrentFile.Name + ", " + myPDMstandard.mcmyCAD.Traduction2("msg062", stName))
                        End If
                    Next
                Else
                    blFileOk1 = False
                    stRefProcess += myPDMstandard.mcmyCAD.Traduction2("msg065")
                    myPDMstandard.myCAD_WriteInLog(oInfoFile.stFileName + ": " + myPDMstandard.mcmyCAD.Traduction2("msg065"))
                End If


                '---then Add informations into the log-------------------------------------------------------------
                If blFileOk1 = True Then
                    ' A success entry still lists every value written, plus any lock note.
                    oLogGroup1.AddItem(CurrentFile.Name, myPDMstandard.mcmyCAD.Traduction2("msg033"), stRefProcess, 0, 0)
                Else
                    oLogGroup2.AddItem(If(CurrentFile Is Nothing, oInfoFile.stFileName, CurrentFile.Name), myPDMstandard.mcmyCAD.Traduction2("msg034"), stRefProcess, 0, 0)
                End If

                oForm.Invoke(FunctionDisplayProgressBar)
                stValuesConfigs.Clear()
            Next
            ' The connection is closed on the normal path here and in the Catch on the error path.
            dbConnexion.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("error in UpdateVariablesSQL")
            dbConnexion.Close()
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' stPropertyValue holds a template and a counter value, joined by the separator character used
    ''' in the Split calls; a string without that separator makes Split(...)(1) throw, and the Catch
    ''' then returns "Error". Every pipe-delimited token such as "|X|" is replaced by
    ''' FieldConverter2.matchEvaluatorFunction, so "|A|-|B|" becomes the two resolved values joined
    ''' by "-".
    ''' </summary>
    Private Function CalculateValue(edmFile As IEdmFile5, edmParentFolder As IEdmFolder5, stPropertyValue As String, sConfigName As String) As String
        Try
            Dim strResult As String = ""
            Dim strCounter As String = ""

            Dim stValue As String = stPropertyValue.Split("�")(0)
            Dim strCounterValue As String = stPropertyValue.Split("�")(1)
            Dim lFieldConverter As Talsaro.ePDMCore.Library.FieldConverter2

            If strCounterValue <> "" Then
                ' The counter name starts 8 characters after "Counter#" and ends at the next '|'.
                ' For the template "P-|Counter#C1|" with counter value "0042", that name is "C1",
                ' and Replace turns the template into "P-|Counter#0042|" before the tokens are
                ' resolved.
                Dim intIndexCounter As Integer = stValue.IndexOf("Counter#") + 8
                strCounter = stValue.Substring(intIndexCounter, stValue.IndexOf("|", intIndexCounter) - intIndexCounter)
                ' Replace changes every occurrence of the counter name in the template, not only
                ' the one inside the Counter# token.
                Dim stNewPropertyValue As String = stValue.Replace(strCounter, strCounterValue)

                If sConfigName = String.Empty Then
                    ' An empty configuration name uses the two-argument converter; a named
                    ' configuration uses the overload that takes the name and also sets
                    ' GetDocIFnotValueConfig to False.
                    lFieldConverter = New Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmParentFolder)
                Else
                    lFieldConverter = New Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmParentFolder, sConfigName)
                    lFieldConverter.GetDocIFnotValueConfig = False
                End If

                strResult = System.Text.RegularExpressions.Regex.Replace(stNewPropertyValue, "[|]{1}([^|]*)[|]{1}", AddressOf lFieldConverter.matchEvaluatorFunction)
            Else
                If sConfigName = String.Empty Then
                    lFieldConverter = New Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmParentFolder)
                Else
                    lFieldConverter = New Talsaro.ePDMCore.Library.FieldConverter2(edmFile, edmParentFolder, sConfigName)
                    lFieldConverter.GetDocIFnotValueConfig = False
                End If

                strResult = System.Text.RegularExpressions.Regex.Replace(stValue, "[|]{1}([^|]*)[|]{1}", AddressOf lFieldConverter.matchEvaluatorFunction)
            End If

            Return strResult
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("Error in CalculateValue")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            ' Errors are shown, logged and turned into the text "Error", so the caller's loop
            ' continues with that text as the value.
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Same template and counter handling as CalculateValue, but the converter is built from the
    ''' folder alone, with no file or configuration.
    ''' </summary>
    Private Function CalculateValueForFolder(edmFolder As IEdmFolder5, stPropertyValue As String) As String
        Try
            Dim strResult As String = ""
            Dim strCounter As String = ""

            Dim stValue As String = stPropertyValue.Split("�")(0)
            Dim strCounterValue As String = stPropertyValue.Split("�")(1)
            Dim lFieldConverter As Talsaro.ePDMCore.Library.FieldConverter2

            If strCounterValue <> "" Then
                Dim intIndexCounter As Integer = stValue.IndexOf("Counter#") + 8
                strCounter = stValue.Substring(intIndexCounter, stValue.IndexOf("|", intIndexCounter) - intIndexCounter)
                Dim stNewPropertyValue As String = stValue.Replace(strCounter, strCounterValue)

                lFieldConverter = New Talsaro.ePDMCore.Library.FieldConverter2(edmFolder)

                strResult = System.Text.RegularExpressions.Regex.Replace(stNewPropertyValue, "[|]{1}([^|]*)[|]{1}", AddressOf lFieldConverter.matchEvaluatorFunction)
            Else

                lFieldConverter = New Talsaro.ePDMCore.Library.FieldConverter2(edmFolder)

                strResult = System.Text.RegularExpressions.Regex.Replace(stValue, "[|]{1}([^|]*)[|]{1}", AddressOf lFieldConverter.matchEvaluatorFunction)
            End If

            Return strResult
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("Error in CalculateValue")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return "Error"
        End Try
    End Function


    ''' <summary>
    ''' Resolves the file IDs in the batch errors to file names with a single GetObjects call. Each
    ''' error becomes one "name|;|message" string, with the message text taken from GetErrorString.
    ''' If Errors is Nothing, LBound throws and the Catch returns the empty list, so no message box
    ''' follows.
    ''' </summary>
    Private Function GetErrorsBatchUpdate(Errors() As EdmBatchError2) As List(Of String)

        Dim stErrorMessage As String = Nothing
        Dim oName As String = Nothing
        Dim FileName As String = Nothing
        Dim result As New List(Of String)
        Try

            Dim i As Integer = LBound(Errors, 1)
            Dim N As Integer = UBound(Errors, 1)

            Dim TypeEdmObject As IEdmVault9 = edmVault
            ' oInfo(N) has N+1 elements, indexes 0 to N, so it lines up index for index with
            ' Errors.
            Dim oInfo(N) As EdmObjectInfo
            Dim j As Integer
            For j = i To N
                oInfo(j).meType = EdmObjectType.EdmObject_File
                oInfo(j).moObjectID = Errors(j).mlFileID
            Next

            ' GetObjects fills mpoObject in each EdmObjectInfo element; each element is then
            ' checked for type and ID before the object is cast to IEdmFile6.
            TypeEdmObject.GetObjects(oInfo)

            While i <= N
                If Errors(i).mlFileID > 0 Then
                    Dim currentFileID As Integer = oInfo(i).moObjectID
                    If oInfo(i).meType = EdmObjectType.EdmObject_File And currentFileID = Errors(i).mlFileID Then
                        FileName = CType(oInfo(i).mpoObject, IEdmFile6).Name
                    End If
                End If

                ' GetErrorString turns the numeric error code into a message through its ByRef
                ' arguments.
                edmVault.GetErrorString(Errors(i).mlErrorCode, stErrorMessage, oName)
                result.Add(FileName + "|;|" + stErrorMessage)
                i = i + 1
            End While
            Return result

        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("error in GetErrorsBatchUpdate")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return result
        End Try
    End Function


    ''' <summary>
    ''' Walks the vault's string list from its head position until the position is null and copies
    ''' each configuration name. On any error it returns an empty list, which makes the callers fall
    ''' back to the empty configuration name.
    ''' </summary>
    Private Function GetFilesConfigurations(edmFile As IEdmFile5) As List(Of String)
        Try
            Dim result As New List(Of String)
            Dim stPos As IEdmPos5
            Dim strLst As EdmStrLst5 = edmFile.GetConfigurations(Nothing)
            stPos = strLst.GetHeadPosition()
            While Not stPos.IsNull
                result.Add(strLst.GetNext(stPos))
            End While
            Return result
        Catch ex As Exception
            myPDMstandard.myCAD_WriteInLog("error in GetFilesConfigurations")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            Return New List(Of String)
        End Try
    End Function

    ''' <summary>
    ''' Splits on every '&amp;', so "a&amp;&amp;b" gives three items with an empty middle one.
    ''' </summary>
    Private Function GetSplit(ByVal stValue As String) As String()

        Return stValue.Split("&"c)

    End Function

End Class
