<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcSmartCounter
    Inherits System.Windows.Forms.UserControl

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcSmartCounter))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.swfbOptions = New System.Windows.Forms.Button()
        Me.swfcbAdvancedRules = New System.Windows.Forms.RadioButton()
        Me.swfbImportRangeCounter = New System.Windows.Forms.Button()
        Me.swfbRangeCounter = New System.Windows.Forms.Button()
        Me.swfcbSimplifiedRules = New System.Windows.Forms.RadioButton()
        Me.swfrbEasyCounter = New System.Windows.Forms.RadioButton()
        Me.swfrbHightCounter = New System.Windows.Forms.RadioButton()
        Me.swfcbCounterAuto = New System.Windows.Forms.CheckBox()
        Me.swfbShowList = New System.Windows.Forms.Button()
        Me.swfbFirstChars = New System.Windows.Forms.Button()
        Me.swftxtNameCounter = New System.Windows.Forms.TextBox()
        Me.swfbDeleteCounter = New System.Windows.Forms.Button()
        Me.swfbModifyName = New System.Windows.Forms.Button()
        Me.swfAddCounter = New System.Windows.Forms.Button()
        Me.swfsfdSCXML = New System.Windows.Forms.SaveFileDialog()
        Me.UserPanel2 = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.swfpAllOptions = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.swflWatchReserv = New System.Windows.Forms.Label()
        Me.swfbWatchReserv = New System.Windows.Forms.Button()
        Me.swfpHightCounter = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.swftbIncrementValue = New System.Windows.Forms.TextBox()
        Me.swflIncrementValue = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swflvHightCounter = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swftsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.swftsAddText = New System.Windows.Forms.ToolStripButton()
        Me.swfftsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.swfftsbUp = New System.Windows.Forms.ToolStripButton()
        Me.swfftsbDown = New System.Windows.Forms.ToolStripButton()
        Me.swfpAuto = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.swflNameAuto = New System.Windows.Forms.Label()
        Me.swfPanelStandart = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.ucTypeCounter = New torneLix.RD.Tools.SmartCounter.ucTypeCounter()
        Me.swfcbCounter = New System.Windows.Forms.ComboBox()
        Me.UserPanel2.SuspendLayout()
        Me.swfpAllOptions.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.swfpHightCounter.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.swfpAuto.SuspendLayout()
        Me.swfPanelStandart.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Counter 16.png")
        Me.ImageList.Images.SetKeyName(1, "CounterText 16.png")
        '
        'swfbOptions
        '
        Me.swfbOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOptions.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.swfbOptions.Image = CType(resources.GetObject("swfbOptions.Image"), System.Drawing.Image)
        Me.swfbOptions.Location = New System.Drawing.Point(756, 1)
        Me.swfbOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.swfbOptions.Name = "swfbOptions"
        Me.swfbOptions.Size = New System.Drawing.Size(23, 23)
        Me.swfbOptions.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.swfbOptions, "Options générales de SmartCounter")
        Me.swfbOptions.UseVisualStyleBackColor = True
        '
        'swfcbAdvancedRules
        '
        Me.swfcbAdvancedRules.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbAdvancedRules.BackgroundImage = CType(resources.GetObject("swfcbAdvancedRules.BackgroundImage"), System.Drawing.Image)
        Me.swfcbAdvancedRules.Checked = True
        Me.swfcbAdvancedRules.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfcbAdvancedRules.ForeColor = System.Drawing.Color.DimGray
        Me.swfcbAdvancedRules.Location = New System.Drawing.Point(649, 0)
        Me.swfcbAdvancedRules.Margin = New System.Windows.Forms.Padding(0)
        Me.swfcbAdvancedRules.Name = "swfcbAdvancedRules"
        Me.swfcbAdvancedRules.Size = New System.Drawing.Size(101, 26)
        Me.swfcbAdvancedRules.TabIndex = 41
        Me.swfcbAdvancedRules.TabStop = True
        Me.swfcbAdvancedRules.Text = "avancé"
        Me.ToolTip1.SetToolTip(Me.swfcbAdvancedRules, "Creation de compteur avec des options avancées")
        Me.swfcbAdvancedRules.UseVisualStyleBackColor = True
        '
        'swfbImportRangeCounter
        '
        Me.swfbImportRangeCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbImportRangeCounter.Image = My.Resources.Resources.import_icon
        Me.swfbImportRangeCounter.Location = New System.Drawing.Point(749, 39)
        Me.swfbImportRangeCounter.Name = "swfbImportRangeCounter"
        Me.swfbImportRangeCounter.Size = New System.Drawing.Size(28, 26)
        Me.swfbImportRangeCounter.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.swfbImportRangeCounter, "Importer une plage de réservation")
        Me.swfbImportRangeCounter.UseVisualStyleBackColor = True
        '
        'swfbRangeCounter
        '
        Me.swfbRangeCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbRangeCounter.Enabled = False
        Me.swfbRangeCounter.Image = My.Resources.Resources.Range
        Me.swfbRangeCounter.Location = New System.Drawing.Point(715, 39)
        Me.swfbRangeCounter.Name = "swfbRangeCounter"
        Me.swfbRangeCounter.Size = New System.Drawing.Size(28, 26)
        Me.swfbRangeCounter.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.swfbRangeCounter, "Créer une réservation de numéros")
        Me.swfbRangeCounter.UseVisualStyleBackColor = True
        '
        'swfcbSimplifiedRules
        '
        Me.swfcbSimplifiedRules.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbSimplifiedRules.BackgroundImage = CType(resources.GetObject("swfcbSimplifiedRules.BackgroundImage"), System.Drawing.Image)
        Me.swfcbSimplifiedRules.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfcbSimplifiedRules.ForeColor = System.Drawing.Color.DimGray
        Me.swfcbSimplifiedRules.Location = New System.Drawing.Point(535, 0)
        Me.swfcbSimplifiedRules.Margin = New System.Windows.Forms.Padding(0)
        Me.swfcbSimplifiedRules.Name = "swfcbSimplifiedRules"
        Me.swfcbSimplifiedRules.Size = New System.Drawing.Size(114, 26)
        Me.swfcbSimplifiedRules.TabIndex = 40
        Me.swfcbSimplifiedRules.Text = "simplifié"
        Me.ToolTip1.SetToolTip(Me.swfcbSimplifiedRules, "Creation de compteur simple")
        Me.swfcbSimplifiedRules.UseVisualStyleBackColor = True
        '
        'swfrbEasyCounter
        '
        Me.swfrbEasyCounter.AutoSize = True
        Me.swfrbEasyCounter.Checked = True
        Me.swfrbEasyCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbEasyCounter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.swfrbEasyCounter.Location = New System.Drawing.Point(31, 82)
        Me.swfrbEasyCounter.Name = "swfrbEasyCounter"
        Me.swfrbEasyCounter.Size = New System.Drawing.Size(146, 24)
        Me.swfrbEasyCounter.TabIndex = 8
        Me.swfrbEasyCounter.TabStop = True
        Me.swfrbEasyCounter.Text = "Compteur simple"
        Me.ToolTip1.SetToolTip(Me.swfrbEasyCounter, "permet de créer un compteur de type numérique, alphabétique ou personalisé")
        Me.swfrbEasyCounter.UseVisualStyleBackColor = True
        '
        'swfrbHightCounter
        '
        Me.swfrbHightCounter.AutoSize = True
        Me.swfrbHightCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbHightCounter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.swfrbHightCounter.Location = New System.Drawing.Point(32, 379)
        Me.swfrbHightCounter.Name = "swfrbHightCounter"
        Me.swfrbHightCounter.Size = New System.Drawing.Size(165, 24)
        Me.swfrbHightCounter.TabIndex = 10
        Me.swfrbHightCounter.Text = "Compteur cumulatif"
        Me.ToolTip1.SetToolTip(Me.swfrbHightCounter, "Permet de créer un compteur liée avec une succession de compteur")
        Me.swfrbHightCounter.UseVisualStyleBackColor = True
        '
        'swfcbCounterAuto
        '
        Me.swfcbCounterAuto.AutoSize = True
        Me.swfcbCounterAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfcbCounterAuto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.swfcbCounterAuto.Location = New System.Drawing.Point(31, 6)
        Me.swfcbCounterAuto.Name = "swfcbCounterAuto"
        Me.swfcbCounterAuto.Size = New System.Drawing.Size(193, 24)
        Me.swfcbCounterAuto.TabIndex = 5
        Me.swfcbCounterAuto.Text = "Compteur Automatique"
        Me.ToolTip1.SetToolTip(Me.swfcbCounterAuto, "Permet de créer ou d'incrementer un compteur existant en fonction de paramétre du " &
        "fichier SolidWorks ou ePDM")
        Me.swfcbCounterAuto.UseVisualStyleBackColor = True
        '
        'swfbShowList
        '
        Me.swfbShowList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbShowList.Image = CType(resources.GetObject("swfbShowList.Image"), System.Drawing.Image)
        Me.swfbShowList.Location = New System.Drawing.Point(719, 34)
        Me.swfbShowList.Name = "swfbShowList"
        Me.swfbShowList.Size = New System.Drawing.Size(27, 24)
        Me.swfbShowList.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.swfbShowList, "Afficher la liste des compteurs ""Automatique"" existant")
        Me.swfbShowList.UseVisualStyleBackColor = True
        '
        'swfbFirstChars
        '
        Me.swfbFirstChars.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbFirstChars.Location = New System.Drawing.Point(686, 34)
        Me.swfbFirstChars.Name = "swfbFirstChars"
        Me.swfbFirstChars.Size = New System.Drawing.Size(27, 24)
        Me.swfbFirstChars.TabIndex = 7
        Me.swfbFirstChars.Text = "..."
        Me.ToolTip1.SetToolTip(Me.swfbFirstChars, "Ajouter un champ")
        Me.swfbFirstChars.UseVisualStyleBackColor = True
        '
        'swftxtNameCounter
        '
        Me.swftxtNameCounter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameCounter.Location = New System.Drawing.Point(135, 37)
        Me.swftxtNameCounter.Name = "swftxtNameCounter"
        Me.swftxtNameCounter.Size = New System.Drawing.Size(546, 20)
        Me.swftxtNameCounter.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.swftxtNameCounter, "Syntaxe pour créer ou récupérer le nom du compteur")
        '
        'swfbDeleteCounter
        '
        Me.swfbDeleteCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbDeleteCounter.Enabled = False
        Me.swfbDeleteCounter.Image = CType(resources.GetObject("swfbDeleteCounter.Image"), System.Drawing.Image)
        Me.swfbDeleteCounter.Location = New System.Drawing.Point(609, 39)
        Me.swfbDeleteCounter.Name = "swfbDeleteCounter"
        Me.swfbDeleteCounter.Size = New System.Drawing.Size(28, 26)
        Me.swfbDeleteCounter.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.swfbDeleteCounter, "Supprimer le compteur")
        Me.swfbDeleteCounter.UseVisualStyleBackColor = True
        '
        'swfbModifyName
        '
        Me.swfbModifyName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbModifyName.Enabled = False
        Me.swfbModifyName.Image = CType(resources.GetObject("swfbModifyName.Image"), System.Drawing.Image)
        Me.swfbModifyName.Location = New System.Drawing.Point(643, 39)
        Me.swfbModifyName.Name = "swfbModifyName"
        Me.swfbModifyName.Size = New System.Drawing.Size(30, 26)
        Me.swfbModifyName.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.swfbModifyName, "Modifier le nom du compteur")
        Me.swfbModifyName.UseVisualStyleBackColor = True
        '
        'swfAddCounter
        '
        Me.swfAddCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfAddCounter.Image = CType(resources.GetObject("swfAddCounter.Image"), System.Drawing.Image)
        Me.swfAddCounter.Location = New System.Drawing.Point(679, 39)
        Me.swfAddCounter.Name = "swfAddCounter"
        Me.swfAddCounter.Size = New System.Drawing.Size(30, 26)
        Me.swfAddCounter.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.swfAddCounter, "Ajouter un compteur")
        Me.swfAddCounter.UseVisualStyleBackColor = True
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = False
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.UserPanel2.Controls.Add(Me.swfcbAdvancedRules)
        Me.UserPanel2.Controls.Add(Me.swfbImportRangeCounter)
        Me.UserPanel2.Controls.Add(Me.swfbRangeCounter)
        Me.UserPanel2.Controls.Add(Me.swfcbSimplifiedRules)
        Me.UserPanel2.Controls.Add(Me.swfpAllOptions)
        Me.UserPanel2.Controls.Add(Me.swfbDeleteCounter)
        Me.UserPanel2.Controls.Add(Me.swfbModifyName)
        Me.UserPanel2.Controls.Add(Me.swfAddCounter)
        Me.UserPanel2.Controls.Add(Me.swfcbCounter)
        Me.UserPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.AsTitle
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(791, 493)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 35
        Me.UserPanel2.Text = "Définition des compteurs"
        Me.UserPanel2.Title = "Définition des compteurs"
        Me.UserPanel2.TitleColor = System.Drawing.Color.White
        Me.UserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        '
        'swfpAllOptions
        '
        Me.swfpAllOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpAllOptions.AutoScroll = True
        Me.swfpAllOptions.Controls.Add(Me.Panel2)
        Me.swfpAllOptions.Controls.Add(Me.swfrbEasyCounter)
        Me.swfpAllOptions.Controls.Add(Me.swfrbHightCounter)
        Me.swfpAllOptions.Controls.Add(Me.swfpHightCounter)
        Me.swfpAllOptions.Controls.Add(Me.swfcbCounterAuto)
        Me.swfpAllOptions.Controls.Add(Me.swfpAuto)
        Me.swfpAllOptions.Controls.Add(Me.swfPanelStandart)
        Me.swfpAllOptions.Enabled = False
        Me.swfpAllOptions.Location = New System.Drawing.Point(22, 70)
        Me.swfpAllOptions.Name = "swfpAllOptions"
        Me.swfpAllOptions.Size = New System.Drawing.Size(766, 420)
        Me.swfpAllOptions.TabIndex = 44
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.swflWatchReserv)
        Me.Panel2.Controls.Add(Me.swfbWatchReserv)
        Me.Panel2.Location = New System.Drawing.Point(514, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(249, 27)
        Me.Panel2.TabIndex = 12
        Me.Panel2.Visible = False
        '
        'swflWatchReserv
        '
        Me.swflWatchReserv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflWatchReserv.AutoSize = True
        Me.swflWatchReserv.Location = New System.Drawing.Point(10, 8)
        Me.swflWatchReserv.Name = "swflWatchReserv"
        Me.swflWatchReserv.Size = New System.Drawing.Size(127, 13)
        Me.swflWatchReserv.TabIndex = 10
        Me.swflWatchReserv.Text = "Visualiser les reservations"
        Me.swflWatchReserv.Visible = False
        '
        'swfbWatchReserv
        '
        Me.swfbWatchReserv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbWatchReserv.Location = New System.Drawing.Point(150, 3)
        Me.swfbWatchReserv.Name = "swfbWatchReserv"
        Me.swfbWatchReserv.Size = New System.Drawing.Size(91, 23)
        Me.swfbWatchReserv.TabIndex = 11
        Me.swfbWatchReserv.Text = "Réservations"
        Me.swfbWatchReserv.UseVisualStyleBackColor = True
        '
        'swfpHightCounter
        '
        Me.swfpHightCounter.AlwaysRefresh = False
        Me.swfpHightCounter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpHightCounter.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfpHightCounter.BackColorTitle = System.Drawing.Color.Empty
        Me.swfpHightCounter.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfpHightCounter.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfpHightCounter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfpHightCounter.BorderWidht = 1
        Me.swfpHightCounter.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.swfpHightCounter.Controls.Add(Me.swftbIncrementValue)
        Me.swfpHightCounter.Controls.Add(Me.swflIncrementValue)
        Me.swfpHightCounter.Controls.Add(Me.Panel1)
        Me.swfpHightCounter.Expand = False
        Me.swfpHightCounter.ExpandHight = 243
        Me.swfpHightCounter.ForeColor = System.Drawing.Color.Black
        Me.swfpHightCounter.Location = New System.Drawing.Point(3, 183)
        Me.swfpHightCounter.Name = "swfpHightCounter"
        Me.swfpHightCounter.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.BorderNoneTitle
        Me.swfpHightCounter.ShowHighlight = False
        Me.swfpHightCounter.Size = New System.Drawing.Size(760, 234)
        Me.swfpHightCounter.StepLine = 15
        Me.swfpHightCounter.TabIndex = 44
        Me.swfpHightCounter.Text = "Title"
        Me.swfpHightCounter.Title = "Title"
        Me.swfpHightCounter.TitleColor = System.Drawing.Color.White
        Me.swfpHightCounter.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        '
        'swftbIncrementValue
        '
        Me.swftbIncrementValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbIncrementValue.Location = New System.Drawing.Point(199, 204)
        Me.swftbIncrementValue.Name = "swftbIncrementValue"
        Me.swftbIncrementValue.ReadOnly = True
        Me.swftbIncrementValue.Size = New System.Drawing.Size(547, 20)
        Me.swftbIncrementValue.TabIndex = 14
        '
        'swflIncrementValue
        '
        Me.swflIncrementValue.AutoSize = True
        Me.swflIncrementValue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swflIncrementValue.Location = New System.Drawing.Point(34, 207)
        Me.swflIncrementValue.Name = "swflIncrementValue"
        Me.swflIncrementValue.Size = New System.Drawing.Size(148, 13)
        Me.swflIncrementValue.TabIndex = 23
        Me.swflIncrementValue.Text = "Apercu de la valeur suivante :"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.swflvHightCounter)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Location = New System.Drawing.Point(29, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(728, 163)
        Me.Panel1.TabIndex = 2
        '
        'swflvHightCounter
        '
        Me.swflvHightCounter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvHightCounter.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader1, Me.ColumnHeader5})
        Me.swflvHightCounter.FullRowSelect = True
        Me.swflvHightCounter.HideSelection = False
        Me.swflvHightCounter.Location = New System.Drawing.Point(3, 28)
        Me.swflvHightCounter.Name = "swflvHightCounter"
        Me.swflvHightCounter.Size = New System.Drawing.Size(714, 132)
        Me.swflvHightCounter.SmallImageList = Me.ImageList
        Me.swflvHightCounter.TabIndex = 13
        Me.swflvHightCounter.UseCompatibleStateImageBehavior = False
        Me.swflvHightCounter.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Position"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        Me.ColumnHeader2.Width = 103
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Valeur"
        Me.ColumnHeader3.Width = 88
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Valeur de début"
        Me.ColumnHeader4.Width = 134
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Pas"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Valeur de fin"
        Me.ColumnHeader5.Width = 93
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbAdd, Me.swftsAddText, Me.swfftsbDelete, Me.swfftsbUp, Me.swfftsbDown})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(728, 25)
        Me.ToolStrip1.TabIndex = 11
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swftsbAdd
        '
        Me.swftsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAdd.Image = CType(resources.GetObject("swftsbAdd.Image"), System.Drawing.Image)
        Me.swftsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAdd.Name = "swftsbAdd"
        Me.swftsbAdd.Size = New System.Drawing.Size(23, 22)
        Me.swftsbAdd.Text = "Ajouter un compteur"
        '
        'swftsAddText
        '
        Me.swftsAddText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddText.Image = CType(resources.GetObject("swftsAddText.Image"), System.Drawing.Image)
        Me.swftsAddText.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.swftsAddText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddText.Name = "swftsAddText"
        Me.swftsAddText.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddText.Text = "Ajouter du texte"
        '
        'swfftsbDelete
        '
        Me.swfftsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfftsbDelete.Image = CType(resources.GetObject("swfftsbDelete.Image"), System.Drawing.Image)
        Me.swfftsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfftsbDelete.Name = "swfftsbDelete"
        Me.swfftsbDelete.Size = New System.Drawing.Size(23, 22)
        Me.swfftsbDelete.Text = "Supprimer la selection"
        '
        'swfftsbUp
        '
        Me.swfftsbUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfftsbUp.Image = CType(resources.GetObject("swfftsbUp.Image"), System.Drawing.Image)
        Me.swfftsbUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfftsbUp.Name = "swfftsbUp"
        Me.swfftsbUp.Size = New System.Drawing.Size(23, 22)
        Me.swfftsbUp.Text = "Monter"
        '
        'swfftsbDown
        '
        Me.swfftsbDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfftsbDown.Image = CType(resources.GetObject("swfftsbDown.Image"), System.Drawing.Image)
        Me.swfftsbDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfftsbDown.Name = "swfftsbDown"
        Me.swfftsbDown.Size = New System.Drawing.Size(23, 22)
        Me.swfftsbDown.Text = "Descendre"
        '
        'swfpAuto
        '
        Me.swfpAuto.AlwaysRefresh = False
        Me.swfpAuto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfpAuto.BackColorTitle = System.Drawing.Color.Empty
        Me.swfpAuto.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfpAuto.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfpAuto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfpAuto.BorderWidht = 1
        Me.swfpAuto.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.swfpAuto.Controls.Add(Me.swfbShowList)
        Me.swfpAuto.Controls.Add(Me.swfbFirstChars)
        Me.swfpAuto.Controls.Add(Me.swftxtNameCounter)
        Me.swfpAuto.Controls.Add(Me.swflNameAuto)
        Me.swfpAuto.Expand = True
        Me.swfpAuto.ExpandHight = 72
        Me.swfpAuto.ForeColor = System.Drawing.Color.Black
        Me.swfpAuto.Location = New System.Drawing.Point(3, 3)
        Me.swfpAuto.Name = "swfpAuto"
        Me.swfpAuto.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.BorderNoneTitle
        Me.swfpAuto.ShowHighlight = False
        Me.swfpAuto.Size = New System.Drawing.Size(760, 68)
        Me.swfpAuto.StepLine = 15
        Me.swfpAuto.TabIndex = 43
        Me.swfpAuto.Text = "Title"
        Me.swfpAuto.Title = "Title"
        Me.swfpAuto.TitleColor = System.Drawing.Color.White
        Me.swfpAuto.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        '
        'swflNameAuto
        '
        Me.swflNameAuto.AutoSize = True
        Me.swflNameAuto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swflNameAuto.Location = New System.Drawing.Point(29, 40)
        Me.swflNameAuto.Name = "swflNameAuto"
        Me.swflNameAuto.Size = New System.Drawing.Size(100, 13)
        Me.swflNameAuto.TabIndex = 29
        Me.swflNameAuto.Text = "Nom du compteur  :"
        '
        'swfPanelStandart
        '
        Me.swfPanelStandart.AlwaysRefresh = False
        Me.swfPanelStandart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfPanelStandart.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfPanelStandart.BackColorTitle = System.Drawing.Color.Empty
        Me.swfPanelStandart.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfPanelStandart.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfPanelStandart.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfPanelStandart.BorderWidht = 1
        Me.swfPanelStandart.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.swfPanelStandart.Controls.Add(Me.ucTypeCounter)
        Me.swfPanelStandart.Expand = True
        Me.swfPanelStandart.ExpandHight = 293
        Me.swfPanelStandart.ForeColor = System.Drawing.Color.Black
        Me.swfPanelStandart.Location = New System.Drawing.Point(3, 77)
        Me.swfPanelStandart.Name = "swfPanelStandart"
        Me.swfPanelStandart.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.BorderNoneTitle
        Me.swfPanelStandart.ShowHighlight = False
        Me.swfPanelStandart.Size = New System.Drawing.Size(760, 295)
        Me.swfPanelStandart.StepLine = 15
        Me.swfPanelStandart.TabIndex = 43
        Me.swfPanelStandart.Text = "Type de compteur"
        Me.swfPanelStandart.Title = "Type de compteur"
        Me.swfPanelStandart.TitleColor = System.Drawing.Color.White
        Me.swfPanelStandart.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        '
        'ucTypeCounter
        '
        Me.ucTypeCounter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucTypeCounter.BackColor = System.Drawing.Color.Transparent
        Me.ucTypeCounter.bllinkFile = False
        Me.ucTypeCounter.IsCounterAuto = False
        Me.ucTypeCounter.Location = New System.Drawing.Point(26, 32)
        Me.ucTypeCounter.Name = "ucTypeCounter"
        Me.ucTypeCounter.SeparatorList = Nothing
        Me.ucTypeCounter.ShowHighlight = False
        Me.ucTypeCounter.Size = New System.Drawing.Size(731, 258)
        Me.ucTypeCounter.TabIndex = 9
        Me.ucTypeCounter.Tag = "No translation"
        '
        'swfcbCounter
        '
        Me.swfcbCounter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbCounter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbCounter.Location = New System.Drawing.Point(24, 42)
        Me.swfcbCounter.Name = "swfcbCounter"
        Me.swfcbCounter.Size = New System.Drawing.Size(579, 21)
        Me.swfcbCounter.TabIndex = 1
        '
        'UcSmartCounter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.swfbOptions)
        Me.Controls.Add(Me.UserPanel2)
        Me.Name = "UcSmartCounter"
        Me.Size = New System.Drawing.Size(791, 493)
        Me.UserPanel2.ResumeLayout(False)
        Me.swfpAllOptions.ResumeLayout(False)
        Me.swfpAllOptions.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.swfpHightCounter.ResumeLayout(False)
        Me.swfpHightCounter.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.swfpAuto.ResumeLayout(False)
        Me.swfpAuto.PerformLayout()
        Me.swfPanelStandart.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swfcbCounter As ComboBox
    Friend WithEvents UserPanel2 As UserPanel
    Friend WithEvents swfbDeleteCounter As Button
    Friend WithEvents swfAddCounter As Button
    Friend WithEvents swfcbAdvancedRules As RadioButton
    Friend WithEvents swfcbSimplifiedRules As RadioButton
    Friend WithEvents swfcbCounterAuto As CheckBox
    Friend WithEvents swfpAuto As UserPanel
    Friend WithEvents swftxtNameCounter As TextBox
    Friend WithEvents swflNameAuto As Label
    Friend WithEvents swfbModifyName As Button
    Friend WithEvents swfbFirstChars As Button
    Friend WithEvents swfbOptions As Button
    Friend WithEvents swfpAllOptions As Panel
    Friend WithEvents swfPanelStandart As UserPanel
    Friend WithEvents ucTypeCounter As ucTypeCounter
    Friend WithEvents swfpHightCounter As UserPanel
    Friend WithEvents swfrbEasyCounter As RadioButton
    Friend WithEvents swfrbHightCounter As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents swflvHightCounter As ListView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents swftsbAdd As ToolStripButton
    Friend WithEvents swfftsbDelete As ToolStripButton
    Friend WithEvents swfftsbUp As ToolStripButton
    Friend WithEvents swfftsbDown As ToolStripButton
    Friend WithEvents swftbIncrementValue As TextBox
    Friend WithEvents swflIncrementValue As Label
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents swftsAddText As ToolStripButton
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ImageList As ImageList
    Friend WithEvents swfbShowList As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents swfbRangeCounter As Button
    Friend WithEvents swfsfdSCXML As SaveFileDialog
    Friend WithEvents swfbWatchReserv As Button
    Friend WithEvents swflWatchReserv As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents swfbImportRangeCounter As Button
End Class
