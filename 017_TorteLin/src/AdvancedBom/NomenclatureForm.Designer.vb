Namespace AdvancedBom
Partial Class NomenclatureForm
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NomenclatureForm))
        Me.swfilIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmsMainMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOpenPDMViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpen2D = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbAddToList = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsbAdd2DToList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiPrintDRW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGoTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfpbProgress = New System.Windows.Forms.ProgressBar()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cmsPrintMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiPrintAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPrintSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPrintOnlyAssembly = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnGo = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbxBomsLayouts = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxConfiguration = New System.Windows.Forms.ComboBox()
        Me.lblFileVersion = New System.Windows.Forms.Label()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swftsbCallapse = New System.Windows.Forms.ToolStripButton()
        Me.swftsbExpand = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbExportAllPDF = New System.Windows.Forms.ToolStripButton()
        Me.swftsbExportSelectPDF = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfddbDocPub = New System.Windows.Forms.ToolStripDropDownButton()
        Me.swftsmAddAllList = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmAddAll2DList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfsbAllExportExcel = New System.Windows.Forms.ToolStripButton()
        Me.swftsbSelectExportExport = New System.Windows.Forms.ToolStripButton()
        Me.swftsbASMExportExcel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbExportAllCSV = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbExportListDrw = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftslVersion = New System.Windows.Forms.ToolStripLabel()
        Me.swfcbTypeVersion = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.swflTypeBOM = New System.Windows.Forms.ToolStripLabel()
        Me.swftscbType = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.swflSearch = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnPrevious = New System.Windows.Forms.ToolStripButton()
        Me.BtnNext = New System.Windows.Forms.ToolStripButton()
        Me.swffTreeListView = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblSearchResult = New System.Windows.Forms.Label()
        Me.swfilTypeBOM = New System.Windows.Forms.ImageList(Me.components)
        Me.swfilVersionBOM = New System.Windows.Forms.ImageList(Me.components)
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.Title1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.cmsMainMenu.SuspendLayout()
        Me.cmsPrintMenu.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfilIcons
        '
        Me.swfilIcons.ImageStream = CType(resources.GetObject("swfilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIcons.Images.SetKeyName(0, "Part-2017-16.png")
        Me.swfilIcons.Images.SetKeyName(1, "Assembly-2017-16.png")
        Me.swfilIcons.Images.SetKeyName(2, "Drawing-2017-16.png")
        Me.swfilIcons.Images.SetKeyName(3, "WINWORD_1.ico")
        Me.swfilIcons.Images.SetKeyName(4, "POWERPNT_1311.ico")
        Me.swfilIcons.Images.SetKeyName(5, "Excel.png")
        Me.swfilIcons.Images.SetKeyName(6, "OUTLOOK_1.ico")
        Me.swfilIcons.Images.SetKeyName(7, "File.png")
        Me.swfilIcons.Images.SetKeyName(8, "TXT.ico")
        Me.swfilIcons.Images.SetKeyName(9, "Part-PDF.png")
        Me.swfilIcons.Images.SetKeyName(10, "Assembly-PDF16.png")
        Me.swfilIcons.Images.SetKeyName(11, "PDF.PNG")
        '
        'cmsMainMenu
        '
        Me.cmsMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenPDMViewer, Me.tsmiOpenFile, Me.tsmiOpen2D, Me.tsmiOpenPDF, Me.ToolStripSeparator9, Me.swftsbAddToList, Me.swftsbAdd2DToList, Me.ToolStripSeparator8, Me.tsmiPrintDRW, Me.tsmiGoTo, Me.ToolStripSeparator4, Me.tsmiCollapseAll, Me.tsmiExpandAll})
        Me.cmsMainMenu.Name = "cmsMainMenu"
        Me.cmsMainMenu.Size = New System.Drawing.Size(288, 242)
        Me.cmsMainMenu.Text = "Menu général"
        '
        'tsmiOpenPDMViewer
        '
        Me.tsmiOpenPDMViewer.Image = CType(resources.GetObject("tsmiOpenPDMViewer.Image"), System.Drawing.Image)
        Me.tsmiOpenPDMViewer.Name = "tsmiOpenPDMViewer"
        Me.tsmiOpenPDMViewer.Size = New System.Drawing.Size(287, 22)
        Me.tsmiOpenPDMViewer.Text = "PDMViewer"
        '
        'tsmiOpenFile
        '
        Me.tsmiOpenFile.Image = CType(resources.GetObject("tsmiOpenFile.Image"), System.Drawing.Image)
        Me.tsmiOpenFile.Name = "tsmiOpenFile"
        Me.tsmiOpenFile.Size = New System.Drawing.Size(287, 22)
        Me.tsmiOpenFile.Text = "Ouvrir le fichier"
        '
        'tsmiOpen2D
        '
        Me.tsmiOpen2D.Image = CType(resources.GetObject("tsmiOpen2D.Image"), System.Drawing.Image)
        Me.tsmiOpen2D.Name = "tsmiOpen2D"
        Me.tsmiOpen2D.Size = New System.Drawing.Size(287, 22)
        Me.tsmiOpen2D.Text = "Ouvrir le plan (2D)"
        '
        'tsmiOpenPDF
        '
        Me.tsmiOpenPDF.Image = CType(resources.GetObject("tsmiOpenPDF.Image"), System.Drawing.Image)
        Me.tsmiOpenPDF.Name = "tsmiOpenPDF"
        Me.tsmiOpenPDF.Size = New System.Drawing.Size(287, 22)
        Me.tsmiOpenPDF.Text = "Ouvrir le PDf du plan"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(284, 6)
        '
        'swftsbAddToList
        '
        Me.swftsbAddToList.Image = CType(resources.GetObject("swftsbAddToList.Image"), System.Drawing.Image)
        Me.swftsbAddToList.Name = "swftsbAddToList"
        Me.swftsbAddToList.Size = New System.Drawing.Size(287, 22)
        Me.swftsbAddToList.Text = "Ajouter le 3D à la liste de DocPublication"
        '
        'swftsbAdd2DToList
        '
        Me.swftsbAdd2DToList.Image = CType(resources.GetObject("swftsbAdd2DToList.Image"), System.Drawing.Image)
        Me.swftsbAdd2DToList.Name = "swftsbAdd2DToList"
        Me.swftsbAdd2DToList.Size = New System.Drawing.Size(287, 22)
        Me.swftsbAdd2DToList.Text = "Ajouter le 2D à la liste de DocPublication"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(284, 6)
        '
        'tsmiPrintDRW
        '
        Me.tsmiPrintDRW.Image = CType(resources.GetObject("tsmiPrintDRW.Image"), System.Drawing.Image)
        Me.tsmiPrintDRW.Name = "tsmiPrintDRW"
        Me.tsmiPrintDRW.Size = New System.Drawing.Size(287, 22)
        Me.tsmiPrintDRW.Text = "Imprimer le plan (2D)"
        '
        'tsmiGoTo
        '
        Me.tsmiGoTo.Image = CType(resources.GetObject("tsmiGoTo.Image"), System.Drawing.Image)
        Me.tsmiGoTo.Name = "tsmiGoTo"
        Me.tsmiGoTo.Size = New System.Drawing.Size(287, 22)
        Me.tsmiGoTo.Text = "Aller à ..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(284, 6)
        '
        'tsmiCollapseAll
        '
        Me.tsmiCollapseAll.Image = CType(resources.GetObject("tsmiCollapseAll.Image"), System.Drawing.Image)
        Me.tsmiCollapseAll.Name = "tsmiCollapseAll"
        Me.tsmiCollapseAll.Size = New System.Drawing.Size(287, 22)
        Me.tsmiCollapseAll.Text = "Réduire tout"
        '
        'tsmiExpandAll
        '
        Me.tsmiExpandAll.Image = CType(resources.GetObject("tsmiExpandAll.Image"), System.Drawing.Image)
        Me.tsmiExpandAll.Name = "tsmiExpandAll"
        Me.tsmiExpandAll.Size = New System.Drawing.Size(287, 22)
        Me.tsmiExpandAll.Text = "Développer tout"
        '
        'swfpbProgress
        '
        Me.swfpbProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbProgress.Location = New System.Drawing.Point(12, 493)
        Me.swfpbProgress.Name = "swfpbProgress"
        Me.swfpbProgress.Size = New System.Drawing.Size(747, 20)
        Me.swfpbProgress.TabIndex = 38
        Me.swfpbProgress.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(765, 490)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(101, 26)
        Me.btnClose.TabIndex = 34
        Me.btnClose.Text = "Fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cmsPrintMenu
        '
        Me.cmsPrintMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPrintAll, Me.tsmiPrintSelected, Me.tsmiPrintOnlyAssembly})
        Me.cmsPrintMenu.Name = "cmsPrintMenu"
        Me.cmsPrintMenu.Size = New System.Drawing.Size(252, 70)
        '
        'tsmiPrintAll
        '
        Me.tsmiPrintAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsmiPrintAll.Name = "tsmiPrintAll"
        Me.tsmiPrintAll.Size = New System.Drawing.Size(251, 22)
        Me.tsmiPrintAll.Text = "Exporter tout"
        '
        'tsmiPrintSelected
        '
        Me.tsmiPrintSelected.Name = "tsmiPrintSelected"
        Me.tsmiPrintSelected.Size = New System.Drawing.Size(251, 22)
        Me.tsmiPrintSelected.Text = "Exporter l'assemblage sélectionné"
        '
        'tsmiPrintOnlyAssembly
        '
        Me.tsmiPrintOnlyAssembly.Name = "tsmiPrintOnlyAssembly"
        Me.tsmiPrintOnlyAssembly.Size = New System.Drawing.Size(251, 22)
        Me.tsmiPrintOnlyAssembly.Text = "Exporter les assemblages"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(8, 35)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(868, 453)
        Me.TabControl1.TabIndex = 35
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.UserPanel1)
        Me.TabPage1.Controls.Add(Me.UserPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(860, 427)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Export"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.OneColorScheme
        Me.UserPanel1.Controls.Add(Me.Panel1)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(6, 6)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.InnerBorder
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(848, 97)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 33
        Me.UserPanel1.Text = "Informations de l'assemblage"
        Me.UserPanel1.Title = "Informations de l'assemblage"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnGo)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.cbxBomsLayouts)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cbxConfiguration)
        Me.Panel1.Controls.Add(Me.lblFileVersion)
        Me.Panel1.Controls.Add(Me.lblFileName)
        Me.Panel1.Location = New System.Drawing.Point(3, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 67)
        Me.Panel1.TabIndex = 47
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(595, 35)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(101, 26)
        Me.btnGo.TabIndex = 43
        Me.btnGo.Text = "Afficher"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Nomenclatures"
        '
        'cbxBomsLayouts
        '
        Me.cbxBomsLayouts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBomsLayouts.FormattingEnabled = True
        Me.cbxBomsLayouts.Location = New System.Drawing.Point(110, 37)
        Me.cbxBomsLayouts.Name = "cbxBomsLayouts"
        Me.cbxBomsLayouts.Size = New System.Drawing.Size(183, 21)
        Me.cbxBomsLayouts.TabIndex = 41
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(318, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Configurations"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(318, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Version :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Nom de fichier :"
        '
        'cbxConfiguration
        '
        Me.cbxConfiguration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxConfiguration.FormattingEnabled = True
        Me.cbxConfiguration.Location = New System.Drawing.Point(412, 37)
        Me.cbxConfiguration.Name = "cbxConfiguration"
        Me.cbxConfiguration.Size = New System.Drawing.Size(167, 21)
        Me.cbxConfiguration.TabIndex = 33
        '
        'lblFileVersion
        '
        Me.lblFileVersion.AutoSize = True
        Me.lblFileVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblFileVersion.ForeColor = System.Drawing.Color.Blue
        Me.lblFileVersion.Location = New System.Drawing.Point(385, 9)
        Me.lblFileVersion.Name = "lblFileVersion"
        Me.lblFileVersion.Size = New System.Drawing.Size(39, 13)
        Me.lblFileVersion.TabIndex = 32
        Me.lblFileVersion.Text = "Label1"
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.BackColor = System.Drawing.Color.Transparent
        Me.lblFileName.ForeColor = System.Drawing.Color.Blue
        Me.lblFileName.Location = New System.Drawing.Point(115, 9)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(39, 13)
        Me.lblFileName.TabIndex = 30
        Me.lblFileName.Text = "Label1"
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.OneColorScheme
        Me.UserPanel2.Controls.Add(Me.ToolStrip1)
        Me.UserPanel2.Controls.Add(Me.swffTreeListView)
        Me.UserPanel2.Controls.Add(Me.Button1)
        Me.UserPanel2.Controls.Add(Me.btnPrint)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(6, 109)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.InnerBorder
        Me.UserPanel2.ShowHighlight = True
        Me.UserPanel2.Size = New System.Drawing.Size(848, 312)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 34
        Me.UserPanel2.Text = "Nomenclature"
        Me.UserPanel2.Title = "Nomenclature"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbCallapse, Me.swftsbExpand, Me.ToolStripSeparator1, Me.swftsbExportAllPDF, Me.swftsbExportSelectPDF, Me.ToolStripSeparator10, Me.swfddbDocPub, Me.ToolStripSeparator2, Me.swfsbAllExportExcel, Me.swftsbSelectExportExport, Me.swftsbASMExportExcel, Me.ToolStripSeparator3, Me.swftsbExportAllCSV, Me.ToolStripSeparator5, Me.swftsbExportListDrw, Me.ToolStripSeparator6, Me.swftslVersion, Me.swfcbTypeVersion, Me.ToolStripSeparator11, Me.swflTypeBOM, Me.swftscbType, Me.ToolStripSeparator7, Me.swflSearch, Me.txtSearch, Me.btnPrevious, Me.BtnNext})
        Me.ToolStrip1.Location = New System.Drawing.Point(16, 31)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(830, 25)
        Me.ToolStrip1.TabIndex = 39
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swftsbCallapse
        '
        Me.swftsbCallapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbCallapse.Image = CType(resources.GetObject("swftsbCallapse.Image"), System.Drawing.Image)
        Me.swftsbCallapse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbCallapse.Name = "swftsbCallapse"
        Me.swftsbCallapse.Size = New System.Drawing.Size(23, 22)
        Me.swftsbCallapse.Text = "Réduire tout"
        '
        'swftsbExpand
        '
        Me.swftsbExpand.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExpand.Image = CType(resources.GetObject("swftsbExpand.Image"), System.Drawing.Image)
        Me.swftsbExpand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExpand.Name = "swftsbExpand"
        Me.swftsbExpand.Size = New System.Drawing.Size(23, 22)
        Me.swftsbExpand.Text = "Développer tout"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'swftsbExportAllPDF
        '
        Me.swftsbExportAllPDF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExportAllPDF.Image = CType(resources.GetObject("swftsbExportAllPDF.Image"), System.Drawing.Image)
        Me.swftsbExportAllPDF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExportAllPDF.Name = "swftsbExportAllPDF"
        Me.swftsbExportAllPDF.Size = New System.Drawing.Size(23, 22)
        Me.swftsbExportAllPDF.Text = "Export de tous les PDF dans un dossier"
        '
        'swftsbExportSelectPDF
        '
        Me.swftsbExportSelectPDF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExportSelectPDF.Enabled = False
        Me.swftsbExportSelectPDF.Image = CType(resources.GetObject("swftsbExportSelectPDF.Image"), System.Drawing.Image)
        Me.swftsbExportSelectPDF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExportSelectPDF.Name = "swftsbExportSelectPDF"
        Me.swftsbExportSelectPDF.Size = New System.Drawing.Size(23, 22)
        Me.swftsbExportSelectPDF.Text = "Export des PDF des fichiers selectionnés dans un dossier"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'swfddbDocPub
        '
        Me.swfddbDocPub.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfddbDocPub.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmAddAllList, Me.swftsmAddAll2DList})
        Me.swfddbDocPub.Image = CType(resources.GetObject("swfddbDocPub.Image"), System.Drawing.Image)
        Me.swfddbDocPub.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfddbDocPub.Name = "swfddbDocPub"
        Me.swfddbDocPub.Size = New System.Drawing.Size(29, 22)
        Me.swfddbDocPub.Text = "ToolStripDropDownButton1"
        '
        'swftsmAddAllList
        '
        Me.swftsmAddAllList.Image = CType(resources.GetObject("swftsmAddAllList.Image"), System.Drawing.Image)
        Me.swftsmAddAllList.Name = "swftsmAddAllList"
        Me.swftsmAddAllList.Size = New System.Drawing.Size(281, 22)
        Me.swftsmAddAllList.Text = "Ajouter tous les éléments à la liste"
        '
        'swftsmAddAll2DList
        '
        Me.swftsmAddAll2DList.Image = CType(resources.GetObject("swftsmAddAll2DList.Image"), System.Drawing.Image)
        Me.swftsmAddAll2DList.Name = "swftsmAddAll2DList"
        Me.swftsmAddAll2DList.Size = New System.Drawing.Size(281, 22)
        Me.swftsmAddAll2DList.Text = "Ajouter tous les documents 2D à la liste"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'swfsbAllExportExcel
        '
        Me.swfsbAllExportExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfsbAllExportExcel.Image = CType(resources.GetObject("swfsbAllExportExcel.Image"), System.Drawing.Image)
        Me.swfsbAllExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfsbAllExportExcel.Name = "swfsbAllExportExcel"
        Me.swfsbAllExportExcel.Size = New System.Drawing.Size(23, 22)
        Me.swfsbAllExportExcel.Text = "Exporter tout"
        '
        'swftsbSelectExportExport
        '
        Me.swftsbSelectExportExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbSelectExportExport.Image = CType(resources.GetObject("swftsbSelectExportExport.Image"), System.Drawing.Image)
        Me.swftsbSelectExportExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbSelectExportExport.Name = "swftsbSelectExportExport"
        Me.swftsbSelectExportExport.Size = New System.Drawing.Size(23, 22)
        Me.swftsbSelectExportExport.Text = "Exporter l'assemblage sélectionné"
        Me.swftsbSelectExportExport.Visible = False
        '
        'swftsbASMExportExcel
        '
        Me.swftsbASMExportExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbASMExportExcel.Image = CType(resources.GetObject("swftsbASMExportExcel.Image"), System.Drawing.Image)
        Me.swftsbASMExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbASMExportExcel.Name = "swftsbASMExportExcel"
        Me.swftsbASMExportExcel.Size = New System.Drawing.Size(23, 22)
        Me.swftsbASMExportExcel.Text = "Exporter les assemblages"
        Me.swftsbASMExportExcel.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'swftsbExportAllCSV
        '
        Me.swftsbExportAllCSV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExportAllCSV.Image = CType(resources.GetObject("swftsbExportAllCSV.Image"), System.Drawing.Image)
        Me.swftsbExportAllCSV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExportAllCSV.Name = "swftsbExportAllCSV"
        Me.swftsbExportAllCSV.Size = New System.Drawing.Size(23, 22)
        Me.swftsbExportAllCSV.Text = "Export CSV"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'swftsbExportListDrw
        '
        Me.swftsbExportListDrw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExportListDrw.Image = CType(resources.GetObject("swftsbExportListDrw.Image"), System.Drawing.Image)
        Me.swftsbExportListDrw.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExportListDrw.Name = "swftsbExportListDrw"
        Me.swftsbExportListDrw.Size = New System.Drawing.Size(23, 22)
        Me.swftsbExportListDrw.Text = "Export de la liste des mises en plan"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'swftslVersion
        '
        Me.swftslVersion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftslVersion.Image = CType(resources.GetObject("swftslVersion.Image"), System.Drawing.Image)
        Me.swftslVersion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftslVersion.Name = "swftslVersion"
        Me.swftslVersion.Size = New System.Drawing.Size(16, 22)
        '
        'swfcbTypeVersion
        '
        Me.swfcbTypeVersion.DropDownHeight = 75
        Me.swfcbTypeVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTypeVersion.IntegralHeight = False
        Me.swfcbTypeVersion.Name = "swfcbTypeVersion"
        Me.swfcbTypeVersion.Size = New System.Drawing.Size(150, 25)
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'swflTypeBOM
        '
        Me.swflTypeBOM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swflTypeBOM.Image = CType(resources.GetObject("swflTypeBOM.Image"), System.Drawing.Image)
        Me.swflTypeBOM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swflTypeBOM.Name = "swflTypeBOM"
        Me.swflTypeBOM.Size = New System.Drawing.Size(16, 22)
        '
        'swftscbType
        '
        Me.swftscbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swftscbType.Name = "swftscbType"
        Me.swftscbType.Size = New System.Drawing.Size(130, 25)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'swflSearch
        '
        Me.swflSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swflSearch.Image = CType(resources.GetObject("swflSearch.Image"), System.Drawing.Image)
        Me.swflSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swflSearch.Name = "swflSearch"
        Me.swflSearch.Size = New System.Drawing.Size(16, 22)
        '
        'txtSearch
        '
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(200, 25)
        '
        'btnPrevious
        '
        Me.btnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(23, 22)
        Me.btnPrevious.Text = "Précédent"
        '
        'BtnNext
        '
        Me.BtnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnNext.Image = CType(resources.GetObject("BtnNext.Image"), System.Drawing.Image)
        Me.BtnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(23, 22)
        Me.BtnNext.Text = "Suivant"
        '
        'swffTreeListView
        '
        Me.swffTreeListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swffTreeListView.AutoSort = False
        Me.swffTreeListView.ContextMenuStrip = Me.cmsMainMenu
        Me.swffTreeListView.Location = New System.Drawing.Point(16, 59)
        Me.swffTreeListView.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.Members
        Me.swffTreeListView.mcProgressBar = Nothing
        Me.swffTreeListView.Name = "swffTreeListView"
        Me.swffTreeListView.Size = New System.Drawing.Size(824, 250)
        Me.swffTreeListView.TabIndex = 32
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Wingdings", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button1.Location = New System.Drawing.Point(679, 283)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 26)
        Me.Button1.TabIndex = 33
        Me.Button1.Text = "è"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.Location = New System.Drawing.Point(718, 283)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(113, 26)
        Me.btnPrint.TabIndex = 33
        Me.btnPrint.Text = "Export Excel"
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'lblSearchResult
        '
        Me.lblSearchResult.AutoSize = True
        Me.lblSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchResult.Location = New System.Drawing.Point(12, 630)
        Me.lblSearchResult.Name = "lblSearchResult"
        Me.lblSearchResult.Size = New System.Drawing.Size(0, 13)
        Me.lblSearchResult.TabIndex = 46
        '
        'swfilTypeBOM
        '
        Me.swfilTypeBOM.ImageStream = CType(resources.GetObject("swfilTypeBOM.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilTypeBOM.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilTypeBOM.Images.SetKeyName(0, "Retrait.png")
        Me.swfilTypeBOM.Images.SetKeyName(1, "PartOnly.png")
        Me.swfilTypeBOM.Images.SetKeyName(2, "FirstLevel.png")
        '
        'swfilVersionBOM
        '
        Me.swfilVersionBOM.ImageStream = CType(resources.GetObject("swfilVersionBOM.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilVersionBOM.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilVersionBOM.Images.SetKeyName(0, "AsBuildOption.png")
        Me.swfilVersionBOM.Images.SetKeyName(1, "LastVersionOption.png")
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(884, 56)
        Me.ElementHost1.TabIndex = 47
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.Title1
        '
        'NomenclatureForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(884, 528)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.lblSearchResult)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.swfpbProgress)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(900, 450)
        Me.Name = "NomenclatureForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AdvancedBOM"
        Me.cmsMainMenu.ResumeLayout(False)
        Me.cmsPrintMenu.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
