' Converts Office documents to PDF through COM automation, records each PDF produced in a list of
' serializable GeneratedFile entries, and builds the GenerateDoc publisher from a vault, a logging
' helper and a configuration string. The PowerPoint path exports a whole presentation in one call.
' The Excel path opens the workbook read-only, can wait, refresh links or run a macro, then
' exports according to the Excel multi-sheet option. Both converters read their export settings
' from the class-level TaskConfigMngDocPublication, which each constructor creates only when it is
' still Nothing, so a constructor must run before either converter. GeneratedFile keeps the output
' path and derives uppercase extension text from it.
Imports EPDM.Interop.epdm
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Namespace DocPublication
Partial Public Class GenerateDoc

    ''' <summary>
    ''' Returns True only after the export, the close and the Quit all succeed; any exception is
    ''' logged with its message and gives False.
    ''' </summary>
    Private Function PowerPointGeneratePDF(v_sSourceFullPath As String, v_sPdfFullPath As String) As Boolean
        myPDMStandard.myCAD_WriteInLog("-------------------------------------")
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg059-1"))
        ' Preset to False so that the Catch path, which does not Return, still yields False.
        PowerPointGeneratePDF = False
        Dim appPowerPoint As Microsoft.Office.Interop.PowerPoint.Application = Nothing
        Try
            appPowerPoint = New Microsoft.Office.Interop.PowerPoint.Application
            ' Opens the presentation read-only, not as untitled, and with a window.
            Dim presentation_ = appPowerPoint.Presentations.Open(v_sSourceFullPath, MsoTriState.msoTrue, MsoTriState.msoFalse, MsoTriState.msoTrue)
            ' PowerPoint_FormatStandard chooses print intent (True) or screen intent (False), and
            ' the whole slide range is exported. PowerPoint_IncludeDocProperties is passed twice:
            ' once for document properties and once for document structure tags. IRM settings are
            ' always kept.
            presentation_.ExportAsFixedFormat(v_sPdfFullPath, PowerPoint.PpFixedFormatType.ppFixedFormatTypePDF, If(TaskConfigMngDocPublication.Configuration.PowerPoint_FormatStandard, Microsoft.Office.Interop.PowerPoint.PpFixedFormatIntent.ppFixedFormatIntentPrint, Microsoft.Office.Interop.PowerPoint.PpFixedFormatIntent.ppFixedFormatIntentScreen), If(TaskConfigMngDocPublication.Configuration.PowerPoint_FrameSlides, MsoTriState.msoTrue, MsoTriState.msoFalse), PowerPoint.PpPrintHandoutOrder.ppPrintHandoutVerticalFirst, PowerPoint.PpPrintOutputType.ppPrintOutputSlides, If(TaskConfigMngDocPublication.Configuration.PowerPoint_PrintHiddenSlides, MsoTriState.msoTrue, MsoTriState.msoFalse), Nothing, PowerPoint.PpPrintRangeType.ppPrintAll, "", TaskConfigMngDocPublication.Configuration.PowerPoint_IncludeDocProperties, True, TaskConfigMngDocPublication.Configuration.PowerPoint_IncludeDocProperties, TaskConfigMngDocPublication.Configuration.PowerPoint_BitmapMissingFonts, TaskConfigMngDocPublication.Configuration.PowerPoint_UseISO19005_1, Reflection.Missing.Value)
            appPowerPoint.ActivePresentation.Close()
            appPowerPoint.Quit()
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg060"))
            Return True
        Catch ex As Exception
            PowerPointGeneratePDF = False
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg061") & ex.Message)
            ' Quit sits in its own swallowed Try so that a cleanup failure cannot replace the
            ' error already logged.
            If appPowerPoint IsNot Nothing Then
                Try
                    appPowerPoint.Quit()
                Catch exQuit As Exception
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Appends one GeneratedFile per PDF written to lstGeneratedFile, and puts
    ''' stSeparator_MultiSheet between the base name and the sheet name in per-sheet mode. Returns
    ''' True when one of the three export modes completes. It returns False if the workbook fails to
    ''' open, on any exception, or when the option value is not 0, 1 or 2, because blCreationOk then
    ''' keeps its default False.
    ''' </summary>
    Private Function ExcelGeneratePDF(v_sSourceFullPath As String, v_sPdfFullPath As String, ByRef lstGeneratedFile As List(Of GeneratedFile), stSeparator_MultiSheet As String, Optional blVisibleExcel As Boolean = False) As Boolean
        myPDMStandard.myCAD_WriteInLog("-------------------------------------")
        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg062"))
        Dim appExcel As Microsoft.Office.Interop.Excel.Application
        Dim blCreationOk As Boolean

        Dim blClosedFirst As Boolean


        Dim xlProcess As Process = Nothing
        Try

            ' The list of Excel process Ids is taken before and after the instance is created, so
            ' the new process can be found and killed in Finally. Example: before {100, 200},
            ' after {100, 200, 300} gives xlProcess = 300. If no new Id appears, xlProcess stays
            ' Nothing and no kill happens.
            Dim AllPreviouslyRunningXLProcesses() = Process.GetProcessesByName("Excel")
            appExcel = New Microsoft.Office.Interop.Excel.Application()
            Dim AllRunningXLProcesses() = Process.GetProcessesByName("Excel")

            For Each currentProcess As Process In AllRunningXLProcesses
                Dim foundInStartupCollection As Boolean = False
                For Each previouslyRunningProcess As Process In AllPreviouslyRunningXLProcesses
                    If currentProcess.Id = previouslyRunningProcess.Id Then
                        foundInStartupCollection = True
                        Exit For
                    End If
                Next

                ' We found an Excel app that wasn't in the startup collection.
                ' This is the one we created. 
                If Not foundInStartupCollection Then
                    xlProcess = currentProcess
                    Exit For
                End If
            Next

            appExcel.Visible = blVisibleExcel
            ' These two flags are set in a swallowed Try so that a refusal to change them does not
            ' stop the conversion.
            If blVisibleExcel = False Then
                Try
                    appExcel.ScreenUpdating = False
                    appExcel.Interactive = False
                Catch ex As Exception

                End Try

            End If


            ' Suppresses Excel dialogs so that an unattended run is not blocked waiting for input.
            appExcel.DisplayAlerts = False
            Dim MultipleSheet As GenerateDoc.GeneratedFile
            Try
                ' If opening fails, the function returns False right away, but Finally still
                ' restores the flags, quits and kills the process.
                appExcel.Workbooks.Open(v_sSourceFullPath, ReadOnly:=True)
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg061-1") & v_sSourceFullPath)
                myPDMStandard.myCAD_WriteInLog(ex.Message)
                Return False
            End Try

            ' Waits Excel_Tempo seconds after opening, as the "s" in the log line shows, before
            ' any refresh, macro or export.
            If TaskConfigMngDocPublication.Configuration.Excel_UseTempo Then
                myPDMStandard.myCAD_WriteInLog("Tempo " & TaskConfigMngDocPublication.Configuration.Excel_Tempo & "s")
                Call myPDMStandard.mcStandard.Wait(TaskConfigMngDocPublication.Configuration.Excel_Tempo)
            End If

            ' Only sets UpdateRemoteReferences on the active workbook when UpdateDataExcel is
            ' enabled.
            If TaskConfigMngDocPublication.Configuration.UpdateDataExcel Then
                appExcel.ActiveWorkbook.UpdateRemoteReferences = True
            End If
            If TaskConfigMngDocPublication.Configuration.RunMacroExcel Then
                ' Runs the macro named in the configuration. If it fails, the outer Catch logs the
                ' error and returns False.
                appExcel.Run(TaskConfigMngDocPublication.Configuration.RunMacroExcelName)
            End If
            ' The multi-sheet option for Excel selects one of three export shapes below: 0 is the
            ' active sheet only, 1 is one PDF per sheet, and 2 is the visible sheets in one PDF.
            Dim intNbrMultiSheet As Integer = TaskConfigMngDocPublication.Configuration.GetOptionMultiSheets(eTaskGenerateMethode.Excel)
            Select Case intNbrMultiSheet
                Case 0 ' active sheet in one file
                    ' Exports only the active sheet, to the exact requested path. The configured
                    ' Excel_IgnoreZonePrint decides whether print areas are ignored.
                    appExcel.ActiveWorkbook.ActiveSheet.ExportAsFixedFormat(
                        Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF,
                        v_sPdfFullPath, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityStandard,
                        IncludeDocProperties:=True, IgnorePrintAreas:=TaskConfigMngDocPublication.Configuration.Excel_IgnoreZonePrint)

                    MultipleSheet = New GeneratedFile(v_sPdfFullPath)
                    lstGeneratedFile.Add(MultipleSheet)
                    blCreationOk = True
                Case 1 ' one file per sheet
                    Dim stMultiplePdfFilPath As String
                    Dim stGeneratedNameFiles(0) As String
                    Dim NbrMultiSheet As Integer = appExcel.ActiveWorkbook.Sheets.Count
                    For i = 1 To NbrMultiSheet
                        Dim sheet As Object = appExcel.ActiveWorkbook.Sheets(i)
                        ' Only sheets whose Visible value equals xlSheetHidden are logged and
                        ' skipped. Any other visibility value is exported.
                        If sheet.Visible <> Excel.XlSheetVisibility.xlSheetHidden Then
                            ' Builds the name from the requested PDF name and the sheet name.
                            ' Example: ...\out\Report.pdf with separator "_" and sheet "Data"
                            ' gives ...\out\Report_Data.pdf. Two sheets with the same resulting
                            ' name would write to the same file.
                            stMultiplePdfFilPath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(v_sPdfFullPath), System.IO.Path.GetFileNameWithoutExtension(v_sPdfFullPath) & stSeparator_MultiSheet & sheet.Name & ".pdf")
                            sheet.ExportAsFixedFormat(Type:=Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF,
                                Filename:=stMultiplePdfFilPath, Quality:=Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityStandard,
                                IncludeDocProperties:=True, IgnorePrintAreas:=TaskConfigMngDocPublication.Configuration.Excel_IgnoreZonePrint)

                            MultipleSheet = New GeneratedFile(stMultiplePdfFilPath)
                            ' SuffixeName keeps the separator plus the sheet name so that later
                            ' naming can tell the sheet files apart.
                            MultipleSheet.SuffixeName = stSeparator_MultiSheet & sheet.Name
                            lstGeneratedFile.Add(MultipleSheet)
                        Else
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg121") & sheet.Name)
                        End If
                    Next
                    blCreationOk = True
                Case 2 ' multi sheets in one pdf
                    Dim NbrMultiSheet As Integer = appExcel.ActiveWorkbook.Sheets.Count
                    Dim soTmpNameWorksheets As New List(Of String)

                    For i = 1 To NbrMultiSheet
                        Dim sheet As Object = appExcel.ActiveWorkbook.Sheets(i)
                        ' Collects the names of the visible sheets. Hidden ones are logged in the
                        ' same way as in per-sheet mode.
                        If sheet.Visible <> Excel.XlSheetVisibility.xlSheetHidden Then
                            soTmpNameWorksheets.Add(sheet.Name)
                        Else
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg121") & sheet.Name)

                        End If
                    Next
                    ' Selects all collected sheets together by name before the workbook-level
                    ' export writes them into the single requested file.
                    appExcel.ActiveWorkbook.Sheets(soTmpNameWorksheets.ToArray).Select()
                    appExcel.ActiveWorkbook.ExportAsFixedFormat(Type:=Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF,
                       Filename:=v_sPdfFullPath, Quality:=Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityStandard,
                       IncludeDocProperties:=True, IgnorePrintAreas:=TaskConfigMngDocPublication.Configuration.Excel_IgnoreZonePrint)

                    MultipleSheet = New GeneratedFile(v_sPdfFullPath)
                    lstGeneratedFile.Add(MultipleSheet)
                    blCreationOk = True


            End Select

            ' Closes every open workbook while alerts are still off, so no save prompt appears on
            ' the read-only workbook.
            appExcel.DisplayAlerts = False
            appExcel.Workbooks.Close()
            Return blCreationOk
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg061") & ex.Message)
            Return False
        Finally
            ' Runs on every exit path: it restores the interactive flags and quits Excel, and any
            ' error is swallowed so that the function's return value is unchanged.
            Try
                If Not appExcel Is Nothing Then
                    appExcel.ScreenUpdating = True
                    appExcel.Interactive = True
                    appExcel.DisplayAlerts = True
                    If blClosedFirst = False Then
                        appExcel.Quit()
                    End If

                End If
            Catch ex As Exception

            End Try
            Try
                ' Ends the process identified at start-up even if Quit did not end it, so a
                ' background Excel does not stay running after the call.
                If Not xlProcess Is Nothing Then
                    Try
                        xlProcess.Kill()
                    Catch ex As Exception
                    End Try
                End If
                appExcel = Nothing
            Catch ex As Exception
            End Try
            ' The closing log lines are written on success and on failure alike.
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg060"))
            myPDMStandard.myCAD_WriteInLog("---------------------------------------------")
        End Try

    End Function

    ''' <summary>
    ''' A serializable record of one generated file: its path plus naming hints (layer,
    ''' configuration, suffix, extension flags) that callers set after creation.
    ''' </summary>
    <Serializable>
    Public Class GeneratedFile
        ''' <summary>
        ''' Backing field for TempPdfPath. Both extension properties derive their result from it.
        ''' </summary>
        Dim _stmpFinalPdfPath As String
        Dim _LayerName As String
        Dim _ConfigName As String
        Dim _SuffixeName As String
        Dim _AddConfigName As Boolean
        Dim _AddExtensionProe As Boolean
        Dim _ExtensionSpecific As String

        Public Property LayerName As String
            Get
                Return _LayerName
            End Get
            Set(value As String)
                _LayerName = value
            End Set
        End Property
        Public Property ConfigName As String
            Get
                Return _ConfigName
            End Get
            Set(value As String)
                _ConfigName = value
            End Set
        End Property
        Public Property SuffixeName As String
            Get
                Return _SuffixeName
            End Get
            Set(value As String)
                _SuffixeName = value
            End Set
        End Property
        Public Property AddConfigName As Boolean
            Get
                Return _AddConfigName
            End Get
            Set(value As Boolean)
                _AddConfigName = value
            End Set
        End Property
        Public Property AddExtensionProe As Boolean
            Get
                Return _AddExtensionProe
            End Get
            Set(value As Boolean)
                _AddExtensionProe = value
            End Set
        End Property
        Public Property ExtensionSpecific As String
            Get
                Return _ExtensionSpecific
            End Get
            Set(value As String)
                _ExtensionSpecific = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the file extension in uppercase without its dot. When that extension is "1", it
        ''' uses the extension before it instead. Examples: "Report.pdf" gives "PDF"; "part.prt.1"
        ''' gives "PRT".
        ''' </summary>
        Public ReadOnly Property extension As String
            Get
                ' TempPdfPath must be set before this is read; with a null path, GetExtension
                ' returns Nothing and Trim fails.
                Dim stTmpExtension As String = IO.Path.GetExtension(_stmpFinalPdfPath).Trim("."c).ToUpper
                If (stTmpExtension = "1") Then stTmpExtension = IO.Path.GetExtension(IO.Path.GetFileNameWithoutExtension(_stmpFinalPdfPath)).Trim("."c).ToUpper
                Return stTmpExtension
            End Get
        End Property

        ''' <summary>
        ''' Starts from the same value as extension, then adjusts it with ExtensionSpecific.
        ''' Example: STEP with ExtensionSpecific "214" gives "STEP214". STL with ExtensionSpecific
        ''' "ASCII" gives "ASCII.STL". With no ExtensionSpecific, both stay unchanged.
        ''' </summary>
        Public ReadOnly Property ExtensionAdvanced As String
            Get
                Dim stTmpExtension As String = IO.Path.GetExtension(_stmpFinalPdfPath).Trim("."c).ToUpper
                If (stTmpExtension = "1") Then stTmpExtension = IO.Path.GetExtension(IO.Path.GetFileNameWithoutExtension(_stmpFinalPdfPath)).Trim("."c).ToUpper
                ' The comparison is done in lowercase because the value was uppercased above, so
                ' any letter case of the extension matches.
                If stTmpExtension.ToLower = "step" Then stTmpExtension &= ExtensionSpecific
                If String.IsNullOrEmpty(ExtensionSpecific) = False AndAlso stTmpExtension.ToLower = "stl" Then stTmpExtension = ExtensionSpecific & "." & stTmpExtension

                Return stTmpExtension
            End Get
        End Property

        ''' <summary>
        ''' Stores the output path that both extension properties read.
        ''' </summary>
        Public Sub New(ByVal v_stmpFinalPdfPath As String)
            _stmpFinalPdfPath = v_stmpFinalPdfPath
        End Sub
        ''' <summary>
        ''' Leaves the path unset; TempPdfPath must be assigned before either extension property is
        ''' read.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Property TempPdfPath As String
            Get
                Return _stmpFinalPdfPath
            End Get
            Set(value As String)
                _stmpFinalPdfPath = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Class-level dictionaries keyed by string, created with each instance and empty until filled.
    ''' </summary>
    Dim _ModelWordFile As New Dictionary(Of String, EPDM.Interop.epdm.IEdmFile10)
    Dim _ModelWordFolder As New Dictionary(Of String, EPDM.Interop.epdm.IEdmFolder5)
    Partial Public Class FileAndParent


    End Class
    Dim odic As New Dictionary(Of String, EPDM.Interop.epdm.IEdmFile5)
    ''' <summary>
    ''' Used when a vault command is available: it takes the parent window handle from the command
    ''' and copies the report and tools paths. It loads the publication configuration from
    ''' stLoadConfig only if none exists yet, then normalises it. Errors are logged and not
    ''' rethrown, so the instance can be left partly initialised.
    ''' </summary>
    Public Sub New(v_riedmOnCmdVault As EPDM.Interop.epdm.IEdmVault11, v_redmCmd As EPDM.Interop.epdm.EdmCmd, _myPDMStandard As myPDMStandard2013.Standard, stLoadConfig As String, _stPathReport As String, _OptionG As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), _stPathtoolsFiles As String)
        Try
            rtcmTaskConfigMngGeneral = _OptionG
            _riedmOnCmdVault = v_riedmOnCmdVault
            intParentWnd = v_redmCmd.mlParentWnd
            myPDMStandard = _myPDMStandard
            stPathReport = _stPathReport
            stPathInstalledFiles = _stPathtoolsFiles
            myPDMSW = New myPDMSWManager.myPDMSolidWorks.SolidWorks("FARO2014", myPDMStandard.oLogFile, "")
            myCADSolidWorksResponding = New myPDMSWManager.myPDMSolidWorks.SolidWorksResponding("FARO2014")
            If TaskConfigMngDocPublication Is Nothing Then
                sOptionsDocP = stLoadConfig
                TaskConfigMngDocPublication = New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
                TaskConfigMngDocPublication.LoadConfigurationFromConfigString(stLoadConfig)
            End If

            ' A PDF_MultipleSheets value of -1 is replaced by one derived from the SeparateSheet
            ' flag. Example: SeparateSheet True gives MultipleFile, and False gives OneFile.
            If TaskConfigMngDocPublication.Configuration.PDF_MultipleSheets = -1 Then
                If TaskConfigMngDocPublication.Configuration.SeparateSheet Then
                    TaskConfigMngDocPublication.Configuration.PDF_MultipleSheets = eTaskGenerateMultiSheetMethodePDF.GeneratePDF_MultiSheet_MultipleFile
                Else
                    TaskConfigMngDocPublication.Configuration.PDF_MultipleSheets = eTaskGenerateMultiSheetMethodePDF.GeneratePDF_MultiSheet_OneFile
                End If
            End If
            ' Runs after the derivation above, so the conversion sees the resolved
            ' PDF_MultipleSheets value.
            TaskConfigMngDocPublication.Configuration.ConvertOldOptionsFormat()

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in New")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err())
        End Try
    End Sub
    ''' <summary>
    ''' Used without a command: there is no report path and the parent window is 0. It creates empty
    ''' general options when _OptionG is Nothing. The configuration comes from stLoadConfig when one
    ''' is given (ClassSettings False); otherwise defaults are built in code (ClassSettings True).
    ''' </summary>
    Public Sub New(v_riedmOnCmdVault As EPDM.Interop.epdm.IEdmVault11, _myPDMStandard As myPDMStandard2013.Standard, _OptionG As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), Optional stLoadConfig As String = Nothing)
        Try
            If _OptionG Is Nothing Then
                rtcmTaskConfigMngGeneral = New myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
            Else
                rtcmTaskConfigMngGeneral = _OptionG
            End If
            _riedmOnCmdVault = v_riedmOnCmdVault
            myPDMStandard = _myPDMStandard
            stPathReport = ""
            intParentWnd = 0
            myPDMSW = New myPDMSWManager.myPDMSolidWorks.SolidWorks("FARO2014", myPDMStandard.oLogFile, "")
            myCADSolidWorksResponding = New myPDMSWManager.myPDMSolidWorks.SolidWorksResponding("FARO2014")
            If TaskConfigMngDocPublication Is Nothing Then
                If String.IsNullOrEmpty(stLoadConfig) = False Then
                    sOptionsDocP = stLoadConfig
                    TaskConfigMngDocPublication = New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
                    TaskConfigMngDocPublication.LoadConfigurationFromConfigString(stLoadConfig)
                    ClassSettings = False
                Else
                    ' The built-in defaults enable all three generation kinds, keep sheets in one
                    ' file, clear the PDF name and secondary directory, and set the Excel
                    ' multi-sheet option to 0.
                    TaskConfigMngDocPublication = New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
                    TaskConfigMngDocPublication.Configuration.blGenerateSW = True
                    TaskConfigMngDocPublication.Configuration.blGenerateOffice = True
                    TaskConfigMngDocPublication.Configuration.blGenerateDrafsight = True
                    TaskConfigMngDocPublication.Configuration.AddPastToReference = False
                    TaskConfigMngDocPublication.Configuration.SecondaryPDFDirectory = ""
                    TaskConfigMngDocPublication.Configuration.PDFFileName = ""
                    TaskConfigMngDocPublication.Configuration.SeparateSheet = False
                    TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks = New DocPublicationTaskConfigData.SettingsSW()
                    TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks.eDrawing_AllConfigurations = True
                    TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks.General_ZoomAll = True
                    TaskConfigMngDocPublication.Configuration.oOptionsSolidWorks.PDF_CreatePDF3D = True
                    TaskConfigMngDocPublication.Configuration.PDF_MultipleSheets_Excel = 0
                    ClassSettings = True
                End If
            End If


        Catch ex As Exception
            ' Logs the failure and the error details; the exception is not rethrown to the caller.
            myPDMStandard.myCAD_WriteInLog("Error in New")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err())
        End Try
    End Sub
End Class
End Namespace
