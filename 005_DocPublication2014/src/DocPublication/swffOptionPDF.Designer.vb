Namespace DocPublication
Partial Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Excel", 0, 0)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Word", 1, 1)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PowerPoint", 2, 2)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Publisher", 3, 3)
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Viso", 4, 4)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffOptionPDF))
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("eDrawing", 15, 15)
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PDF", 16, 16)
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DXF de mise en plan")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DXF pièce de tôlerie")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tampon")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Export 3D")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Calque de mise en plan", 21, 21)
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Général", New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11, TreeNode12})
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbOk = New System.Windows.Forms.Button()
        Me.swftbOptions = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.swftvOffice = New System.Windows.Forms.TreeView()
        Me.iListOffice = New System.Windows.Forms.ImageList(Me.components)
        Me.swftbOffice = New System.Windows.Forms.TabControl()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.swupOptionsExcel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbStartMacro = New System.Windows.Forms.CheckBox()
        Me.swfcbUpdateLinks = New System.Windows.Forms.CheckBox()
        Me.swfupTempoExcel = New System.Windows.Forms.NumericUpDown()
        Me.swflTempoExcel = New System.Windows.Forms.Label()
        Me.swfcbTempExcel = New System.Windows.Forms.CheckBox()
        Me.swftxtMacroName = New System.Windows.Forms.TextBox()
        Me.swftxSepatorExcel = New System.Windows.Forms.TextBox()
        Me.swflSeparatorExcel = New System.Windows.Forms.Label()
        Me.swfcbIgnoreZonePrint = New System.Windows.Forms.CheckBox()
        Me.swfcbExportPDFExcel = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.swupOptionsWord = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfoWordFormatMiminal = New System.Windows.Forms.RadioButton()
        Me.swfoWordFormatStandard = New System.Windows.Forms.RadioButton()
        Me.swfupWordIncludeOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbWordBookmarks = New System.Windows.Forms.CheckBox()
        Me.swfcbWordDocStructureTags = New System.Windows.Forms.CheckBox()
        Me.swfcbWordIncludeDocProperties = New System.Windows.Forms.CheckBox()
        Me.upWaterMarks = New System.Windows.Forms.Panel()
        Me.swfrbBookmarksWord = New System.Windows.Forms.RadioButton()
        Me.swfrbBookmarksTitle = New System.Windows.Forms.RadioButton()
        Me.swfupWordPDFOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbWordBitmapMissingFonts = New System.Windows.Forms.CheckBox()
        Me.swfcbWordUseISO19005_1 = New System.Windows.Forms.CheckBox()
        Me.swfExportNoMark = New System.Windows.Forms.CheckBox()
        Me.swfUpdateDataWord = New System.Windows.Forms.CheckBox()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.upPPTOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfoFormatMiminal = New System.Windows.Forms.RadioButton()
        Me.swfoFormatStandard = New System.Windows.Forms.RadioButton()
        Me.swfupPPTIncludeOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbDocStructureTags = New System.Windows.Forms.CheckBox()
        Me.swfcbIncludeDocProperties = New System.Windows.Forms.CheckBox()
        Me.swfupPPTPDFOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbBitmapMissingFonts = New System.Windows.Forms.CheckBox()
        Me.swfcbUseISO19005_1 = New System.Windows.Forms.CheckBox()
        Me.swfcbIncludeMarkup = New System.Windows.Forms.CheckBox()
        Me.swfcbPrintHiddenSlides = New System.Windows.Forms.CheckBox()
        Me.swfcbFrameSlides = New System.Windows.Forms.CheckBox()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.upPublisherOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upPubPicture = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflSousEchantIf = New System.Windows.Forms.Label()
        Me.swflSousEchant = New System.Windows.Forms.Label()
        Me.swfcbPubColorDownsampleThreshold = New System.Windows.Forms.ComboBox()
        Me.swfcbPUBColorDownsampleTarget = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflPubQuality = New System.Windows.Forms.Label()
        Me.swfcbQualityPublisher = New System.Windows.Forms.ComboBox()
        Me.swfupPUBIncludeOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbPUBDocStructureTags = New System.Windows.Forms.CheckBox()
        Me.swfcbPubIncludeDocProperties = New System.Windows.Forms.CheckBox()
        Me.swfupPUBPDFOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbPUBBitmapMissingFonts = New System.Windows.Forms.CheckBox()
        Me.swfcbPUBUseISO19005_1 = New System.Windows.Forms.CheckBox()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.upVisioOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfVisioFormatMini = New System.Windows.Forms.RadioButton()
        Me.swfVisioFormatStandard = New System.Windows.Forms.RadioButton()
        Me.upVisioIncludeNoPrint = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbVisioStructureTags = New System.Windows.Forms.CheckBox()
        Me.swfcbVisioIncludeDocProperties = New System.Windows.Forms.CheckBox()
        Me.swfupVisioPDFOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbVisioUseISO19005_1 = New System.Windows.Forms.CheckBox()
        Me.swfcbVisioBackGround = New System.Windows.Forms.CheckBox()
        Me.swfcbVisioColorAsBlack = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.swftvSettings = New System.Windows.Forms.TreeView()
        Me.swfilIcones16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.swftpSettings = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.swgfbGeneral = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbOpenFullScreen = New System.Windows.Forms.CheckBox()
        Me.swfcbOpenDrawingDetailing = New System.Windows.Forms.CheckBox()
        Me.swfcbForceConversionRef = New System.Windows.Forms.CheckBox()
        Me.Warning = New System.Windows.Forms.Label()
        Me.swfcbRebuild = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbOrientation = New System.Windows.Forms.ComboBox()
        Me.swfbDocumentColor = New System.Windows.Forms.Button()
        Me.swfbZoomAll = New System.Windows.Forms.CheckBox()
        Me.swfcbDocumentColor = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbAnalyseBlock = New System.Windows.Forms.CheckBox()
        Me.swfupDuringCheck = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflVersionSW = New System.Windows.Forms.Label()
        Me.swfbVersionSW = New System.Windows.Forms.ComboBox()
        Me.swflSeparator = New System.Windows.Forms.Label()
        Me.swflIDNameMulti = New System.Windows.Forms.Label()
        Me.swftxtSeparateurSheet = New System.Windows.Forms.TextBox()
        Me.swfcbIdSheetConfig = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelMo = New System.Windows.Forms.Label()
        Me.swfcbUseTempo = New System.Windows.Forms.CheckBox()
        Me.swfnudTempo = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swfnudTempoMo = New System.Windows.Forms.NumericUpDown()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.swgfbExport01 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbeDrawingsAllSheets = New System.Windows.Forms.CheckBox()
        Me.swfcbeDrawingsAllConfigurations = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.swgfbExport02 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflJoker1 = New System.Windows.Forms.Label()
        Me.swflNameSheetPDF = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.swfcbExportPDF = New System.Windows.Forms.ComboBox()
        Me.swftxtNameSheetPDF = New System.Windows.Forms.TextBox()
        Me.swflJoker3 = New System.Windows.Forms.Label()
        Me.swftxtNameSheetTIF = New System.Windows.Forms.TextBox()
        Me.swflNameSheetTIF = New System.Windows.Forms.Label()
        Me.Label3TIF = New System.Windows.Forms.Label()
        Me.swfcbExportTIF = New System.Windows.Forms.ComboBox()
        Me.swftxtNameSheetJPG = New System.Windows.Forms.TextBox()
        Me.swfcbExportJPGTif = New System.Windows.Forms.ComboBox()
        Me.swflNameSheetJPG = New System.Windows.Forms.Label()
        Me.swflJoker2 = New System.Windows.Forms.Label()
        Me.Label511 = New System.Windows.Forms.Label()
        Me.swfcbPDF3D = New System.Windows.Forms.CheckBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.swgfbExport03 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflJoker0 = New System.Windows.Forms.Label()
        Me.swflNameSheetDXF = New System.Windows.Forms.Label()
        Me.swftxtNameSheetDXF = New System.Windows.Forms.TextBox()
        Me.swfcbExportDXF = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.swfcbMapColors = New System.Windows.Forms.CheckBox()
        Me.swfgbMapColors = New System.Windows.Forms.GroupBox()
        Me.swfbRemoveColorMap = New System.Windows.Forms.Button()
        Me.swfbAddColorMap = New System.Windows.Forms.Button()
        Me.swflvMapColors = New System.Windows.Forms.ListView()
        Me.chInitialColor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chFinalColor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfcbExpandBloc = New System.Windows.Forms.CheckBox()
        Me.swfcbColorNote = New System.Windows.Forms.CheckBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.swgfbExport04 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbSheetMetalPart = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.swfcbDXFExportEntity07 = New System.Windows.Forms.CheckBox()
        Me.swfcbDXFExportEntity06 = New System.Windows.Forms.CheckBox()
        Me.swfcbDXFExportEntity05 = New System.Windows.Forms.CheckBox()
        Me.swfcbDXFExportEntity04 = New System.Windows.Forms.CheckBox()
        Me.swfcbDXFExportEntity03 = New System.Windows.Forms.CheckBox()
        Me.swfcbDXFExportEntity02 = New System.Windows.Forms.CheckBox()
        Me.swfcbDXFExportEntity01 = New System.Windows.Forms.CheckBox()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.UserPanel6 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.swfnudInsertImageRotate = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.swfnudInsertImageY = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.swfnudInsertImageX = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.swfpbInsertImagePreview = New System.Windows.Forms.PictureBox()
        Me.swfnudInsertImageOnSheet = New System.Windows.Forms.NumericUpDown()
        Me.swfrbInsertImageAllSheets = New System.Windows.Forms.RadioButton()
        Me.swfrbInsertImageOnSheet = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbRight = New System.Windows.Forms.RadioButton()
        Me.lbCenter = New System.Windows.Forms.RadioButton()
        Me.lbLeft = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.SettingText = New System.Windows.Forms.Button()
        Me.UcConcatFileNameNote = New myPDMStandard2013.ucConcatFileName()
        Me.rbImage = New System.Windows.Forms.RadioButton()
        Me.rbNote = New System.Windows.Forms.RadioButton()
        Me.swftbInsertImagePathName = New System.Windows.Forms.TextBox()
        Me.swfbInsertImagePathName = New System.Windows.Forms.Button()
        Me.pSizePicture = New System.Windows.Forms.Panel()
        Me.swfnudInsertImageHeight = New System.Windows.Forms.NumericUpDown()
        Me.swfnudInsertImageWidth = New System.Windows.Forms.NumericUpDown()
        Me.swfcbInsertImageRadio = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.swfcbInsertImage = New System.Windows.Forms.CheckBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.UserPanel8 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflConfigInfo = New System.Windows.Forms.Label()
        Me.swftbNameConfig = New System.Windows.Forms.TextBox()
        Me.swfobConfigActive = New System.Windows.Forms.RadioButton()
        Me.swfobConfigAll = New System.Windows.Forms.RadioButton()
        Me.swfobConfigFirst = New System.Windows.Forms.RadioButton()
        Me.swfobConfigName = New System.Windows.Forms.RadioButton()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.swfcbGenerateByLayer = New System.Windows.Forms.CheckBox()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbPrintLayer = New System.Windows.Forms.CheckBox()
        Me.swfpLayer = New System.Windows.Forms.Panel()
        Me.LabelLayer2 = New System.Windows.Forms.Label()
        Me.swfrbMapSW = New System.Windows.Forms.RadioButton()
        Me.UserPanelLayer = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.LabelLayer4 = New System.Windows.Forms.Label()
        Me.swfdgvMappingLayersName = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.swfrbMapePDM = New System.Windows.Forms.RadioButton()
        Me.UserPanelLayerPDM = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.LabelLayer1 = New System.Windows.Forms.Label()
        Me.swfdgvMappingVar = New System.Windows.Forms.DataGridView()
        Me.swfcVariable = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.swfcLayer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserPanelLayerSW = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfdgvLayerSW = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LabelLayer3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbVersionDraftsight = New System.Windows.Forms.ComboBox()
        Me.swflToolsDWG = New System.Windows.Forms.Label()
        Me.swfcbTools = New System.Windows.Forms.ComboBox()
        Me.swflVersionDraftsight = New System.Windows.Forms.Label()
        Me.swupOptionsDrafsight = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swflSeparatorDWG = New System.Windows.Forms.Label()
        Me.swftxSepatorDWG = New System.Windows.Forms.TextBox()
        Me.swfcbExportPDFDraftsight = New System.Windows.Forms.ComboBox()
        Me.swfcbDraftModel = New System.Windows.Forms.CheckBox()
        Me.upOptionDraftSight = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftxtMarginD = New System.Windows.Forms.NumericUpDown()
        Me.swftxtMarginG = New System.Windows.Forms.NumericUpDown()
        Me.swftxtMarginB = New System.Windows.Forms.NumericUpDown()
        Me.swflMaginH = New System.Windows.Forms.Label()
        Me.swflMaginB = New System.Windows.Forms.Label()
        Me.swflMaginG = New System.Windows.Forms.Label()
        Me.swflMaginD = New System.Windows.Forms.Label()
        Me.swftxtMarginH = New System.Windows.Forms.NumericUpDown()
        Me.tlpDraftSight = New System.Windows.Forms.TableLayoutPanel()
        Me.swfbTamponParam = New System.Windows.Forms.Button()
        Me.swfcbDraftUseStyle = New System.Windows.Forms.CheckBox()
        Me.swfcbDraftPPP = New System.Windows.Forms.CheckBox()
        Me.swfcbLayerStyleName = New System.Windows.Forms.ComboBox()
        Me.swftxtDraftPPP = New System.Windows.Forms.TextBox()
        Me.swfcbDraftUseLayerPDF = New System.Windows.Forms.CheckBox()
        Me.swfAddTamponLayout = New System.Windows.Forms.CheckBox()
        Me.swfcbMonochome = New System.Windows.Forms.CheckBox()
        Me.PanelAutoCAD = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbStylePrint = New System.Windows.Forms.ComboBox()
        Me.swflTraceurDWG = New System.Windows.Forms.Label()
        Me.swfcbTraceur = New System.Windows.Forms.ComboBox()
        Me.swflStyleDWG = New System.Windows.Forms.Label()
        Me.swfupPaper = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfupManuel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbManuel = New System.Windows.Forms.RadioButton()
        Me.swpManuel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbFormat = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.swftxtHaut = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.swftxtLarg = New System.Windows.Forms.TextBox()
        Me.swfupVar = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbVariable = New System.Windows.Forms.RadioButton()
        Me.swfpVAR = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbByDefault = New System.Windows.Forms.ComboBox()
        Me.swflDefault = New System.Windows.Forms.Label()
        Me.swfbHeightWith = New System.Windows.Forms.RadioButton()
        Me.swfbCorrespondanceVar = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.swfcbVarLarg = New System.Windows.Forms.ComboBox()
        Me.swfcbVarHaut = New System.Windows.Forms.ComboBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflNameFormat = New System.Windows.Forms.Label()
        Me.swfcbVarCorr = New System.Windows.Forms.ComboBox()
        Me.swfOptionsSW = New System.Windows.Forms.Button()
        Me.swfupAuto = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflFormatAuto = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfbMappingTable = New System.Windows.Forms.Button()
        Me.swfcbFormatAuto = New System.Windows.Forms.ComboBox()
        Me.swflAutoInfo = New System.Windows.Forms.Label()
        Me.swfrbAuto = New System.Windows.Forms.RadioButton()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.UserPanel4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.UserPanel5j = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbEdrwManuel = New System.Windows.Forms.RadioButton()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbEdrwFormat = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.swfedrwtxtHaut = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.swfedrwtxtLarg = New System.Windows.Forms.TextBox()
        Me.UserPanel7j = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbEdwVariable = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbedrwByDefault = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.swfbEdrwHeightWith = New System.Windows.Forms.RadioButton()
        Me.swfbEdrwCorrespondanceVar = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.swfcbEdrwVarLarg = New System.Windows.Forms.ComboBox()
        Me.swfcbEdrwVarHaut = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.swfcbEdrwVarCorr = New System.Windows.Forms.ComboBox()
        Me.swfOptionsedrwFormat = New System.Windows.Forms.Button()
        Me.swfcmsFormat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDeselectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.swffbdFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.swfcdDocumentColor = New System.Windows.Forms.ColorDialog()
        Me.swfcmsListing = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swfcmsListing_SaveList = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfcmsListing_LoadList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfcmsRestartSW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfcmsListing_AllSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfcmsListing_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfcmsListing_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfcmsListing_Groups = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfofdFile = New System.Windows.Forms.OpenFileDialog()
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.lNamePrintPDF = New System.Windows.Forms.Label()
        Me.swfpName = New System.Windows.Forms.TextBox()
        Me.swftbOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.swftbOffice.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.swupOptionsExcel.SuspendLayout()
        CType(Me.swfupTempoExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage17.SuspendLayout()
        Me.swupOptionsWord.SuspendLayout()
        Me.swfupWordIncludeOptions.SuspendLayout()
        Me.upWaterMarks.SuspendLayout()
        Me.swfupWordPDFOptions.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.upPPTOptions.SuspendLayout()
        Me.swfupPPTIncludeOptions.SuspendLayout()
        Me.swfupPPTPDFOptions.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.upPublisherOptions.SuspendLayout()
        Me.upPubPicture.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.swfupPUBIncludeOptions.SuspendLayout()
        Me.swfupPUBPDFOptions.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.upVisioOptions.SuspendLayout()
        Me.upVisioIncludeNoPrint.SuspendLayout()
        Me.swfupVisioPDFOptions.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.swftpSettings.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.swgfbGeneral.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.swfupDuringCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.swfnudTempo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudTempoMo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.swgfbExport01.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.swgfbExport02.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.swgfbExport03.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.swfgbMapColors.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.swgfbExport04.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.UserPanel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.swfnudInsertImageRotate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudInsertImageY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudInsertImageX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfpbInsertImagePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudInsertImageOnSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pSizePicture.SuspendLayout()
        CType(Me.swfnudInsertImageHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudInsertImageWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.UserPanel8.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.swfpLayer.SuspendLayout()
        Me.UserPanelLayer.SuspendLayout()
        CType(Me.swfdgvMappingLayersName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UserPanelLayerPDM.SuspendLayout()
        CType(Me.swfdgvMappingVar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UserPanelLayerSW.SuspendLayout()
        CType(Me.swfdgvLayerSW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.UserPanel3.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.swupOptionsDrafsight.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.upOptionDraftSight.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        CType(Me.swftxtMarginD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swftxtMarginG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swftxtMarginB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swftxtMarginH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpDraftSight.SuspendLayout()
        Me.PanelAutoCAD.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.swfupPaper.SuspendLayout()
        Me.swfupManuel.SuspendLayout()
        Me.swpManuel.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.swfupVar.SuspendLayout()
        Me.swfpVAR.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.swfupAuto.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.UserPanel4.SuspendLayout()
        Me.UserPanel5j.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.UserPanel7j.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.swfcmsFormat.SuspendLayout()
        Me.swfcmsListing.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(997, 610)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 96
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbOk
        '
        Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOk.Location = New System.Drawing.Point(903, 610)
        Me.swfbOk.Name = "swfbOk"
        Me.swfbOk.Size = New System.Drawing.Size(88, 26)
        Me.swfbOk.TabIndex = 96
        Me.swfbOk.Text = "Ok"
        Me.swfbOk.UseVisualStyleBackColor = True
        '
        'swftbOptions
        '
        Me.swftbOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbOptions.Controls.Add(Me.TabPage2)
        Me.swftbOptions.Controls.Add(Me.TabPage1)
        Me.swftbOptions.Controls.Add(Me.TabPage3)
        Me.swftbOptions.Controls.Add(Me.TabPage4)
        Me.swftbOptions.Controls.Add(Me.TabPage14)
        Me.swftbOptions.Location = New System.Drawing.Point(2, -20)
        Me.swftbOptions.Name = "swftbOptions"
        Me.swftbOptions.SelectedIndex = 0
        Me.swftbOptions.Size = New System.Drawing.Size(1096, 624)
        Me.swftbOptions.TabIndex = 97
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1088, 598)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.SplitContainer2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1088, 598)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.swftvOffice)
        Me.SplitContainer2.Panel1.Padding = New System.Windows.Forms.Padding(4)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.swftbOffice)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel6)
        Me.SplitContainer2.Panel2.Padding = New System.Windows.Forms.Padding(4)
        Me.SplitContainer2.Size = New System.Drawing.Size(1082, 592)
        Me.SplitContainer2.SplitterDistance = 236
        Me.SplitContainer2.TabIndex = 99
        '
        'swftvOffice
        '
        Me.swftvOffice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swftvOffice.ImageIndex = 0
        Me.swftvOffice.ImageList = Me.iListOffice
        Me.swftvOffice.ItemHeight = 22
        Me.swftvOffice.Location = New System.Drawing.Point(4, 4)
        Me.swftvOffice.Name = "swftvOffice"
        TreeNode1.ImageIndex = 0
        TreeNode1.Name = "nExcel"
        TreeNode1.SelectedImageIndex = 0
        TreeNode1.Tag = "0"
        TreeNode1.Text = "Excel"
        TreeNode2.ImageIndex = 1
        TreeNode2.Name = "nWord"
        TreeNode2.SelectedImageIndex = 1
        TreeNode2.Tag = "1"
        TreeNode2.Text = "Word"
        TreeNode3.ImageIndex = 2
        TreeNode3.Name = "nPowerPoint"
        TreeNode3.SelectedImageIndex = 2
        TreeNode3.Tag = "2"
        TreeNode3.Text = "PowerPoint"
        TreeNode4.ImageIndex = 3
        TreeNode4.Name = "nPublisher"
        TreeNode4.SelectedImageIndex = 3
        TreeNode4.Tag = "3"
        TreeNode4.Text = "Publisher"
        TreeNode5.ImageIndex = 4
        TreeNode5.Name = "nVisio"
        TreeNode5.SelectedImageIndex = 4
        TreeNode5.Tag = "4"
        TreeNode5.Text = "Viso"
        Me.swftvOffice.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Me.swftvOffice.SelectedImageIndex = 3
        Me.swftvOffice.Size = New System.Drawing.Size(228, 584)
        Me.swftvOffice.TabIndex = 0
        '
        'iListOffice
        '
        Me.iListOffice.ImageStream = CType(resources.GetObject("iListOffice.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iListOffice.TransparentColor = System.Drawing.Color.Transparent
        Me.iListOffice.Images.SetKeyName(0, "EXCEL.png")
        Me.iListOffice.Images.SetKeyName(1, "WORD.png")
        Me.iListOffice.Images.SetKeyName(2, "POWERPNT.png")
        Me.iListOffice.Images.SetKeyName(3, "MSPUB.png")
        Me.iListOffice.Images.SetKeyName(4, "Visio.png")
        '
        'swftbOffice
        '
        Me.swftbOffice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbOffice.Controls.Add(Me.TabPage16)
        Me.swftbOffice.Controls.Add(Me.TabPage17)
        Me.swftbOffice.Controls.Add(Me.TabPage18)
        Me.swftbOffice.Controls.Add(Me.TabPage19)
        Me.swftbOffice.Controls.Add(Me.TabPage13)
        Me.swftbOffice.Location = New System.Drawing.Point(-2, -25)
        Me.swftbOffice.Name = "swftbOffice"
        Me.swftbOffice.SelectedIndex = 0
        Me.swftbOffice.Size = New System.Drawing.Size(838, 614)
        Me.swftbOffice.TabIndex = 28
        '
        'TabPage16
        '
        Me.TabPage16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage16.Controls.Add(Me.swupOptionsExcel)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(830, 588)
        Me.TabPage16.TabIndex = 3
        Me.TabPage16.Text = "Excel"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'swupOptionsExcel
        '
        Me.swupOptionsExcel.AlwaysRefresh = True
        Me.swupOptionsExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swupOptionsExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupOptionsExcel.BackColorTitle = System.Drawing.Color.Empty
        Me.swupOptionsExcel.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swupOptionsExcel.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swupOptionsExcel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swupOptionsExcel.BorderWidht = 1
        Me.swupOptionsExcel.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swupOptionsExcel.Controls.Add(Me.swfcbStartMacro)
        Me.swupOptionsExcel.Controls.Add(Me.swfcbUpdateLinks)
        Me.swupOptionsExcel.Controls.Add(Me.swfupTempoExcel)
        Me.swupOptionsExcel.Controls.Add(Me.swflTempoExcel)
        Me.swupOptionsExcel.Controls.Add(Me.swfcbTempExcel)
        Me.swupOptionsExcel.Controls.Add(Me.swftxtMacroName)
        Me.swupOptionsExcel.Controls.Add(Me.swftxSepatorExcel)
        Me.swupOptionsExcel.Controls.Add(Me.swflSeparatorExcel)
        Me.swupOptionsExcel.Controls.Add(Me.swfcbIgnoreZonePrint)
        Me.swupOptionsExcel.Controls.Add(Me.swfcbExportPDFExcel)
        Me.swupOptionsExcel.Controls.Add(Me.Label11)
        Me.swupOptionsExcel.Expand = True
        Me.swupOptionsExcel.ExpandHight = 200
        Me.swupOptionsExcel.ForeColor = System.Drawing.Color.Black
        Me.swupOptionsExcel.Location = New System.Drawing.Point(5, 5)
        Me.swupOptionsExcel.Name = "swupOptionsExcel"
        Me.swupOptionsExcel.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rectangle
        Me.swupOptionsExcel.ShowHighlight = False
        Me.swupOptionsExcel.Size = New System.Drawing.Size(822, 213)
        Me.swupOptionsExcel.StepLine = 15
        Me.swupOptionsExcel.TabIndex = 96
        Me.swupOptionsExcel.Text = "Options d'export Excel"
        Me.swupOptionsExcel.Title = "Options d'export Excel"
        Me.swupOptionsExcel.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swupOptionsExcel.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbStartMacro
        '
        Me.swfcbStartMacro.AutoSize = True
        Me.swfcbStartMacro.Location = New System.Drawing.Point(20, 183)
        Me.swfcbStartMacro.Name = "swfcbStartMacro"
        Me.swfcbStartMacro.Size = New System.Drawing.Size(258, 17)
        Me.swfcbStartMacro.TabIndex = 66
        Me.swfcbStartMacro.Text = "Lancer une macro aprés l'ouverture du document"
        Me.swfcbStartMacro.UseVisualStyleBackColor = True
        '
        'swfcbUpdateLinks
        '
        Me.swfcbUpdateLinks.AutoSize = True
        Me.swfcbUpdateLinks.Location = New System.Drawing.Point(20, 160)
        Me.swfcbUpdateLinks.Name = "swfcbUpdateLinks"
        Me.swfcbUpdateLinks.Size = New System.Drawing.Size(146, 17)
        Me.swfcbUpdateLinks.TabIndex = 66
        Me.swfcbUpdateLinks.Text = "Mise à jour des propriétés"
        Me.swfcbUpdateLinks.UseVisualStyleBackColor = True
        '
        'swfupTempoExcel
        '
        Me.swfupTempoExcel.Enabled = False
        Me.swfupTempoExcel.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.swfupTempoExcel.Location = New System.Drawing.Point(267, 134)
        Me.swfupTempoExcel.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.swfupTempoExcel.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.swfupTempoExcel.Name = "swfupTempoExcel"
        Me.swfupTempoExcel.Size = New System.Drawing.Size(51, 20)
        Me.swfupTempoExcel.TabIndex = 64
        Me.swfupTempoExcel.Value = New Decimal(New Integer() {29, 0, 0, 0})
        '
        'swflTempoExcel
        '
        Me.swflTempoExcel.Location = New System.Drawing.Point(324, 136)
        Me.swflTempoExcel.Name = "swflTempoExcel"
        Me.swflTempoExcel.Size = New System.Drawing.Size(64, 16)
        Me.swflTempoExcel.TabIndex = 65
        Me.swflTempoExcel.Text = "secondes"
        '
        'swfcbTempExcel
        '
        Me.swfcbTempExcel.AutoSize = True
        Me.swfcbTempExcel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbTempExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfcbTempExcel.Location = New System.Drawing.Point(20, 136)
        Me.swfcbTempExcel.Name = "swfcbTempExcel"
        Me.swfcbTempExcel.Size = New System.Drawing.Size(229, 18)
        Me.swfcbTempExcel.TabIndex = 63
        Me.swfcbTempExcel.Text = "Utiliser une temporisation apres ouverture "
        '
        'swftxtMacroName
        '
        Me.swftxtMacroName.Enabled = False
        Me.swftxtMacroName.Location = New System.Drawing.Point(298, 181)
        Me.swftxtMacroName.Name = "swftxtMacroName"
        Me.swftxtMacroName.Size = New System.Drawing.Size(228, 20)
        Me.swftxtMacroName.TabIndex = 62
        Me.swftxtMacroName.Text = "-"
        '
        'swftxSepatorExcel
        '
        Me.swftxSepatorExcel.Location = New System.Drawing.Point(152, 85)
        Me.swftxSepatorExcel.Name = "swftxSepatorExcel"
        Me.swftxSepatorExcel.Size = New System.Drawing.Size(66, 20)
        Me.swftxSepatorExcel.TabIndex = 62
        Me.swftxSepatorExcel.Text = "-"
        '
        'swflSeparatorExcel
        '
        Me.swflSeparatorExcel.AutoSize = True
        Me.swflSeparatorExcel.Location = New System.Drawing.Point(17, 88)
        Me.swflSeparatorExcel.Name = "swflSeparatorExcel"
        Me.swflSeparatorExcel.Size = New System.Drawing.Size(119, 13)
        Me.swflSeparatorExcel.TabIndex = 61
        Me.swflSeparatorExcel.Text = "Séparateur multi-feuille :"
        '
        'swfcbIgnoreZonePrint
        '
        Me.swfcbIgnoreZonePrint.AutoSize = True
        Me.swfcbIgnoreZonePrint.Location = New System.Drawing.Point(20, 113)
        Me.swfcbIgnoreZonePrint.Name = "swfcbIgnoreZonePrint"
        Me.swfcbIgnoreZonePrint.Size = New System.Drawing.Size(166, 17)
        Me.swfcbIgnoreZonePrint.TabIndex = 60
        Me.swfcbIgnoreZonePrint.Text = "Ignorer les zones d'impression"
        Me.swfcbIgnoreZonePrint.UseVisualStyleBackColor = True
        '
        'swfcbExportPDFExcel
        '
        Me.swfcbExportPDFExcel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExportPDFExcel.FormattingEnabled = True
        Me.swfcbExportPDFExcel.Location = New System.Drawing.Point(20, 55)
        Me.swfcbExportPDFExcel.Name = "swfcbExportPDFExcel"
        Me.swfcbExportPDFExcel.Size = New System.Drawing.Size(317, 21)
        Me.swfcbExportPDFExcel.TabIndex = 58
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(139, 13)
        Me.Label11.TabIndex = 59
        Me.Label11.Text = "Gestion des feuilles multiple "
        '
        'TabPage17
        '
        Me.TabPage17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage17.Controls.Add(Me.swupOptionsWord)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Size = New System.Drawing.Size(830, 588)
        Me.TabPage17.TabIndex = 4
        Me.TabPage17.Text = "Word"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'swupOptionsWord
        '
        Me.swupOptionsWord.AlwaysRefresh = True
        Me.swupOptionsWord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swupOptionsWord.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupOptionsWord.BackColorTitle = System.Drawing.Color.Empty
        Me.swupOptionsWord.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swupOptionsWord.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swupOptionsWord.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swupOptionsWord.BorderWidht = 1
        Me.swupOptionsWord.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swupOptionsWord.Controls.Add(Me.swfoWordFormatMiminal)
        Me.swupOptionsWord.Controls.Add(Me.swfoWordFormatStandard)
        Me.swupOptionsWord.Controls.Add(Me.swfupWordIncludeOptions)
        Me.swupOptionsWord.Controls.Add(Me.swfupWordPDFOptions)
        Me.swupOptionsWord.Controls.Add(Me.swfExportNoMark)
        Me.swupOptionsWord.Controls.Add(Me.swfUpdateDataWord)
        Me.swupOptionsWord.Expand = True
        Me.swupOptionsWord.ExpandHight = 200
        Me.swupOptionsWord.ForeColor = System.Drawing.Color.Black
        Me.swupOptionsWord.Location = New System.Drawing.Point(5, 5)
        Me.swupOptionsWord.Name = "swupOptionsWord"
        Me.swupOptionsWord.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rectangle
        Me.swupOptionsWord.ShowHighlight = False
        Me.swupOptionsWord.Size = New System.Drawing.Size(822, 349)
        Me.swupOptionsWord.StepLine = 15
        Me.swupOptionsWord.TabIndex = 95
        Me.swupOptionsWord.Text = "Options d'export Word"
        Me.swupOptionsWord.Title = "Options d'export Word"
        Me.swupOptionsWord.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swupOptionsWord.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfoWordFormatMiminal
        '
        Me.swfoWordFormatMiminal.AutoSize = True
        Me.swfoWordFormatMiminal.Location = New System.Drawing.Point(20, 112)
        Me.swfoWordFormatMiminal.Name = "swfoWordFormatMiminal"
        Me.swfoWordFormatMiminal.Size = New System.Drawing.Size(193, 17)
        Me.swfoWordFormatMiminal.TabIndex = 102
        Me.swfoWordFormatMiminal.Text = "Taille minimale (publication en ligne)"
        Me.swfoWordFormatMiminal.UseVisualStyleBackColor = True
        '
        'swfoWordFormatStandard
        '
        Me.swfoWordFormatStandard.AutoSize = True
        Me.swfoWordFormatStandard.Checked = True
        Me.swfoWordFormatStandard.Location = New System.Drawing.Point(20, 89)
        Me.swfoWordFormatStandard.Name = "swfoWordFormatStandard"
        Me.swfoWordFormatStandard.Size = New System.Drawing.Size(232, 17)
        Me.swfoWordFormatStandard.TabIndex = 103
        Me.swfoWordFormatStandard.TabStop = True
        Me.swfoWordFormatStandard.Text = "Standard (publication en ligne et impression)"
        Me.swfoWordFormatStandard.UseVisualStyleBackColor = True
        '
        'swfupWordIncludeOptions
        '
        Me.swfupWordIncludeOptions.AlwaysRefresh = True
        Me.swfupWordIncludeOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupWordIncludeOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupWordIncludeOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupWordIncludeOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupWordIncludeOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupWordIncludeOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupWordIncludeOptions.BorderWidht = 1
        Me.swfupWordIncludeOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swfupWordIncludeOptions.Controls.Add(Me.swfcbWordBookmarks)
        Me.swfupWordIncludeOptions.Controls.Add(Me.swfcbWordDocStructureTags)
        Me.swfupWordIncludeOptions.Controls.Add(Me.swfcbWordIncludeDocProperties)
        Me.swfupWordIncludeOptions.Controls.Add(Me.upWaterMarks)
        Me.swfupWordIncludeOptions.Expand = True
        Me.swfupWordIncludeOptions.ExpandHight = 200
        Me.swfupWordIncludeOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupWordIncludeOptions.Location = New System.Drawing.Point(13, 135)
        Me.swfupWordIncludeOptions.Name = "swfupWordIncludeOptions"
        Me.swfupWordIncludeOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.swfupWordIncludeOptions.ShowHighlight = False
        Me.swfupWordIncludeOptions.Size = New System.Drawing.Size(791, 106)
        Me.swfupWordIncludeOptions.StepLine = 15
        Me.swfupWordIncludeOptions.TabIndex = 101
        Me.swfupWordIncludeOptions.Text = "Inclure les informations non imprimables"
        Me.swfupWordIncludeOptions.Title = "Inclure les informations non imprimables"
        Me.swfupWordIncludeOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupWordIncludeOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbWordBookmarks
        '
        Me.swfcbWordBookmarks.AutoSize = True
        Me.swfcbWordBookmarks.Location = New System.Drawing.Point(34, 32)
        Me.swfcbWordBookmarks.Name = "swfcbWordBookmarks"
        Me.swfcbWordBookmarks.Size = New System.Drawing.Size(168, 17)
        Me.swfcbWordBookmarks.TabIndex = 58
        Me.swfcbWordBookmarks.Text = "Créer des signets à partir des :"
        Me.swfcbWordBookmarks.UseVisualStyleBackColor = True
        '
        'swfcbWordDocStructureTags
        '
        Me.swfcbWordDocStructureTags.AutoSize = True
        Me.swfcbWordDocStructureTags.Location = New System.Drawing.Point(34, 78)
        Me.swfcbWordDocStructureTags.Name = "swfcbWordDocStructureTags"
        Me.swfcbWordDocStructureTags.Size = New System.Drawing.Size(271, 17)
        Me.swfcbWordDocStructureTags.TabIndex = 57
        Me.swfcbWordDocStructureTags.Text = "Balises de structure de document pour l'accessibilité"
        Me.swfcbWordDocStructureTags.UseVisualStyleBackColor = True
        '
        'swfcbWordIncludeDocProperties
        '
        Me.swfcbWordIncludeDocProperties.AutoSize = True
        Me.swfcbWordIncludeDocProperties.Location = New System.Drawing.Point(34, 55)
        Me.swfcbWordIncludeDocProperties.Name = "swfcbWordIncludeDocProperties"
        Me.swfcbWordIncludeDocProperties.Size = New System.Drawing.Size(133, 17)
        Me.swfcbWordIncludeDocProperties.TabIndex = 56
        Me.swfcbWordIncludeDocProperties.Text = "Propriété du document"
        Me.swfcbWordIncludeDocProperties.UseVisualStyleBackColor = True
        '
        'upWaterMarks
        '
        Me.upWaterMarks.Controls.Add(Me.swfrbBookmarksWord)
        Me.upWaterMarks.Controls.Add(Me.swfrbBookmarksTitle)
        Me.upWaterMarks.Location = New System.Drawing.Point(205, 21)
        Me.upWaterMarks.Name = "upWaterMarks"
        Me.upWaterMarks.Size = New System.Drawing.Size(297, 34)
        Me.upWaterMarks.TabIndex = 61
        '
        'swfrbBookmarksWord
        '
        Me.swfrbBookmarksWord.AutoSize = True
        Me.swfrbBookmarksWord.Location = New System.Drawing.Point(114, 11)
        Me.swfrbBookmarksWord.Name = "swfrbBookmarksWord"
        Me.swfrbBookmarksWord.Size = New System.Drawing.Size(89, 17)
        Me.swfrbBookmarksWord.TabIndex = 60
        Me.swfrbBookmarksWord.TabStop = True
        Me.swfrbBookmarksWord.Text = "Signets Word"
        Me.swfrbBookmarksWord.UseVisualStyleBackColor = True
        '
        'swfrbBookmarksTitle
        '
        Me.swfrbBookmarksTitle.AutoSize = True
        Me.swfrbBookmarksTitle.Location = New System.Drawing.Point(25, 10)
        Me.swfrbBookmarksTitle.Name = "swfrbBookmarksTitle"
        Me.swfrbBookmarksTitle.Size = New System.Drawing.Size(46, 17)
        Me.swfrbBookmarksTitle.TabIndex = 59
        Me.swfrbBookmarksTitle.TabStop = True
        Me.swfrbBookmarksTitle.Text = "Titre"
        Me.swfrbBookmarksTitle.UseVisualStyleBackColor = True
        '
        'swfupWordPDFOptions
        '
        Me.swfupWordPDFOptions.AlwaysRefresh = True
        Me.swfupWordPDFOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupWordPDFOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupWordPDFOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupWordPDFOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupWordPDFOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupWordPDFOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupWordPDFOptions.BorderWidht = 1
        Me.swfupWordPDFOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swfupWordPDFOptions.Controls.Add(Me.swfcbWordBitmapMissingFonts)
        Me.swfupWordPDFOptions.Controls.Add(Me.swfcbWordUseISO19005_1)
        Me.swfupWordPDFOptions.Expand = True
        Me.swfupWordPDFOptions.ExpandHight = 200
        Me.swfupWordPDFOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupWordPDFOptions.Location = New System.Drawing.Point(13, 247)
        Me.swfupWordPDFOptions.Name = "swfupWordPDFOptions"
        Me.swfupWordPDFOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.swfupWordPDFOptions.ShowHighlight = False
        Me.swfupWordPDFOptions.Size = New System.Drawing.Size(791, 87)
        Me.swfupWordPDFOptions.StepLine = 15
        Me.swfupWordPDFOptions.TabIndex = 100
        Me.swfupWordPDFOptions.Text = "Options PDF"
        Me.swfupWordPDFOptions.Title = "Options PDF"
        Me.swfupWordPDFOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupWordPDFOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbWordBitmapMissingFonts
        '
        Me.swfcbWordBitmapMissingFonts.AutoSize = True
        Me.swfcbWordBitmapMissingFonts.Location = New System.Drawing.Point(34, 56)
        Me.swfcbWordBitmapMissingFonts.Name = "swfcbWordBitmapMissingFonts"
        Me.swfcbWordBitmapMissingFonts.Size = New System.Drawing.Size(343, 17)
        Me.swfcbWordBitmapMissingFonts.TabIndex = 57
        Me.swfcbWordBitmapMissingFonts.Text = "Texte de bitmap quand les polices ne peuvent pas etre incorporées"
        Me.swfcbWordBitmapMissingFonts.UseVisualStyleBackColor = True
        '
        'swfcbWordUseISO19005_1
        '
        Me.swfcbWordUseISO19005_1.AutoSize = True
        Me.swfcbWordUseISO19005_1.Location = New System.Drawing.Point(34, 33)
        Me.swfcbWordUseISO19005_1.Name = "swfcbWordUseISO19005_1"
        Me.swfcbWordUseISO19005_1.Size = New System.Drawing.Size(114, 17)
        Me.swfcbWordUseISO19005_1.TabIndex = 56
        Me.swfcbWordUseISO19005_1.Text = "Compatible PDF/A"
        Me.swfcbWordUseISO19005_1.UseVisualStyleBackColor = True
        '
        'swfExportNoMark
        '
        Me.swfExportNoMark.AutoSize = True
        Me.swfExportNoMark.Location = New System.Drawing.Point(20, 61)
        Me.swfExportNoMark.Name = "swfExportNoMark"
        Me.swfExportNoMark.Size = New System.Drawing.Size(215, 17)
        Me.swfExportNoMark.TabIndex = 56
        Me.swfExportNoMark.Text = "Ne pas plublier les marques (revision, ...)"
        Me.swfExportNoMark.UseVisualStyleBackColor = True
        '
        'swfUpdateDataWord
        '
        Me.swfUpdateDataWord.AutoSize = True
        Me.swfUpdateDataWord.Location = New System.Drawing.Point(20, 38)
        Me.swfUpdateDataWord.Name = "swfUpdateDataWord"
        Me.swfUpdateDataWord.Size = New System.Drawing.Size(175, 17)
        Me.swfUpdateDataWord.TabIndex = 56
        Me.swfUpdateDataWord.Text = "Mise à jour des propriétés Word"
        Me.swfUpdateDataWord.UseVisualStyleBackColor = True
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.upPPTOptions)
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Size = New System.Drawing.Size(830, 588)
        Me.TabPage18.TabIndex = 8
        Me.TabPage18.Text = "PowerPoint"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'upPPTOptions
        '
        Me.upPPTOptions.AlwaysRefresh = True
        Me.upPPTOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upPPTOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upPPTOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.upPPTOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upPPTOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upPPTOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upPPTOptions.BorderWidht = 1
        Me.upPPTOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.upPPTOptions.Controls.Add(Me.swfoFormatMiminal)
        Me.upPPTOptions.Controls.Add(Me.swfoFormatStandard)
        Me.upPPTOptions.Controls.Add(Me.swfupPPTIncludeOptions)
        Me.upPPTOptions.Controls.Add(Me.swfupPPTPDFOptions)
        Me.upPPTOptions.Controls.Add(Me.swfcbIncludeMarkup)
        Me.upPPTOptions.Controls.Add(Me.swfcbPrintHiddenSlides)
        Me.upPPTOptions.Controls.Add(Me.swfcbFrameSlides)
        Me.upPPTOptions.Expand = True
        Me.upPPTOptions.ExpandHight = 200
        Me.upPPTOptions.ForeColor = System.Drawing.Color.Black
        Me.upPPTOptions.Location = New System.Drawing.Point(5, 5)
        Me.upPPTOptions.Name = "upPPTOptions"
        Me.upPPTOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rectangle
        Me.upPPTOptions.ShowHighlight = False
        Me.upPPTOptions.Size = New System.Drawing.Size(822, 367)
        Me.upPPTOptions.StepLine = 15
        Me.upPPTOptions.TabIndex = 96
        Me.upPPTOptions.Text = "Options d'export PowerPoint"
        Me.upPPTOptions.Title = "Options d'export PowerPoint"
        Me.upPPTOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upPPTOptions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfoFormatMiminal
        '
        Me.swfoFormatMiminal.AutoSize = True
        Me.swfoFormatMiminal.Location = New System.Drawing.Point(20, 61)
        Me.swfoFormatMiminal.Name = "swfoFormatMiminal"
        Me.swfoFormatMiminal.Size = New System.Drawing.Size(193, 17)
        Me.swfoFormatMiminal.TabIndex = 99
        Me.swfoFormatMiminal.Text = "Taille minimale (publication en ligne)"
        Me.swfoFormatMiminal.UseVisualStyleBackColor = True
        '
        'swfoFormatStandard
        '
        Me.swfoFormatStandard.AutoSize = True
        Me.swfoFormatStandard.Checked = True
        Me.swfoFormatStandard.Location = New System.Drawing.Point(20, 38)
        Me.swfoFormatStandard.Name = "swfoFormatStandard"
        Me.swfoFormatStandard.Size = New System.Drawing.Size(232, 17)
        Me.swfoFormatStandard.TabIndex = 99
        Me.swfoFormatStandard.TabStop = True
        Me.swfoFormatStandard.Text = "Standard (publication en ligne et impression)"
        Me.swfoFormatStandard.UseVisualStyleBackColor = True
        '
        'swfupPPTIncludeOptions
        '
        Me.swfupPPTIncludeOptions.AlwaysRefresh = True
        Me.swfupPPTIncludeOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupPPTIncludeOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPPTIncludeOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPPTIncludeOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupPPTIncludeOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupPPTIncludeOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupPPTIncludeOptions.BorderWidht = 1
        Me.swfupPPTIncludeOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swfupPPTIncludeOptions.Controls.Add(Me.swfcbDocStructureTags)
        Me.swfupPPTIncludeOptions.Controls.Add(Me.swfcbIncludeDocProperties)
        Me.swfupPPTIncludeOptions.Expand = True
        Me.swfupPPTIncludeOptions.ExpandHight = 200
        Me.swfupPPTIncludeOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupPPTIncludeOptions.Location = New System.Drawing.Point(13, 162)
        Me.swfupPPTIncludeOptions.Name = "swfupPPTIncludeOptions"
        Me.swfupPPTIncludeOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.swfupPPTIncludeOptions.ShowHighlight = False
        Me.swfupPPTIncludeOptions.Size = New System.Drawing.Size(791, 84)
        Me.swfupPPTIncludeOptions.StepLine = 15
        Me.swfupPPTIncludeOptions.TabIndex = 98
        Me.swfupPPTIncludeOptions.Text = "Inclure les informations non imprimables"
        Me.swfupPPTIncludeOptions.Title = "Inclure les informations non imprimables"
        Me.swfupPPTIncludeOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupPPTIncludeOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbDocStructureTags
        '
        Me.swfcbDocStructureTags.AutoSize = True
        Me.swfcbDocStructureTags.Location = New System.Drawing.Point(34, 55)
        Me.swfcbDocStructureTags.Name = "swfcbDocStructureTags"
        Me.swfcbDocStructureTags.Size = New System.Drawing.Size(271, 17)
        Me.swfcbDocStructureTags.TabIndex = 57
        Me.swfcbDocStructureTags.Text = "Balises de structure de document pour l'accessibilité"
        Me.swfcbDocStructureTags.UseVisualStyleBackColor = True
        '
        'swfcbIncludeDocProperties
        '
        Me.swfcbIncludeDocProperties.AutoSize = True
        Me.swfcbIncludeDocProperties.Location = New System.Drawing.Point(34, 32)
        Me.swfcbIncludeDocProperties.Name = "swfcbIncludeDocProperties"
        Me.swfcbIncludeDocProperties.Size = New System.Drawing.Size(133, 17)
        Me.swfcbIncludeDocProperties.TabIndex = 56
        Me.swfcbIncludeDocProperties.Text = "Propriété du document"
        Me.swfcbIncludeDocProperties.UseVisualStyleBackColor = True
        '
        'swfupPPTPDFOptions
        '
        Me.swfupPPTPDFOptions.AlwaysRefresh = True
        Me.swfupPPTPDFOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupPPTPDFOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPPTPDFOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPPTPDFOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupPPTPDFOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupPPTPDFOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupPPTPDFOptions.BorderWidht = 1
        Me.swfupPPTPDFOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swfupPPTPDFOptions.Controls.Add(Me.swfcbBitmapMissingFonts)
        Me.swfupPPTPDFOptions.Controls.Add(Me.swfcbUseISO19005_1)
        Me.swfupPPTPDFOptions.Expand = True
        Me.swfupPPTPDFOptions.ExpandHight = 200
        Me.swfupPPTPDFOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupPPTPDFOptions.Location = New System.Drawing.Point(13, 252)
        Me.swfupPPTPDFOptions.Name = "swfupPPTPDFOptions"
        Me.swfupPPTPDFOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.swfupPPTPDFOptions.ShowHighlight = False
        Me.swfupPPTPDFOptions.Size = New System.Drawing.Size(791, 87)
        Me.swfupPPTPDFOptions.StepLine = 15
        Me.swfupPPTPDFOptions.TabIndex = 97
        Me.swfupPPTPDFOptions.Text = "Options PDF"
        Me.swfupPPTPDFOptions.Title = "Options PDF"
        Me.swfupPPTPDFOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupPPTPDFOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbBitmapMissingFonts
        '
        Me.swfcbBitmapMissingFonts.AutoSize = True
        Me.swfcbBitmapMissingFonts.Location = New System.Drawing.Point(34, 56)
        Me.swfcbBitmapMissingFonts.Name = "swfcbBitmapMissingFonts"
        Me.swfcbBitmapMissingFonts.Size = New System.Drawing.Size(343, 17)
        Me.swfcbBitmapMissingFonts.TabIndex = 57
        Me.swfcbBitmapMissingFonts.Text = "Texte de bitmap quand les polices ne peuvent pas etre incorporées"
        Me.swfcbBitmapMissingFonts.UseVisualStyleBackColor = True
        '
        'swfcbUseISO19005_1
        '
        Me.swfcbUseISO19005_1.AutoSize = True
        Me.swfcbUseISO19005_1.Location = New System.Drawing.Point(34, 33)
        Me.swfcbUseISO19005_1.Name = "swfcbUseISO19005_1"
        Me.swfcbUseISO19005_1.Size = New System.Drawing.Size(114, 17)
        Me.swfcbUseISO19005_1.TabIndex = 56
        Me.swfcbUseISO19005_1.Text = "Compatible PDF/A"
        Me.swfcbUseISO19005_1.UseVisualStyleBackColor = True
        '
        'swfcbIncludeMarkup
        '
        Me.swfcbIncludeMarkup.AutoSize = True
        Me.swfcbIncludeMarkup.Location = New System.Drawing.Point(20, 139)
        Me.swfcbIncludeMarkup.Name = "swfcbIncludeMarkup"
        Me.swfcbIncludeMarkup.Size = New System.Drawing.Size(171, 17)
        Me.swfcbIncludeMarkup.TabIndex = 56
        Me.swfcbIncludeMarkup.Text = "Inclure les entrées manuscrites"
        Me.swfcbIncludeMarkup.UseVisualStyleBackColor = True
        '
        'swfcbPrintHiddenSlides
        '
        Me.swfcbPrintHiddenSlides.AutoSize = True
        Me.swfcbPrintHiddenSlides.Location = New System.Drawing.Point(20, 116)
        Me.swfcbPrintHiddenSlides.Name = "swfcbPrintHiddenSlides"
        Me.swfcbPrintHiddenSlides.Size = New System.Drawing.Size(183, 17)
        Me.swfcbPrintHiddenSlides.TabIndex = 56
        Me.swfcbPrintHiddenSlides.Text = "Inclure les diapositives masquées"
        Me.swfcbPrintHiddenSlides.UseVisualStyleBackColor = True
        '
        'swfcbFrameSlides
        '
        Me.swfcbFrameSlides.AutoSize = True
        Me.swfcbFrameSlides.Location = New System.Drawing.Point(20, 93)
        Me.swfcbFrameSlides.Name = "swfcbFrameSlides"
        Me.swfcbFrameSlides.Size = New System.Drawing.Size(143, 17)
        Me.swfcbFrameSlides.TabIndex = 56
        Me.swfcbFrameSlides.Text = "Encadrer les diapositives"
        Me.swfcbFrameSlides.UseVisualStyleBackColor = True
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.upPublisherOptions)
        Me.TabPage19.Location = New System.Drawing.Point(4, 22)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Size = New System.Drawing.Size(830, 588)
        Me.TabPage19.TabIndex = 9
        Me.TabPage19.Text = "Publisher"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'upPublisherOptions
        '
        Me.upPublisherOptions.AlwaysRefresh = True
        Me.upPublisherOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upPublisherOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upPublisherOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.upPublisherOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upPublisherOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upPublisherOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upPublisherOptions.BorderWidht = 1
        Me.upPublisherOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.upPublisherOptions.Controls.Add(Me.upPubPicture)
        Me.upPublisherOptions.Controls.Add(Me.TableLayoutPanel17)
        Me.upPublisherOptions.Controls.Add(Me.swfupPUBIncludeOptions)
        Me.upPublisherOptions.Controls.Add(Me.swfupPUBPDFOptions)
        Me.upPublisherOptions.Expand = True
        Me.upPublisherOptions.ExpandHight = 200
        Me.upPublisherOptions.ForeColor = System.Drawing.Color.Black
        Me.upPublisherOptions.Location = New System.Drawing.Point(5, 5)
        Me.upPublisherOptions.Name = "upPublisherOptions"
        Me.upPublisherOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rectangle
        Me.upPublisherOptions.ShowHighlight = False
        Me.upPublisherOptions.Size = New System.Drawing.Size(822, 260)
        Me.upPublisherOptions.StepLine = 15
        Me.upPublisherOptions.TabIndex = 97
        Me.upPublisherOptions.Text = "Options d'export Publisher"
        Me.upPublisherOptions.Title = "Options d'export Publisher"
        Me.upPublisherOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upPublisherOptions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'upPubPicture
        '
        Me.upPubPicture.AlwaysRefresh = True
        Me.upPubPicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upPubPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upPubPicture.BackColorTitle = System.Drawing.Color.Empty
        Me.upPubPicture.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upPubPicture.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upPubPicture.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upPubPicture.BorderWidht = 1
        Me.upPubPicture.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.upPubPicture.Controls.Add(Me.TableLayoutPanel18)
        Me.upPubPicture.Expand = True
        Me.upPubPicture.ExpandHight = 200
        Me.upPubPicture.ForeColor = System.Drawing.Color.Black
        Me.upPubPicture.Location = New System.Drawing.Point(13, 264)
        Me.upPubPicture.Name = "upPubPicture"
        Me.upPubPicture.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.upPubPicture.ShowHighlight = False
        Me.upPubPicture.Size = New System.Drawing.Size(803, 65)
        Me.upPubPicture.StepLine = 15
        Me.upPubPicture.TabIndex = 99
        Me.upPubPicture.Text = "Images"
        Me.upPubPicture.Title = "Images"
        Me.upPubPicture.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upPubPicture.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.upPubPicture.Visible = False
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel18.ColumnCount = 5
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.swflSousEchantIf, 2, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.swflSousEchant, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.swfcbPubColorDownsampleThreshold, 3, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.swfcbPUBColorDownsampleTarget, 1, 0)
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(31, 28)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(769, 30)
        Me.TableLayoutPanel18.TabIndex = 102
        '
        'swflSousEchantIf
        '
        Me.swflSousEchantIf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflSousEchantIf.AutoSize = True
        Me.swflSousEchantIf.Location = New System.Drawing.Point(274, 8)
        Me.swflSousEchantIf.Name = "swflSousEchantIf"
        Me.swflSousEchantIf.Size = New System.Drawing.Size(74, 13)
        Me.swflSousEchantIf.TabIndex = 100
        Me.swflSousEchantIf.Text = " si au dessus: "
        '
        'swflSousEchant
        '
        Me.swflSousEchant.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflSousEchant.AutoSize = True
        Me.swflSousEchant.Location = New System.Drawing.Point(3, 8)
        Me.swflSousEchant.Name = "swflSousEchant"
        Me.swflSousEchant.Size = New System.Drawing.Size(115, 13)
        Me.swflSousEchant.TabIndex = 100
        Me.swflSousEchant.Text = "Sous-échantillonner à :"
        '
        'swfcbPubColorDownsampleThreshold
        '
        Me.swfcbPubColorDownsampleThreshold.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbPubColorDownsampleThreshold.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbPubColorDownsampleThreshold.FormattingEnabled = True
        Me.swfcbPubColorDownsampleThreshold.Items.AddRange(New Object() {"96 ppp", "150 ppp", "180 ppp", "450 ppp", "900 ppp"})
        Me.swfcbPubColorDownsampleThreshold.Location = New System.Drawing.Point(354, 4)
        Me.swfcbPubColorDownsampleThreshold.Name = "swfcbPubColorDownsampleThreshold"
        Me.swfcbPubColorDownsampleThreshold.Size = New System.Drawing.Size(144, 21)
        Me.swfcbPubColorDownsampleThreshold.TabIndex = 101
        '
        'swfcbPUBColorDownsampleTarget
        '
        Me.swfcbPUBColorDownsampleTarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbPUBColorDownsampleTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbPUBColorDownsampleTarget.FormattingEnabled = True
        Me.swfcbPUBColorDownsampleTarget.Items.AddRange(New Object() {"96 ppp", "120 ppp", "150 ppp", "300 ppp", "600 ppp"})
        Me.swfcbPUBColorDownsampleTarget.Location = New System.Drawing.Point(124, 4)
        Me.swfcbPUBColorDownsampleTarget.Name = "swfcbPUBColorDownsampleTarget"
        Me.swfcbPUBColorDownsampleTarget.Size = New System.Drawing.Size(144, 21)
        Me.swfcbPUBColorDownsampleTarget.TabIndex = 101
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel17.ColumnCount = 2
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.swflPubQuality, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.swfcbQualityPublisher, 1, 0)
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(13, 32)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(800, 30)
        Me.TableLayoutPanel17.TabIndex = 102
        '
        'swflPubQuality
        '
        Me.swflPubQuality.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflPubQuality.AutoSize = True
        Me.swflPubQuality.Location = New System.Drawing.Point(3, 8)
        Me.swflPubQuality.Name = "swflPubQuality"
        Me.swflPubQuality.Size = New System.Drawing.Size(100, 13)
        Me.swflPubQuality.TabIndex = 100
        Me.swflPubQuality.Text = "Qualité d'impression"
        '
        'swfcbQualityPublisher
        '
        Me.swfcbQualityPublisher.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbQualityPublisher.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbQualityPublisher.FormattingEnabled = True
        Me.swfcbQualityPublisher.Items.AddRange(New Object() {"Taille minimale", "Standard", "Impression de haute qualité", "Presse commerciale", "Personnalisé"})
        Me.swfcbQualityPublisher.Location = New System.Drawing.Point(109, 4)
        Me.swfcbQualityPublisher.Name = "swfcbQualityPublisher"
        Me.swfcbQualityPublisher.Size = New System.Drawing.Size(300, 21)
        Me.swfcbQualityPublisher.TabIndex = 101
        '
        'swfupPUBIncludeOptions
        '
        Me.swfupPUBIncludeOptions.AlwaysRefresh = True
        Me.swfupPUBIncludeOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupPUBIncludeOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPUBIncludeOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPUBIncludeOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupPUBIncludeOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupPUBIncludeOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupPUBIncludeOptions.BorderWidht = 1
        Me.swfupPUBIncludeOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swfupPUBIncludeOptions.Controls.Add(Me.swfcbPUBDocStructureTags)
        Me.swfupPUBIncludeOptions.Controls.Add(Me.swfcbPubIncludeDocProperties)
        Me.swfupPUBIncludeOptions.Expand = True
        Me.swfupPUBIncludeOptions.ExpandHight = 200
        Me.swfupPUBIncludeOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupPUBIncludeOptions.Location = New System.Drawing.Point(13, 68)
        Me.swfupPUBIncludeOptions.Name = "swfupPUBIncludeOptions"
        Me.swfupPUBIncludeOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.swfupPUBIncludeOptions.ShowHighlight = False
        Me.swfupPUBIncludeOptions.Size = New System.Drawing.Size(803, 84)
        Me.swfupPUBIncludeOptions.StepLine = 15
        Me.swfupPUBIncludeOptions.TabIndex = 98
        Me.swfupPUBIncludeOptions.Text = "Inclure les informations non imprimables"
        Me.swfupPUBIncludeOptions.Title = "Inclure les informations non imprimables"
        Me.swfupPUBIncludeOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupPUBIncludeOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbPUBDocStructureTags
        '
        Me.swfcbPUBDocStructureTags.AutoSize = True
        Me.swfcbPUBDocStructureTags.Location = New System.Drawing.Point(34, 55)
        Me.swfcbPUBDocStructureTags.Name = "swfcbPUBDocStructureTags"
        Me.swfcbPUBDocStructureTags.Size = New System.Drawing.Size(271, 17)
        Me.swfcbPUBDocStructureTags.TabIndex = 57
        Me.swfcbPUBDocStructureTags.Text = "Balises de structure de document pour l'accessibilité"
        Me.swfcbPUBDocStructureTags.UseVisualStyleBackColor = True
        '
        'swfcbPubIncludeDocProperties
        '
        Me.swfcbPubIncludeDocProperties.AutoSize = True
        Me.swfcbPubIncludeDocProperties.Location = New System.Drawing.Point(34, 32)
        Me.swfcbPubIncludeDocProperties.Name = "swfcbPubIncludeDocProperties"
        Me.swfcbPubIncludeDocProperties.Size = New System.Drawing.Size(133, 17)
        Me.swfcbPubIncludeDocProperties.TabIndex = 56
        Me.swfcbPubIncludeDocProperties.Text = "Propriété du document"
        Me.swfcbPubIncludeDocProperties.UseVisualStyleBackColor = True
        '
        'swfupPUBPDFOptions
        '
        Me.swfupPUBPDFOptions.AlwaysRefresh = True
        Me.swfupPUBPDFOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupPUBPDFOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPUBPDFOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPUBPDFOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupPUBPDFOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupPUBPDFOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupPUBPDFOptions.BorderWidht = 1
        Me.swfupPUBPDFOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swfupPUBPDFOptions.Controls.Add(Me.swfcbPUBBitmapMissingFonts)
        Me.swfupPUBPDFOptions.Controls.Add(Me.swfcbPUBUseISO19005_1)
        Me.swfupPUBPDFOptions.Expand = True
        Me.swfupPUBPDFOptions.ExpandHight = 200
        Me.swfupPUBPDFOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupPUBPDFOptions.Location = New System.Drawing.Point(13, 158)
        Me.swfupPUBPDFOptions.Name = "swfupPUBPDFOptions"
        Me.swfupPUBPDFOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.swfupPUBPDFOptions.ShowHighlight = False
        Me.swfupPUBPDFOptions.Size = New System.Drawing.Size(803, 87)
        Me.swfupPUBPDFOptions.StepLine = 15
        Me.swfupPUBPDFOptions.TabIndex = 97
        Me.swfupPUBPDFOptions.Text = "Options PDF"
        Me.swfupPUBPDFOptions.Title = "Options PDF"
        Me.swfupPUBPDFOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupPUBPDFOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbPUBBitmapMissingFonts
        '
        Me.swfcbPUBBitmapMissingFonts.AutoSize = True
        Me.swfcbPUBBitmapMissingFonts.Location = New System.Drawing.Point(34, 56)
        Me.swfcbPUBBitmapMissingFonts.Name = "swfcbPUBBitmapMissingFonts"
        Me.swfcbPUBBitmapMissingFonts.Size = New System.Drawing.Size(343, 17)
        Me.swfcbPUBBitmapMissingFonts.TabIndex = 57
        Me.swfcbPUBBitmapMissingFonts.Text = "Texte de bitmap quand les polices ne peuvent pas etre incorporées"
        Me.swfcbPUBBitmapMissingFonts.UseVisualStyleBackColor = True
        '
        'swfcbPUBUseISO19005_1
        '
        Me.swfcbPUBUseISO19005_1.AutoSize = True
        Me.swfcbPUBUseISO19005_1.Location = New System.Drawing.Point(34, 33)
        Me.swfcbPUBUseISO19005_1.Name = "swfcbPUBUseISO19005_1"
        Me.swfcbPUBUseISO19005_1.Size = New System.Drawing.Size(114, 17)
        Me.swfcbPUBUseISO19005_1.TabIndex = 56
        Me.swfcbPUBUseISO19005_1.Text = "Compatible PDF/A"
        Me.swfcbPUBUseISO19005_1.UseVisualStyleBackColor = True
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.upVisioOptions)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(830, 588)
        Me.TabPage13.TabIndex = 10
        Me.TabPage13.Text = "Visio"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'upVisioOptions
        '
        Me.upVisioOptions.AlwaysRefresh = True
        Me.upVisioOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upVisioOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upVisioOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.upVisioOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upVisioOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upVisioOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upVisioOptions.BorderWidht = 1
        Me.upVisioOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.upVisioOptions.Controls.Add(Me.swfVisioFormatMini)
        Me.upVisioOptions.Controls.Add(Me.swfVisioFormatStandard)
        Me.upVisioOptions.Controls.Add(Me.upVisioIncludeNoPrint)
        Me.upVisioOptions.Controls.Add(Me.swfupVisioPDFOptions)
        Me.upVisioOptions.Controls.Add(Me.swfcbVisioBackGround)
        Me.upVisioOptions.Controls.Add(Me.swfcbVisioColorAsBlack)
        Me.upVisioOptions.Expand = True
        Me.upVisioOptions.ExpandHight = 200
        Me.upVisioOptions.ForeColor = System.Drawing.Color.Black
        Me.upVisioOptions.Location = New System.Drawing.Point(5, 5)
        Me.upVisioOptions.Name = "upVisioOptions"
        Me.upVisioOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rectangle
        Me.upVisioOptions.ShowHighlight = False
        Me.upVisioOptions.Size = New System.Drawing.Size(822, 321)
        Me.upVisioOptions.StepLine = 15
        Me.upVisioOptions.TabIndex = 97
        Me.upVisioOptions.Text = "Options d'export Visio"
        Me.upVisioOptions.Title = "Options d'export Visio"
        Me.upVisioOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upVisioOptions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfVisioFormatMini
        '
        Me.swfVisioFormatMini.AutoSize = True
        Me.swfVisioFormatMini.Location = New System.Drawing.Point(20, 61)
        Me.swfVisioFormatMini.Name = "swfVisioFormatMini"
        Me.swfVisioFormatMini.Size = New System.Drawing.Size(193, 17)
        Me.swfVisioFormatMini.TabIndex = 99
        Me.swfVisioFormatMini.Text = "Taille minimale (publication en ligne)"
        Me.swfVisioFormatMini.UseVisualStyleBackColor = True
        '
        'swfVisioFormatStandard
        '
        Me.swfVisioFormatStandard.AutoSize = True
        Me.swfVisioFormatStandard.Checked = True
        Me.swfVisioFormatStandard.Location = New System.Drawing.Point(20, 38)
        Me.swfVisioFormatStandard.Name = "swfVisioFormatStandard"
        Me.swfVisioFormatStandard.Size = New System.Drawing.Size(232, 17)
        Me.swfVisioFormatStandard.TabIndex = 99
        Me.swfVisioFormatStandard.TabStop = True
        Me.swfVisioFormatStandard.Text = "Standard (publication en ligne et impression)"
        Me.swfVisioFormatStandard.UseVisualStyleBackColor = True
        '
        'upVisioIncludeNoPrint
        '
        Me.upVisioIncludeNoPrint.AlwaysRefresh = True
        Me.upVisioIncludeNoPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upVisioIncludeNoPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upVisioIncludeNoPrint.BackColorTitle = System.Drawing.Color.Empty
        Me.upVisioIncludeNoPrint.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upVisioIncludeNoPrint.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upVisioIncludeNoPrint.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upVisioIncludeNoPrint.BorderWidht = 1
        Me.upVisioIncludeNoPrint.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.upVisioIncludeNoPrint.Controls.Add(Me.swfcbVisioStructureTags)
        Me.upVisioIncludeNoPrint.Controls.Add(Me.swfcbVisioIncludeDocProperties)
        Me.upVisioIncludeNoPrint.Expand = True
        Me.upVisioIncludeNoPrint.ExpandHight = 200
        Me.upVisioIncludeNoPrint.ForeColor = System.Drawing.Color.Black
        Me.upVisioIncludeNoPrint.Location = New System.Drawing.Point(13, 147)
        Me.upVisioIncludeNoPrint.Name = "upVisioIncludeNoPrint"
        Me.upVisioIncludeNoPrint.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.upVisioIncludeNoPrint.ShowHighlight = False
        Me.upVisioIncludeNoPrint.Size = New System.Drawing.Size(791, 84)
        Me.upVisioIncludeNoPrint.StepLine = 15
        Me.upVisioIncludeNoPrint.TabIndex = 98
        Me.upVisioIncludeNoPrint.Text = "Inclure les informations non imprimables"
        Me.upVisioIncludeNoPrint.Title = "Inclure les informations non imprimables"
        Me.upVisioIncludeNoPrint.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upVisioIncludeNoPrint.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbVisioStructureTags
        '
        Me.swfcbVisioStructureTags.AutoSize = True
        Me.swfcbVisioStructureTags.Location = New System.Drawing.Point(34, 55)
        Me.swfcbVisioStructureTags.Name = "swfcbVisioStructureTags"
        Me.swfcbVisioStructureTags.Size = New System.Drawing.Size(271, 17)
        Me.swfcbVisioStructureTags.TabIndex = 57
        Me.swfcbVisioStructureTags.Text = "Balises de structure de document pour l'accessibilité"
        Me.swfcbVisioStructureTags.UseVisualStyleBackColor = True
        '
        'swfcbVisioIncludeDocProperties
        '
        Me.swfcbVisioIncludeDocProperties.AutoSize = True
        Me.swfcbVisioIncludeDocProperties.Location = New System.Drawing.Point(34, 32)
        Me.swfcbVisioIncludeDocProperties.Name = "swfcbVisioIncludeDocProperties"
        Me.swfcbVisioIncludeDocProperties.Size = New System.Drawing.Size(133, 17)
        Me.swfcbVisioIncludeDocProperties.TabIndex = 56
        Me.swfcbVisioIncludeDocProperties.Text = "Propriété du document"
        Me.swfcbVisioIncludeDocProperties.UseVisualStyleBackColor = True
        '
        'swfupVisioPDFOptions
        '
        Me.swfupVisioPDFOptions.AlwaysRefresh = True
        Me.swfupVisioPDFOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupVisioPDFOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupVisioPDFOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupVisioPDFOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupVisioPDFOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupVisioPDFOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupVisioPDFOptions.BorderWidht = 1
        Me.swfupVisioPDFOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.PrimaryColor
        Me.swfupVisioPDFOptions.Controls.Add(Me.swfcbVisioUseISO19005_1)
        Me.swfupVisioPDFOptions.Expand = True
        Me.swfupVisioPDFOptions.ExpandHight = 200
        Me.swfupVisioPDFOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupVisioPDFOptions.Location = New System.Drawing.Point(13, 237)
        Me.swfupVisioPDFOptions.Name = "swfupVisioPDFOptions"
        Me.swfupVisioPDFOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Trait
        Me.swfupVisioPDFOptions.ShowHighlight = False
        Me.swfupVisioPDFOptions.Size = New System.Drawing.Size(791, 58)
        Me.swfupVisioPDFOptions.StepLine = 15
        Me.swfupVisioPDFOptions.TabIndex = 97
        Me.swfupVisioPDFOptions.Text = "Options PDF"
        Me.swfupVisioPDFOptions.Title = "Options PDF"
        Me.swfupVisioPDFOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupVisioPDFOptions.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbVisioUseISO19005_1
        '
        Me.swfcbVisioUseISO19005_1.AutoSize = True
        Me.swfcbVisioUseISO19005_1.Location = New System.Drawing.Point(34, 33)
        Me.swfcbVisioUseISO19005_1.Name = "swfcbVisioUseISO19005_1"
        Me.swfcbVisioUseISO19005_1.Size = New System.Drawing.Size(114, 17)
        Me.swfcbVisioUseISO19005_1.TabIndex = 56
        Me.swfcbVisioUseISO19005_1.Text = "Compatible PDF/A"
        Me.swfcbVisioUseISO19005_1.UseVisualStyleBackColor = True
        '
        'swfcbVisioBackGround
        '
        Me.swfcbVisioBackGround.AutoSize = True
        Me.swfcbVisioBackGround.Location = New System.Drawing.Point(20, 116)
        Me.swfcbVisioBackGround.Name = "swfcbVisioBackGround"
        Me.swfcbVisioBackGround.Size = New System.Drawing.Size(93, 17)
        Me.swfcbVisioBackGround.TabIndex = 56
        Me.swfcbVisioBackGround.Text = "Inclure le fond"
        Me.swfcbVisioBackGround.UseVisualStyleBackColor = True
        '
        'swfcbVisioColorAsBlack
        '
        Me.swfcbVisioColorAsBlack.AutoSize = True
        Me.swfcbVisioColorAsBlack.Location = New System.Drawing.Point(20, 93)
        Me.swfcbVisioColorAsBlack.Name = "swfcbVisioColorAsBlack"
        Me.swfcbVisioColorAsBlack.Size = New System.Drawing.Size(102, 17)
        Me.swfcbVisioColorAsBlack.TabIndex = 56
        Me.swfcbVisioColorAsBlack.Text = "Couleurs en noir"
        Me.swfcbVisioColorAsBlack.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(4, 4)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(834, 584)
        Me.Panel6.TabIndex = 29
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.SplitContainer1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1088, 598)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.swftvSettings)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.swftpSettings)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(4)
        Me.SplitContainer1.Size = New System.Drawing.Size(1082, 592)
        Me.SplitContainer1.SplitterDistance = 236
        Me.SplitContainer1.TabIndex = 98
        '
        'swftvSettings
        '
        Me.swftvSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swftvSettings.ImageIndex = 14
        Me.swftvSettings.ImageList = Me.swfilIcones16x16
        Me.swftvSettings.ItemHeight = 20
        Me.swftvSettings.Location = New System.Drawing.Point(4, 4)
        Me.swftvSettings.Name = "swftvSettings"
        TreeNode6.ImageIndex = 15
        TreeNode6.Name = "Noeud4"
        TreeNode6.SelectedImageIndex = 15
        TreeNode6.Tag = "1"
        TreeNode6.Text = "eDrawing"
        TreeNode7.ImageIndex = 16
        TreeNode7.Name = "Noeud5"
        TreeNode7.SelectedImageIndex = 16
        TreeNode7.Tag = "2"
        TreeNode7.Text = "PDF"
        TreeNode8.ImageKey = "DrawingDXF.png"
        TreeNode8.Name = "Noeud6"
        TreeNode8.SelectedImageIndex = 17
        TreeNode8.Tag = "3"
        TreeNode8.Text = "DXF de mise en plan"
        TreeNode9.ImageKey = "TolDXF.gif"
        TreeNode9.Name = "Noeud7"
        TreeNode9.SelectedImageIndex = 18
        TreeNode9.Tag = "4"
        TreeNode9.Text = "DXF pièce de tôlerie"
        TreeNode10.ImageKey = "Tampon.png"
        TreeNode10.Name = "Noeud8"
        TreeNode10.SelectedImageIndex = 19
        TreeNode10.Tag = "5"
        TreeNode10.Text = "Tampon"
        TreeNode11.ImageKey = "Part-2017-16.png"
        TreeNode11.Name = "Noeud9"
        TreeNode11.SelectedImageIndex = 20
        TreeNode11.Tag = "6"
        TreeNode11.Text = "Export 3D"
        TreeNode12.ImageIndex = 21
        TreeNode12.Name = "Nœud0"
        TreeNode12.SelectedImageIndex = 21
        TreeNode12.Tag = "7"
        TreeNode12.Text = "Calque de mise en plan"
        TreeNode13.ImageKey = "Settings.png"
        TreeNode13.Name = "Noeud1"
        TreeNode13.SelectedImageIndex = 14
        TreeNode13.Tag = "0"
        TreeNode13.Text = "Général"
        Me.swftvSettings.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode13})
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
End Namespace
