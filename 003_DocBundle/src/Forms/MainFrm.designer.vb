Namespace Forms
Partial Class MainFrm
    Inherits System.Windows.Forms.Form
    Implements DocBundle.View.IMainView

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrm))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("230-Compas", 2, 2)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("230-Branche de fixation", 2, 2)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("230-Axe de support", 2, 2)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("230-Vis de serrage", 2, 2)
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Plan", 0, 0, New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Plaque", 3, 3)
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Support", 3, 3)
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tolerie", 0, 0, New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fiche technique", 2, 2)
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Schema éléctrique", 2, 2)
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Prix", 2, 2)
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("_Annexe", 0, 0, New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10, TreeNode11})
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AjouterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjouterDesFichiersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.AjoutDeDocumentsAvancéToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfmiCollapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.RenommerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.ucTitle = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.swfupPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflPropertyDown001 = New System.Windows.Forms.Label()
        Me.swflPropertyUp001 = New System.Windows.Forms.Label()
        Me.swftsSteps = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbExplore = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.swftsbCollapse = New System.Windows.Forms.ToolStripButton()
        Me.swftsbExpand = New System.Windows.Forms.ToolStripButton()
        Me.swftsbSortSections = New System.Windows.Forms.ToolStripButton()
        Me.swftsbSortDocuments = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.swftscbFavoritesStep = New System.Windows.Forms.ToolStripComboBox()
        Me.swftsbAddFavorite = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbHelp = New System.Windows.Forms.ToolStripButton()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.swfupPanel1.SuspendLayout()
        Me.swftsSteps.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(316, 6)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "SECTION")
        Me.ImageList1.Images.SetKeyName(1, "SECTION_GENERATED")
        Me.ImageList1.Images.SetKeyName(2, "PDF_EXISTS")
        Me.ImageList1.Images.SetKeyName(3, "PDF_NOT_FOUND")
        Me.ImageList1.Images.SetKeyName(4, "PDF_GENERATED")
        Me.ImageList1.Images.SetKeyName(5, "PDF_GENERATION_IMPOSSIBLE")
        Me.ImageList1.Images.SetKeyName(6, "OTHER_FORMAT_EXISTS")
        Me.ImageList1.Images.SetKeyName(7, "OTHER_FORMAT_NOT_FOUND")
        Me.ImageList1.Images.SetKeyName(8, "OTHER_FORMAT_GENERATED")
        Me.ImageList1.Images.SetKeyName(9, "OTHER_FORMAT_GENERATION_IMPOSSIBLE")
        Me.ImageList1.Images.SetKeyName(10, "ADVANCED_ADD_GROUP")
        Me.ImageList1.Images.SetKeyName(11, "ADVANCED_ADD_ITEM")
        Me.ImageList1.Images.SetKeyName(12, "PDF_EXISTS_ADV")
        Me.ImageList1.Images.SetKeyName(13, "PDF_NOT_FOUND_ADV")
        Me.ImageList1.Images.SetKeyName(14, "PDF_GENERATED_ADV")
        Me.ImageList1.Images.SetKeyName(15, "PDF_GENERATION_IMPOSSIBLE_ADV")
        Me.ImageList1.Images.SetKeyName(16, "OTHER_FORMAT_EXISTS_ADV")
        Me.ImageList1.Images.SetKeyName(17, "OTHER_FORMAT_NOT_FOUND_ADV")
        Me.ImageList1.Images.SetKeyName(18, "OTHER_FORMAT_GENERATED_ADV")
        Me.ImageList1.Images.SetKeyName(19, "OTHER_FORMAT_GENERATION_IMPOSSIBLE_ADV")
        Me.ImageList1.Images.SetKeyName(20, "REBUILD")
        Me.ImageList1.Images.SetKeyName(21, "auto-groupe.png")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AjouterToolStripMenuItem, Me.AjouterDesFichiersToolStripMenuItem, Me.AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem, Me.ToolStripSeparator11, Me.AjoutDeDocumentsAvancéToolStripMenuItem, Me.ToolStripSeparator10, Me.swfmiCollapse, Me.swftsmUpdate, Me.ToolStripSeparator12, Me.RenommerToolStripMenuItem, Me.SupprimerToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem1, Me.ToolStripSeparator5, Me.OptionsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(320, 294)
        '
        'AjouterToolStripMenuItem
        '
        Me.AjouterToolStripMenuItem.Image = CType(resources.GetObject("AjouterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AjouterToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AjouterToolStripMenuItem.Name = "AjouterToolStripMenuItem"
        Me.AjouterToolStripMenuItem.Size = New System.Drawing.Size(319, 26)
        Me.AjouterToolStripMenuItem.Text = "Ajouter"
        '
        'AjouterDesFichiersToolStripMenuItem
        '
        Me.AjouterDesFichiersToolStripMenuItem.Enabled = False
        Me.AjouterDesFichiersToolStripMenuItem.Image = CType(resources.GetObject("AjouterDesFichiersToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AjouterDesFichiersToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AjouterDesFichiersToolStripMenuItem.Name = "AjouterDesFichiersToolStripMenuItem"
        Me.AjouterDesFichiersToolStripMenuItem.Size = New System.Drawing.Size(319, 26)
        Me.AjouterDesFichiersToolStripMenuItem.Text = "Ajouter des fichiers"
        '
        'AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem
        '
        Me.AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Enabled = False
        Me.AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Image = CType(resources.GetObject("AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Name = "AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem"
        Me.AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Size = New System.Drawing.Size(319, 26)
        Me.AjouterLesMisesEnPlanDuneNomenclatureToolStripMenuItem.Text = "Ajouter les mises en plan d'une nomenclature"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(316, 6)
        '
        'AjoutDeDocumentsAvancéToolStripMenuItem
        '
        Me.AjoutDeDocumentsAvancéToolStripMenuItem.Image = CType(resources.GetObject("AjoutDeDocumentsAvancéToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AjoutDeDocumentsAvancéToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AjoutDeDocumentsAvancéToolStripMenuItem.Name = "AjoutDeDocumentsAvancéToolStripMenuItem"
        Me.AjoutDeDocumentsAvancéToolStripMenuItem.Size = New System.Drawing.Size(319, 26)
        Me.AjoutDeDocumentsAvancéToolStripMenuItem.Text = "Ajout de documents avancé"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(316, 6)
        '
        'swfmiCollapse
        '
        Me.swfmiCollapse.Enabled = False
        Me.swfmiCollapse.Image = CType(resources.GetObject("swfmiCollapse.Image"), System.Drawing.Image)
        Me.swfmiCollapse.Name = "swfmiCollapse"
        Me.swfmiCollapse.Size = New System.Drawing.Size(319, 26)
        Me.swfmiCollapse.Text = "Developper"
        '
        'swftsmUpdate
        '
        Me.swftsmUpdate.Image = CType(resources.GetObject("swftsmUpdate.Image"), System.Drawing.Image)
        Me.swftsmUpdate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.swftsmUpdate.Name = "swftsmUpdate"
        Me.swftsmUpdate.Size = New System.Drawing.Size(319, 26)
        Me.swftsmUpdate.Text = "Actualiser"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(316, 6)
        '
        'RenommerToolStripMenuItem
        '
        Me.RenommerToolStripMenuItem.Enabled = False
        Me.RenommerToolStripMenuItem.Image = CType(resources.GetObject("RenommerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenommerToolStripMenuItem.Name = "RenommerToolStripMenuItem"
        Me.RenommerToolStripMenuItem.Size = New System.Drawing.Size(319, 26)
        Me.RenommerToolStripMenuItem.Text = "Renommer"
        '
        'SupprimerToolStripMenuItem
        '
        Me.SupprimerToolStripMenuItem.Enabled = False
        Me.SupprimerToolStripMenuItem.Image = CType(resources.GetObject("SupprimerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SupprimerToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SupprimerToolStripMenuItem.Name = "SupprimerToolStripMenuItem"
        Me.SupprimerToolStripMenuItem.Size = New System.Drawing.Size(319, 26)
        Me.SupprimerToolStripMenuItem.Text = "Supprimer"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(319, 26)
        Me.ToolStripMenuItem1.Text = "Aller à"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(316, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Enabled = False
        Me.OptionsToolStripMenuItem.Image = CType(resources.GetObject("OptionsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OptionsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(319, 26)
        Me.OptionsToolStripMenuItem.Text = "Options du groupe"
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.Location = New System.Drawing.Point(655, 539)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 7
        Me.swfbCancel.Text = "Fermer"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 542)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(630, 20)
        Me.ProgressBar1.TabIndex = 9
        Me.ProgressBar1.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 577)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(757, 22)
        Me.StatusStrip1.TabIndex = 16
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(757, 65)
        Me.ElementHost1.TabIndex = 15
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.ucTitle
        '
        'swfupPanel1
        '
        Me.swfupPanel1.AlwaysRefresh = False
        Me.swfupPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupPanel1.BorderWidht = 1
        Me.swfupPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color1
        Me.swfupPanel1.Controls.Add(Me.swflPropertyDown001)
        Me.swfupPanel1.Controls.Add(Me.swflPropertyUp001)
        Me.swfupPanel1.Controls.Add(Me.swftsSteps)
        Me.swfupPanel1.Controls.Add(Me.TreeView1)
        Me.swfupPanel1.Expand = True
        Me.swfupPanel1.ExpandHight = 200
        Me.swfupPanel1.Location = New System.Drawing.Point(7, 65)
        Me.swfupPanel1.Name = "swfupPanel1"
        Me.swfupPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RoundedBorder
        Me.swfupPanel1.ShowHighlight = False
        Me.swfupPanel1.Size = New System.Drawing.Size(736, 463)
        Me.swfupPanel1.StepLine = 15
        Me.swfupPanel1.TabIndex = 8
        Me.swfupPanel1.Text = "Liasse documentaire"
        Me.swfupPanel1.Title = "Liasse documentaire"
        Me.swfupPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swflPropertyDown001
        '
        Me.swflPropertyDown001.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflPropertyDown001.Font = New System.Drawing.Font("Wingdings", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.swflPropertyDown001.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.swflPropertyDown001.Location = New System.Drawing.Point(703, 251)
        Me.swflPropertyDown001.MaximumSize = New System.Drawing.Size(30, 44)
        Me.swflPropertyDown001.MinimumSize = New System.Drawing.Size(30, 44)
        Me.swflPropertyDown001.Name = "swflPropertyDown001"
        Me.swflPropertyDown001.Size = New System.Drawing.Size(30, 44)
        Me.swflPropertyDown001.TabIndex = 18
        Me.swflPropertyDown001.Tag = "No translation"
        Me.swflPropertyDown001.Text = "ò"
        Me.swflPropertyDown001.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swflPropertyUp001
        '
        Me.swflPropertyUp001.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflPropertyUp001.Font = New System.Drawing.Font("Wingdings", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.swflPropertyUp001.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.swflPropertyUp001.Location = New System.Drawing.Point(703, 191)
        Me.swflPropertyUp001.MaximumSize = New System.Drawing.Size(30, 44)
        Me.swflPropertyUp001.MinimumSize = New System.Drawing.Size(30, 44)
        Me.swflPropertyUp001.Name = "swflPropertyUp001"
        Me.swflPropertyUp001.Size = New System.Drawing.Size(30, 44)
        Me.swflPropertyUp001.TabIndex = 19
        Me.swflPropertyUp001.Tag = "No translation"
        Me.swflPropertyUp001.Text = "ñ"
        Me.swflPropertyUp001.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swftsSteps
        '
        Me.swftsSteps.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsSteps.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.swftsSteps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton1, Me.ToolStripSeparator3, Me.swftsbExplore, Me.ToolStripSeparator9, Me.ToolStripButton4, Me.ToolStripButton6, Me.ToolStripButton5, Me.ToolStripButton11, Me.ToolStripSeparator8, Me.ToolStripButton8, Me.swftsbCollapse, Me.swftsbExpand, Me.swftsbSortSections, Me.swftsbSortDocuments, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.swftscbFavoritesStep, Me.swftsbAddFavorite, Me.ToolStripButton10, Me.ToolStripSeparator7, Me.ToolStripButton3, Me.ToolStripSeparator4, Me.ToolStripButton7, Me.ToolStripButton9, Me.ToolStripSeparator6, Me.swftsbHelp})
        Me.swftsSteps.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.swftsSteps.Location = New System.Drawing.Point(15, 27)
        Me.swftsSteps.Name = "swftsSteps"
        Me.swftsSteps.Size = New System.Drawing.Size(634, 27)
        Me.swftsSteps.TabIndex = 17
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton2.Text = "Ajouter un groupe"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton1.Text = "Options du groupe"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'swftsbExplore
        '
        Me.swftsbExplore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExplore.Image = CType(resources.GetObject("swftsbExplore.Image"), System.Drawing.Image)
        Me.swftsbExplore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExplore.Name = "swftsbExplore"
        Me.swftsbExplore.Size = New System.Drawing.Size(24, 24)
        Me.swftsbExplore.Text = "ToolStripButton11"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton4.Text = "Ajouter des fichiers"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton6.Text = "Ajout de documents avancé"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton5.Text = "Ajouter les mises en plan a partir de la nomenclature d'un Assemblage"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton11.Text = "ToolStripButton11"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.CheckOnClick = True
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton8.Text = "Activer la numérotation"
        '
        'swftsbCollapse
        '
        Me.swftsbCollapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbCollapse.Image = CType(resources.GetObject("swftsbCollapse.Image"), System.Drawing.Image)
        Me.swftsbCollapse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbCollapse.Name = "swftsbCollapse"
        Me.swftsbCollapse.Size = New System.Drawing.Size(24, 24)
        '
        'swftsbExpand
        '
        Me.swftsbExpand.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExpand.Image = CType(resources.GetObject("swftsbExpand.Image"), System.Drawing.Image)
        Me.swftsbExpand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExpand.Name = "swftsbExpand"
        Me.swftsbExpand.Size = New System.Drawing.Size(24, 24)
        Me.swftsbExpand.Text = "ToolStripButton12"
        '
        'swftsbSortSections
        '
        Me.swftsbSortSections.CheckOnClick = True
        Me.swftsbSortSections.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbSortSections.Image = CType(resources.GetObject("swftsbSortSections.Image"), System.Drawing.Image)
        Me.swftsbSortSections.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.swftsbSortSections.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbSortSections.Name = "swftsbSortSections"
        Me.swftsbSortSections.Size = New System.Drawing.Size(24, 24)
        Me.swftsbSortSections.Text = "swftsbSortSections"
        Me.swftsbSortSections.Visible = False
        '
        'swftsbSortDocuments
        '
        Me.swftsbSortDocuments.CheckOnClick = True
        Me.swftsbSortDocuments.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbSortDocuments.Image = CType(resources.GetObject("swftsbSortDocuments.Image"), System.Drawing.Image)
        Me.swftsbSortDocuments.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.swftsbSortDocuments.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbSortDocuments.Name = "swftsbSortDocuments"
        Me.swftsbSortDocuments.Size = New System.Drawing.Size(24, 24)
        Me.swftsbSortDocuments.Text = "swftsbSortDocuments"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Image = CType(resources.GetObject("ToolStripLabel1.Image"), System.Drawing.Image)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(20, 24)
        '
        'swftscbFavoritesStep
        '
        Me.swftscbFavoritesStep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swftscbFavoritesStep.Name = "swftscbFavoritesStep"
        Me.swftscbFavoritesStep.Size = New System.Drawing.Size(150, 27)
        '
        'swftsbAddFavorite
        '
        Me.swftsbAddFavorite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAddFavorite.Image = CType(resources.GetObject("swftsbAddFavorite.Image"), System.Drawing.Image)
        Me.swftsbAddFavorite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAddFavorite.Name = "swftsbAddFavorite"
        Me.swftsbAddFavorite.Size = New System.Drawing.Size(24, 24)
        Me.swftsbAddFavorite.Text = "Créer un favori"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton10.Text = "ToolStripButton10"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton3.Text = "Options"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton7.Text = "Sauvegarder"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton9.Text = "Créer la liasse"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'swftsbHelp
        '
        Me.swftsbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbHelp.Image = CType(resources.GetObject("swftsbHelp.Image"), System.Drawing.Image)
        Me.swftsbHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbHelp.Name = "swftsbHelp"
        Me.swftsbHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.swftsbHelp.Size = New System.Drawing.Size(24, 24)
        Me.swftsbHelp.Text = "Aide"
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageIndex = 1
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.ItemHeight = 23
        Me.TreeView1.Location = New System.Drawing.Point(15, 55)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.ImageIndex = 2
        TreeNode1.Name = "Nœud5"
        TreeNode1.SelectedImageIndex = 2
        TreeNode1.Text = "230-Compas"
        TreeNode2.ImageIndex = 2
        TreeNode2.Name = "Nœud6"
        TreeNode2.SelectedImageIndex = 2
        TreeNode2.Text = "230-Branche de fixation"
        TreeNode3.ImageIndex = 2
        TreeNode3.Name = "Nœud7"
        TreeNode3.SelectedImageIndex = 2
        TreeNode3.Text = "230-Axe de support"
        TreeNode4.ImageIndex = 2
        TreeNode4.Name = "Nœud8"
        TreeNode4.SelectedImageIndex = 2
        TreeNode4.Text = "230-Vis de serrage"
        TreeNode5.ImageIndex = 0
        TreeNode5.Name = "Nœud0"
        TreeNode5.SelectedImageIndex = 0
        TreeNode5.Text = "Plan"
        TreeNode6.ImageIndex = 3
        TreeNode6.Name = "Nœud9"
        TreeNode6.SelectedImageIndex = 3
        TreeNode6.Text = "Plaque"
        TreeNode7.ImageIndex = 3
        TreeNode7.Name = "Nœud10"
        TreeNode7.SelectedImageIndex = 3
        TreeNode7.Text = "Support"
        TreeNode8.ImageIndex = 0
        TreeNode8.Name = "Nœud1"
        TreeNode8.SelectedImageIndex = 0
        TreeNode8.Text = "Tolerie"
        TreeNode9.ForeColor = System.Drawing.Color.RoyalBlue
        TreeNode9.ImageIndex = 2
        TreeNode9.Name = "Nœud11"
        TreeNode9.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeNode9.SelectedImageIndex = 2
        TreeNode9.Text = "Fiche technique"
        TreeNode10.ImageIndex = 2
        TreeNode10.Name = "Nœud12"
        TreeNode10.SelectedImageIndex = 2
        TreeNode10.Text = "Schema éléctrique"
        TreeNode11.ImageIndex = 2
        TreeNode11.Name = "Nœud13"
        TreeNode11.SelectedImageIndex = 2
        TreeNode11.Text = "Prix"
        TreeNode12.ImageIndex = 0
        TreeNode12.Name = "Nœud4"
        TreeNode12.SelectedImageIndex = 0
        TreeNode12.Text = "_Annexe"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode8, TreeNode12})
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.ShowNodeToolTips = True
        Me.TreeView1.Size = New System.Drawing.Size(682, 394)
        Me.TreeView1.TabIndex = 0
        '
        'MainFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(757, 599)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.swfupPanel1)
        Me.Controls.Add(Me.swfbCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(717, 604)
        Me.Name = "MainFrm"
        Me.Text = "DocBundle"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.swfupPanel1.ResumeLayout(False)
        Me.swfupPanel1.PerformLayout()
        Me.swftsSteps.ResumeLayout(False)
        Me.swftsSteps.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
End Namespace
