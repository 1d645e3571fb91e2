' Runs the wizard's spreadsheet attribute import and export jobs and dispatches every work tab
' from one entry point. Work reads the selected tab index and calls the matching job method. The
' import path checks the form with CheckSettingImportAttToPDM, then builds a clImport with report
' groups and runs ExecuteFillcard. The export path checks with CheckSettingExportAttToExcel and
' runs a clExtract through ExecuteExctractVars. Form fields such as oVault, Watch, myPDMReport,
' oImport, oExtract and the settings objects carry state between these calls, and Work clears the
' job objects afterwards. When ProcessStoped is True, Work writes the report, starts a new
' DataRecovery.exe in auto mode and closes this form.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports EPDM.Interop.epdm
Imports System.Data.Sql
Imports System.Data.SqlClient

Namespace Talsaro.EPDM.DataRecovery
Partial Public Class frmDataRecovery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read after a job returns. When True, the normal progress save and end-of-run refresh are
    ''' skipped, and Work restarts the program instead of finishing in place.
    ''' </summary>
    Public Property ProcessStoped As Boolean

#Region "Import attribut manually"
    ''' <summary>
    ''' Check setting for import attribut
    ''' </summary>
    Private Function CheckSettingImportAttToPDM() As Boolean
        ' The checks run in a fixed order, and the first failure shows its message and returns
        ' False. The permission confirmation is asked before anything else, so answering No stops
        ' before the folder or file checks run.
        Dim ofolderStart As IEdmFolder6 = Nothing

        ' The root folder is looked up here so that a vault path that does not resolve (Nothing)
        ' can fail the second check.
        ofolderStart = DirectCast(oVault.GetFolderFromPath(swftxtRootFolderPath.Text), IEdmFolder6)
        If swfcbApplyPermissions.Checked AndAlso MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg163"), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Return False
        ElseIf ofolderStart Is Nothing Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg030"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf Not File.Exists(swftxtDataFile.Text) Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg031"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf Not AutoMode AndAlso swfcbxSheetName.SelectedItem Is Nothing Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg047"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf swfcbFileIdentifier.SelectedIndex <> 3 AndAlso swfcbColumnsName.Text = "" Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg088"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf swfcbApplyPermissions.Checked AndAlso swftbColumnPermission.Text = "" Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg162"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf swfcbTypeConfig.SelectedIndex = 1 AndAlso swfcbConfigurationName.Text = "" Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg089"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf swfcbUpdateRev.Checked AndAlso swfcbColumnRevName.Text = "" Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg110"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf swfcbFileIdentifier.Text = "" Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg198"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf swfcbFileIdentifier.SelectedIndex = 3 AndAlso swfcbVar.Text = "" Then
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg194"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Return True
        End If

    End Function


    ''' <summary>
    ''' Import attribut for PDM manually
    ''' </summary>
    Private Function ImportAttributByExcel() As Boolean
        Dim ofolderStart As IEdmFolder6 = Nothing
        Dim clt As clDeclare.clTemplates
        Dim oFileX As IEdmFolder5
        ' With no template options on the button's Tag, the import runs with no templates.
        Dim oSettingsM As New clDeclare.FilesTemplatesOptions

        ' The timer and start date are set before the auto-mode wait, so the measured run time
        ' includes that wait.
        ofolderStart = DirectCast(oVault.GetFolderFromPath(swftxtRootFolderPath.Text), IEdmFolder6)
        Watch = Stopwatch.StartNew
        dtStartDate = Date.Now
        ' In AutoMode this blocks until swfpbBusy is hidden, which lets an earlier job finish
        ' first. On each pass where the elapsed-minutes value differs from the previous pass,
        ' CheckCloseAuto gets TimeToStop, TimeProcess and the running stopwatch.
        If AutoMode Then
            'Automode and export in progress
            Dim TimeSee As Stopwatch = New Stopwatch
            Dim TimeGo As Double = 0

            TimeSee.Start()
            Do
                If TimeGo <> Val(TimeSee.Elapsed.TotalMinutes) Then
                    'Check if the process must be close
                    clShared.CheckCloseAuto(TimeToStop, TimeProcess, TimeSee)
                End If
                TimeGo = Val(TimeSee.Elapsed.TotalMinutes)
            Loop While swfpbBusy.Visible = True
            TimeSee.Stop()
        End If

        'check settings for import
        If CheckSettingImportAttToPDM() = False Then Return False

        Try
            ' Template options come from the settings button's Tag. When file creation is on, each
            ' template must exist either on disk or in the vault; GetFileFromPath returning
            ' Nothing means it is not in the vault. The first missing template aborts the import.
            If swfbSettingModel.Tag IsNot Nothing Then
                oSettingsM = DirectCast(swfbSettingModel.Tag, clDeclare.FilesTemplatesOptions)
                'check templates
                For Each clt In oSettingsM.lstModels
                    If swfcbCreateFiles.Checked = True AndAlso File.Exists(clt.sPath) = False AndAlso oVault.GetFileFromPath(clt.sPath, oFileX) Is Nothing Then
                        MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg109-1", clt.sPath), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                Next

            End If
            ' The import object is handed the progress lists and stop flag kept in
            ' oSettingsImport, along with the stop-time values, so a run can carry on from
            ' recorded state.
            oImport = New clImport(myCADstandard, Me, oVault, ofolderStart, swftxtDataFile.Text, oSettingsImport.SheetName, oSettingsM.lstModels, Watch, oSettingsImport.lstFilesUpdate, oSettingsImport.lstFilesRevision, oSettingsImport.lstFolders, StopDefined, TimeToStop, oSettingsImport.blStoppedProcess, TimeProcess)
            oImport.AutoMode = AutoMode
            oImport.clSettings = oSettingsImport


            myPDMReport = Nothing

            ' Any previous report is replaced. The three groups created next are handed to the
            ' import object, which files each processed item under ReportOk, ReportError or
            ' ReportNoFound.
            myPDMReport = New myPDMStandard2013.myPDMReport.MyReport("FARO2014", myCADstandard.mcmyCAD.Traduction2("msg055"), Nothing, "", myCADstandard.iLanguage)

            oImport.ReportOk = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg126"))
            oImport.ReportError = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg127"))
            oImport.ReportNoFound = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg125"))

            ' A configured SQL connection string must pass ConnexionSQLTest before the UI is
            ' locked; if it fails, the method returns False with the controls still enabled.
            If oImport.clSettings.ConnectionSQL <> String.Empty AndAlso ConnexionSQLTest(oImport.clSettings.ConnectionSQL) = False Then
                Return False
            End If

            ' The tabs and navigation are locked while the import runs. btnNext is turned back on
            ' only when ExecuteFillcard returns True and no exception occurs.
            swftbDataRecovery.Enabled = False
            btnOk.Enabled = False
            btnPrevious.Enabled = False
            btnNext.Enabled = False
            swfbSave.Visible = False

            swfProgress.Visible = True

            ' Import progress is saved only when the run was not stopped. A stopped run leaves
            ' that saving to the relaunch sequence in Work.
            If oImport.ExecuteFillcard = False Then Return False
            If ProcessStoped = False Then
                SaveProgressImport(False)
            End If
            swfProgress.Visible = False

            btnNext.Enabled = True
        Catch ex As Exception
            ' Any failure is logged, then shown with the full exception text, and reported to Work
            ' as False.
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msgError") + ControlChars.NewLine + ex.ToString, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Export attribut manually"
    ''' <summary>
    ''' get seetings for export mode
    ''' </summary>
    Private Function GetSettingsExtract() As clSettingsExtract
        ' Builds the export settings from the export tab. It returns Nothing when validation fails
        ' or an exception is raised, so callers must test for Nothing.
        Dim clSettingsE As New clSettingsExtract

        Try
            If CheckSettingExportAttToExcel() = False Then Return Nothing

            Dim oRootFolder2 As IEdmFolder6
            oRootFolder2 = DirectCast(oVault.GetFolderFromPath(swftxtExtractRootFolderPath.Text), IEdmFolder6)
            ' Only the single root folder is added, stored by its vault ID rather than its path.
            clSettingsE.AxFolders.Add(New clDeclare.AxFolder(oRootFolder2.ID))

            clSettingsE.TypeExecution = clDeclare.ExecutionType.eExctractVars
            'One output
            clSettingsE.TemplateExcelExtract = swftxtTemplateExcelExtract.Text
            clSettingsE.DestPathExcelExtract = swftxtDestExcelExtract.Text

            clSettingsE.blExtractAllAuto = swfcbExtractAllAuto.Checked

            ' Index 0 maps to no extension, 1 to with extension and 2 to full path; any other
            ' index leaves TypeExtension at its default.
            Select Case swfcbFileIdentifierExport.SelectedIndex
                Case 0
                    'without extension
                    clSettingsE.TypeExtension = clDeclare.ExtensionType.eWithoutExt
                Case 1
                    'with extension
                    clSettingsE.TypeExtension = clDeclare.ExtensionType.eWithExt
                Case 2
                    clSettingsE.TypeExtension = clDeclare.ExtensionType.eFullPath
            End Select

            'columns
            If swfrbTypeFiles.Checked = True Then
                clSettingsE.ColumnName = swftxtColunmExport.Text
                clSettingsE.TypeExtraction = clDeclare.ExtractionType.eFiles
            ElseIf swfrbTypeFolders.Checked = True Then
                clSettingsE.ColumnName = swftxtColunmExportFolder.Text
                clSettingsE.ColumnLevel = swftxtColumnLevel.Text
                clSettingsE.TypeExtraction = clDeclare.ExtractionType.eFolders
            End If

            clSettingsE.ColumnConfigName = swftxtColumnConfig.Text
            clSettingsE.ProcessConfigName = swftxtProcessConfigName.Text
            'View
            If swfrbConfig.Checked = True Then
                'one configuration
                clSettingsE.TypeConfig = clDeclare.ConfigurationType.eDefinedConfig
            ElseIf swfrbAllConfig.Checked = True Then
                clSettingsE.TypeConfig = clDeclare.ConfigurationType.eAllConfig
            End If

            'only extension
            clSettingsE.blOnlyExt = swfcbOnlyExtExtract.Checked
            If swftbOnlyExtExtract.Text <> String.Empty Then
                ' Commas and semicolons are both treated as separators, and entries are not
                ' trimmed. For example, "pdf, dxf;step" gives "pdf", " dxf" and "step". When the
                ' box is empty, OnlyExtList is left unchanged.
                clSettingsE.OnlyExtList = swftbOnlyExtExtract.Text.Replace(",", ";").Split(Chr(59)).ToList
            End If

            Return clSettingsE

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in 'GetSettingsExtract'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Check setting for export mode
    ''' </summary>
    Private Function CheckSettingExportAttToExcel() As Boolean
        ' As with the import check, the first failing rule shows a message and returns False. Any
        ' exception counts as a failure and is logged.
        Dim ofolderStart As IEdmFolder6 = Nothing
        Try
            ofolderStart = DirectCast(oVault.GetFolderFromPath(swftxtExtractRootFolderPath.Text), IEdmFolder6)

            'one export file
            If ofolderStart Is Nothing Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg035", swftxtExtractRootFolderPath.Text), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            ElseIf swfcbExtractAllAuto.Checked = False AndAlso Not File.Exists(swftxtTemplateExcelExtract.Text) Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg036"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            ElseIf swftxtDestExcelExtract.Text = "" Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg037"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' A destination with no extension gets ".xlsx" appended and written back to the
            ' textbox, so "out\report" becomes "out\report.xlsx". The read-only check below and
            ' the later export both use the amended name.
            If Path.GetExtension(swftxtDestExcelExtract.Text) = "" Then
                swftxtDestExcelExtract.Text = swftxtDestExcelExtract.Text & ".xlsx"
            End If

            If File.Exists(swftxtDestExcelExtract.Text) AndAlso New IO.FileInfo(swftxtDestExcelExtract.Text).IsReadOnly Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("Dependencies.msg68"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            ElseIf swfrbTypeFiles.Checked = True AndAlso (swftxtColunmExport.Text = "" OrElse swftxtColumnConfig.Text = "") Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg086"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            ElseIf swfrbTypeFolders.Checked = True AndAlso swftxtColunmExportFolder.Text = "" Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg159"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in 'CheckSettingExportAttToExcel'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Export attribut in manually mode
    ''' </summary>
    Private Function ExportAttributToExcel() As Boolean
        Dim ofolderStart As IEdmFolder6 = Nothing

        Try
            ' The timer starts before validation, so the measured time includes the checks.
            Watch = Stopwatch.StartNew

            'check settings for extract
            If CheckSettingExportAttToExcel() = False Then Return False

            ofolderStart = DirectCast(oVault.GetFolderFromPath(swftxtExtractRootFolderPath.Text), IEdmFolder6)
            ' The extractor receives the validated root folder, the template and destination
            ' paths, and the list of already-extracted files from oSettingsExtract, so a resumed
            ' run can take that list into account.
            oExtract = New clExtract(myCADstandard, Me, oVault, ofolderStart, swftxtTemplateExcelExtract.Text, swftxtDestExcelExtract.Text, "Original", Watch, oSettingsExtract.lstFilesExtracted, StopDefined, TimeToStop, oSettingsExtract.blStoppedProcess, TimeProcess)
            oExtract.AutoMode = AutoMode
            oExtract.clSettings = oSettingsExtract


            myPDMReport = Nothing
            myPDMReport = New myPDMStandard2013.myPDMReport.MyReport("FARO2014", myCADstandard.mcmyCAD.Traduction2("msg059"), Nothing, "", myCADstandard.iLanguage)
            'add group
            dtStartDate = Date.Now

            ' Report group titles depend on the extraction type. If it is neither files nor
            ' folders, ReportOk and ReportError are not assigned here.
            If oExtract.clSettings.TypeExtraction = clDeclare.ExtractionType.eFiles Then
                oExtract.ReportOk = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg060"))
                oExtract.ReportError = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg061"))
            ElseIf oExtract.clSettings.TypeExtraction = clDeclare.ExtractionType.eFolders Then
                oExtract.ReportOk = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg157"))
                oExtract.ReportError = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg158"))
            End If

            swftbDataRecovery.Enabled = False
            btnOk.Enabled = False
            btnPrevious.Enabled = False
            btnNext.Enabled = False
            swfbSave.Visible = False

            'store progress bar is in progress
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "ShowMessageUpdate", True)

            ' As with the import, extract progress is saved only when the run was not stopped.
            If oExtract.ExecuteExctractVars = False Then Return False
            If ProcessStoped = False Then
                SaveProgressExtract(False)
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msgError") + ControlChars.NewLine + ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return True
    End Function

#End Region

    ''' <summary>
    ''' A user-started run clears PathRapport first, so the report path is not carried over from an
    ''' earlier run.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        PathRapport = ""
        Work(True)
    End Sub

    Private Sub Work(StartByUser As Boolean)
        Try
            ' The password is captured before any job runs, so the relaunch below can forward it
            ' even if the form changes meanwhile.
            PassWordEPDM = swftxtPasswordEpdm.Text

            Dim Resultat As Boolean = True
            Dim CloseForm As Boolean = True

            lblTraitement.Visible = True
            swfProgress.Visible = True
            swfProgress.Tag = ""

            swfbCancel.Visible = True

            ' Cancel is usable only in auto or manual mode; otherwise it is shown but disabled.
            If AutoMode OrElse ManualMode Then
                swfbCancel.Enabled = True
            Else
                swfbCancel.Enabled = False
            End If

            ' Settings are saved only for a manual run that is not also automatic.
            If ManualMode AndAlso AutoMode = False Then
                SaveSettings(False)
            End If

            ' Tab indexes map to jobs as follows: 2 copy, 3 archive, 4 import, 5 export, 6
            ' dependency change. Any other index runs nothing and leaves Resultat True.
            Select Case swftbDataRecovery.SelectedIndex
                Case 2
                    'Copy files to EPDM
                    Resultat = CopyFileToEPDM()
                Case 3
                    'Archived Only
                    Resultat = ArchiveFolderEpdm()
                Case 4
                    'rename files and import the attribut
                    Resultat = ImportAttributByExcel()
                Case 5
                    'export attribut to EXCEL
                    Resultat = ExportAttributToExcel()
                Case 6
                    'change revison of files
                    swflInfo.Visible = True
                    ' The panel is scrolled to the top first so that the info label's new Y
                    ' position (450 or 550) is measured from a known origin.
                    Panel6.VerticalScroll.Value = 0

                    If swfrbSeachPDM.Checked = True Then
                        ' The PDM-search mode sets CloseForm to False, so the end-of-run form
                        ' refresh is skipped and the report branch below runs instead.
                        CloseForm = False
                        swflInfo.Location = New Point(swflInfo.Location.X, 450)
                        Panel6.ScrollControlIntoView(swflInfo)
                        Panel6.Refresh()
                        Resultat = ChangeDependenciesAuto(swfcbShowAnalyse.Checked)
                    Else
                        swflInfo.Location = New Point(swflInfo.Location.X, 550)
                        Panel6.ScrollControlIntoView(swflInfo)
                        Panel6.Refresh()
                        Resultat = ChangeDependenciesManually()
                    End If
                    swflInfo.Visible = False

            End Select

            ' Progress display is reset before the outcome is handled, so the next run starts from
            ' zero.
            lblTraitement.Text = ""
            swfProgress.Value = 0

            lblTraitement.Visible = False
            swfProgress.Visible = False

            ' The normal end-of-run refresh happens only for a finished, unstopped job. Otherwise
            ' a general report group is stamped with the current time, and the XML is saved for
            ' every tab except 6.
            If CloseForm AndAlso ProcessStoped = False Then
                RefreshFormEndExecution(Resultat, swftbDataRecovery.SelectedIndex)
            Else
                CreateGeneralGroupReport(swftbDataRecovery.SelectedIndex, Date.Now)
                If swftbDataRecovery.SelectedIndex <> 6 Then
                    myPDMReport.SaveXML()
                End If
            End If

            ' Job objects are released whether or not the run succeeded.
            oCopy = Nothing
            oArchiveAction = Nothing
            oExtract = Nothing
            oImport = Nothing


            If ProcessStoped Then
                ' The report folder is taken from the saved XML path, so the restarted instance
                ' writes to the same place.
                PathFolderXmlRapports = Path.GetDirectoryName(myPDMReport.stPathXmlFile)
                Dim Process As New Process
                Dim pathSource As String = Path.Combine(My.Application.Info.DirectoryPath, "DataRecovery.exe")
                Process.StartInfo.FileName = pathSource
                ' The restarted instance always gets SettingsMode and AutoMode set to True, so it
                ' resumes unattended from the saved settings. The password goes out encoded rather
                ' than as typed, on standard input rather than on the command line. Each
                ' "Name:=value" pair is wrapped in double quotes so a view name or path with spaces
                ' stays one argument.
                Process.StartInfo.Arguments = String.Format("""View:={0}"" ""Login:={1}"" ""SettingsMode:={2}"" ""SettingsID:={3}"" ""AutoMode:={4}"" ""Language:={5}"" ""ManualMode:={6}"" ""PathRapport:={7}"" ""PathFolderXmlRapports:={8}""", swfcbViewsEpdm.Text, swftxtLoginEpdm.Text, True, SettingsID, True, Language, ManualMode, PathRapport, PathFolderXmlRapports)
                ' Shell execution must be off for standard input to be redirected.
                Process.StartInfo.UseShellExecute = False
                Process.StartInfo.RedirectStandardInput = True
                Process.Start()
                ' The encoded password is written as one line. Standard input is then closed so
                ' the new process sees the end of input instead of waiting for more.
                Process.StandardInput.WriteLine(myCADstandard.mcStandard.EncodingText(PassWordEPDM, "OL"))
                Process.StandardInput.Close()

                ' This form closes only after the new instance has been started and given the
                ' password.
                Me.Close()
            End If


        Catch ex As Exception
            ' Errors here are logged only. No message is shown, and the form stays as the failed
            ' step left it.
            myCADstandard.myCAD_WriteInLog("error in 'Work'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try



    End Sub

End Class
End Namespace
