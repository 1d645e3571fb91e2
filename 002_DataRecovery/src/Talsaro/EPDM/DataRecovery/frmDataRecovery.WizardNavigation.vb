' Wizard navigation and the dialogs and option toggles behind its pages. The selected index of
' swftbDataRecovery is the wizard's only state machine: page 0 connects to the vault and checks
' registration, page 1 picks an operation through radio buttons, and pages 2 to 6 hold each
' operation's settings. The Next, Previous, Enter-key and double-click handlers all funnel into
' btnNextWork or btnPrevious_Click. oVault is shared by every handler, and the folder browsers
' need it logged in. Option objects chosen in sub-dialogs are kept in control Tag properties
' (check-in options, file templates, the extract root folder) for later reading.
Imports DataRecovery.Talsaro.EPDM.Utils
Imports System.IO
Imports myPDMStandard2013.Utils1
Imports EPDM.Interop.EdmBarCodeLib
Imports EPDM.Interop.EdmPanel
Imports myCADstandard
Imports EPDM.Interop.EdmScript
Imports EPDM.Interop.EdmCbrHost
Imports myPDMStandard2013
Imports myPDMSWManager
Imports EPDM.Interop.epdm

Namespace Talsaro.EPDM.DataRecovery
    Partial Public Class frmDataRecovery
        Inherits Form


#Region "Declarations"

        ''' <summary>
        ''' Lets the user pick the Excel template used for extraction. The filter is the two
        ''' translated messages joined with "|", so together they must form valid
        ''' description|pattern pairs for the dialog to accept it.
        ''' </summary>
        Private Sub btnTemplateExcel_Click(sender As Object, e As EventArgs) Handles btnTemplateExcel.Click
            Try
                Dim OpenFileExcel As String = ""
                OpenFileExcel = OpenFileExcel & myCADstandard.mcmyCAD.Traduction2("msg231", "", "", "", "", "", "") 'Fichier XLS ou XLSX
                OpenFileExcel = OpenFileExcel & "|" & myCADstandard.mcmyCAD.Traduction2("msg232", "", "", "", "", "", "")


                ' Path.GetDirectoryName throws on malformed text, so any error here is ignored and
                ' the fallbacks below decide the start folder.
                Try
                    If Directory.Exists(Path.GetDirectoryName(swftxtTemplateExcelExtract.Text)) Then
                        swfofdAddFile.InitialDirectory = Path.GetDirectoryName(swftxtTemplateExcelExtract.Text)
                    End If
                Catch ex As Exception

                End Try
                ' The dialog is a form field, so a folder set by an earlier use is kept. The vault
                ' root, then the desktop, are tried only when none has been set yet.
                If String.IsNullOrEmpty(swfofdAddFile.InitialDirectory) Then
                    Try
                        ' Reading RootFolderPath fails when no vault is connected; that exception
                        ' is what sends the dialog to the desktop.
                        swfofdAddFile.InitialDirectory = oVault.RootFolderPath
                    Catch ex As Exception
                        swfofdAddFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
                    End Try
                End If

                swfofdAddFile.Title = myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.lblSelectDataFile.Text", "", "", "", "", "", "")
                swfofdAddFile.Filter = OpenFileExcel
                swfofdAddFile.FilterIndex = 1
                swfofdAddFile.Multiselect = False
                ' The text box changes only on OK, so cancelling keeps the previous template path.
                If swfofdAddFile.ShowDialog(Me) = DialogResult.OK Then
                    Try
                        swftxtTemplateExcelExtract.Text = swfofdAddFile.FileName
                    Catch ex As Exception
                        myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                        MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msgError", "", "", "", "", "", "") & vbCrLf & ex.ToString, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            Catch ex As Exception
                ' Errors outside the inner blocks are both shown to the user and written to the
                ' log, with a label naming this handler.
                MessageBox.Show(Me, ex.Message, "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                myCADstandard.myCAD_WriteInLog("Error in 'btnTemplateExcel_Click'", False, Nothing)
                myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Picks the vault folder whose files will be extracted. It keeps the local path in the
        ''' text box and the IEdmFolder5 object in its Tag, then clears the progress bar and result
        ''' labels from any earlier run.
        ''' </summary>
        Private Sub btnSelectExtractFolder_Click(sender As Object, e As EventArgs) Handles btnSelectExtractFolder.Click
            If oVault.IsLoggedIn Then

                Dim oSelectedFolder As IEdmFolder5
                Dim oDefaultFolder As IEdmFolder5
                oDefaultFolder = Nothing
                ' A default folder is resolved only when the current text names an existing
                ' directory, so the browser opens there instead of at the vault root.
                If Directory.Exists(swftxtExtractRootFolderPath.Text) Then
                    oDefaultFolder = oVault.GetFolderFromPath(swftxtExtractRootFolderPath.Text)
                End If
                oSelectedFolder = CType(oVault, IEdmVault11).BrowseForFolder2(0, myCADstandard.mcmyCAD.Traduction2("msg005", "", "", "", "", "", ""), oDefaultFolder, 2)
                If oSelectedFolder IsNot Nothing Then
                    swftxtExtractRootFolderPath.Text = oSelectedFolder.LocalPath
                    swftxtExtractRootFolderPath.Tag = oSelectedFolder
                    swfProgress.Value = 0
                    lblTotalFileNumberExtract.Text = ""
                    ' Each label is refreshed right away so the cleared text shows before any
                    ' later long-running work.
                    lblTotalFileNumberExtract.Refresh()
                    lblFailFileNumberExtract.Text = ""
                    lblFailFileNumberExtract.Refresh()
                    lblSuccessFileNumberExtract.Text = ""
                    lblSuccessFileNumberExtract.Refresh()
                    lblInfoExtract.Text = ""
                    lblInfoExtract.Refresh()
                    lblTraitement.Text = ""
                    lblTraitement.Refresh()
                    ' The template path stays disabled while automatic extraction of everything is
                    ' checked, but the browse button is re-enabled either way.
                    If swfcbExtractAllAuto.Checked = False Then
                        swftxtTemplateExcelExtract.Enabled = True
                    End If
                    btnTemplateExcel.Enabled = True
                End If
            Else
                'Not connected
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg027", "", "", "", "", "", ""), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Sub


        ''' <summary>
        ''' Same flow as the template picker, but through a save dialog that chooses the destination
        ''' workbook. Failures outside the inner block are swallowed without a message.
        ''' </summary>
        Private Sub btnDestExcelExtract_Click(sender As Object, e As EventArgs) Handles btnDestExcelExtract.Click
            Try
                Dim OpenFileExcel As String = ""
                OpenFileExcel = OpenFileExcel & myCADstandard.mcmyCAD.Traduction2("msg231", "", "", "", "", "", "") 'Fichier XLS ou XLSX
                OpenFileExcel = OpenFileExcel & "|" & myCADstandard.mcmyCAD.Traduction2("msg232", "", "", "", "", "", "")

                Try
                    If Directory.Exists(Path.GetDirectoryName(swftxtDestExcelExtract.Text)) Then
                        SaveFileDialog.InitialDirectory = Path.GetDirectoryName(swftxtDestExcelExtract.Text)
                    End If
                Catch ex As Exception

                End Try
                If String.IsNullOrEmpty(SaveFileDialog.InitialDirectory) Then
                    Try
                        SaveFileDialog.InitialDirectory = oVault.RootFolderPath
                    Catch ex As Exception
                        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
                    End Try
                End If

                SaveFileDialog.Title = myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.lblSelectDataFile.Text", "", "", "", "", "", "")
                SaveFileDialog.Filter = OpenFileExcel
                SaveFileDialog.FilterIndex = 1
                If SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then
                    Try
                        swftxtDestExcelExtract.Text = SaveFileDialog.FileName
                    Catch ex As Exception
                        myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                        MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msgError", "", "", "", "", "", "") & vbCrLf & ex.ToString, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Enter in the password box acts like Next, so on page 0 it starts the connection. Passing
        ''' Nothing is fine because btnNext_Click ignores its arguments.
        ''' </summary>
        Private Sub txtPwd_KeyDown(sender As Object, e As KeyEventArgs) Handles swftxtPasswordEpdm.KeyDown

            If e.KeyCode = Keys.Enter Then 'if e is Enter then
                btnNext_Click(Nothing, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Enter in the login box triggers the same Next step as the password box.
        ''' </summary>
        Private Sub txtLogin_KeyDown(sender As Object, e As KeyEventArgs) Handles swftxtLoginEpdm.KeyDown

            If e.KeyCode = Keys.Enter Then 'if e is Enter then
                btnNext_Click(Nothing, Nothing)
            End If
        End Sub


#End Region

        ''' <summary>
        ''' Shared form state is reset before InitializeComponent runs, so it already holds these
        ''' values while the controls are being built.
        ''' </summary>
        Public Sub New()
            stToolsName = "DataRecovery"
            stToolsVersion = "2025"
            intTabIndex = 0
            blclose = False
            rsbUpdateLoop = True
            oSettingsCopy = Nothing
            oSettingsCheckin = Nothing
            oSettingsImport = Nothing
            oSettingsExtract = Nothing
            ProcessStoped = False
            InitializeComponent()
        End Sub

        Private Sub btnClose_Click(sender As Object, e As EventArgs)
            Close()
        End Sub

        Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
            btnNextWork()
        End Sub

        ''' <summary>
        ''' Advances the wizard according to the current page. On page 0, a failed connection leaves
        ''' the page unchanged. A refused registration or any exception also clears oVault and
        ''' returns, so the user stays on the login page.
        ''' </summary>
        Private Sub btnNextWork()
            Select Case swftbDataRecovery.SelectedIndex
                Case 0
                    If ConnectToEpdm(False) Then
                        Try
                            If myCADstandard.mcmyCAD.RegistrationsPDM("myPDMtools", "DataRecovery", stToolsVersion, oVault.Name, CType(oVault, IEdmVault11), clmyCAD.enmShowRegistration.ShowIfNotRegistered, False) Then
                                If myPDMStandard2013.Standard.IsFreeLicence Then
                                    MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msgfreeTrial", (50).ToString(), "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            Else
                                oVault = Nothing
                                Exit Sub
                            End If
                        Catch ex As Exception
                            oVault = Nothing
                            Exit Sub
                        End Try
                        ' intTabIndex records the page being entered, which is 1 after a
                        ' successful login.
                        intTabIndex = swftbDataRecovery.SelectedIndex + 1
                        With swftbDataRecovery
                            .SelectedIndex += 1
                            btnPrevious.Enabled = True
                            If oVault IsNot Nothing Then
                                Try
                                    ' Version detection failures are ignored so a connected user
                                    ' still reaches the operation page.
                                    LoadVersionPDM()
                                Catch ex As Exception

                                End Try
                            End If
                        End With
                    End If
                Case 1
                    ' Select Case True runs the first radio button found checked, in this order,
                    ' and jumps to its settings page, preparing that page's controls first.
                    Select Case True
                        Case SwfrbCopyToEPDM.Checked
                            swftbDataRecovery.SelectedIndex = 2
                            resizeCopy()
                        Case SwfrbArchiveEPDM.Checked
                            AddNodesFolderPDM()
                            swftbDataRecovery.SelectedIndex = 3
                        Case swfrbImportAttribut.Checked
                            ' The data file is read before UpdateImportPanel. If the user accepts
                            ' syncing with the extract settings, that method points the import at
                            ' another file and reads it again.
                            ReadExcelFileAsync(swftxtDataFile.Text)
                            UpdateImportPanel()
                            swftbDataRecovery.SelectedIndex = 4
                            Panel2.Select()
                            ' Refills the vault variable list only after the import page is
                            ' selected.
                            UpdateImportForm()
                            Panel2.Refresh()
                        Case swfrbExportAttribut.Checked
                            swftbDataRecovery.SelectedIndex = 5
                            UpdateTypeForm()
                        Case swfrbDependencies.Checked
                            swftbDataRecovery.SelectedIndex = 6
                            swfrbSeachPDM_CheckedChanged(Nothing, Nothing)
                    End Select
                    ' In normal mode OK replaces Next on the operation page. In settings mode Next
                    ' stays visible but disabled and Save becomes available.
                    If Not SettingsMode Then
                        btnOk.Visible = True
                        btnNext.Visible = False
                    Else
                        btnNext.Visible = True
                        btnNext.Enabled = False
                    End If
                    btnPrevious.Enabled = True
                    If SettingsMode Then
                        swfbSave.Enabled = True
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Stores the vault's major version and turns off the "overwrite latest version" options
        ''' when it is below 16. For example, major version 15 leaves both the check-in and
        ''' dependencies checkboxes unchecked and locked. If GetVersion throws, nothing changes and
        ''' no statistics are sent.
        ''' </summary>
        Private Sub LoadVersionPDM()
            Dim iMajorVersion As Integer
            Dim iMinorVersion As Integer
            Try
                oVault.GetVersion(iMajorVersion, iMinorVersion)
                PDMVersionMaj = iMajorVersion
                If PDMVersionMaj < 16 Then
                    UcCheckinOptions1.swfcvOverwriteLatestVersion.Checked = False
                    UcCheckinOptions1.swfcvOverwriteLatestVersion.Enabled = False
                    swfcbDependenciesOverwride.Checked = False
                    swfcbDependenciesOverwride.Enabled = False
                End If
                myCADstandard.mcmyCAD.SendStat(oVault, "DataRecovery", "myPDMtools")
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Offers to copy the extract settings into the import page when any of four pairs differ:
        ''' root folder, workbook, identifier column or configuration column. The prompt is shown
        ''' only when the ShowMessageUpdate setting reads True, and that setting is saved as False
        ''' before asking, so the question appears once until it is set to True again.
        ''' </summary>
        Private Sub UpdateImportPanel()
            If swftxtRootFolderPath.Text <> swftxtExtractRootFolderPath.Text OrElse swftxtDataFile.Text <> swftxtDestExcelExtract.Text OrElse swfcbColumnsName.Text <> swftxtColunmExport.Text OrElse swfcbConfigurationName.Text <> swftxtColumnConfig.Text Then
                If CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "ShowMessageUpdate", False.ToString(), "", "", "")) Then
                    myCADstandard.mcmyCAD.SaveXMLSetting("Options", "ShowMessageUpdate", False.ToString(), "", "", "", "")
                    If MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg174", "", "", "", "", "", ""), Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' Accepting copies the extract root and workbook, then rereads the
                        ' workbook so the import columns match the new file.
                        swftxtRootFolderPath.Text = swftxtExtractRootFolderPath.Text
                        swftxtDataFile.Text = swftxtDestExcelExtract.Text
                        ReadExcelFileAsync(swftxtDataFile.Text)
                        ' The column copied depends on whether the export works on folders or
                        ' files, although the test above compares only the file column.
                        If swfrbTypeFolders.Checked Then
                            swfcbColumnsName.Text = swftxtColunmExportFolder.Text
                        Else
                            swfcbColumnsName.Text = swftxtColunmExport.Text
                        End If
                        ' Copying the identifier index raises
                        ' swfcbFileIdentifier_SelectedIndexChanged when the value changes, which
                        ' re-applies that choice's enable rules.
                        swfcbFileIdentifier.SelectedIndex = swfcbFileIdentifierExport.SelectedIndex
                        swfcbConfigurationName.Text = swftxtColumnConfig.Text
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Going back from the operation page returns to login and disables Previous. From any
        ''' operation page it returns to page 1, and the dependencies object is closed and dropped
        ''' so the next visit starts a fresh one.
        ''' </summary>
        Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
            Select Case swftbDataRecovery.SelectedIndex
                Case 1
                    swftbDataRecovery.SelectedIndex = 0
                    btnPrevious.Enabled = False
                Case Else
                    If oDependencies IsNot Nothing Then
                        oDependencies.closeSW()
                        oDependencies = Nothing
                    End If
                    swftbDataRecovery.SelectedIndex = 1
                    btnNext.Visible = True
                    btnOk.Visible = False
                    ' Both branches restore Next in place of OK. Settings mode also turns Save off
                    ' again, undoing what btnNextWork enabled.
                    If Not SettingsMode Then
                        btnNext.Visible = True
                        btnNext.Enabled = True
                        btnOk.Visible = False
                    Else
                        btnOk.Visible = False
                        btnNext.Enabled = True
                        btnNext.Visible = True
                        swfbSave.Enabled = False
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' blclose is set before Close so it is already True while the form's closing events run.
        ''' </summary>
        Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
            blclose = True
            Close()
        End Sub

        Private Sub swfrbConfig_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbConfig.CheckedChanged
            If swfrbConfig.Checked Then
                swftxtProcessConfigName.Enabled = True
            Else
                swftxtProcessConfigName.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Checking revision update from the UI (sender not Nothing) forces stored check-in options
        ''' to plain check-in, with a warning, when another type was chosen. Calls with Nothing only
        ''' refresh enablement and never show the message.
        ''' </summary>
        Private Sub swfcbUpdateRev_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbUpdateRev.CheckedChanged
            If swfcbUpdateRev.Checked Then
                If sender IsNot Nothing AndAlso swfbSettingsCheckIn.Tag IsNot Nothing Then
                    Dim oCheckInOptions As clDeclare.clCheckInOptions = CType(swfbSettingsCheckIn.Tag, clDeclare.clCheckInOptions)
                    If oCheckInOptions.enCkeckInType <> clDeclare.CheckinType.eCheckIn Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction("msg224", "", "", "", "", "") & Environment.NewLine & myCADstandard.mcmyCAD.Traduction("msg225", "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' The changed options are written back into the Tag, where the check-in
                        ' settings are kept.
                        oCheckInOptions.enCkeckInType = clDeclare.CheckinType.eCheckIn
                        swfbSettingsCheckIn.Tag = oCheckInOptions
                    End If
                End If
                swfcbColumnRevName.Enabled = True
                PanelSQL.Enabled = True
            Else
                swfcbColumnRevName.Enabled = False
                If swfcbTypeModif.SelectedIndex = 0 Then
                    PanelSQL.Enabled = False
                Else
                    PanelSQL.Enabled = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Shared by two buttons. A sender whose Tag is "Add" appends the chosen folder with "|" to
        ''' build a list, and any other sender replaces the text.
        ''' </summary>
        Private Sub swfbPath_Click(sender As Object, e As EventArgs) Handles swfbPath.Click, swfbAddPath.Click
            If oVault.IsLoggedIn Then
                Dim oSelectedFolder As IEdmFolder5
                Dim oDefaultFolder As IEdmFolder5 = Nothing
                ' Once the text holds several "|"-joined paths it is no longer an existing
                ' directory, so the browser opens with no default folder.
                If Directory.Exists(swftbPath.Text) Then
                    oDefaultFolder = oVault.GetFolderFromPath(swftbPath.Text)
                End If
                oSelectedFolder = CType(oVault, IEdmVault11).BrowseForFolder2(0, myCADstandard.mcmyCAD.Traduction2("msg003", "", "", "", "", "", ""), oDefaultFolder, 2)
                If oSelectedFolder IsNot Nothing Then
                    ' sender is typed Object, so reading tag here is late-bound.
                    If sender.tag = "Add" Then
                        swftbPath.Text = swftbPath.Text & "|" & oSelectedFolder.LocalPath
                    Else
                        swftbPath.Text = oSelectedFolder.LocalPath
                    End If
                End If
            Else
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg027", "", "", "", "", "", ""), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Sub

        ''' <summary>
        ''' Picks the folder stored as the new reference path, starting from the current one when it
        ''' exists.
        ''' </summary>
        Private Sub swfbNewPath_Click(sender As Object, e As EventArgs) Handles swfbNewPath.Click
            If oVault.IsLoggedIn Then
                Dim oSelectedFolder As IEdmFolder5
                Dim oDefaultFolder As IEdmFolder5 = Nothing
                If Directory.Exists(swftbNewReference.Text) Then
                    oDefaultFolder = oVault.GetFolderFromPath(swftbNewReference.Text)
                End If
                oSelectedFolder = CType(oVault, IEdmVault11).BrowseForFolder2(0, myCADstandard.mcmyCAD.Traduction2("msg005", "", "", "", "", "", ""), oDefaultFolder, 2)
                If oSelectedFolder IsNot Nothing Then
                    swftbNewReference.Text = oSelectedFolder.LocalPath
                End If
            Else
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg027", "", "", "", "", "", ""), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Sub

        ''' <summary>
        ''' Clicking this panel moves focus into Panel2.
        ''' </summary>
        Private Sub UserPanel4_Click_1(sender As Object, e As EventArgs) Handles UserPanel4.Click
            Panel2.Select()
        End Sub

        Private Sub SwfrbCopyToEPDM_Click(sender As Object, e As EventArgs) Handles SwfrbCopyToEPDM.Click

        End Sub

        ''' <summary>
        ''' A double click (Clicks of 2 or more) on any operation choice works as Next, so the
        ''' choice is selected and the wizard advances in one gesture.
        ''' </summary>
        Private Sub SwfrbCopyToEPDM_MouseDown(sender As Object, e As MouseEventArgs) Handles swfrbExportAttribut.MouseDown, swfrbImportAttribut.MouseDown, SwfrbArchiveEPDM.MouseDown, SwfrbCopyToEPDM.MouseDown, swfrbDependencies.MouseDown
            If e.Clicks >= 2 Then
                btnNext_Click(Nothing, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Both type radios route here, so either change re-lays out the export page.
        ''' </summary>
        Private Sub swfrbTypeFiles_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbTypeFolders.CheckedChanged, swfrbTypeFiles.CheckedChanged
            UpdateTypeForm()
        End Sub

        ''' <summary>
        ''' Expands the import panels and fills swfcbVar with every vault variable name. The names
        ''' come from a position cursor: GetFirstVariablePosition, then GetNextVariable until the
        ''' position is null. The last saved text is restored afterwards, so it can name a variable
        ''' that is no longer listed.
        ''' </summary>
        Private Sub UpdateImportForm()
            UserPanel9.Expand = True
            UserPanel99.Expand = True
            UserPanel99.AllControlLocalize(False)
            Dim oPos As IEdmPos5 = Nothing
            Dim oVariable As IEdmVariable5
            Dim lstVariables As New List(Of String)
            Dim oVariableMgr As IEdmVariableMgr5 = CType(oVault, IEdmVariableMgr5)
            oPos = oVariableMgr.GetFirstVariablePosition()
            While Not oPos.IsNull
                oVariable = oVariableMgr.GetNextVariable(oPos)
                lstVariables.Add(oVariable.Name)
            End While
            swfcbVar.Items.Clear()
            swfcbVar.Items.AddRange(lstVariables.ToArray())
            swfcbVar.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbVar.Text", "", "", "", "")
        End Sub

        ''' <summary>
        ''' Keeps the folder radio as the opposite of the file radio. Setting it raises
        ''' CheckedChanged and re-enters this method, but the second pass assigns the same value, so
        ''' no further event fires.
        ''' </summary>
        Private Sub UpdateTypeForm()
            If swfrbTypeFiles.Checked Then
                swfrbTypeFolders.Checked = False
            Else
                swfrbTypeFolders.Checked = True
            End If
            ' Only the panel of the chosen type is expanded and the other is collapsed.
            Select Case True
                Case swfrbTypeFiles.Checked
                    swfupFile.Expand = True
                    swfupFolders.Expand = False
                Case swfrbTypeFolders.Checked
                    swfupFile.Expand = False
                    swfupFolders.Expand = True
            End Select
            swfupFile.AllControlLocalize(False)
            ' Expanding or collapsing moves the panels, so each radio is placed 3 pixels below the
            ' top of its panel afterwards.
            swfrbTypeFiles.Location = New Point(swfrbTypeFiles.Location.X, swfupFile.Location.Y + 3)
            swfrbTypeFolders.Location = New Point(swfrbTypeFolders.Location.X, swfupFolders.Location.Y + 3)
        End Sub

        ''' <summary>
        ''' Keeps the check-in options panel 5 pixels above the bottom of TabPage2 and gives
        ''' UserPanel2 the rest, minus 15. For example, a 500-pixel page with a 120-pixel panel puts
        ''' it at Y 375 and makes UserPanel2 365 high.
        ''' </summary>
        Private Sub upOptionsCheckIn_mcExpandChange(sender As Object, Expanded As Boolean) Handles upOptionsCheckIn.mcExpandChange
            If Expanded Then
                upOptionsCheckIn.Location = New Point(upOptionsCheckIn.Location.X, TabPage2.Height - (upOptionsCheckIn.Height + 5))
            Else
                upOptionsCheckIn.Location = New Point(upOptionsCheckIn.Location.X, TabPage2.Height - (upOptionsCheckIn.Height + 5))
            End If
            UserPanel2.Height = TabPage2.Height - (15 + upOptionsCheckIn.Height)
        End Sub

        ''' <summary>
        ''' Disconnecting only drops the vault reference and unlocks the login fields, so the next
        ''' Next on page 0 connects again.
        ''' </summary>
        Private Sub swfbUnConnect_Click(sender As Object, e As EventArgs) Handles swfbUnConnect.Click
            swfbUnConnect.Visible = False
            oVault = Nothing
            swftxtLoginEpdm.Enabled = True
            swftxtPasswordEpdm.Enabled = True
            swfcbViewsEpdm.Enabled = True
        End Sub

        Private Sub swfcbApplyPermissions_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbApplyPermissions.CheckedChanged
            swftbColumnPermission.Enabled = swfcbApplyPermissions.Checked
        End Sub

        ''' <summary>
        ''' The configuration column input is shown only for index 1 and hidden for 0 and 2.
        ''' </summary>
        Private Sub swfcbTypeConfig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbTypeConfig.SelectedIndexChanged
            Select Case swfcbTypeConfig.SelectedIndex
                Case 0, 2
                    swftlpColoneConfig.Visible = False
                Case 1
                    swftlpColoneConfig.Visible = True
            End Select
        End Sub

        ''' <summary>
        ''' Opens the template dialog with the options currently stored in the button's Tag. On OK a
        ''' new options object is built from the chosen column and from each list row, read as
        ''' extension, path (sub-item 1) and name (sub-item 2). Cancelling keeps the previous Tag,
        ''' and the dialog is disposed in every case.
        ''' </summary>
        Private Sub swfbSettingModel_Click(sender As Object, e As EventArgs) Handles swfbSettingModel.Click
            Dim frmModels As New Files_Modeles(oVault, myCADstandard, CType(swfbSettingModel.Tag, clDeclare.FilesTemplatesOptions))
            Dim oTemplatesOptions As clDeclare.FilesTemplatesOptions
            Try
                myCADstandard.mcmyCAD.TraductionsForm(frmModels, frmModels, Nothing)
                frmModels.Text = "DataRecovery"
                If frmModels.ShowDialog(Me) = DialogResult.OK Then
                    oTemplatesOptions = New clDeclare.FilesTemplatesOptions
                    oTemplatesOptions.sColName = frmModels.swfcbColumnTemplate.Text
                    For Each oItem As ListViewItem In frmModels.swflvTemplates.Items
                        Dim oTemplate As New clDeclare.clTemplates
                        oTemplate.sExt = oItem.Text
                        oTemplate.sPath = oItem.SubItems(1).Text
                        oTemplate.sName = oItem.SubItems(2).Text
                        oTemplatesOptions.lstModels.Add(oTemplate)
                    Next
                    swfbSettingModel.Tag = oTemplatesOptions
                End If
            Catch ex As Exception
                myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Finally
                frmModels.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Identifiers 0 and 1 turn off file creation and the variable list. Identifier 2 allows
        ''' creation, with the template button following its checkbox. Identifier 3 identifies by
        ''' variable instead of column, and adds the translated msg194 entry to the configuration
        ''' type list, which the other cases remove.
        ''' </summary>
        Private Sub swfcbFileIdentifier_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbFileIdentifier.SelectedIndexChanged
            Dim iMajorVersion As Integer
            Dim iMinorVersion As Integer
            Select Case swfcbFileIdentifier.SelectedIndex
                Case 0, 1
                    swfcbCreateFiles.Enabled = False
                    swfcbCreateFiles.Checked = False
                    swfbSettingModel.Enabled = False
                    swfcbVar.Visible = False
                    swfcbColumnsName.Enabled = True
                    swfcbTypeConfig.Items.Remove(myCADstandard.mcmyCAD.Traduction2("msg194", "", "", "", "", "", ""))
                Case 2
                    swfcbCreateFiles.Enabled = True
                    swfbSettingModel.Enabled = swfcbCreateFiles.Checked
                    swfcbVar.Visible = False
                    swfcbColumnsName.Enabled = True
                    swfcbTypeConfig.Items.Remove(myCADstandard.mcmyCAD.Traduction2("msg194", "", "", "", "", "", ""))
                Case 3
                    ' Identifier 3 needs vault major version 18 or higher. On older versions the
                    ' user is warned and the choice drops back to 2, which raises this event again
                    ' and applies the index 2 rules.
                    oVault.GetVersion(iMajorVersion, iMinorVersion)
                    If iMajorVersion < 18 Then
                        MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg233", "", "", "", "", "", ""), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        swfcbFileIdentifier.SelectedIndex = 2
                    Else
                        swfcbVar.Visible = True
                        swfcbCreateFiles.Enabled = False
                        swfcbCreateFiles.Checked = False
                        swfbSettingModel.Enabled = False
                        swfcbColumnsName.Enabled = False
                        swfcbTypeConfig.Items.Add(myCADstandard.mcmyCAD.Traduction2("msg194", "", "", "", "", "", ""))
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Only modification type 0 offers check-in settings. Revision enablement is then
        ''' recomputed with a Nothing sender, so no check-in type warning appears.
        ''' </summary>
        Private Sub swfcbTypeModif_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbTypeModif.SelectedIndexChanged
            Select Case swfcbTypeModif.SelectedIndex
                Case 0
                    swfbSettingsCheckIn.Visible = True
                Case 1
                    swfbSettingsCheckIn.Visible = False
            End Select
            swfcbUpdateRev_CheckedChanged(Nothing, Nothing)
        End Sub


    End Class

End Namespace
