' Reads the copy, check-in and import options from the form's controls, validates them, and runs
' the copy and check-in jobs against the open vault. GetSettingsCopy builds a clSettingsCopy.
' CopyFileToEPDM then expects oSettingsCopy to be set: it builds the folder list, opens a new
' report and passes both to clCopy.ExecuteCopy. ArchiveFolderEpdm does the same for check-in
' through ServiceCheckIn. Each SaveProgress routine serializes its settings object into the
' vault's "DataRecovery" dictionary under SettingsID, keeping its progress lists when stopped and
' clearing them otherwise. GetSettingsImport gathers import options and may build a connection
' string, which ConnexionSQLTest can open as a check.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.ucCheckinOptions
Imports myPDMStandard2013.DataRecovery
Imports System.IO

Namespace Talsaro.EPDM.DataRecovery
Partial Public Class frmDataRecovery
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns Nothing after showing a message on any validation failure, or after logging on an
    ''' unexpected exception, so callers must treat Nothing as "do not run".
    ''' </summary>
    Private Function GetSettingsCopy() As clSettingsCopy
        Dim oSettings As New clSettingsCopy

        Try
            ' Starts empty; CopyFileToEPDM later adds each entry of this list to the filter report
            ' group, so it must not be left as Nothing.
            oSettings.lstFolderOrFileNotFound = New List(Of String)

            oSettings.PathToCopy = swftxtFolderEPDM.Text
            oSettings.cbExclureExt = swfcbExclureExt.Checked
            oSettings.cbCopyOnlyExt = swfcbCopieOnlyExt.Checked

            If swftbExclureExt.Text <> String.Empty Then
                ' Commas and semicolons both separate entries, so "dwg,pdf;txt" gives three items;
                ' entries are not trimmed, so "dwg, pdf" yields " pdf" with a leading space. An
                ' empty box leaves the list as clSettingsCopy initialises it.
                oSettings.lstExclureExt = swftbExclureExt.Text.Replace(",", ";").Split(";").ToList
            End If

            If swftbCopieOnlyExt.Text <> String.Empty Then
                oSettings.lstCopyOnlyExt = swftbCopieOnlyExt.Text.Replace(",", ";").Split(";").ToList
            End If

            oSettings.ReplaceCopy = swfcbReplaceCopy.Checked

            'NameFiles-------------
            oSettings.cbNameFile = swfcbNamesFiles.Checked
            ' Same comma/semicolon splitting as the extension lists.
            If swftbNamesFiles.Text <> String.Empty Then
                oSettings.lstNamesFiles = swftbNamesFiles.Text.Replace(",", ";").Split(";").ToList
            End If
            oSettings.cbDateCreation = swfcbDateCreation.Checked
            oSettings.CreationDateBegin = swfdtpCreationDateBegin.Value
            oSettings.CreationDateEnd = swfdtpCreationDateEnd.Value
            oSettings.cbDateModify = swfcbDateModify.Checked
            oSettings.ModifyDateBegin = swfdtpModifyDateBegin.Value
            oSettings.ModifyDateEnd = swfdtpModifyDateEnd.Value


            'Folder EPDM-------------
            oSettings.stxtFolderEPDM = swftxtFolderEPDM.Text

            oSettings.cbNotCreateFolderIfEmpty = swfcbNotCreateFolderIfEmpty.Checked

            ' Several fields are already filled at this point, but the partial object is dropped
            ' because Nothing is returned.
            If swftxtFolderEPDM.Text = "" Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg048-1"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End If

            ' GetFolderFromPath gives Nothing when the typed path is not a folder of this vault.
            If oVault.GetFolderFromPath(swftxtFolderEPDM.Text) Is Nothing Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg048") & "'" & swftxtFolderEPDM.Text & "'", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End If

            oSettings.blRecurcive = swfcbCopieRecurcive.Checked

            oSettings.blAddFolderInPDM = swfcbCreateFolderPDM.Checked


            ' A start path is required only in text-file mode with folder creation; in explorer
            ' mode an empty box passes and becomes "\" below.
            If swfrbCopyTxtFile.Checked AndAlso swfcbCreateFolderPDM.Checked AndAlso String.IsNullOrEmpty(swftbPathStart.Text) Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg048-2"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End If


            ' Writes the trailing backslash back into the text box, so the form shows the
            ' normalised value; an empty box becomes "\".
            If swftbPathStart.Text.EndsWith("\") = False Then
                swftbPathStart.Text += "\"
            End If

            oSettings.FolderStartToCopyInPDM = swftbPathStart.Text
            oSettings.sFilePathToCopy = swftbFilePathToCopy.Text

            ' Any state other than the explorer radio button is treated as file mode.
            If swfrbCopyExplorer.Checked Then
                oSettings.TypeCopy = clDeclare.CopyType.eExplorer
            Else
                oSettings.TypeCopy = clDeclare.CopyType.eFile
            End If

            Dim oCopy As New clCopy

            If swfrbCopyExplorer.Checked Then

                'Bulid list
                Try

                    ' Fills oSettings.lstFoldersToCopy from the tree's first root node; an empty
                    ' tree makes Nodes(0) throw, which the inner handler turns into a warning and
                    ' a Nothing result.
                    oCopy.GetFoldersToCopy(oVault, tvWindows.Nodes(0), oSettings.lstFoldersToCopy, False, swftxtFolderEPDM.Text)

                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message, "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return Nothing
                End Try

                If oSettings.lstFoldersToCopy.Count = 0 Then
                    MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg213"), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return Nothing

                End If
            Else

                ' In file mode the list file only has to exist here; its contents are parsed later
                ' in CopyFileToEPDM.
                If oSettings.sFilePathToCopy = "" OrElse File.Exists(oSettings.sFilePathToCopy) = False Then
                    MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg214"), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return Nothing
                End If
            End If

            ' Case-insensitive containment test against the vault's local root: with root
            ' "C:\Vault", "c:\vault\Projects" passes and "D:\Other" fails.
            If oSettings.PathToCopy.ToLower.Contains(oVault.RootFolder.LocalPath.ToLower) = False Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg215"), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing

            End If
        Catch ex As Exception
            ' Unexpected errors are logged, not shown, and end in the same Nothing result as a
            ' validation failure.
            myCADstandard.myCAD_WriteInLog("Error in 'GetSettingsCopy'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)

            Return Nothing
        End Try

        Return oSettings

    End Function

    ''' <summary>
    ''' True means ExecuteCopy returned, whatever it reported per file; False comes from a failed
    ''' check, a declined prompt or a caught exception, and each early exit after the copier is
    ''' created resets oCopy to Nothing.
    ''' </summary>
    Private Function CopyFileToEPDM() As Boolean

        Dim lstFolderToCopy As New List(Of clDeclare.FolderEPDM)

        Try


            ' The same Stopwatch is handed to clCopy, so elapsed time is measured from this point.
            Watch = Stopwatch.StartNew()

            ' These checks use the current control values, independent of what oSettingsCopy
            ' already holds.
            If swfrbCopyTxtFile.Checked AndAlso swftbFilePathToCopy.Text = "" Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg203"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If swftxtFolderEPDM.Text = "" Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg048-1"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False

            End If

            ' oSettingsCopy is set outside this method; without it no copier is built.
            If oSettingsCopy Is Nothing Then Return False
            ' The copier takes the copied-files list, the stop options and the timing values from
            ' the form's state.
            oCopy = New clCopy(myCADstandard, Me, oVault, Watch, oSettingsCopy.lstFilesCopied, StopDefined, TimeToStop, TimeProcess)
            oCopy.AutoMode = Me.AutoMode

            oCopy.clSettings = oSettingsCopy
            oCopy.itemCount = 0

            If oVault.GetFolderFromPath(swftxtFolderEPDM.Text) Is Nothing Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg048") & "'" & swftxtFolderEPDM.Text & "'", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                oCopy = Nothing
                Return False
            End If

            ' In AutoMode the explorer branch keeps the lstFoldersToCopy already in the settings
            ' instead of rebuilding it from the tree; file mode always re-reads the list file.
            Select Case oCopy.clSettings.TypeCopy
                Case clDeclare.CopyType.eExplorer
                    If Not AutoMode Then
                        If oCopy.GetFoldersToCopy(oVault, tvWindows.Nodes(0), lstFolderToCopy, False, swftxtFolderEPDM.Text) = False Then
                            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg049"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Me.oCopy = Nothing
                            Return False
                        End If
                        oSettingsCopy.lstFoldersToCopy = lstFolderToCopy

                    End If
                Case clDeclare.CopyType.eFile
                    Dim blChangeFile As Boolean = False
                    ' The parser sets blChangeFile; when True the user is asked whether to go on,
                    ' and answering No abandons the run before anything is copied.
                    If Me.oCopy.GetFoldersToCopy_TxtFile(swftbFilePathToCopy.Text, lstFolderToCopy, blChangeFile) = False Then
                        MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg202"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.oCopy = Nothing
                        Return False
                    End If
                    If blChangeFile Then
                        If MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg201"), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                            oCopy = Nothing
                            Return False
                        End If
                    End If
                    oSettingsCopy.lstFoldersToCopy = lstFolderToCopy


            End Select

            ' Controls are locked before the run and are not re-enabled anywhere in this method.
            swftbDataRecovery.Enabled = False
            btnOk.Enabled = False
            btnNext.Enabled = False
            swfbSave.Visible = False

            swfProgress.Visible = True
            swfProgress.Style = ProgressBarStyle.Marquee
            swflComment1.Text = myCADstandard.mcmyCAD.Traduction2("msg050")
            swflComment1.Visible = True

            ' A new report is made for each run, and its four groups (ok, already exists, error,
            ' filtered) are handed to the copier.
            myPDMReport = Nothing
            myPDMReport = New myPDMStandard2013.myPDMReport.MyReport("CONTOSO2014", myCADstandard.mcmyCAD.Traduction2("msg051"), Nothing, "", CInt(myCADstandard.iLanguage))
            dtStartDate = Date.Now
            oCopy.ReportOk = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg052"))
            oCopy.ReportAlreadyExist = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg053"))
            oCopy.ReportError = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg054"))
            oCopy.ReportFiler = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg066-2"))
            ' Entries gathered as not found while reading settings go into the filter group first
            ' and count toward itemCount, which was reset to 0 above.
            For Each item In oCopy.clSettings.lstFolderOrFileNotFound
                oCopy.itemCount += 1
                oCopy.ReportFiler.AddItem(item, myCADstandard.mcmyCAD.Traduction2("msg079"), myCADstandard.mcmyCAD.Traduction2("msg079-2"), 0, 0)
            Next


            swftbDataRecovery.Enabled = False
            btnOk.Enabled = False
            btnPrevious.Enabled = False
            swfProgress.Visible = True
            oCopy.ExecuteCopy(oSettingsCopy.lstFoldersToCopy)

            swfProgress.Visible = False
            ' Progress is saved only when the run was not stopped; SaveProgressCopy(False) clears
            ' the copied-files list and the stopped flag.
            If ProcessStoped = False Then
                SaveProgressCopy(False)

            End If

            Return True
        Catch ex As Exception

            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Unlike the other SaveProgress routines, it sets no stopped flag; blStop only decides whether
    ''' the dependency-analysis list is kept, and a Nothing list is skipped.
    ''' </summary>
    Public Sub SaveProgressCheckIn(ByVal blStop As Boolean)
        Dim StrSettings As String = String.Empty

        If blStop = False AndAlso oSettingsCheckin.LstFilesAnalyseDependencies IsNot Nothing Then
            oSettingsCheckin.LstFilesAnalyseDependencies.Clear()
        End If

        ' StrSettings receives the serialized settings, which become the stored value.
        SaveConfigurationToConfigString(StrSettings, oSettingsCheckin)

        ' A new DictionaryManagement is made on each save for the vault's "DataRecovery"
        ' dictionary; every SaveProgress routine writes under the same SettingsID key.
        _rdmDictionaryManagement = New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "DataRecovery", True)
        _rdmDictionaryManagement.SetValue(SettingsID, StrSettings)

    End Sub

    ''' <summary>
    ''' Stopped: flag set and the copied-files list kept; finished: flag cleared and the list
    ''' emptied. oSettingsCopy must not be Nothing.
    ''' </summary>
    Public Sub SaveProgressCopy(ByVal blStop As Boolean)
        Dim StrSettings As String = String.Empty

        If blStop Then
            oSettingsCopy.blStoppedProcess = True

        Else
            oSettingsCopy.blStoppedProcess = False
            oSettingsCopy.lstFilesCopied.Clear()

        End If

        SaveConfigurationToConfigString(StrSettings, oSettingsCopy)

        _rdmDictionaryManagement = New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "DataRecovery", True)
        _rdmDictionaryManagement.SetValue(SettingsID, StrSettings)

    End Sub

    ''' <summary>
    ''' Same stopped/finished pattern as the copy save, applied to the extracted-files list.
    ''' </summary>
    Public Sub SaveProgressExtract(ByVal blStop As Boolean)
        Dim StrSettings As String = String.Empty

        If blStop Then
            oSettingsExtract.blStoppedProcess = True

        Else
            oSettingsExtract.blStoppedProcess = False
            oSettingsExtract.lstFilesExtracted.Clear()

        End If

        SaveConfigurationToConfigString(StrSettings, oSettingsExtract)

        _rdmDictionaryManagement = New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "DataRecovery", True)
        _rdmDictionaryManagement.SetValue(SettingsID, StrSettings)

    End Sub

    ''' <summary>
    ''' Same pattern; a finished import clears three lists: updated files, folders and revisions.
    ''' </summary>
    Public Sub SaveProgressImport(ByVal blStop As Boolean)
        Dim StrSettings As String = String.Empty

        If blStop Then
            oSettingsImport.blStoppedProcess = True

        Else
            oSettingsImport.blStoppedProcess = False
            oSettingsImport.lstFilesUpdate.Clear()
            oSettingsImport.lstFolders.Clear()
            oSettingsImport.lstFilesRevision.Clear()

        End If

        SaveConfigurationToConfigString(StrSettings, oSettingsImport)

        _rdmDictionaryManagement = New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "DataRecovery", True)
        _rdmDictionaryManagement.SetValue(SettingsID, StrSettings)

    End Sub


    ''' <summary>
    ''' Returns the service's result; if an exception is caught, the function ends without a Return
    ''' and so yields False, the Boolean default.
    ''' </summary>
    Private Function ArchiveFolderEpdm() As Boolean

        Try


            ' Restarting the shared Watch here makes check-in timing independent of any earlier
            ' copy.
            Watch = Stopwatch.StartNew()

            lblTraitement.Visible = True
            lblTraitement.Text = myCADstandard.mcmyCAD.Traduction2("msg072")
            lblTraitement.Refresh()

            swfProgress.Style = ProgressBarStyle.Marquee
            swfProgress.Refresh()

            ' The service gets the version setting from rtOptions along with the stop and timing
            ' values held by the form.
            oArchiveAction = New ServiceCheckIn(myCADstandard, Me, oVault, StopDefined, Watch, rtOptions.Configuration.General_VersionSWUsed, TimeToStop, TimeProcess)
            oArchiveAction.OptionsCheckin = oSettingsCheckin

            ' Checked right after assignment, so a Nothing oSettingsCheckin exits before any
            ' control is locked or a report created.
            If oArchiveAction.OptionsCheckin Is Nothing Then Return False

            swftbDataRecovery.Enabled = False
            btnOk.Enabled = False
            btnPrevious.Enabled = False
            btnNext.Enabled = False
            swfbSave.Visible = False


            myPDMReport = Nothing
            myPDMReport = New myPDMStandard2013.myPDMReport.MyReport("CONTOSO2014",
                                                   myCADstandard.mcmyCAD.Traduction2("msg173"),
                                                   Nothing, "", CInt(myCADstandard.iLanguage))
            dtStartDate = Date.Now
            ' Check-in uses only two report groups, success and error.
            oArchiveAction.myReportOk_Checkin = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg171"))
            oArchiveAction.myReportError_Checkin = myPDMReport.AddGroup(myCADstandard.mcmyCAD.Traduction2("msg172"))

            Return oArchiveAction.ArchiveFolderEpdm(Me.AutoMode)
        Catch ex As Exception

            myCADstandard.myCAD_WriteErrInLog(ex, Err)

        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing when CheckSettingImportAttToPDM fails or when an exception is logged, since
    ''' falling off the end of a function returning a reference type yields Nothing.
    ''' </summary>
    Private Function GetSettingsImport() As clSettingsImport
        Dim oSettings As New clSettingsImport

        Try

            If CheckSettingImportAttToPDM() = False Then
                Return Nothing
            End If


            oSettings.ExcelTemplatePath = swftxtDataFile.Text
            oSettings.SheetName = swfcbxSheetName.Text
            oSettings._sbApplyPermission = swfcbApplyPermissions.Checked
            oSettings._sbIgnoreEmptyCells = swfcbEmptyCell.Checked
            oSettings._sbUpdateRev = swfcbUpdateRev.Checked
            oSettings._sbCreateFiles = swfcbCreateFiles.Checked
            ' The combo index is cast straight to clDeclare.CreationFolder, so item order must
            ' match the enum order; no selection (-1) becomes a value with no named member.
            oSettings.OptionFolder = CType(swfcbFolderProcess.SelectedIndex, clDeclare.CreationFolder)

            ''TypeSearchFrom
            Select Case swfcbProcessingOrder.SelectedIndex
                ' None of these Select blocks has a Case Else, so an index outside the listed
                ' cases leaves that property at its default.
                Case 0 'Excel file
                    oSettings.TypeSearchFrom = clDeclare.SearchFromType.eExcel
                Case 1 'Vault
                    oSettings.TypeSearchFrom = clDeclare.SearchFromType.eVault

            End Select

            'TypeExtension
            Select Case swfcbFileIdentifier.SelectedIndex
                Case 0 'Without Extention
                    oSettings.TypeExtension = clDeclare.ExtensionType.eWithoutExt
                Case 1 'With Extention
                    oSettings.TypeExtension = clDeclare.ExtensionType.eWithExt
                Case 2 'Full path
                    oSettings.TypeExtension = clDeclare.ExtensionType.eFullPath
                Case 3 'VAR of Files
                    oSettings.TypeExtension = clDeclare.ExtensionType.eVarOfFile

            End Select

            'SettingsType
            Select Case swfcbTypeConfig.SelectedIndex
                Case 0 'All config
                    oSettings.TypeConfiguration = clDeclare.ConfigurationType.eAllConfig

                Case 1 'Declared config
                    oSettings.TypeConfiguration = clDeclare.ConfigurationType.eDefinedConfig

                Case 2 'Configuration found in search
                    oSettings.TypeConfiguration = clDeclare.ConfigurationType.eFoundInSearch

            End Select

            ' A root path outside the vault makes oEpdmFolder Nothing, and reading ID then throws;
            ' the handler below logs it and the result is Nothing.
            Dim oEpdmFolder As IEdmFolder6 = oVault.GetFolderFromPath((swftxtRootFolderPath.Text))
            oSettings.AxFolders = New List(Of clDeclare.AxFolder)
            oSettings.AxFolders.Add(New clDeclare.AxFolder(oEpdmFolder.ID))

            oSettings.ConnectionSQL = ""
            oSettings.ColumnName = swfcbColumnsName.Text
            oSettings.ColumnConfigName = swfcbConfigurationName.Text
            oSettings.VarName = swfcbVar.Text
            oSettings.ColumnRevName = swfcbColumnRevName.Text
            oSettings.ColumnPermission = swftbColumnPermission.Text
            oSettings.stColumnFolderTemplate = swftxtColunmTemplateFolder.Text

            ' Check-in and template options are read from the buttons' Tag objects; templates
            ' always get a value, while check-in options are left as the settings object
            ' initialises them when the Tag is empty.
            If swfbSettingsCheckIn.Tag IsNot Nothing Then
                oSettings.clOptCheckIn = DirectCast(swfbSettingsCheckIn.Tag, clDeclare.clCheckInOptions)
            End If

            If swfbSettingModel.Tag IsNot Nothing Then
                oSettings.clOptTemplates = DirectCast(swfbSettingModel.Tag, clDeclare.FilesTemplatesOptions)
            Else
                oSettings.clOptTemplates = New clDeclare.FilesTemplatesOptions
            End If


            oSettings.MajeurComponentRevision = ""
            oSettings.RevisionName = ""

            ' Index 0 without revision update gives API mode and no connection string; index 0
            ' with revision update stays API but builds one; any other index gives SQL mode with a
            ' connection string.
            If swfcbTypeModif.SelectedIndex = 0 AndAlso swfcbUpdateRev.Checked = False Then  'Type modification 
                oSettings.exModificationType = clDeclare.ModificationType.eAPI
            Else
                If swfcbTypeModif.SelectedIndex = 0 Then
                    oSettings.exModificationType = clDeclare.ModificationType.eAPI
                Else
                    oSettings.exModificationType = clDeclare.ModificationType.eSQL
                End If

                Dim DBServer As String = Nothing
                Dim DBName As String = Nothing
                ' The server and database names come from the vault; user and password come from
                ' the form's text boxes.
                myCADstandard.mcPdm.GetDbServerAndDbName(DBServer, DBName, oVault)
                Dim UserName As String = swftxtSQLUser.Text
                Dim Password As String = swftxtSQLPassword.Text
                Dim strConnectionString As String
                strConnectionString = myCADstandard.mcPdm.FormatConnexionString(DBServer, DBName, UserName, Password)
                oSettings.ConnectionSQL = strConnectionString
                oSettings.sUserSQL = swftxtSQLUser.Text
                oSettings.sPasswordSQL = swftxtSQLPassword.Text

            End If

            ' Split only on ";" here, unlike the copy lists; an empty box yields a list with one
            ' empty string.
            oSettings.lstColNameDate = swftbTypeDate.Text.Split(";").ToList
            ' Execution type is always eFillcard for settings built here.
            oSettings.TypeExecution = clDeclare.ExecutionType.eFillcard

            Return oSettings

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in 'GetSettingsImport'")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Function

    ''' <summary>
    ''' Proves the connection string by opening a real connection; any failure shows msg034 and
    ''' returns False.
    ''' </summary>
    Private Function ConnexionSQLTest(ByVal stConnectionSQl As String) As Boolean

        Dim sqlConnexion As OleDb.OleDbConnection
        Dim strConnectionSQL As String = stConnectionSQl

        Try

            sqlConnexion = New System.Data.OleDb.OleDbConnection
            sqlConnexion.ConnectionString = strConnectionSQL
            sqlConnexion.Open()

            If Not sqlConnexion.State = System.Data.ConnectionState.Open Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg034"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                ' The connection is closed and disposed only after a successful open, just before
                ' True is returned.
                sqlConnexion.Close()
                sqlConnexion.Dispose()
                sqlConnexion = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg034"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return True

    End Function


End Class
End Namespace
