' Runs the report's SQL query files against the vault database and turns their rows into tables
' for CSV and Excel files. The constructor prepares the connection string; each BuildAndExecute
' method reads a query file, replaces its placeholder tokens with the query's parameters (single
' quotes doubled), runs it through RunQuery or Service.ExecuteQuery, and stores the rows in a
' field of _PDMReportResults while reporting progress to the BackgroundWorker and the result
' window. ResultTables then flattens every filled field into named row tables. The export methods
' write those tables for a task, under names from TaskFileName, or to a place picked in a dialog.
Imports System.ComponentModel
Imports System.Reflection

Partial Public Class ProcessPDMReport

    ''' <summary>
    ''' The query engine of one report (clRapport, run from the result window) or of the scheduled
    ''' task (clTaskRapport). The connection to the vault database is made when the vault names its
    ''' database server.
    ''' </summary>
    Public Sub New(ByVal _StartFolderID As Integer, ByVal _cVault As IEdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard,
                   ByVal rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData),
                   ByVal _PDMReport_rcmConfigManagement As PDMReportConfigurationManagement(Of PDMReportConfigData),
                   ByVal _clRapport As PDMReportConfigData.clRapport, ByVal _clRapportTask As PDMReportConfigData.clTaskRapport,
                   ByVal _frmReportResult As clResult)
        StartFolderID = _StartFolderID
        cVault = _cVault
        myPDMStandard = _myPDMStandard
        PDMReport_rcmConfigManagement = _PDMReport_rcmConfigManagement
        clRapport = _clRapport
        clRapportTask = _clRapportTask
        frmReportResult = _frmReportResult
        ' The queries run on the vault database with the SQL login of the tools' options.
        Dim sServer As String = "", sDbName As String = ""
        ' Both conditions are needed: without a SQL user, or when the server and database names
        ' cannot be read, neither stConnectionSQL nor oConnection is assigned here.
        If Not String.IsNullOrEmpty(rcmConfigManagement.Configuration.General_UserSQL) AndAlso myPDMStandard.mcPdm.GetDbServerAndDbName(sServer, sDbName, cVault) Then
            stConnectionSQL = myPDMStandard.mcPdm.FormatConnexionString(sServer, sDbName, rcmConfigManagement.Configuration.General_UserSQL, rcmConfigManagement.Configuration.General_SQLPassWord)
            ' The connection object is created without a connection string; stConnectionSQL goes
            ' along with it to every Service.ExecuteQuery call.
            oConnection = New OleDbConnection
        End If
    End Sub

    ''' <summary>
    ''' The period of a relative date choice: 0 today, 1 the last 7 days, 2 the last 30 days,
    ''' 3 the current month, 4 the last month, 5 this year; any other value, since always.
    ''' </summary>
    Private Sub GetDates(ByRef dtBegin As Date, ByRef dtEnd As Date, ByVal iRelative As Integer)
        Dim today As Date = Date.Today
        ' The end is the start of tomorrow, so every case counts today in full.
        dtEnd = today.AddDays(1)
        Select Case iRelative
            Case 0 : dtBegin = today
            Case 1 : dtBegin = today.AddDays(-7)
            Case 2 : dtBegin = today.AddDays(-30)
            Case 3 : dtBegin = New Date(today.Year, today.Month, 1)
            ' The whole previous month: from the 1st of last month to the 1st of this month. On
            ' the 15th of a month, for example, the 15 days already past in the current month are
            ' left out.
            Case 4
                dtEnd = New Date(today.Year, today.Month, 1)
                dtBegin = dtEnd.AddMonths(-1)
            Case 5 : dtBegin = New Date(today.Year, 1, 1)
            ' The 1900 start stands for "no lower limit" for any index outside 0 to 5.
            Case Else : dtBegin = New Date(1900, 1, 1)
        End Select
    End Sub

    ''' <summary>The relative period stored as its translated label (msg179 to msg184).</summary>
    Private Function GetRelativeIndex(ByVal sLabel As String) As Integer
        ' Labels are compared in the current language, and index i matches the cases of GetDates
        ' ("PDMReport.msg" & 179 gives "PDMReport.msg179" for i = 0). A label matching none of
        ' them gives 0, the period of today.
        For i As Integer = 0 To 5
            If sLabel = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg" & (179 + i)) Then Return i
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Raising e.Cancel does not stop the caller. In this file only BuildAndExecuteBomLatestQuery
    ''' also leaves its loop on a pending cancellation.
    ''' </summary>
    Private Sub Progress(ByVal iStep As Integer, worker As BackgroundWorker, e As DoWorkEventArgs)
        If worker IsNot Nothing Then
            If worker.CancellationPending Then e.Cancel = True
            worker.ReportProgress(iStep)
        End If
    End Sub

    ''' <summary>Runs one query file with its variable columns added at "--Variables".</summary>
    Private Function RunQuery(ByVal stQuery As String, ByVal lstvar As List(Of String), ByVal lst As List(Of String)) As List(Of String)
        ' "--Variables" is an SQL comment, so a query file still runs as written when no variable
        ' columns are asked for.
        If lstvar.Count > 0 Then
            Dim sVar As String = String.Empty
            Service.AddVarInQuery(lstvar, sVar, myPDMStandard, True)
            stQuery = stQuery.Replace("--Variables", sVar)
        End If
        ' Rows are appended to the list passed in, and that same list is returned. Callers can
        ' therefore seed it with a first line, as the checked-out and rolled-back queries do.
        Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, stQuery, lst)
        Return lst
    End Function

    ''' <summary>
    ''' Every operation of the users and groups of lstParam(0) over fixed dates (lstParam(1) = 0:
    ''' lstParam(2) to lstParam(3)) or a relative period (lstParam(2)): the first list holds the
    ''' parameters, then one list per operation query.
    ''' </summary>
    Private Sub BuildAndExecuteAllOperationsQuery(ByVal Query As PDMReportConfigData.clQuery, ByVal lstvar As List(Of String), ByVal lstOperations As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)
        Try
            ' The bar counts one step per operation query, not per user.
            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, lstOperations.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg003"))
            Progress(0, worker, e)
            Dim dtBegin, dtEnd As Date
            ' lstParam(1) = "0" means fixed dates in lstParam(2) and lstParam(3). Any other value
            ' reads lstParam(2) as a translated relative-period label.
            If CStr(Query.lstParam(1)) = "0" Then
                dtBegin = CDate(Query.lstParam(2))
                dtEnd = CDate(Query.lstParam(3))
            Else
                GetDates(dtBegin, dtEnd, GetRelativeIndex(Query.lstParam(2)))
            End If
            ' A copy of the parameters goes first, so the export shows which users and period
            ' produced the lists that follow.
            Dim lstAllOp As New List(Of List(Of String)) From {New List(Of String)(Query.lstParam)}
            ' The translated msg188 text stands for every vault user, as in the tasks and state queries.
            Dim sUsers As String = Query.lstParam(0)
            ' The "all users" label is swapped for every vault user name joined with ';' before
            ' GetAllUsersNameToProcess turns the text into the list of users.
            If sUsers = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg188") Then sUsers = String.Join(";", clService.GetAllUsersName(cVault, myPDMStandard))
            Dim lstUsers As List(Of String) = GetAllUsersNameToProcess(sUsers)
            Dim iStep As Integer = 1
            For Each sOperation As String In lstOperations
                Dim lst As New List(Of String)
                For Each sUser As String In lstUsers
                    ' One query runs per user and per operation, and all users' rows collect in
                    ' the same list. This gives one list per operation, in the order of
                    ' lstOperations.
                    Dim stQuery As String = ReadFileQuery(sOperation).Replace("User_Name", sUser.Replace("'", "''"))
                    ' Both bounds are written as yyyyMMdd. For a relative period the end bound is
                    ' the day after the last day counted.
                    stQuery = stQuery.Replace("Enter_the_date_Begin", dtBegin.ToString("yyyyMMdd")).Replace("Enter_the_date_End", dtEnd.ToString("yyyyMMdd"))
                    RunQuery(stQuery, lstvar, lst)
                Next
                lstAllOp.Add(lst)
                Progress(iStep, worker, e)
                iStep += 1
            Next
            ' The outer list is created on first use, and each run of this query adds one element.
            ' Two all-operations queries in one report therefore give two parameter-plus-lists
            ' groups.
            If _PDMReportResults.lstResult_AllOperations Is Nothing Then _PDMReportResults.lstResult_AllOperations = New List(Of List(Of List(Of String)))
            _PDMReportResults.lstResult_AllOperations.Add(lstAllOp)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteAllOperationsQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>The files checked out on the machine of lstParam(0); the first line holds the machine.</summary>
    Private Sub BuildAndExecuteCheckedoutQuery(ByVal Query As PDMReportConfigData.clQuery, ByVal lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)
        Try
            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg004"))
            Progress(0, worker, e)
            ' The machine name is the first line, so each run's list carries the machine it was
            ' made for.
            Dim lst As New List(Of String) From {Query.lstParam(0)}
            RunQuery(ReadFileQuery(Query.Name).Replace("Machine_Name", Query.lstParam(0).Replace("'", "''")), lstvar, lst)
            If _PDMReportResults.lstResult_CheckoutFiles Is Nothing Then _PDMReportResults.lstResult_CheckoutFiles = New List(Of List(Of String))
            _PDMReportResults.lstResult_CheckoutFiles.Add(lst)
            Progress(1, worker, e)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteCheckedoutQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>The documents rolled back to an earlier version; the first line holds the query.</summary>
    Private Sub BuildAndExecuteRolledBackQuery(ByVal Query As PDMReportConfigData.clQuery, ByVal lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)
        Try
            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg005"))
            Progress(0, worker, e)
            ' Unlike the checked-out results, this field is replaced rather than appended to. A
            ' later run of the same query type keeps only its own rows.
            _PDMReportResults.lstResult_RolledBack = RunQuery(ReadFileQuery(Query.Name), lstvar, New List(Of String) From {Query.Name})
            Progress(1, worker, e)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteRolledBackQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Files sharing a name (lstParam(0) = "0") or a value of the variable lstParam(1), the empty
    ''' values left out unless lstParam(2) = "1", only the extensions of lstParam(4) when
    ''' lstParam(3) = "1".
    ''' </summary>
    Private Sub BuildAndExecuteDuplicateFilenamesQuery(ByVal Query As PDMReportConfigData.clQuery, ByVal lstvar As List(Of String), Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)
        Try
            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, 1, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg006"))
            Progress(0, worker, e)
            Dim stQuery As String = ReadFileQuery(Query.Name)
            ' "1" in lstParam(0) switches from duplicate names to duplicate values of the variable
            ' named in lstParam(1).
            If Query.lstParam(0) = "1" Then
                stQuery = stQuery.Replace("Variable_Name", Query.lstParam(1).Replace("'", "''"))
                ' The filter is inserted at the "--EmptyValue" marker. When lstParam(2) is "1" the
                ' marker stays a comment, so empty values count as duplicates too.
                If Query.lstParam(2) <> "1" Then stQuery = stQuery.Replace("--EmptyValue", " and ValueText <> ''")
            End If
            If Query.lstParam(3) = "1" Then stQuery = stQuery.Replace("--Extensions", Service.BuildExtensionsToSQL(Query.lstParam(4), "Filename", myPDMStandard))
            _PDMReportResults.lstResult_DuplicateFilesNames = RunQuery(stQuery, lstvar, New List(Of String))
            Progress(1, worker, e)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteDuplicateFilenamesQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>The assemblies under the start folder whose BOM does not use the latest version of a child.</summary>
    Private Sub BuildAndExecuteBomLatestQuery(ByVal lstVar As List(Of String), ByVal Query As PDMReportConfigData.clQuery, Optional ByRef worker As BackgroundWorker = Nothing, Optional ByRef e As DoWorkEventArgs = Nothing)
        Try
            ' A start folder ID of 0 means the whole vault, from its root folder.
            Dim oFolder As IEdmFolder5 = cVault.GetObject(EdmObjectType.EdmObject_Folder, If(StartFolderID <> 0, StartFolderID, cVault.RootFolderID))
            Dim lstSQL As New List(Of String)
            ' The folder path is made relative to the vault root and ends with "\%", so every file
            ' below it matches. A root of C:\Vault and a folder C:\Vault\Projects\A give
            ' "\Projects\A\%".
            Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, Service.ReadFileQuery("PDMCheck_Search_Files.sql").Replace("myPath", oFolder.LocalPath.Replace(cVault.RootFolderPath, "").Replace("'", "''") & "\%"), lstSQL)
            If frmReportResult IsNot Nothing Then frmReportResult.InitPb(0, lstSQL.Count, myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-4"))
            Dim icpt As Integer = 1
            For Each sFile As String In lstSQL
                If worker IsNot Nothing AndAlso worker.CancellationPending Then e.Cancel = True : Exit For
                Progress(icpt, worker, e)
                Dim oResult As New Service.Result With {.FileAssembly = IO.Path.GetFileName(sFile), .lstFile = New List(Of String)}
                Dim sQuery As String = Service.ReadFileQuery(Query.Name)
                ' The path is the found file text with its file name removed. Replace removes
                ' every occurrence of that name, not only the final one.
                sQuery = sQuery.Replace("PDMCheck_Path", sFile.Replace(oResult.FileAssembly, "").Replace("'", "''")).Replace("PDMCheck_FileName", oResult.FileAssembly.Replace("'", "''"))
                If lstVar.Count > 0 Then
                    ' The text "LastVersionCreateOn" seeds sVar, so the variable columns are added
                    ' after that column wherever it appears in the query.
                    Dim sVar As String = "LastVersionCreateOn"
                    Service.AddVarInQuery(lstVar, sVar, myPDMStandard, False)
                    sQuery = sQuery.Replace("LastVersionCreateOn", sVar)
                End If
                Service.ExecuteQuery(oConnection, stConnectionSQL, myPDMStandard, sQuery, oResult.lstFile)
                ' An assembly is kept only when its query returned more than one row. The result
                ' list is created on first use.
                If oResult.lstFile.Count > 1 Then
                    If _PDMReportResults.lstResult_BomLatest Is Nothing Then _PDMReportResults.lstResult_BomLatest = New List(Of Service.Result)
                    _PDMReportResults.lstResult_BomLatest.Add(oResult)
                End If
                icpt += 1
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'BuildAndExecuteBomLatestQuery'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#Region "Exports"

    ''' <summary>
    ''' The results of the run as tables named like the result fields (lstResult_...), each row
    ''' split on §: a list per run is written one after the other, an assembly before its files.
    ''' </summary>
    Public Function ResultTables() As List(Of KeyValuePair(Of String, List(Of String())))
        Dim lst As New List(Of KeyValuePair(Of String, List(Of String())))
        If _PDMReportResults Is Nothing Then Return lst
        ' Each public field of PDMReportResults becomes one table named after the field.
        ' Reflection does not guarantee declaration order, so the table order can differ from the
        ' field list.
        For Each fi As FieldInfo In GetType(PDMReportResults).GetFields()
            Dim oValue As Object = fi.GetValue(_PDMReportResults)
            ' A field that is still Nothing belongs to a query type that did not run, and it gives
            ' no table.
            If oValue Is Nothing Then Continue For
            Dim rows As New List(Of String())
            ' All tables of a custom query's DataSet are merged into one table, row after row.
            If TypeOf oValue Is DataSet Then
                For Each tbl As DataTable In CType(oValue, DataSet).Tables
                    For Each dr As DataRow In tbl.Rows
                        rows.Add(dr.ItemArray.Select(Function(o) o.ToString).ToArray)
                    Next
                Next
            Else
                AddRows(oValue, rows)
            End If
            lst.Add(New KeyValuePair(Of String, List(Of String()))(fi.Name, rows))
        Next
        Return lst
    End Function

    Private Sub AddRows(ByVal oValue As Object, ByVal rows As List(Of String()))
        ' The String test must come before the IEnumerable test, since a String is also
        ' enumerable. For example, "a§b§c" becomes a row of three cells.
        If TypeOf oValue Is String Then
            rows.Add(CStr(oValue).Split("§"c))
        ElseIf TypeOf oValue Is Service.Result Then
            rows.Add({CType(oValue, Service.Result).FileAssembly})
            AddRows(CType(oValue, Service.Result).lstFile, rows)
        ElseIf TypeOf oValue Is IEnumerable Then
            For Each o As Object In CType(oValue, IEnumerable)
                AddRows(o, rows)
            Next
        End If
    End Sub

    Private Function ExportCSV(ByVal sFile As String, ByVal sName As String, ByVal rows As List(Of String()), ByVal SeparatorCSV As String, ByVal blExportCol As Boolean) As String
        ' An empty separator falls back to ";".
        If String.IsNullOrEmpty(SeparatorCSV) Then SeparatorCSV = ";"
        ' An existing file is overwritten, and the text is written as UTF-8 with a byte-order
        ' mark.
        Using sw As New IO.StreamWriter(sFile, False, System.Text.Encoding.UTF8)
            If blExportCol Then AddColNameInCSV(sName, sw, SeparatorCSV)
            For Each row As String() In rows
                sw.WriteLine(String.Join(SeparatorCSV, row))
            Next
        End Using
        Return sFile
    End Function

    Private Function ExportExcel(ByVal sFile As String, ByVal tables As List(Of KeyValuePair(Of String, List(Of String()))), ByVal pdmModel As PDMReportConfigData.clPDMReportModels) As String
        ' Excel is driven late-bound through COM, so it must be installed on the machine that runs
        ' the export.
        Dim xlApp As Object = CreateObject("Excel.Application")
        Try
            ' Alerts are turned off so Excel shows no prompt, for example when SaveAs replaces an
            ' existing file.
            xlApp.DisplayAlerts = False
            Dim wb As Object
            ' A model workbook that exists is used as the base, so its own sheets are kept in the
            ' saved file.
            If pdmModel IsNot Nothing AndAlso Not String.IsNullOrEmpty(pdmModel.ModelPath) AndAlso IO.File.Exists(pdmModel.ModelPath) Then
                wb = xlApp.Workbooks.Open(pdmModel.ModelPath)
            Else
                wb = xlApp.Workbooks.Add()
            End If
            For Each kvp In tables
                Dim ws As Object = wb.Worksheets.Add()
                ' The sheet is named after the field without its prefix:
                ' "lstResult_DuplicateFilesNames" gives "DuplicateFilesNames".
                ws.Name = kvp.Key.Replace("lstResult_", "")
                Dim r As Integer = 1
                If pdmModel IsNot Nothing AndAlso pdmModel.ModelExportColExcel Then
                    ' AddColNameInCSV writes the column names to a stream. Writing them to memory
                    ' with a tab separator lets the same header logic as the CSV export fill the
                    ' first row of cells.
                    Using ms As New IO.MemoryStream, w As New IO.StreamWriter(ms)
                        AddColNameInCSV(kvp.Key, w, vbTab)
                        w.Flush()
                        ' Line ends and any byte-order mark are stripped before the header is
                        ' split on tabs.
                        Dim sHeader As String = System.Text.Encoding.UTF8.GetString(ms.ToArray).TrimEnd(vbCr, vbLf).TrimStart(ChrW(&HFEFF))
                        If sHeader <> "" Then
                            Dim c As Integer = 1
                            For Each sCol In sHeader.Split(vbTab)
                                ws.Cells(r, c) = sCol : c += 1
                            Next
                            r += 1
                        End If
                    End Using
                End If
                For Each row As String() In kvp.Value
                    For c As Integer = 0 To row.Length - 1
                        ' Excel cells are 1-based, so array index c goes to column c + 1.
                        ws.Cells(r, c + 1) = row(c)
                    Next
                    r += 1
                Next
            Next
            wb.SaveAs(sFile)
            wb.Close()
        Finally
            ' Quit runs in Finally, so the Excel process is told to close even when filling or
            ' saving fails. The workbook is closed only after a successful save.
            xlApp.Quit()
        End Try
        Return sFile
    End Function

    ''' <summary>
    ''' The file of the task: its folder and name, with the date and time added when the history
    ''' keeps NbrToKeep files, the oldest removed beyond that number.
    ''' </summary>
    Private Function TaskFileName(ByVal task As PDMReportConfigData.clTaskRapport, ByVal sSuffix As String, ByVal sExt As String) As String
        ' The task folder is created when it is missing; nothing happens when it already exists.
        IO.Directory.CreateDirectory(task.sPath)
        Dim sBase As String = task.sFileName & sSuffix
        If task.enHistoryMode = enHistoryMode.KEEP Then
            ' The names end with yyyyMMdd_HHmmss, so sorting them in descending order puts the
            ' newest first.
            Dim old = IO.Directory.GetFiles(task.sPath, sBase & "_*" & sExt).OrderByDescending(Function(f) f).ToList
            ' NbrToKeep - 1 of the newest files are kept, to leave room for the one about to be
            ' written. With NbrToKeep = 3 and five old files, the three oldest are deleted. With 0
            ' or 1, all old files are deleted.
            For Each f In old.Skip(Math.Max(task.NbrToKeep - 1, 0))
                IO.File.Delete(f)
            Next
            sBase &= "_" & Date.Now.ToString("yyyyMMdd_HHmmss")
        End If
        ' Outside KEEP mode the name carries no timestamp, so each run overwrites the previous
        ' file.
        Return IO.Path.Combine(task.sPath, sBase & sExt)
    End Function

    Public Function ExportExcelfromClassResultTask(ByVal task As PDMReportConfigData.clTaskRapport, ByVal pdmModel As PDMReportConfigData.clPDMReportModels, ByRef lstFile As List(Of String)) As Boolean
        Try
            ' lstFile is ByRef and created when Nothing. The path of each written file is added to
            ' it for the caller.
            If lstFile Is Nothing Then lstFile = New List(Of String)
            lstFile.Add(ExportExcel(TaskFileName(task, "", ".xlsx"), ResultTables(), pdmModel))
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'ExportExcelfromClassResultTask'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    Public Function ExportExcelfromClassResultTask_PerFiles(ByVal task As PDMReportConfigData.clTaskRapport, ByVal pdmModel As PDMReportConfigData.clPDMReportModels, ByRef lstFile As List(Of String)) As Boolean
        Try
            If lstFile Is Nothing Then lstFile = New List(Of String)
            ' One workbook is written per table. If one export fails, the files already written
            ' stay listed in lstFile, and the method returns False.
            For Each kvp In ResultTables()
                lstFile.Add(ExportExcel(TaskFileName(task, "_" & kvp.Key.Replace("lstResult_", ""), ".xlsx"), New List(Of KeyValuePair(Of String, List(Of String()))) From {kvp}, pdmModel))
            Next
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'ExportExcelfromClassResultTask_PerFiles'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    Public Function ExportCSVfromClassResultTask(ByVal task As PDMReportConfigData.clTaskRapport, ByVal SeparatorCSV As String, ByVal blExportCol As Boolean, ByRef lstFile As List(Of String)) As Boolean
        Try
            If lstFile Is Nothing Then lstFile = New List(Of String)
            ' One CSV file is written per table, named after the task file with the field suffix.
            ' The table name is passed so AddColNameInCSV can write the matching column names.
            For Each kvp In ResultTables()
                lstFile.Add(ExportCSV(TaskFileName(task, "_" & kvp.Key.Replace("lstResult_", ""), ".csv"), kvp.Key, kvp.Value, SeparatorCSV, blExportCol))
            Next
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("PDMReport: erreur dans 'ExportCSVfromClassResultTask'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>The results on screen into one workbook chosen in the save dialog.</summary>
    Public Sub ExportExcelfromClassResult(ByVal _clRapport As PDMReportConfigData.clRapport, ByVal pdmModel As PDMReportConfigData.clPDMReportModels, ByVal dlg As SaveFileDialog, ByVal pb As ProgressBar, ByVal lbl As Label, ByVal tab As TabControl)
        dlg.Filter = "Excel (*.xlsx)|*.xlsx"
        dlg.FileName = _clRapport.sName & ".xlsx"
        ' A cancelled dialog exports nothing.
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        lbl.Text = dlg.FileName
        ExportExcel(dlg.FileName, ResultTables(), pdmModel)
    End Sub

    ''' <summary>The results on screen, one workbook per query, into the folder chosen.</summary>
    Public Sub ExportExcelfromClassResult_PerFiles(ByVal _clRapport As PDMReportConfigData.clRapport, ByVal pdmModel As PDMReportConfigData.clPDMReportModels, ByVal dlg As FolderBrowserDialog, ByVal pb As ProgressBar, ByVal lbl As Label, ByVal tab As TabControl)
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim tables = ResultTables()
        ' The bar's maximum is at least 1, and it advances once per table until it reaches the
        ' table count.
        pb.Maximum = Math.Max(tables.Count, 1) : pb.Value = 0
        For Each kvp In tables
            lbl.Text = kvp.Key
            ExportExcel(IO.Path.Combine(dlg.SelectedPath, _clRapport.sName & "_" & kvp.Key.Replace("lstResult_", "") & ".xlsx"), New List(Of KeyValuePair(Of String, List(Of String()))) From {kvp}, pdmModel)
            pb.Value += 1
        Next
    End Sub

    ''' <summary>The results on screen, one CSV file per query, into the folder chosen.</summary>
    Public Sub ExportCSVfromClassResult(ByVal _clRapport As PDMReportConfigData.clRapport, ByVal SeparatorCSV As String, ByVal blExportCol As Boolean, ByVal dlg As FolderBrowserDialog, ByVal lbl As Label, ByVal pb As ProgressBar, ByVal tab As TabControl, ByVal dlgSave As SaveFileDialog)
        ' Files are named from the report name and the field suffix, and a file with the same name
        ' in the chosen folder is replaced.
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim tables = ResultTables()
        pb.Maximum = Math.Max(tables.Count, 1) : pb.Value = 0
        For Each kvp In tables
            lbl.Text = kvp.Key
            ExportCSV(IO.Path.Combine(dlg.SelectedPath, _clRapport.sName & "_" & kvp.Key.Replace("lstResult_", "") & ".csv"), kvp.Key, kvp.Value, SeparatorCSV, blExportCol)
            pb.Value += 1
        Next
    End Sub

#End Region

End Class
