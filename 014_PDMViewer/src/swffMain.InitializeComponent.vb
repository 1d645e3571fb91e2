Partial Public Class swffMain
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffMain))
        Me.swfilIcones16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfcmMenuProperties = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miPropertiesCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.swffbFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.swfofdFile = New System.Windows.Forms.OpenFileDialog()
        Me.swfilIcones = New System.Windows.Forms.ImageList(Me.components)
        Me.swfbQuit = New System.Windows.Forms.Button()
        Me.swfcbAddress = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swflInfos = New System.Windows.Forms.Label()
        Me.tpAbout = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.swfpbeDrawings = New System.Windows.Forms.PictureBox()
        Me.swftbAbout = New System.Windows.Forms.Label()
        Me.tpSolidWorks = New System.Windows.Forms.TabPage()
        Me.swflvInfoSW = New System.Windows.Forms.ListView()
        Me.chName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.swftvInfosSW = New System.Windows.Forms.TreeView()
        Me.swfilIconesSummary16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.tpWhereUsed = New System.Windows.Forms.TabPage()
        Me.swfgbReferences2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpAnalyseSW = New System.Windows.Forms.Panel()
        Me.swftbPathReferences = New System.Windows.Forms.TextBox()
        Me.swfbShearch = New System.Windows.Forms.Button()
        Me.swfbPathReferences = New System.Windows.Forms.Button()
        Me.swflvWhereUsed = New System.Windows.Forms.ListView()
        Me.chUsedType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chUsedPath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chUsedState = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfcmsReferences = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmOpenSW = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmGoto = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfSReferences = New System.Windows.Forms.Splitter()
        Me.swfgbReferences1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflvReferences = New System.Windows.Forms.ListView()
        Me.chRefExterneType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chRefExternePath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chRefExterneState = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpProperties = New System.Windows.Forms.TabPage()
        Me.upProperties = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbListConfigurations = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swflvProperties = New System.Windows.Forms.ListView()
        Me.chNames = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chTypes = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chValues = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chEvaluateValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpEdrawing = New System.Windows.Forms.TabPage()
        Me.swftsEdrawingToolbar = New System.Windows.Forms.ToolStrip()
        Me.tsbEdrawingSelect = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdrawingPan = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdrawingRotate = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdrawingZoomUpDown = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdrawingZoomRectangle = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdrawingZoomToFit = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdrawingDisplay = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbEdrawingDisplayPerspective = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingDisplayOcclusion = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingOrientation = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbEdrawingOrientationIso = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingOrientationFront = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingOrientationBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingOrientationLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingOrientationRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingOrientationUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingOrientationDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingStyle = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbEdrawingStyleEdge = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingStyleSolidEdge = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingStyleSolid = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingTools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbEdrawingOrientationHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingToolsMeasure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingToolsMoveComponent = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingToolsExplode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbEdrawingSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEdrawingPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.swflListEDrawing = New System.Windows.Forms.Label()
        Me.swfcbListEDrawing1 = New System.Windows.Forms.ComboBox()
        Me.swftcTabs = New System.Windows.Forms.TabControl()
        Me.tpPropertiesPDM = New System.Windows.Forms.TabPage()
        Me.upAttEpdm = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbListConfigurationsPDM = New System.Windows.Forms.ComboBox()
        Me.swfbConfigePDM = New System.Windows.Forms.Label()
        Me.swflvPropertiesePDM = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfpbNext = New System.Windows.Forms.PictureBox()
        Me.swfpbPrevious = New System.Windows.Forms.PictureBox()
        Me.swfpbOpen = New System.Windows.Forms.PictureBox()
        Me.swfpbInfo = New System.Windows.Forms.ProgressBar()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.swftTitle = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.swfcmMenuProperties.SuspendLayout()
        Me.tpAbout.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.swfpbeDrawings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSolidWorks.SuspendLayout()
        Me.tpWhereUsed.SuspendLayout()
        Me.swfgbReferences2.SuspendLayout()
        Me.swfpAnalyseSW.SuspendLayout()
        Me.swfcmsReferences.SuspendLayout()
        Me.swfgbReferences1.SuspendLayout()
        Me.tpProperties.SuspendLayout()
        Me.upProperties.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tpEdrawing.SuspendLayout()
        Me.swftsEdrawingToolbar.SuspendLayout()
        Me.swftcTabs.SuspendLayout()
        Me.tpPropertiesPDM.SuspendLayout()
        Me.upAttEpdm.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.swfpbNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfpbPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfpbOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfilIcones16x16
        '
        Me.swfilIcones16x16.ImageStream = CType(resources.GetObject("swfilIcones16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIcones16x16.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIcones16x16.Images.SetKeyName(0, "View.gif")
        Me.swfilIcones16x16.Images.SetKeyName(1, "Edrawings.gif")
        Me.swfilIcones16x16.Images.SetKeyName(2, "Property.png")
        Me.swfilIcones16x16.Images.SetKeyName(3, "Referencies.gif")
        Me.swfilIcones16x16.Images.SetKeyName(4, "Help.gif")
        Me.swfilIcones16x16.Images.SetKeyName(5, "Info.gif")
        Me.swfilIcones16x16.Images.SetKeyName(6, "SolidWorks.gif")
        Me.swfilIcones16x16.Images.SetKeyName(7, "Part-2017-16.png")
        Me.swfilIcones16x16.Images.SetKeyName(8, "Assembly-2017-16.png")
        Me.swfilIcones16x16.Images.SetKeyName(9, "Drawing-2017-16.png")
        Me.swfilIcones16x16.Images.SetKeyName(10, "article.png")
        Me.swfilIcones16x16.Images.SetKeyName(11, "Var.png")
        '
        'swfcmMenuProperties
        '
        Me.swfcmMenuProperties.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miPropertiesCopy})
        Me.swfcmMenuProperties.Name = "swfcmMenuProperties"
        Me.swfcmMenuProperties.Size = New System.Drawing.Size(110, 26)
        '
        'miPropertiesCopy
        '
        Me.miPropertiesCopy.Image = CType(resources.GetObject("miPropertiesCopy.Image"), System.Drawing.Image)
        Me.miPropertiesCopy.Name = "miPropertiesCopy"
        Me.miPropertiesCopy.Size = New System.Drawing.Size(109, 22)
        Me.miPropertiesCopy.Text = "Copier"
        '
        'swfilIcones
        '
        Me.swfilIcones.ImageStream = CType(resources.GetObject("swfilIcones.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIcones.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIcones.Images.SetKeyName(0, "Bouton parcourir actif.gif")
        Me.swfilIcones.Images.SetKeyName(1, "Bouton parcourir clic.gif")
        Me.swfilIcones.Images.SetKeyName(2, "Bouton parcourir inactif.gif")
        Me.swfilIcones.Images.SetKeyName(3, "Bouton precedant actif.png")
        Me.swfilIcones.Images.SetKeyName(4, "Bouton precedant clic.png")
        Me.swfilIcones.Images.SetKeyName(5, "Bouton precedant grise.png")
        Me.swfilIcones.Images.SetKeyName(6, "Bouton precedant inactif.png")
        Me.swfilIcones.Images.SetKeyName(7, "Bouton suivant actif.png")
        Me.swfilIcones.Images.SetKeyName(8, "Bouton suivant clic.png")
        Me.swfilIcones.Images.SetKeyName(9, "Bouton suivant grise.png")
        Me.swfilIcones.Images.SetKeyName(10, "Bouton suivant inactif.png")
        '
        'swfbQuit
        '
        Me.swfbQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbQuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.swfbQuit.Location = New System.Drawing.Point(586, 591)
        Me.swfbQuit.Name = "swfbQuit"
        Me.swfbQuit.Size = New System.Drawing.Size(88, 26)
        Me.swfbQuit.TabIndex = 53
        Me.swfbQuit.Text = "Fermer"
        Me.swfbQuit.UseVisualStyleBackColor = True
        '
        'swfcbAddress
        '
        Me.swfcbAddress.AllowDrop = True
        Me.swfcbAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbAddress.Location = New System.Drawing.Point(61, 72)
        Me.swfcbAddress.MaxDropDownItems = 10
        Me.swfcbAddress.Name = "swfcbAddress"
        Me.swfcbAddress.Size = New System.Drawing.Size(491, 21)
        Me.swfcbAddress.TabIndex = 54
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(7, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 18)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Adresse"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'swflInfos
        '
        Me.swflInfos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflInfos.BackColor = System.Drawing.Color.Transparent
        Me.swflInfos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflInfos.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.swflInfos.Location = New System.Drawing.Point(616, 100)
        Me.swflInfos.Name = "swflInfos"
        Me.swflInfos.Size = New System.Drawing.Size(64, 20)
        Me.swflInfos.TabIndex = 59
        Me.swflInfos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpAbout
        '
        Me.tpAbout.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tpAbout.Controls.Add(Me.GroupBox1)
        Me.tpAbout.ImageIndex = 5
        Me.tpAbout.Location = New System.Drawing.Point(4, 22)
        Me.tpAbout.Name = "tpAbout"
        Me.tpAbout.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAbout.Size = New System.Drawing.Size(658, 456)
        Me.tpAbout.TabIndex = 6
        Me.tpAbout.Text = "A propos du Viewer"
        Me.tpAbout.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox1.Controls.Add(Me.swfpbeDrawings)
        Me.GroupBox1.Controls.Add(Me.swftbAbout)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(652, 450)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'swfpbeDrawings
        '
        Me.swfpbeDrawings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbeDrawings.Image = CType(resources.GetObject("swfpbeDrawings.Image"), System.Drawing.Image)
        Me.swfpbeDrawings.Location = New System.Drawing.Point(525, 412)
        Me.swfpbeDrawings.Name = "swfpbeDrawings"
        Me.swfpbeDrawings.Size = New System.Drawing.Size(118, 32)
        Me.swfpbeDrawings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbeDrawings.TabIndex = 25
        Me.swfpbeDrawings.TabStop = False
        '
        'swftbAbout
        '
        Me.swftbAbout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbAbout.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.swftbAbout.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swftbAbout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.swftbAbout.Location = New System.Drawing.Point(8, 16)
        Me.swftbAbout.Name = "swftbAbout"
        Me.swftbAbout.Size = New System.Drawing.Size(638, 387)
        Me.swftbAbout.TabIndex = 2
        Me.swftbAbout.Text = "Des portions de ce logiciel sont protégées par copyright et demeurent la propriét" & _
    "é de :"
        '
        'tpSolidWorks
        '
        Me.tpSolidWorks.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tpSolidWorks.Controls.Add(Me.swflvInfoSW)
        Me.tpSolidWorks.Controls.Add(Me.Splitter1)
        Me.tpSolidWorks.Controls.Add(Me.swftvInfosSW)
        Me.tpSolidWorks.ImageIndex = 4
        Me.tpSolidWorks.Location = New System.Drawing.Point(4, 22)
        Me.tpSolidWorks.Name = "tpSolidWorks"
        Me.tpSolidWorks.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSolidWorks.Size = New System.Drawing.Size(658, 456)
        Me.tpSolidWorks.TabIndex = 4
        Me.tpSolidWorks.Text = "Infos document"
        Me.tpSolidWorks.UseVisualStyleBackColor = True
        Me.tpSolidWorks.Visible = False
        '
        'swflvInfoSW
        '
        Me.swflvInfoSW.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chValue})
        Me.swflvInfoSW.ContextMenuStrip = Me.swfcmMenuProperties
        Me.swflvInfoSW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swflvInfoSW.FullRowSelect = True
        Me.swflvInfoSW.Location = New System.Drawing.Point(179, 3)
        Me.swflvInfoSW.Name = "swflvInfoSW"
        Me.swflvInfoSW.Size = New System.Drawing.Size(476, 450)
        Me.swflvInfoSW.TabIndex = 5
        Me.swflvInfoSW.UseCompatibleStateImageBehavior = False
        Me.swflvInfoSW.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Text = "Nom"
        Me.chName.Width = 128
        '
        'chValue
        '
        Me.chValue.Text = "Valeur"
        Me.chValue.Width = 237
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(171, 3)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(8, 450)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'swftvInfosSW
        '
        Me.swftvInfosSW.Dock = System.Windows.Forms.DockStyle.Left
        Me.swftvInfosSW.ImageIndex = 0
        Me.swftvInfosSW.ImageList = Me.swfilIconesSummary16x16
        Me.swftvInfosSW.Location = New System.Drawing.Point(3, 3)
        Me.swftvInfosSW.Name = "swftvInfosSW"
        Me.swftvInfosSW.SelectedImageIndex = 0
        Me.swftvInfosSW.Size = New System.Drawing.Size(168, 450)
        Me.swftvInfosSW.TabIndex = 3
        '
        'swfilIconesSummary16x16
        '
        Me.swfilIconesSummary16x16.ImageStream = CType(resources.GetObject("swfilIconesSummary16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIconesSummary16x16.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIconesSummary16x16.Images.SetKeyName(0, "images.png")
        Me.swfilIconesSummary16x16.Images.SetKeyName(1, "SldWorks.png")
        Me.swfilIconesSummary16x16.Images.SetKeyName(2, "Property.png")
        '
        'tpWhereUsed
        '
        Me.tpWhereUsed.AutoScroll = True
        Me.tpWhereUsed.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tpWhereUsed.Controls.Add(Me.swfgbReferences2)
        Me.tpWhereUsed.Controls.Add(Me.swfSReferences)
        Me.tpWhereUsed.Controls.Add(Me.swfgbReferences1)
        Me.tpWhereUsed.ImageIndex = 3
        Me.tpWhereUsed.Location = New System.Drawing.Point(4, 22)
        Me.tpWhereUsed.Name = "tpWhereUsed"
        Me.tpWhereUsed.Padding = New System.Windows.Forms.Padding(3)
        Me.tpWhereUsed.Size = New System.Drawing.Size(658, 456)
        Me.tpWhereUsed.TabIndex = 2
        Me.tpWhereUsed.Text = "Références"
        Me.tpWhereUsed.UseVisualStyleBackColor = True
        Me.tpWhereUsed.Visible = False
        '
        'swfgbReferences2
        '
        Me.swfgbReferences2.AlwaysRefresh = True
        Me.swfgbReferences2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbReferences2.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbReferences2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfgbReferences2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfgbReferences2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfgbReferences2.BorderWidht = 1
        Me.swfgbReferences2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.swfgbReferences2.Controls.Add(Me.swfpAnalyseSW)
        Me.swfgbReferences2.Controls.Add(Me.swflvWhereUsed)
        Me.swfgbReferences2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swfgbReferences2.Expand = True
        Me.swfgbReferences2.ExpandHight = 200
        Me.swfgbReferences2.ForeColor = System.Drawing.Color.Black
        Me.swfgbReferences2.Location = New System.Drawing.Point(3, 299)
        Me.swfgbReferences2.MinimumSize = New System.Drawing.Size(0, 130)
        Me.swfgbReferences2.Name = "swfgbReferences2"
        Me.swfgbReferences2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.LineTop
        Me.swfgbReferences2.ShowHighlight = False
        Me.swfgbReferences2.Size = New System.Drawing.Size(652, 154)
        Me.swfgbReferences2.StepLine = 15
        Me.swfgbReferences2.TabIndex = 4
        Me.swfgbReferences2.Text = "Référencé dans ..."
        Me.swfgbReferences2.Title = "Référencé dans ..."
        Me.swfgbReferences2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.swfgbReferences2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfpAnalyseSW
        '
        Me.swfpAnalyseSW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpAnalyseSW.Controls.Add(Me.swftbPathReferences)
        Me.swfpAnalyseSW.Controls.Add(Me.swfbShearch)
        Me.swfpAnalyseSW.Controls.Add(Me.swfbPathReferences)
        Me.swfpAnalyseSW.Location = New System.Drawing.Point(3, 117)
        Me.swfpAnalyseSW.Name = "swfpAnalyseSW"
        Me.swfpAnalyseSW.Size = New System.Drawing.Size(639, 30)
        Me.swfpAnalyseSW.TabIndex = 7
        '
        'swftbPathReferences
        '
        Me.swftbPathReferences.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPathReferences.Location = New System.Drawing.Point(5, 4)
        Me.swftbPathReferences.MaxLength = 1024
        Me.swftbPathReferences.Name = "swftbPathReferences"
        Me.swftbPathReferences.Size = New System.Drawing.Size(487, 20)
        Me.swftbPathReferences.TabIndex = 6
        '
        'swfbShearch
        '
        Me.swfbShearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbShearch.Image = CType(resources.GetObject("swfbShearch.Image"), System.Drawing.Image)
        Me.swfbShearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbShearch.Location = New System.Drawing.Point(540, 0)
        Me.swfbShearch.Name = "swfbShearch"
        Me.swfbShearch.Size = New System.Drawing.Size(86, 26)
        Me.swfbShearch.TabIndex = 5
        Me.swfbShearch.Text = "Analyser"
        Me.swfbShearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.swfbShearch.UseVisualStyleBackColor = True
        '
        'swfbPathReferences
        '
        Me.swfbPathReferences.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPathReferences.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbPathReferences.Location = New System.Drawing.Point(495, 2)
        Me.swfbPathReferences.Name = "swfbPathReferences"
        Me.swfbPathReferences.Size = New System.Drawing.Size(30, 26)
        Me.swfbPathReferences.TabIndex = 4
        Me.swfbPathReferences.Text = "..."
        '
        'swflvWhereUsed
        '
        Me.swflvWhereUsed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvWhereUsed.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chUsedType, Me.chUsedPath, Me.chUsedState})
        Me.swflvWhereUsed.ContextMenuStrip = Me.swfcmsReferences
        Me.swflvWhereUsed.FullRowSelect = True
        Me.swflvWhereUsed.GridLines = True
        Me.swflvWhereUsed.Location = New System.Drawing.Point(8, 36)
        Me.swflvWhereUsed.Name = "swflvWhereUsed"
        Me.swflvWhereUsed.Size = New System.Drawing.Size(636, 77)
        Me.swflvWhereUsed.SmallImageList = Me.swfilIcones16x16
        Me.swflvWhereUsed.TabIndex = 2
        Me.swflvWhereUsed.UseCompatibleStateImageBehavior = False
        Me.swflvWhereUsed.View = System.Windows.Forms.View.Details
        '
        'chUsedType
        '
        Me.chUsedType.Text = "Type"
        Me.chUsedType.Width = 133
        '
        'chUsedPath
        '
        Me.chUsedPath.Text = "Chemin"
        Me.chUsedPath.Width = 368
        '
        'chUsedState
        '
        Me.chUsedState.Text = "Etat"
        '
        'swfcmsReferences
        '
        Me.swfcmsReferences.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmOpen, Me.ToolStripSeparator4, Me.swftsmCopy, Me.ToolStripSeparator5, Me.swftsmOpenSW, Me.swftsmGoto, Me.swftsmProperty})
        Me.swfcmsReferences.Name = "swfcmsReferences"
        Me.swfcmsReferences.Size = New System.Drawing.Size(200, 126)
        '
        'swftsmOpen
        '
        Me.swftsmOpen.Image = CType(resources.GetObject("swftsmOpen.Image"), System.Drawing.Image)
        Me.swftsmOpen.Name = "swftsmOpen"
        Me.swftsmOpen.Size = New System.Drawing.Size(199, 22)
        Me.swftsmOpen.Text = "Ouvrir dans PDMViewer"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(196, 6)
        '
        'swftsmCopy
        '
        Me.swftsmCopy.Image = CType(resources.GetObject("swftsmCopy.Image"), System.Drawing.Image)
        Me.swftsmCopy.Name = "swftsmCopy"
        Me.swftsmCopy.Size = New System.Drawing.Size(199, 22)
        Me.swftsmCopy.Text = "Copier"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(196, 6)
        '
        'swftsmOpenSW
        '
        Me.swftsmOpenSW.Image = CType(resources.GetObject("swftsmOpenSW.Image"), System.Drawing.Image)
        Me.swftsmOpenSW.Name = "swftsmOpenSW"
        Me.swftsmOpenSW.Size = New System.Drawing.Size(199, 22)
        Me.swftsmOpenSW.Text = "Ouvrir"
        '
        'swftsmGoto
        '
        Me.swftsmGoto.Image = CType(resources.GetObject("swftsmGoto.Image"), System.Drawing.Image)
        Me.swftsmGoto.Name = "swftsmGoto"
        Me.swftsmGoto.Size = New System.Drawing.Size(199, 22)
        Me.swftsmGoto.Text = "Parcourir"
        '
        'swftsmProperty
        '
        Me.swftsmProperty.Image = CType(resources.GetObject("swftsmProperty.Image"), System.Drawing.Image)
        Me.swftsmProperty.Name = "swftsmProperty"
        Me.swftsmProperty.Size = New System.Drawing.Size(199, 22)
        Me.swftsmProperty.Text = "Propriétés"
        '
        'swfSReferences
        '
        Me.swfSReferences.BackColor = System.Drawing.SystemColors.ControlLight
        Me.swfSReferences.Dock = System.Windows.Forms.DockStyle.Top
        Me.swfSReferences.Location = New System.Drawing.Point(3, 291)
        Me.swfSReferences.Name = "swfSReferences"
        Me.swfSReferences.Size = New System.Drawing.Size(652, 8)
        Me.swfSReferences.TabIndex = 3
        Me.swfSReferences.TabStop = False
        '
        'swfgbReferences1
        '
        Me.swfgbReferences1.AlwaysRefresh = True
        Me.swfgbReferences1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbReferences1.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbReferences1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfgbReferences1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfgbReferences1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfgbReferences1.BorderWidht = 1
        Me.swfgbReferences1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.swfgbReferences1.Controls.Add(Me.swflvReferences)
        Me.swfgbReferences1.Dock = System.Windows.Forms.DockStyle.Top
        Me.swfgbReferences1.Expand = True
        Me.swfgbReferences1.ExpandHight = 200
        Me.swfgbReferences1.ForeColor = System.Drawing.Color.Black
        Me.swfgbReferences1.Location = New System.Drawing.Point(3, 3)
        Me.swfgbReferences1.Name = "swfgbReferences1"
        Me.swfgbReferences1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.LineTop
        Me.swfgbReferences1.ShowHighlight = False
        Me.swfgbReferences1.Size = New System.Drawing.Size(652, 288)
        Me.swfgbReferences1.StepLine = 15
        Me.swfgbReferences1.TabIndex = 2
        Me.swfgbReferences1.Text = "Références externes "
        Me.swfgbReferences1.Title = "Références externes "
        Me.swfgbReferences1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfgbReferences1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swflvReferences
        '
        Me.swflvReferences.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvReferences.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chRefExterneType, Me.chRefExternePath, Me.chRefExterneState})
        Me.swflvReferences.ContextMenuStrip = Me.swfcmsReferences
        Me.swflvReferences.FullRowSelect = True
        Me.swflvReferences.GridLines = True
        Me.swflvReferences.Location = New System.Drawing.Point(8, 33)
        Me.swflvReferences.Name = "swflvReferences"
        Me.swflvReferences.Size = New System.Drawing.Size(636, 253)
        Me.swflvReferences.SmallImageList = Me.swfilIcones16x16
        Me.swflvReferences.TabIndex = 3
        Me.swflvReferences.UseCompatibleStateImageBehavior = False
        Me.swflvReferences.View = System.Windows.Forms.View.Details
        '
        'chRefExterneType
        '
        Me.chRefExterneType.Text = "Type"
        Me.chRefExterneType.Width = 133
        '
        'chRefExternePath
        '
        Me.chRefExternePath.Text = "Chemin"
        Me.chRefExternePath.Width = 368
        '
        'chRefExterneState
        '
        Me.chRefExterneState.Text = "Etat"
        '
        'tpProperties
        '
        Me.tpProperties.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tpProperties.Controls.Add(Me.upProperties)
        Me.tpProperties.ImageIndex = 2
        Me.tpProperties.Location = New System.Drawing.Point(4, 22)
        Me.tpProperties.Name = "tpProperties"
        Me.tpProperties.Padding = New System.Windows.Forms.Padding(3)
        Me.tpProperties.Size = New System.Drawing.Size(658, 456)
        Me.tpProperties.TabIndex = 0
        Me.tpProperties.Text = "Propriétés SolidWorks"
        Me.tpProperties.UseVisualStyleBackColor = True
        Me.tpProperties.Visible = False
        '
        'upProperties
        '
        Me.upProperties.AlwaysRefresh = True
        Me.upProperties.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upProperties.BackColorTitle = System.Drawing.Color.Empty
        Me.upProperties.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upProperties.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upProperties.BorderWidht = 1
        Me.upProperties.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.upProperties.Controls.Add(Me.TableLayoutPanel2)
        Me.upProperties.Controls.Add(Me.swflvProperties)
        Me.upProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.upProperties.Expand = True
        Me.upProperties.ExpandHight = 200
        Me.upProperties.ForeColor = System.Drawing.Color.Black
        Me.upProperties.Location = New System.Drawing.Point(3, 3)
        Me.upProperties.Name = "upProperties"
        Me.upProperties.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.LineTop
        Me.upProperties.ShowHighlight = False
        Me.upProperties.Size = New System.Drawing.Size(652, 450)
        Me.upProperties.StepLine = 15
        Me.upProperties.TabIndex = 18
        Me.upProperties.Text = "Propriétés SolidWorks"
        Me.upProperties.Title = "Propriétés SolidWorks"
        Me.upProperties.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upProperties.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbListConfigurations, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(7, 421)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(294, 26)
        Me.TableLayoutPanel2.TabIndex = 18
        '
        'swfcbListConfigurations
        '
        Me.swfcbListConfigurations.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbListConfigurations.BackColor = System.Drawing.SystemColors.Window
        Me.swfcbListConfigurations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbListConfigurations.Location = New System.Drawing.Point(89, 3)
        Me.swfcbListConfigurations.Name = "swfcbListConfigurations"
        Me.swfcbListConfigurations.Size = New System.Drawing.Size(202, 21)
        Me.swfcbListConfigurations.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(3, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Configurations"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'swflvProperties
        '
        Me.swflvProperties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvProperties.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNames, Me.chTypes, Me.chValues, Me.chEvaluateValue})
        Me.swflvProperties.ContextMenuStrip = Me.swfcmMenuProperties
        Me.swflvProperties.FullRowSelect = True
        Me.swflvProperties.GridLines = True
        Me.swflvProperties.Location = New System.Drawing.Point(7, 34)
        Me.swflvProperties.Name = "swflvProperties"
        Me.swflvProperties.Size = New System.Drawing.Size(636, 381)
        Me.swflvProperties.SmallImageList = Me.swfilIcones16x16
        Me.swflvProperties.TabIndex = 0
        Me.swflvProperties.UseCompatibleStateImageBehavior = False
        Me.swflvProperties.View = System.Windows.Forms.View.Details
        '
        'chNames
        '
        Me.chNames.Text = "Nom"
        Me.chNames.Width = 121
        '
        'chTypes
        '
        Me.chTypes.Text = "Type"
        Me.chTypes.Width = 102
        '
        'chValues
        '
        Me.chValues.Text = "Valeur"
        Me.chValues.Width = 172
        '
        'chEvaluateValue
        '
        Me.chEvaluateValue.Text = "Valeur évaluée"
        Me.chEvaluateValue.Width = 135
        '
        'tpEdrawing
        '
        Me.tpEdrawing.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tpEdrawing.Controls.Add(Me.swftsEdrawingToolbar)
        Me.tpEdrawing.Controls.Add(Me.swflListEDrawing)
        Me.tpEdrawing.Controls.Add(Me.swfcbListEDrawing1)
        Me.tpEdrawing.ImageIndex = 1
        Me.tpEdrawing.Location = New System.Drawing.Point(4, 22)
        Me.tpEdrawing.Name = "tpEdrawing"
        Me.tpEdrawing.Size = New System.Drawing.Size(658, 456)
        Me.tpEdrawing.TabIndex = 6
        Me.tpEdrawing.Text = "Edrawings"
        Me.tpEdrawing.UseVisualStyleBackColor = True
        '
        'swftsEdrawingToolbar
        '
        Me.swftsEdrawingToolbar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.swftsEdrawingToolbar.BackColor = System.Drawing.Color.White
        Me.swftsEdrawingToolbar.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsEdrawingToolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.swftsEdrawingToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEdrawingSelect, Me.tsbEdrawingPan, Me.tsbEdrawingRotate, Me.tsbEdrawingZoomUpDown, Me.tsbEdrawingZoomRectangle, Me.tsbEdrawingZoomToFit, Me.tsbEdrawingDisplay, Me.tsbEdrawingOrientation, Me.tsbEdrawingStyle, Me.tsbEdrawingTools})
        Me.swftsEdrawingToolbar.Location = New System.Drawing.Point(151, 3)
        Me.swftsEdrawingToolbar.Name = "swftsEdrawingToolbar"
        Me.swftsEdrawingToolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.swftsEdrawingToolbar.Size = New System.Drawing.Size(385, 31)
        Me.swftsEdrawingToolbar.TabIndex = 65
        '
        'tsbEdrawingSelect
        '
        Me.tsbEdrawingSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingSelect.Image = CType(resources.GetObject("tsbEdrawingSelect.Image"), System.Drawing.Image)
        Me.tsbEdrawingSelect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingSelect.Name = "tsbEdrawingSelect"
        Me.tsbEdrawingSelect.Size = New System.Drawing.Size(28, 28)
        Me.tsbEdrawingSelect.ToolTipText = "Sélectionner"
        '
        'tsbEdrawingPan
        '
        Me.tsbEdrawingPan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingPan.Image = CType(resources.GetObject("tsbEdrawingPan.Image"), System.Drawing.Image)
        Me.tsbEdrawingPan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingPan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingPan.Name = "tsbEdrawingPan"
        Me.tsbEdrawingPan.Size = New System.Drawing.Size(28, 28)
        Me.tsbEdrawingPan.ToolTipText = "Translater"
        '
        'tsbEdrawingRotate
        '
        Me.tsbEdrawingRotate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingRotate.Image = CType(resources.GetObject("tsbEdrawingRotate.Image"), System.Drawing.Image)
        Me.tsbEdrawingRotate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingRotate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingRotate.Name = "tsbEdrawingRotate"
        Me.tsbEdrawingRotate.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tsbEdrawingRotate.Size = New System.Drawing.Size(33, 28)
        Me.tsbEdrawingRotate.ToolTipText = "Effectuer une rotation"
        '
        'tsbEdrawingZoomUpDown
        '
        Me.tsbEdrawingZoomUpDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingZoomUpDown.Image = CType(resources.GetObject("tsbEdrawingZoomUpDown.Image"), System.Drawing.Image)
        Me.tsbEdrawingZoomUpDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingZoomUpDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingZoomUpDown.Name = "tsbEdrawingZoomUpDown"
        Me.tsbEdrawingZoomUpDown.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tsbEdrawingZoomUpDown.Size = New System.Drawing.Size(33, 28)
        Me.tsbEdrawingZoomUpDown.ToolTipText = "Zoom"
        '
        'tsbEdrawingZoomRectangle
        '
        Me.tsbEdrawingZoomRectangle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingZoomRectangle.Image = CType(resources.GetObject("tsbEdrawingZoomRectangle.Image"), System.Drawing.Image)
        Me.tsbEdrawingZoomRectangle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingZoomRectangle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingZoomRectangle.Name = "tsbEdrawingZoomRectangle"
        Me.tsbEdrawingZoomRectangle.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tsbEdrawingZoomRectangle.Size = New System.Drawing.Size(33, 28)
        Me.tsbEdrawingZoomRectangle.ToolTipText = "Zoom fenêtre"
        '
        'tsbEdrawingZoomToFit
        '
        Me.tsbEdrawingZoomToFit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingZoomToFit.Image = CType(resources.GetObject("tsbEdrawingZoomToFit.Image"), System.Drawing.Image)
        Me.tsbEdrawingZoomToFit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingZoomToFit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingZoomToFit.Name = "tsbEdrawingZoomToFit"
        Me.tsbEdrawingZoomToFit.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tsbEdrawingZoomToFit.Size = New System.Drawing.Size(33, 28)
        Me.tsbEdrawingZoomToFit.ToolTipText = "Zoom au mieux"
        '
        'tsbEdrawingDisplay
        '
        Me.tsbEdrawingDisplay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsbEdrawingDisplay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEdrawingDisplayPerspective, Me.tsbEdrawingDisplayOcclusion})
        Me.tsbEdrawingDisplay.Image = CType(resources.GetObject("tsbEdrawingDisplay.Image"), System.Drawing.Image)
        Me.tsbEdrawingDisplay.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingDisplay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingDisplay.Name = "tsbEdrawingDisplay"
        Me.tsbEdrawingDisplay.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tsbEdrawingDisplay.Size = New System.Drawing.Size(42, 28)
        Me.tsbEdrawingDisplay.ToolTipText = "Paramètres d'affichage"
        '
        'tsbEdrawingDisplayPerspective
        '
        Me.tsbEdrawingDisplayPerspective.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingDisplayPerspective.CheckOnClick = True
        Me.tsbEdrawingDisplayPerspective.Image = CType(resources.GetObject("tsbEdrawingDisplayPerspective.Image"), System.Drawing.Image)
        Me.tsbEdrawingDisplayPerspective.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingDisplayPerspective.Name = "tsbEdrawingDisplayPerspective"
        Me.tsbEdrawingDisplayPerspective.Size = New System.Drawing.Size(142, 30)
        Me.tsbEdrawingDisplayPerspective.Text = "Perspective"
        Me.tsbEdrawingDisplayPerspective.ToolTipText = "Perspective"
        '
        'tsbEdrawingDisplayOcclusion
        '
        Me.tsbEdrawingDisplayOcclusion.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingDisplayOcclusion.CheckOnClick = True
        Me.tsbEdrawingDisplayOcclusion.Image = CType(resources.GetObject("tsbEdrawingDisplayOcclusion.Image"), System.Drawing.Image)
        Me.tsbEdrawingDisplayOcclusion.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingDisplayOcclusion.Name = "tsbEdrawingDisplayOcclusion"
        Me.tsbEdrawingDisplayOcclusion.Size = New System.Drawing.Size(142, 30)
        Me.tsbEdrawingDisplayOcclusion.Text = "Occlusion"
        '
        'tsbEdrawingOrientation
        '
        Me.tsbEdrawingOrientation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingOrientation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEdrawingOrientationIso, Me.tsbEdrawingOrientationFront, Me.tsbEdrawingOrientationBack, Me.tsbEdrawingOrientationLeft, Me.tsbEdrawingOrientationRight, Me.tsbEdrawingOrientationUp, Me.tsbEdrawingOrientationDown})
        Me.tsbEdrawingOrientation.Image = CType(resources.GetObject("tsbEdrawingOrientation.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingOrientation.Name = "tsbEdrawingOrientation"
        Me.tsbEdrawingOrientation.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tsbEdrawingOrientation.Size = New System.Drawing.Size(42, 28)
        Me.tsbEdrawingOrientation.ToolTipText = "Orientation de la vue"
        '
        'tsbEdrawingOrientationIso
        '
        Me.tsbEdrawingOrientationIso.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingOrientationIso.Image = CType(resources.GetObject("tsbEdrawingOrientationIso.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientationIso.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientationIso.Name = "tsbEdrawingOrientationIso"
        Me.tsbEdrawingOrientationIso.Size = New System.Drawing.Size(145, 30)
        Me.tsbEdrawingOrientationIso.Text = "Isométrique"
        '
        'tsbEdrawingOrientationFront
        '
        Me.tsbEdrawingOrientationFront.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingOrientationFront.Image = CType(resources.GetObject("tsbEdrawingOrientationFront.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientationFront.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientationFront.Name = "tsbEdrawingOrientationFront"
        Me.tsbEdrawingOrientationFront.Size = New System.Drawing.Size(145, 30)
        Me.tsbEdrawingOrientationFront.Text = "Face"
        '
        'tsbEdrawingOrientationBack
        '
        Me.tsbEdrawingOrientationBack.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingOrientationBack.Image = CType(resources.GetObject("tsbEdrawingOrientationBack.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientationBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientationBack.Name = "tsbEdrawingOrientationBack"
        Me.tsbEdrawingOrientationBack.Size = New System.Drawing.Size(145, 30)
        Me.tsbEdrawingOrientationBack.Text = "Arrière"
        '
        'tsbEdrawingOrientationLeft
        '
        Me.tsbEdrawingOrientationLeft.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingOrientationLeft.Image = CType(resources.GetObject("tsbEdrawingOrientationLeft.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientationLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientationLeft.Name = "tsbEdrawingOrientationLeft"
        Me.tsbEdrawingOrientationLeft.Size = New System.Drawing.Size(145, 30)
        Me.tsbEdrawingOrientationLeft.Text = "Gauche"
        '
        'tsbEdrawingOrientationRight
        '
        Me.tsbEdrawingOrientationRight.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingOrientationRight.Image = CType(resources.GetObject("tsbEdrawingOrientationRight.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientationRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientationRight.Name = "tsbEdrawingOrientationRight"
        Me.tsbEdrawingOrientationRight.Size = New System.Drawing.Size(145, 30)
        Me.tsbEdrawingOrientationRight.Text = "Droite"
        '
        'tsbEdrawingOrientationUp
        '
        Me.tsbEdrawingOrientationUp.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingOrientationUp.Image = CType(resources.GetObject("tsbEdrawingOrientationUp.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientationUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientationUp.Name = "tsbEdrawingOrientationUp"
        Me.tsbEdrawingOrientationUp.Size = New System.Drawing.Size(145, 30)
        Me.tsbEdrawingOrientationUp.Text = "Haut"
        '
        'tsbEdrawingOrientationDown
        '
        Me.tsbEdrawingOrientationDown.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingOrientationDown.Image = CType(resources.GetObject("tsbEdrawingOrientationDown.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientationDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientationDown.Name = "tsbEdrawingOrientationDown"
        Me.tsbEdrawingOrientationDown.Size = New System.Drawing.Size(145, 30)
        Me.tsbEdrawingOrientationDown.Text = "Bas"
        '
        'tsbEdrawingStyle
        '
        Me.tsbEdrawingStyle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingStyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEdrawingStyleEdge, Me.tsbEdrawingStyleSolidEdge, Me.tsbEdrawingStyleSolid})
        Me.tsbEdrawingStyle.Image = CType(resources.GetObject("tsbEdrawingStyle.Image"), System.Drawing.Image)
        Me.tsbEdrawingStyle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingStyle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingStyle.Name = "tsbEdrawingStyle"
        Me.tsbEdrawingStyle.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tsbEdrawingStyle.Size = New System.Drawing.Size(42, 28)
        Me.tsbEdrawingStyle.ToolTipText = "Style d'affichage"
        '
        'tsbEdrawingStyleEdge
        '
        Me.tsbEdrawingStyleEdge.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingStyleEdge.Image = CType(resources.GetObject("tsbEdrawingStyleEdge.Image"), System.Drawing.Image)
        Me.tsbEdrawingStyleEdge.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingStyleEdge.Name = "tsbEdrawingStyleEdge"
        Me.tsbEdrawingStyleEdge.Size = New System.Drawing.Size(180, 30)
        Me.tsbEdrawingStyleEdge.Text = "Filaire"
        '
        'tsbEdrawingStyleSolidEdge
        '
        Me.tsbEdrawingStyleSolidEdge.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingStyleSolidEdge.Image = CType(resources.GetObject("tsbEdrawingStyleSolidEdge.Image"), System.Drawing.Image)
        Me.tsbEdrawingStyleSolidEdge.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingStyleSolidEdge.Name = "tsbEdrawingStyleSolidEdge"
        Me.tsbEdrawingStyleSolidEdge.Size = New System.Drawing.Size(180, 30)
        Me.tsbEdrawingStyleSolidEdge.Text = "Ombré avec arètes"
        '
        'tsbEdrawingStyleSolid
        '
        Me.tsbEdrawingStyleSolid.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingStyleSolid.Image = CType(resources.GetObject("tsbEdrawingStyleSolid.Image"), System.Drawing.Image)
        Me.tsbEdrawingStyleSolid.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingStyleSolid.Name = "tsbEdrawingStyleSolid"
        Me.tsbEdrawingStyleSolid.Size = New System.Drawing.Size(180, 30)
        Me.tsbEdrawingStyleSolid.Text = "Ombré"
        '
        'tsbEdrawingTools
        '
        Me.tsbEdrawingTools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdrawingTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEdrawingOrientationHome, Me.tsbEdrawingToolsMeasure, Me.tsbEdrawingToolsMoveComponent, Me.tsbEdrawingToolsExplode, Me.ToolStripSeparator6, Me.tsbEdrawingSaveAs, Me.tsbEdrawingPrint})
        Me.tsbEdrawingTools.Image = CType(resources.GetObject("tsbEdrawingTools.Image"), System.Drawing.Image)
        Me.tsbEdrawingTools.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdrawingTools.Name = "tsbEdrawingTools"
        Me.tsbEdrawingTools.Size = New System.Drawing.Size(37, 28)
        Me.tsbEdrawingTools.ToolTipText = "Outils"
        '
        'tsbEdrawingOrientationHome
        '
        Me.tsbEdrawingOrientationHome.BackColor = System.Drawing.Color.White
        Me.tsbEdrawingOrientationHome.Image = CType(resources.GetObject("tsbEdrawingOrientationHome.Image"), System.Drawing.Image)
        Me.tsbEdrawingOrientationHome.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingOrientationHome.Name = "tsbEdrawingOrientationHome"
        Me.tsbEdrawingOrientationHome.Size = New System.Drawing.Size(188, 30)
        Me.tsbEdrawingOrientationHome.Text = "Réinitialiser"
        '
        'tsbEdrawingToolsMeasure
        '
        Me.tsbEdrawingToolsMeasure.Image = CType(resources.GetObject("tsbEdrawingToolsMeasure.Image"), System.Drawing.Image)
        Me.tsbEdrawingToolsMeasure.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingToolsMeasure.Name = "tsbEdrawingToolsMeasure"
        Me.tsbEdrawingToolsMeasure.Size = New System.Drawing.Size(188, 30)
        Me.tsbEdrawingToolsMeasure.Text = "Mesurer"
        Me.tsbEdrawingToolsMeasure.Visible = False
        '
        'tsbEdrawingToolsMoveComponent
        '
        Me.tsbEdrawingToolsMoveComponent.Image = CType(resources.GetObject("tsbEdrawingToolsMoveComponent.Image"), System.Drawing.Image)
        Me.tsbEdrawingToolsMoveComponent.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingToolsMoveComponent.Name = "tsbEdrawingToolsMoveComponent"
        Me.tsbEdrawingToolsMoveComponent.Size = New System.Drawing.Size(188, 30)
        Me.tsbEdrawingToolsMoveComponent.Text = "Déplacer"
        '
        'tsbEdrawingToolsExplode
        '
        Me.tsbEdrawingToolsExplode.CheckOnClick = True
        Me.tsbEdrawingToolsExplode.Image = CType(resources.GetObject("tsbEdrawingToolsExplode.Image"), System.Drawing.Image)
        Me.tsbEdrawingToolsExplode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingToolsExplode.Name = "tsbEdrawingToolsExplode"
        Me.tsbEdrawingToolsExplode.Size = New System.Drawing.Size(188, 30)
        Me.tsbEdrawingToolsExplode.Text = "Vue éclatée"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(185, 6)
        '
        'tsbEdrawingSaveAs
        '
        Me.tsbEdrawingSaveAs.Image = CType(resources.GetObject("tsbEdrawingSaveAs.Image"), System.Drawing.Image)
        Me.tsbEdrawingSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingSaveAs.Name = "tsbEdrawingSaveAs"
        Me.tsbEdrawingSaveAs.Size = New System.Drawing.Size(188, 30)
        Me.tsbEdrawingSaveAs.Text = "Exporter"
        '
        'tsbEdrawingPrint
        '
        Me.tsbEdrawingPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEdrawingPrint.Name = "tsbEdrawingPrint"
        Me.tsbEdrawingPrint.Size = New System.Drawing.Size(188, 30)
        Me.tsbEdrawingPrint.Text = "Imprimer"
        Me.tsbEdrawingPrint.Visible = False
        '
        'swflListEDrawing
        '
        Me.swflListEDrawing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflListEDrawing.BackColor = System.Drawing.Color.Transparent
        Me.swflListEDrawing.Location = New System.Drawing.Point(0, 428)
        Me.swflListEDrawing.Name = "swflListEDrawing"
        Me.swflListEDrawing.Size = New System.Drawing.Size(80, 16)
        Me.swflListEDrawing.TabIndex = 16
        Me.swflListEDrawing.Text = "Liste aperçus"
        Me.swflListEDrawing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'swfcbListEDrawing1
        '
        Me.swfcbListEDrawing1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swfcbListEDrawing1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbListEDrawing1.FormattingEnabled = True
        Me.swfcbListEDrawing1.Location = New System.Drawing.Point(86, 427)
        Me.swfcbListEDrawing1.Name = "swfcbListEDrawing1"
        Me.swfcbListEDrawing1.Size = New System.Drawing.Size(160, 21)
        Me.swfcbListEDrawing1.TabIndex = 1
        Me.swfcbListEDrawing1.Visible = False
        '
        'swftcTabs
        '
        Me.swftcTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftcTabs.Controls.Add(Me.tpEdrawing)
        Me.swftcTabs.Controls.Add(Me.tpProperties)
        Me.swftcTabs.Controls.Add(Me.tpPropertiesPDM)
        Me.swftcTabs.Controls.Add(Me.tpWhereUsed)
        Me.swftcTabs.Controls.Add(Me.tpSolidWorks)
        Me.swftcTabs.Controls.Add(Me.tpAbout)
        Me.swftcTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.swftcTabs.Location = New System.Drawing.Point(12, 103)
        Me.swftcTabs.Name = "swftcTabs"
        Me.swftcTabs.SelectedIndex = 0
        Me.swftcTabs.Size = New System.Drawing.Size(666, 482)
        Me.swftcTabs.TabIndex = 41
        '
        'tpPropertiesPDM
        '
        Me.tpPropertiesPDM.Controls.Add(Me.upAttEpdm)
        Me.tpPropertiesPDM.Location = New System.Drawing.Point(4, 22)
        Me.tpPropertiesPDM.Name = "tpPropertiesPDM"
        Me.tpPropertiesPDM.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPropertiesPDM.Size = New System.Drawing.Size(658, 456)
        Me.tpPropertiesPDM.TabIndex = 7
        Me.tpPropertiesPDM.Text = "Propriétés ePDM"
        Me.tpPropertiesPDM.UseVisualStyleBackColor = True
        '
        'upAttEpdm
        '
        Me.upAttEpdm.AlwaysRefresh = True
        Me.upAttEpdm.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upAttEpdm.BackColorTitle = System.Drawing.Color.Empty
        Me.upAttEpdm.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upAttEpdm.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upAttEpdm.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upAttEpdm.BorderWidht = 1
        Me.upAttEpdm.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.upAttEpdm.Controls.Add(Me.TableLayoutPanel1)
        Me.upAttEpdm.Controls.Add(Me.swflvPropertiesePDM)
        Me.upAttEpdm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.upAttEpdm.Expand = True
        Me.upAttEpdm.ExpandHight = 200
        Me.upAttEpdm.ForeColor = System.Drawing.Color.Black
        Me.upAttEpdm.Location = New System.Drawing.Point(3, 3)
        Me.upAttEpdm.Name = "upAttEpdm"
        Me.upAttEpdm.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.LineTop
        Me.upAttEpdm.ShowHighlight = False
        Me.upAttEpdm.Size = New System.Drawing.Size(652, 450)
        Me.upAttEpdm.StepLine = 15
        Me.upAttEpdm.TabIndex = 19
        Me.upAttEpdm.Text = "Propriétés ePDM"
        Me.upAttEpdm.Title = "Propriétés ePDM"
        Me.upAttEpdm.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upAttEpdm.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbListConfigurationsPDM, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfbConfigePDM, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 421)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(294, 25)
        Me.TableLayoutPanel1.TabIndex = 18
        '
        'swfcbListConfigurationsPDM
        '
        Me.swfcbListConfigurationsPDM.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbListConfigurationsPDM.BackColor = System.Drawing.SystemColors.Window
        Me.swfcbListConfigurationsPDM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbListConfigurationsPDM.Location = New System.Drawing.Point(89, 3)
        Me.swfcbListConfigurationsPDM.Name = "swfcbListConfigurationsPDM"
        Me.swfcbListConfigurationsPDM.Size = New System.Drawing.Size(202, 21)
        Me.swfcbListConfigurationsPDM.TabIndex = 16
        '
        'swfbConfigePDM
        '
        Me.swfbConfigePDM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbConfigePDM.BackColor = System.Drawing.Color.Transparent
        Me.swfbConfigePDM.Location = New System.Drawing.Point(3, 4)
        Me.swfbConfigePDM.Name = "swfbConfigePDM"
        Me.swfbConfigePDM.Size = New System.Drawing.Size(80, 16)
        Me.swfbConfigePDM.TabIndex = 17
        Me.swfbConfigePDM.Text = "Configurations"
        Me.swfbConfigePDM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'swflvPropertiesePDM
        '
        Me.swflvPropertiesePDM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvPropertiesePDM.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3})
        Me.swflvPropertiesePDM.ContextMenuStrip = Me.swfcmMenuProperties
        Me.swflvPropertiesePDM.FullRowSelect = True
        Me.swflvPropertiesePDM.GridLines = True
        Me.swflvPropertiesePDM.Location = New System.Drawing.Point(7, 34)
        Me.swflvPropertiesePDM.Name = "swflvPropertiesePDM"
        Me.swflvPropertiesePDM.Size = New System.Drawing.Size(636, 381)
        Me.swflvPropertiesePDM.SmallImageList = Me.swfilIcones16x16
        Me.swflvPropertiesePDM.TabIndex = 0
        Me.swflvPropertiesePDM.UseCompatibleStateImageBehavior = False
        Me.swflvPropertiesePDM.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nom"
        Me.ColumnHeader1.Width = 300
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Valeur"
        Me.ColumnHeader3.Width = 300
        '
        'swfpbNext
        '
        Me.swfpbNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbNext.BackColor = System.Drawing.Color.Transparent
        Me.swfpbNext.Enabled = False
        Me.swfpbNext.Image = CType(resources.GetObject("swfpbNext.Image"), System.Drawing.Image)
        Me.swfpbNext.Location = New System.Drawing.Point(597, 66)
        Me.swfpbNext.Name = "swfpbNext"
        Me.swfpbNext.Size = New System.Drawing.Size(42, 31)
        Me.swfpbNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbNext.TabIndex = 61
        Me.swfpbNext.TabStop = False
        '
        'swfpbPrevious
        '
        Me.swfpbPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbPrevious.BackColor = System.Drawing.Color.Transparent
        Me.swfpbPrevious.Enabled = False
        Me.swfpbPrevious.Image = CType(resources.GetObject("swfpbPrevious.Image"), System.Drawing.Image)
        Me.swfpbPrevious.Location = New System.Drawing.Point(555, 66)
        Me.swfpbPrevious.Name = "swfpbPrevious"
        Me.swfpbPrevious.Size = New System.Drawing.Size(42, 31)
        Me.swfpbPrevious.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbPrevious.TabIndex = 60
        Me.swfpbPrevious.TabStop = False
        '
        'swfpbOpen
        '
        Me.swfpbOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbOpen.BackColor = System.Drawing.Color.Transparent
        Me.swfpbOpen.Image = CType(resources.GetObject("swfpbOpen.Image"), System.Drawing.Image)
        Me.swfpbOpen.Location = New System.Drawing.Point(639, 66)
        Me.swfpbOpen.Name = "swfpbOpen"
        Me.swfpbOpen.Size = New System.Drawing.Size(42, 31)
        Me.swfpbOpen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbOpen.TabIndex = 62
        Me.swfpbOpen.TabStop = False
        '
        'swfpbInfo
        '
        Me.swfpbInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbInfo.Location = New System.Drawing.Point(12, 597)
        Me.swfpbInfo.Name = "swfpbInfo"
        Me.swfpbInfo.Size = New System.Drawing.Size(568, 16)
        Me.swfpbInfo.TabIndex = 63
        Me.swfpbInfo.Visible = False
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(690, 65)
        Me.ElementHost1.TabIndex = 64
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.swftTitle
        '
        'swffMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(690, 631)
        Me.Controls.Add(Me.swfpbInfo)
        Me.Controls.Add(Me.swfpbNext)
        Me.Controls.Add(Me.swfpbPrevious)
        Me.Controls.Add(Me.swfpbOpen)
        Me.Controls.Add(Me.swflInfos)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.swfcbAddress)
        Me.Controls.Add(Me.swfbQuit)
        Me.Controls.Add(Me.swftcTabs)
        Me.Controls.Add(Me.ElementHost1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(631, 600)
        Me.Name = "swffMain"
        Me.Text = "PDMViewer"
        Me.swfcmMenuProperties.ResumeLayout(False)
        Me.tpAbout.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.swfpbeDrawings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSolidWorks.ResumeLayout(False)
        Me.tpWhereUsed.ResumeLayout(False)
        Me.swfgbReferences2.ResumeLayout(False)
        Me.swfpAnalyseSW.ResumeLayout(False)
        Me.swfpAnalyseSW.PerformLayout()
        Me.swfcmsReferences.ResumeLayout(False)
        Me.swfgbReferences1.ResumeLayout(False)
        Me.tpProperties.ResumeLayout(False)
        Me.upProperties.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.tpEdrawing.ResumeLayout(False)
        Me.tpEdrawing.PerformLayout()
        Me.swftsEdrawingToolbar.ResumeLayout(False)
        Me.swftsEdrawingToolbar.PerformLayout()
        Me.swftcTabs.ResumeLayout(False)
        Me.tpPropertiesPDM.ResumeLayout(False)
        Me.upAttEpdm.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.swfpbNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfpbPrevious, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfpbOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
