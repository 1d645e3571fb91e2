' The form's controls: one page per wizard step in swftbDataRecovery (0 login, 1 choice of
' operation, 2 copy, 3 check-in, 4 import, 5 export, 6 references), each page's controls in a
' flow, and the buttons and progress bar below.
Namespace Talsaro.EPDM.DataRecovery
Partial Class frmDataRecovery


    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.swftbDataRecovery = New TabControl()
        Me.swftbDataRecovery.Name = "swftbDataRecovery"
        Me.TabPage1 = New TabPage()
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage2 = New TabPage()
        Me.TabPage2.Name = "TabPage2"
        Me.swfProgress = New System.Windows.Forms.ProgressBar()
        Me.swfProgress.Name = "swfProgress"
        Me.TabPage3 = New TabPage()
        Me.TabPage3.Name = "TabPage3"
        Me.swftxtPasswordEpdm = New TextBox()
        Me.swftxtPasswordEpdm.Name = "swftxtPasswordEpdm"
        Me.swftxtLoginEpdm = New TextBox()
        Me.swftxtLoginEpdm.Name = "swftxtLoginEpdm"
        Me.swfcbViewsEpdm = New ComboBox()
        Me.swfcbViewsEpdm.Name = "swfcbViewsEpdm"
        Me.btnOk = New Button()
        Me.btnOk.Name = "btnOk"
        Me.lblTraitement = New Label()
        Me.lblTraitement.Name = "lblTraitement"
        Me.tvEPDM = New TreeView()
        Me.tvEPDM.Name = "tvEPDM"
        Me.TabPage4 = New TabPage()
        Me.TabPage4.Name = "TabPage4"
        Me.btnSelectFolder = New Button()
        Me.btnSelectFolder.Name = "btnSelectFolder"
        Me.lblSelectDataFile = New Label()
        Me.lblSelectDataFile.Name = "lblSelectDataFile"
        Me.swftxtDataFile = New TextBox()
        Me.swftxtDataFile.Name = "swftxtDataFile"
        Me.btnOpenExcelFile = New Button()
        Me.btnOpenExcelFile.Name = "btnOpenExcelFile"
        Me.lblFillRootFolder = New Label()
        Me.lblFillRootFolder.Name = "lblFillRootFolder"
        Me.swftxtRootFolderPath = New TextBox()
        Me.swftxtRootFolderPath.Name = "swftxtRootFolderPath"
        Me.Label8 = New Label()
        Me.Label8.Name = "Label8"
        Me.swfcbxSheetName = New ComboBox()
        Me.swfcbxSheetName.Name = "swfcbxSheetName"
        Me.TabPage5 = New TabPage()
        Me.TabPage5.Name = "TabPage5"
        Me.Label9 = New Label()
        Me.Label9.Name = "Label9"
        Me.swftxtTemplateExcelExtract = New TextBox()
        Me.swftxtTemplateExcelExtract.Name = "swftxtTemplateExcelExtract"
        Me.btnTemplateExcel = New Button()
        Me.btnTemplateExcel.Name = "btnTemplateExcel"
        Me.Label10 = New Label()
        Me.Label10.Name = "Label10"
        Me.swftxtExtractRootFolderPath = New TextBox()
        Me.swftxtExtractRootFolderPath.Name = "swftxtExtractRootFolderPath"
        Me.btnSelectExtractFolder = New Button()
        Me.btnSelectExtractFolder.Name = "btnSelectExtractFolder"
        Me.ImageList1 = New ImageList(Me.components)
        Me.ImageListEPDMFolder = New ImageList(Me.components)
        Me.lblInfoExtract = New Label()
        Me.lblInfoExtract.Name = "lblInfoExtract"
        Me.lblTotalFileNumberExtract = New Label()
        Me.lblTotalFileNumberExtract.Name = "lblTotalFileNumberExtract"
        Me.lblFailFileNumberExtract = New Label()
        Me.lblFailFileNumberExtract.Name = "lblFailFileNumberExtract"
        Me.lblSuccessFileNumberExtract = New Label()
        Me.lblSuccessFileNumberExtract.Name = "lblSuccessFileNumberExtract"
        Me.Label35 = New Label()
        Me.Label35.Name = "Label35"
        Me.Label36 = New Label()
        Me.Label36.Name = "Label36"
        Me.Label37 = New Label()
        Me.Label37.Name = "Label37"
        Me.Label11 = New Label()
        Me.Label11.Name = "Label11"
        Me.Label12 = New Label()
        Me.Label12.Name = "Label12"
        Me.Label13 = New Label()
        Me.Label13.Name = "Label13"
        Me.Label14 = New Label()
        Me.Label14.Name = "Label14"
        Me.Label15 = New Label()
        Me.Label15.Name = "Label15"
        Me.Label16 = New Label()
        Me.Label16.Name = "Label16"
        Me.Label17 = New Label()
        Me.Label17.Name = "Label17"
        Me.Label18 = New Label()
        Me.Label18.Name = "Label18"
        Me.ComboBox1 = New ComboBox()
        Me.ComboBox1.Name = "ComboBox1"
        Me.Label19 = New Label()
        Me.Label19.Name = "Label19"
        Me.TextBox3 = New TextBox()
        Me.TextBox3.Name = "TextBox3"
        Me.Button3 = New Button()
        Me.Button3.Name = "Button3"
        Me.Label20 = New Label()
        Me.Label20.Name = "Label20"
        Me.TextBox4 = New TextBox()
        Me.TextBox4.Name = "TextBox4"
        Me.Button5 = New Button()
        Me.Button5.Name = "Button5"
        Me.Label21 = New Label()
        Me.Label21.Name = "Label21"
        Me.Label22 = New Label()
        Me.Label22.Name = "Label22"
        Me.Label23 = New Label()
        Me.Label23.Name = "Label23"
        Me.Label24 = New Label()
        Me.Label24.Name = "Label24"
        Me.Label25 = New Label()
        Me.Label25.Name = "Label25"
        Me.Label26 = New Label()
        Me.Label26.Name = "Label26"
        Me.Label27 = New Label()
        Me.Label27.Name = "Label27"
        Me.Label28 = New Label()
        Me.Label28.Name = "Label28"
        Me.ComboBox2 = New ComboBox()
        Me.ComboBox2.Name = "ComboBox2"
        Me.Label29 = New Label()
        Me.Label29.Name = "Label29"
        Me.TextBox5 = New TextBox()
        Me.TextBox5.Name = "TextBox5"
        Me.Button6 = New Button()
        Me.Button6.Name = "Button6"
        Me.Label30 = New Label()
        Me.Label30.Name = "Label30"
        Me.TextBox6 = New TextBox()
        Me.TextBox6.Name = "TextBox6"
        Me.Button7 = New Button()
        Me.Button7.Name = "Button7"
        Me.Label31 = New Label()
        Me.Label31.Name = "Label31"
        Me.swftxtDestExcelExtract = New TextBox()
        Me.swftxtDestExcelExtract.Name = "swftxtDestExcelExtract"
        Me.btnDestExcelExtract = New Button()
        Me.btnDestExcelExtract.Name = "btnDestExcelExtract"
        Me.Label1 = New Label()
        Me.Label1.Name = "Label1"
        Me.Identifiant = New Label()
        Me.Identifiant.Name = "Identifiant"
        Me.lblVaultName = New Label()
        Me.lblVaultName.Name = "lblVaultName"
        Me.PictureBox1 = New PictureBox()
        Me.PictureBox1.Name = "PictureBox1"
        Me.swflComment1 = New Label()
        Me.swflComment1.Name = "swflComment1"
        Me.btnPrevious = New Button()
        Me.btnPrevious.Name = "btnPrevious"
        Me.swfbCancel = New Button()
        Me.swfbCancel.Name = "swfbCancel"
        Me.btnNext = New Button()
        Me.btnNext.Name = "btnNext"
        Me.TabPage6 = New TabPage()
        Me.TabPage6.Name = "TabPage6"
        Me.Label5 = New Label()
        Me.Label5.Name = "Label5"
        Me.Label4 = New Label()
        Me.Label4.Name = "Label4"
        Me.Label3 = New Label()
        Me.Label3.Name = "Label3"
        Me.Label2 = New Label()
        Me.Label2.Name = "Label2"
        Me.swfrbExportAttribut = New RadioButton()
        Me.swfrbExportAttribut.Name = "swfrbExportAttribut"
        Me.swfrbImportAttribut = New RadioButton()
        Me.swfrbImportAttribut.Name = "swfrbImportAttribut"
        Me.SwfrbArchiveEPDM = New RadioButton()
        Me.SwfrbArchiveEPDM.Name = "SwfrbArchiveEPDM"
        Me.SwfrbCopyToEPDM = New RadioButton()
        Me.SwfrbCopyToEPDM.Name = "SwfrbCopyToEPDM"
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel1.Name = "UserPanel1"
        Me.Panel1 = New Panel()
        Me.Panel1.Name = "Panel1"
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel4.Name = "UserPanel4"
        Me.swfupLocation = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfupLocation.Name = "swfupLocation"
        Me.UserPanel6 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel6.Name = "UserPanel6"
        Me.PictureBox2 = New PictureBox()
        Me.PictureBox2.Name = "PictureBox2"
        Me.swftxtSQLPassword = New TextBox()
        Me.swftxtSQLPassword.Name = "swftxtSQLPassword"
        Me.swftxtSQLUser = New TextBox()
        Me.swftxtSQLUser.Name = "swftxtSQLUser"
        Me.Label32 = New Label()
        Me.Label32.Name = "Label32"
        Me.Label7 = New Label()
        Me.Label7.Name = "Label7"
        Me.Panel2 = New Panel()
        Me.Panel2.Name = "Panel2"
        Me.swfupExcel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfupExcel.Name = "swfupExcel"
        Me.Label33 = New Label()
        Me.Label33.Name = "Label33"
        Me.swfcbColumnsName = New TextBox()
        Me.swfcbColumnsName.Name = "swfcbColumnsName"
        Me.PanelSQL = New Panel()
        Me.PanelSQL.Name = "PanelSQL"
        Me.UserPanel5 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel5.Name = "UserPanel5"
        Me.swftxtColunmExport = New TextBox()
        Me.swftxtColunmExport.Name = "swftxtColunmExport"
        Me.Label41 = New Label()
        Me.Label41.Name = "Label41"
        Me.Label42 = New Label()
        Me.Label42.Name = "Label42"
        Me.swftxtColumnConfig = New TextBox()
        Me.swftxtColumnConfig.Name = "swftxtColumnConfig"
        Me.UserPanel7 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel7.Name = "UserPanel7"
        Me.UserPanel8 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel8.Name = "UserPanel8"
        Me.swftxtProcessConfigName = New TextBox()
        Me.swftxtProcessConfigName.Name = "swftxtProcessConfigName"
        Me.Panel3 = New Panel()
        Me.Panel3.Name = "Panel3"
        Me.swfrbAllConfig = New RadioButton()
        Me.swfrbAllConfig.Name = "swfrbAllConfig"
        Me.swfrbConfig = New RadioButton()
        Me.swfrbConfig.Name = "swfrbConfig"
        Me.Panel5 = New Panel()
        Me.Panel5.Name = "Panel5"
        Me.swfcbCreateFiles = New CheckBox()
        Me.swfcbCreateFiles.Name = "swfcbCreateFiles"
        Me.swfcbColumnRevName = New TextBox()
        Me.swfcbColumnRevName.Name = "swfcbColumnRevName"
        Me.swfcbUpdateRev = New CheckBox()
        Me.swfcbUpdateRev.Name = "swfcbUpdateRev"
        Me.swflDependencies = New Label()
        Me.swflDependencies.Name = "swflDependencies"
        Me.swfrbDependencies = New RadioButton()
        Me.swfrbDependencies.Name = "swfrbDependencies"
        Me.TabPage7 = New TabPage()
        Me.TabPage7.Name = "TabPage7"
        Me.UserPanel11 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel11.Name = "UserPanel11"
        Me.Panel6 = New Panel()
        Me.Panel6.Name = "Panel6"
        Me.swflInfo = New Label()
        Me.swflInfo.Name = "swflInfo"
        Me.UserPanel13 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel13.Name = "UserPanel13"
        Me.swfcbRecursivity = New CheckBox()
        Me.swfcbRecursivity.Name = "swfcbRecursivity"
        Me.swftbPath = New TextBox()
        Me.swftbPath.Name = "swftbPath"
        Me.swfbPath = New Button()
        Me.swfbPath.Name = "swfbPath"
        Me.UserPanel12 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel12.Name = "UserPanel12"
        Me.PictureBox16 = New PictureBox()
        Me.PictureBox16.Name = "PictureBox16"
        Me.swfcbCheckAssembly = New CheckBox()
        Me.swfcbCheckAssembly.Name = "swfcbCheckAssembly"
        Me.PictureBox14 = New PictureBox()
        Me.PictureBox14.Name = "PictureBox14"
        Me.swfcbCheckDrawing = New CheckBox()
        Me.swfcbCheckDrawing.Name = "swfcbCheckDrawing"
        Me.swfcbCheckPart = New CheckBox()
        Me.swfcbCheckPart.Name = "swfcbCheckPart"
        Me.PictureBox13 = New PictureBox()
        Me.PictureBox13.Name = "PictureBox13"
        Me.swfupRefManually = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfupRefManually.Name = "swfupRefManually"
        Me.swftbReference = New TextBox()
        Me.swftbReference.Name = "swftbReference"
        Me.Label34 = New Label()
        Me.Label34.Name = "Label34"
        Me.swftbNewReference = New TextBox()
        Me.swftbNewReference.Name = "swftbNewReference"
        Me.swfbNewPath = New Button()
        Me.swfbNewPath.Name = "swfbNewPath"
        Me.Label338 = New Label()
        Me.Label338.Name = "Label338"
        Me.TableLayoutPanel3 = New TableLayoutPanel()
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.swfupFolders = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfupFolders.Name = "swfupFolders"
        Me.UserPanel15 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel15.Name = "UserPanel15"
        Me.swftxtColunmExportFolder = New TextBox()
        Me.swftxtColunmExportFolder.Name = "swftxtColunmExportFolder"
        Me.swflColumnFolder = New Label()
        Me.swflColumnFolder.Name = "swflColumnFolder"
        Me.swfrbTypeFolders = New RadioButton()
        Me.swfrbTypeFolders.Name = "swfrbTypeFolders"
        Me.swfrbTypeFiles = New RadioButton()
        Me.swfrbTypeFiles.Name = "swfrbTypeFiles"
        Me.swfupFile = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfupFile.Name = "swfupFile"
        Me.TableLayoutPanel4 = New TableLayoutPanel()
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel5 = New TableLayoutPanel()
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.swftxtColumnLevel = New TextBox()
        Me.swftxtColumnLevel.Name = "swftxtColumnLevel"
        Me.swflColumnLevel = New Label()
        Me.swflColumnLevel.Name = "swflColumnLevel"
        Me.swftbColumnPermission = New TextBox()
        Me.swftbColumnPermission.Name = "swftbColumnPermission"
        Me.swfcbApplyPermissions = New CheckBox()
        Me.swfcbApplyPermissions.Name = "swfcbApplyPermissions"
        Me.swftbCopieOnlyExt = New TextBox()
        Me.swftbCopieOnlyExt.Name = "swftbCopieOnlyExt"
        Me.swftbExclureExt = New TextBox()
        Me.swftbExclureExt.Name = "swftbExclureExt"
        Me.Label38 = New Label()
        Me.Label38.Name = "Label38"
        Me.upFilterCopy = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upFilterCopy.Name = "upFilterCopy"
        Me.upOptionsCheckIn = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upOptionsCheckIn.Name = "upOptionsCheckIn"
        Me.swfLabelCheckIn1 = New Label()
        Me.swfLabelCheckIn1.Name = "swfLabelCheckIn1"
        Me.swfbUnConnect = New Button()
        Me.swfbUnConnect.Name = "swfbUnConnect"
        Me.TableLayoutPanel8 = New TableLayoutPanel()
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.swfcbReplaceCopy = New CheckBox()
        Me.swfcbReplaceCopy.Name = "swfcbReplaceCopy"
        Me.TableLayoutPanel9 = New TableLayoutPanel()
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.swfcbExtractAllAuto = New CheckBox()
        Me.swfcbExtractAllAuto.Name = "swfcbExtractAllAuto"
        Me.swflProcessingOrder = New Label()
        Me.swflProcessingOrder.Name = "swflProcessingOrder"
        Me.swfcbProcessingOrder = New ComboBox()
        Me.swfcbProcessingOrder.Name = "swfcbProcessingOrder"
        Me.swflFileIdentifier = New Label()
        Me.swflFileIdentifier.Name = "swflFileIdentifier"
        Me.swfcbFileIdentifier = New ComboBox()
        Me.swfcbFileIdentifier.Name = "swfcbFileIdentifier"
        Me.swfcbFileIdentifierExport = New ComboBox()
        Me.swfcbFileIdentifierExport.Name = "swfcbFileIdentifierExport"
        Me.swflFileIdentifierExport = New Label()
        Me.swflFileIdentifierExport.Name = "swflFileIdentifierExport"
        Me.TableLayoutPanel6 = New TableLayoutPanel()
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.swfcbTypeConfig = New ComboBox()
        Me.swfcbTypeConfig.Name = "swfcbTypeConfig"
        Me.swflImportConfig = New Label()
        Me.swflImportConfig.Name = "swflImportConfig"
        Me.swfbSettingModel = New Button()
        Me.swfbSettingModel.Name = "swfbSettingModel"
        Me.swfcbTypeModif = New ComboBox()
        Me.swfcbTypeModif.Name = "swfcbTypeModif"
        Me.swflTypeModif = New Label()
        Me.swflTypeModif.Name = "swflTypeModif"
        Me.swfbSettingsCheckIn = New Button()
        Me.swfbSettingsCheckIn.Name = "swfbSettingsCheckIn"
        Me.UserPanel16 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel16.Name = "UserPanel16"
        Me.UserPanel99 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel99.Name = "UserPanel99"
        Me.UserPanel9 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel9.Name = "UserPanel9"
        Me.swftlpColoneConfig = New TableLayoutPanel()
        Me.swftlpColoneConfig.Name = "swftlpColoneConfig"
        Me.swfcbConfigurationName = New TextBox()
        Me.swfcbConfigurationName.Name = "swfcbConfigurationName"
        Me.swflColConfig = New Label()
        Me.swflColConfig.Name = "swflColConfig"
        Me.swfcbFolderProcess = New ComboBox()
        Me.swfcbFolderProcess.Name = "swfcbFolderProcess"
        Me.swflFolderOptions = New Label()
        Me.swflFolderOptions.Name = "swflFolderOptions"
        Me.swflpColonneFolderTemplate = New TableLayoutPanel()
        Me.swflpColonneFolderTemplate.Name = "swflpColonneFolderTemplate"
        Me.swftxtColunmTemplateFolder = New TextBox()
        Me.swftxtColunmTemplateFolder.Name = "swftxtColunmTemplateFolder"
        Me.swflTemplateFolder = New System.Windows.Forms.Label()
        Me.swflTemplateFolder.Name = "swflTemplateFolder"
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.swfcbVar = New System.Windows.Forms.ComboBox()
        Me.swfcbVar.Name = "swfcbVar"
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.ElementHost1.Name = "ElementHost1"
        Me.swfcbEmptyCell = New CheckBox()
        Me.swfcbEmptyCell.Name = "swfcbEmptyCell"
        Me.upFolderToCopy = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upFolderToCopy.Name = "upFolderToCopy"
        Me.swfbSelectFileTxt = New Button()
        Me.swfbSelectFileTxt.Name = "swfbSelectFileTxt"
        Me.swftbFilePathToCopy = New TextBox()
        Me.swftbFilePathToCopy.Name = "swftbFilePathToCopy"
        Me.swfrbCopyTxtFile = New RadioButton()
        Me.swfrbCopyTxtFile.Name = "swfrbCopyTxtFile"
        Me.swfrbCopyExplorer = New RadioButton()
        Me.swfrbCopyExplorer.Name = "swfrbCopyExplorer"
        Me.tvWindows = New TreeView()
        Me.tvWindows.Name = "tvWindows"
        Me.Button4 = New Button()
        Me.Button4.Name = "Button4"
        Me.swftxtFolderEPDM = New TextBox()
        Me.swftxtFolderEPDM.Name = "swftxtFolderEPDM"
        Me.swfcbNamesFiles = New CheckBox()
        Me.swfcbNamesFiles.Name = "swfcbNamesFiles"
        Me.swftbNamesFiles = New TextBox()
        Me.swftbNamesFiles.Name = "swftbNamesFiles"
        Me.swfcbDateCreation = New CheckBox()
        Me.swfcbDateCreation.Name = "swfcbDateCreation"
        Me.swfdtpCreationDateBegin = New DateTimePicker()
        Me.swfdtpCreationDateBegin.Name = "swfdtpCreationDateBegin"
        Me.swfdtpCreationDateEnd = New DateTimePicker()
        Me.swfdtpCreationDateEnd.Name = "swfdtpCreationDateEnd"
        Me.swfcbDateModify = New CheckBox()
        Me.swfcbDateModify.Name = "swfcbDateModify"
        Me.swfdtpModifyDateBegin = New DateTimePicker()
        Me.swfdtpModifyDateBegin.Name = "swfdtpModifyDateBegin"
        Me.swfdtpModifyDateEnd = New DateTimePicker()
        Me.swfdtpModifyDateEnd.Name = "swfdtpModifyDateEnd"
        Me.swfcbCopieRecurcive = New CheckBox()
        Me.swfcbCopieRecurcive.Name = "swfcbCopieRecurcive"
        Me.upFolderToImport = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upFolderToImport.Name = "upFolderToImport"
        Me.upFileToImport = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upFileToImport.Name = "upFileToImport"
        Me.PictureBox3 = New PictureBox()
        Me.PictureBox3.Name = "PictureBox3"
        Me.swfpCopyFolder = New Panel()
        Me.swfpCopyFolder.Name = "swfpCopyFolder"
        Me.swflau = New Label()
        Me.swflau.Name = "swflau"
        Me.swflDu1 = New Label()
        Me.swflDu1.Name = "swflDu1"
        Me.swflDu = New Label()
        Me.swflDu.Name = "swflDu"
        Me.swflau1 = New Label()
        Me.swflau1.Name = "swflau1"
        Me.swfcbCopieOnlyExt = New CheckBox()
        Me.swfcbCopieOnlyExt.Name = "swfcbCopieOnlyExt"
        Me.swfcbExclureExt = New CheckBox()
        Me.swfcbExclureExt.Name = "swfcbExclureExt"
        Me.upFolderDestination = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upFolderDestination.Name = "upFolderDestination"
        Me.PictureBox4 = New PictureBox()
        Me.PictureBox4.Name = "PictureBox4"
        Me.swfpDateModification = New Panel()
        Me.swfpDateModification.Name = "swfpDateModification"
        Me.swfpDateCreate = New Panel()
        Me.swfpDateCreate.Name = "swfpDateCreate"
        Me.swfbAddPath = New Button()
        Me.swfbAddPath.Name = "swfbAddPath"
        Me.swfcbCorrespondingName = New CheckBox()
        Me.swfcbCorrespondingName.Name = "swfcbCorrespondingName"
        Me.upName = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upName.Name = "upName"
        Me.swfbSelectFileCS = New Button()
        Me.swfbSelectFileCS.Name = "swfbSelectFileCS"
        Me.swftxtFileCorresponding = New TextBox()
        Me.swftxtFileCorresponding.Name = "swftxtFileCorresponding"
        Me.swflCorresponding = New Label()
        Me.swflCorresponding.Name = "swflCorresponding"
        Me.swfcbDependenciesOverwride = New CheckBox()
        Me.swfcbDependenciesOverwride.Name = "swfcbDependenciesOverwride"
        Me.swfrbChangeReference = New RadioButton()
        Me.swfrbChangeReference.Name = "swfrbChangeReference"
        Me.swfrbSeachPDM = New RadioButton()
        Me.swfrbSeachPDM.Name = "swfrbSeachPDM"
        Me.upSearchPDM = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upSearchPDM.Name = "upSearchPDM"
        Me.swfcbShowAnalyse = New CheckBox()
        Me.swfcbShowAnalyse.Name = "swfcbShowAnalyse"
        Me.upOptionsDependencies = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upOptionsDependencies.Name = "upOptionsDependencies"
        Me.swflDependencies1 = New Label()
        Me.swflDependencies1.Name = "swflDependencies1"
        Me.swfbSave = New Button()
        Me.swfbSave.Name = "swfbSave"
        Me.swfpbBusy = New PictureBox()
        Me.swfpbBusy.Name = "swfpbBusy"
        Me.UcCheckinOptions1 = New myPDMStandard2013.ucCheckinOptions()
        Me.UcCheckinOptions1.Name = "UcCheckinOptions1"
        Me.FolderSelect = New Label()
        Me.FolderSelect.Name = "FolderSelect"
        Me.swfcbCreateFolderPDM = New CheckBox()
        Me.swfcbCreateFolderPDM.Name = "swfcbCreateFolderPDM"
        Me.swftbPathStart = New TextBox()
        Me.swftbPathStart.Name = "swftbPathStart"
        Me.lbCopyFile = New Label()
        Me.lbCopyFile.Name = "lbCopyFile"
        Me.swfCheckMultiAuto = New CheckBox()
        Me.swfCheckMultiAuto.Name = "swfCheckMultiAuto"
        Me.swfcbOnlyExtExtract = New CheckBox()
        Me.swfcbOnlyExtExtract.Name = "swfcbOnlyExtExtract"
        Me.Title1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.ElementHost1.Dock = DockStyle.Top
        Me.ElementHost1.Height = 60
        Me.ElementHost1.Child = Me.Title1
        Me.swftbDataRecovery.Dock = DockStyle.Fill
        Me.swftbDataRecovery.Controls.Add(Me.TabPage1)
        Dim flow0 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.TabPage1.Controls.Add(flow0)
        Me.swftxtPasswordEpdm.Width = 300
        flow0.Controls.Add(Me.swftxtPasswordEpdm)
        Me.swftxtLoginEpdm.Width = 300
        flow0.Controls.Add(Me.swftxtLoginEpdm)
        Me.swfcbViewsEpdm.Width = 300
        flow0.Controls.Add(Me.swfcbViewsEpdm)
        Me.Identifiant.AutoSize = True
        flow0.Controls.Add(Me.Identifiant)
        Me.lblVaultName.AutoSize = True
        flow0.Controls.Add(Me.lblVaultName)
        flow0.Controls.Add(Me.swfbUnConnect)
        flow0.Controls.Add(Me.btnOk)
        flow0.Controls.Add(Me.PictureBox1)
        Me.swftbDataRecovery.Controls.Add(Me.TabPage2)
        Dim flow1 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.TabPage2.Controls.Add(flow1)
        Me.SwfrbCopyToEPDM.AutoSize = True
        flow1.Controls.Add(Me.SwfrbCopyToEPDM)
        Me.SwfrbArchiveEPDM.AutoSize = True
        flow1.Controls.Add(Me.SwfrbArchiveEPDM)
        Me.swfrbImportAttribut.AutoSize = True
        flow1.Controls.Add(Me.swfrbImportAttribut)
        Me.swfrbExportAttribut.AutoSize = True
        flow1.Controls.Add(Me.swfrbExportAttribut)
        Me.swfrbDependencies.AutoSize = True
        flow1.Controls.Add(Me.swfrbDependencies)
        Me.swflDependencies.AutoSize = True
        flow1.Controls.Add(Me.swflDependencies)
        Me.swftbDataRecovery.Controls.Add(Me.TabPage3)
        Dim flow2 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.TabPage3.Controls.Add(flow2)
        Me.swfrbCopyExplorer.AutoSize = True
        flow2.Controls.Add(Me.swfrbCopyExplorer)
        Me.swfrbCopyTxtFile.AutoSize = True
        flow2.Controls.Add(Me.swfrbCopyTxtFile)
        Me.tvWindows.Width = 300
        Me.tvWindows.Height = 250
        flow2.Controls.Add(Me.tvWindows)
        Me.FolderSelect.AutoSize = True
        flow2.Controls.Add(Me.FolderSelect)
        flow2.Controls.Add(Me.swfbSelectFileTxt)
        Me.swftbFilePathToCopy.Width = 300
        flow2.Controls.Add(Me.swftbFilePathToCopy)
        Me.swftxtFolderEPDM.Width = 300
        flow2.Controls.Add(Me.swftxtFolderEPDM)
        flow2.Controls.Add(Me.Button4)
        Me.swfcbCopieRecurcive.AutoSize = True
        flow2.Controls.Add(Me.swfcbCopieRecurcive)
        Me.swfcbCreateFolderPDM.AutoSize = True
        flow2.Controls.Add(Me.swfcbCreateFolderPDM)
        Me.swftbPathStart.Width = 300
        flow2.Controls.Add(Me.swftbPathStart)
        Me.swfcbReplaceCopy.AutoSize = True
        flow2.Controls.Add(Me.swfcbReplaceCopy)
        Me.swfcbCopieOnlyExt.AutoSize = True
        flow2.Controls.Add(Me.swfcbCopieOnlyExt)
        Me.swftbCopieOnlyExt.Width = 300
        flow2.Controls.Add(Me.swftbCopieOnlyExt)
        Me.swfcbExclureExt.AutoSize = True
        flow2.Controls.Add(Me.swfcbExclureExt)
        Me.swftbExclureExt.Width = 300
        flow2.Controls.Add(Me.swftbExclureExt)
        Me.swfcbNamesFiles.AutoSize = True
        flow2.Controls.Add(Me.swfcbNamesFiles)
        Me.swftbNamesFiles.Width = 300
        flow2.Controls.Add(Me.swftbNamesFiles)
        Me.swfcbDateCreation.AutoSize = True
        flow2.Controls.Add(Me.swfcbDateCreation)
        flow2.Controls.Add(Me.swfdtpCreationDateBegin)
        flow2.Controls.Add(Me.swfdtpCreationDateEnd)
        Me.swfcbDateModify.AutoSize = True
        flow2.Controls.Add(Me.swfcbDateModify)
        flow2.Controls.Add(Me.swfdtpModifyDateBegin)
        flow2.Controls.Add(Me.swfdtpModifyDateEnd)
        Me.lbCopyFile.AutoSize = True
        flow2.Controls.Add(Me.lbCopyFile)
        Me.swftbDataRecovery.Controls.Add(Me.TabPage4)
        Dim flow3 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.TabPage4.Controls.Add(flow3)
        Me.tvEPDM.Width = 300
        Me.tvEPDM.Height = 250
        flow3.Controls.Add(Me.tvEPDM)
        flow3.Controls.Add(Me.UcCheckinOptions1)
        Me.swfLabelCheckIn1.AutoSize = True
        flow3.Controls.Add(Me.swfLabelCheckIn1)
        flow3.Controls.Add(Me.swfbSettingsCheckIn)
        Me.swftbDataRecovery.Controls.Add(Me.TabPage5)
        Dim flow4 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.TabPage5.Controls.Add(flow4)
        Me.swftxtDataFile.Width = 300
        flow4.Controls.Add(Me.swftxtDataFile)
        flow4.Controls.Add(Me.btnOpenExcelFile)
        Me.swfcbxSheetName.Width = 300
        flow4.Controls.Add(Me.swfcbxSheetName)
        Me.swftxtRootFolderPath.Width = 300
        flow4.Controls.Add(Me.swftxtRootFolderPath)
        flow4.Controls.Add(Me.btnSelectFolder)
        Me.swfcbProcessingOrder.Width = 300
        flow4.Controls.Add(Me.swfcbProcessingOrder)
        Me.swfcbFileIdentifier.Width = 300
        flow4.Controls.Add(Me.swfcbFileIdentifier)
        flow4.Controls.Add(Me.swfcbVar)
        Me.swfcbColumnsName.Width = 300
        flow4.Controls.Add(Me.swfcbColumnsName)
        Me.swfcbTypeConfig.Width = 300
        flow4.Controls.Add(Me.swfcbTypeConfig)
        Me.swfcbConfigurationName.Width = 300
        flow4.Controls.Add(Me.swfcbConfigurationName)
        Me.swfcbTypeModif.Width = 300
        flow4.Controls.Add(Me.swfcbTypeModif)
        flow4.Controls.Add(Me.swfbSettingModel)
        Me.swfcbEmptyCell.AutoSize = True
        flow4.Controls.Add(Me.swfcbEmptyCell)
        Me.swfcbCreateFiles.AutoSize = True
        flow4.Controls.Add(Me.swfcbCreateFiles)
        Me.swfcbUpdateRev.AutoSize = True
        flow4.Controls.Add(Me.swfcbUpdateRev)
        Me.swfcbColumnRevName.Width = 300
        flow4.Controls.Add(Me.swfcbColumnRevName)
        Me.swfcbFolderProcess.Width = 300
        flow4.Controls.Add(Me.swfcbFolderProcess)
        Me.swftxtColunmTemplateFolder.Width = 300
        flow4.Controls.Add(Me.swftxtColunmTemplateFolder)
        Me.swftbColumnPermission.Width = 300
        flow4.Controls.Add(Me.swftbColumnPermission)
        Me.swfcbApplyPermissions.AutoSize = True
        flow4.Controls.Add(Me.swfcbApplyPermissions)
        Me.swftxtSQLUser.Width = 300
        flow4.Controls.Add(Me.swftxtSQLUser)
        Me.swftxtSQLPassword.Width = 300
        flow4.Controls.Add(Me.swftxtSQLPassword)
        Me.swftbDataRecovery.Controls.Add(Me.TabPage6)
        Dim flow5 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.TabPage6.Controls.Add(flow5)
        Me.swftxtExtractRootFolderPath.Width = 300
        flow5.Controls.Add(Me.swftxtExtractRootFolderPath)
        flow5.Controls.Add(Me.btnSelectExtractFolder)
        Me.swftxtTemplateExcelExtract.Width = 300
        flow5.Controls.Add(Me.swftxtTemplateExcelExtract)
        flow5.Controls.Add(Me.btnTemplateExcel)
        Me.swftxtDestExcelExtract.Width = 300
        flow5.Controls.Add(Me.swftxtDestExcelExtract)
        flow5.Controls.Add(Me.btnDestExcelExtract)
        Me.swfcbExtractAllAuto.AutoSize = True
        flow5.Controls.Add(Me.swfcbExtractAllAuto)
        Me.Panel5.AutoSize = True
        Me.swfrbTypeFiles.AutoSize = True
        Me.Panel5.Controls.Add(Me.swfrbTypeFiles)
        Me.swfrbTypeFiles.Dock = DockStyle.Left
        Me.swfrbTypeFolders.AutoSize = True
        Me.Panel5.Controls.Add(Me.swfrbTypeFolders)
        Me.swfrbTypeFolders.Dock = DockStyle.Left
        flow5.Controls.Add(Me.Panel5)
        Me.swftxtColunmExport.Width = 300
        flow5.Controls.Add(Me.swftxtColunmExport)
        Me.swfcbFileIdentifierExport.Width = 300
        flow5.Controls.Add(Me.swfcbFileIdentifierExport)
        Me.swftxtColumnConfig.Width = 300
        flow5.Controls.Add(Me.swftxtColumnConfig)
        Me.Panel3.AutoSize = True
        Me.swfrbAllConfig.AutoSize = True
        Me.Panel3.Controls.Add(Me.swfrbAllConfig)
        Me.swfrbAllConfig.Dock = DockStyle.Left
        Me.swfrbConfig.AutoSize = True
        Me.Panel3.Controls.Add(Me.swfrbConfig)
        Me.swfrbConfig.Dock = DockStyle.Left
        flow5.Controls.Add(Me.Panel3)
        Me.swftxtProcessConfigName.Width = 300
        flow5.Controls.Add(Me.swftxtProcessConfigName)
        Me.swftxtColunmExportFolder.Width = 300
        flow5.Controls.Add(Me.swftxtColunmExportFolder)
        Me.swftxtColumnLevel.Width = 300
        flow5.Controls.Add(Me.swftxtColumnLevel)
        Me.swfcbOnlyExtExtract.AutoSize = True
        flow5.Controls.Add(Me.swfcbOnlyExtExtract)
        Me.swftbDataRecovery.Controls.Add(Me.TabPage7)
        Dim flow6 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.TabPage7.Controls.Add(flow6)
        Me.swfrbChangeReference.AutoSize = True
        flow6.Controls.Add(Me.swfrbChangeReference)
        Me.swfrbSeachPDM.AutoSize = True
        flow6.Controls.Add(Me.swfrbSeachPDM)
        Me.swftbPath.Width = 300
        flow6.Controls.Add(Me.swftbPath)
        flow6.Controls.Add(Me.swfbPath)
        Me.swfcbRecursivity.AutoSize = True
        flow6.Controls.Add(Me.swfcbRecursivity)
        Me.swftbReference.Width = 300
        flow6.Controls.Add(Me.swftbReference)
        Me.swftbNewReference.Width = 300
        flow6.Controls.Add(Me.swftbNewReference)
        flow6.Controls.Add(Me.swfbNewPath)
        Me.swfcbCheckAssembly.AutoSize = True
        flow6.Controls.Add(Me.swfcbCheckAssembly)
        Me.swfcbCheckPart.AutoSize = True
        flow6.Controls.Add(Me.swfcbCheckPart)
        Me.swfcbCheckDrawing.AutoSize = True
        flow6.Controls.Add(Me.swfcbCheckDrawing)
        Me.swfcbCorrespondingName.AutoSize = True
        flow6.Controls.Add(Me.swfcbCorrespondingName)
        Me.swftxtFileCorresponding.Width = 300
        flow6.Controls.Add(Me.swftxtFileCorresponding)
        flow6.Controls.Add(Me.swfbSelectFileCS)
        flow6.Controls.Add(Me.swfbAddPath)
        Me.swfcbShowAnalyse.AutoSize = True
        flow6.Controls.Add(Me.swfcbShowAnalyse)
        Me.swfcbDependenciesOverwride.AutoSize = True
        flow6.Controls.Add(Me.swfcbDependenciesOverwride)
        Me.swflDependencies1.AutoSize = True
        flow6.Controls.Add(Me.swflDependencies1)
        Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 60, .FlowDirection = FlowDirection.RightToLeft}
        bottom.Controls.Add(Me.swfbCancel)
        bottom.Controls.Add(Me.btnNext)
        bottom.Controls.Add(Me.btnPrevious)
        bottom.Controls.Add(Me.swfbSave)
        bottom.Controls.Add(Me.swfpbBusy)
        bottom.Controls.Add(Me.swfProgress)
        bottom.Controls.Add(Me.lblTraitement)
        bottom.Controls.Add(Me.swflInfo)
        bottom.Controls.Add(Me.swflComment1)
        Me.swfProgress.Width = 300
        Me.swfbCancel.Text = "Annuler"
        Me.btnNext.Text = "Suivant"
        Me.btnPrevious.Text = "Précédent"
        Me.swfbSave.Text = "Enregistrer"
        Me.Controls.Add(Me.swftbDataRecovery)
        Me.Controls.Add(bottom)
        Me.Controls.Add(Me.ElementHost1)
        Me.ClientSize = New System.Drawing.Size(820, 640)
        Me.Name = "frmDataRecovery"
        Me.Text = "DataRecovery"
    End Sub

End Class
End Namespace
