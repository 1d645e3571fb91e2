' Imports an Excel worksheet into a PDM vault: each row names a file, a folder or a variable
' value, and its other columns become variable values, a target revision, templates and a
' permission source. ExecuteFillcard calls ProcessReprise, which reads the sheet, separates folder
' rows and files to create, creates the files, writes variables row by row through
' ApplyModificationVarToFile, builds folders, checks files in and sets revisions last. Variable
' writes go either to a batch queue committed by UpdateInfoToDatabase or straight through SQL.
' _glFilesToUnlock and _glFileNameRevision carry files between phases, and the caller's lists of
' finished keys let a stopped run resume.
Option Explicit On

Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.IO

Public Class clImport
    ''' <summary>
    ''' Supplies the logging calls (myCAD_WriteInLog, myCAD_WriteErrInLog), the translated report
    ''' text from mcmyCAD.Traduction2, the "|;|" splitter in mcStrings and the numeric helpers in
    ''' mcMath that every phase below relies on.
    ''' </summary>
    Private myCADstandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Form that owns the swfProgress bar and the lblTraitement label that each phase updates.
    ''' Checkbox states and the stop flags are read from My.Forms.frmDataRecovery instead.
    ''' </summary>
    Private _oForm As Global.DataRecovery.Talsaro.EPDM.DataRecovery.frmDataRecovery

    ''' <summary>
    ''' Vault used for every lookup. It is also assigned to IEdmUserMgr5/7 and IEdmVariableMgr5
    ''' variables to reach those interfaces of the same COM object.
    ''' </summary>
    Private _iedmGlobalVault As IEdmVault8

    Private _ssSheetName As String
    ''' <summary>
    ''' Start folder of the run. It is the recursive search root when rows are looked up by name,
    ''' and the base path for folder rows given without the vault root.
    ''' </summary>
    Private edmFolderToProcess As IEdmFolder5
    Private stExcelFile As String

    ''' <summary>
    ''' File templates offered for new files, matched by sName when the row names a template and by
    ''' sExt otherwise. An empty list ends CreateAndUpdateFilesInVault at its first row.
    ''' </summary>
    Private cTemplates As List(Of clDeclare.clTemplates)
    Public Property clSettings As clSettingsImport

    ''' <summary>
    ''' Created in ExecuteFillcard. The SQL path only requires that the object exists; the SQL
    ''' writes themselves go through _objSQLConn.
    ''' </summary>
    Private _objConn As OleDb.OleDbConnection

    ''' <summary>
    ''' Files this run has checked out or created and must check in again. UnlockFile and
    ''' CreateAndUpdateFilesInVault add entries, and CheckinFilesToUnlock removes each entry it
    ''' handles, so entries left after a stop were not checked in by this class.
    ''' </summary>
    Private _glFilesToUnlock As List(Of FileAndParent)
    ''' <summary>
    ''' Progress position shared by the phases. ExecuteFillcard, both attribute loops and
    ''' UpdateRevisions reset it to 0, and RefreshProgress clamps it against ItemCount before
    ''' showing it.
    ''' </summary>
    Private itemCurrent As Integer
    ''' <summary>
    ''' Write path for this run, copied from clSettings.exModificationType in ExecuteFillcard. eAPI
    ''' locks files and queues variable writes in iedmBatchUpdate; eSQL writes values per version
    ''' through _objSQLConn.
    ''' </summary>
    Private ProgressModificationType As clDeclare.ModificationType
    ''' <summary>
    ''' Open only while ExecuteFillcard runs in SQL mode and again for the duration of
    ''' UpdateRevisions. Each owner closes it before returning.
    ''' </summary>
    Private _objSQLConn As OleDb.OleDbConnection
    Private _objSQLCmd As OleDb.OleDbCommand

    ''' <summary>
    ''' Cooperative stop flag set by _StopProcess or by the timed check. Loops test it between
    ''' items, so the item in progress finishes before a loop exits.
    ''' </summary>
    Private StopProcess As Boolean
    ''' <summary>
    ''' Logged-in user, captured in ProcessReprise. UnlockFile compares it with the lock owner and
    ''' refuses files held by anyone else.
    ''' </summary>
    Private _iedmUser As IEdmUser5
    ''' <summary>
    ''' Queue of variable writes for the API path. SetVar calls only record values; nothing reaches
    ''' the vault until UpdateInfoToDatabase commits the queue and replaces this object.
    ''' </summary>
    Private iedmBatchUpdate As IEdmBatchUpdate2
    Private iedmVariableMgr As IEdmVariableMgr5
    ''' <summary>
    ''' Files whose row carries a revision value, in row order. ApplyModificationVarToFile fills the
    ''' list, and UpdateRevisions applies it after check-in.
    ''' </summary>
    Private _glFileNameRevision As List(Of clDeclare.FileAndRevision)
    Private _glFilesAndParent As List(Of FileAndParent)

    ''' <summary>
    ''' Re-entry guard for ProcessReprise. The many DoEvents calls let UI events run in the middle
    ''' of a pass, and without the guard such an event could start a second pass over the same
    ''' state.
    ''' </summary>
    Private bWorkInProgress As Boolean

    ''' <summary>
    ''' StopDefined enables the timed stop. TimeToStop, TimeToProcess and Watch are handed unchanged
    ''' to clShared.CheckCloseAuto, which decides when the deadline has passed.
    ''' </summary>
    Dim StopDefined As Boolean
    Dim TimeToStop As String
    ''' <summary>
    ''' Keys of rows already written, each built as key &amp; "-" &amp; configuration, with an empty
    ''' configuration in all-configuration mode. The list comes from the caller, so entries added
    ''' here carry into a resumed run and make the loops skip those rows.
    ''' </summary>
    Dim lstFilesUpdate As List(Of String)
    ''' <summary>
    ''' Folder keys already reported as successful. CreateAndUpdateFolderInVault skips any key found
    ''' here.
    ''' </summary>
    Dim lstFolders As List(Of String)
    ''' <summary>
    ''' Local paths whose revision was set during an AutoMode pass. UpdateRevisions skips them on a
    ''' later pass.
    ''' </summary>
    Dim lstFilesRevision As List(Of String)
    Dim blStopedAction As Boolean
    Dim TimeToProcess As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess
    Dim Watch As Stopwatch


    Private _ItemCount As Integer
    ''' <summary>
    ''' Maximum of the progress bar. ProcessReprise sets it to the number of sheet rows read, folder
    ''' rows included.
    ''' </summary>
    Public Property ItemCount() As Integer
        Get
            Return _ItemCount
        End Get
        Set(ByVal value As Integer)
            _ItemCount = value
        End Set
    End Property

    Private _sLastInfo As String
    ''' <summary>
    ''' Short status text for the caller. It is replaced at key steps, such as the start of a pass,
    ''' a check-in error and the outcome of each batch commit.
    ''' </summary>
    Public Property sLastInfo() As String
        Get
            Return _sLastInfo
        End Get
        Set(ByVal value As String)
            _sLastInfo = value
        End Set
    End Property

    Private _si32TotalFile As Integer
    Public Property si32TotalFile() As Integer
        Get
            Return _si32TotalFile
        End Get
        Set(ByVal value As Integer)
            _si32TotalFile = value
        End Set
    End Property

    Private _si32FailFile As Integer
    Public Property si32FailFile() As Integer
        Get
            Return _si32FailFile
        End Get
        Set(ByVal value As Integer)
            _si32FailFile = value
        End Set
    End Property

    Private _si32SuccessFile As Integer
    ''' <summary>
    ''' Success and failure counts can change after the fact: when a batch commit fails, each file
    ''' path written since the previous commit is moved from success to failure.
    ''' </summary>
    Public Property si32SuccessFile() As Integer
        Get
            Return _si32SuccessFile
        End Get
        Set(ByVal value As Integer)
            _si32SuccessFile = value
        End Set
    End Property

    Private _ReportOk As myPDMStandard2013.myPDMReport.MyReportGroup
    ''' <summary>
    ''' Each processed row or folder gets one entry. ReportOk holds successes and ReportError holds
    ''' failures. ReportNoFound holds rows whose file or folder could not be found or created; these
    ''' rows leave si32FailFile unchanged.
    ''' </summary>
    Public Property ReportOk() As myPDMStandard2013.myPDMReport.MyReportGroup
        Get
            Return _ReportOk
        End Get
        Set(ByVal value As myPDMStandard2013.myPDMReport.MyReportGroup)
            _ReportOk = value
        End Set
    End Property

    Private _ReportError As myPDMStandard2013.myPDMReport.MyReportGroup
    Public Property ReportError() As myPDMStandard2013.myPDMReport.MyReportGroup
        Get
            Return _ReportError
        End Get
        Set(ByVal value As myPDMStandard2013.myPDMReport.MyReportGroup)
            _ReportError = value
        End Set
    End Property

    Private _ReportNoFound As myPDMStandard2013.myPDMReport.MyReportGroup
    Public Property ReportNoFound() As myPDMStandard2013.myPDMReport.MyReportGroup
        Get
            Return _ReportNoFound
        End Get
        Set(ByVal value As myPDMStandard2013.myPDMReport.MyReportGroup)
            _ReportNoFound = value
        End Set
    End Property

    Private _AutoMode As Boolean
    ''' <summary>
    ''' When True, errors go to the log instead of message boxes, the log file is not opened after
    ''' revision errors, and UpdateRevisions records finished paths in lstFilesRevision.
    ''' </summary>
    Public Property AutoMode() As Boolean
        Get
            Return _AutoMode
        End Get
        Set(ByVal value As Boolean)
            _AutoMode = value
        End Set
    End Property

    ''' <summary>
    ''' Entry point of an import. It resets the per-run lists and counters, opens the SQL connection
    ''' when the write path is eSQL, then runs ProcessReprise. It returns False when ProcessReprise
    ''' fails or anything throws. clSettings must be assigned beforehand because it is read on the
    ''' first lines.
    ''' </summary>
    Public Function ExecuteFillcard() As Boolean
        Dim bReturn As Boolean
        Try
            _glFilesAndParent = New List(Of FileAndParent)
            _objConn = New OleDb.OleDbConnection

            _glFilesToUnlock = New List(Of FileAndParent)
            ItemCount = 0
            itemCurrent = 0
            ' Marks the run as a fill-card execution in the shared settings object before any
            ' phase reads the settings.
            clSettings.TypeExecution = clDeclare.ExecutionType.eFillcard

            ProgressModificationType = clSettings.exModificationType
            ' Only the SQL path needs an open connection. The API path leaves _objSQLConn as
            ' Nothing, which the cleanup below checks for.
            If clSettings.exModificationType = clDeclare.ModificationType.eSQL Then
                _objSQLConn = New OleDb.OleDbConnection
                _objSQLConn.ConnectionString = clSettings.ConnectionSQL
                _objSQLConn.Open()
            End If

            If ProcessReprise(edmFolderToProcess, clSettings.ColumnName, clSettings.MajeurComponentRevision) = False Then
                Return False
            End If

            ' Closing the connection here and setting the fields to Nothing turns the Finally
            ' block into a no-op on success. The Finally block still closes the connection after
            ' the early Return and after an exception.
            If (_objSQLConn IsNot Nothing) Then
                _objSQLConn.Close()
                _objSQLCmd = Nothing
                _objSQLConn = Nothing
            End If

            bWorkInProgress = False
            Return True

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in ExecuteFillcard")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            ExecuteFillcard = False
        Finally
            If (_objSQLConn IsNot Nothing) Then
                _objSQLConn.Close()
                _objSQLCmd = Nothing
                _objSQLConn = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Runs one import pass in a fixed order: read the sheet, classify rows, create missing files,
    ''' write variables, create folders, check everything in, then update revisions. The order
    ''' matters because UpdateRevisions only touches files that are no longer locked. When
    ''' r_iedmFolder is Nothing, only the counters are reset and the result is True.
    ''' </summary>
    Public Function ProcessReprise(ByRef r_iedmFolder As IEdmFolder5, ByVal stColunmName As String, ByVal stMajeurComponentRevision As String) As Boolean
        Dim lstPropertiesFromWorkSheet As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)
        ' The sheet is read first. A missing required column or a read error returns False before
        ' any vault utility is created.
        If AddPropertiesFromTable(stExcelFile, _ssSheetName, lstPropertiesFromWorkSheet, clSettings.ColumnConfigName, clSettings.ColumnName, clSettings.clOptTemplates.sColName, clSettings.ColumnRevName) = False Then
            Return False
        End If

        myCADstandard.myCAD_WriteInLog("ProcessReprise: Start")
        Dim bReturn As Boolean
        Try
            ' A call made while another pass is active leaves with the function's default value,
            ' False, and does not write the End log line.
            If bWorkInProgress = True Then
                Exit Function
            End If

            bWorkInProgress = True
            StopProcess = False
            sLastInfo = myCADstandard.mcmyCAD.Traduction2("msg014")

            si32FailFile = 0
            si32SuccessFile = 0
            ' The total counts every sheet row with a key, including the folder rows that
            ' SearchFolderInExcel removes below, so progress in the file loops can stop short of
            ' the maximum.
            si32TotalFile = lstPropertiesFromWorkSheet.Count
            ItemCount = si32TotalFile
            If r_iedmFolder IsNot Nothing Then

                Dim iedmUserMgr As IEdmUserMgr5 = _iedmGlobalVault
                _iedmUser = iedmUserMgr.GetLoggedInUser()

                ' Each pass gets a fresh batch-update utility. UpdateInfoToDatabase swaps in a new
                ' one after every commit, so queued writes never span two commits.
                iedmBatchUpdate = _iedmGlobalVault.CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
                iedmVariableMgr = _iedmGlobalVault

                _glFileNameRevision = New List(Of clDeclare.FileAndRevision)

                Dim lstFileExist As List(Of String) = New List(Of String)

                Dim lstSearchFolder As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)
                Dim lstFilesCreate As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)

                ' SearchFolderInExcel removes folder rows from lstPropertiesFromWorkSheet and
                ' returns them, and adds full-path rows whose file is missing to lstFilesCreate.
                ' Those missing-file rows stay in lstPropertiesFromWorkSheet, so they still pass
                ' through the variable step below.
                lstSearchFolder = SearchFolderInExcel(lstPropertiesFromWorkSheet, lstFilesCreate)  'search files folder

                If lstFilesCreate.Count <> 0 Then
                    ' Files are created only when the option is on. Otherwise, in Excel search
                    ' mode, rows for missing files reach ApplyModificationVarToFile and fail there
                    ' because no file can be resolved.
                    If clSettings._sbCreateFiles = True Then
                        CreateAndUpdateFilesInVault(lstFilesCreate, lstFileExist)  'Add files in vault
                    End If
                End If

                If lstPropertiesFromWorkSheet.Count > 0 Then
                    ' eExcel looks each row up in the vault on its own. eVault walks the start
                    ' folder once and matches every file found against the rows.
                    Select Case clSettings.TypeSearchFrom
                        Case clDeclare.SearchFromType.eExcel
                            ProcessAttributbyExcel_fromExcel(r_iedmFolder, stColunmName, lstFileExist, clSettings.ColumnConfigName, lstPropertiesFromWorkSheet, _glFileNameRevision)
                        Case clDeclare.SearchFromType.eVault
                            ProcessAttributbyExcel_fromVault(r_iedmFolder, stColunmName, lstFileExist, clSettings.ColumnConfigName, lstPropertiesFromWorkSheet, _glFileNameRevision)
                    End Select
                End If
                lstPropertiesFromWorkSheet = Nothing  'release list

                ' Folder rows were taken out of the file list by SearchFolderInExcel, so this is
                ' the only place they are processed.
                If lstSearchFolder.Count <> 0 Then
                    CreateAndUpdateFolderInVault(lstSearchFolder, lstFileExist)  'Add folder in vault
                End If

                ' Passing Nothing means every file still queued in _glFilesToUnlock, including
                ' files created from templates and files written since the last size-triggered
                ' check-in.
                CheckinFilesToUnlock(Nothing)

                ' Revisions come last because UpdateRevisions skips any file that is still locked,
                ' so the check-in above must happen first.
                If My.Forms.frmDataRecovery.swfcbUpdateRev.Checked = True Then
                    UpdateRevisions() 'Update revision
                End If
            End If
            bReturn = True
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in ProcessReprise")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            ' On the success path the flag is cleared by ExecuteFillcard instead.
            bWorkInProgress = False
            bReturn = False
        End Try
        myCADstandard.myCAD_WriteInLog("ProcessReprise: End")
        Return bReturn
    End Function

    ''' <summary>
    ''' Excel-driven variable pass. For each row it skips keys already done, checks for a stop,
    ''' rejects empty or duplicate rows, finds the vault files the key names, writes the row's
    ''' values to each match, and reports the row. In API mode it commits the batch and checks in
    ''' the written files after every sNbrLignes + 1 successful rows.
    ''' </summary>
    Private Sub ProcessAttributbyExcel_fromExcel(ByRef r_iedmFolder As IEdmFolder5, ByVal stColunmName As String, ByRef lstPath As List(Of String), ByVal stColumnConfigName As String, ByVal loPropertiesFromWorkSheet As List(Of clDeclare.stPairValues), ByRef lstFileRev As List(Of clDeclare.FileAndRevision))
        Dim iedmSearch5 As IEdmSearch5 = _iedmGlobalVault.CreateSearch
        Dim bReturn As Boolean = True
        Dim bOkModifie As Boolean = True
        Dim stComment As String = ""
        Dim newlstPropertiesFromWorkSheet As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)
        Dim lstModificationOK As New List(Of String)
        Dim lstConfigInfo As New Dictionary(Of String, List(Of String))
        Dim lstNickname As List(Of String) = New List(Of String)
        Dim iNbrLignes As Integer = 0

        Try
            itemCurrent = 0
            For Each stPairLine As clDeclare.stPairValues In loPropertiesFromWorkSheet 'For each file in Excel sheet
                ' With a free licence, the loop ends once more than 50 rows have been counted in
                ' itemCurrent, skipped rows included.
                If myPDMStandard2013.Standard.IsFreeLicence And itemCurrent > 50 Then 'Free version: test
                    Exit Sub
                End If
                Dim stCurentConfigToProcess As String
                ' Builds the resume key for this row. For example, key "bracket.sldprt" with
                ' configuration "Default" gives "bracket.sldprt-Default" in defined-configuration
                ' mode, and "bracket.sldprt-" in all-configuration mode. A key already in
                ' lstFilesUpdate only advances progress and the row is skipped.
                If clSettings.TypeConfiguration = clDeclare.ConfigurationType.eDefinedConfig Then 'If user define configuration
                    stCurentConfigToProcess = stPairLine.stConfiguration
                    If Not lstFilesUpdate.Contains(stPairLine.Key & "-" & stCurentConfigToProcess) Then
                        GoTo Definecfg
                    End If
                    itemCurrent += 1
                    Continue For
                Else
                    If clSettings.TypeConfiguration = clDeclare.ConfigurationType.eAllConfig Then
                        stCurentConfigToProcess = ""
                        If Not lstFilesUpdate.Contains(stPairLine.Key & "-" & stCurentConfigToProcess) Then
                            GoTo Definecfg
                        End If
                        itemCurrent += 1
                        Continue For
                    End If
                    ' In the remaining mode (configurations found by search), the marker "noadd"
                    ' stops the row from being added to lstFilesUpdate below. That mode records
                    ' its finished configurations itself inside the write methods.
                    stCurentConfigToProcess = "noadd"
                End If

Definecfg:
                ' The GoTo targets and the fall-through from the "noadd" branch all meet here. For
                ' "noadd" keys this test does not match anything this class adds, so those rows
                ' always continue.
                If lstFilesUpdate.Contains(stPairLine.Key & "-" & stCurentConfigToProcess) Then
                    itemCurrent += 1
                    Continue For
                End If

                ' CheckCloseAuto decides whether the user's stop time has passed. If it has, both
                ' stop flags are set and the form saves the import progress, and the StopProcess
                ' test below then leaves the loop.
                If StopDefined Then
                    If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) = True Then 'Stop at the time defined by user
                        StopProcess = True ' Stop the Process task
                        My.Forms.frmDataRecovery.ProcessStoped = True ' Stop the Process task
                        My.Forms.frmDataRecovery.SaveProgressImport(True)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                    End If
                End If

                If StopProcess Then
                    Exit Sub
                End If

                Try
                    stComment = stPairLine.Comment
                    Dim stCurFileToProcess As String = stPairLine.Key
                    Dim stConfigEdited As String = stPairLine.stConfiguration

                    ' Rows without a key count as failures and are reported with their sheet line
                    ' number.
                    If stPairLine.Key Is Nothing OrElse stPairLine.Key = "" Then
                        Me.si32FailFile += 1
                        itemCurrent += 1
                        ReportError.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stPairLine.ligne, myCADstandard.mcmyCAD.Traduction2("msg044"), stComment & myCADstandard.mcmyCAD.Traduction2("msg149"))
                        Continue For
                    End If

                    ' A second row with the same key and configuration as an earlier row in this
                    ' pass is reported as a failure instead of overwriting the first. For example,
                    ' two rows "bracket" / "Default" produce one write and one msg151 error.
                    Dim lstfile = newlstPropertiesFromWorkSheet.Where(Function(s) s.Key = stCurFileToProcess And s.stConfiguration = stConfigEdited)
                    If lstfile.Select(Function(s) s).Count > 0 Then
                        itemCurrent += 1
                        Me.si32FailFile += 1
                        ReportError.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stPairLine.ligne & ": " & stPairLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), stComment & myCADstandard.mcmyCAD.Traduction2("msg151"))
                        Continue For
                    End If

                    ' Progress shows the position before this row is counted; the counter is
                    ' raised only when the row is finished.
                    RefreshProgress(stCurFileToProcess)

                    'Ajout ok
                    newlstPropertiesFromWorkSheet.Add(stPairLine) 'Collection des fichiers déjà traité pour éviter le double traitement
                    ' DoEvents keeps the form responsive and lets pending UI events, such as a
                    ' stop request, run between rows.
                    System.Windows.Forms.Application.DoEvents()

                    bOkModifie = True
                    Dim bHaveFile As Boolean = True

                    '-----------------------------------------
                    ' Traiter les fichiers dans le dossier courant
                    '-----------------------------------------
                    If clSettings.TypeExtension <> clDeclare.ExtensionType.eFullPath Then
                        ' Keys without a backslash are treated as names to search for under the
                        ' start folder; keys with a backslash are used as paths directly.
                        If stPairLine.Key.Contains("\") = False Then  'search in vault
                            Dim ePDMSearchFile As IEdmSearchResult5
                            Dim stSearching As String = stPairLine.Key
                            Dim bFindExt As Boolean = False

                            If clSettings.TypeExtension <> clDeclare.ExtensionType.eVarOfFile Then
                                ' The replacements treat "_" and "%" as search wildcards and
                                ' bracket them so that they match literally. Brackets in the key
                                ' cannot be escaped that way, so each becomes a one-character
                                ' wildcard and bFindExt enables an exact name check on the
                                ' results. "|" serves as a placeholder so the new wildcards are
                                ' not escaped by the "_" step. For example, "A_1[2]" becomes
                                ' "A[_]1_2_".
                                If stSearching.Contains("[") Or stSearching.Contains("]") Then
                                    bFindExt = True
                                    stSearching = stSearching.Replace("[", "|")
                                    stSearching = stSearching.Replace("]", "|")
                                    stSearching = stSearching.Replace("_", "[_]")
                                    stSearching = stSearching.Replace("%", "[%]")
                                    stSearching = stSearching.Replace("|", "_")
                                Else
                                    stSearching = stSearching.Replace("_", "[_]")
                                    stSearching = stSearching.Replace("%", "[%]")
                                End If
                                ' In eWithoutExt mode ".%" lets the name match any extension. For
                                ' example, "bracket" searches "bracket.%" and finds both
                                ' bracket.sldprt and bracket.slddrw.
                                Select Case clSettings.TypeExtension
                                    Case clDeclare.ExtensionType.eWithoutExt
                                        iedmSearch5.FileName = stSearching & ".%"
                                    Case Else
                                        iedmSearch5.FileName = stSearching
                                End Select
                            Else
                                ' In eVarOfFile mode the key has the form "VarName=value", built
                                ' in AddPropertiesFromTable, and the search matches files whose
                                ' variable holds that value. Only the text between the first and
                                ' second "=" is used as the value.
                                CType(iedmSearch5, IEdmSearch8).BeginAND()
                                CType(iedmSearch5, IEdmSearch8).AddVariable2(stPairLine.Key.Split("=")(0), stPairLine.Key.Split("=")(1), 100)
                                CType(iedmSearch5, IEdmSearch8).EndAND()
                            End If

                            ' The search is recursive from r_iedmFolder and returns files only;
                            ' the folder token is cleared explicitly.
                            iedmSearch5.FindFiles = True
                            iedmSearch5.Recursive = True
                            iedmSearch5.StartFolderID = r_iedmFolder.ID
                            CType(iedmSearch5, IEdmSearch8).SetToken(EdmSearchToken.Edmstok_FindFolders, False)

                            ' No result at all sends the row to ReportNoFound; neither counter
                            ' moves. The search object is cleared because it is reused for the
                            ' next row.
                            ePDMSearchFile = iedmSearch5.GetFirstResult
                            If ePDMSearchFile Is Nothing Then
                                bHaveFile = False
                                stComment &= myCADstandard.mcmyCAD.Traduction2("msg122") & "<BR>"
                                ReportNoFound.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stPairLine.ligne & ": " & stPairLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), stComment)
                                itemCurrent += 1
                                iedmSearch5.Clear()
                                Continue For
                            Else
                                stComment &= myCADstandard.mcmyCAD.Traduction2("msg130") & "<BR>"
                                ' bHaveFile starts as False for the result loop, so it becomes
                                ' True only when at least one result passes the exact-name filter
                                ' below.
                                bHaveFile = False
                                While ePDMSearchFile IsNot Nothing
                                    ' The exact-name filter runs only when the key contained
                                    ' brackets, since only then can the wildcard search return
                                    ' names that differ from the key. The comparison ignores case.
                                    If bFindExt = True Then
                                        Select Case clSettings.TypeExtension
                                            Case clDeclare.ExtensionType.eWithoutExt
                                                ' A mismatch skips this result and moves on to the
                                                ' next result of this search.
                                                If Path.GetFileNameWithoutExtension(ePDMSearchFile.Path).ToLower <> stPairLine.Key.ToLower Then
                                                    ePDMSearchFile = iedmSearch5.GetNextResult
                                                    Continue While
                                                End If
                                            Case clDeclare.ExtensionType.eWithExt
                                                If Path.GetFileName(ePDMSearchFile.Path).ToLower <> stPairLine.Key.ToLower Then
                                                    ePDMSearchFile = iedmSearch5.GetNextResult
                                                    Continue While
                                                End If
                                            Case clDeclare.ExtensionType.eFullPath
                                                If ePDMSearchFile.Path <> stPairLine.Key.ToLower Then
                                                    GoTo NoFound
                                                End If
                                        End Select
                                    End If

                                    bHaveFile = True
                                    ' Every matching result is written, so a name that exists in
                                    ' several folders updates all of them. The result's ID and
                                    ' parent folder ID are passed as a fallback for
                                    ' ApplyModificationVarToFile when the path lookup fails.
                                    bReturn = ApplyModificationVarToFile(ePDMSearchFile.Path, stPairLine, stComment, lstConfigInfo, lstFileRev, ePDMSearchFile.ID, ePDMSearchFile.ParentFolderID)
                                    If bReturn Then
                                        stComment &= vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg102") & "<BR>"
                                        ' lstNickname collects the lowercase local paths written
                                        ' since the last commit. Those paths select which locked
                                        ' files are checked in after a commit and are the entries
                                        ' reported when a commit fails.
                                        If Not lstNickname.Exists(Function(m) m = ePDMSearchFile.Path.ToLower) Then
                                            lstNickname.Add(ePDMSearchFile.Path.ToLower)
                                        End If
                                    Else
                                        ' A failed file marks the whole row as failed, but the
                                        ' remaining results of the same search are still written.
                                        bOkModifie = False
                                    End If
                                    ePDMSearchFile = iedmSearch5.GetNextResult
                                    System.Windows.Forms.Application.DoEvents()
                                End While

                                iedmSearch5.Clear()

                                ' Every result was filtered out by the exact-name check, so the
                                ' row is reported as not found and is counted neither as success
                                ' nor as failure.
                                If bHaveFile = False Then
                                    bOkModifie = False
                                    stComment &= myCADstandard.mcmyCAD.Traduction2("msg122") & "<BR>"
                                    ReportNoFound.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stPairLine.ligne & ": " & stPairLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), stComment & myCADstandard.mcmyCAD.Traduction2("msg122"))
                                    itemCurrent += 1
                                    Continue For
                                End If
                            End If
                        Else
                            ' A key that contains a backslash goes straight to
                            ' ApplyModificationVarToFile, which uses the file bound by
                            ' SearchFolderInExcel or CreateAndUpdateFilesInVault when there is
                            ' one.
                            bReturn = ApplyModificationVarToFile(stPairLine.Key, stPairLine, stComment, lstConfigInfo, lstFileRev)
                        End If

                    Else
                        'Only Traitement file with PATH in CELL (Mode Create)
                        bReturn = ApplyModificationVarToFile(stPairLine.Key, stPairLine, stComment, lstConfigInfo, lstFileRev)
                    End If
NoFound:
                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(stPairLine.Key & " msgError " & ex.Message)
                    stComment &= ex.Message & "<BR>"
                    bOkModifie = False
                End Try

                ' The report is HTML, so tabs become eight non-breaking spaces to keep the
                ' indentation.
                stComment = stComment.Replace(vbTab, "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;") & "<BR>"
                ' Both the last write result and the flag built up across all matches must be true
                ' for the row to count as a success.
                If bReturn = False Then
                    bOkModifie = False
                End If

                If bOkModifie Then
                    'gestion du rapport
                    Me.si32SuccessFile += 1
                    ReportOk.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stPairLine.ligne & ": " & stPairLine.Key, myCADstandard.mcmyCAD.Traduction2("msg042"), stComment)

                    ' The resume key is added only on success, so failed rows are tried again on
                    ' the next run. "noadd" rows are never recorded here.
                    If stCurentConfigToProcess <> "noadd" Then
                        lstFilesUpdate.Add(stPairLine.Key & "-" & stCurentConfigToProcess)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Else
                    'gestion du rapport
                    Me.si32FailFile += 1
                    ReportError.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stPairLine.ligne & ": " & stPairLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), stComment)
                    System.Windows.Forms.Application.DoEvents()
                    itemCurrent += 1
                    Continue For
                End If

                itemCurrent += 1
                iNbrLignes += 1

                ' Batched commit for the API path. iNbrLignes counts only successful rows, because
                ' failures leave through Continue For above. For example, with sNbrLignes = 100,
                ' the 101st successful row triggers a commit, the check-in of the files written so
                ' far, and a reset of the count.
                If ProgressModificationType = clDeclare.ModificationType.eAPI Then
                    If iNbrLignes > clSettings.clOptCheckIn.sNbrLignes Then
                        ' A failed commit moves every path in lstNickname from success to failure
                        ' and reports it. The files are still checked in on the next line.
                        If Me.UpdateInfoToDatabase(lstPath) = False Then
                            For Each ssStrPath As String In lstNickname
                                ReportError.AddItem(ssStrPath, myCADstandard.mcmyCAD.Traduction2("msg040"), stComment & myCADstandard.mcmyCAD.Traduction2("msg045"))
                                si32SuccessFile -= 1
                                si32FailFile += 1
                            Next
                        End If
                        ' Only the files written in this batch are checked in.
                        ' CheckinFilesToUnlock matches them by lowercase local path against
                        ' _glFilesToUnlock.
                        CheckinFilesToUnlock(lstNickname)
                        lstNickname.Clear()
                        iNbrLignes = 0
                    End If
                End If
            Next

            newlstPropertiesFromWorkSheet = Nothing

            ' Commits whatever is left after the last full batch. The check-in of those files is
            ' left to ProcessReprise's final CheckinFilesToUnlock(Nothing).
            If clSettings.exModificationType = clDeclare.ModificationType.eAPI Then
                If Me.UpdateInfoToDatabase(lstPath) = False Then
                    For Each ssStrPath As String In lstNickname
                        ReportError.AddItem(ssStrPath, myCADstandard.mcmyCAD.Traduction2("msg040"), myCADstandard.mcmyCAD.Traduction2("msg045"))
                        Me.si32SuccessFile -= 1
                        Me.si32FailFile += 1
                    Next
                End If
                lstNickname.Clear()
            End If

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            myCADstandard.myCAD_WriteInLog("Error in 'ProcessAttributbyExcel'")
        End Try
    End Sub

    ''' <summary>
    ''' Vault-driven variable pass. It first walks the start folder and pairs each file with the
    ''' rows that name it, then writes each pair. Skip, stop and report rules follow
    ''' ProcessAttributbyExcel_fromExcel. In API mode the batch is committed after every sNbrLignes
    ''' + 1 processed rows, without checking files in.
    ''' </summary>
    Private Sub ProcessAttributbyExcel_fromVault(ByRef r_iedmFolder As IEdmFolder5, ByVal stColunmName As String, ByRef lstPath As List(Of String), ByVal stColumnConfigName As String, ByVal loPropertiesFromWorkSheet As List(Of clDeclare.stPairValues), ByRef lstFileRev As List(Of clDeclare.FileAndRevision))
        Dim bOkModifie As Boolean = True
        Dim stComment As String = ""
        Dim newlstPropertiesFromWorkSheet As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)
        Dim lstModificationOK As New List(Of String)
        Dim lstConfigInfo As New Dictionary(Of String, List(Of String))
        Dim lstPropertiesFromWorkSheetAll As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)
        Dim lstNickname As List(Of String) = New List(Of String)
        Dim lstPropertiesFromWorkSheet As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)
        Dim iNbrLignes As Integer = 0

        Try
            itemCurrent = 0
            ' Produces one entry per file-and-row match, with the vault file and folder already
            ' bound. A row that matches three files yields three entries, and a row that matches
            ' no file yields none.
            TraverseFolder_ToProcessAttribut(r_iedmFolder, loPropertiesFromWorkSheet, lstPropertiesFromWorkSheetAll)

            For Each stPairLine As clDeclare.stPairValues In lstPropertiesFromWorkSheetAll 'For each file in Excel sheet
                If myPDMStandard2013.Standard.IsFreeLicence AndAlso itemCurrent > 50 Then 'Free version: test
                    Exit Sub
                End If
                Dim stCurentConfigToProcess As String
                If clSettings.TypeConfiguration = clDeclare.ConfigurationType.eDefinedConfig Then 'If user define configuration
                    stCurentConfigToProcess = stPairLine.stConfiguration
                    If Not lstFilesUpdate.Contains(stPairLine.Key & "-" & stCurentConfigToProcess) Then
                        GoTo Definecfg
                    End If
                    itemCurrent += 1
                    Continue For
                Else
                    If clSettings.TypeConfiguration = clDeclare.ConfigurationType.eAllConfig Then
                        stCurentConfigToProcess = ""
                        If Not lstFilesUpdate.Contains(stPairLine.Key & "-" & stCurentConfigToProcess) Then
                            GoTo Definecfg
                        End If
                        itemCurrent += 1
                        Continue For
                    End If
                    stCurentConfigToProcess = "noadd"
                End If

Definecfg:
                If lstFilesUpdate.Contains(stPairLine.Key & "-" & stCurentConfigToProcess) Then
                    itemCurrent += 1
                    Continue For
                End If

                If StopDefined Then
                    If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) = True Then 'Stop at the time defined by user
                        StopProcess = True ' Stop the Process task
                        My.Forms.frmDataRecovery.ProcessStoped = True ' Stop the Process task
                        My.Forms.frmDataRecovery.SaveProgressImport(True)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                    End If
                End If

                If StopProcess Then
                    Exit Sub
                End If

                lstPropertiesFromWorkSheet.Add(stPairLine)

                Try
                    If stPairLine.Key Is Nothing OrElse stPairLine.Key = "" Then
                        Me.si32FailFile += 1
                        itemCurrent += 1
                        ReportError.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150-1"), myCADstandard.mcmyCAD.Traduction2("msg044"), myCADstandard.mcmyCAD.Traduction2("msg149"))
                        Continue For
                    End If

                    Dim KeyFile As String = stPairLine.Key
                    Dim stConfigEdited = stPairLine.stConfiguration
                    ' Duplicates are checked only when the row names a configuration; VB treats an
                    ' empty string as equal to Nothing here. A second entry for the same file name
                    ' and configuration is reported as an error.
                    If stConfigEdited <> Nothing Then
                        Dim lstfile = newlstPropertiesFromWorkSheet.Where(Function(s) s.edmFileToProcess.Name = stPairLine.edmFileToProcess.Name And s.stConfiguration = stConfigEdited)
                        If lstfile.Select(Function(s) s).Count > 0 Then
                            itemCurrent += 1
                            Me.si32FailFile += 1
                            ReportError.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150-1") & ": " & stPairLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), myCADstandard.mcmyCAD.Traduction2("msg151"))
                            Continue For
                        End If
                    End If

                    RefreshProgress(KeyFile)

                    'Ajout ok
                    newlstPropertiesFromWorkSheet.Add(stPairLine) 'Collection des fichiers déjà traité pour éviter le double traitement
                    System.Windows.Forms.Application.DoEvents()

                    bOkModifie = True

                    '-----------------------------------------
                    ' Traiter les fichiers dans le dossier courant
                    '-----------------------------------------
                    stComment = ""
                    stComment &= myCADstandard.mcmyCAD.Traduction2("msg130") & "<BR>"
                    ' The path is built from the bound file and its folder ID, so no search is
                    ' needed. ApplyModificationVarToFile reuses the bound objects as well.
                    If ApplyModificationVarToFile(stPairLine.edmFileToProcess.GetLocalPath(stPairLine.edmFolderFile.ID), stPairLine, stComment, lstConfigInfo, lstFileRev) Then
                        stComment &= vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg102") & "<BR>"
                        ' Unlike the Excel pass, the resume key is recorded as soon as the write
                        ' call succeeds, before the row is reported.
                        If stCurentConfigToProcess <> "noadd" Then
                            lstFilesUpdate.Add(stPairLine.Key & "-" & stCurentConfigToProcess)
                        End If

                        ' File names rather than paths are kept here. This list feeds only the
                        ' failure report after a commit, because this pass does not check files
                        ' in.
                        lstNickname.Add(stPairLine.edmFileToProcess.Name.ToLower)
                    Else
                        bOkModifie = False
                    End If

                    System.Windows.Forms.Application.DoEvents()

                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(stPairLine.Key & " msgError " & ex.Message)
                    stComment = ex.Message
                    bOkModifie = False
                End Try

                stComment = stComment.Replace(vbTab, "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;")
                If bOkModifie Then
                    'gestion du rapport
                    Me.si32SuccessFile += 1
                    ReportOk.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150-1") & ": " & stPairLine.Key, myCADstandard.mcmyCAD.Traduction2("msg042"), stComment)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    'gestion du rapport
                    Me.si32FailFile += 1
                    ReportError.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150-1") & ": " & stPairLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), stComment)
                    System.Windows.Forms.Application.DoEvents()
                End If

                ' Every processed row counts toward the batch size here, failures included.
                itemCurrent += 1
                iNbrLignes += 1
                If ProgressModificationType = clDeclare.ModificationType.eAPI Then
                    ' Commits without a check-in, so the written files stay in _glFilesToUnlock
                    ' until ProcessReprise checks them all in at the end.
                    If iNbrLignes > clSettings.clOptCheckIn.sNbrLignes Then
                        If Me.UpdateInfoToDatabase(lstPath) = False Then
                            For Each ssStrPath As String In lstNickname
                                ReportError.AddItem(ssStrPath, myCADstandard.mcmyCAD.Traduction2("msg040"), myCADstandard.mcmyCAD.Traduction2("msg045"))
                                si32SuccessFile -= 1
                                si32FailFile += 1
                            Next
                        End If
                        lstNickname.Clear()
                        lstPropertiesFromWorkSheet.Clear()
                        iNbrLignes = 0
                    End If
                End If
            Next

            newlstPropertiesFromWorkSheet = Nothing

            If clSettings.exModificationType = clDeclare.ModificationType.eAPI Then
                If Me.UpdateInfoToDatabase(lstPath) = False Then
                    For Each ssStrPath As String In lstNickname
                        ReportError.AddItem(ssStrPath, myCADstandard.mcmyCAD.Traduction2("msg040"), myCADstandard.mcmyCAD.Traduction2("msg045"))
                        Me.si32SuccessFile -= 1
                        Me.si32FailFile += 1
                    Next
                End If
                lstNickname.Clear()
                lstPropertiesFromWorkSheet.Clear()
            End If

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            myCADstandard.myCAD_WriteInLog("Error in 'ProcessAttributbyExcel_fromVault'")
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk: the files of CurFolder are matched first, then each subfolder is walked
    ''' with the same row list and output list. A COM error ends the walk of this folder and its
    ''' remaining subfolders, while the parent's walk goes on; other exception types propagate to
    ''' the caller.
    ''' </summary>
    Private Sub TraverseFolder_ToProcessAttribut(CurFolder As IEdmFolder5, loPropertiesFromWorkSheet As List(Of clDeclare.stPairValues), ByRef lstFoundFilesInExcel As List(Of clDeclare.stPairValues))
        Try
            '-----------------------------------------
            ' Traiter les fichiers dans le dossier courant
            '-----------------------------------------
            Dim pos As IEdmPos5
            pos = CurFolder.GetFirstFilePosition()
            While pos.IsNull = False
                Dim File As IEdmFile5
                File = CurFolder.GetNextFile(pos)

                Dim lstFileFind As List(Of clDeclare.stPairValues) = Nothing
                Dim sPath As String = File.GetLocalPath(CurFolder.ID)

                ' How a file matches a row depends on TypeExtension, and matching always ignores
                ' case.
                Select Case clSettings.TypeExtension
                    Case clDeclare.ExtensionType.eWithoutExt
                        ' The file name without its extension must equal the key. For example,
                        ' "C:\V\A\bracket.sldprt" matches key "Bracket".
                        lstFileFind = loPropertiesFromWorkSheet.FindAll(Function(m1) m1.Key.ToLower = Path.GetFileNameWithoutExtension(sPath).ToLower)  'recherche le fichier dans le scope
                    Case clDeclare.ExtensionType.eWithExt
                        lstFileFind = loPropertiesFromWorkSheet.FindAll(Function(m1) m1.Key.ToLower = Path.GetFileName(sPath).ToLower)  'recherche le fichier dans le scope
                    Case clDeclare.ExtensionType.eFullPath
                        ' In full-path mode the key may be the whole local path or the path
                        ' relative to the vault root. With root "C:\V", the file "C:\V\A\b.sldprt"
                        ' matches both "C:\V\A\b.sldprt" and "\A\b.sldprt".
                        lstFileFind = loPropertiesFromWorkSheet.FindAll(Function(m1) m1.Key.ToLower = sPath.ToLower Or m1.Key.ToLower = sPath.ToLower.Replace(_iedmGlobalVault.RootFolderPath.ToLower, ""))  'recherche le fichier dans le scope
                    ' Reads the VarName variable in each configuration of the file and matches
                    ' rows whose "VarName=value" key carries that value. lstFileFind is reassigned
                    ' for each configuration that has a value, so the last such configuration
                    ' decides the matches.
                    Case clDeclare.ExtensionType.eVarOfFile
                        Dim lstConfigOnFile As List(Of String) = New List(Of String)
                        Dim lstConfig As EdmStrLst5 = File.GetConfigurations(Nothing)
                        Dim ePos As IEdmPos5 = lstConfig.GetHeadPosition()
                        While ePos.IsNull = False
                            Dim sCurConfigName As String = lstConfig.GetNext(ePos)
                            lstConfigOnFile.Add(sCurConfigName)
                        End While

                        Dim objValue As Object
                        Dim iedmEnumVariable5 As IEdmEnumeratorVariable5
                        iedmEnumVariable5 = File.GetEnumeratorVariable("")
                        For Each obj In lstConfigOnFile
                            objValue = Nothing
                            If iedmEnumVariable5.GetVar(clSettings.VarName, obj, objValue) AndAlso objValue IsNot Nothing Then
                                lstFileFind = loPropertiesFromWorkSheet.FindAll(Function(m1) m1.Key.Split("=")(1) = objValue.ToString)  'recherche le fichier dans le scope
                            End If
                        Next
                End Select

                ' A file that no row names, including a file with no value in variable mode, gets
                ' an msg197 entry in ReportError. A large tree can therefore add many report
                ' lines.
                If lstFileFind IsNot Nothing Then
                    If lstFileFind.Count = 0 Then
                        GoTo NoFileFind
                    Else
                        ' Each matching row gives its own output entry carrying the row's values.
                        ' Key is replaced by the lowercase file name, so this pass reports file
                        ' names rather than the sheet text.
                        For Each objFileFind In lstFileFind
                            Dim objFoundFile As New clDeclare.stPairValues
                            objFoundFile.edmFileToProcess = File
                            objFoundFile.edmFolderFile = CurFolder
                            objFoundFile.Key = Path.GetFileName(sPath).ToLower
                            objFoundFile.PropertiesValues = objFileFind.PropertiesValues
                            objFoundFile.stNewRevision = objFileFind.stNewRevision
                            objFoundFile.stConfiguration = objFileFind.stConfiguration
                            objFoundFile.stFolderTemplate = objFileFind.stFolderTemplate
                            objFoundFile.stPermission = objFileFind.stPermission
                            objFoundFile.stTemplate = objFileFind.stTemplate
                            objFoundFile.Comment = objFileFind.Comment
                            objFoundFile.ligne = objFileFind.ligne

                            lstFoundFilesInExcel.Add(objFoundFile)
                        Next
                    End If
                Else
NoFileFind:
                    ReportError.AddItem(File.Name, myCADstandard.mcmyCAD.Traduction2("msg044"), myCADstandard.mcmyCAD.Traduction2("msg197"))
                End If

            End While

            '-----------------------------------------
            ' Traiter récursivement les sous dossiers
            '-----------------------------------------
            Dim posSubFolder As IEdmPos5
            posSubFolder = CurFolder.GetFirstSubFolderPosition()
            While posSubFolder.IsNull = False
                Dim SubFolder As IEdmFolder5
                SubFolder = CurFolder.GetNextSubFolder(posSubFolder)
                TraverseFolder_ToProcessAttribut(SubFolder, loPropertiesFromWorkSheet, lstFoundFilesInExcel)
            End While

        Catch ex As System.Runtime.InteropServices.COMException
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            myCADstandard.myCAD_WriteInLog("Error in 'TraverseFolder_ToProcessAttribut'")
        End Try

    End Sub

    ''' <summary>
    ''' Resolves the vault file for one row, queues and validates its revision, checks it out on the
    ''' API path, then writes the row's values through the API or SQL writer. It returns False when
    ''' the revision check, the checkout or the write fails. sComment collects HTML report lines,
    ''' and lstConfigInfo caches configuration names per file across calls.
    ''' </summary>
    Private Function ApplyModificationVarToFile(ByVal rssFilePath As String, rsshead As clDeclare.stPairValues, ByRef sComment As String, ByRef lstConfigInfo As Dictionary(Of String, List(Of String)), ByRef lstFileRev As List(Of clDeclare.FileAndRevision), Optional IdFile As Integer = Nothing, Optional IDFolder As Integer = Nothing) As Boolean
        Dim objFile As IEdmFile5 = Nothing
        Dim objFolder As IEdmFolder5 = Nothing
        Dim Selection As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile
        Dim lstConfig As List(Of String) = Nothing
        Dim stError As String = ""
        Dim bOkModified As Boolean = True
        Dim bOkUnlock As Boolean = True
        Try
            ' A file already bound to the row is reused and refreshed so that its lock state is
            ' current; otherwise the file is looked up by path, which also yields its parent
            ' folder.
            If rsshead.edmFileToProcess Is Nothing Then
                objFile = _iedmGlobalVault.GetFileFromPath(rssFilePath, objFolder)
            Else
                objFile = rsshead.edmFileToProcess
                objFolder = rsshead.edmFolderFile
                objFile.Refresh()
            End If
        Catch ex As Exception
            ' An Integer left at Nothing is 0, so the ID fallback runs only when the caller passed
            ' a real file ID. The Excel search pass is the only caller that does.
            If IdFile <> Nothing Then
                Try
                    objFile = _iedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, IdFile)
                    objFolder = _iedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, IDFolder)
                Catch exFile As Exception
                    stError = exFile.Message
                End Try
            Else
                stError = ex.Message
            End If
        End Try

        ' GetFileFromPath can also return Nothing without throwing, in which case the report shows
        ' msg140 with no error text.
        If objFile Is Nothing Then
            sComment = sComment & vbTab & myCADstandard.mcmyCAD.Traduction2("msg140") & stError & "<BR>"
            Return False
        End If

        ' The wrapper carries the file, its folder and its full path for UnlockFile and both
        ' writers.
        Selection = New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(_iedmGlobalVault, objFile, objFolder)

        sComment &= vbTab & "<FONT COLOR="" green"">" & objFile.GetLocalPath(objFolder.ID) & "</FONT><BR>"

        '***********modifier la revision*********
        If rsshead.stNewRevision <> "" Then
            ' Every file with a revision cell is queued for UpdateRevisions. The call below only
            ' validates the value against the file's revision scheme (blProcess False) and changes
            ' nothing in the vault, but a rejected value fails the row.
            Dim oFile As New clDeclare.FileAndRevision(objFile, rsshead.stNewRevision, objFolder.ID, objFolder.LocalPath)
            lstFileRev.Add(oFile)
            Try
                Dim stErrorRev As String = ""
                bOkModified = SetAndIncrementRevision(_iedmGlobalVault, objFile, rsshead.stNewRevision, stErrorRev, False)
                If bOkModified = False Then
                    sComment &= vbTab & myCADstandard.mcmyCAD.Traduction2("msg123") & stErrorRev.Replace(Environment.NewLine, "<BR>" & vbTab) & "<BR>"
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg123") & stErrorRev)
                Else
                    sComment &= vbTab & myCADstandard.mcmyCAD.Traduction2("msg123-1") & stErrorRev.Replace(Environment.NewLine, "<BR>" & vbTab) & "<BR>"
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg123-1") & stErrorRev)
                End If
            Catch ex As Exception
            End Try
        End If

        '***********deverouille******************
        If ProgressModificationType = clDeclare.ModificationType.eAPI Then
            ' Only the API path checks the file out; the SQL path writes without locking it.
            bOkUnlock = UnlockFile(Selection, sComment)
        End If

        '***********modifie le fichier*********
        If bOkUnlock = True Then
            ' Configuration names are read once per file during a pass. Later rows for the same
            ' lowercase path take them from the cache.
            If lstConfigInfo.ContainsKey(Selection.FullPath.ToLower) = True Then
                lstConfigInfo.TryGetValue(Selection.FullPath.ToLower, lstConfig)
            End If

            If lstConfig Is Nothing Then
                lstConfig = New List(Of String)
                Dim objValue As Object
                Dim objConfigs As EdmStrLst5
                Dim objPos As IEdmPos5
                objConfigs = objFile.GetConfigurations(objValue)
                objPos = objConfigs.GetHeadPosition
                While objPos.IsNull = False
                    lstConfig.Add(objConfigs.GetNext(objPos))
                End While
                lstConfigInfo.Add(Selection.FullPath.ToLower, lstConfig)
            End If
            ' The two writers follow the same configuration rules but differ in when values land:
            ' the API writer queues them for the next commit, while the SQL writer writes them
            ' immediately.
            If ProgressModificationType = clDeclare.ModificationType.eAPI Then

                bOkUnlock = ApplyModificationVarToFileAPI(Selection, rsshead, lstConfig, sComment)
            ElseIf ProgressModificationType = clDeclare.ModificationType.eSQL Then
                If _objConn Is Nothing Then
                    Throw New NullReferenceException("_objConn")
                End If

                bOkUnlock = ApplyModificationVarToFileSQL(Selection, rsshead, sComment, lstConfig)
            End If
        End If

        ' A revision that fails validation wins over a successful write, so the row is still
        ' reported as failed.
        If bOkModified = False Then
            Return False
        End If

        Return bOkUnlock
    End Function

    ''' <summary>
    ''' Queues the row's values in iedmBatchUpdate; nothing is written until UpdateInfoToDatabase
    ''' commits. TypeConfiguration chooses between all configurations at once, the one configuration
    ''' named in the row, or the configurations whose search variable matches the key. Unknown
    ''' variable names and missing configurations are reported but do not fail the row.
    ''' </summary>
    Private Function ApplyModificationVarToFileAPI(iedmCurrentFile As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile, rsshead As clDeclare.stPairValues, lstConfig As List(Of String), ByRef sComment As String) As Boolean
        Dim bOk As Boolean = True
        Dim iedmCurrentVar As IEdmVariable5

        Select Case clSettings.TypeConfiguration
            Case clDeclare.ConfigurationType.eAllConfig
                Try
                    sComment = sComment & vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg136") & "<BR>"
                    For Each stRead In rsshead.PropertiesValues
                        ' Each entry has the form "name|;|value" built by AddPropertiesFromTable.
                        ' For example, "Description|;|Bracket" gives variable "Description" and
                        ' value "Bracket".
                        Dim stReader As String() = myCADstandard.mcStrings.Split(stRead, "|;|")

                        ' Empty cells are skipped only when _sbIgnoreEmptyCells is on; otherwise
                        ' the empty value is written to the variable.
                        If clSettings._sbIgnoreEmptyCells = False OrElse stReader(1).Trim <> "" Then
                            iedmCurrentVar = iedmVariableMgr.GetVariable(stReader(0))
                            If iedmCurrentVar IsNot Nothing Then
                                Dim tDateValue As DateTime = Nothing 'util uniquement avec Excle 2007
                                Dim boolIsDate As Boolean = False
                                Dim iVarID As Integer = iedmCurrentVar.ID

                                ' Columns listed in lstColNameDate are parsed as dates and written
                                ' as the short date of the current culture. A value that does not
                                ' parse is written as its raw text.
                                If clSettings.lstColNameDate.Find(Function(s) s = stReader(0)) <> Nothing Then
                                    If DateTime.TryParse(stReader(1), tDateValue) = True Then
                                        boolIsDate = True
                                    End If
                                End If
                                If boolIsDate = True Then
                                    ' An empty configuration name together with
                                    ' EdmBatch_AllConfigs writes the value to every configuration
                                    ' of the file in one call.
                                    iedmBatchUpdate.SetVar(iedmCurrentFile.File.ID, iVarID, tDateValue.ToShortDateString, "", CInt(EdmBatchFlags.EdmBatch_AllConfigs))
                                Else
                                    iedmBatchUpdate.SetVar(iedmCurrentFile.File.ID, iVarID, stReader(1), "", CInt(EdmBatchFlags.EdmBatch_AllConfigs))
                                End If
                            Else
                                ' A column with no matching vault variable is logged and noted in
                                ' the report, and the next column is processed; the row still
                                ' counts as written.
                                myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg011", stReader(0)))
                                sComment = sComment & vbTab & vbTab & stReader(0) & " -> " & myCADstandard.mcmyCAD.Traduction2("msg117") & "<BR>"
                                bOk = True
                                Continue For
                            End If

                            iedmCurrentVar = Nothing
                        End If
                    Next

                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & " msgError " & ex.Message)
                    bOk = False
                End Try

            Case clDeclare.ConfigurationType.eDefinedConfig
                Try
                    ' The configuration must exist on the file, compared without case. A missing
                    ' one is noted in the report but does not fail the row.
                    If lstConfig.Find(Function(m1) m1.ToString.ToLower = rsshead.stConfiguration.ToLower) IsNot Nothing Then

                        sComment = sComment & myCADstandard.mcmyCAD.Traduction2("msg137") & rsshead.stConfiguration & "<BR>"
                        For Each stRead In rsshead.PropertiesValues
                            Dim stReader As String() = myCADstandard.mcStrings.Split(stRead, "|;|")

                            If clSettings._sbIgnoreEmptyCells = False OrElse stReader(1).Trim <> "" Then
                                iedmCurrentVar = iedmVariableMgr.GetVariable(stReader(0))
                                If iedmCurrentVar IsNot Nothing Then
                                    Dim iVarID As Integer = iedmCurrentVar.ID
                                    Dim tDateValue As DateTime = Nothing 'util uniquement avec Excle 2007
                                    Dim boolIsDate As Boolean = False
                                    If clSettings.lstColNameDate.Find(Function(s) s = stReader(0)) <> Nothing Then
                                        If DateTime.TryParse(stReader(1), tDateValue) = True Then
                                            boolIsDate = True
                                        End If
                                    End If
                                    If boolIsDate = True Then
                                        iedmBatchUpdate.SetVar(iedmCurrentFile.File.ID, iVarID, tDateValue.ToShortDateString, rsshead.stConfiguration, CInt(EdmBatchFlags.EdmBatch_Nothing))
                                    Else
                                        iedmBatchUpdate.SetVar(iedmCurrentFile.File.ID, iVarID, stReader(1), rsshead.stConfiguration, CInt(EdmBatchFlags.EdmBatch_Nothing))
                                    End If
                                Else
                                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg011", "", stReader(0)))
                                    sComment = sComment & vbTab & vbTab & stReader(0) & " -> " & myCADstandard.mcmyCAD.Traduction2("msg117") & "<BR>"
                                    bOk = True
                                    Continue For
                                End If
                            End If
                        Next
                        iedmCurrentVar = Nothing
                    Else
                        myCADstandard.myCAD_WriteInLog(iedmCurrentFile.Name & ", " & rsshead.stConfiguration & ": " & myCADstandard.mcmyCAD.Traduction2("msg124"))
                        bOk = True
                        sComment = sComment & vbTab & vbTab & rsshead.stConfiguration & ": " & myCADstandard.mcmyCAD.Traduction2("msg124") & "<BR>"
                    End If

                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & " msgError " & ex.Message)
                    bOk = False
                End Try
            ' Key has the form "VarName=value". Each configuration of the file whose VarName holds
            ' that value gets the row's values, so one row can update several configurations.
            Case clDeclare.ConfigurationType.eFoundInSearch
                Try
                    Dim lstFilterConfig = New List(Of String)
                    Dim iedmEnumVariable5 As IEdmEnumeratorVariable5
                    iedmEnumVariable5 = iedmCurrentFile.File.GetEnumeratorVariable("")
                    Dim objValue As Object
                    For Each rCfgName In lstConfig
                        objValue = Nothing
                        If iedmEnumVariable5.GetVar(rsshead.Key.Split("=")(0), rCfgName, objValue) Then
                            If CStr(objValue) = rsshead.Key.Split("=")(1) Then
                                lstFilterConfig.Add(rCfgName)
                            End If
                        End If
                    Next

                    For Each rCfgName In lstFilterConfig
                        ' Configurations already recorded in lstFilesUpdate are skipped, and each
                        ' one written is recorded at once, so another row with the same key does
                        ' not write the same configuration again.
                        If lstFilesUpdate.Contains(rsshead.Key & "-" & rCfgName) = False Then

                            sComment = sComment & myCADstandard.mcmyCAD.Traduction2("msg137") & rCfgName & "<BR>"
                            For Each stRead In rsshead.PropertiesValues
                                Dim stReader As String() = myCADstandard.mcStrings.Split(stRead, "|;|")

                                If clSettings._sbIgnoreEmptyCells = False OrElse stReader(1) <> "" Then
                                    iedmCurrentVar = iedmVariableMgr.GetVariable(stReader(0))
                                    If iedmCurrentVar IsNot Nothing Then
                                        Dim iVarID As Integer = iedmCurrentVar.ID
                                        Dim tDateValue As DateTime = Nothing 'util uniquement avec Excle 2007
                                        Dim boolIsDate As Boolean = False
                                        If clSettings.lstColNameDate.Find(Function(s) s = stReader(0)) <> Nothing Then
                                            If DateTime.TryParse(stReader(1), tDateValue) = True Then
                                                boolIsDate = True
                                            End If
                                        End If
                                        If boolIsDate = True Then
                                            iedmBatchUpdate.SetVar(iedmCurrentFile.File.ID, iVarID, tDateValue.ToShortDateString, rCfgName, CInt(EdmBatchFlags.EdmBatch_Nothing))
                                        Else
                                            iedmBatchUpdate.SetVar(iedmCurrentFile.File.ID, iVarID, stReader(1), rCfgName, CInt(EdmBatchFlags.EdmBatch_Nothing))
                                        End If
                                    Else
                                        myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg011", "", stReader(0)))
                                        sComment = sComment & vbTab & vbTab & stReader(0) & " -> " & myCADstandard.mcmyCAD.Traduction2("msg117") & "<BR>"
                                        bOk = True
                                    End If
                                End If
                            Next

                            iedmCurrentVar = Nothing
                            lstFilesUpdate.Add(rsshead.Key & "-" & rCfgName)    'If multiple file, Prevents double processing files after 1ere iteration   
                        End If
                    Next
                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & " msgError " & ex.Message)
                    bOk = False
                End Try
        End Select

        Return bOk
    End Function

    ''' <summary>
    ''' SQL counterpart of ApplyModificationVarToFileAPI. It writes each value through
    ''' SetVariableValueWithConfig on _objSQLConn immediately, with no batch and no checkout. In
    ''' all-configuration mode it loops over the cached configuration names instead of using a batch
    ''' flag.
    ''' </summary>
    Private Function ApplyModificationVarToFileSQL(iedmCurrentFile As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile, rsshead As clDeclare.stPairValues, ByRef sComment As String, lstConfig As List(Of String)) As Boolean
        Dim bOk As Boolean = True
        Dim iedmCurrentVar As IEdmVariable5
        Select Case clSettings.TypeConfiguration
            Case clDeclare.ConfigurationType.eAllConfig
                Try
                    sComment = sComment & vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg136") & "<BR>"
                    For Each rCfgName In lstConfig
                        For Each stRead In rsshead.PropertiesValues
                            Dim stReader = myCADstandard.mcStrings.Split(stRead, "|;|")

                            If clSettings._sbIgnoreEmptyCells = False OrElse stReader(1).Trim <> "" Then
                                iedmCurrentVar = iedmVariableMgr.GetVariable(stReader(0))
                                If iedmCurrentVar IsNot Nothing Then
                                    Dim newVar As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMVariable(iedmCurrentVar.Name, iedmCurrentVar.ID, iedmCurrentVar.VariableType)
                                    ' For variables whose Flags value is 4, 5, 6 or 7, the value
                                    ' is written to every version from the current one down to 1;
                                    ' for other variables only the current version is written. For
                                    ' example, CurrentVersion 3 leads to writes on versions 3, 2
                                    ' and 1.
                                    If iedmCurrentVar.Flags = 4 OrElse iedmCurrentVar.Flags = 5 OrElse _
                                        iedmCurrentVar.Flags = 6 OrElse iedmCurrentVar.Flags = 7 Then
                                        For i As Integer = iedmCurrentFile.File.CurrentVersion To 1 Step -1
                                            iedmCurrentFile.SetVariableValueWithConfig(_objSQLConn, newVar, i.ToString, stReader(1), rCfgName)
                                        Next
                                    Else
                                        iedmCurrentFile.SetVariableValueWithConfig(_objSQLConn, newVar, iedmCurrentFile.File.CurrentVersion.ToString, stReader(1), rCfgName)
                                    End If

                                Else
                                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg011", "", stReader(0)))
                                    sComment = sComment & vbTab & vbTab & stReader(0) & " -> " & myCADstandard.mcmyCAD.Traduction2("msg117") & "<BR>"
                                    bOk = True
                                End If
                            End If
                        Next

                        iedmCurrentVar = Nothing
                    Next

                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & " msgError " & ex.Message)
                    bOk = False
                End Try

            Case clDeclare.ConfigurationType.eDefinedConfig
                Try
                    ' Same existence check as on the API path: a configuration not found on the
                    ' file is noted and the row still succeeds.
                    If lstConfig.Find(Function(m1) m1.ToString.ToLower = rsshead.stConfiguration.ToLower) IsNot Nothing Then

                        sComment = sComment & vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg137") & rsshead.stConfiguration & "<BR>"
                        For Each stRead In rsshead.PropertiesValues
                            Dim stReader = myCADstandard.mcStrings.Split(stRead, "|;|")

                            If clSettings._sbIgnoreEmptyCells = False OrElse stReader(1).Trim <> "" Then
                                iedmCurrentVar = iedmVariableMgr.GetVariable(stReader(0))
                                If iedmCurrentVar IsNot Nothing Then
                                    Dim newVar As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMVariable(iedmCurrentVar.Name, iedmCurrentVar.ID, iedmCurrentVar.VariableType)
                                    If iedmCurrentVar.Flags = 4 OrElse iedmCurrentVar.Flags = 5 OrElse _
                                        iedmCurrentVar.Flags = 6 OrElse iedmCurrentVar.Flags = 7 Then
                                        For i As Integer = iedmCurrentFile.File.CurrentVersion To 1 Step -1
                                            iedmCurrentFile.SetVariableValueWithConfig(_objSQLConn, newVar, i.ToString, stReader(1), rsshead.stConfiguration)
                                        Next
                                    Else
                                        iedmCurrentFile.SetVariableValueWithConfig(_objSQLConn, newVar, iedmCurrentFile.File.CurrentVersion.ToString, stReader(1), rsshead.stConfiguration)
                                    End If

                                Else
                                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg011", "", stReader(0)))
                                    sComment = sComment & vbTab & vbTab & stReader(0) & " -> " & myCADstandard.mcmyCAD.Traduction2("msg117") & "<BR>"
                                    bOk = True
                                End If
                            End If
                        Next
                        iedmCurrentVar = Nothing
                    Else
                        myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & ", " & rsshead.stConfiguration & ": " & myCADstandard.mcmyCAD.Traduction2("msg124"))
                        bOk = True
                        sComment = sComment & vbTab & vbTab & rsshead.stConfiguration & ": " & myCADstandard.mcmyCAD.Traduction2("msg124") & "<BR>"
                    End If

                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & " msgError " & ex.Message)
                    bOk = False
                End Try

            ' Selects configurations by the key's "VarName=value" test exactly as the API writer
            ' does, then writes each selected configuration once and records it in lstFilesUpdate.
            Case clDeclare.ConfigurationType.eFoundInSearch
                Try
                    Dim lstFilterConfig = New List(Of String)
                    Dim iedmEnumVariable5 As IEdmEnumeratorVariable5
                    iedmEnumVariable5 = iedmCurrentFile.File.GetEnumeratorVariable("")
                    Dim objValue As Object
                    For Each rCfgName In lstConfig
                        objValue = Nothing
                        If iedmEnumVariable5.GetVar(rsshead.Key.Split("=")(0), rCfgName, objValue) Then
                            If CStr(objValue) = rsshead.Key.Split("=")(1) Then
                                lstFilterConfig.Add(rCfgName)
                            End If
                        End If
                    Next

                    For Each rCfgName In lstFilterConfig
                        If lstFilesUpdate.Contains(rsshead.Key & "-" & rCfgName) = False Then
                            sComment = sComment & myCADstandard.mcmyCAD.Traduction2("msg137") & rCfgName & "<BR>"
                            For Each stRead As String In rsshead.PropertiesValues
                                Dim stReader = myCADstandard.mcStrings.Split(stRead, "|;|")

                                If clSettings._sbIgnoreEmptyCells = False OrElse stReader(1) <> "" Then
                                    iedmCurrentVar = iedmVariableMgr.GetVariable(stReader(0))
                                    If iedmCurrentVar IsNot Nothing Then
                                        Dim newVar As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMVariable(iedmCurrentVar.Name, iedmCurrentVar.ID, iedmCurrentVar.VariableType)
                                        If iedmCurrentVar.Flags = 4 OrElse iedmCurrentVar.Flags = 5 OrElse _
                                            iedmCurrentVar.Flags = 6 OrElse iedmCurrentVar.Flags = 7 Then
                                            For i As Integer = iedmCurrentFile.File.CurrentVersion To 1 Step -1
                                                iedmCurrentFile.SetVariableValueWithConfig(_objSQLConn, newVar, i.ToString, stReader(1), rCfgName)
                                            Next
                                        Else
                                            iedmCurrentFile.SetVariableValueWithConfig(_objSQLConn, newVar, iedmCurrentFile.File.CurrentVersion.ToString, stReader(1), rCfgName)
                                        End If
                                    Else
                                        myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg011", "", stReader(0)))
                                        sComment = sComment & vbTab & vbTab & stReader(0) & " -> " & myCADstandard.mcmyCAD.Traduction2("msg117") & "<BR>"
                                        bOk = True
                                    End If
                                End If
                            Next
                            iedmCurrentVar = Nothing
                            lstFilesUpdate.Add(rsshead.Key & "-" & rCfgName)    'If multiple file, Prevents double processing files after 1ere iteration   
                        End If
                    Next
                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(iedmCurrentFile.FullPath & " msgError " & ex.Message)
                    bOk = False
                End Try
        End Select
        Return bOk
    End Function

    ''' <summary>
    ''' Makes sure the file is checked out to the current user on this computer before values are
    ''' queued. A file that is not locked is checked out and queued for check-in unless check-in is
    ''' disabled. A file that is already locked must be held by this user on this computer; anything
    ''' else returns False with a note in sComment.
    ''' </summary>
    Private Function UnlockFile(rePDMCurrentFile As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile, ByRef sComment As String) As Boolean
        Try
            ' The refresh reloads the lock state, which may have changed since the file object was
            ' obtained.
            rePDMCurrentFile.File.Refresh()
            If rePDMCurrentFile.File.IsLocked = False Then
                Try
                    rePDMCurrentFile.File.LockFile(rePDMCurrentFile.ParentFolder.ID, 0, 0)

                    If clSettings.clOptCheckIn.enCkeckInType <> clDeclare.CheckinType.eNotCheckIn Then
                        _glFilesToUnlock.Add(New FileAndParent(rePDMCurrentFile.File, rePDMCurrentFile.ParentFolder))
                    End If

                    Return True
                Catch ex As COMException
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    myCADstandard.myCAD_WriteInLog(rePDMCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg008"))

                    ' One specific COM error code gets a "Permission denied" note; any other code
                    ' shows the exception message.
                    Select Case ex.ErrorCode
                        Case -2147220989
                            sComment &= vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg008") & " Permission denied<BR>"
                            myCADstandard.myCAD_WriteInLog("Permission denied")
                        Case Else
                            sComment &= vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg008") & " " & ex.Message & "<BR>"
                    End Select

                    Return False
                End Try

            End If

            ' The user is checked before the computer, so a file locked by another user reports
            ' msg009 even when it is also locked on another machine.
            If rePDMCurrentFile.File.LockedByUserID <> _iedmUser.ID Then  'Verification de l'utilisateur
                myCADstandard.myCAD_WriteInLog(rePDMCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg009"))
                sComment &= vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg009") & "<BR>"
                Return False
            ElseIf rePDMCurrentFile.File.LockedOnComputer <> My.Computer.Name Then 'verification de la machine
                myCADstandard.myCAD_WriteInLog(rePDMCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg010"))
                sComment &= vbTab & vbTab & rePDMCurrentFile.FullPath & myCADstandard.mcmyCAD.Traduction2("msg010") & "<BR>"
                Return False
            ElseIf rePDMCurrentFile.File.LockedByUserID = _iedmUser.ID AndAlso rePDMCurrentFile.File.LockedOnComputer = My.Computer.Name Then
                ' A file that was already checked out to this user is queued for check-in only
                ' when revisions will be updated, which needs the file checked in, or when the
                ' check-in mode is eCheckIn.
                If My.Forms.frmDataRecovery.swfcbUpdateRev.Checked = True Or clSettings.clOptCheckIn.enCkeckInType = clDeclare.CheckinType.eCheckIn Then
                    _glFilesToUnlock.Add(New FileAndParent(rePDMCurrentFile.File, rePDMCurrentFile.ParentFolder))
                End If
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            sComment &= vbTab & vbTab & myCADstandard.mcmyCAD.Traduction2("msg008") & " " & ex.Message & "<BR>"
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Commits the queued variable writes, showing progress on the form bar through CallBackCommit.
    ''' Each per-file error is reported and its local path removed from lsPathOk. The result is
    ''' False only when CommitUpdate itself throws, so callers shift their counters only in that
    ''' case. In every case a new batch utility replaces the committed one.
    ''' </summary>
    Private Function UpdateInfoToDatabase(ByRef lsPathOk As List(Of String)) As Boolean
        Dim vErrorArray As Array = Nothing
        Dim iResult As Integer = 0
        Dim bReturn As Boolean = False
        sLastInfo = myCADstandard.mcmyCAD.Traduction2("msg016")

        Dim callback As CallBackCommit = New CallBackCommit(_oForm.swfProgress)
        Try

            _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg146")  '"Commiting batch update...")
            _oForm.lblTraitement.Refresh()

            iResult = iedmBatchUpdate.CommitUpdate(vErrorArray, callback)
            bReturn = True
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error Api CommitUpdate")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            bReturn = False
        End Try
        ' A positive CommitUpdate result is taken to mean that vErrorArray holds error entries to
        ' report.
        If iResult > 0 Then
            myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg017"))   '"Erreurs trouvées pendant le Batch Commit :")

            For Each objErreur As Object In vErrorArray
                ' Each error entry is handled in its own Try, so one bad entry does not stop the
                ' report of the others.
                Try
                    Dim erreur As EdmBatchError2
                    Dim sErrDesc As String = ""
                    Dim sErrName As String = ""
                    erreur = CType(objErreur, EdmBatchError2)

                    _iedmGlobalVault.GetErrorString(erreur.mlErrorCode, sErrDesc, sErrName)
                    Dim iedmCurFile As IEdmFile5 = _iedmGlobalVault.GetObject(EdmObjectType.EdmObject_File, erreur.mlFileID)
                    myCADstandard.myCAD_WriteInLog("Erreur pendant le Commit des variables : " & sErrDesc & ": " & sErrName & ", Fichier: " & iedmCurFile.LockPath)

                    myCADstandard.myCAD_WriteInLog(iedmCurFile.LockPath & ": " & sErrName)
                    ReportError.AddItem(iedmCurFile.LockPath, myCADstandard.mcmyCAD.Traduction2("msg040"), myCADstandard.mcmyCAD.Traduction2("msg045") & sErrDesc & ", " & sErrName)
                    lsPathOk.Remove(iedmCurFile.GetLocalPath(erreur.mlFolderID))
                Catch ex As Exception
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                End Try
            Next

            sLastInfo = myCADstandard.mcmyCAD.Traduction2("msg018")   '"Commit Terminer avec erreur")
        Else
            sLastInfo = myCADstandard.mcmyCAD.Traduction2("msg019")      '"Commit Terminer avec succès")
        End If

        callback = Nothing
        iedmBatchUpdate = Nothing
        ' The new utility starts an empty queue for the rows that follow, whether or not the
        ' commit succeeded.
        iedmBatchUpdate = _iedmGlobalVault.CreateUtility(EdmUtility.EdmUtil_BatchUpdate)

        Return bReturn
    End Function

    ''' <summary>
    ''' Shows the form's progress bar and label with itemCurrent out of ItemCount plus an optional
    ''' file name. Both parts are wrapped separately so a display error is logged without stopping
    ''' the import.
    ''' </summary>
    Public Sub RefreshProgress(Optional ByVal stInfoFile As String = "")
        Try
            If _oForm.swfProgress.Visible = False Then
                _oForm.lblTraitement.Visible = True
                _oForm.swfProgress.Visible = True
            End If
            _oForm.swfProgress.Tag = ItemCount
            _oForm.swfProgress.Maximum = ItemCount
            ' ProgressBar.Value throws when set above Maximum, so the position is clamped. For
            ' example, ItemCount 10 with itemCurrent 12 shows 10.
            If (itemCurrent > ItemCount) Then
                _oForm.swfProgress.Value = ItemCount
            Else
                _oForm.swfProgress.Value = itemCurrent
            End If

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in RefreshProgress")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)

        End Try

        Try
            _oForm.swfProgress.Refresh()
            ' A marquee bar does not show a value, so it is switched to blocks before the count is
            ' displayed.
            If _oForm.swfProgress.Style = ProgressBarStyle.Marquee Then
                _oForm.swfProgress.Style = ProgressBarStyle.Blocks
            End If

            _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg142") & itemCurrent.ToString & " / " & ItemCount.ToString & " " & stInfoFile
            _oForm.swfProgress.Refresh()
            System.Windows.Forms.Application.DoEvents()
            _oForm.lblTraitement.Refresh()

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in RefreshProgress")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Sub

    ''' <summary>
    ''' Applies the revisions queued in _glFileNameRevision after check-in. Each file that is not
    ''' locked goes through SetAndIncrementRevision with blProcess True; locked files and rejected
    ''' values are logged and counted as failures in the label. Outside AutoMode, a pass with any
    ''' failure shows a message box and opens the log.
    ''' </summary>
    Private Sub UpdateRevisions()

        Try
            'DBConnection
            If _objSQLConn IsNot Nothing Then
                _objSQLConn.Close()
            End If
            ' Any connection left from the earlier phase is closed and a fresh one is opened from
            ' the settings; the Finally block closes it again.
            _objSQLConn = New OleDb.OleDbConnection
            _objSQLConn.ConnectionString = clSettings.ConnectionSQL
            _objSQLConn.Open()

            Dim bOk As Boolean = True
            itemCurrent = 0

            _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg143") & "0 / " & _glFileNameRevision.Count
            _oForm.swfProgress.Style = ProgressBarStyle.Blocks
            _oForm.swfProgress.Tag = _glFileNameRevision.Count
            _oForm.swfProgress.Minimum = 0
            _oForm.swfProgress.Maximum = _glFileNameRevision.Count
            _oForm.swfProgress.Value = 0
            _oForm.swfProgress.Refresh()

            For Each rec In _glFileNameRevision
                ' Paths recorded in lstFilesRevision by an earlier AutoMode pass are skipped, so a
                ' resumed run does not increment the same file twice.
                If lstFilesRevision.Contains(rec.ePDMFile.GetLocalPath(rec.FolderID)) Then
                    Continue For
                End If
                If StopDefined Then
                    If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) = True Then 'Stop at the time defined by user
                        StopProcess = True ' Stop the Process task
                        My.Forms.frmDataRecovery.ProcessStoped = True ' Stop the Process task
                        My.Forms.frmDataRecovery.SaveProgressImport(True)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                    End If
                End If

                If StopProcess Then
                    Exit Sub
                End If

                System.Windows.Forms.Application.DoEvents()
                Dim iedmCurrentFolder As IEdmFolder5 = _iedmGlobalVault.GetObject(EdmObjectType.EdmObject_Folder, rec.FolderID)
                Dim iedmCurrentFile As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile = _
                   New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(_iedmGlobalVault, rec.ePDMFile, iedmCurrentFolder)

                Dim lstConfi As List(Of String) = New List(Of String)
                Dim lConfigs As EdmStrLst5
                Dim pConfPos As IEdmPos5
                lConfigs = rec.ePDMFile.GetConfigurations(Nothing)
                pConfPos = lConfigs.GetHeadPosition

                While Not pConfPos.IsNull
                    lstConfi.Add(lConfigs.GetNext(pConfPos))
                End While

                ' Only files that are checked in are changed. A file still locked at this point is
                ' logged with msg111 and counted as a failure.
                If rec.ePDMFile.IsLocked = False Then
                    Dim stErrorRev As String = ""
                    If SetAndIncrementRevision(_iedmGlobalVault, rec.ePDMFile, rec.Revision, stErrorRev, True) = False Then
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg123") & stErrorRev)
                        itemCurrent += 1
                        _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg143") & itemCurrent & " / " & _glFileNameRevision.Count
                        _oForm.lblTraitement.Refresh()
                        bOk = False
                        Continue For
                    End If
                Else
                    myCADstandard.myCAD_WriteInLog(rec.ePDMFile.Name & ": " & myCADstandard.mcmyCAD.Traduction2("msg111"))
                    itemCurrent += 1
                    _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg143") & itemCurrent & " / " & _glFileNameRevision.Count
                    _oForm.lblTraitement.Refresh()
                    bOk = False
                    Continue For
                End If

                itemCurrent += 1
                ' Keeps the bar value within Maximum, since ProgressBar.Value throws when set
                ' above it.
                If itemCurrent <= _oForm.swfProgress.Maximum Then
                    _oForm.swfProgress.Value = itemCurrent
                Else
                    _oForm.swfProgress.Value = _oForm.swfProgress.Maximum
                End If
                _oForm.swfProgress.Refresh()
                _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg143") & itemCurrent & " / " & _glFileNameRevision.Count
                _oForm.lblTraitement.Refresh()

                ' Only AutoMode records finished paths, so only automatic runs can resume without
                ' repeating revisions.
                If AutoMode Then
                    lstFilesRevision.Add(rec.ePDMFile.GetLocalPath(rec.FolderID))
                End If
            Next
            _objSQLConn.Close()
            If bOk = False AndAlso AutoMode = False Then
                MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("msg145"), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Dim proc As New Process
                ' Starting a process on the log path opens the log file for the user.
                proc.StartInfo.FileName = myCADstandard.LogPath
                proc.Start()
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in MAJRevisions")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            If _objSQLConn IsNot Nothing Then
                _objSQLConn.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Checks a requested revision against the file's revision scheme and, when blProcess is True,
    ''' applies it. It returns True when nothing needs to change, when the value is valid, or after
    ''' it has been applied. It returns False on an unsupported scheme or value, or on any
    ''' exception. Messages accumulate in stErrorRev for the report.
    ''' </summary>
    Function SetAndIncrementRevision(ByRef CurVault As IEdmVault8, ByRef CurFile As IEdmFile6, ByVal sNewRevision As String, ByRef stErrorRev As String, blProcess As Boolean) As Boolean

        Dim iedmRevisionMgr As IEdmRevisionMgr2 = Nothing
        Dim revComponentToSet(0) As EdmRevCounter
        Dim bOK As Boolean
        Dim bError As EdmRevError()
        Dim sCode As String = "0"
        Dim sError As String = "0"

        Try
            '-------------------------------------------------------
            'Pas de modif à faire
            '-------------------------------------------------------
            If CurFile.CurrentRevision.ToLower = sNewRevision.ToLower Then
                ' Revisions are compared without case, so current "b" and requested "B" count as
                ' already set and return True.
                stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg131-1", CurFile.CurrentRevision)
                Return True
            End If

            stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg131-2", sNewRevision) & System.Environment.NewLine
            '-------------------------------------------------------
            'Test de la version de la rev
            '-------------------------------------------------------
            iedmRevisionMgr = CurVault.CreateUtility(EdmUtility.EdmUtil_RevisionMgr)
            Dim lID As Long
            Dim blCached As Boolean

            ' A file without a revision scheme returns ID 0 and is rejected, except during
            ' validation of a locked first version, which passes with the msg132-1 note.
            lID = iedmRevisionMgr.GetRevisionNumberIDFromFile(CurFile.ID, blCached)
            If lID = 0 Then
                If CurFile.CurrentVersion = 1 And CurFile.IsLocked = True Then
                    If blProcess = False Then
                        stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg132-1", CurFile.Name)
                        Return True
                    End If
                End If

                stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg132", CurFile.Name)
                myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg132", CurFile.Name))
                Return False    'Les 2 rev n'ont pas d'ID et ne sont donc pas gerées
            End If

            Dim lstVer As EdmRevNo() = New EdmRevNo(-1) {}
            iedmRevisionMgr.GetRevisionNumbers(lID, lstVer)

            ' The component ID is the run of digits after the first "%" in the first revision
            ' number's data. For example, data "Rev%2" gives 2. No digit there fails the
            ' conversion, which lands in the Catch and returns False.
            Dim lstIDComponent As Integer = New String(lstVer(0).mbsData.Substring(lstVer(0).mbsData.IndexOf("%") + 1).TakeWhile(Function(c) Char.IsDigit(c)).ToArray()) ''only version test

            Dim lstComponent As EdmRevComponent2()
            iedmRevisionMgr.GetRevisionNumberComponents2(lstIDComponent, lstComponent)
            ' Only the first component of the scheme is used for the counter.
            Dim stCompName As String = lstComponent(0).mbsComponentName
            Dim sMask As String = lstComponent(0).mbsData

            revComponentToSet(0).mbsComponentName = stCompName
            ' Select Case True takes the first case whose test holds, in the order written, and
            ' Contains is case-sensitive, so "%C" and "%c" are told apart.
            Select Case True
                Case sMask.Contains("%C")
                    ' Uppercase letter masks take a single non-numeric character, and its letter
                    ' position becomes the counter. For example, "C" gives Asc("C") − 64 = 67 − 64
                    ' = 3, and "b" is raised to "B" and gives 2.
                    If sNewRevision.Length = 1 AndAlso myCADstandard.mcMath.ConvertStrToDbl(sNewRevision) = -1 Then
                        revComponentToSet(0).mlCounter = Asc(sNewRevision.ToUpper) - 64
                    Else
                        stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg133", sNewRevision)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg133", sNewRevision))
                        Return False
                    End If
                Case sMask.Contains("%c")
                    ' Lowercase letter masks map the same way from "a": "c" gives 99 − 96 = 3.
                    If sNewRevision.Length = 1 AndAlso myCADstandard.mcMath.ConvertStrToDbl(sNewRevision) = -1 Then
                        revComponentToSet(0).mlCounter = Asc(sNewRevision.ToLower) - 96
                    Else
                        stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg133", sNewRevision)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg133", sNewRevision))
                        Return False
                    End If

                ' Numeric masks of one to five digits take the requested value as the counter. For
                ' example, "07" gives 7. Masks with other widths fall to the later cases.
                Case sMask.Contains("%01d") Or sMask.Contains("%02d") Or sMask.Contains("%03d") Or sMask.Contains("%04d") Or sMask.Contains("%05d")
                    If myCADstandard.mcMath.ConvertStrToDbl(sNewRevision) <> -1 Then
                        revComponentToSet(0).mlCounter = CInt(sNewRevision)
                    Else
                        stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg133", sNewRevision)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg133", sNewRevision))
                        Return False    ' Ce n'est pas un nombre
                    End If
                ' When the component's flags are 64 or more, its data is split on whitespace into
                ' a list of allowed values. The requested value's position plus one becomes the
                ' counter. For example, data "A B C D" and request "C" give index 2 and counter 3.
                ' The match is exact and case-sensitive.
                Case lstComponent(0).mlEdmRevComponentFlags >= 64
                    Dim lstBigMask() = sMask.Split()
                    Dim lstCurrentVersion As List(Of String) = New List(Of String)
                    Dim iIndex = lstBigMask.ToList.IndexOf(sNewRevision)

                    If iIndex = -1 Then
                        stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg134", sNewRevision)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg134", sNewRevision))
                        Return False ' Cette Version n'est pas présente.
                    Else
                        revComponentToSet(0).mlCounter = iIndex + 1
                    End If
                Case Else
                    stErrorRev &= myCADstandard.mcmyCAD.Traduction2("msg135")
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg135"))
                    Return False
            End Select

            ' Applying sets the counter, increments the revision and commits. Errors returned by
            ' the commit are appended to stErrorRev, and the function still returns True.
            If blProcess = True Then
                iedmRevisionMgr.SetRevisionCounters(CurFile.ID, revComponentToSet)
                iedmRevisionMgr.IncrementRevision(CurFile.ID)

                bError = Nothing
                iedmRevisionMgr.Commit("DataRecovery", bError)
                If Not bError Is Nothing Then
                    For Each ite As EdmRevError In bError
                        Dim sErrCode As String
                        Dim sErrMsg As String
                        CurVault.GetErrorString(ite.mhError, sErrCode, sErrMsg)
                        stErrorRev &= CurFile.Name & ":  error " & sErrCode & " -> " & sErrMsg
                    Next
                End If
            End If

            Return True

        Catch exCom As Exception
            ' bOK is never set to True, so every path through this handler returns False.
            If Err.Number <> 0 Then
                CurVault.GetErrorString(Err.Number, sCode, sError)
                Err.Clear()
                bOK = False
            End If

            If Not iedmRevisionMgr Is Nothing Then
                iedmRevisionMgr = Nothing
            End If

            SetAndIncrementRevision = bOK
            myCADstandard.myCAD_WriteInLog("Error in SetAndIncrementRevision")
            myCADstandard.myCAD_WriteErrInLog(exCom, Err)

        End Try
    End Function

    ''' <summary>
    ''' Checks in queued files: every entry when lstFileToCheckin is Nothing, otherwise only entries
    ''' whose lowercase local path is in the list. Each handled entry is removed from
    ''' _glFilesToUnlock, even when its check-in throws, so a file is attempted once. Files that are
    ''' no longer locked are simply dropped. A stop leaves with False, and the remaining entries
    ''' stay queued.
    ''' </summary>
    Private Function CheckinFilesToUnlock(lstFileToCheckin As List(Of String)) As Boolean
        Try
            ' The displayed total is the whole queue, even when only a subset is checked in. For
            ' example, a batch of 3 out of 10 queued files shows "…/10".
            Dim maxFilesToProcess As Integer = _glFilesToUnlock.Count
            Dim oFiles As List(Of FileAndParent)
            If lstFileToCheckin Is Nothing Then
                ' The loop runs over a copy of the list, which lets the loop remove entries from
                ' _glFilesToUnlock without breaking its own enumeration.
                oFiles = _glFilesToUnlock.ToList
            Else
                oFiles = _glFilesToUnlock.FindAll(Function(m) lstFileToCheckin.Contains(m.EpdmFile.GetLocalPath(m.ParentFolder.ID).ToLower)) 'recherche le fichier dans le scope
            End If

            If oFiles.Count = 0 Then
                Return True
            End If

            Dim currentFilesToProcess As Integer = 0

            _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg144") & "0/" & maxFilesToProcess
            _oForm.swfProgress.Style = ProgressBarStyle.Blocks
            _oForm.swfProgress.Tag = _glFilesToUnlock.Count
            _oForm.swfProgress.Minimum = 0
            _oForm.swfProgress.Maximum = maxFilesToProcess

            For Each CurObj In oFiles
                If StopDefined Then
                    If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) = True Then 'Stop at the time defined by user
                        StopProcess = True ' Stop the Process task
                        My.Forms.frmDataRecovery.ProcessStoped = True ' Stop the Process task
                        My.Forms.frmDataRecovery.SaveProgressImport(True)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                    End If
                End If

                If StopProcess Then
                    Exit Function
                End If

                System.Windows.Forms.Application.DoEvents()                   'Permet de voir

                If currentFilesToProcess <= _oForm.swfProgress.Maximum Then
                    _oForm.swfProgress.Value = currentFilesToProcess
                Else
                    _oForm.swfProgress.Value = _oForm.swfProgress.Maximum
                End If
                _oForm.swfProgress.Refresh()
                _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg144") & currentFilesToProcess & "/" & maxFilesToProcess & " " & CurObj.EpdmFile.Name
                _oForm.lblTraitement.Refresh()
                Try
                    CurObj.EpdmFile.Refresh()
                    If CurObj.EpdmFile.IsLocked = True Then  'Deverouille uniquement si vérouillé
                        If clSettings.clOptCheckIn.ReplaceCheckin = True Then
                            ' Both calls use the configured check-in comment; the flag value
                            ' passed depends on ReplaceCheckin.
                            CurObj.EpdmFile.UnlockFile(0, clSettings.clOptCheckIn.sComment, 108, Nothing)
                        Else
                            CurObj.EpdmFile.UnlockFile(0, clSettings.clOptCheckIn.sComment, 44, Nothing)
                        End If
                    End If
                Catch ex As Exception
                    sLastInfo = myCADstandard.mcmyCAD.Traduction2("msg0118")
                    myCADstandard.myCAD_WriteInLog(CurObj.EpdmFile.Name)
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                End Try
                currentFilesToProcess += 1
                _glFilesToUnlock.Remove(CurObj)
            Next
            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in CheckinFilesToUnlock")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sorts sheet rows before the file passes. A key starting with "\" gets the vault root in
    ''' front. Keys with a backslash that name an existing directory, have no extension or end with
    ''' "\" are folder rows: they are returned and removed from loPropertiesFromWorkSheet. Other
    ''' path keys are looked up as files, and a missing file goes to lstFilesToCreateinExcel. Keys
    ''' without a backslash pass through untouched.
    ''' </summary>
    Private Function SearchFolderInExcel(ByRef loPropertiesFromWorkSheet As List(Of clDeclare.stPairValues), ByRef lstFilesToCreateinExcel As List(Of clDeclare.stPairValues)) As List(Of clDeclare.stPairValues) 'Traverse all files in alls the files folder and sub-folder
        Try
            Dim lstFolderinExcel As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)
            Dim lstPropertiesFromWorkSheetDel As List(Of clDeclare.stPairValues) = New List(Of clDeclare.stPairValues)
            For Each stLine As clDeclare.stPairValues In loPropertiesFromWorkSheet
                Try
                    If stLine.Key IsNot Nothing Then
                        If stLine.Key.StartsWith("\") Then
                            ' With root "C:\V", the key "\Proj\P1" becomes "C:\V\Proj\P1".
                            stLine.Key = _iedmGlobalVault.RootFolderPath & stLine.Key
                        End If

                        If stLine.Key.Contains("\") Then
                            If Directory.Exists(stLine.Key) Then
                                lstFolderinExcel.Add(stLine)
                                lstPropertiesFromWorkSheetDel.Add(stLine)
                                Continue For
                            End If

                            ' A path with no extension counts as a folder even when it does not
                            ' exist yet. "C:\V\Proj\P1" is a folder row, while "C:\V\Proj\v1.2"
                            ' has extension ".2" and is treated as a file.
                            If Path.GetExtension(stLine.Key) = "" Or stLine.Key.EndsWith("\") Then
                                lstFolderinExcel.Add(stLine)
                                lstPropertiesFromWorkSheetDel.Add(stLine)
                                Continue For
                            End If

                            ' The lookup binds both the file and, through its second argument, the
                            ' parent folder to the row, so later steps can skip the path search.
                            Dim iedmFileToProcess As IEdmFile5 = _iedmGlobalVault.GetFileFromPath(stLine.Key, stLine.edmFolderFile)
                            stLine.edmFileToProcess = iedmFileToProcess

                            If clSettings._sbCreateFiles Then
                                stLine.Comment &= myCADstandard.mcmyCAD.Traduction2("msg206") & "<BR>"
                            End If

                            If iedmFileToProcess Is Nothing Then
                                lstFilesToCreateinExcel.Add(stLine)
                                Continue For
                            End If
                        Else
                            If clSettings._sbCreateFiles Then
                                stLine.Comment &= myCADstandard.mcmyCAD.Traduction2("msg207") & "<BR>"
                            End If
                        End If
                    End If
                Catch ex As Exception
                    myCADstandard.myCAD_WriteInLog("Error in 'SearchFolderInExcel'")
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                End Try
            Next

            ' Removal happens after the loop because a List cannot be changed while For Each
            ' enumerates it.
            For Each stLine As clDeclare.stPairValues In lstPropertiesFromWorkSheetDel
                loPropertiesFromWorkSheet.Remove(stLine)       ' Remove non-browsable file 
            Next


            Return lstFolderinExcel
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in 'SearchFolderInExcel'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Creates vault files for rows whose full path has no file yet. Each key is made absolute
    ''' under the vault root, the folder path is created if needed, and the file is added from a
    ''' template chosen by the row's template name or by its extension. The new file and folder are
    ''' bound to the row and queued for check-in. Failures mark the row with ErrorProcess and raise
    ''' si32FailFile.
    ''' </summary>
    Public Sub CreateAndUpdateFilesInVault(ByVal lstFilesToCreateInExcel As List(Of clDeclare.stPairValues), ByRef lsPathOk As List(Of String)) 'Traverse all files in alls the files folder and sub-folder

        Dim sComment As String = ""
        Dim lstFileProcessed As List(Of String) = New List(Of String)

        _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg147")
        _oForm.lblTraitement.Refresh()

        _oForm.swfProgress.Minimum = 0
        _oForm.swfProgress.Maximum = lstFilesToCreateInExcel.Count
        _oForm.swfProgress.Value = 0
        _oForm.swfProgress.Refresh()

        For Each stLine As clDeclare.stPairValues In lstFilesToCreateInExcel
            If StopDefined Then
                If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) = True Then 'Stop at the time defined by user
                    StopProcess = True ' Stop the Process task
                    My.Forms.frmDataRecovery.ProcessStoped = True ' Stop the Process task
                    My.Forms.frmDataRecovery.SaveProgressImport(True)
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                End If
            End If

            If StopProcess Then
                Exit Sub
            End If

            sComment = myCADstandard.mcmyCAD.Traduction2("msg205") & "<BR>"

            Dim stNewKey As String
            If stLine.Key.StartsWith("\") Then
                stNewKey = _iedmGlobalVault.RootFolderPath & stLine.Key
            Else
                ' A path outside the vault root cannot be created; it counts as a failure, with no
                ' report entry, and the row is skipped.
                If stLine.Key.ToLower.StartsWith(_iedmGlobalVault.RootFolderPath.ToLower) Then
                    stNewKey = stLine.Key
                Else
                    Me.si32FailFile += 1
                    sComment &= myCADstandard.mcmyCAD.Traduction2("msg204") & stLine.Key & "<BR>"
                    stLine.ErrorProcess = True
                    Continue For
                End If
            End If
            stLine.Key = stNewKey
            lstFileProcessed.Clear()


            Dim bHaveTemplate As Boolean = True
            '-----------------------------------------
            ' Créer les fichiers
            '-----------------------------------------
            Try
                _oForm.swfProgress.Refresh()
                '-----------------------------------------
                ' Vérifier si le fichier existe
                '-----------------------------------------
                Dim stFileName As String = Path.GetFileName(stNewKey)

                Dim ieFile5 As IEdmFile5 = Nothing
                Dim iedmCurrentTemplate As clDeclare.clTemplates = Nothing
                Dim iedmCurrentFolder As IEdmFolder5 = _iedmGlobalVault.RootFolder
                ' Return leaves the whole method, so with no templates configured, every row after
                ' this one is left unprocessed and only one failure is counted.
                If cTemplates.Count = 0 Then
                    sComment &= myCADstandard.mcmyCAD.Traduction2("msg107") & "<BR>"    'No template associated
                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg107"))    'No template associated
                    bHaveTemplate = False
                    sComment &= myCADstandard.mcmyCAD.Traduction2("msg204") & stLine.Key & "<BR>"
                    stLine.ErrorProcess = True
                    Me.si32FailFile += 1
                    Return
                End If

                Dim ieFolder5 As IEdmFolder5 = _iedmGlobalVault.GetFolderFromPath(stNewKey.Replace(stFileName, ""))
                If ieFolder5 Is Nothing Then
                    Try
                        ' The folder is created from the vault root using the path relative to it.
                        ' For example, "C:\V\P1\Sub\x.sldprt" creates "\P1\Sub\" under the root.
                        ieFolder5 = iedmCurrentFolder.CreateFolderPath(stNewKey.Replace(stFileName, "").Replace(_iedmGlobalVault.RootFolderPath, ""), 0)
                    Catch ex As Exception
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg108"))
                        sComment &= myCADstandard.mcmyCAD.Traduction2("msg108") & "<BR>"
                        stLine.ErrorProcess = True
                        bHaveTemplate = False
                    End Try
                End If

                If bHaveTemplate = True Then
                    ' A file that appeared since the classification step is left as it is, and the
                    ' row goes on to binding.
                    If _iedmGlobalVault.GetFileFromPath(stNewKey, Nothing) Is Nothing Then

                        Dim sExt As String = Path.GetExtension(stNewKey)
                        If stLine.stTemplate = "" Then
                            ' The first template whose extension matches, ignoring case, is copied
                            ' into the folder under the row's file name.
                            iedmCurrentTemplate = cTemplates.Find(Function(m1) m1.sExt.ToLower = sExt.ToLower)
                            If iedmCurrentTemplate IsNot Nothing Then
                                ieFolder5.AddFile(0, iedmCurrentTemplate.sPath, stFileName, 0)
                                sComment &= myCADstandard.mcmyCAD.Traduction2("msg115") & "<BR>"
                            Else
                                myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg107"))    'No template associated
                                sComment &= myCADstandard.mcmyCAD.Traduction2("msg107") & "<BR>"    'No template associated
                                stLine.ErrorProcess = True
                                bHaveTemplate = False
                            End If
                        Else
                            ' A named template must match sName, ignoring case; there is no
                            ' fallback to the extension when the name is not found.
                            iedmCurrentTemplate = cTemplates.Find(Function(m) m.sName.ToLower = stLine.stTemplate.ToLower)
                            If iedmCurrentTemplate IsNot Nothing Then
                                ieFolder5.AddFile(0, iedmCurrentTemplate.sPath, stFileName, 0)
                                sComment &= myCADstandard.mcmyCAD.Traduction2("msg115") & "<BR>"
                            Else
                                If iedmCurrentTemplate Is Nothing Then
                                    myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg109", stLine.stTemplate))    'No template associated
                                    sComment &= myCADstandard.mcmyCAD.Traduction2("msg109") & "<BR>"    'No template associated
                                    stLine.ErrorProcess = True
                                    bHaveTemplate = False
                                End If
                            End If
                        End If

                    Else
                        bHaveTemplate = True ' Si fichier existant dans le coffre on continue le traitement
                    End If
                End If

                If bHaveTemplate Then
                    ' The file is fetched by name from its folder and bound to the row so that
                    ' ApplyModificationVarToFile uses it directly. It is also queued so the final
                    ' check-in pass handles it.
                    ieFile5 = ieFolder5.GetFile(stFileName)
                    stLine.edmFileToProcess = ieFile5
                    stLine.edmFolderFile = ieFolder5
                    Dim oFileAndFolder As New FileAndParent(ieFile5, ieFolder5)
                    _glFilesToUnlock.Add(oFileAndFolder)
                End If

                System.Windows.Forms.Application.DoEvents()
                ' Advances the bar by one without passing Maximum, since ProgressBar.Value throws
                ' above it.
                If _oForm.swfProgress.Value + 1 <= _oForm.swfProgress.Maximum Then
                    _oForm.swfProgress.Value += 1
                Else
                    _oForm.swfProgress.Value = _oForm.swfProgress.Maximum
                End If
                _oForm.swfProgress.Refresh()


            Catch ex As Exception
                myCADstandard.myCAD_WriteInLog("Error in CreateAndUpdateFilesInVault")
                myCADstandard.myCAD_WriteErrInLog(ex, Err)
                Me.si32FailFile += 1
                sComment &= ex.Message & "<BR>"
            End Try

            ' The row's comment is replaced with this pass's notes, so the earlier msg206 note
            ' from SearchFolderInExcel is dropped.
            stLine.Comment = sComment
        Next

    End Sub

    ''' <summary>
    ''' For each folder row not yet in lstFolders, finds or creates the folder according to
    ''' OptionFolder. It then sets folder variables from the row's columns, copies permissions from
    ''' a template folder when enabled, and reports the row. A stop is honoured only after the
    ''' current row is finished.
    ''' </summary>
    Public Sub CreateAndUpdateFolderInVault(ByVal lstFoldersInExcel As List(Of clDeclare.stPairValues), ByRef lsPathOk As List(Of String)) 'Traverse all files in alls the files folder and sub-folder

        Dim sComment As String = ""
        _oForm.swfProgress.Style = ProgressBarStyle.Blocks
        _oForm.swfProgress.Maximum = lstFoldersInExcel.Count
        _oForm.swfProgress.Value = 0

        _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg148")
        _oForm.lblTraitement.Refresh()
        _oForm.swfProgress.Refresh()

        'Permissions from Vault
        Dim lstUsers As List(Of IEdmUser5) = New List(Of IEdmUser5)
        ' Users and groups are listed once for all rows, and only when permissions are applied,
        ' since ApplyPermissions2 reads the template permissions of each of them.
        Dim lstGroups As List(Of IEdmUserGroup5) = New List(Of IEdmUserGroup5)
        Dim iedmUserMgr As IEdmUserMgr7 = _iedmGlobalVault
        If clSettings._sbApplyPermission Then
            Dim ePosUser As IEdmPos5 = iedmUserMgr.GetFirstUserPosition
            While Not ePosUser.IsNull
                Dim oUser As IEdmUser5 = iedmUserMgr.GetNextUser(ePosUser)
                lstUsers.Add(oUser)
            End While

            Dim ePosGroups As IEdmPos5 = iedmUserMgr.GetFirstUserGroupPosition
            While Not ePosGroups.IsNull
                Dim oGroup As IEdmUserGroup5 = iedmUserMgr.GetNextUserGroup(ePosGroups)
                lstGroups.Add(oGroup)
            End While
        End If


        '-----------------------------------------
        ' Créer les dossiers
        '-----------------------------------------
        For Each stLine As clDeclare.stPairValues In lstFoldersInExcel
            If lstFolders.Contains(stLine.Key) = False Then
                If StopDefined Then
                    If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) = True Then 'Stop at the time defined by user
                        StopProcess = True ' Stop the Process task
                        My.Forms.frmDataRecovery.ProcessStoped = True ' Stop the Process task
                        My.Forms.frmDataRecovery.SaveProgressImport(True)
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                    End If
                End If

                Try
                    Dim iedmCurrentFolder As IEdmFolder5 = Nothing
                    Dim stNewFolder As String = Nothing
                    Dim iedmCurrentFolderHasFile As IEdmFolder5 = Nothing
                    Dim bOkCreate As Boolean = True
                    Dim bHaveTemplate As Boolean = True
                    Dim bFolderExist As Boolean = True
                    System.Windows.Forms.Application.DoEvents()

                    ' A trailing backslash is trimmed so that path lookups and the final rename
                    ' use the folder's own name.
                    If stLine.Key.Last = "\" Then
                        stLine.Key = stLine.Key.Remove(stLine.Key.Length - 1)
                    End If


                    ' A key containing the vault root is looked up as it stands. Any other key is
                    ' appended to the start folder's local path, and bFolderExist then records
                    ' that the key was relative, not whether the folder exists.
                    If stLine.Key.ToLower.Contains(_iedmGlobalVault.RootFolderPath.ToLower) Then
                        iedmCurrentFolderHasFile = _iedmGlobalVault.GetFolderFromPath(stLine.Key) ' La String contient déjà le chemin du cofre, deja un dossier ?

                    Else
                        iedmCurrentFolderHasFile = _iedmGlobalVault.GetFolderFromPath(edmFolderToProcess.LocalPath & stLine.Key) ' Le dossier n'existe pas, peut-etre creer un sous dossier, mais la String ne contient pas le chemin du cofre
                        bFolderExist = False
                    End If

                    If iedmCurrentFolderHasFile Is Nothing Then
                        sComment &= myCADstandard.mcmyCAD.Traduction2("msg122-2") & "<BR>"
                        Try
                            Select Case clSettings.OptionFolder
                                ' Template mode: the parent folder is found or created, the folder
                                ' template named in the row runs inside it, and the first item it
                                ' produces, if it is a folder, is renamed to the key's last
                                ' segment. For example, key "C:\V\P\New" runs the template in
                                ' "C:\V\P" and renames its output to "New".
                                Case clDeclare.CreationFolder.eCreateFolderByTemplate
                                    Dim stFolders As String
                                    Dim iedmParentFolder As IEdmFolder5
                                    If bFolderExist Then
                                        stFolders = Path.GetDirectoryName(stLine.Key)
                                    Else
                                        stFolders = Path.GetDirectoryName(edmFolderToProcess.LocalPath & stLine.Key)
                                    End If
                                    iedmParentFolder = _iedmGlobalVault.GetFolderFromPath(stFolders)
                                    If iedmParentFolder Is Nothing Then
                                        iedmParentFolder = _iedmGlobalVault.GetFolderFromPath(_iedmGlobalVault.RootFolderPath).CreateFolderPath(stFolders.Replace(_iedmGlobalVault.RootFolderPath, ""), 0)
                                    End If

                                    ' RunTemplateEx returns Nothing when the template is missing
                                    ' or produced nothing, which leaves iedmCurrentFolder unset
                                    ' and sends the row to ReportNoFound.
                                    Dim oFolderTemplate As Object = RunTemplateEx(iedmParentFolder, stLine.stFolderTemplate, sComment)
                                    If oFolderTemplate IsNot Nothing Then
                                        Dim i As Long = LBound(oFolderTemplate)
                                        Dim lData As EdmData = CType(oFolderTemplate(i), EdmData)
                                        Dim iedmCurrentSubFolder As IEdmFolder6 = Nothing
                                        If lData.Type = EdmDataType.EdmDT_Folder Then
                                            iedmCurrentSubFolder = _iedmGlobalVault.GetFolderFromPath(CType(lData.Get(EdmDataPropertyType.EdmDPT_Path), String))
                                        End If
                                        If iedmCurrentSubFolder IsNot Nothing Then
                                            iedmCurrentSubFolder.Rename(0, Path.GetFileName(stLine.Key), 0)
                                            iedmCurrentFolder = CType(iedmCurrentSubFolder, IEdmFolder5)
                                        End If
                                    End If
                                    If iedmCurrentFolder IsNot Nothing Then
                                        sComment &= myCADstandard.mcmyCAD.Traduction2("msg120") & "<BR>"
                                    End If
                                ' Plain creation builds the whole path: from the root for absolute
                                ' keys, or below the start folder for relative ones.
                                Case clDeclare.CreationFolder.eCreateFolder
                                    If bFolderExist Then
                                        stNewFolder = stLine.Key.Replace(_iedmGlobalVault.RootFolderPath, "")
                                        iedmCurrentFolder = _iedmGlobalVault.GetFolderFromPath(_iedmGlobalVault.RootFolderPath).CreateFolderPath(stNewFolder, 0)
                                    Else
                                        iedmCurrentFolder = edmFolderToProcess.CreateFolderPath(stLine.Key, 0)
                                    End If

                                    If iedmCurrentFolder IsNot Nothing Then
                                        sComment &= myCADstandard.mcmyCAD.Traduction2("msg120") & "<BR>"
                                    End If
                                Case clDeclare.CreationFolder.eNoCreation
                                    sComment &= myCADstandard.mcmyCAD.Traduction2("msg119-1") & "<BR>"
                            End Select
                            ' The GoTo, taken on success and on error alike, skips the branch that
                            ' uses an existing folder, and both paths continue with the variable
                            ' step.
                            GoTo Setting
                        Catch ex As Exception
                            ' Inside a Catch, VB fills the Err object from the caught exception,
                            ' so Err.Description holds its message.
                            sComment &= Err.Description & "<BR>"
                            myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("msg119"))
                            myCADstandard.myCAD_WriteInLog(Err.Description)
                            bOkCreate = False
                            GoTo Setting
                        End Try
                    Else    ' dossier existe 

                        iedmCurrentFolder = iedmCurrentFolderHasFile
                    End If

Setting:
                    ' Folder variables are written through the folder's enumerator with an empty
                    ' configuration and flushed one by one, so they take effect at once rather
                    ' than waiting for a batch commit. A column headed "Configuration" is skipped.
                    If iedmCurrentFolder IsNot Nothing Then
                        If stLine.PropertiesValues.Count > 0 Then
                            Dim iedmEnumVariable5 As IEdmEnumeratorVariable5
                            iedmEnumVariable5 = iedmCurrentFolder
                            Dim iedmVariableMgr5 As IEdmVariableMgr5 = _iedmGlobalVault
                            For Each stRead As String In stLine.PropertiesValues
                                Dim stReader As String() = myCADstandard.mcStrings.Split(stRead, "|;|")
                                If stReader.First <> "Configuration" Then
                                    If iedmVariableMgr5.GetVariable(stReader(0)) IsNot Nothing Then
                                        Dim tDateValue As DateTime = Nothing 'util uniquement avec Excle 2007
                                        Dim boolIsDate As Boolean = False
                                        If clSettings.lstColNameDate.Find(Function(s) s = stReader(0)) <> Nothing Then
                                            If DateTime.TryParse(stReader(1), tDateValue) = True Then
                                                boolIsDate = True
                                            End If
                                        End If
                                        If boolIsDate = True Then
                                            iedmEnumVariable5.SetVar(stReader(0), "", tDateValue.ToShortDateString(), True)
                                        Else
                                            iedmEnumVariable5.SetVar(stReader(0), "", stReader(1), True)
                                        End If
                                        iedmEnumVariable5.Flush()
                                    Else
                                        sComment &= stReader(0) & " -> " & myCADstandard.mcmyCAD.Traduction2("msg117") & "<BR>"    'not found !
                                    End If
                                End If
                            Next
                        End If
                    Else
                        sComment &= myCADstandard.mcmyCAD.Traduction2("msg121") & "<BR>"
                        bOkCreate = False
                        bHaveTemplate = False
                    End If

                    ' A permission failure turns a created or found folder into a failed row.
                    If clSettings._sbApplyPermission Then
                        If Not ProcessPermissionsForItem(lstGroups, lstUsers, stLine, sComment) Then
                            bOkCreate = False
                        End If
                    End If

                    ' Successful folders are recorded in lstFolders for resume. A folder that was
                    ' not found or created goes to ReportNoFound without a failure count, and
                    ' anything else is a counted error.
                    If bOkCreate Then
                        sComment &= myCADstandard.mcmyCAD.Traduction2("msg102") & "<BR>"
                        ReportOk.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stLine.ligne & ": " & stLine.Key, myCADstandard.mcmyCAD.Traduction2("msg042"), sComment)
                        Me.si32SuccessFile += 1
                        lstFolders.Add(stLine.Key)
                    ElseIf bHaveTemplate = False Then
                        ReportNoFound.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stLine.ligne & ": " & stLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), sComment)
                    Else
                        ReportError.AddItem(myCADstandard.mcmyCAD.Traduction2("msg150") & stLine.ligne & ": " & stLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), sComment)
                        Me.si32FailFile += 1
                    End If

                    sComment = ""

                    ' Advances the bar by one without passing Maximum.
                    If _oForm.swfProgress.Value < _oForm.swfProgress.Maximum Then
                        _oForm.swfProgress.Value += 1
                    Else
                        _oForm.swfProgress.Value = _oForm.swfProgress.Maximum
                    End If
                    _oForm.swfProgress.Refresh()
                Catch ex As Exception
                    myCADstandard.myCAD_WriteInLog("Error in CreateAndUpdateFolderInVault")
                    myCADstandard.myCAD_WriteErrInLog(ex, Err)
                    Me.si32FailFile += 1
                    ReportError.AddItem(stLine.Key, myCADstandard.mcmyCAD.Traduction2("msg044"), "Global error")
                End Try

                If StopProcess Then
                    Exit Sub
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies permissions onto the row's folder from the folder named in stPermission. The target
    ''' path is the key as it stands when it contains the vault root, otherwise the key with the
    ''' root in front. A missing template folder or target folder returns False with a note in
    ''' sComment.
    ''' </summary>
    Private Function ProcessPermissionsForItem(lstGroups As List(Of IEdmUserGroup5), lstUsers As List(Of IEdmUser5), item As clDeclare.stPairValues, ByRef sComment As String) As Boolean
        Try
            System.Windows.Forms.Application.DoEvents()
            Dim iedmFolderPermissionTemplate As IEdmFolder5 = _iedmGlobalVault.GetFolderFromPath(item.stPermission)
            Dim lRet As Boolean = False
            Dim stFolderPath As String = ""

            If item.Key.Contains(_iedmGlobalVault.RootFolderPath) Then
                stFolderPath = item.Key
            Else
                stFolderPath = _iedmGlobalVault.RootFolderPath & item.Key
            End If

            If _iedmGlobalVault.GetFolderFromPath(stFolderPath) IsNot Nothing Then
                If iedmFolderPermissionTemplate IsNot Nothing Then

                    lRet = ApplyPermissions2(iedmFolderPermissionTemplate, _iedmGlobalVault.GetFolderFromPath(stFolderPath), lstUsers, lstGroups)

                    If lRet Then
                        sComment &= myCADstandard.mcmyCAD.Traduction2("msg164") & "<BR>"
                    Else
                        sComment &= myCADstandard.mcmyCAD.Traduction2("msg165") & "<BR>"
                    End If
                Else        ' Template inexistant
                    sComment &= item.stPermission & " : " & myCADstandard.mcmyCAD.Traduction2("msg175") & "<BR>"
                    lRet = False
                End If
            Else      ' dossier cible a l'erreur
                sComment &= myCADstandard.mcmyCAD.Traduction2("msg165") & "<BR>"
                sComment &= stFolderPath & " -> " & myCADstandard.mcmyCAD.Traduction2("msg196") & "<BR>"
                lRet = False
            End If

            If lRet Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in 'ProcessPermissions'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For each listed user and group, reads the first permission entry it holds on the template
    ''' folder and retargets that entry to the new folder. All entries are then set in one call.
    ''' Users and groups with no entry on the template get nothing. It returns False if reading or
    ''' setting throws.
    ''' </summary>
    Private Function ApplyPermissions2(iedmFolderPermissionTemplate As IEdmFolder5, iedmCreateFolder As IEdmFolder5, lstUsers As List(Of IEdmUser5), lstGroups As List(Of IEdmUserGroup5)) As Boolean
        Dim iedmUserMgr As IEdmUserMgr7 = _iedmGlobalVault
        Dim lstAllFolderPermissions As List(Of EdmFolderPermission) = New List(Of EdmFolderPermission)
        Try
            For Each ouser In lstUsers
                Dim arrPermissions As Array = Nothing
                Dim objPermission As EdmFolderPermission

                iedmUserMgr.GetFolderPermissions(ouser.ID, ouser.ObjectType, iedmFolderPermissionTemplate.ID, 1, arrPermissions)
                If arrPermissions IsNot Nothing Then
                    If arrPermissions.Length > 0 Then
                        objPermission = arrPermissions.GetValue(0)
                        objPermission.mlFolderID = iedmCreateFolder.ID()
                        lstAllFolderPermissions.Add(objPermission)
                    End If
                End If
            Next

            For Each oGroup In lstGroups
                Dim arrPermissions As Array = Nothing
                Dim objPermission As EdmFolderPermission

                iedmUserMgr.GetFolderPermissions(oGroup.ID, oGroup.ObjectType, iedmFolderPermissionTemplate.ID, 1, arrPermissions)
                If arrPermissions IsNot Nothing Then
                    If arrPermissions.Length > 0 Then
                        objPermission = arrPermissions.GetValue(0)
                        objPermission.mlFolderID = iedmCreateFolder.ID()
                        lstAllFolderPermissions.Add(objPermission)
                    End If
                End If
            Next
            Try
                Dim iedmFolderPermissions As EdmFolderPermission() = lstAllFolderPermissions.ToArray
                iedmUserMgr.SetFolderPermissions(iedmFolderPermissions)
            Catch ex As Exception
                myCADstandard.myCAD_WriteInLog("Error in 'ApplyPermissions2'")
                myCADstandard.myCAD_WriteErrInLog(ex, Err)
                Return False
            End Try
            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in 'ApplyPermissions2'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the folder template whose menu string equals TemplateName exactly, runs it in oFolder
    ''' and returns its output array. It returns Nothing when the template is missing, when the run
    ''' reports nothing to refresh, when the run reports some other refresh flag, or when anything
    ''' throws.
    ''' </summary>
    Private Function RunTemplateEx(ByVal oFolder As IEdmFolder5, ByVal TemplateName As String, ByRef scomment As String) As Object
        Try
            'On parcoure tout les template avec leurs noms.
            Dim iedmTemplateMgr5 As IEdmTemplateMgr5 = CType(oFolder.Vault, IEdmTemplateMgr5)
            Dim iedmTemplate As IEdmTemplate53 = Nothing
            Dim epos As IEdmPos5 = iedmTemplateMgr5.GetFirstTemplatePosition()
            Dim bCheck As Boolean = False

            ' The search stops at the first template with the requested menu string.
            While Not epos.IsNull And Not bCheck
                iedmTemplate = iedmTemplateMgr5.GetNextTemplate(epos)
                If iedmTemplate.GetMenuString = TemplateName Then
                    bCheck = True
                End If
            End While

            Dim lqOutput() As Object = Nothing
            'Si on trouve aps de template on return, ateance peut être a une multi create directory.
            If bCheck = False Then
                scomment = scomment & TemplateName & ": " & myCADstandard.mcmyCAD.Traduction2("msg188") & "<BR>"
                Return lqOutput
            End If
            Dim lqRefresh As EdmRefreshFlag = iedmTemplate.RunEx(0, oFolder.ID, lqOutput)

            If lqRefresh = EdmRefreshFlag.EdmRefresh_Nothing Then
                Return Nothing
            End If
            If lqRefresh = EdmRefreshFlag.EdmRefresh_FileList Then
                ' The folder is refreshed before the output is returned, so the caller's path
                ' lookup sees the new item.
                oFolder.Vault.RefreshFolder(oFolder.LocalPath)
                Return lqOutput
            End If

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in 'RunTemplateEx'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the worksheet into loPropertiesFromWorkSheet. Excel is opened hidden, the used range
    ''' is loaded as one 2-D array, and columns are located by header text in row 1, ignoring case.
    ''' A missing required column shows or logs an error, closes Excel and returns False. Each later
    ''' row with a key becomes one stPairValues: special columns fill its fields, and every other
    ''' column becomes a "header|;|value" entry.
    ''' </summary>
    Public Function AddPropertiesFromTable(ByVal stExcelPath As String, ByVal inSheet As String, ByVal loPropertiesFromWorkSheet As List(Of clDeclare.stPairValues), ByVal ssIndexValueConfig As String, ByVal ssIndexValueName As String, ByVal ssIndexValueTemplate As String, ssIndexValueRev As String) As Boolean
        Try
            Dim stColConfig As String = ssIndexValueConfig
            Dim stColName As String = ssIndexValueName
            Dim stColTemplate As String = ssIndexValueTemplate
            Dim stColRev As String = ssIndexValueRev
            Dim xlApp As Microsoft.Office.Interop.Excel.Application
            Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
            Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
            Dim iRowCount As Integer
            Dim iColCount As Integer
            Dim stAlphValue As String

            xlApp = New Microsoft.Office.Interop.Excel.Application
            xlApp.Visible = False
            xlApp.Workbooks.Open(stExcelPath)
            xlWorkBook = xlApp.ActiveWorkbook

            xlWorkSheet = CType(xlWorkBook.Worksheets(inSheet), Microsoft.Office.Interop.Excel.Worksheet)
            ' The range read below starts at A1 and spans the used range's row and column counts.
            ' For example, 20 rows and 5 columns become "A1" to column letter "E" & 20 via
            ' GetAlphaFromInteger.
            iRowCount = xlWorkSheet.UsedRange.Rows.Count
            iColCount = xlWorkSheet.UsedRange.Columns.Count

            stAlphValue = myCADstandard.mcMath.GetAlphaFromInteger(iColCount)

            _oForm.swfProgress.Style = ProgressBarStyle.Blocks
            _oForm.swfProgress.Tag = iRowCount
            _oForm.swfProgress.Minimum = 0
            _oForm.swfProgress.Maximum = iRowCount
            _oForm.swfProgress.Value = 0
            _oForm.swfProgress.Visible = True

            _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg221")
            _oForm.lblTraitement.Visible = True

            If iColCount = 0 Then
                Return False
            End If

            Dim tabValues(,) As Object
            ' A multi-cell Range.Value returns a 1-based object array, so tabValues(1, c) holds
            ' the headers and tabValues(j, c) holds data row j.
            tabValues = xlWorkSheet.Range("A1", stAlphValue & iRowCount).Value

            ' In variable mode the key column is the one headed with the search variable's name
            ' rather than the configured name column.
            If clSettings.TypeExtension = clDeclare.ExtensionType.eVarOfFile Then
                ssIndexValueName = clSettings.VarName
            End If

            Dim colFilesPath As Integer = 0
            ' The first column whose header equals the name, ignoring case, wins.
            If ssIndexValueName <> "" Then
                For iCol As Integer = 1 To iColCount
                    If tabValues(1, iCol) IsNot Nothing Then
                        If tabValues(1, iCol).ToString.ToUpper = ssIndexValueName.ToUpper Then
                            colFilesPath = iCol
                            Exit For
                        End If
                    End If
                Next
            End If

            If colFilesPath = 0 Then
                If AutoMode = False Then
                    MessageBox.Show(String.Format(myCADstandard.mcmyCAD.Traduction2("msg093"), ssIndexValueName), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    myCADstandard.myCAD_WriteInLog(String.Format(myCADstandard.mcmyCAD.Traduction2("msg093"), ssIndexValueName))
                End If
                ' Each early exit closes the workbook, quits and releases Excel, then calls
                ' KillProcess, the same cleanup used at the end.
                xlWorkBook.Close()
                xlWorkSheet = Nothing
                xlApp.Quit()
                Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                xlApp = Nothing
                myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.eExcel)
                Return False
            End If

            Dim colConfig As Integer = 0
            ' The configuration column is required only in defined-configuration mode; in other
            ' modes colConfig stays 0 and matches no column.
            If clSettings.TypeConfiguration = clDeclare.ConfigurationType.eDefinedConfig Then
                If ssIndexValueConfig <> "" Then
                    For iCol As Integer = 1 To iColCount
                        If tabValues(1, iCol) IsNot Nothing Then
                            If tabValues(1, iCol).ToString.ToUpper = ssIndexValueConfig.ToUpper Then
                                colConfig = iCol
                                Exit For
                            End If
                        End If
                    Next
                End If

                If colConfig = 0 Then
                    If AutoMode = False Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swflImportConfig.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), ssIndexValueConfig), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swflImportConfig.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), ssIndexValueConfig))
                    End If
                    xlWorkBook.Close()
                    xlWorkSheet = Nothing
                    xlApp.Quit()
                    Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing
                    myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.eExcel)
                    Return False
                End If
            End If
            Dim colTemplate As Integer = 0
            ' The template, revision, permission and folder-template columns are each required
            ' only when their option is on, and each follows the same search-then-abort pattern.
            If My.Forms.frmDataRecovery.swfcbCreateFiles.Checked = True Then
                If ssIndexValueTemplate <> "" Then
                    For iCol As Integer = 1 To iColCount
                        If tabValues(1, iCol) IsNot Nothing Then
                            If tabValues(1, iCol).ToString.ToUpper = ssIndexValueTemplate.ToUpper Then
                                colTemplate = iCol
                                Exit For
                            End If
                        End If
                    Next
                End If


                If colTemplate = 0 Then
                    If AutoMode = False Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swfcbCreateFiles.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), ssIndexValueTemplate), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swfcbCreateFiles.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), ssIndexValueTemplate))
                    End If
                    xlWorkBook.Close()
                    xlWorkSheet = Nothing
                    xlApp.Quit()

                    Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing
                    myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.eExcel)
                    Return False
                End If
            End If
            Dim colRev As Integer = 0
            If My.Forms.frmDataRecovery.swfcbUpdateRev.Checked = True Then
                If ssIndexValueRev <> "" Then
                    For iCol As Integer = 1 To iColCount
                        If tabValues(1, iCol) IsNot Nothing Then
                            If tabValues(1, iCol).ToString.ToUpper = ssIndexValueRev.ToUpper Then
                                colRev = iCol
                                Exit For
                            End If
                        End If
                    Next
                End If


                If colRev = 0 Then
                    If AutoMode = False Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swfcbUpdateRev.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), ssIndexValueRev), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swfcbUpdateRev.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), ssIndexValueRev))
                    End If
                    xlWorkBook.Close()
                    xlWorkSheet = Nothing
                    xlApp.Quit()

                    Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing
                    myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.eExcel)
                    Return False
                End If
            End If

            Dim colPermission As Integer = 0
            If My.Forms.frmDataRecovery.swfcbApplyPermissions.Checked = True Then
                If clSettings.ColumnPermission <> "" Then
                    For iCol As Integer = 1 To iColCount
                        If tabValues(1, iCol) IsNot Nothing Then
                            If tabValues(1, iCol).ToString.ToUpper = clSettings.ColumnPermission.ToUpper Then
                                colPermission = iCol
                                Exit For
                            End If
                        End If
                    Next
                End If

                If colPermission = 0 Then
                    If AutoMode = False Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swfcbApplyPermissions.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), clSettings.ColumnPermission), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swfcbApplyPermissions.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), clSettings.ColumnPermission))
                    End If
                    xlWorkBook.Close()
                    xlWorkSheet = Nothing
                    xlApp.Quit()
                    Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing
                    myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.eExcel)
                    Return False
                End If
            End If

            Dim colFolderTemplate As Integer = 0
            If clSettings.OptionFolder = clDeclare.CreationFolder.eCreateFolderByTemplate Then
                If clSettings.stColumnFolderTemplate <> "" Then
                    For iCol As Integer = 1 To iColCount
                        If tabValues(1, iCol) IsNot Nothing Then
                            If tabValues(1, iCol).ToString.ToUpper = clSettings.stColumnFolderTemplate.ToUpper Then
                                colFolderTemplate = iCol
                                Exit For
                            End If
                        End If
                    Next
                End If

                If colFolderTemplate = 0 Then
                    If AutoMode = False Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swflFolderOptions.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), clSettings.stColumnFolderTemplate), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        myCADstandard.myCAD_WriteInLog(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.swflFolderOptions.Text") & " " & String.Format(myCADstandard.mcmyCAD.Traduction2("msg094"), clSettings.stColumnFolderTemplate))
                    End If
                    xlWorkBook.Close()
                    xlWorkSheet = Nothing
                    xlApp.Quit()
                    Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing
                    myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.eExcel)
                    Return False
                End If
            End If

            Dim stStrName As String = String.Empty
            Dim stStrValue As String = String.Empty

            ' Data starts on row 2, under the headers.
            For j As Integer = 2 To iRowCount
                System.Windows.Forms.Application.DoEvents()

                _oForm.lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg221") & myCADstandard.mcmyCAD.Traduction2("msg222") & j & " / " & iRowCount

                _oForm.lblTraitement.Refresh()
                Dim stPairLine As New clDeclare.stPairValues
                stPairLine.PropertiesValues = New List(Of String)
                stPairLine.ligne = j
                Dim i As Integer = 0

                For iCol As Integer = 1 To iColCount

                    System.Windows.Forms.Application.DoEvents()
                    If tabValues(1, iCol) IsNot Nothing Then
                        stStrName = tabValues(1, iCol).ToString
                        ' Line breaks are normalised to CRLF through a placeholder, so existing
                        ' CRLF pairs are not doubled by the LF and CR steps. For example, "a" LF
                        ' "b" becomes "a" CRLF "b".
                        stStrName = stStrName.Replace(vbCrLf, "|§|")
                        stStrName = stStrName.Replace(vbLf, "|§|")
                        stStrName = stStrName.Replace(vbCr, "|§|")
                        stStrName = stStrName.Replace("|§|", vbCrLf)

                        If tabValues(j, iCol) IsNot Nothing Then
                            ' Date cells are stored as the short date of the current culture.
                            If tabValues(j, iCol).GetType.Name = "DateTime" Then
                                Dim tDateValue As DateTime = Nothing 'util uniquement avec Excle 2007
                                If DateTime.TryParse(tabValues(j, iCol).ToString, tDateValue) = True Then
                                    stStrValue = tDateValue.ToShortDateString
                                End If
                            Else
                                stStrValue = tabValues(j, iCol).ToString
                            End If
                            stStrValue = stStrValue.Replace(vbCrLf, "|§|")
                            stStrValue = stStrValue.Replace(vbLf, "|§|")
                            stStrValue = stStrValue.Replace(vbCr, "|§|")
                            stStrValue = stStrValue.Replace("|§|", vbCrLf)
                        Else
                            ' An empty cell becomes Nothing, which later yields an entry
                            ' "header|;|" so the variable is still named for the write step.
                            stStrValue = Nothing

                        End If

                        If clSettings.TypeConfiguration = clDeclare.ConfigurationType.eDefinedConfig Then
                            ' The key, configuration, template, permission and folder-template
                            ' columns are kept out of the variable list. The revision column is
                            ' not, so its value becomes both a variable entry and stNewRevision.
                            If iCol <> colFilesPath AndAlso iCol <> colConfig AndAlso iCol <> colTemplate AndAlso iCol <> colPermission AndAlso iCol <> colFolderTemplate Then
                                If stStrValue IsNot Nothing Then
                                    ' When two columns share a header, only the first is kept. For
                                    ' example, two "Description" columns keep the left one's
                                    ' value.
                                    If stPairLine.PropertiesValues.Find(Function(m1) myCADstandard.mcStrings.Split(m1, "|;|")(0) = stStrName.ToString) = Nothing Then
                                        stPairLine.PropertiesValues.Add(stStrName.ToString & "|;|" & stStrValue.ToString)
                                    End If
                                Else
                                    If stPairLine.PropertiesValues.Find(Function(m1) myCADstandard.mcStrings.Split(m1, "|;|")(0) = stStrName.ToString) = Nothing Then
                                        stPairLine.PropertiesValues.Add(stStrName.ToString & "|;|")
                                    End If
                                End If

                                If iCol = colRev Then
                                    If tabValues(j, colRev) IsNot Nothing Then
                                        stPairLine.stNewRevision = tabValues(j, colRev).ToString
                                    Else
                                        stPairLine.stNewRevision = ""
                                    End If
                                End If
                            Else
                                If clSettings.TypeExtension <> clDeclare.ExtensionType.eVarOfFile Then
                                    If iCol = colFilesPath Then
                                        If tabValues(j, colFilesPath) IsNot Nothing Then
                                            stPairLine.Key = tabValues(j, colFilesPath).ToString
                                        Else
                                            stPairLine.Key = ""
                                        End If
                                    End If
                                Else
                                    If iCol = colFilesPath Then
                                        If tabValues(j, colFilesPath) IsNot Nothing Then
                                            ' In variable mode the key becomes "VarName=cell". For
                                            ' example, VarName "Number" and cell "12-345" give
                                            ' "Number=12-345", which the search and write steps
                                            ' split on "=".
                                            stPairLine.Key = clSettings.VarName & "=" & tabValues(j, colFilesPath).ToString
                                        Else
                                            stPairLine.Key = ""
                                        End If
                                    End If
                                End If
                                If iCol = colConfig Then
                                    If tabValues(j, colConfig) IsNot Nothing Then
                                        stPairLine.stConfiguration = tabValues(j, colConfig).ToString
                                    Else
                                        stPairLine.stConfiguration = ""
                                    End If
                                End If

                                If iCol = colTemplate Then
                                    If tabValues(j, colTemplate) IsNot Nothing Then
                                        stPairLine.stTemplate = tabValues(j, colTemplate).ToString
                                    Else
                                        stPairLine.stTemplate = ""
                                    End If
                                End If

                                If iCol = colRev Then
                                    If tabValues(j, colRev) IsNot Nothing Then
                                        stPairLine.stNewRevision = tabValues(j, colRev).ToString
                                    Else
                                        stPairLine.stNewRevision = ""
                                    End If
                                End If

                                If iCol = colPermission Then
                                    If tabValues(j, colPermission) IsNot Nothing Then
                                        stPairLine.stPermission = tabValues(j, colPermission).ToString
                                    Else
                                        stPairLine.stPermission = ""
                                    End If
                                End If

                                If iCol = colFolderTemplate Then
                                    If tabValues(j, colFolderTemplate) IsNot Nothing Then
                                        stPairLine.stFolderTemplate = tabValues(j, colFolderTemplate).ToString
                                    Else
                                        stPairLine.stFolderTemplate = ""
                                    End If
                                End If

                            End If
                        Else
                            ' Outside defined-configuration mode the same rules apply, except that
                            ' no configuration column is excluded.
                            If iCol <> colFilesPath AndAlso iCol <> colTemplate AndAlso iCol <> colPermission AndAlso iCol <> colFolderTemplate Then
                                If stStrValue IsNot Nothing Then
                                    If stPairLine.PropertiesValues.Find(Function(m1) myCADstandard.mcStrings.Split(m1, "|;|")(0) = stStrName.ToString) = Nothing Then
                                        stPairLine.PropertiesValues.Add(stStrName.ToString & "|;|" & stStrValue.ToString)
                                    End If
                                Else
                                    If stPairLine.PropertiesValues.Find(Function(m1) myCADstandard.mcStrings.Split(m1, "|;|")(0) = stStrName.ToString) = Nothing Then
                                        stPairLine.PropertiesValues.Add(stStrName.ToString & "|;|")
                                    End If
                                End If

                                If iCol = colRev Then
                                    If tabValues(j, colRev) IsNot Nothing Then
                                        stPairLine.stNewRevision = tabValues(j, colRev).ToString
                                    Else
                                        stPairLine.stNewRevision = ""
                                    End If
                                End If
                            Else
                                If clSettings.TypeExtension <> clDeclare.ExtensionType.eVarOfFile Then
                                    If iCol = colFilesPath Then
                                        If tabValues(j, colFilesPath) IsNot Nothing Then
                                            stPairLine.Key = tabValues(j, colFilesPath).ToString
                                        Else
                                            stPairLine.Key = ""
                                        End If
                                    End If
                                Else
                                    If iCol = colFilesPath Then
                                        If tabValues(j, colFilesPath) IsNot Nothing Then
                                            stPairLine.Key = clSettings.VarName & "=" & tabValues(j, colFilesPath).ToString
                                        Else
                                            stPairLine.Key = ""
                                        End If
                                    End If
                                End If


                                If iCol = colTemplate Then
                                    If tabValues(j, colTemplate) IsNot Nothing Then
                                        stPairLine.stTemplate = tabValues(j, colTemplate).ToString
                                    Else
                                        stPairLine.stTemplate = ""
                                    End If
                                End If

                                If iCol = colPermission Then
                                    If tabValues(j, colPermission) IsNot Nothing Then
                                        stPairLine.stPermission = tabValues(j, colPermission).ToString
                                    Else
                                        stPairLine.stPermission = ""
                                    End If
                                End If

                                If iCol = colFolderTemplate Then
                                    If tabValues(j, colFolderTemplate) IsNot Nothing Then
                                        stPairLine.stFolderTemplate = tabValues(j, colFolderTemplate).ToString
                                    Else
                                        stPairLine.stFolderTemplate = ""
                                    End If
                                End If
                            End If
                        End If

                    End If
                Next
                i += 1

                ' Rows without a key, such as blank lines, are dropped here, so later passes never
                ' see them.
                If String.IsNullOrEmpty(stPairLine.Key) = False Then
                    loPropertiesFromWorkSheet.Add(stPairLine)
                End If

                ' Progress for this read phase is clamped at the row count, since
                ' ProgressBar.Value throws above Maximum.
                itemCurrent += 1
                If itemCurrent > iRowCount Then
                    _oForm.swfProgress.Value = iRowCount
                Else
                    _oForm.swfProgress.Value = itemCurrent
                End If
                _oForm.swfProgress.Refresh()
            Next
            xlWorkBook.Close()
            xlWorkSheet = Nothing
            xlApp.Quit()
            Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlApp = Nothing
            myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.eExcel)
            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error : AddPropertiesFromTable")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            ' After an exception the workbook is not closed; only KillProcess is called.
            myCADstandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.eExcel)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Requests a stop. Each loop checks the flag before its next item, so the current item
    ''' finishes first.
    ''' </summary>
    Public Sub _StopProcess()
        StopProcess = True
    End Sub

    ''' <summary>
    ''' Stores the run's inputs. The list arguments are kept as references to the caller's lists, so
    ''' keys added during the run are visible to the caller for resume. lstFilesUpdate, lstFolders
    ''' and lstFilesRevision are used without null checks, so callers pass them whenever those
    ''' phases run.
    ''' </summary>
    Public Sub New(ByVal v_myCADstandard As myPDMStandard2013.Standard,
                    ByVal oform As Global.DataRecovery.Talsaro.EPDM.DataRecovery.frmDataRecovery,
                    ByVal v_iedmGlobalVault As IEdmVault8,
                    ByVal v_iedmfFolderToProcess As IEdmFolder6,
                    ByVal v_ssExcelFile As String,
                    ByVal v_ssSheetName As String,
                    ByVal _cTemplates As List(Of clDeclare.clTemplates),
                      ByVal _Watch As Stopwatch,
                  Optional ByRef _lstFilesUpdate As List(Of String) = Nothing,
                  Optional ByRef _lstFilesRevision As List(Of String) = Nothing,
                  Optional ByRef _lstFolders As List(Of String) = Nothing,
                  Optional ByVal _StopDefined As Boolean = False,
                  Optional ByVal _TimeToStop As String = "",
                  Optional ByRef _blStopedAction As Boolean = False,
                  Optional ByVal _TimeToProcess As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess = Nothing)
        sLastInfo = ""
        myCADstandard = v_myCADstandard
        _iedmGlobalVault = v_iedmGlobalVault
        edmFolderToProcess = v_iedmfFolderToProcess
        _ssSheetName = v_ssSheetName
        stExcelFile = v_ssExcelFile
        _oForm = oform

        cTemplates = _cTemplates
        TimeToStop = _TimeToStop
        blStopedAction = _blStopedAction
        lstFolders = _lstFolders
        lstFilesUpdate = _lstFilesUpdate
        lstFilesRevision = _lstFilesRevision
        TimeToProcess = _TimeToProcess
        Watch = _Watch
        StopDefined = _StopDefined
        _glFilesAndParent = New List(Of FileAndParent)
    End Sub
End Class
