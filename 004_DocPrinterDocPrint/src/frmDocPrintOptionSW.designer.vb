Partial Class frmDocPrintOptionSW
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocPrintOptionSW))
        Me.swftsToolsBarUp = New System.Windows.Forms.ToolStrip()
        Me.tsPrinters = New System.Windows.Forms.ToolStripButton()
        Me.tsFormats = New System.Windows.Forms.ToolStripButton()
        Me.tsOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfilIconesSW = New System.Windows.Forms.ImageList(Me.components)
        Me.swffbdPathFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.swfofdFiles = New System.Windows.Forms.OpenFileDialog()
        Me.swfsfdFile = New System.Windows.Forms.SaveFileDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.swftcScreens = New System.Windows.Forms.TabControl()
        Me.tpDefinitionPrinters = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.swfgbManyPrinters = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.GroupBox14 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.GroupBox13 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbAutoThis = New System.Windows.Forms.RadioButton()
        Me.swfrbHorizontalThis = New System.Windows.Forms.RadioButton()
        Me.swfrbVerticalThis = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.swfrbFitPageThis = New System.Windows.Forms.RadioButton()
        Me.swfnudScaleThis = New System.Windows.Forms.NumericUpDown()
        Me.swfrbCustomThis = New System.Windows.Forms.RadioButton()
        Me.GroupBox11 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbShowDriverThis = New System.Windows.Forms.Button()
        Me.swfcbPrintersListThis = New System.Windows.Forms.ComboBox()
        Me.swfcbPrinterColorThis = New System.Windows.Forms.CheckBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.swfcbPrinterForFormat = New System.Windows.Forms.ComboBox()
        Me.swfbSavePrinterSettingsThis = New System.Windows.Forms.Button()
        Me.swfrbManyPrinters = New System.Windows.Forms.RadioButton()
        Me.swfgbOnlyOnePrinter = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.GroupBox8 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbAutoOne = New System.Windows.Forms.RadioButton()
        Me.swfrbHorizontalOne = New System.Windows.Forms.RadioButton()
        Me.swfrbVerticalOne = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.swfrbFitPageOne = New System.Windows.Forms.RadioButton()
        Me.swfnudScaleOne = New System.Windows.Forms.NumericUpDown()
        Me.swfrbCustomOne = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbShowDriverOne = New System.Windows.Forms.Button()
        Me.swfcbPrintersListOne = New System.Windows.Forms.ComboBox()
        Me.swfcbPrinterColorOne = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.swfrbOnlyOnePrinter = New System.Windows.Forms.RadioButton()
        Me.swfbSavePrinterSettingsOne = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.tpDefintionFormats = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.swfcbPrintersListFormat = New System.Windows.Forms.ComboBox()
        Me.swfgbMapping = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.swfbMappingFormats = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.swfbMappingWidth = New System.Windows.Forms.Button()
        Me.swfgbAllFormats = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.swfcbFormatC6 = New System.Windows.Forms.ComboBox()
        Me.swfcbFormatC5 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatC4 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.swfcbFormatC3 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.swfcbFormatC2 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatA4 = New System.Windows.Forms.ComboBox()
        Me.swfcbFormatC1 = New System.Windows.Forms.ComboBox()
        Me.swfcbFormatA3 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.swfcbFormatA2 = New System.Windows.Forms.ComboBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatA1 = New System.Windows.Forms.ComboBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatA0 = New System.Windows.Forms.ComboBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatOther = New System.Windows.Forms.ComboBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatA = New System.Windows.Forms.ComboBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatB = New System.Windows.Forms.ComboBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatC = New System.Windows.Forms.ComboBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatD = New System.Windows.Forms.ComboBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.swfcbFormatE = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.swfcbFormatPart = New System.Windows.Forms.ComboBox()
        Me.swfcbFormatAssembly = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tpOptionEdition = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfnudPropertiesCount = New System.Windows.Forms.NumericUpDown()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.swfpGroupeProperties = New System.Windows.Forms.Panel()
        Me.LabelNom = New System.Windows.Forms.Label()
        Me.LabelValue = New System.Windows.Forms.Label()
        Me.swflEgality01 = New System.Windows.Forms.Label()
        Me.swflItem01 = New System.Windows.Forms.Label()
        Me.swfbPropertyAuto01 = New System.Windows.Forms.Button()
        Me.swftbPropertyValue01 = New System.Windows.Forms.TextBox()
        Me.swftbPropertyName01 = New System.Windows.Forms.TextBox()
        Me.swfcbProperties = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflTempo = New System.Windows.Forms.Label()
        Me.swfnudWait = New System.Windows.Forms.NumericUpDown()
        Me.swfcbPrintOutOfDate = New System.Windows.Forms.CheckBox()
        Me.swfcbZoomToFit = New System.Windows.Forms.CheckBox()
        Me.swfcbRebuild = New System.Windows.Forms.CheckBox()
        Me.swfcbPrintQuality = New System.Windows.Forms.CheckBox()
        Me.swfcbViewOnly = New System.Windows.Forms.CheckBox()
        Me.swfgbPrinting = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbPrintingType = New System.Windows.Forms.CheckBox()
        Me.swfnudNumberPrinting = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.swfgbOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.GroupBox21 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbReducePrinter = New System.Windows.Forms.CheckBox()
        Me.swfrbPrintScaleAuto = New System.Windows.Forms.RadioButton()
        Me.swfcbPrintToFormat = New System.Windows.Forms.ComboBox()
        Me.swfrbPrintToFormat = New System.Windows.Forms.RadioButton()
        Me.GroupBox22 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.swfrbPrintAllSheets = New System.Windows.Forms.RadioButton()
        Me.swftbPrintNumberSheet = New System.Windows.Forms.TextBox()
        Me.swfrbPrintActiveSheet = New System.Windows.Forms.RadioButton()
        Me.swfrbPrintNumberSheet = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.tsspbJauge = New System.Windows.Forms.ProgressBar()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbOk = New System.Windows.Forms.Button()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.swftTitle = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.swftsToolsBarUp.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.swftcScreens.SuspendLayout()
        Me.tpDefinitionPrinters.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.swfgbManyPrinters.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.swfnudScaleThis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.swfgbOnlyOnePrinter.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.swfnudScaleOne, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.tpDefintionFormats.SuspendLayout()
        Me.swfgbMapping.SuspendLayout()
        Me.swfgbAllFormats.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOptionEdition.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        CType(Me.swfnudPropertiesCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swfpGroupeProperties.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.swfnudWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swfgbPrinting.SuspendLayout()
        CType(Me.swfnudNumberPrinting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swfgbOptions.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.SuspendLayout()
        '
        'swftsToolsBarUp
        '
        Me.swftsToolsBarUp.AutoSize = False
        Me.swftsToolsBarUp.BackColor = System.Drawing.SystemColors.ControlLight
        Me.swftsToolsBarUp.Dock = System.Windows.Forms.DockStyle.Left
        Me.swftsToolsBarUp.Font = New System.Drawing.Font("Arial Narrow", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.swftsToolsBarUp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPrinters, Me.tsFormats, Me.tsOptions, Me.ToolStripSeparator2})
        Me.swftsToolsBarUp.Location = New System.Drawing.Point(0, 0)
        Me.swftsToolsBarUp.Name = "swftsToolsBarUp"
        Me.swftsToolsBarUp.Padding = New System.Windows.Forms.Padding(0)
        Me.swftsToolsBarUp.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.swftsToolsBarUp.Size = New System.Drawing.Size(180, 625)
        Me.swftsToolsBarUp.TabIndex = 5
        '
        'tsPrinters
        '
        Me.tsPrinters.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.tsPrinters.Image = CType(resources.GetObject("tsPrinters.Image"), System.Drawing.Image)
        Me.tsPrinters.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsPrinters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsPrinters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPrinters.Margin = New System.Windows.Forms.Padding(5, 1, 5, 2)
        Me.tsPrinters.Name = "tsPrinters"
        Me.tsPrinters.Size = New System.Drawing.Size(169, 36)
        Me.tsPrinters.Text = "Imprimantes"
        '
        'tsFormats
        '
        Me.tsFormats.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.tsFormats.Image = CType(resources.GetObject("tsFormats.Image"), System.Drawing.Image)
        Me.tsFormats.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsFormats.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsFormats.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsFormats.Margin = New System.Windows.Forms.Padding(5, 1, 5, 2)
        Me.tsFormats.Name = "tsFormats"
        Me.tsFormats.Size = New System.Drawing.Size(169, 36)
        Me.tsFormats.Text = "Formats"
        '
        'tsOptions
        '
        Me.tsOptions.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.tsOptions.Image = CType(resources.GetObject("tsOptions.Image"), System.Drawing.Image)
        Me.tsOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOptions.Margin = New System.Windows.Forms.Padding(5, 1, 5, 2)
        Me.tsOptions.Name = "tsOptions"
        Me.tsOptions.Size = New System.Drawing.Size(169, 32)
        Me.tsOptions.Text = "Options"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(179, 6)
        '
        'swfilIconesSW
        '
        Me.swfilIconesSW.ImageStream = CType(resources.GetObject("swfilIconesSW.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIconesSW.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIconesSW.Images.SetKeyName(0, "Icone Part.gif")
        Me.swfilIconesSW.Images.SetKeyName(1, "Icone Assembly.gif")
        Me.swfilIconesSW.Images.SetKeyName(2, "Icone Drawing.gif")
        Me.swfilIconesSW.Images.SetKeyName(3, "Folder.gif")
        Me.swfilIconesSW.Images.SetKeyName(4, "Favori.gif")
        Me.swfilIconesSW.Images.SetKeyName(5, "Icone OK.gif")
        Me.swfilIconesSW.Images.SetKeyName(6, "Icone Failed.gif")
        Me.swfilIconesSW.Images.SetKeyName(7, "Icone Warning.gif")
        '
        'swfofdFiles
        '
        Me.swfofdFiles.Multiselect = True
        Me.swfofdFiles.ShowReadOnly = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel2.Controls.Add(Me.swftcScreens)
        Me.Panel2.Location = New System.Drawing.Point(182, 43)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(823, 540)
        Me.Panel2.TabIndex = 28
        '
        'swftcScreens
        '
        Me.swftcScreens.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftcScreens.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.swftcScreens.Controls.Add(Me.tpDefinitionPrinters)
        Me.swftcScreens.Controls.Add(Me.tpDefintionFormats)
        Me.swftcScreens.Controls.Add(Me.tpOptionEdition)
        Me.swftcScreens.Location = New System.Drawing.Point(3, 0)
        Me.swftcScreens.Name = "swftcScreens"
        Me.swftcScreens.SelectedIndex = 0
        Me.swftcScreens.Size = New System.Drawing.Size(814, 537)
        Me.swftcScreens.TabIndex = 2
        '
        'tpDefinitionPrinters
        '
        Me.tpDefinitionPrinters.AutoScroll = True
        Me.tpDefinitionPrinters.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tpDefinitionPrinters.Controls.Add(Me.Panel3)
        Me.tpDefinitionPrinters.Controls.Add(Me.Label29)
        Me.tpDefinitionPrinters.Location = New System.Drawing.Point(4, 25)
        Me.tpDefinitionPrinters.Name = "tpDefinitionPrinters"
        Me.tpDefinitionPrinters.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDefinitionPrinters.Size = New System.Drawing.Size(806, 508)
        Me.tpDefinitionPrinters.TabIndex = 2
        Me.tpDefinitionPrinters.Text = "Definition imprimantes"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel3.Controls.Add(Me.swfgbManyPrinters)
        Me.Panel3.Controls.Add(Me.swfgbOnlyOnePrinter)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 28)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(800, 477)
        Me.Panel3.TabIndex = 7
        '
        'swfgbManyPrinters
        '
        Me.swfgbManyPrinters.AlwaysRefresh = True
        Me.swfgbManyPrinters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbManyPrinters.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbManyPrinters.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbManyPrinters.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfgbManyPrinters.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfgbManyPrinters.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfgbManyPrinters.BorderWidht = 1
        Me.swfgbManyPrinters.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.swfgbManyPrinters.Controls.Add(Me.GroupBox14)
        Me.swfgbManyPrinters.Controls.Add(Me.swfrbManyPrinters)
        Me.swfgbManyPrinters.Expand = True
        Me.swfgbManyPrinters.ExpandHight = 200
        Me.swfgbManyPrinters.ForeColor = System.Drawing.Color.Black
        Me.swfgbManyPrinters.Location = New System.Drawing.Point(8, 206)
        Me.swfgbManyPrinters.Name = "swfgbManyPrinters"
        Me.swfgbManyPrinters.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style2
        Me.swfgbManyPrinters.ShowHighlight = False
        Me.swfgbManyPrinters.Size = New System.Drawing.Size(784, 227)
        Me.swfgbManyPrinters.StepLine = 9
        Me.swfgbManyPrinters.TabIndex = 6
        Me.swfgbManyPrinters.Title = ""
        Me.swfgbManyPrinters.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfgbManyPrinters.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'GroupBox14
        '
        Me.GroupBox14.AlwaysRefresh = True
        Me.GroupBox14.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox14.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox14.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox14.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox14.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox14.BorderWidht = 1
        Me.GroupBox14.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox14.Controls.Add(Me.GroupBox13)
        Me.GroupBox14.Controls.Add(Me.GroupBox12)
        Me.GroupBox14.Controls.Add(Me.GroupBox11)
        Me.GroupBox14.Controls.Add(Me.Label38)
        Me.GroupBox14.Controls.Add(Me.swfcbPrinterForFormat)
        Me.GroupBox14.Controls.Add(Me.swfbSavePrinterSettingsThis)
        Me.GroupBox14.Expand = True
        Me.GroupBox14.ExpandHight = 183
        Me.GroupBox14.ForeColor = System.Drawing.Color.Black
        Me.GroupBox14.Location = New System.Drawing.Point(10, 32)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style1
        Me.GroupBox14.ShowHighlight = False
        Me.GroupBox14.Size = New System.Drawing.Size(771, 183)
        Me.GroupBox14.StepLine = 15
        Me.GroupBox14.TabIndex = 2
        Me.GroupBox14.Text = "Definition du format                                            "
        Me.GroupBox14.Title = "Definition du format                                            "
        Me.GroupBox14.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox14.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'GroupBox13
        '
        Me.GroupBox13.AlwaysRefresh = True
        Me.GroupBox13.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox13.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox13.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox13.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox13.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox13.BorderWidht = 1
        Me.GroupBox13.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox13.Controls.Add(Me.swfrbAutoThis)
        Me.GroupBox13.Controls.Add(Me.swfrbHorizontalThis)
        Me.GroupBox13.Controls.Add(Me.swfrbVerticalThis)
        Me.GroupBox13.Expand = True
        Me.GroupBox13.ExpandHight = 107
        Me.GroupBox13.ForeColor = System.Drawing.Color.Black
        Me.GroupBox13.Location = New System.Drawing.Point(563, 31)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style4
        Me.GroupBox13.ShowHighlight = False
        Me.GroupBox13.Size = New System.Drawing.Size(140, 105)
        Me.GroupBox13.StepLine = 15
        Me.GroupBox13.TabIndex = 59
        Me.GroupBox13.Text = "Orientation"
        Me.GroupBox13.Title = "Orientation"
        Me.GroupBox13.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox13.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfrbAutoThis
        '
        Me.swfrbAutoThis.AutoSize = True
        Me.swfrbAutoThis.Checked = True
        Me.swfrbAutoThis.Location = New System.Drawing.Point(33, 78)
        Me.swfrbAutoThis.Name = "swfrbAutoThis"
        Me.swfrbAutoThis.Size = New System.Drawing.Size(84, 17)
        Me.swfrbAutoThis.TabIndex = 5
        Me.swfrbAutoThis.TabStop = True
        Me.swfrbAutoThis.Text = "Automatique"
        Me.swfrbAutoThis.UseVisualStyleBackColor = True
        '
        'swfrbHorizontalThis
        '
        Me.swfrbHorizontalThis.AutoSize = True
        Me.swfrbHorizontalThis.Location = New System.Drawing.Point(33, 31)
        Me.swfrbHorizontalThis.Name = "swfrbHorizontalThis"
        Me.swfrbHorizontalThis.Size = New System.Drawing.Size(72, 17)
        Me.swfrbHorizontalThis.TabIndex = 3
        Me.swfrbHorizontalThis.Text = "Horizontal"
        Me.swfrbHorizontalThis.UseVisualStyleBackColor = True
        '
        'swfrbVerticalThis
        '
        Me.swfrbVerticalThis.AutoSize = True
        Me.swfrbVerticalThis.Location = New System.Drawing.Point(33, 55)
        Me.swfrbVerticalThis.Name = "swfrbVerticalThis"
        Me.swfrbVerticalThis.Size = New System.Drawing.Size(60, 17)
        Me.swfrbVerticalThis.TabIndex = 4
        Me.swfrbVerticalThis.Text = "Vertical"
        Me.swfrbVerticalThis.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.AlwaysRefresh = True
        Me.GroupBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox12.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox12.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox12.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox12.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox12.BorderWidht = 1
        Me.GroupBox12.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox12.Controls.Add(Me.Label40)
        Me.GroupBox12.Controls.Add(Me.swfrbFitPageThis)
        Me.GroupBox12.Controls.Add(Me.swfnudScaleThis)
        Me.GroupBox12.Controls.Add(Me.swfrbCustomThis)
        Me.GroupBox12.Expand = True
        Me.GroupBox12.ExpandHight = 107
        Me.GroupBox12.ForeColor = System.Drawing.Color.Black
        Me.GroupBox12.Location = New System.Drawing.Point(354, 30)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style4
        Me.GroupBox12.ShowHighlight = False
        Me.GroupBox12.Size = New System.Drawing.Size(197, 107)
        Me.GroupBox12.StepLine = 15
        Me.GroupBox12.TabIndex = 58
        Me.GroupBox12.Text = "Echelle d'impression"
        Me.GroupBox12.Title = "Echelle d'impression"
        Me.GroupBox12.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox12.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(112, 83)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(15, 13)
        Me.Label40.TabIndex = 8
        Me.Label40.Text = "%"
        '
        'swfrbFitPageThis
        '
        Me.swfrbFitPageThis.AutoSize = True
        Me.swfrbFitPageThis.Checked = True
        Me.swfrbFitPageThis.Location = New System.Drawing.Point(34, 32)
        Me.swfrbFitPageThis.Name = "swfrbFitPageThis"
        Me.swfrbFitPageThis.Size = New System.Drawing.Size(105, 17)
        Me.swfrbFitPageThis.TabIndex = 5
        Me.swfrbFitPageThis.TabStop = True
        Me.swfrbFitPageThis.Text = "Echelle au mieux"
        Me.swfrbFitPageThis.UseVisualStyleBackColor = True
        '
        'swfnudScaleThis
        '
        Me.swfnudScaleThis.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.swfnudScaleThis.Location = New System.Drawing.Point(46, 80)
        Me.swfnudScaleThis.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.swfnudScaleThis.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.swfnudScaleThis.Name = "swfnudScaleThis"
        Me.swfnudScaleThis.Size = New System.Drawing.Size(61, 20)
        Me.swfnudScaleThis.TabIndex = 6
        Me.swfnudScaleThis.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'swfrbCustomThis
        '
        Me.swfrbCustomThis.AutoSize = True
        Me.swfrbCustomThis.Location = New System.Drawing.Point(34, 55)
        Me.swfrbCustomThis.Name = "swfrbCustomThis"
        Me.swfrbCustomThis.Size = New System.Drawing.Size(91, 17)
        Me.swfrbCustomThis.TabIndex = 4
        Me.swfrbCustomThis.Text = "Personnalisée"
        Me.swfrbCustomThis.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.AlwaysRefresh = True
        Me.GroupBox11.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox11.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox11.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox11.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox11.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox11.BorderWidht = 1
        Me.GroupBox11.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox11.Controls.Add(Me.swfbShowDriverThis)
        Me.GroupBox11.Controls.Add(Me.swfcbPrintersListThis)
        Me.GroupBox11.Controls.Add(Me.swfcbPrinterColorThis)
        Me.GroupBox11.Expand = True
        Me.GroupBox11.ExpandHight = 107
        Me.GroupBox11.ForeColor = System.Drawing.Color.Black
        Me.GroupBox11.Location = New System.Drawing.Point(36, 30)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style4
        Me.GroupBox11.ShowHighlight = False
        Me.GroupBox11.Size = New System.Drawing.Size(308, 107)
        Me.GroupBox11.StepLine = 15
        Me.GroupBox11.TabIndex = 57
        Me.GroupBox11.Text = "Imprimante"
        Me.GroupBox11.Title = "Imprimante"
        Me.GroupBox11.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox11.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfbShowDriverThis
        '
        Me.swfbShowDriverThis.Enabled = False
        Me.swfbShowDriverThis.Location = New System.Drawing.Point(152, 64)
        Me.swfbShowDriverThis.Name = "swfbShowDriverThis"
        Me.swfbShowDriverThis.Size = New System.Drawing.Size(103, 25)
        Me.swfbShowDriverThis.TabIndex = 8
        Me.swfbShowDriverThis.Text = "Propriétés"
        Me.swfbShowDriverThis.UseVisualStyleBackColor = True
        '
        'swfcbPrintersListThis
        '
        Me.swfcbPrintersListThis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbPrintersListThis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbPrintersListThis.FormattingEnabled = True
        Me.swfcbPrintersListThis.Location = New System.Drawing.Point(35, 25)
        Me.swfcbPrintersListThis.Name = "swfcbPrintersListThis"
        Me.swfcbPrintersListThis.Size = New System.Drawing.Size(250, 21)
        Me.swfcbPrintersListThis.TabIndex = 5
        '
        'swfcbPrinterColorThis
        '
        Me.swfcbPrinterColorThis.AutoSize = True
        Me.swfcbPrinterColorThis.Location = New System.Drawing.Point(48, 64)
        Me.swfcbPrinterColorThis.Name = "swfcbPrinterColorThis"
        Me.swfcbPrinterColorThis.Size = New System.Drawing.Size(62, 17)
        Me.swfcbPrinterColorThis.TabIndex = 6
        Me.swfcbPrinterColorThis.Text = "Couleur"
        Me.swfcbPrinterColorThis.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial Narrow", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label38.Location = New System.Drawing.Point(203, 148)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(447, 25)
        Me.Label38.TabIndex = 56
        Me.Label38.Text = "Imprimante specifique pour chaque format de plan "
        '
        'swfcbPrinterForFormat
        '
        Me.swfcbPrinterForFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbPrinterForFormat.FormattingEnabled = True
        Me.swfcbPrinterForFormat.Location = New System.Drawing.Point(208, 3)
        Me.swfcbPrinterForFormat.Name = "swfcbPrinterForFormat"
        Me.swfcbPrinterForFormat.Size = New System.Drawing.Size(176, 21)
        Me.swfcbPrinterForFormat.TabIndex = 0
        '
        'swfbSavePrinterSettingsThis
        '
        Me.swfbSavePrinterSettingsThis.Location = New System.Drawing.Point(71, 147)
        Me.swfbSavePrinterSettingsThis.Name = "swfbSavePrinterSettingsThis"
        Me.swfbSavePrinterSettingsThis.Size = New System.Drawing.Size(115, 27)
        Me.swfbSavePrinterSettingsThis.TabIndex = 22
        Me.swfbSavePrinterSettingsThis.Text = "Memoriser"
        Me.swfbSavePrinterSettingsThis.UseVisualStyleBackColor = True
        '
        'swfrbManyPrinters
        '
        Me.swfrbManyPrinters.AutoSize = True
        Me.swfrbManyPrinters.BackColor = System.Drawing.Color.Transparent
        Me.swfrbManyPrinters.Font = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swfrbManyPrinters.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfrbManyPrinters.Location = New System.Drawing.Point(32, 2)
        Me.swfrbManyPrinters.Name = "swfrbManyPrinters"
        Me.swfrbManyPrinters.Size = New System.Drawing.Size(431, 23)
        Me.swfrbManyPrinters.TabIndex = 1
        Me.swfrbManyPrinters.Text = "Definir des imprimantes en fonction des formats"
        Me.swfrbManyPrinters.UseVisualStyleBackColor = False
        '
        'swfgbOnlyOnePrinter
        '
        Me.swfgbOnlyOnePrinter.AlwaysRefresh = True
        Me.swfgbOnlyOnePrinter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbOnlyOnePrinter.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbOnlyOnePrinter.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbOnlyOnePrinter.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfgbOnlyOnePrinter.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfgbOnlyOnePrinter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfgbOnlyOnePrinter.BorderWidht = 1
        Me.swfgbOnlyOnePrinter.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.swfgbOnlyOnePrinter.Controls.Add(Me.GroupBox8)
        Me.swfgbOnlyOnePrinter.Controls.Add(Me.GroupBox9)
        Me.swfgbOnlyOnePrinter.Controls.Add(Me.GroupBox10)
        Me.swfgbOnlyOnePrinter.Controls.Add(Me.Label37)
        Me.swfgbOnlyOnePrinter.Controls.Add(Me.swfrbOnlyOnePrinter)
        Me.swfgbOnlyOnePrinter.Controls.Add(Me.swfbSavePrinterSettingsOne)
        Me.swfgbOnlyOnePrinter.Expand = True
        Me.swfgbOnlyOnePrinter.ExpandHight = 200
        Me.swfgbOnlyOnePrinter.ForeColor = System.Drawing.Color.Black
        Me.swfgbOnlyOnePrinter.Location = New System.Drawing.Point(8, 8)
        Me.swfgbOnlyOnePrinter.Name = "swfgbOnlyOnePrinter"
        Me.swfgbOnlyOnePrinter.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style2
        Me.swfgbOnlyOnePrinter.ShowHighlight = False
        Me.swfgbOnlyOnePrinter.Size = New System.Drawing.Size(784, 190)
        Me.swfgbOnlyOnePrinter.StepLine = 9
        Me.swfgbOnlyOnePrinter.TabIndex = 5
        Me.swfgbOnlyOnePrinter.Title = ""
        Me.swfgbOnlyOnePrinter.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfgbOnlyOnePrinter.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'GroupBox8
        '
        Me.GroupBox8.AlwaysRefresh = True
        Me.GroupBox8.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox8.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox8.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox8.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox8.BorderWidht = 1
        Me.GroupBox8.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox8.Controls.Add(Me.swfrbAutoOne)
        Me.GroupBox8.Controls.Add(Me.swfrbHorizontalOne)
        Me.GroupBox8.Controls.Add(Me.swfrbVerticalOne)
        Me.GroupBox8.Expand = True
        Me.GroupBox8.ExpandHight = 114
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(555, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style4
        Me.GroupBox8.ShowHighlight = False
        Me.GroupBox8.Size = New System.Drawing.Size(166, 114)
        Me.GroupBox8.StepLine = 15
        Me.GroupBox8.TabIndex = 58
        Me.GroupBox8.Text = "Orientation"
        Me.GroupBox8.Title = "Orientation"
        Me.GroupBox8.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox8.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfrbAutoOne
        '
        Me.swfrbAutoOne.AutoSize = True
        Me.swfrbAutoOne.Checked = True
        Me.swfrbAutoOne.Location = New System.Drawing.Point(32, 81)
        Me.swfrbAutoOne.Name = "swfrbAutoOne"
        Me.swfrbAutoOne.Size = New System.Drawing.Size(84, 17)
        Me.swfrbAutoOne.TabIndex = 5
        Me.swfrbAutoOne.TabStop = True
        Me.swfrbAutoOne.Text = "Automatique"
        Me.swfrbAutoOne.UseVisualStyleBackColor = True
        '
        'swfrbHorizontalOne
        '
        Me.swfrbHorizontalOne.AutoSize = True
        Me.swfrbHorizontalOne.Location = New System.Drawing.Point(32, 34)
        Me.swfrbHorizontalOne.Name = "swfrbHorizontalOne"
        Me.swfrbHorizontalOne.Size = New System.Drawing.Size(72, 17)
        Me.swfrbHorizontalOne.TabIndex = 3
        Me.swfrbHorizontalOne.Text = "Horizontal"
        Me.swfrbHorizontalOne.UseVisualStyleBackColor = True
        '
        'swfrbVerticalOne
        '
        Me.swfrbVerticalOne.AutoSize = True
        Me.swfrbVerticalOne.Location = New System.Drawing.Point(32, 58)
        Me.swfrbVerticalOne.Name = "swfrbVerticalOne"
        Me.swfrbVerticalOne.Size = New System.Drawing.Size(60, 17)
        Me.swfrbVerticalOne.TabIndex = 4
        Me.swfrbVerticalOne.Text = "Vertical"
        Me.swfrbVerticalOne.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.AlwaysRefresh = True
        Me.GroupBox9.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox9.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox9.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox9.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox9.BorderWidht = 1
        Me.GroupBox9.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox9.Controls.Add(Me.Label25)
        Me.GroupBox9.Controls.Add(Me.swfrbFitPageOne)
        Me.GroupBox9.Controls.Add(Me.swfnudScaleOne)
        Me.GroupBox9.Controls.Add(Me.swfrbCustomOne)
        Me.GroupBox9.Expand = True
        Me.GroupBox9.ExpandHight = 114
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(326, 32)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style4
        Me.GroupBox9.ShowHighlight = False
        Me.GroupBox9.Size = New System.Drawing.Size(223, 114)
        Me.GroupBox9.StepLine = 15
        Me.GroupBox9.TabIndex = 57
        Me.GroupBox9.Text = "Echelle d'impression"
        Me.GroupBox9.Title = "Echelle d'impression"
        Me.GroupBox9.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox9.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(111, 84)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(15, 13)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "%"
        '
        'swfrbFitPageOne
        '
        Me.swfrbFitPageOne.AutoSize = True
        Me.swfrbFitPageOne.Checked = True
        Me.swfrbFitPageOne.Location = New System.Drawing.Point(31, 34)
        Me.swfrbFitPageOne.Name = "swfrbFitPageOne"
        Me.swfrbFitPageOne.Size = New System.Drawing.Size(105, 17)
        Me.swfrbFitPageOne.TabIndex = 5
        Me.swfrbFitPageOne.TabStop = True
        Me.swfrbFitPageOne.Text = "Echelle au mieux"
        Me.swfrbFitPageOne.UseVisualStyleBackColor = True
        '
        'swfnudScaleOne
        '
        Me.swfnudScaleOne.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.swfnudScaleOne.Location = New System.Drawing.Point(43, 82)
        Me.swfnudScaleOne.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.swfnudScaleOne.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.swfnudScaleOne.Name = "swfnudScaleOne"
        Me.swfnudScaleOne.Size = New System.Drawing.Size(64, 20)
        Me.swfnudScaleOne.TabIndex = 6
        Me.swfnudScaleOne.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'swfrbCustomOne
        '
        Me.swfrbCustomOne.AutoSize = True
        Me.swfrbCustomOne.Location = New System.Drawing.Point(31, 57)
        Me.swfrbCustomOne.Name = "swfrbCustomOne"
        Me.swfrbCustomOne.Size = New System.Drawing.Size(91, 17)
        Me.swfrbCustomOne.TabIndex = 4
        Me.swfrbCustomOne.Text = "Personnalisée"
        Me.swfrbCustomOne.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.AlwaysRefresh = True
        Me.GroupBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox10.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox10.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox10.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox10.BorderWidht = 1
        Me.GroupBox10.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox10.Controls.Add(Me.swfbShowDriverOne)
        Me.GroupBox10.Controls.Add(Me.swfcbPrintersListOne)
        Me.GroupBox10.Controls.Add(Me.swfcbPrinterColorOne)
        Me.GroupBox10.Expand = True
        Me.GroupBox10.ExpandHight = 114
        Me.GroupBox10.ForeColor = System.Drawing.Color.Black
        Me.GroupBox10.Location = New System.Drawing.Point(10, 32)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style4
        Me.GroupBox10.ShowHighlight = False
        Me.GroupBox10.Size = New System.Drawing.Size(307, 114)
        Me.GroupBox10.StepLine = 15
        Me.GroupBox10.TabIndex = 56
        Me.GroupBox10.Text = "Imprimante"
        Me.GroupBox10.Title = "Imprimante"
        Me.GroupBox10.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox10.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfbShowDriverOne
        '
        Me.swfbShowDriverOne.Enabled = False
        Me.swfbShowDriverOne.Location = New System.Drawing.Point(170, 71)
        Me.swfbShowDriverOne.Name = "swfbShowDriverOne"
        Me.swfbShowDriverOne.Size = New System.Drawing.Size(103, 25)
        Me.swfbShowDriverOne.TabIndex = 7
        Me.swfbShowDriverOne.Text = "Propriétés"
        Me.swfbShowDriverOne.UseVisualStyleBackColor = True
        '
        'swfcbPrintersListOne
        '
        Me.swfcbPrintersListOne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbPrintersListOne.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbPrintersListOne.DropDownWidth = 350
        Me.swfcbPrintersListOne.FormattingEnabled = True
        Me.swfcbPrintersListOne.Location = New System.Drawing.Point(36, 32)
        Me.swfcbPrintersListOne.Name = "swfcbPrintersListOne"
        Me.swfcbPrintersListOne.Size = New System.Drawing.Size(255, 21)
        Me.swfcbPrintersListOne.TabIndex = 5
        '
        'swfcbPrinterColorOne
        '
        Me.swfcbPrinterColorOne.AutoSize = True
        Me.swfcbPrinterColorOne.Location = New System.Drawing.Point(55, 71)
        Me.swfcbPrinterColorOne.Name = "swfcbPrinterColorOne"
        Me.swfcbPrinterColorOne.Size = New System.Drawing.Size(62, 17)
        Me.swfcbPrinterColorOne.TabIndex = 6
        Me.swfcbPrinterColorOne.Text = "Couleur"
        Me.swfcbPrinterColorOne.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial Narrow", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label37.Location = New System.Drawing.Point(189, 156)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(436, 25)
        Me.Label37.TabIndex = 55
        Me.Label37.Text = "Imprimante unique quelque soit le format du plan "
        '
        'swfrbOnlyOnePrinter
        '
        Me.swfrbOnlyOnePrinter.AutoSize = True
        Me.swfrbOnlyOnePrinter.BackColor = System.Drawing.Color.Transparent
        Me.swfrbOnlyOnePrinter.Checked = True
        Me.swfrbOnlyOnePrinter.Font = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swfrbOnlyOnePrinter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfrbOnlyOnePrinter.Location = New System.Drawing.Point(32, 2)
        Me.swfrbOnlyOnePrinter.Margin = New System.Windows.Forms.Padding(0)
        Me.swfrbOnlyOnePrinter.Name = "swfrbOnlyOnePrinter"
        Me.swfrbOnlyOnePrinter.Size = New System.Drawing.Size(340, 23)
        Me.swfrbOnlyOnePrinter.TabIndex = 1
        Me.swfrbOnlyOnePrinter.TabStop = True
        Me.swfrbOnlyOnePrinter.Text = "Toujours utiliser la meme imprimante"
        Me.swfrbOnlyOnePrinter.UseVisualStyleBackColor = False
        '
        'swfbSavePrinterSettingsOne
        '
        Me.swfbSavePrinterSettingsOne.Location = New System.Drawing.Point(53, 154)
        Me.swfbSavePrinterSettingsOne.Name = "swfbSavePrinterSettingsOne"
        Me.swfbSavePrinterSettingsOne.Size = New System.Drawing.Size(115, 27)
        Me.swfbSavePrinterSettingsOne.TabIndex = 23
        Me.swfbSavePrinterSettingsOne.Text = "Memoriser"
        Me.swfbSavePrinterSettingsOne.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label29.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.Control
        Me.Label29.Location = New System.Drawing.Point(3, 3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(800, 25)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "Definition des imprimantes"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tpDefintionFormats
        '
        Me.tpDefintionFormats.AutoScroll = True
        Me.tpDefintionFormats.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tpDefintionFormats.Controls.Add(Me.Label6)
        Me.tpDefintionFormats.Controls.Add(Me.swfcbPrintersListFormat)
        Me.tpDefintionFormats.Controls.Add(Me.swfgbMapping)
        Me.tpDefintionFormats.Controls.Add(Me.swfgbAllFormats)
        Me.tpDefintionFormats.Controls.Add(Me.Label31)
        Me.tpDefintionFormats.Location = New System.Drawing.Point(4, 25)
        Me.tpDefintionFormats.Name = "tpDefintionFormats"
        Me.tpDefintionFormats.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDefintionFormats.Size = New System.Drawing.Size(806, 508)
        Me.tpDefintionFormats.TabIndex = 3
        Me.tpDefintionFormats.Text = "Definition formats"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Narrow", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label6.Location = New System.Drawing.Point(6, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(182, 25)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Imprimante à définir"
        '
        'swfcbPrintersListFormat
        '
        Me.swfcbPrintersListFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbPrintersListFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfcbPrintersListFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.swfcbPrintersListFormat.FormattingEnabled = True
        Me.swfcbPrintersListFormat.Location = New System.Drawing.Point(215, 35)
        Me.swfcbPrintersListFormat.Name = "swfcbPrintersListFormat"
        Me.swfcbPrintersListFormat.Size = New System.Drawing.Size(472, 24)
        Me.swfcbPrintersListFormat.TabIndex = 6
        '
        'swfgbMapping
        '
        Me.swfgbMapping.AlwaysRefresh = True
        Me.swfgbMapping.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbMapping.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbMapping.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbMapping.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfgbMapping.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfgbMapping.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfgbMapping.BorderWidht = 1
        Me.swfgbMapping.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.swfgbMapping.Controls.Add(Me.Label42)
        Me.swfgbMapping.Controls.Add(Me.swfbMappingFormats)
        Me.swfgbMapping.Controls.Add(Me.Label41)
        Me.swfgbMapping.Controls.Add(Me.swfbMappingWidth)
        Me.swfgbMapping.Expand = True
        Me.swfgbMapping.ExpandHight = 104
        Me.swfgbMapping.ForeColor = System.Drawing.Color.Black
        Me.swfgbMapping.Location = New System.Drawing.Point(10, 369)
        Me.swfgbMapping.Name = "swfgbMapping"
        Me.swfgbMapping.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style2
        Me.swfgbMapping.ShowHighlight = False
        Me.swfgbMapping.Size = New System.Drawing.Size(773, 104)
        Me.swfgbMapping.StepLine = 9
        Me.swfgbMapping.TabIndex = 12
        Me.swfgbMapping.Text = "Mapping"
        Me.swfgbMapping.Title = "Mapping"
        Me.swfgbMapping.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfgbMapping.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(367, 76)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(343, 13)
        Me.Label42.TabIndex = 57
        Me.Label42.Text = "Définition tailles de format pour une détection des formats personnalisés"
        '
        'swfbMappingFormats
        '
        Me.swfbMappingFormats.Location = New System.Drawing.Point(479, 40)
        Me.swfbMappingFormats.Name = "swfbMappingFormats"
        Me.swfbMappingFormats.Size = New System.Drawing.Size(119, 26)
        Me.swfbMappingFormats.TabIndex = 53
        Me.swfbMappingFormats.Text = "Mapping formats"
        Me.swfbMappingFormats.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(12, 76)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(299, 13)
        Me.Label41.TabIndex = 56
        Me.Label41.Text = "Définition des épaisseurs en fonction des réductions de format"
        '
        'swfbMappingWidth
        '
        Me.swfbMappingWidth.Location = New System.Drawing.Point(94, 40)
        Me.swfbMappingWidth.Name = "swfbMappingWidth"
        Me.swfbMappingWidth.Size = New System.Drawing.Size(124, 26)
        Me.swfbMappingWidth.TabIndex = 55
        Me.swfbMappingWidth.Text = "Mapping epaisseur"
        Me.swfbMappingWidth.UseVisualStyleBackColor = True
        '
        'swfgbAllFormats
        '
        Me.swfgbAllFormats.AlwaysRefresh = True
        Me.swfgbAllFormats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbAllFormats.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbAllFormats.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbAllFormats.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfgbAllFormats.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfgbAllFormats.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfgbAllFormats.BorderWidht = 1
        Me.swfgbAllFormats.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.swfgbAllFormats.Controls.Add(Me.Panel7)
        Me.swfgbAllFormats.Controls.Add(Me.Panel6)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox3)
        Me.swfgbAllFormats.Controls.Add(Me.Label5)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatC6)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatC5)
        Me.swfgbAllFormats.Controls.Add(Me.Label4)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox4)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatC4)
        Me.swfgbAllFormats.Controls.Add(Me.Label3)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox19)
        Me.swfgbAllFormats.Controls.Add(Me.Label30)
        Me.swfgbAllFormats.Controls.Add(Me.Label7)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox18)
        Me.swfgbAllFormats.Controls.Add(Me.Label8)
        Me.swfgbAllFormats.Controls.Add(Me.Label36)
        Me.swfgbAllFormats.Controls.Add(Me.Label9)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatC3)
        Me.swfgbAllFormats.Controls.Add(Me.Label10)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatC2)
        Me.swfgbAllFormats.Controls.Add(Me.Label11)
        Me.swfgbAllFormats.Controls.Add(Me.Label35)
        Me.swfgbAllFormats.Controls.Add(Me.Label12)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox17)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatA4)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatC1)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatA3)
        Me.swfgbAllFormats.Controls.Add(Me.Label34)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatA2)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox16)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatA1)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox15)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatA0)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox14)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatOther)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox13)
        Me.swfgbAllFormats.Controls.Add(Me.Label18)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox12)
        Me.swfgbAllFormats.Controls.Add(Me.Label17)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox11)
        Me.swfgbAllFormats.Controls.Add(Me.Label16)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox10)
        Me.swfgbAllFormats.Controls.Add(Me.Label15)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox9)
        Me.swfgbAllFormats.Controls.Add(Me.Label14)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox8)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatA)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox7)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatB)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox6)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatC)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox5)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatD)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox2)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatE)
        Me.swfgbAllFormats.Controls.Add(Me.PictureBox1)
        Me.swfgbAllFormats.Controls.Add(Me.Label19)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatPart)
        Me.swfgbAllFormats.Controls.Add(Me.swfcbFormatAssembly)
        Me.swfgbAllFormats.Controls.Add(Me.Label20)
        Me.swfgbAllFormats.Expand = True
        Me.swfgbAllFormats.ExpandHight = 320
        Me.swfgbAllFormats.ForeColor = System.Drawing.Color.Black
        Me.swfgbAllFormats.Location = New System.Drawing.Point(10, 65)
        Me.swfgbAllFormats.Name = "swfgbAllFormats"
        Me.swfgbAllFormats.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style2
        Me.swfgbAllFormats.ShowHighlight = False
        Me.swfgbAllFormats.Size = New System.Drawing.Size(773, 298)
        Me.swfgbAllFormats.StepLine = 9
        Me.swfgbAllFormats.TabIndex = 11
        Me.swfgbAllFormats.Text = "Taille du papier en fonction des formats"
        Me.swfgbAllFormats.Title = "Taille du papier en fonction des formats"
        Me.swfgbAllFormats.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfgbAllFormats.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel7.Location = New System.Drawing.Point(504, 29)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(8, 210)
        Me.Panel7.TabIndex = 65
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel6.Location = New System.Drawing.Point(240, 38)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(8, 210)
        Me.Panel6.TabIndex = 64
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(528, 200)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 63
        Me.PictureBox3.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(550, 203)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Perso6"
        '
        'swfcbFormatC6
        '
        Me.swfcbFormatC6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatC6.FormattingEnabled = True
        Me.swfcbFormatC6.Location = New System.Drawing.Point(606, 197)
        Me.swfcbFormatC6.Name = "swfcbFormatC6"
        Me.swfcbFormatC6.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatC6.TabIndex = 61
        '
        'swfcbFormatC5
        '
        Me.swfcbFormatC5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatC5.FormattingEnabled = True
        Me.swfcbFormatC5.Location = New System.Drawing.Point(606, 168)
        Me.swfcbFormatC5.Name = "swfcbFormatC5"
        Me.swfcbFormatC5.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatC5.TabIndex = 60
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(550, 171)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "Perso5"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(528, 171)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 58
        Me.PictureBox4.TabStop = False
        '
        'swfcbFormatC4
        '
        Me.swfcbFormatC4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatC4.FormattingEnabled = True
        Me.swfcbFormatC4.Location = New System.Drawing.Point(606, 135)
        Me.swfcbFormatC4.Name = "swfcbFormatC4"
        Me.swfcbFormatC4.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatC4.TabIndex = 57
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(550, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Perso4"
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(528, 141)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox19.TabIndex = 55
        Me.PictureBox19.TabStop = False
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial Narrow", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label30.Location = New System.Drawing.Point(30, 251)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(694, 25)
        Me.Label30.TabIndex = 54
        Me.Label30.Text = "Table des correspondances entre les formats de SolidWorks et des imprimantes"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(28, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Format A4"
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(528, 109)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox18.TabIndex = 52
        Me.PictureBox18.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(27, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Format A3"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(550, 105)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(40, 13)
        Me.Label36.TabIndex = 51
        Me.Label36.Text = "Perso3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(28, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Format A2"
        '
        'swfcbFormatC3
        '
        Me.swfcbFormatC3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatC3.FormattingEnabled = True
        Me.swfcbFormatC3.Location = New System.Drawing.Point(606, 102)
        Me.swfcbFormatC3.Name = "swfcbFormatC3"
        Me.swfcbFormatC3.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatC3.TabIndex = 50
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 139)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Format A1"
        '
        'swfcbFormatC2
        '
        Me.swfcbFormatC2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatC2.FormattingEnabled = True
        Me.swfcbFormatC2.Location = New System.Drawing.Point(606, 72)
        Me.swfcbFormatC2.Name = "swfcbFormatC2"
        Me.swfcbFormatC2.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatC2.TabIndex = 49
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(28, 171)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Format A0"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(546, 75)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(40, 13)
        Me.Label35.TabIndex = 46
        Me.Label35.Text = "Perso2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(284, 203)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Format autre"
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(528, 75)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox17.TabIndex = 45
        Me.PictureBox17.TabStop = False
        '
        'swfcbFormatA4
        '
        Me.swfcbFormatA4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatA4.FormattingEnabled = True
        Me.swfcbFormatA4.Location = New System.Drawing.Point(97, 40)
        Me.swfcbFormatA4.Name = "swfcbFormatA4"
        Me.swfcbFormatA4.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatA4.TabIndex = 6
        '
        'swfcbFormatC1
        '
        Me.swfcbFormatC1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatC1.FormattingEnabled = True
        Me.swfcbFormatC1.Location = New System.Drawing.Point(606, 42)
        Me.swfcbFormatC1.Name = "swfcbFormatC1"
        Me.swfcbFormatC1.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatC1.TabIndex = 44
        '
        'swfcbFormatA3
        '
        Me.swfcbFormatA3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatA3.FormattingEnabled = True
        Me.swfcbFormatA3.Location = New System.Drawing.Point(97, 71)
        Me.swfcbFormatA3.Name = "swfcbFormatA3"
        Me.swfcbFormatA3.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatA3.TabIndex = 7
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(546, 45)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(40, 13)
        Me.Label34.TabIndex = 41
        Me.Label34.Text = "Perso1"
        '
        'swfcbFormatA2
        '
        Me.swfcbFormatA2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatA2.FormattingEnabled = True
        Me.swfcbFormatA2.Location = New System.Drawing.Point(97, 102)
        Me.swfcbFormatA2.Name = "swfcbFormatA2"
        Me.swfcbFormatA2.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatA2.TabIndex = 8
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(10, 231)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox16.TabIndex = 40
        Me.PictureBox16.TabStop = False
        '
        'swfcbFormatA1
        '
        Me.swfcbFormatA1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatA1.FormattingEnabled = True
        Me.swfcbFormatA1.Location = New System.Drawing.Point(97, 133)
        Me.swfcbFormatA1.Name = "swfcbFormatA1"
        Me.swfcbFormatA1.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatA1.TabIndex = 9
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(528, 44)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox15.TabIndex = 39
        Me.PictureBox15.TabStop = False
        '
        'swfcbFormatA0
        '
        Me.swfcbFormatA0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatA0.FormattingEnabled = True
        Me.swfcbFormatA0.Location = New System.Drawing.Point(97, 164)
        Me.swfcbFormatA0.Name = "swfcbFormatA0"
        Me.swfcbFormatA0.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatA0.TabIndex = 10
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(10, 200)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox14.TabIndex = 38
        Me.PictureBox14.TabStop = False
        '
        'swfcbFormatOther
        '
        Me.swfcbFormatOther.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatOther.FormattingEnabled = True
        Me.swfcbFormatOther.Location = New System.Drawing.Point(361, 197)
        Me.swfcbFormatOther.Name = "swfcbFormatOther"
        Me.swfcbFormatOther.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatOther.TabIndex = 11
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(262, 171)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox13.TabIndex = 37
        Me.PictureBox13.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(281, 43)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 13)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Format A"
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(262, 200)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 36
        Me.PictureBox12.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(280, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "Format B"
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(262, 141)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 35
        Me.PictureBox11.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(281, 107)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Format C"
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(262, 109)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 34
        Me.PictureBox10.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(281, 139)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Format D"
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(262, 75)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 33
        Me.PictureBox9.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(284, 174)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Format E"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(262, 42)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 32
        Me.PictureBox8.TabStop = False
        '
        'swfcbFormatA
        '
        Me.swfcbFormatA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatA.FormattingEnabled = True
        Me.swfcbFormatA.Location = New System.Drawing.Point(361, 42)
        Me.swfcbFormatA.Name = "swfcbFormatA"
        Me.swfcbFormatA.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatA.TabIndex = 18
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(10, 171)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 31
        Me.PictureBox7.TabStop = False
        '
        'swfcbFormatB
        '
        Me.swfcbFormatB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatB.FormattingEnabled = True
        Me.swfcbFormatB.Location = New System.Drawing.Point(361, 73)
        Me.swfcbFormatB.Name = "swfcbFormatB"
        Me.swfcbFormatB.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatB.TabIndex = 19
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(10, 139)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 30
        Me.PictureBox6.TabStop = False
        '
        'swfcbFormatC
        '
        Me.swfcbFormatC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatC.FormattingEnabled = True
        Me.swfcbFormatC.Location = New System.Drawing.Point(361, 104)
        Me.swfcbFormatC.Name = "swfcbFormatC"
        Me.swfcbFormatC.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatC.TabIndex = 20
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(10, 107)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 29
        Me.PictureBox5.TabStop = False
        '
        'swfcbFormatD
        '
        Me.swfcbFormatD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatD.FormattingEnabled = True
        Me.swfcbFormatD.Location = New System.Drawing.Point(361, 135)
        Me.swfcbFormatD.Name = "swfcbFormatD"
        Me.swfcbFormatD.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatD.TabIndex = 21
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(10, 73)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 28
        Me.PictureBox2.TabStop = False
        '
        'swfcbFormatE
        '
        Me.swfcbFormatE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatE.FormattingEnabled = True
        Me.swfcbFormatE.Location = New System.Drawing.Point(361, 166)
        Me.swfcbFormatE.Name = "swfcbFormatE"
        Me.swfcbFormatE.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatE.TabIndex = 22
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(10, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(28, 200)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 13)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "3D piece"
        '
        'swfcbFormatPart
        '
        Me.swfcbFormatPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatPart.FormattingEnabled = True
        Me.swfcbFormatPart.Location = New System.Drawing.Point(97, 195)
        Me.swfcbFormatPart.Name = "swfcbFormatPart"
        Me.swfcbFormatPart.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatPart.TabIndex = 24
        '
        'swfcbFormatAssembly
        '
        Me.swfcbFormatAssembly.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatAssembly.FormattingEnabled = True
        Me.swfcbFormatAssembly.Location = New System.Drawing.Point(98, 226)
        Me.swfcbFormatAssembly.Name = "swfcbFormatAssembly"
        Me.swfcbFormatAssembly.Size = New System.Drawing.Size(137, 21)
        Me.swfcbFormatAssembly.TabIndex = 26
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(25, 231)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 13)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "3D asm"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.Control
        Me.Label31.Location = New System.Drawing.Point(3, 3)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(800, 25)
        Me.Label31.TabIndex = 9
        Me.Label31.Text = "Definition des formats"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tpOptionEdition
        '
        Me.tpOptionEdition.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tpOptionEdition.Controls.Add(Me.Panel4)
        Me.tpOptionEdition.Controls.Add(Me.Label32)
        Me.tpOptionEdition.Location = New System.Drawing.Point(4, 25)
        Me.tpOptionEdition.Name = "tpOptionEdition"
        Me.tpOptionEdition.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOptionEdition.Size = New System.Drawing.Size(806, 508)
        Me.tpOptionEdition.TabIndex = 4
        Me.tpOptionEdition.Text = "Option d'edition"
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel4.Controls.Add(Me.UserPanel1)
        Me.Panel4.Controls.Add(Me.GroupBox4)
        Me.Panel4.Controls.Add(Me.swfgbPrinting)
        Me.Panel4.Controls.Add(Me.swfgbOptions)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 28)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(800, 477)
        Me.Panel4.TabIndex = 31
        Me.Panel4.Tag = "Auto"
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.UserPanel1.Controls.Add(Me.swfnudPropertiesCount)
        Me.UserPanel1.Controls.Add(Me.Label26)
        Me.UserPanel1.Controls.Add(Me.swfpGroupeProperties)
        Me.UserPanel1.Controls.Add(Me.swfcbProperties)
        Me.UserPanel1.Expand = False
        Me.UserPanel1.ExpandHight = 240
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(8, 412)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style2
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(784, 26)
        Me.UserPanel1.StepLine = 8
        Me.UserPanel1.TabIndex = 31
        Me.UserPanel1.Title = ""
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfnudPropertiesCount
        '
        Me.swfnudPropertiesCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfnudPropertiesCount.Location = New System.Drawing.Point(193, 33)
        Me.swfnudPropertiesCount.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.swfnudPropertiesCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.swfnudPropertiesCount.Name = "swfnudPropertiesCount"
        Me.swfnudPropertiesCount.Size = New System.Drawing.Size(53, 20)
        Me.swfnudPropertiesCount.TabIndex = 34
        Me.swfnudPropertiesCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(60, 35)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(114, 13)
        Me.Label26.TabIndex = 36
        Me.Label26.Text = "Nombre de propriété(s)"
        '
        'swfpGroupeProperties
        '
        Me.swfpGroupeProperties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpGroupeProperties.AutoScroll = True
        Me.swfpGroupeProperties.Controls.Add(Me.LabelNom)
        Me.swfpGroupeProperties.Controls.Add(Me.LabelValue)
        Me.swfpGroupeProperties.Controls.Add(Me.swflEgality01)
        Me.swfpGroupeProperties.Controls.Add(Me.swflItem01)
        Me.swfpGroupeProperties.Controls.Add(Me.swfbPropertyAuto01)
        Me.swfpGroupeProperties.Controls.Add(Me.swftbPropertyValue01)
        Me.swfpGroupeProperties.Controls.Add(Me.swftbPropertyName01)
        Me.swfpGroupeProperties.Location = New System.Drawing.Point(4, 56)
        Me.swfpGroupeProperties.Name = "swfpGroupeProperties"
        Me.swfpGroupeProperties.Size = New System.Drawing.Size(765, 0)
        Me.swfpGroupeProperties.TabIndex = 35
        '
        'LabelNom
        '
        Me.LabelNom.AutoSize = True
        Me.LabelNom.Location = New System.Drawing.Point(41, 7)
        Me.LabelNom.Name = "LabelNom"
        Me.LabelNom.Size = New System.Drawing.Size(29, 13)
        Me.LabelNom.TabIndex = 0
        Me.LabelNom.Text = "Nom"
        '
        'LabelValue
        '
        Me.LabelValue.AutoSize = True
        Me.LabelValue.Location = New System.Drawing.Point(219, 7)
        Me.LabelValue.Name = "LabelValue"
        Me.LabelValue.Size = New System.Drawing.Size(37, 13)
        Me.LabelValue.TabIndex = 10
        Me.LabelValue.Text = "Valeur"
        '
        'swflEgality01
        '
        Me.swflEgality01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflEgality01.ForeColor = System.Drawing.Color.DimGray
        Me.swflEgality01.Location = New System.Drawing.Point(175, 28)
        Me.swflEgality01.Name = "swflEgality01"
        Me.swflEgality01.Size = New System.Drawing.Size(20, 16)
        Me.swflEgality01.TabIndex = 9
        Me.swflEgality01.Text = "="
        Me.swflEgality01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'swflItem01
        '
        Me.swflItem01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflItem01.ForeColor = System.Drawing.Color.DimGray
        Me.swflItem01.Location = New System.Drawing.Point(3, 29)
        Me.swflItem01.Name = "swflItem01"
        Me.swflItem01.Size = New System.Drawing.Size(26, 18)
        Me.swflItem01.TabIndex = 8
        Me.swflItem01.Text = "1"
        Me.swflItem01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swfbPropertyAuto01
        '
        Me.swfbPropertyAuto01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPropertyAuto01.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfbPropertyAuto01.Location = New System.Drawing.Point(724, 24)
        Me.swfbPropertyAuto01.Name = "swfbPropertyAuto01"
        Me.swfbPropertyAuto01.Size = New System.Drawing.Size(30, 24)
        Me.swfbPropertyAuto01.TabIndex = 7
        Me.swfbPropertyAuto01.Tag = "No translation"
        Me.swfbPropertyAuto01.Text = "+"
        Me.swfbPropertyAuto01.UseVisualStyleBackColor = True
        '
        'swftbPropertyValue01
        '
        Me.swftbPropertyValue01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPropertyValue01.Location = New System.Drawing.Point(201, 27)
        Me.swftbPropertyValue01.Name = "swftbPropertyValue01"
        Me.swftbPropertyValue01.Size = New System.Drawing.Size(517, 20)
        Me.swftbPropertyValue01.TabIndex = 4
        '
        'swftbPropertyName01
        '
        Me.swftbPropertyName01.Location = New System.Drawing.Point(29, 27)
        Me.swftbPropertyName01.Name = "swftbPropertyName01"
        Me.swftbPropertyName01.Size = New System.Drawing.Size(137, 20)
        Me.swftbPropertyName01.TabIndex = 3
        '
        'swfcbProperties
        '
        Me.swfcbProperties.BackColor = System.Drawing.Color.Transparent
        Me.swfcbProperties.Font = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swfcbProperties.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfcbProperties.Location = New System.Drawing.Point(33, 1)
        Me.swfcbProperties.Name = "swfcbProperties"
        Me.swfcbProperties.Size = New System.Drawing.Size(631, 24)
        Me.swfcbProperties.TabIndex = 33
        Me.swfcbProperties.Text = "Gérer des propriétés SolidWorks au moment de l'impression"
        Me.swfcbProperties.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.AlwaysRefresh = True
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox4.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox4.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox4.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox4.BorderWidht = 1
        Me.GroupBox4.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox4.Controls.Add(Me.swflTempo)
        Me.GroupBox4.Controls.Add(Me.swfnudWait)
        Me.GroupBox4.Controls.Add(Me.swfcbPrintOutOfDate)
        Me.GroupBox4.Controls.Add(Me.swfcbZoomToFit)
        Me.GroupBox4.Controls.Add(Me.swfcbRebuild)
        Me.GroupBox4.Controls.Add(Me.swfcbPrintQuality)
        Me.GroupBox4.Controls.Add(Me.swfcbViewOnly)
        Me.GroupBox4.Expand = False
        Me.GroupBox4.ExpandHight = 166
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(8, 253)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style2
        Me.GroupBox4.ShowHighlight = False
        Me.GroupBox4.Size = New System.Drawing.Size(784, 153)
        Me.GroupBox4.StepLine = 8
        Me.GroupBox4.TabIndex = 32
        Me.GroupBox4.Text = "Operations sur les documents"
        Me.GroupBox4.Title = "Operations sur les documents"
        Me.GroupBox4.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox4.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swflTempo
        '
        Me.swflTempo.AutoSize = True
        Me.swflTempo.Location = New System.Drawing.Point(82, 111)
        Me.swflTempo.Name = "swflTempo"
        Me.swflTempo.Size = New System.Drawing.Size(239, 13)
        Me.swflTempo.TabIndex = 29
        Me.swflTempo.Text = "Utiliser une temporisation après ouverture du plan"
        '
        'swfnudWait
        '
        Me.swfnudWait.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.swfnudWait.Location = New System.Drawing.Point(14, 109)
        Me.swfnudWait.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.swfnudWait.Name = "swfnudWait"
        Me.swfnudWait.Size = New System.Drawing.Size(53, 20)
        Me.swfnudWait.TabIndex = 28
        '
        'swfcbPrintOutOfDate
        '
        Me.swfcbPrintOutOfDate.AutoSize = True
        Me.swfcbPrintOutOfDate.Location = New System.Drawing.Point(10, 86)
        Me.swfcbPrintOutOfDate.Name = "swfcbPrintOutOfDate"
        Me.swfcbPrintOutOfDate.Size = New System.Drawing.Size(379, 17)
        Me.swfcbPrintOutOfDate.TabIndex = 26
        Me.swfcbPrintOutOfDate.Text = "Tester la validité des vues (attendre la fin de la reconstruction à l'ouverture)"
        Me.swfcbPrintOutOfDate.UseVisualStyleBackColor = True
        '
        'swfcbZoomToFit
        '
        Me.swfcbZoomToFit.AutoSize = True
        Me.swfcbZoomToFit.Location = New System.Drawing.Point(444, 40)
        Me.swfcbZoomToFit.Name = "swfcbZoomToFit"
        Me.swfcbZoomToFit.Size = New System.Drawing.Size(147, 17)
        Me.swfcbZoomToFit.TabIndex = 22
        Me.swfcbZoomToFit.Text = "Faire un zoom plein écran"
        Me.swfcbZoomToFit.UseVisualStyleBackColor = True
        '
        'swfcbRebuild
        '
        Me.swfcbRebuild.AutoSize = True
        Me.swfcbRebuild.Location = New System.Drawing.Point(10, 40)
        Me.swfcbRebuild.Name = "swfcbRebuild"
        Me.swfcbRebuild.Size = New System.Drawing.Size(218, 17)
        Me.swfcbRebuild.TabIndex = 21
        Me.swfcbRebuild.Text = "Reconstruire les documents à l'ouverture"
        Me.swfcbRebuild.UseVisualStyleBackColor = True
        '
        'swfcbPrintQuality
        '
        Me.swfcbPrintQuality.AutoSize = True
        Me.swfcbPrintQuality.Location = New System.Drawing.Point(10, 63)
        Me.swfcbPrintQuality.Name = "swfcbPrintQuality"
        Me.swfcbPrintQuality.Size = New System.Drawing.Size(265, 17)
        Me.swfcbPrintQuality.TabIndex = 24
        Me.swfcbPrintQuality.Text = "Basculer les vues de mise en plan en haute qualité"
        Me.swfcbPrintQuality.UseVisualStyleBackColor = True
        '
        'swfcbViewOnly
        '
        Me.swfcbViewOnly.AutoSize = True
        Me.swfcbViewOnly.Location = New System.Drawing.Point(443, 63)
        Me.swfcbViewOnly.Name = "swfcbViewOnly"
        Me.swfcbViewOnly.Size = New System.Drawing.Size(222, 17)
        Me.swfcbViewOnly.TabIndex = 1
        Me.swfcbViewOnly.Text = "Chargement des documents en vue seule"
        Me.swfcbViewOnly.UseVisualStyleBackColor = True
        '
        'swfgbPrinting
        '
        Me.swfgbPrinting.AlwaysRefresh = True
        Me.swfgbPrinting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbPrinting.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbPrinting.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbPrinting.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfgbPrinting.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfgbPrinting.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfgbPrinting.BorderWidht = 1
        Me.swfgbPrinting.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.swfgbPrinting.Controls.Add(Me.swfcbPrintingType)
        Me.swfgbPrinting.Controls.Add(Me.swfnudNumberPrinting)
        Me.swfgbPrinting.Controls.Add(Me.Label13)
        Me.swfgbPrinting.Expand = True
        Me.swfgbPrinting.ExpandHight = 200
        Me.swfgbPrinting.ForeColor = System.Drawing.Color.Black
        Me.swfgbPrinting.Location = New System.Drawing.Point(8, 8)
        Me.swfgbPrinting.Name = "swfgbPrinting"
        Me.swfgbPrinting.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style2
        Me.swfgbPrinting.ShowHighlight = False
        Me.swfgbPrinting.Size = New System.Drawing.Size(784, 74)
        Me.swfgbPrinting.StepLine = 8
        Me.swfgbPrinting.TabIndex = 30
        Me.swfgbPrinting.Text = "Impression papier"
        Me.swfgbPrinting.Title = "Impression papier"
        Me.swfgbPrinting.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfgbPrinting.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfcbPrintingType
        '
        Me.swfcbPrintingType.AutoSize = True
        Me.swfcbPrintingType.Location = New System.Drawing.Point(243, 42)
        Me.swfcbPrintingType.Name = "swfcbPrintingType"
        Me.swfcbPrintingType.Size = New System.Drawing.Size(271, 17)
        Me.swfcbPrintingType.TabIndex = 3
        Me.swfcbPrintingType.Text = "Gérer differement le nombre (N x 1, plutôt que 1 x N)"
        Me.swfcbPrintingType.UseVisualStyleBackColor = True
        '
        'swfnudNumberPrinting
        '
        Me.swfnudNumberPrinting.Location = New System.Drawing.Point(143, 39)
        Me.swfnudNumberPrinting.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.swfnudNumberPrinting.Name = "swfnudNumberPrinting"
        Me.swfnudNumberPrinting.Size = New System.Drawing.Size(76, 20)
        Me.swfnudNumberPrinting.TabIndex = 2
        Me.swfnudNumberPrinting.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(38, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Nombre de copie(s)"
        '
        'swfgbOptions
        '
        Me.swfgbOptions.AlwaysRefresh = True
        Me.swfgbOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfgbOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfgbOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfgbOptions.BorderWidht = 1
        Me.swfgbOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.swfgbOptions.Controls.Add(Me.GroupBox21)
        Me.swfgbOptions.Controls.Add(Me.GroupBox22)
        Me.swfgbOptions.Expand = True
        Me.swfgbOptions.ExpandHight = 200
        Me.swfgbOptions.ForeColor = System.Drawing.Color.Black
        Me.swfgbOptions.Location = New System.Drawing.Point(8, 88)
        Me.swfgbOptions.Name = "swfgbOptions"
        Me.swfgbOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style2
        Me.swfgbOptions.ShowHighlight = False
        Me.swfgbOptions.Size = New System.Drawing.Size(784, 159)
        Me.swfgbOptions.StepLine = 8
        Me.swfgbOptions.TabIndex = 30
        Me.swfgbOptions.Text = "Parametres d'éditions"
        Me.swfgbOptions.Title = "Parametres d'éditions"
        Me.swfgbOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfgbOptions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'GroupBox21
        '
        Me.GroupBox21.AlwaysRefresh = True
        Me.GroupBox21.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox21.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox21.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox21.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox21.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox21.BorderWidht = 1
        Me.GroupBox21.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox21.Controls.Add(Me.swfcbReducePrinter)
        Me.GroupBox21.Controls.Add(Me.swfrbPrintScaleAuto)
        Me.GroupBox21.Controls.Add(Me.swfcbPrintToFormat)
        Me.GroupBox21.Controls.Add(Me.swfrbPrintToFormat)
        Me.GroupBox21.Expand = True
        Me.GroupBox21.ExpandHight = 111
        Me.GroupBox21.ForeColor = System.Drawing.Color.Black
        Me.GroupBox21.Location = New System.Drawing.Point(433, 31)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style4
        Me.GroupBox21.ShowHighlight = False
        Me.GroupBox21.Size = New System.Drawing.Size(347, 111)
        Me.GroupBox21.StepLine = 15
        Me.GroupBox21.TabIndex = 1
        Me.GroupBox21.Text = "Taille (Reduction/Agrandissement)"
        Me.GroupBox21.Title = "Taille (Reduction/Agrandissement)"
        Me.GroupBox21.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox21.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbReducePrinter
        '
        Me.swfcbReducePrinter.AutoSize = True
        Me.swfcbReducePrinter.Location = New System.Drawing.Point(64, 86)
        Me.swfcbReducePrinter.Name = "swfcbReducePrinter"
        Me.swfcbReducePrinter.Size = New System.Drawing.Size(197, 17)
        Me.swfcbReducePrinter.TabIndex = 3
        Me.swfcbReducePrinter.Text = "Utiliser l'imprimante du format imposé"
        Me.swfcbReducePrinter.UseVisualStyleBackColor = True
        '
        'swfrbPrintScaleAuto
        '
        Me.swfrbPrintScaleAuto.AutoSize = True
        Me.swfrbPrintScaleAuto.Checked = True
        Me.swfrbPrintScaleAuto.Location = New System.Drawing.Point(28, 38)
        Me.swfrbPrintScaleAuto.Name = "swfrbPrintScaleAuto"
        Me.swfrbPrintScaleAuto.Size = New System.Drawing.Size(70, 17)
        Me.swfrbPrintScaleAuto.TabIndex = 0
        Me.swfrbPrintScaleAuto.TabStop = True
        Me.swfrbPrintScaleAuto.Text = "Au format"
        Me.swfrbPrintScaleAuto.UseVisualStyleBackColor = True
        '
        'swfcbPrintToFormat
        '
        Me.swfcbPrintToFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbPrintToFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbPrintToFormat.FormattingEnabled = True
        Me.swfcbPrintToFormat.Location = New System.Drawing.Point(186, 60)
        Me.swfcbPrintToFormat.Name = "swfcbPrintToFormat"
        Me.swfcbPrintToFormat.Size = New System.Drawing.Size(158, 21)
        Me.swfcbPrintToFormat.TabIndex = 2
        '
        'swfrbPrintToFormat
        '
        Me.swfrbPrintToFormat.AutoSize = True
        Me.swfrbPrintToFormat.Location = New System.Drawing.Point(28, 61)
        Me.swfrbPrintToFormat.Name = "swfrbPrintToFormat"
        Me.swfrbPrintToFormat.Size = New System.Drawing.Size(142, 17)
        Me.swfrbPrintToFormat.TabIndex = 1
        Me.swfrbPrintToFormat.Text = "Imposer le format suivant"
        Me.swfrbPrintToFormat.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.AlwaysRefresh = True
        Me.GroupBox22.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox22.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox22.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox22.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.GroupBox22.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.GroupBox22.BorderWidht = 1
        Me.GroupBox22.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.GroupBox22.Controls.Add(Me.Label21)
        Me.GroupBox22.Controls.Add(Me.swfrbPrintAllSheets)
        Me.GroupBox22.Controls.Add(Me.swftbPrintNumberSheet)
        Me.GroupBox22.Controls.Add(Me.swfrbPrintActiveSheet)
        Me.GroupBox22.Controls.Add(Me.swfrbPrintNumberSheet)
        Me.GroupBox22.Expand = True
        Me.GroupBox22.ExpandHight = 111
        Me.GroupBox22.ForeColor = System.Drawing.Color.Black
        Me.GroupBox22.Location = New System.Drawing.Point(10, 31)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style4
        Me.GroupBox22.ShowHighlight = False
        Me.GroupBox22.Size = New System.Drawing.Size(416, 111)
        Me.GroupBox22.StepLine = 15
        Me.GroupBox22.TabIndex = 0
        Me.GroupBox22.Text = "Impression des feuilles des plans"
        Me.GroupBox22.Title = "Impression des feuilles des plans"
        Me.GroupBox22.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.GroupBox22.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(277, 55)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(136, 51)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Tapez les n° de pages à imprimer, séparés par des points-virgules (1;2;4)"
        '
        'swfrbPrintAllSheets
        '
        Me.swfrbPrintAllSheets.AutoSize = True
        Me.swfrbPrintAllSheets.Checked = True
        Me.swfrbPrintAllSheets.Location = New System.Drawing.Point(33, 30)
        Me.swfrbPrintAllSheets.Name = "swfrbPrintAllSheets"
        Me.swfrbPrintAllSheets.Size = New System.Drawing.Size(47, 17)
        Me.swfrbPrintAllSheets.TabIndex = 0
        Me.swfrbPrintAllSheets.TabStop = True
        Me.swfrbPrintAllSheets.Text = "Tout"
        Me.swfrbPrintAllSheets.UseVisualStyleBackColor = True
        '
        'swftbPrintNumberSheet
        '
        Me.swftbPrintNumberSheet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPrintNumberSheet.Location = New System.Drawing.Point(131, 75)
        Me.swftbPrintNumberSheet.Name = "swftbPrintNumberSheet"
        Me.swftbPrintNumberSheet.Size = New System.Drawing.Size(135, 20)
        Me.swftbPrintNumberSheet.TabIndex = 3
        '
        'swfrbPrintActiveSheet
        '
        Me.swfrbPrintActiveSheet.AutoSize = True
        Me.swfrbPrintActiveSheet.Location = New System.Drawing.Point(33, 53)
        Me.swfrbPrintActiveSheet.Name = "swfrbPrintActiveSheet"
        Me.swfrbPrintActiveSheet.Size = New System.Drawing.Size(82, 17)
        Me.swfrbPrintActiveSheet.TabIndex = 1
        Me.swfrbPrintActiveSheet.Text = "Page active"
        Me.swfrbPrintActiveSheet.UseVisualStyleBackColor = True
        '
        'swfrbPrintNumberSheet
        '
        Me.swfrbPrintNumberSheet.AutoSize = True
        Me.swfrbPrintNumberSheet.Location = New System.Drawing.Point(33, 76)
        Me.swfrbPrintNumberSheet.Name = "swfrbPrintNumberSheet"
        Me.swfrbPrintNumberSheet.Size = New System.Drawing.Size(61, 17)
        Me.swfrbPrintNumberSheet.TabIndex = 2
        Me.swfrbPrintNumberSheet.Text = "Page(s)"
        Me.swfrbPrintNumberSheet.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label32.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.Control
        Me.Label32.Location = New System.Drawing.Point(3, 3)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(800, 25)
        Me.Label32.TabIndex = 19
        Me.Label32.Text = "Options d'édition"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tsspbJauge
        '
        Me.tsspbJauge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsspbJauge.Location = New System.Drawing.Point(189, 599)
        Me.tsspbJauge.Name = "tsspbJauge"
        Me.tsspbJauge.Size = New System.Drawing.Size(581, 18)
        Me.tsspbJauge.TabIndex = 29
        Me.tsspbJauge.Visible = False
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(895, 591)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(104, 28)
        Me.swfbCancel.TabIndex = 30
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbOk
        '
        Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.swfbOk.Location = New System.Drawing.Point(785, 591)
        Me.swfbOk.Name = "swfbOk"
        Me.swfbOk.Size = New System.Drawing.Size(104, 28)
        Me.swfbOk.TabIndex = 30
        Me.swfbOk.Text = "Ok"
        Me.swfbOk.UseVisualStyleBackColor = True
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(180, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(828, 65)
        Me.ElementHost1.TabIndex = 31
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.swftTitle
        '
        'frmDocPrintOptionSW
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(1008, 625)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.tsspbJauge)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.swftsToolsBarUp)
        Me.Controls.Add(Me.swfbOk)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1007, 630)
        Me.Name = "frmDocPrintOptionSW"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DocPrinter"
        Me.swftsToolsBarUp.ResumeLayout(False)
        Me.swftsToolsBarUp.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.swftcScreens.ResumeLayout(False)
        Me.tpDefinitionPrinters.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.swfgbManyPrinters.ResumeLayout(False)
        Me.swfgbManyPrinters.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.swfnudScaleThis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.swfgbOnlyOnePrinter.ResumeLayout(False)
        Me.swfgbOnlyOnePrinter.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.swfnudScaleOne, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.tpDefintionFormats.ResumeLayout(False)
        Me.tpDefintionFormats.PerformLayout()
        Me.swfgbMapping.ResumeLayout(False)
        Me.swfgbMapping.PerformLayout()
        Me.swfgbAllFormats.ResumeLayout(False)
        Me.swfgbAllFormats.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOptionEdition.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        CType(Me.swfnudPropertiesCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swfpGroupeProperties.ResumeLayout(False)
        Me.swfpGroupeProperties.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.swfnudWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swfgbPrinting.ResumeLayout(False)
        Me.swfgbPrinting.PerformLayout()
        CType(Me.swfnudNumberPrinting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swfgbOptions.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
