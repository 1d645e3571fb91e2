Partial Class swffPDMSearch
    Inherits System.Windows.Forms.Form

    'NOTE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffPDMSearch))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOpenPDMViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.OuvrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.swtsmOpenWith = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllerÀToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ArchiverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtraireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmAddToList = New System.Windows.Forms.ToolStripMenuItem()
        Me.swtsmChangeState = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfbClosePDMSearch = New System.Windows.Forms.Button()
        Me.swflSearchProcess = New System.Windows.Forms.Label()
        Me.swfpbProgress = New System.Windows.Forms.ProgressBar()
        Me.swflNbrFiles = New System.Windows.Forms.Label()
        Me.UserPanelSearch = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftsFavorite = New System.Windows.Forms.ToolStrip()
        Me.swftsbNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbSave = New System.Windows.Forms.ToolStripButton()
        Me.swftsbSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.swftsbFavorites = New System.Windows.Forms.ToolStripComboBox()
        Me.swftsbDeleteSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbShowFiles = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiListGroups = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsbExcel = New System.Windows.Forms.ToolStripButton()
        Me.swfcbAdvanced = New System.Windows.Forms.RadioButton()
        Me.swfcbSimple = New System.Windows.Forms.RadioButton()
        Me.swftbSearch = New System.Windows.Forms.TabControl()
        Me.tbDefinition = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.UserPanelSearchLevels = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflSeachInfo = New System.Windows.Forms.Label()
        Me.swfbAddNless = New System.Windows.Forms.Button()
        Me.swfbMultiDelete = New System.Windows.Forms.Button()
        Me.swfbAddNmore = New System.Windows.Forms.Button()
        Me.swftvLevels = New System.Windows.Forms.TreeView()
        Me.UserPanelSearchLevelN = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfrbFile = New System.Windows.Forms.RadioButton()
        Me.swfrbPath = New System.Windows.Forms.RadioButton()
        Me.upSearchAll = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflNameInfo = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swftbEmplacement = New System.Windows.Forms.TextBox()
        Me.swfbPath = New System.Windows.Forms.Button()
        Me.upSearchFile = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swftbFile = New System.Windows.Forms.TextBox()
        Me.swfbFile = New System.Windows.Forms.Button()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.tsbFilterWithPreviewCrit = New System.Windows.Forms.ToolStripButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ET_OU = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Variables = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Operateurs = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Valeurs = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Versions = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tbResult = New System.Windows.Forms.TabPage()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TreeListView1 = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.Title2 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.swfbSearch = New System.Windows.Forms.Button()
        Me.swfbStopProcess = New System.Windows.Forms.Button()
        Me.swtsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.UserPanelSearch.SuspendLayout()
        Me.swftsFavorite.SuspendLayout()
        Me.swftbSearch.SuspendLayout()
        Me.tbDefinition.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.UserPanelSearchLevels.SuspendLayout()
        Me.UserPanelSearchLevelN.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.upSearchAll.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.upSearchFile.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbResult.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Part-2017-16.png")
        Me.ImageList1.Images.SetKeyName(1, "Assembly-2017-16.png")
        Me.ImageList1.Images.SetKeyName(2, "Drawing-2017-16.png")
        Me.ImageList1.Images.SetKeyName(3, "txt.png")
        Me.ImageList1.Images.SetKeyName(4, "EXCEL_257.ico")
        Me.ImageList1.Images.SetKeyName(5, "WINWORD_1.ico")
        Me.ImageList1.Images.SetKeyName(6, "pdf.png")
        Me.ImageList1.Images.SetKeyName(7, "search.png")
        Me.ImageList1.Images.SetKeyName(8, "xml.png")
        Me.ImageList1.Images.SetKeyName(9, "Divers.png")
        Me.ImageList1.Images.SetKeyName(10, "jpg.png")
        Me.ImageList1.Images.SetKeyName(11, "Rechercher.png")
        Me.ImageList1.Images.SetKeyName(12, "Stop.png")
        Me.ImageList1.Images.SetKeyName(13, "Previous.gif")
        Me.ImageList1.Images.SetKeyName(14, "cvd.png")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenPDMViewer, Me.OuvrirToolStripMenuItem, Me.swtsmOpenWith, Me.swtsmCopy, Me.ToolStripSeparator4, Me.AllerÀToolStripMenuItem, Me.ToolStripSeparator5, Me.ArchiverToolStripMenuItem, Me.ExtraireToolStripMenuItem, Me.ToolStripSeparator6, Me.swftsmAddToList, Me.swtsmChangeState})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(243, 242)
        '
        'tsmiOpenPDMViewer
        '
        Me.tsmiOpenPDMViewer.Image = CType(resources.GetObject("tsmiOpenPDMViewer.Image"), System.Drawing.Image)
        Me.tsmiOpenPDMViewer.Name = "tsmiOpenPDMViewer"
        Me.tsmiOpenPDMViewer.Size = New System.Drawing.Size(242, 22)
        Me.tsmiOpenPDMViewer.Text = "PDMViewer"
        '
        'OuvrirToolStripMenuItem
        '
        Me.OuvrirToolStripMenuItem.Image = CType(resources.GetObject("OuvrirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OuvrirToolStripMenuItem.Name = "OuvrirToolStripMenuItem"
        Me.OuvrirToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.OuvrirToolStripMenuItem.Text = "Ouvrir le/les fichier(s)"
        '
        'swtsmOpenWith
        '
        Me.swtsmOpenWith.Name = "swtsmOpenWith"
        Me.swtsmOpenWith.Size = New System.Drawing.Size(242, 22)
        Me.swtsmOpenWith.Text = "Ouvrir avec..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(239, 6)
        '
        'AllerÀToolStripMenuItem
        '
        Me.AllerÀToolStripMenuItem.Name = "AllerÀToolStripMenuItem"
        Me.AllerÀToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.AllerÀToolStripMenuItem.Text = "Aller à ..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(239, 6)
        '
        'ArchiverToolStripMenuItem
        '
        Me.ArchiverToolStripMenuItem.Image = CType(resources.GetObject("ArchiverToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ArchiverToolStripMenuItem.Name = "ArchiverToolStripMenuItem"
        Me.ArchiverToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ArchiverToolStripMenuItem.Text = "Archiver"
        '
        'ExtraireToolStripMenuItem
        '
        Me.ExtraireToolStripMenuItem.Image = CType(resources.GetObject("ExtraireToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExtraireToolStripMenuItem.Name = "ExtraireToolStripMenuItem"
        Me.ExtraireToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ExtraireToolStripMenuItem.Text = "Extraire"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(239, 6)
        '
        'swftsmAddToList
        '
        Me.swftsmAddToList.Name = "swftsmAddToList"
        Me.swftsmAddToList.Size = New System.Drawing.Size(242, 22)
        Me.swftsmAddToList.Text = "Ajouter à la liste DocPublication"
        '
        'swtsmChangeState
        '
        Me.swtsmChangeState.Name = "swtsmChangeState"
        Me.swtsmChangeState.Size = New System.Drawing.Size(242, 22)
        Me.swtsmChangeState.Text = "Changer d'état"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Part-2017-16.png")
        Me.ImageList2.Images.SetKeyName(1, "Assembly-2017-16.png")
        Me.ImageList2.Images.SetKeyName(2, "Drawing-2017-16.png")
        Me.ImageList2.Images.SetKeyName(3, "txt.png")
        Me.ImageList2.Images.SetKeyName(4, "EXCEL_257.ico")
        Me.ImageList2.Images.SetKeyName(5, "WINWORD_1.ico")
        Me.ImageList2.Images.SetKeyName(6, "pdf.png")
        Me.ImageList2.Images.SetKeyName(7, "search.png")
        Me.ImageList2.Images.SetKeyName(8, "xml.png")
        Me.ImageList2.Images.SetKeyName(9, "Divers.png")
        Me.ImageList2.Images.SetKeyName(10, "jpg.png")
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "Referenced.png")
        Me.ImageList3.Images.SetKeyName(1, "WhereUsed.png")
        Me.ImageList3.Images.SetKeyName(2, "Search.png")
        '
        'swfbClosePDMSearch
        '
        Me.swfbClosePDMSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbClosePDMSearch.Location = New System.Drawing.Point(1032, 492)
        Me.swfbClosePDMSearch.Name = "swfbClosePDMSearch"
        Me.swfbClosePDMSearch.Size = New System.Drawing.Size(110, 26)
        Me.swfbClosePDMSearch.TabIndex = 44
        Me.swfbClosePDMSearch.Text = "Quitter"
        Me.swfbClosePDMSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.swfbClosePDMSearch.UseVisualStyleBackColor = True
        '
        'swflSearchProcess
        '
        Me.swflSearchProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflSearchProcess.AutoSize = True
        Me.swflSearchProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflSearchProcess.Location = New System.Drawing.Point(6, 518)
        Me.swflSearchProcess.Name = "swflSearchProcess"
        Me.swflSearchProcess.Size = New System.Drawing.Size(39, 13)
        Me.swflSearchProcess.TabIndex = 38
        Me.swflSearchProcess.Text = "Label2"
        Me.swflSearchProcess.Visible = False
        '
        'swfpbProgress
        '
        Me.swfpbProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbProgress.Location = New System.Drawing.Point(16, 497)
        Me.swfpbProgress.Name = "swfpbProgress"
        Me.swfpbProgress.Size = New System.Drawing.Size(883, 16)
        Me.swfpbProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.swfpbProgress.TabIndex = 37
        Me.swfpbProgress.Visible = False
        '
        'swflNbrFiles
        '
        Me.swflNbrFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflNbrFiles.AutoSize = True
        Me.swflNbrFiles.Location = New System.Drawing.Point(6, 518)
        Me.swflNbrFiles.Name = "swflNbrFiles"
        Me.swflNbrFiles.Size = New System.Drawing.Size(0, 13)
        Me.swflNbrFiles.TabIndex = 36
        Me.swflNbrFiles.Visible = False
        '
        'UserPanelSearch
        '
        Me.UserPanelSearch.AlwaysRefresh = True
        Me.UserPanelSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanelSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanelSearch.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelSearch.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanelSearch.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanelSearch.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanelSearch.BorderWidht = 1
        Me.UserPanelSearch.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Control
        Me.UserPanelSearch.Controls.Add(Me.swftsFavorite)
        Me.UserPanelSearch.Controls.Add(Me.swfcbAdvanced)
        Me.UserPanelSearch.Controls.Add(Me.swfcbSimple)
        Me.UserPanelSearch.Controls.Add(Me.swftbSearch)
        Me.UserPanelSearch.Expand = True
        Me.UserPanelSearch.ExpandHight = 200
        Me.UserPanelSearch.ForeColor = System.Drawing.Color.Black
        Me.UserPanelSearch.Location = New System.Drawing.Point(12, 65)
        Me.UserPanelSearch.Name = "UserPanelSearch"
        Me.UserPanelSearch.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.None
        Me.UserPanelSearch.ShowHighlight = False
        Me.UserPanelSearch.Size = New System.Drawing.Size(1133, 421)
        Me.UserPanelSearch.StepLine = 15
        Me.UserPanelSearch.TabIndex = 41
        Me.UserPanelSearch.Text = "Recherche"
        Me.UserPanelSearch.Title = "Recherche"
        Me.UserPanelSearch.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanelSearch.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swftsFavorite
        '
        Me.swftsFavorite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftsFavorite.AutoSize = False
        Me.swftsFavorite.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsFavorite.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.swftsFavorite.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbNew, Me.ToolStripSeparator2, Me.swftsbSave, Me.swftsbSaveAs, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.swftsbFavorites, Me.swftsbDeleteSearch, Me.ToolStripSeparator3, Me.tsbShowFiles, Me.swftsbExcel})
        Me.swftsFavorite.Location = New System.Drawing.Point(4, 28)
        Me.swftsFavorite.Name = "swftsFavorite"
        Me.swftsFavorite.Size = New System.Drawing.Size(1127, 25)
        Me.swftsFavorite.TabIndex = 0
        '
        'swftsbNew
        '
        Me.swftsbNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbNew.Image = CType(resources.GetObject("swftsbNew.Image"), System.Drawing.Image)
        Me.swftsbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbNew.Name = "swftsbNew"
        Me.swftsbNew.Size = New System.Drawing.Size(23, 22)
        Me.swftsbNew.Text = "ToolStripButton1"
        Me.swftsbNew.ToolTipText = "Nouvelle Recherche"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'swftsbSave
        '
        Me.swftsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbSave.Image = CType(resources.GetObject("swftsbSave.Image"), System.Drawing.Image)
        Me.swftsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbSave.Name = "swftsbSave"
        Me.swftsbSave.Size = New System.Drawing.Size(23, 22)
        Me.swftsbSave.Text = "ToolStripButton2"
        Me.swftsbSave.ToolTipText = "Sauvegarder la recherche"
        '
        'swftsbSaveAs
        '
        Me.swftsbSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbSaveAs.Image = CType(resources.GetObject("swftsbSaveAs.Image"), System.Drawing.Image)
        Me.swftsbSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbSaveAs.Name = "swftsbSaveAs"
        Me.swftsbSaveAs.Size = New System.Drawing.Size(23, 22)
        Me.swftsbSaveAs.Text = "ToolStripButton3"
        Me.swftsbSaveAs.ToolTipText = "Enregistrer sous"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Image = CType(resources.GetObject("ToolStripLabel1.Image"), System.Drawing.Image)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(16, 22)
        '
        'swftsbFavorites
        '
        Me.swftsbFavorites.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swftsbFavorites.Name = "swftsbFavorites"
        Me.swftsbFavorites.Size = New System.Drawing.Size(160, 25)
        '
        'swftsbDeleteSearch
        '
        Me.swftsbDeleteSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbDeleteSearch.Image = CType(resources.GetObject("swftsbDeleteSearch.Image"), System.Drawing.Image)
        Me.swftsbDeleteSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbDeleteSearch.Name = "swftsbDeleteSearch"
        Me.swftsbDeleteSearch.Size = New System.Drawing.Size(23, 22)
        Me.swftsbDeleteSearch.Text = "ToolStripButton3"
        Me.swftsbDeleteSearch.ToolTipText = "Supprimer la recherche"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbShowFiles
        '
        Me.tsbShowFiles.AutoSize = False
        Me.tsbShowFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiListGroups})
        Me.tsbShowFiles.Enabled = False
        Me.tsbShowFiles.Image = CType(resources.GetObject("tsbShowFiles.Image"), System.Drawing.Image)
        Me.tsbShowFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbShowFiles.Name = "tsbShowFiles"
        Me.tsbShowFiles.Size = New System.Drawing.Size(31, 22)
        Me.tsbShowFiles.ToolTipText = "Groupes"
        '
        'tsmiListGroups
        '
        Me.tsmiListGroups.CheckOnClick = True
        Me.tsmiListGroups.Name = "tsmiListGroups"
        Me.tsmiListGroups.Size = New System.Drawing.Size(157, 22)
        Me.tsmiListGroups.Text = "Voir les groupes"
        '
        'swftsbExcel
        '
        Me.swftsbExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExcel.Enabled = False
        Me.swftsbExcel.Image = CType(resources.GetObject("swftsbExcel.Image"), System.Drawing.Image)
        Me.swftsbExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExcel.Name = "swftsbExcel"
        Me.swftsbExcel.Size = New System.Drawing.Size(23, 22)
        Me.swftsbExcel.Text = "Export Excel"
        '
        'swfcbAdvanced
        '
        Me.swfcbAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbAdvanced.AutoSize = True
        Me.swfcbAdvanced.BackColor = System.Drawing.Color.Transparent
        Me.swfcbAdvanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfcbAdvanced.ForeColor = System.Drawing.Color.Gray
        Me.swfcbAdvanced.Location = New System.Drawing.Point(1014, 1)
        Me.swfcbAdvanced.Margin = New System.Windows.Forms.Padding(0)
        Me.swfcbAdvanced.Name = "swfcbAdvanced"
        Me.swfcbAdvanced.Size = New System.Drawing.Size(89, 24)
        Me.swfcbAdvanced.TabIndex = 42
        Me.swfcbAdvanced.Text = "Avancée"
        Me.swfcbAdvanced.UseVisualStyleBackColor = False
        '
        'swfcbSimple
        '
        Me.swfcbSimple.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbSimple.AutoSize = True
        Me.swfcbSimple.BackColor = System.Drawing.Color.Transparent
        Me.swfcbSimple.Checked = True
        Me.swfcbSimple.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfcbSimple.ForeColor = System.Drawing.Color.Gray
        Me.swfcbSimple.Location = New System.Drawing.Point(917, 1)
        Me.swfcbSimple.Margin = New System.Windows.Forms.Padding(0)
        Me.swfcbSimple.Name = "swfcbSimple"
        Me.swfcbSimple.Size = New System.Drawing.Size(75, 24)
        Me.swfcbSimple.TabIndex = 41
        Me.swfcbSimple.TabStop = True
        Me.swfcbSimple.Text = "Simple"
        Me.swfcbSimple.UseVisualStyleBackColor = False
        '
        'swftbSearch
        '
        Me.swftbSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbSearch.Controls.Add(Me.tbDefinition)
        Me.swftbSearch.Controls.Add(Me.tbResult)
        Me.swftbSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swftbSearch.Location = New System.Drawing.Point(4, 28)
        Me.swftbSearch.Name = "swftbSearch"
        Me.swftbSearch.SelectedIndex = 0
        Me.swftbSearch.Size = New System.Drawing.Size(1126, 390)
        Me.swftbSearch.TabIndex = 40
        Me.swftbSearch.Tag = ""
        '
        'tbDefinition
        '
        Me.tbDefinition.BackColor = System.Drawing.Color.FloralWhite
        Me.tbDefinition.Controls.Add(Me.SplitContainer2)
        Me.tbDefinition.Location = New System.Drawing.Point(4, 22)
        Me.tbDefinition.Name = "tbDefinition"
        Me.tbDefinition.Padding = New System.Windows.Forms.Padding(3)
        Me.tbDefinition.Size = New System.Drawing.Size(1118, 364)
        Me.tbDefinition.TabIndex = 0
        Me.tbDefinition.Text = "Définition"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.UserPanelSearchLevels)
        Me.SplitContainer2.Panel1MinSize = 415
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.UserPanelSearchLevelN)
        Me.SplitContainer2.Size = New System.Drawing.Size(1112, 358)
        Me.SplitContainer2.SplitterDistance = 423
        Me.SplitContainer2.TabIndex = 0
        '
        'UserPanelSearchLevels
        '
        Me.UserPanelSearchLevels.AlwaysRefresh = True
        Me.UserPanelSearchLevels.BackColor = System.Drawing.Color.White
        Me.UserPanelSearchLevels.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelSearchLevels.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanelSearchLevels.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanelSearchLevels.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanelSearchLevels.BorderWidht = 1
        Me.UserPanelSearchLevels.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Control
        Me.UserPanelSearchLevels.Controls.Add(Me.swflSeachInfo)
        Me.UserPanelSearchLevels.Controls.Add(Me.swfbAddNless)
        Me.UserPanelSearchLevels.Controls.Add(Me.swfbMultiDelete)
        Me.UserPanelSearchLevels.Controls.Add(Me.swfbAddNmore)
        Me.UserPanelSearchLevels.Controls.Add(Me.swftvLevels)
        Me.UserPanelSearchLevels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanelSearchLevels.Expand = True
        Me.UserPanelSearchLevels.ExpandHight = 200
        Me.UserPanelSearchLevels.ForeColor = System.Drawing.Color.Black
        Me.UserPanelSearchLevels.Location = New System.Drawing.Point(0, 0)
        Me.UserPanelSearchLevels.MinimumSize = New System.Drawing.Size(415, 268)
        Me.UserPanelSearchLevels.Name = "UserPanelSearchLevels"
        Me.UserPanelSearchLevels.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SizeAll
        Me.UserPanelSearchLevels.ShowHighlight = False
        Me.UserPanelSearchLevels.Size = New System.Drawing.Size(423, 358)
        Me.UserPanelSearchLevels.StepLine = 15
        Me.UserPanelSearchLevels.TabIndex = 30
        Me.UserPanelSearchLevels.Text = "Définition des recherches multi niveaux"
        Me.UserPanelSearchLevels.Title = "Définition des recherches multi niveaux"
        Me.UserPanelSearchLevels.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanelSearchLevels.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swflSeachInfo
        '
        Me.swflSeachInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflSeachInfo.Location = New System.Drawing.Point(26, 319)
        Me.swflSeachInfo.Name = "swflSeachInfo"
        Me.swflSeachInfo.Size = New System.Drawing.Size(387, 37)
        Me.swflSeachInfo.TabIndex = 5
        Me.swflSeachInfo.Text = "Ajouter N-1 et N+1 permet d'ajouter une recherche dans les fichiers référencés ou " &
    "les fichiers parent à partir du resultat de recherche précédent"
        '
        'swfbAddNless
        '
        Me.swfbAddNless.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddNless.Image = CType(resources.GetObject("swfbAddNless.Image"), System.Drawing.Image)
        Me.swfbAddNless.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbAddNless.Location = New System.Drawing.Point(305, 285)
        Me.swfbAddNless.Name = "swfbAddNless"
        Me.swfbAddNless.Size = New System.Drawing.Size(101, 26)
        Me.swfbAddNless.TabIndex = 4
        Me.swfbAddNless.Text = "    Ajouter N-1"
        Me.swfbAddNless.UseVisualStyleBackColor = True
        '
        'swfbMultiDelete
        '
        Me.swfbMultiDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbMultiDelete.Location = New System.Drawing.Point(112, 285)
        Me.swfbMultiDelete.Name = "swfbMultiDelete"
        Me.swfbMultiDelete.Size = New System.Drawing.Size(91, 26)
        Me.swfbMultiDelete.TabIndex = 3
        Me.swfbMultiDelete.Text = "Supprimer"
        Me.swfbMultiDelete.UseVisualStyleBackColor = True
        '
        'swfbAddNmore
        '
        Me.swfbAddNmore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddNmore.Image = CType(resources.GetObject("swfbAddNmore.Image"), System.Drawing.Image)
        Me.swfbAddNmore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbAddNmore.Location = New System.Drawing.Point(209, 285)
        Me.swfbAddNmore.Name = "swfbAddNmore"
        Me.swfbAddNmore.Size = New System.Drawing.Size(90, 26)
        Me.swfbAddNmore.TabIndex = 1
        Me.swfbAddNmore.Text = "    Ajouter N+1"
        Me.swfbAddNmore.UseVisualStyleBackColor = True
        '
        'swftvLevels
        '
        Me.swftvLevels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftvLevels.HideSelection = False
        Me.swftvLevels.ImageIndex = 2
        Me.swftvLevels.ImageList = Me.ImageList3
        Me.swftvLevels.Location = New System.Drawing.Point(29, 36)
        Me.swftvLevels.Name = "swftvLevels"
        Me.swftvLevels.SelectedImageIndex = 0
        Me.swftvLevels.Size = New System.Drawing.Size(377, 243)
        Me.swftvLevels.TabIndex = 0
        '
        'UserPanelSearchLevelN
        '
        Me.UserPanelSearchLevelN.AlwaysRefresh = True
        Me.UserPanelSearchLevelN.AutoSize = True
        Me.UserPanelSearchLevelN.BackColor = System.Drawing.Color.White
        Me.UserPanelSearchLevelN.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelSearchLevelN.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanelSearchLevelN.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanelSearchLevelN.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanelSearchLevelN.BorderWidht = 1
        Me.UserPanelSearchLevelN.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Control
        Me.UserPanelSearchLevelN.Controls.Add(Me.Panel1)
        Me.UserPanelSearchLevelN.Controls.Add(Me.ToolStrip2)
        Me.UserPanelSearchLevelN.Controls.Add(Me.DataGridView1)
        Me.UserPanelSearchLevelN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanelSearchLevelN.Expand = True
        Me.UserPanelSearchLevelN.ExpandHight = 200
        Me.UserPanelSearchLevelN.ForeColor = System.Drawing.Color.Black
        Me.UserPanelSearchLevelN.Location = New System.Drawing.Point(0, 0)
        Me.UserPanelSearchLevelN.Name = "UserPanelSearchLevelN"
        Me.UserPanelSearchLevelN.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SizeAll
        Me.UserPanelSearchLevelN.ShowHighlight = False
        Me.UserPanelSearchLevelN.Size = New System.Drawing.Size(685, 358)
        Me.UserPanelSearchLevelN.StepLine = 15
        Me.UserPanelSearchLevelN.TabIndex = 31
        Me.UserPanelSearchLevelN.Text = "Définition de recherche au Niveau N"
        Me.UserPanelSearchLevelN.Title = "Définition de recherche au Niveau N"
        Me.UserPanelSearchLevelN.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanelSearchLevelN.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.swfrbFile)
        Me.Panel1.Controls.Add(Me.swfrbPath)
        Me.Panel1.Controls.Add(Me.upSearchAll)
        Me.Panel1.Controls.Add(Me.upSearchFile)
        Me.Panel1.Location = New System.Drawing.Point(27, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(655, 113)
        Me.Panel1.TabIndex = 35
        Me.Panel1.Tag = "Auto"
        '
        'swfrbFile
        '
        Me.swfrbFile.AutoSize = True
        Me.swfrbFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbFile.Location = New System.Drawing.Point(31, 89)
        Me.swfrbFile.Name = "swfrbFile"
        Me.swfrbFile.Size = New System.Drawing.Size(285, 22)
        Me.swfrbFile.TabIndex = 38
        Me.swfrbFile.Text = "Recherche dans la structure d'un fichier"
        Me.swfrbFile.UseVisualStyleBackColor = True
        '
        'swfrbPath
        '
        Me.swfrbPath.AutoSize = True
        Me.swfrbPath.Checked = True
        Me.swfrbPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbPath.Location = New System.Drawing.Point(29, 6)
        Me.swfrbPath.Name = "swfrbPath"
        Me.swfrbPath.Size = New System.Drawing.Size(149, 22)
        Me.swfrbPath.TabIndex = 37
        Me.swfrbPath.TabStop = True
        Me.swfrbPath.Text = "Recherche globale"
        Me.swfrbPath.UseVisualStyleBackColor = True
        '
        'upSearchAll
        '
        Me.upSearchAll.AlwaysRefresh = True
        Me.upSearchAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upSearchAll.BackColor = System.Drawing.Color.White
        Me.upSearchAll.BackColorTitle = System.Drawing.Color.Empty
        Me.upSearchAll.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upSearchAll.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upSearchAll.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upSearchAll.BorderWidht = 1
        Me.upSearchAll.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Control
        Me.upSearchAll.Controls.Add(Me.swflNameInfo)
        Me.upSearchAll.Controls.Add(Me.TableLayoutPanel1)
        Me.upSearchAll.Expand = True
        Me.upSearchAll.ExpandHight = 75
        Me.upSearchAll.Location = New System.Drawing.Point(3, 4)
        Me.upSearchAll.Name = "upSearchAll"
        Me.upSearchAll.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SizeHeight
        Me.upSearchAll.ShowHighlight = False
        Me.upSearchAll.Size = New System.Drawing.Size(649, 75)
        Me.upSearchAll.StepLine = 10
        Me.upSearchAll.TabIndex = 40
        Me.upSearchAll.Title = ""
        Me.upSearchAll.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upSearchAll.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swflNameInfo
        '
        Me.swflNameInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflNameInfo.Location = New System.Drawing.Point(26, 53)
        Me.swflNameInfo.Name = "swflNameInfo"
        Me.swflNameInfo.Size = New System.Drawing.Size(620, 19)
        Me.swflNameInfo.TabIndex = 34
        Me.swflNameInfo.Text = "Vous pouvez rajouter un critère de nom après l'emplacement du dossier, caractère j" &
    "oker * autorisé"
        Me.swflNameInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbEmplacement, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfbPath, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(29, 23)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(610, 33)
        Me.TableLayoutPanel1.TabIndex = 35
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Emplacement :"
        '
        'swftbEmplacement
        '
        Me.swftbEmplacement.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbEmplacement.Location = New System.Drawing.Point(86, 6)
        Me.swftbEmplacement.Name = "swftbEmplacement"
        Me.swftbEmplacement.Size = New System.Drawing.Size(479, 20)
        Me.swftbEmplacement.TabIndex = 2
        '
        'swfbPath
        '
        Me.swfbPath.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbPath.Image = CType(resources.GetObject("swfbPath.Image"), System.Drawing.Image)
        Me.swfbPath.Location = New System.Drawing.Point(573, 3)
        Me.swfbPath.Name = "swfbPath"
        Me.swfbPath.Size = New System.Drawing.Size(32, 27)
        Me.swfbPath.TabIndex = 21
        Me.swfbPath.UseVisualStyleBackColor = True
        '
        'upSearchFile
        '
        Me.upSearchFile.AlwaysRefresh = True
        Me.upSearchFile.BackColor = System.Drawing.Color.White
        Me.upSearchFile.BackColorTitle = System.Drawing.Color.Empty
        Me.upSearchFile.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upSearchFile.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upSearchFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upSearchFile.BorderWidht = 1
        Me.upSearchFile.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Control
        Me.upSearchFile.Controls.Add(Me.TableLayoutPanel2)
        Me.upSearchFile.Expand = False
        Me.upSearchFile.ExpandHight = 70
        Me.upSearchFile.Location = New System.Drawing.Point(3, 85)
        Me.upSearchFile.Name = "upSearchFile"
        Me.upSearchFile.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SizeHeight
        Me.upSearchFile.ShowHighlight = False
        Me.upSearchFile.Size = New System.Drawing.Size(649, 28)
        Me.upSearchFile.StepLine = 10
        Me.upSearchFile.TabIndex = 41
        Me.upSearchFile.Title = ""
        Me.upSearchFile.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upSearchFile.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbFile, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfbFile, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(29, 26)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(610, 33)
        Me.TableLayoutPanel2.TabIndex = 35
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Fichier :"
        '
        'swftbFile
        '
        Me.swftbFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbFile.Location = New System.Drawing.Point(53, 6)
        Me.swftbFile.Name = "swftbFile"
        Me.swftbFile.Size = New System.Drawing.Size(512, 20)
        Me.swftbFile.TabIndex = 35
        '
        'swfbFile
        '
        Me.swfbFile.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbFile.Image = CType(resources.GetObject("swfbFile.Image"), System.Drawing.Image)
        Me.swfbFile.Location = New System.Drawing.Point(573, 3)
        Me.swfbFile.Name = "swfbFile"
        Me.swfbFile.Size = New System.Drawing.Size(32, 27)
        Me.swfbFile.TabIndex = 40
        Me.swfbFile.Text = "..."
        Me.swfbFile.UseVisualStyleBackColor = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.tsbFilterWithPreviewCrit})
        Me.ToolStrip2.Location = New System.Drawing.Point(27, 142)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip2.Size = New System.Drawing.Size(72, 25)
        Me.ToolStrip2.TabIndex = 33
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Ajouter un critère"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton1"
        Me.ToolStripButton2.ToolTipText = "Supprimer un critère"
        '
        'tsbFilterWithPreviewCrit
        '
        Me.tsbFilterWithPreviewCrit.CheckOnClick = True
        Me.tsbFilterWithPreviewCrit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilterWithPreviewCrit.Image = My.Resources.Resources.Filter
        Me.tsbFilterWithPreviewCrit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFilterWithPreviewCrit.Name = "tsbFilterWithPreviewCrit"
        Me.tsbFilterWithPreviewCrit.Size = New System.Drawing.Size(23, 22)
        Me.tsbFilterWithPreviewCrit.Text = "ToolStripButton3"
        Me.tsbFilterWithPreviewCrit.ToolTipText = "Ne pas filtrer les valeurs disponibles en fonction des critères précédents"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ET_OU, Me.Variables, Me.Operateurs, Me.Valeurs, Me.Versions})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.Location = New System.Drawing.Point(27, 168)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(652, 185)
        Me.DataGridView1.TabIndex = 27
        '
        'ET_OU
        '
        Me.ET_OU.HeaderText = "ET/OU"
        Me.ET_OU.Name = "ET_OU"
        Me.ET_OU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ET_OU.Width = 50
        '
        'Variables
        '
        Me.Variables.HeaderText = "Variables"
        Me.Variables.Name = "Variables"
        Me.Variables.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Variables.Sorted = True
        Me.Variables.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Variables.Width = 130
        '
        'Operateurs
        '
        Me.Operateurs.HeaderText = "Opérateurs"
        Me.Operateurs.Name = "Operateurs"
        Me.Operateurs.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Operateurs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Operateurs.Width = 140
        '
        'Valeurs
        '
        Me.Valeurs.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Valeurs.HeaderText = "Valeurs"
        Me.Valeurs.Name = "Valeurs"
        Me.Valeurs.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Valeurs.Width = 200
        '
        'Versions
        '
        Me.Versions.HeaderText = "Versions"
        Me.Versions.Name = "Versions"
        Me.Versions.Width = 67
        '
        'tbResult
        '
        Me.tbResult.Controls.Add(Me.UserPanel1)
        Me.tbResult.Location = New System.Drawing.Point(4, 22)
        Me.tbResult.Name = "tbResult"
        Me.tbResult.Padding = New System.Windows.Forms.Padding(3)
        Me.tbResult.Size = New System.Drawing.Size(1118, 364)
        Me.tbResult.TabIndex = 1
        Me.tbResult.Text = "Résultats"
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Control
        Me.UserPanel1.Controls.Add(Me.TreeListView1)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(6, 5)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SizeHeight
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(1106, 353)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 38
        Me.UserPanel1.Text = "Résultats de recherche"
        Me.UserPanel1.Title = "Résultats de recherche"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TreeListView1
        '
        Me.TreeListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeListView1.AutoSort = True
        Me.TreeListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeListView1.Location = New System.Drawing.Point(27, 28)
        Me.TreeListView1.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.DocumentManagment
        Me.TreeListView1.mcProgressBar = Nothing
        Me.TreeListView1.Name = "TreeListView1"
        Me.TreeListView1.Size = New System.Drawing.Size(1062, 309)
        Me.TreeListView1.TabIndex = 38
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(1157, 65)
        Me.ElementHost1.TabIndex = 45
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.Title2
        '
        'swfbSearch
        '
        Me.swfbSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbSearch.ImageIndex = 11
        Me.swfbSearch.ImageList = Me.ImageList1
        Me.swfbSearch.Location = New System.Drawing.Point(912, 492)
        Me.swfbSearch.Name = "swfbSearch"
        Me.swfbSearch.Size = New System.Drawing.Size(110, 26)
        Me.swfbSearch.TabIndex = 43
        Me.swfbSearch.Text = "    Rechercher"
        Me.swfbSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.swfbSearch.UseVisualStyleBackColor = True
        '
        'swfbStopProcess
        '
        Me.swfbStopProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbStopProcess.Location = New System.Drawing.Point(1033, 492)
        Me.swfbStopProcess.Name = "swfbStopProcess"
        Me.swfbStopProcess.Size = New System.Drawing.Size(110, 26)
        Me.swfbStopProcess.TabIndex = 46
        Me.swfbStopProcess.Text = "Arrêter"
        Me.swfbStopProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.swfbStopProcess.UseVisualStyleBackColor = True
        Me.swfbStopProcess.Visible = False
        '
        'swtsmCopy
        '
        Me.swtsmCopy.Name = "swtsmCopy"
        Me.swtsmCopy.Size = New System.Drawing.Size(242, 22)
        Me.swtsmCopy.Text = "Copier"
        '
        'swffPDMSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1157, 537)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.swfbSearch)
        Me.Controls.Add(Me.swfpbProgress)
        Me.Controls.Add(Me.swflSearchProcess)
        Me.Controls.Add(Me.swflNbrFiles)
        Me.Controls.Add(Me.UserPanelSearch)
        Me.Controls.Add(Me.swfbStopProcess)
        Me.Controls.Add(Me.swfbClosePDMSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(748, 501)
        Me.Name = "swffPDMSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PDMSearch"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.UserPanelSearch.ResumeLayout(False)
        Me.UserPanelSearch.PerformLayout()
        Me.swftsFavorite.ResumeLayout(False)
        Me.swftsFavorite.PerformLayout()
        Me.swftbSearch.ResumeLayout(False)
        Me.tbDefinition.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.UserPanelSearchLevels.ResumeLayout(False)
        Me.UserPanelSearchLevelN.ResumeLayout(False)
        Me.UserPanelSearchLevelN.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.upSearchAll.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.upSearchFile.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbResult.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
