' Extracts data-card variable values for vault files or folders into an Excel workbook.
' ExecuteExctractVars runs the job: it builds the work list (RetrieveAllFiles for every matching
' file under the chosen folders, or RetrieveAllFolders for the folder tree), opens the template
' through Excel interop, reads the header row, then calls ProcessExractNew or
' ProcessExtractFolders. Those loops turn each file configuration or folder into one "§"-separated
' line through InsertToExcelFileNew and add it to a shared list. ExecuteExctractVars then splits
' that list into a 2D array and writes it in one range assignment. The fields ItemCurrent,
' itemCount, lstFilesExtracted and the stop flags carry progress, resume keys and stop requests
' between the loops, RefreshProgress and the form.
Imports DataRecovery.clDeclare
Imports myPDMStandard2013.DataRecovery
Imports System.IO
Imports myPDMStandard2013
Imports Microsoft.Office.Interop

Public Class clExtract
    ''' <summary>
    ''' Vault used to look up folders by ID, variables by ID and, cast to IEdmVariableMgr5, variable
    ''' definitions by name.
    ''' </summary>
    Private oVault As EPDM.Interop.epdm.IEdmVault11
    Private oForm As Talsaro.EPDM.DataRecovery.frmDataRecovery
    Private myCADStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Set by the constructor, then overwritten with the name of the active sheet of the opened
    ''' template.
    ''' </summary>
    Private _ssSheetName As String
    ''' <summary>
    ''' Destination workbook path. In a resumed run it is opened and appended to. Otherwise it is
    ''' the SaveAs target and is replaced by the workbook's real path when SaveClasseur had to pick
    ''' a numbered name.
    ''' </summary>
    Private stExcelFile As String
    ''' <summary>
    ''' Template path from the constructor. When blExtractAllAuto is set, it is replaced by a
    ''' temporary workbook built by CreateTempExtractTemplateFile.
    ''' </summary>
    Private _ssExcelTemplateFile As String
    Private edmFolderToProcess As EPDM.Interop.epdm.IEdmFolder6
    ''' <summary>
    ''' Keys of items already handled. In folder mode a key is the folder ID as text; in file mode
    ''' it is the file ID text followed by the parent folder ID text. Items whose key is present are
    ''' skipped but still advance ItemCurrent. The constructor must supply a list, because the loops
    ''' call Contains and Add on it.
    ''' </summary>
    Private lstFilesExtracted As List(Of String)
    ''' <summary>
    ''' True for a resumed run: new rows go below the used range of stExcelFile, which is saved in
    ''' place instead of through SaveClasseur.
    ''' </summary>
    Private blStopedAction As Boolean
    ''' <summary>
    ''' Progress position shown as "ItemCurrent / itemCount". It rises on each skipped item and each
    ''' success, not on failures, and it also drives the free-licence cap in both loops.
    ''' </summary>
    Private ItemCurrent As Integer
    Private ExcelApp As Excel.Application
    ''' <summary>
    ''' One-based Excel column number of the configuration column, held as text. It is "" in folder
    ''' mode, where it is never parsed.
    ''' </summary>
    Private _ssIndexColumnConfigName As String
    ''' <summary>
    ''' Set by _StopProcess or by the time limit. ProcessExractNew and ProcessExtractFolders reset
    ''' it to False when they start.
    ''' </summary>
    Private StopProcess As Boolean

    ''' <summary>
    ''' Work lists rebuilt at the start of each ExecuteExctractVars, so a second run never reuses
    ''' the previous run's items.
    ''' </summary>
    Private _glFilesAndParent As List(Of FileAndParent)
    Private _glFolders As List(Of FolderAndLevel)
    ''' <summary>
    ''' Total shown by the progress bar: one per accepted file in file mode, or the cumulative
    ''' folder count in folder mode.
    ''' </summary>
    Private itemCount As Integer
    ''' <summary>
    ''' Guard that makes ProcessExractNew and ProcessExtractFolders return at once when an
    ''' extraction is already running. Both Process methods and ExecuteExctractVars clear it when
    ''' they finish.
    ''' </summary>
    Private bWorkInProgress As Boolean
    ''' <summary>
    ''' StopDefined, TimeToStop, TimeToProcess and Watch only feed clShared.CheckCloseAuto, which
    ''' decides when a timed run must stop.
    ''' </summary>
    Private StopDefined As Boolean
    Private TimeToStop As String
    Private TimeToProcess As DataRecoveryConfigData.enTimeProcess
    Private Watch As Stopwatch

#Region "Properties"
    ''' <summary>
    ''' Must be assigned before ExecuteExctractVars. Every step reads its folders, extraction type,
    ''' column names, extension options and configuration filter from here.
    ''' </summary>
    Private _clSettings As clSettingsExtract
    Public Property clSettings() As clSettingsExtract
        Get
            Return _clSettings
        End Get
        Set(ByVal value As clSettingsExtract)
            _clSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Status text updated at start, per folder or file, and on stop.
    ''' </summary>
    Private _sLastInfo As String
    Public Property sLastInfo() As String
        Get
            Return _sLastInfo
        End Get
        Set(ByVal value As String)
            _sLastInfo = value
        End Set
    End Property

    ''' <summary>
    ''' si32TotalFile, si32FailFile and si32SuccessFile are reset at the start of each Process
    ''' method and updated per item by the extraction loops.
    ''' </summary>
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
    Public Property si32SuccessFile() As Integer
        Get
            Return _si32SuccessFile
        End Get
        Set(ByVal value As Integer)
            _si32SuccessFile = value
        End Set
    End Property

    ''' <summary>
    ''' ReportOk and ReportError must be set before a run. The loops call AddItem on them for every
    ''' row or failure.
    ''' </summary>
    Private _ReportOk As myPDMStandard2013.myPDMReport.MyReportGroup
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

    ''' <summary>
    ''' When True, errors are written to the log instead of shown in message boxes, so an unattended
    ''' run never waits on a dialog.
    ''' </summary>
    Private _AutoMode As Boolean
    Public Property AutoMode() As Boolean
        Get
            Return _AutoMode
        End Get
        Set(ByVal value As Boolean)
            _AutoMode = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns True once the values are written and the workbook is saved. It returns False when
    ''' the name column is missing, or in file mode the configuration column, and when any step
    ''' throws; both of those paths shut Excel down. The order matters: headers must be read before
    ''' the loops run, because the loops use and extend glHeaders, and lines must be collected
    ''' before the array is sized.
    ''' </summary>
    Public Function ExecuteExctractVars() As Boolean
        Dim glHeaders As New List(Of String)()
        Dim lColumn As Integer
        Dim ew_ViewValeur As List(Of String)
        Dim nbItem As Integer
        Dim OldCulture As Globalization.CultureInfo
        Dim Min As Integer

        Try
            _glFilesAndParent = New List(Of FileAndParent)()
            _glFolders = New List(Of FolderAndLevel)()
            itemCount = 0
            ItemCurrent = 0

            ' In file mode, RetrieveAllFiles adds files and raises itemCount for each one. In
            ' folder mode, the root is added at level 0 followed by its subtree, and itemCount
            ' becomes the cumulative list size; for example, roots holding 3 and 4 folders each,
            ' themselves included, give 3 and then 7.
            For Each folder In clSettings.AxFolders
                If clSettings.TypeExtraction = ExtractionType.eAllFiles Then
                    RetrieveAllFiles(folder, _glFilesAndParent)
                ElseIf clSettings.TypeExtraction = ExtractionType.eFolders Then
                    Dim edmFolder As EPDM.Interop.epdm.IEdmFolder5 = CType(oVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, folder.cFolderID), EPDM.Interop.epdm.IEdmFolder5)
                    ' Min goes back to 0 for each root and is passed ByRef. RetrieveAllFolders
                    ' raises it to 1 before adding the root's direct children.
                    Min = 0
                    _glFolders.Add(New FolderAndLevel(edmFolder, Min))
                    RetrieveAllFolders(edmFolder, _glFolders, Min)
                    itemCount = _glFolders.Count
                End If
            Next

            OldCulture = System.Threading.Thread.CurrentThread.CurrentCulture
            ' Excel interop runs under en-US. OldCulture is put back just before the successful
            ' return and in the Catch.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

            ' An instance left from an earlier call is reused; the failure paths set ExcelApp to
            ' Nothing so that a new one is created.
            If ExcelApp Is Nothing Then
                ExcelApp = New Excel.Application
            End If

            ' Excel stays hidden, does no screen updates, takes no user input and shows no alerts,
            ' so that SaveAs onto an existing file and Close run without prompts.
            ExcelApp.Visible = False
            ExcelApp.ScreenUpdating = False
            ExcelApp.Interactive = False
            ExcelApp.DisplayAlerts = False

            ' The marquee runs while the template is prepared. RefreshProgress switches the bar to
            ' blocks at the first processed item.
            oForm.swfProgress.Style = ProgressBarStyle.Marquee
            oForm.lblTraitement.Visible = True
            oForm.lblTraitement.Text = myCADStandard.mcmyCAD.Traduction2("msg223")
            oForm.lblTraitement.Refresh()
            oForm.swfProgress.Refresh()

            ' The temporary template holds only ColumnName in A1 and ColumnConfigName in B1. Every
            ' other column comes from card variables that the loops discover and append to
            ' glHeaders.
            If clSettings.blExtractAllAuto = True Then
                _ssExcelTemplateFile = CreateTempExtractTemplateFile(clSettings.ColumnName, clSettings.ColumnConfigName)
            End If

            'ouverture du classeur
            Dim objWorkBook As Excel.Workbook

            objWorkBook = ExcelApp.Workbooks.Open(_ssExcelTemplateFile)

            'récupère le nom de la feuille du classeur
            Dim objWorkSheet As Excel.Worksheet
            objWorkSheet = objWorkBook.ActiveSheet()
            _ssSheetName = objWorkSheet.Name
            'recupere tous les headers
            lColumn = 1

            Dim ObjRange As Excel.Range
            ObjRange = CType(objWorkSheet.Cells(1, lColumn), Microsoft.Office.Interop.Excel.Range)
            ' Reads row 1 from left to right until the first empty cell, lowercasing each header.
            ' For example, A1 "Name", B1 "ConfigName" and an empty C1 give ["name","configname"];
            ' a header placed after a gap is never read.
            While Not ObjRange.Value2 Is Nothing
                glHeaders.Add(CStr(ObjRange.Value2).ToLower)
                lColumn += 1
                ObjRange = CType(objWorkSheet.Cells(1, lColumn), Microsoft.Office.Interop.Excel.Range)
            End While

            'test that columnName can be seek in excel file.
            If (glHeaders.Find(Function(m1 As String) m1.ToString = clSettings.ColumnName.ToLower)) Is Nothing Then
                ' Reached when no header equals ColumnName in lower case. The workbook is closed,
                ' Excel is quit and released, and the Excel process is killed before returning
                ' False.
                If AutoMode = False Then
                    MessageBox.Show(String.Format(myCADStandard.mcmyCAD.Traduction2("msg091"), clSettings.ColumnName), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    myCADStandard.myCAD_WriteInLog(String.Format(myCADStandard.mcmyCAD.Traduction2("msg091"), clSettings.ColumnName))
                End If
                objWorkBook.Close()
                objWorkBook = Nothing
                objWorkSheet = Nothing
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                ExcelApp = Nothing
                myCADStandard.mcStandard.KillProcess(clStandard.e_Process.eExcel)
                Return False
            End If

            'si extraction de variables de fichier
            If clSettings.TypeExtraction = ExtractionType.eAllFiles Then
                'test que la colonne ConfigName existe dans le fichier excel.
                'Le test est effectué seulement ici, pour les autres extractions (de variables de fiches), il est possible de ne pas procéder aux extractions pour certaines configurations (qui ont été retirées à la main dans le template excel )
                If (glHeaders.Find(Function(m1 As String) m1.ToString = clSettings.ColumnConfigName.ToLower)) Is Nothing Then
                    ' Only file extraction requires the configuration column; it uses the same
                    ' shutdown sequence as the name-column check.
                    If AutoMode = False Then
                        MessageBox.Show(String.Format(myCADStandard.mcmyCAD.Traduction2("msg092"), clSettings.ColumnConfigName), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        myCADStandard.myCAD_WriteInLog(String.Format(myCADStandard.mcmyCAD.Traduction2("msg092"), clSettings.ColumnConfigName))
                    End If
                    objWorkBook.Close()
                    objWorkBook = Nothing
                    objWorkSheet = Nothing
                    ExcelApp.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                    ExcelApp = Nothing
                    myCADStandard.mcStandard.KillProcess(clStandard.e_Process.eExcel)
                    Return False
                Else
                    'récupère l'indice(increment de 1 à partir de 1 pour une colonne excel) de la colonne du nom de la config dans le classeur.
                    Dim IndexHeaderConfig As Integer = glHeaders.FindIndex(Function(m1 As String) m1.ToString = clSettings.ColumnConfigName.ToLower)
                    ' FindIndex is zero-based and Excel columns are one-based, so one is added:
                    ' ["name","configname"] gives index 1, stored as "2".
                    _ssIndexColumnConfigName = CStr(IndexHeaderConfig + 1)
                End If
            Else
                _ssIndexColumnConfigName = ""
            End If

            ' objActiveSheet is the sheet that both the header rewrite and the value range use.
            Dim objActiveSheet As Excel.Worksheet = CType(objWorkBook.ActiveSheet(), Microsoft.Office.Interop.Excel.Worksheet)
            ew_ViewValeur = New List(Of String)()

            oForm.swfProgress.Refresh()

            'lecture des données dans pdm et écriture dans le classeur excel
            If clSettings.TypeExtraction = ExtractionType.eAllFiles Then
                ' glHeaders is passed so the loops can append variable names, and ew_ViewValeur
                ' collects one line per row. Lines gathered before a stop, the licence cap or an
                ' error stay in the list and are still written below.
                ProcessExractNew(edmFolderToProcess, glHeaders, ew_ViewValeur, _glFilesAndParent)
            ElseIf clSettings.TypeExtraction = ExtractionType.eFolders Then
                ProcessExtractFolders(edmFolderToProcess, glHeaders, ew_ViewValeur, _glFolders)
            End If

            nbItem = 1
            ' Row 1 is rewritten because the loops may have appended headers. Template headers
            ' return in lower case, since they were stored lowercased.
            For Each strChaine As String In glHeaders
                'écriture dans le fichier excel
                objActiveSheet.Cells(1, nbItem) = strChaine
                nbItem += 1
            Next

            'lecture valeurs des variables cartes
            Dim values = New String(ew_ViewValeur.Count - 1, glHeaders.Count) {}
            ' values has one row per collected line and glHeaders.Count + 1 columns. A line built
            ' before later headers were appended is shorter, and its trailing cells stay Nothing,
            ' which leaves them empty in the sheet.
            Dim i As Integer = 0
            For Each stLine As String In ew_ViewValeur
                ' An error on one line leaves that row partly filled, and the loop moves on to the
                ' next line.
                Try
                    ' InsertToExcelFileNew puts "§" before every field, so the first character is
                    ' dropped before splitting: "§a§b" becomes "a§b" and then ["a","b"].
                    stLine = Right(stLine, Len(stLine) - 1)
                    Dim valuesSplittedByHeader As String() = stLine.Split("§"c)
                    For j As Integer = 0 To valuesSplittedByHeader.Count - 1
                        values(i, j) = valuesSplittedByHeader(j)
                    Next
                Catch ex As Exception

                End Try
                i += 1
            Next

            'ecriture dans le fichier
            Dim ObjRg As Excel.Range
            ' In a resumed run the template is closed and the destination is opened. The new rows
            ' start directly below its used range: with 40 used rows and 5 lines they fill rows 41
            ' to 45 across the used column count.
            If blStopedAction = True Then
                objWorkBook.Close()
                objWorkBook = Nothing

                'ouverture du classeur
                objWorkBook = ExcelApp.Workbooks.Open(stExcelFile)
                objActiveSheet = CType(objWorkBook.ActiveSheet(), Microsoft.Office.Interop.Excel.Worksheet)
                ObjRg = objActiveSheet.Range(objActiveSheet.Cells(objActiveSheet.UsedRange.Rows.Count + 1, 1), objActiveSheet.Cells(objActiveSheet.UsedRange.Rows.Count + ew_ViewValeur.Count, objActiveSheet.UsedRange.Columns.Count))
            Else
                ' In a fresh run the range starts at row 2, below the headers, and has the same
                ' shape as values: 3 lines and 4 headers give A2:E4.
                ObjRg = objActiveSheet.Range(objActiveSheet.Cells(2, 1), objActiveSheet.Cells(ew_ViewValeur.Count + 1, glHeaders.Count + 1))
            End If

            ' One assignment of the whole 2D array replaces a separate interop call for each cell.
            ObjRg.Value = values

            ' A resumed run saves the reopened destination in place. A fresh run saves the
            ' template workbook under stExcelFile, or under a numbered name when that fails.
            If blStopedAction = True Then
                objWorkBook.Save()
            Else
                SaveClasseur(objWorkBook, stExcelFile)
                ' SaveAs may have used a numbered name, so the path is taken from the workbook.
                If Not String.Equals(objWorkBook.FullName, _ssExcelTemplateFile, StringComparison.OrdinalIgnoreCase) Then stExcelFile = objWorkBook.FullName
            End If

            objWorkBook.Close()
            objWorkBook = Nothing

            bWorkInProgress = False

            objWorkBook = ExcelApp.Workbooks.Open(stExcelFile)

            ' File IDs gathered by RetrieveAllFiles are cleared, so they do not carry over into
            ' the next run.
            For Each folder As AxFolder In clSettings.AxFolders
                folder.cFilesID = New List(Of Integer)
            Next

            myCADStandard.mcStandard.KillProcess(clStandard.e_Process.eExcel)

            Threading.Thread.CurrentThread.CurrentCulture = OldCulture
            Return True
        Catch ex As Exception
            ' The failure path logs the error, restores the culture, then quits and releases
            ' Excel, ignoring errors raised while quitting, and kills the Excel process. ExcelApp
            ' is set to Nothing so the next call starts a new instance.
            myCADStandard.myCAD_WriteInLog("Error in ExecuteExctractVars")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            If OldCulture IsNot Nothing Then Threading.Thread.CurrentThread.CurrentCulture = OldCulture
            If ExcelApp IsNot Nothing Then
                Try
                    ExcelApp.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                Catch
                End Try
                ExcelApp = Nothing
                myCADStandard.mcStandard.KillProcess(clStandard.e_Process.eExcel)
            End If
            Return False
        Finally
            ' Runs on every path, including both early False returns, so the busy flag never stays
            ' set after this method ends.
            bWorkInProgress = False
        End Try
    End Function

    ''' <summary>
    ''' ExcelApp must already exist. GetTempFileName creates an empty file with a unique name. A new
    ''' workbook holding only the two header cells is saved over that path, then every open workbook
    ''' is closed. The method returns the path, or "" after logging when any step fails.
    ''' </summary>
    Private Function CreateTempExtractTemplateFile(ByVal IdColumnName As String, ByVal ConfigColumnName As String) As String
        Dim TemplatePath As String = System.IO.Path.GetTempFileName()

        Try
            ExcelApp.Workbooks.Add()
            ExcelApp.Range("A1").Formula = IdColumnName
            ExcelApp.Range("B1").Formula = ConfigColumnName
            ExcelApp.ActiveWorkbook.SaveAs(TemplatePath)
            ExcelApp.Workbooks.Close()

            Return TemplatePath
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("error in: 'CreateTempExtractTemplateFile'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Tries SaveAs to the requested path. On failure it tries "name-1.ext", "name-2.ext" and so
    ''' on, using the first name not on disk, and then reports both the original error and the name
    ''' used. For example, when report.xlsx cannot be written and report-1.xlsx exists, it saves
    ''' report-2.xlsx. stExcelFile is a ByVal copy, so the caller never sees the new name here.
    ''' </summary>
    Private Sub SaveClasseur(exClasseur As Microsoft.Office.Interop.Excel.Workbook, stExcelFile As String)
        Try
            exClasseur.SaveAs(stExcelFile)
        Catch ex As Exception
            Dim sSav As String = stExcelFile

            Try
                Dim stNameFile As String = Path.GetFileNameWithoutExtension(stExcelFile)
                Dim stPath As String = IO.Path.GetDirectoryName(stExcelFile)
                Dim i As Integer = 1
                ' The loop ends only after a numbered SaveAs succeeds. If that SaveAs throws,
                ' control leaves the loop for the inner Catch.
                While True
                    stExcelFile = Path.Combine(stPath, (stNameFile & "-" & i & Path.GetExtension(stExcelFile)))
                    If Not File.Exists(stExcelFile) Then
                        exClasseur.SaveAs(stExcelFile)
                        Exit While
                    End If
                    i += 1
                End While

                If AutoMode = False Then
                    MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("msg191", sSav, ex.Message) & System.Environment.NewLine & myCADStandard.mcmyCAD.Traduction2("msg192", IO.Path.GetFileName(stExcelFile)), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg191", sSav, ex.Message) & System.Environment.NewLine & myCADStandard.mcmyCAD.Traduction2("msg192"))
                End If
            Catch ext As Exception
                ' Both attempts failed. The first error, ex, is reported rather than ext, and the
                ' workbook stays unsaved.
                If AutoMode = False Then
                    MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("msg191", sSav, ex.Message), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg191", sSav, ex.Message))
                    myCADStandard.myCAD_WriteErrInLog(ex, Err)
                End If
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Prepares a folder-mode run and delegates to ExtractVarFolder. It returns True when the
    ''' folder loop finishes or stops, and False when it throws. When a run is already in progress
    ''' it returns the default False without doing anything.
    ''' </summary>
    Public Function ProcessExtractFolders(ByRef edmFolder As EPDM.Interop.epdm.IEdmFolder6, ByRef glHeaders As List(Of String), ByRef lstValue As List(Of String), _glFolders As List(Of FolderAndLevel)) As Boolean
        Dim glFilesHeadersAndVars As List(Of HeaderAndValue)

        ' Exits before Try, so Finally does not clear the busy flag of the running extraction.
        If bWorkInProgress Then Exit Function

        Try
            glFilesHeadersAndVars = New List(Of HeaderAndValue)()
            myCADStandard.myCAD_WriteInLog("ProcessReprise: Start")

            bWorkInProgress = True
            ' Resetting StopProcess drops any stop request made before this call.
            StopProcess = False

            sLastInfo = myCADStandard.mcmyCAD.Traduction2("msg014")
            ' Counters restart at zero, so the totals describe only this call.
            si32FailFile = 0
            si32SuccessFile = 0
            si32TotalFile = 0

            ExtractVarFolder(edmFolder, glHeaders, glFilesHeadersAndVars, lstValue, _glFolders)

            ' A normal finish waits 100 ms; a stopped run instead leaves the stop message in
            ' sLastInfo.
            If StopProcess = False Then
                System.Threading.Thread.Sleep(100)
            Else
                sLastInfo = myCADStandard.mcmyCAD.Traduction2("msg015")
            End If

            ProcessExtractFolders = True
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Microsoft.VisualBasic.Err)
            ProcessExtractFolders = False
        Finally
            bWorkInProgress = False
        End Try

        myCADStandard.myCAD_WriteInLog("ProcessReprise: End")
    End Function

    ''' <summary>
    ''' Walks _glFolders in order and builds one entry per header for each folder. The ColumnName
    ''' header gets the folder's local path, the ColumnLevel header gets its level, and every other
    ''' header gets the folder card variable read with an empty configuration name. edmFolder is
    ''' used only for the log and status text. Any error is logged and rethrown as a new Exception
    ''' carrying the same message.
    ''' </summary>
    Private Sub ExtractVarFolder(ByVal edmFolder As EPDM.Interop.epdm.IEdmFolder5, glHeaders As List(Of String), ByRef rglFilesHeadersAndVars As List(Of HeaderAndValue), ByRef lstValue As List(Of String), _glFolders As List(Of FolderAndLevel))
        Dim bFileExtractedOk As Boolean
        Dim bAddFileNotFind As Boolean
        Dim sPath As String = ""

        Try
            myCADStandard.myCAD_WriteInLog("ProcessFolder: " & edmFolder.LocalPath + " Start")
            sLastInfo = myCADStandard.mcmyCAD.Traduction2("msg006") + edmFolder.LocalPath

            ' The bounds come from the folder count; RefreshProgress later sets Maximum to
            ' itemCount.
            oForm.swfProgress.Tag = _glFolders.Count
            oForm.swfProgress.Minimum = 0
            oForm.swfProgress.Maximum = _glFolders.Count

            Dim GlobalVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = Nothing

            For Each fd As FolderAndLevel In _glFolders
                ' ItemCurrent counts skips and successes, so with the free licence the whole Sub
                ' returns once it reaches 51. The 52nd folder is never read, and the rows
                ' collected so far are still written.
                If MyPDMStandard2013.Standard.IsFreeLicence AndAlso ItemCurrent > 50 Then Exit Sub 'Si on est en license gratuite, on retourne
                ' On resume, a folder already recorded is skipped but still advances ItemCurrent,
                ' so the progress bar stays consistent.
                If lstFilesExtracted.Contains(fd.edmFolder.ID.ToString) Then
                    ItemCurrent += 1
                    Continue For
                End If

                ' When clShared.CheckCloseAuto reports that the time is up, the form is flagged,
                ' progress is saved through SaveProgressExtract(True), and the loop ends.
                If StopDefined Then
                    If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) Then
                        StopProcess = True
                        My.Forms.frmDataRecovery.ProcessStoped = True
                        My.Forms.frmDataRecovery.SaveProgressExtract(True)
                        myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                        Exit For
                    End If
                End If

                ' Keeps the form responsive between folders by handling queued window messages.
                System.Windows.Forms.Application.DoEvents()

                'Ajout des colonnes de variables dans l'export excel
                Dim lstVarColumn As List(Of String)
                ' Each new card variable name is added once, compared without regard to case.
                ' Folders processed later can therefore produce longer rows than earlier ones.
                If clSettings.blExtractAllAuto Then
                    lstVarColumn = GetAllVarCardFolder(fd.edmFolder)

                    If lstVarColumn IsNot Nothing Then
                        For Each stVarName In lstVarColumn
                            If glHeaders.Contains(stVarName, StringComparer.OrdinalIgnoreCase) = False Then
                                glHeaders.Add(stVarName)
                            End If
                        Next
                    End If
                End If

                ' The folder itself is read as a variable enumerator, so GetVar below returns its
                ' card values.
                GlobalVar = fd.edmFolder

                ' The list passed in is reused and cleared for each folder, so each row holds only
                ' this folder's entries.
                rglFilesHeadersAndVars.Clear()

                For j As Integer = 0 To glHeaders.Count - 1
                    Dim value = Nothing
                    Dim oVariable = Nothing

                    Try
                        ' Headers are compared trimmed and lowercased against the settings' column
                        ' names.
                        If clSettings.ColumnName.ToLower = glHeaders(j).Trim.ToLower() Then
                            value = fd.edmFolder.LocalPath
                        ElseIf clSettings.ColumnLevel.ToLower = glHeaders(j).Trim.ToLower() Then
                            value = fd.iLevel
                        Else
                            ' The variable definition is looked up by name to choose the read
                            ' path: date variables go into oVariable, others into value. When the
                            ' name is not a vault variable, the access that follows throws and the
                            ' Catch adds a blank.
                            Dim oVarType As EPDM.Interop.epdm.IEdmVariable5 = CType(oVault, EPDM.Interop.epdm.IEdmVariableMgr5).GetVariable(glHeaders(j).Trim.ToLower())

                            If oVarType.VariableType = EPDM.Interop.epdm.EdmVariableType.EdmVarType_Date Then
                                If GlobalVar.GetVar(glHeaders(j).Trim.ToLower, "", oVariable) = False Then
                                    oVariable = Nothing
                                End If
                            Else
                                If GlobalVar.GetVar(glHeaders(j).Trim.ToLower, "", value) = False Then
                                    value = Nothing
                                End If
                            End If
                        End If

                        ' Dates are tested first, then plain values, and otherwise the entry is "
                        ' ". A date whose text equals "1/1/1900 12:00:00 AM" is written as " ".
                        ' Other dates go through CDate under the current culture, en-US during
                        ' ExecuteExctractVars, and are written as day/month/year.
                        Select Case True
                            Case Not oVariable Is Nothing
                                If oVariable.ToString <> "1/1/1900 12:00:00 AM" Then
                                    Dim varDate As Date
                                    varDate = CDate(oVariable.ToString())
                                    rglFilesHeadersAndVars.Add(New HeaderAndValue(glHeaders(j), varDate.ToString("dd/MM/yyyy"), ""))
                                Else
                                    rglFilesHeadersAndVars.Add(New HeaderAndValue(glHeaders(j), " ", ""))
                                End If
                            Case Not value Is Nothing
                                rglFilesHeadersAndVars.Add(New HeaderAndValue(glHeaders(j), value.ToString, ""))
                            Case Else
                                rglFilesHeadersAndVars.Add(New HeaderAndValue(glHeaders(j), " ", ""))
                        End Select
                    Catch ex As Exception
                        ' Every error adds a blank entry, so the row keeps one entry per header.
                        If (Err.Number = -2147220910) Then
                            value = Nothing
                            'aucune variable de carte n'a cette valeur de config
                        End If
                        rglFilesHeadersAndVars.Add(New HeaderAndValue(glHeaders(j), " ", ""))
                    End Try
                Next

                'ECRITURE VALEUR DANS EXCEL
                si32TotalFile += 1
                ' Each folder counts once in si32TotalFile. It becomes one line in lstValue, or a
                ' report error that carries the message returned in sPath.
                If InsertToExcelFileNew(_ssSheetName, rglFilesHeadersAndVars, sPath, lstValue) = True Then
                    bFileExtractedOk = True
                    ReportOk.AddItem(fd.edmFolder.LocalPath, myCADStandard.mcmyCAD.Traduction2("msg077"), myCADStandard.mcmyCAD.Traduction2("msg038"))
                Else
                    ReportError.AddItem(fd.edmFolder.LocalPath, myCADStandard.mcmyCAD.Traduction2("msg078"), myCADStandard.mcmyCAD.Traduction2("msg039") & sPath)
                    myCADStandard.myCAD_WriteInLog(fd.edmFolder.LocalPath + myCADStandard.mcmyCAD.Traduction2("msg013"))
                    bAddFileNotFind = True
                    bFileExtractedOk = False
                End If

                'MAJ du compteur suivant si traitement ok ou pas
                If bFileExtractedOk = True Then
                    si32SuccessFile += 1
                    ItemCurrent += 1
                ElseIf bAddFileNotFind = True Then
                    si32FailFile += 1
                End If

                ' The folder ID is recorded after both success and failure, so a resumed run skips
                ' failed folders too.
                lstFilesExtracted.Add(fd.edmFolder.ID.ToString)
                RefreshProgress(fd.edmFolder.Name)
            Next

            myCADStandard.myCAD_WriteInLog("ProcessFolder: " & edmFolder.LocalPath + " End")
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Microsoft.VisualBasic.Err)
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a file-mode run and delegates to ExtractFolderNew2. The work runs only when
    ''' r_iedmFolder, the folder given to the constructor, is not Nothing; otherwise it returns True
    ''' with no rows. The guard and the counter resets match ProcessExtractFolders.
    ''' </summary>
    Public Function ProcessExractNew(ByRef r_iedmFolder As EPDM.Interop.epdm.IEdmFolder6, ByRef glHeaders As List(Of String), ByRef lstValue As List(Of String), _glFilesAndParent As List(Of FileAndParent)) As Boolean
        Dim glFilesHeadersAndVars As List(Of HeaderAndValue)

        ' Exits before Try, so Finally does not clear the busy flag of the running extraction.
        If bWorkInProgress Then Exit Function

        Try
            glFilesHeadersAndVars = New List(Of HeaderAndValue)()
            myCADStandard.myCAD_WriteInLog("ProcessReprise: Start")

            bWorkInProgress = True
            StopProcess = False

            sLastInfo = myCADStandard.mcmyCAD.Traduction2("msg014")
            si32FailFile = 0
            si32SuccessFile = 0
            si32TotalFile = 0

            If Not r_iedmFolder Is Nothing Then
                ExtractFolderNew2(r_iedmFolder, glHeaders, glFilesHeadersAndVars, lstValue, _glFilesAndParent)
                If StopProcess = False Then
                    System.Threading.Thread.Sleep(100)
                Else
                    sLastInfo = myCADStandard.mcmyCAD.Traduction2("msg015")
                End If
            End If

            ProcessExractNew = True
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Microsoft.VisualBasic.Err)
            ProcessExractNew = False
        Finally
            bWorkInProgress = False
        End Try

        myCADStandard.myCAD_WriteInLog("ProcessReprise: End")
    End Function

    ''' <summary>
    ''' For each file in _glFilesAndParent it lists the configurations, selects the ones to extract,
    ''' and writes one line per file and configuration pair through InsertToExcelFileNew.
    ''' riedmFolder is used only for the log and status text. A failure on one file is reported and
    ''' counted, while an error outside the per-file Try blocks, such as from GetAllVarCardFile, is
    ''' rethrown and ends the whole loop.
    ''' </summary>
    Private Sub ExtractFolderNew2(ByVal riedmFolder As EPDM.Interop.epdm.IEdmFolder5,
                                  glHeaders As List(Of String),
                                  ByRef rglFilesHeadersAndVars As List(Of HeaderAndValue),
                                  ByRef lstValue As List(Of String),
                                  _glFilesAndParent As List(Of FileAndParent))
        Dim bFileExtractedOk As Boolean
        Dim bAddFileNotFind As Boolean
        Dim riedmFile As EPDM.Interop.epdm.IEdmFile5 = Nothing
        Dim sPath As String = ""
        Dim configurations As New List(Of String)

        Try
            myCADStandard.myCAD_WriteInLog("ProcessFolder: " & riedmFolder.LocalPath + " Start")
            sLastInfo = myCADStandard.mcmyCAD.Traduction2("msg006") + riedmFolder.LocalPath
            Dim stPathFile As String = String.Empty

            oForm.swfProgress.Tag = _glFilesAndParent.Count
            oForm.swfProgress.Minimum = 0
            oForm.swfProgress.Maximum = _glFilesAndParent.Count

            For Each fp As FileAndParent In _glFilesAndParent
                ' The resume key joins the two IDs as text: file 12 in folder 345 gives "12345".
                Dim fileAndParentID As String = CStr(fp.EpdmFile.ID) & CStr(fp.ParentFolder.ID)
                ' Same free-licence cap as the folder loop: processing ends once ItemCurrent
                ' reaches 51.
                If MyPDMStandard2013.Standard.IsFreeLicence AndAlso ItemCurrent > 50 Then Exit Sub 'Si on est en license gratuite, on retourne
                If lstFilesExtracted.Contains(fileAndParentID) Then
                    ItemCurrent += 1
                    Continue For
                Else
                    ' Same timed stop as the folder loop, checked before each file that has not
                    ' yet been extracted.
                    If StopDefined Then
                        If clShared.CheckCloseAuto(TimeToStop, TimeToProcess, Watch) Then
                            StopProcess = True
                            My.Forms.frmDataRecovery.ProcessStoped = True
                            My.Forms.frmDataRecovery.SaveProgressExtract(True)
                            myCADStandard.myCAD_WriteInLog(myCADStandard.mcmyCAD.Traduction2("msg229", TimeToStop))
                            Exit For
                        End If
                    End If

                    System.Windows.Forms.Application.DoEvents()

                    'Ajout des colonnes de variables dans l'export excel
                    Dim lstVarColumn As List(Of String)
                    ' New card variable names are appended to glHeaders, so later files can
                    ' produce longer rows.
                    If clSettings.blExtractAllAuto Then
                        lstVarColumn = GetAllVarCardFile(fp.EpdmFile)

                        If lstVarColumn IsNot Nothing Then
                            For Each stVarName In lstVarColumn
                                If glHeaders.Contains(stVarName, StringComparer.OrdinalIgnoreCase) = False Then
                                    glHeaders.Add(stVarName)
                                End If
                            Next
                        End If
                    End If

                    ' A fresh list and cleared flags for each file keep one file's state out of
                    ' the next.
                    rglFilesHeadersAndVars = New List(Of HeaderAndValue)()
                    bFileExtractedOk = False
                    bAddFileNotFind = False

                    ' Checked after DoEvents, so a _StopProcess call handled during DoEvents ends
                    ' the loop before this file is read.
                    If StopProcess = True Then
                        myCADStandard.myCAD_WriteInLog("ProcessFolder: Cancel by user")
                        Exit For
                    End If

                    Try
                        riedmFile = fp.EpdmFile
                        configurations.Clear()

                        If Not riedmFile Is Nothing Then
                            ' The parent folder ID selects which folder's local path is returned;
                            ' that path then appears in rows, reports and the progress label.
                            stPathFile = riedmFile.GetLocalPath(fp.ParentFolder.ID)
                            RefreshProgress(stPathFile)
                            configurations.Clear()

                            'si le fichier est trouvé
                            'Recuperation des noms des configurations qui continent des variables de cartes
                            Try
                                Dim configs As New List(Of String)
                                ' The configuration names are read by walking the string list from
                                ' its head position until the position is null.
                                Dim conatinerConfig As EPDM.Interop.epdm.IEdmStrLst5 = riedmFile.GetConfigurations(Nothing)
                                Dim posConfig As EPDM.Interop.epdm.IEdmPos5 = conatinerConfig.GetHeadPosition
                                While Not posConfig.IsNull
                                    configs.Add(conatinerConfig.GetNext(posConfig))
                                End While

                                ' With the form's config option on, ProcessConfigName is
                                ' lowercased, commas become semicolons and the text is split, so
                                ' "default,alt" gives two patterns. Each pattern adds the first
                                ' configuration that CheckEgalityWithJoker matches. A pattern with
                                ' no match is reported and marks the file failed, while the
                                ' configurations that did match are still extracted.
                                If My.Forms.frmDataRecovery.swfrbConfig.Checked Then
                                    'get only config in config name list.
                                    Dim listToExract As List(Of String) = clSettings.ProcessConfigName.ToLower().Replace(",", ";").Split(";"c).ToList()

                                    For Each item In listToExract
                                        Dim res As String = configs.Find(Function(m) myCADStandard.mcStrings.CheckEgalityWithJoker(m.ToLower, item.ToLower, False))

                                        If res IsNot Nothing Then
                                            configurations.Add(res)
                                        Else
                                            bAddFileNotFind = True
                                            bFileExtractedOk = False
                                            ReportError.AddItem($"{stPathFile} ", myCADStandard.mcmyCAD.Traduction2("msg078"), myCADStandard.mcmyCAD.Traduction2("msg039") & myCADStandard.mcmyCAD.Traduction2("msg139") & item)
                                            myCADStandard.myCAD_WriteInLog($"{stPathFile} {myCADStandard.mcmyCAD.Traduction2("msg078")} {myCADStandard.mcmyCAD.Traduction2("msg039")}{myCADStandard.mcmyCAD.Traduction2("msg139")}{item}")
                                        End If
                                    Next
                                Else
                                    'Get all config that containe variable card.
                                    configurations.AddRange(configs)
                                End If

                                myCADStandard.myCAD_WriteInLog("ProcessFolder: FilePath=" & stPathFile)
                                sLastInfo = myCADStandard.mcmyCAD.Traduction2("msg007") + stPathFile
                            Catch ex As Exception
                                ' Listing the configurations failed, so the configuration list
                                ' stays empty: the file produces no rows and is counted as failed.
                                ReportError.AddItem($"{stPathFile} ", myCADStandard.mcmyCAD.Traduction2("msg078"), ex.Message)
                                myCADStandard.myCAD_WriteInLog($"{stPathFile} {ex.Message}")
                                bFileExtractedOk = False
                                bAddFileNotFind = True
                            End Try
                        Else
                            ' With no file object both flags stay False; GetEnumeratorVariable
                            ' below then throws, and its Catch takes over.
                            bFileExtractedOk = False
                            bAddFileNotFind = False
                        End If
                    Catch ex As Exception
                        myCADStandard.myCAD_WriteErrInLog(ex, Err)
                        myCADStandard.myCAD_WriteInLog($"{stPathFile}{myCADStandard.mcmyCAD.Traduction2("msgError")}{ex.Message}")
                        bFileExtractedOk = False
                        bAddFileNotFind = False
                    End Try

                    Dim FilesVar As EPDM.Interop.epdm.IEdmEnumeratorVariable8
                    Try
                        ' One variable enumerator is opened per file, shared across all its
                        ' configurations, and closed after the configuration loop.
                        FilesVar = riedmFile.GetEnumeratorVariable("")
                    Catch ex As Exception
                        ' The file counts only in si32TotalFile. Continue For skips the counter
                        ' update and the lstFilesExtracted entry, so a resumed run tries it again.
                        myCADStandard.myCAD_WriteErrInLog(ex, Err)
                        bFileExtractedOk = False
                        bAddFileNotFind = True
                        si32TotalFile += 1
                        Continue For
                    End Try

                    si32TotalFile += 1

                    ' One row per selected configuration. A file with no configurations and no
                    ' errors writes nothing and raises neither counter.
                    For Each stConfig As String In configurations
                        oForm.lblTraitement.Text = myCADStandard.mcmyCAD.Traduction2("msg071") & ItemCurrent.ToString & " / " & itemCount.ToString & " " & stPathFile & " - " & stConfig
                        oForm.lblTraitement.Refresh()
                        rglFilesHeadersAndVars.Clear()

                        For iColNb As Integer = 0 To (glHeaders.Count - 1)
                            ' The configuration column is left out of the row;
                            ' InsertToExcelFileNew inserts the configuration name at that
                            ' position.
                            If iColNb <> CInt(_ssIndexColumnConfigName) - 1 Then
                                'if column name is Config, dont make check on var cards
                                'Exemple : Si la colonne "configname" a comme index "1", alors le "if" ne sera pas executé pour l'index 0 (qui correspond à la 1er colonne dans Excel, soit la colonne "name")
                                Dim glFilesHeadersAndVars As HeaderAndValue
                                Dim value = Nothing
                                Dim oValue = Nothing

                                Try
                                    value = Nothing

                                    ' The name cell depends on TypeExtension: for a path ending in
                                    ' part.sldprt it is part, part.sldprt or the full local path.
                                    If clSettings.ColumnName.ToLower = glHeaders.Item(iColNb).Trim.ToLower Then
                                        Select Case clSettings.TypeExtension
                                            Case ExtensionType.eWithoutExt
                                                value = Path.GetFileNameWithoutExtension(stPathFile)
                                            Case ExtensionType.eWithExt
                                                value = Path.GetFileName(stPathFile)
                                            Case ExtensionType.eFullPath
                                                value = stPathFile
                                        End Select
                                    ElseIf glHeaders.Item(iColNb).Trim.ToLower <> clSettings.ColumnConfigName.ToLower Then
                                        ' A header that is not a vault variable leaves oVarType as
                                        ' Nothing. The inner Catch logs the resulting exception,
                                        ' and the cell ends up empty.
                                        Dim oVarType As EPDM.Interop.epdm.IEdmVariable5 = CType(oVault, EPDM.Interop.epdm.IEdmVariableMgr5).GetVariable(glHeaders(iColNb).Trim.ToLower())

                                        Try
                                            If oVarType.VariableType = EPDM.Interop.epdm.EdmVariableType.EdmVarType_Date Then
                                                ' Passing stConfig reads the value stored for that
                                                ' configuration, so each configuration can give
                                                ' different values in its row.
                                                If FilesVar.GetVar(glHeaders.Item(iColNb).Trim.ToLower, stConfig, oValue) = False Then
                                                    oValue = Nothing
                                                End If
                                            Else
                                                If FilesVar.GetVar(glHeaders.Item(iColNb).Trim.ToLower, stConfig, value) = False Then
                                                    value = Nothing
                                                End If
                                            End If
                                        Catch ex As Exception
                                            myCADStandard.myCAD_WriteErrInLog(ex, Err)
                                        End Try
                                    End If

                                    ' Same date rule as the folder loop, except that blanks here
                                    ' are "" rather than " ".
                                    Select Case True
                                        Case Not oValue Is Nothing
                                            If oValue.ToString <> "1/1/1900 12:00:00 AM" Then
                                                Dim varDate As Date
                                                varDate = CDate(oValue.ToString())
                                                glFilesHeadersAndVars = New HeaderAndValue(glHeaders.Item(iColNb), varDate.ToString("dd/MM/yyyy"), stConfig)
                                            Else
                                                glFilesHeadersAndVars = New HeaderAndValue(glHeaders.Item(iColNb), "", stConfig)
                                            End If
                                        Case Not value Is Nothing
                                            glFilesHeadersAndVars = New HeaderAndValue(glHeaders.Item(iColNb), value.ToString, stConfig)
                                        Case Else
                                            glFilesHeadersAndVars = New HeaderAndValue(glHeaders.Item(iColNb), "", stConfig)
                                    End Select

                                    rglFilesHeadersAndVars.Add(glFilesHeadersAndVars)
                                Catch ex As Exception
                                    value = Nothing
                                    glFilesHeadersAndVars = New HeaderAndValue(glHeaders.Item(iColNb), "", stConfig)
                                    rglFilesHeadersAndVars.Add(glFilesHeadersAndVars)
                                End Try 'exceptio not used since null value for empty cell
                            End If
                        Next

                        'ECRITURE VALEUR DANS EXCEL
                        If InsertToExcelFileNew(_ssSheetName, rglFilesHeadersAndVars, sPath, lstValue) = True Then
                            ' Once any pattern or configuration has failed, bAddFileNotFind stays
                            ' True, so later successes cannot mark the file as ok.
                            bFileExtractedOk = Not bAddFileNotFind
                            ReportOk.AddItem($"{stPathFile} - {stConfig}", myCADStandard.mcmyCAD.Traduction2("msg077"), myCADStandard.mcmyCAD.Traduction2("msg038"))
                        Else
                            ReportError.AddItem($"{stPathFile} - {stConfig}", myCADStandard.mcmyCAD.Traduction2("msg078"), myCADStandard.mcmyCAD.Traduction2("msg039") & sPath)
                            myCADStandard.myCAD_WriteInLog($"{stPathFile}{myCADStandard.mcmyCAD.Traduction2("msg013")}")
                            bFileExtractedOk = False
                            bAddFileNotFind = True
                        End If
                    Next

                    Try
                        ' Errors while closing the enumerator are ignored, so the counters and the
                        ' resume key below are still updated.
                        FilesVar.CloseFile(False)
                    Catch ex As Exception
                    End Try

                    'MAJ du compteur suivant si traitement ok ou pas
                    If bFileExtractedOk = True Then
                        si32SuccessFile += 1
                        ItemCurrent += 1
                    ElseIf bAddFileNotFind = True Then
                        si32FailFile += 1
                    End If
                    ' The key is recorded whether the file succeeded or failed, so a resumed run
                    ' skips it either way.
                    lstFilesExtracted.Add(fileAndParentID)

                End If
            Next
            myCADStandard.myCAD_WriteInLog("ProcessFolder: " & riedmFolder.LocalPath + " End")
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Microsoft.VisualBasic.Err)
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Joins a row's values into one line, each field preceded by "§", and appends it to lstValue.
    ''' In file mode the configuration name goes at the configuration column and later entries shift
    ''' by one: headers [name, configname, desc] with entries [n, d] give "§n§cfg§d". The name is
    ''' read from the first entry, since every entry of a row holds the same configuration. On error
    ''' the message goes to stCommentError and the method returns False; an empty list in file mode
    ''' throws on that first-entry read.
    ''' </summary>
    Private Function InsertToExcelFileNew(ByVal v_sExcelSheetName As String, ByRef r_gdHeardersValues As List(Of HeaderAndValue), ByRef stCommentError As String, ByRef lstValue As List(Of String)) As Boolean
        stCommentError = ""

        Try
            Dim ligneLive As String = ""
            Dim iCptConfig As Integer = 0

            'For n°colonne --> cas ou le fichier n'a pas de variables et donc qui contient 1 ligne
            For iColNb = 0 To r_gdHeardersValues.Count
                If clSettings.TypeExtraction = ExtractionType.eAllFiles Then
                    If iColNb = CInt(_ssIndexColumnConfigName) - 1 Then
                        ligneLive = ligneLive & "§" & r_gdHeardersValues(0).Config
                        iCptConfig += 1
                    Else
                        If iCptConfig = 0 Then
                            ligneLive = ligneLive & "§" & r_gdHeardersValues(iColNb).Value
                        Else
                            ligneLive = ligneLive & "§" & r_gdHeardersValues(iColNb - 1).Value
                        End If
                    End If
                ElseIf clSettings.TypeExtraction = ExtractionType.eFolders Then
                    If iColNb < r_gdHeardersValues.Count Then
                        ligneLive = ligneLive & "§" & r_gdHeardersValues(iColNb).Value
                    End If
                End If
            Next

            lstValue.Add(ligneLive)
            Return True
        Catch ex As Exception
            stCommentError = ex.Message
            myCADStandard.myCAD_WriteInLog("Error in InsertToExcelFileNew")
            myCADStandard.myCAD_WriteErrInLog(ex, Microsoft.VisualBasic.Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the card of the first folder holding the file, chosen by its extension without the dot
    ''' ("part.sldprt" gives "sldprt"), and returns the card's variable names in control order. A
    ''' name without an extension makes Substring(1) throw, and a missing card also returns Nothing,
    ''' so the caller adds no headers. Names may repeat; the caller removes duplicates. Other errors
    ''' are logged and rethrown.
    ''' </summary>
    Private Function GetAllVarCardFile(ByVal edmFile As EPDM.Interop.epdm.IEdmFile5) As List(Of String)
        Dim VarList As New List(Of String)

        Try
            Dim edmPos1 As EPDM.Interop.epdm.IEdmPos5
            Dim edmPos2 As EPDM.Interop.epdm.IEdmPos5 = Nothing
            Dim edmFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            Dim edmCard As EPDM.Interop.epdm.IEdmCard6 = Nothing

            edmPos1 = edmFile.GetFirstFolderPosition
            edmFolder = edmFile.GetNextFolder(edmPos1)

            Try
                edmCard = CType(edmFolder.GetCard(Path.GetExtension(edmFile.Name).Substring(1)), EPDM.Interop.epdm.IEdmCard6)
            Catch ex As Exception
                Return Nothing
            End Try

            edmPos2 = edmCard.GetFirstControlPosition

            While Not edmPos2.IsNull
                Dim edmControl As EPDM.Interop.epdm.IEdmCardControl5 = edmCard.GetNextControl(edmPos2)
                Select Case edmControl.ControlType
                    ' Only controls whose ControlType is one of these values supply a variable;
                    ' the others skip ahead. GetNextControl has already moved the position, so
                    ' Continue While cannot loop forever.
                    Case CType(4, EPDM.Interop.epdm.EdmCardControlType),
                        CType(7, EPDM.Interop.epdm.EdmCardControlType),
                        CType(8, EPDM.Interop.epdm.EdmCardControlType),
                        CType(9, EPDM.Interop.epdm.EdmCardControlType),
                        CType(10, EPDM.Interop.epdm.EdmCardControlType),
                        CType(14, EPDM.Interop.epdm.EdmCardControlType)
                    Case Else
                        Continue While
                End Select

                Dim VarId As Integer = edmControl.VariableID
                Dim edmVariable As EPDM.Interop.epdm.IEdmVariable5 = CType(oVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Variable, VarId), EPDM.Interop.epdm.IEdmVariable5)
                VarList.Add(edmVariable.Name)
            End While

            Return VarList
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Same control scan as GetAllVarCardFile, but on the card the folder returns for the name ".".
    ''' A Nothing folder returns Nothing.
    ''' </summary>
    Private Function GetAllVarCardFolder(ByVal edmFolder As EPDM.Interop.epdm.IEdmFolder5) As List(Of String)
        Dim VarList As New List(Of String)

        Try
            Dim edmPos2 As EPDM.Interop.epdm.IEdmPos5 = Nothing
            Dim edmCard As EPDM.Interop.epdm.IEdmCard6 = Nothing

            If Not edmFolder Is Nothing Then
                edmCard = CType(edmFolder.GetCard("."), EPDM.Interop.epdm.IEdmCard6)
            Else
                Return Nothing
            End If

            edmPos2 = edmCard.GetFirstControlPosition

            While Not edmPos2.IsNull
                Dim edmControl As EPDM.Interop.epdm.IEdmCardControl5 = edmCard.GetNextControl(edmPos2)
                Select Case edmControl.ControlType
                    Case CType(4, EPDM.Interop.epdm.EdmCardControlType),
                        CType(7, EPDM.Interop.epdm.EdmCardControlType),
                        CType(8, EPDM.Interop.epdm.EdmCardControlType),
                        CType(9, EPDM.Interop.epdm.EdmCardControlType),
                        CType(10, EPDM.Interop.epdm.EdmCardControlType),
                        CType(14, EPDM.Interop.epdm.EdmCardControlType)
                    Case Else
                        Continue While
                End Select

                Dim VarId As Integer = edmControl.VariableID
                Dim edmVariable As EPDM.Interop.epdm.IEdmVariable5 = CType(oVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Variable, VarId), EPDM.Interop.epdm.IEdmVariable5)
                VarList.Add(edmVariable.Name)
            End While

            Return VarList
        Catch ex As Exception
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Walks the folder depth-first, adding each file that passes isValidExtToExtract before
    ''' recursing into subfolders. All files from the whole subtree go into the one glFilesAndParent
    ''' list, each paired with the folder it was found in, and itemCount rises once for each
    ''' accepted file.
    ''' </summary>
    Private Sub RetrieveAllFiles(ByVal voAxFolder As AxFolder, ByRef glFilesAndParent As List(Of FileAndParent))
        Try
            Dim edmFolder2 As EPDM.Interop.epdm.IEdmFolder5 = CType(oVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, voAxFolder.cFolderID), EPDM.Interop.epdm.IEdmFolder5)

            'récupération de tous ses fichiers
            Dim oFilePos As EPDM.Interop.epdm.IEdmPos5 = edmFolder2.GetFirstFilePosition()
            While Not oFilePos.IsNull
                ' Window messages are handled for each file, so a large folder does not freeze the
                ' form.
                System.Windows.Forms.Application.DoEvents()
                Dim oFile As EPDM.Interop.epdm.IEdmFile6 = edmFolder2.GetNextFile(oFilePos)

                If isValidExtToExtract(oFile.Name) = True Then
                    'Ajout du fichier au folder
                    Dim fileAndParent As New FileAndParent(oFile, edmFolder2)
                    voAxFolder.cFilesID.Add(oFile.ID)
                    glFilesAndParent.Add(fileAndParent)

                    itemCount += 1
                End If
            End While

            'rappel de la fonction pour chacun de ses sous dossiers
            Dim sObjectPos As EPDM.Interop.epdm.IEdmPos5 = edmFolder2.GetFirstSubFolderPosition()
            While Not sObjectPos.IsNull
                Dim eddmFolder As EPDM.Interop.epdm.IEdmFolder5 = CType(edmFolder2.GetNextSubFolder(sObjectPos), EPDM.Interop.epdm.IEdmFolder5)
                ' Each subfolder is wrapped in a new AxFolder built from its ID and walked the
                ' same way.
                Dim subFolder As New AxFolder(DirectCast(eddmFolder, EPDM.Interop.epdm.IEdmFolder6).ID)
                RetrieveAllFiles(subFolder, glFilesAndParent)
            End While
        Catch ex As Exception
            ' The error is logged and not rethrown: the walk of this folder stops, items collected
            ' so far remain, and ExecuteExctractVars carries on.
            myCADStandard.myCAD_WriteInLog("Error in RetrieveAllFiles")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds every descendant of CurFolder, depth-first, each parent before its children, tagged
    ''' with its depth. iLevel is raised once on entry: with a root at 0, children get 1 and
    ''' grandchildren 2. Errors are logged and end only the current branch.
    ''' </summary>
    Public Sub RetrieveAllFolders(ByVal CurFolder As EPDM.Interop.epdm.IEdmFolder5, ByRef glFolders As List(Of FolderAndLevel), ByRef iLevel As Integer)
        Try
            Dim edmFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            Dim edmPos As EPDM.Interop.epdm.IEdmPos5
            edmPos = CurFolder.GetFirstSubFolderPosition

            iLevel += 1

            While Not edmPos.IsNull
                edmFolder = CurFolder.GetNextSubFolder(edmPos)
                glFolders.Add(New FolderAndLevel(edmFolder, iLevel))

                ' Each child gets its own copy of the level, so the increment inside the recursive
                ' call never changes the level given to the next sibling.
                Dim Level As Integer = iLevel
                RetrieveAllFolders(edmFolder, glFolders, Level)
            End While
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in RetrieveAllFolders")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#Region "RefreshProgress"
    ''' <summary>
    ''' Accepts every file unless blOnlyExt is set. In that case the extension without its dot
    ''' ("SLDPRT" for part.SLDPRT) must match an OnlyExtList entry through CheckEgalityWithJoker. A
    ''' name without an extension is compared as "". An error returns False, so the file is skipped.
    ''' </summary>
    Private Function isValidExtToExtract(ByVal sFile As String) As Boolean
        Try
            Dim oFileExt As String = System.IO.Path.GetExtension(sFile).Replace(".", "")

            If clSettings.blOnlyExt Then
                If clSettings.OnlyExtList.Exists(Function(m1 As String) myCADStandard.mcStrings.CheckEgalityWithJoker(oFileExt, m1, False)) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in 'isValidExtToExtract'")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updates the progress bar and the status label from ItemCurrent and itemCount. Two separate
    ''' Try blocks keep the label updating even when the bar update fails.
    ''' </summary>
    Public Sub RefreshProgress(Optional ByVal stInfoFile As String = "")
        Try
            If Not oForm.swfProgress.Visible Then
                oForm.lblTraitement.Visible = True
                oForm.swfProgress.Visible = True
            End If

            'Set totalItem in progress
            oForm.swfProgress.Tag = itemCount
            oForm.swfProgress.Maximum = itemCount

            ' Value is clamped to the maximum, because a ProgressBar throws when Value exceeds
            ' Maximum: ItemCurrent 12 with itemCount 10 shows 10.
            If ItemCurrent > itemCount Then
                oForm.swfProgress.Value = itemCount
            Else
                oForm.swfProgress.Value = ItemCurrent
            End If
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in RefreshProgress")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

        'Set buildin info
        Try
            ' The first call after setup switches the bar from marquee to blocks, so the position
            ' becomes visible.
            oForm.swfProgress.Refresh()

            If oForm.swfProgress.Style = ProgressBarStyle.Marquee Then
                oForm.swfProgress.Style = ProgressBarStyle.Blocks
            End If

            ' File mode shows "position / total path"; folder mode uses another message prefix and
            ' an arrow before the folder name.
            If clSettings.TypeExtraction = ExtractionType.eAllFiles Then
                oForm.lblTraitement.Text = myCADStandard.mcmyCAD.Traduction2("msg071") & ItemCurrent.ToString & " / " & itemCount.ToString & " " & stInfoFile
            Else
                oForm.lblTraitement.Text = myCADStandard.mcmyCAD.Traduction2("msg152") & ItemCurrent.ToString & " / " & itemCount.ToString & " -> " & stInfoFile
            End If

            System.Windows.Forms.Application.DoEvents()
            oForm.lblTraitement.Refresh()
        Catch ex As Exception
            myCADStandard.myCAD_WriteInLog("Error in RefreshProgress")
            myCADStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Only the file loop in ExtractFolderNew2 reads this flag. The folder loop ends only through
    ''' the time limit, the licence cap or an error.
    ''' </summary>
    Public Sub _StopProcess()
        StopProcess = True
    End Sub

    ''' <summary>
    ''' Stores the collaborators and run options; no extraction work starts here. The Excel
    ''' template, destination and sheet name can all be changed later by ExecuteExctractVars.
    ''' </summary>
    Public Sub New(ByVal _myCADstandard As myPDMStandard2013.Standard, ByVal _oform As Talsaro.EPDM.DataRecovery.frmDataRecovery, ByVal _oVault As EPDM.Interop.epdm.IEdmVault11, ByVal v_iedmfFolderToProcess As EPDM.Interop.epdm.IEdmFolder6, ByVal v_ssExcelTemplateFile As String, ByVal v_ssExcelDestFile As String, ByVal v_ssSheetName As String, ByVal _Watch As Stopwatch, Optional ByRef _lstFilesExtracted As List(Of String) = Nothing, Optional ByVal _StopDefined As Boolean = False, Optional ByVal _TimeToStop As String = "", Optional ByRef _blStopedAction As Boolean = False, Optional ByVal _TimeToProcess As DataRecoveryConfigData.enTimeProcess = 0)
        sLastInfo = ""
        myCADStandard = _myCADstandard
        oForm = _oform
        oVault = _oVault

        _ssSheetName = v_ssSheetName
        stExcelFile = v_ssExcelDestFile
        _ssExcelTemplateFile = v_ssExcelTemplateFile

        edmFolderToProcess = v_iedmfFolderToProcess
        StopDefined = _StopDefined
        TimeToStop = _TimeToStop
        ' The field refers to the caller's list object, so keys added during extraction are
        ' visible through the caller's reference. The ByRef Boolean, by contrast, is copied once
        ' into blStopedAction.
        lstFilesExtracted = _lstFilesExtracted
        blStopedAction = _blStopedAction
        TimeToProcess = _TimeToProcess
        Watch = _Watch
    End Sub
End Class
