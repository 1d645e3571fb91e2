<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cuControlPDMSearch
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cuControlPDMSearch))
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfcmsMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmDeleteFavorite = New System.Windows.Forms.ToolStripMenuItem()
        Me.PDMSearch_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMSearch_swfcbDiplayValues = New System.Windows.Forms.CheckBox()
        Me.PDMSearch_swfcbRespectCase = New System.Windows.Forms.CheckBox()
        Me.PDMSearch_swfcbActivate = New System.Windows.Forms.CheckBox()
        Me.swftxtNameMenuPDMSearch = New System.Windows.Forms.TextBox()
        Me.swfpbHelp = New System.Windows.Forms.PictureBox()
        Me.PDMSearch_UserPanel4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.PDMSearch_swftsbDeleteFavorite = New System.Windows.Forms.ToolStripButton()
        Me.swftvFavorite = New System.Windows.Forms.TreeView()
        Me.PDMSearch_UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbVar = New System.Windows.Forms.ComboBox()
        Me.PDMSearch_Label4 = New System.Windows.Forms.Label()
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.PDMSearch_swftsAddColumn = New System.Windows.Forms.ToolStripButton()
        Me.PDMSearch_swftsDeleteColumn = New System.Windows.Forms.ToolStripButton()
        Me.PDMSearch_Label6 = New System.Windows.Forms.Label()
        Me.swflvColumnResult = New System.Windows.Forms.ListView()
        Me.PDMSearch_UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PDMSearch_swfcbAddPublicSearch = New System.Windows.Forms.CheckBox()
        Me.PDMSearch_swfcbWatchPublicFavory = New System.Windows.Forms.CheckBox()
        Me.PDMSearch_swfcbWatchPDMSearch = New System.Windows.Forms.CheckBox()
        Me.swflvGroupsUsers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfcmsMenu1.SuspendLayout()
        Me.PDMSearch_UserPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PDMSearch_UserPanel4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PDMSearch_UserPanel3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.swftsIco.SuspendLayout()
        Me.PDMSearch_UserPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "checkmark-24-512.ico")
        Me.ImageList2.Images.SetKeyName(1, "search.png")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Group.png")
        '
        'swfcmsMenu1
        '
        Me.swfcmsMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmDeleteFavorite})
        Me.swfcmsMenu1.Name = "swfcmsMenu1"
        Me.swfcmsMenu1.Size = New System.Drawing.Size(130, 26)
        '
        'swftsmDeleteFavorite
        '
        Me.swftsmDeleteFavorite.Image = CType(resources.GetObject("swftsmDeleteFavorite.Image"), System.Drawing.Image)
        Me.swftsmDeleteFavorite.Name = "swftsmDeleteFavorite"
        Me.swftsmDeleteFavorite.Size = New System.Drawing.Size(129, 22)
        Me.swftsmDeleteFavorite.Text = "Supprimer"
        '
        'PDMSearch_UserPanel1
        '
        Me.PDMSearch_UserPanel1.AlwaysRefresh = True
        Me.PDMSearch_UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMSearch_UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMSearch_UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMSearch_UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMSearch_UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMSearch_UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMSearch_UserPanel1.BorderWidht = 1
        Me.PDMSearch_UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BackWhite
        Me.PDMSearch_UserPanel1.Controls.Add(Me.TableLayoutPanel2)
        Me.PDMSearch_UserPanel1.Expand = True
        Me.PDMSearch_UserPanel1.ExpandHight = 200
        Me.PDMSearch_UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.PDMSearch_UserPanel1.Location = New System.Drawing.Point(0, 3)
        Me.PDMSearch_UserPanel1.Name = "PDMSearch_UserPanel1"
        Me.PDMSearch_UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Line
        Me.PDMSearch_UserPanel1.ShowHighlight = True
        Me.PDMSearch_UserPanel1.Size = New System.Drawing.Size(708, 104)
        Me.PDMSearch_UserPanel1.StepLine = 15
        Me.PDMSearch_UserPanel1.TabIndex = 3
        Me.PDMSearch_UserPanel1.Text = "Options de recherche"
        Me.PDMSearch_UserPanel1.Title = "Options de recherche"
        Me.PDMSearch_UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.PDMSearch_UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PDMSearch_swfcbDiplayValues, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PDMSearch_swfcbRespectCase, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PDMSearch_swfcbActivate, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtNameMenuPDMSearch, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 32)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(688, 58)
        Me.TableLayoutPanel2.TabIndex = 68
        '
        'PDMSearch_swfcbDiplayValues
        '
        Me.PDMSearch_swfcbDiplayValues.AutoSize = True
        Me.PDMSearch_swfcbDiplayValues.Checked = True
        Me.PDMSearch_swfcbDiplayValues.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PDMSearch_swfcbDiplayValues.Enabled = False
        Me.PDMSearch_swfcbDiplayValues.Location = New System.Drawing.Point(277, 33)
        Me.PDMSearch_swfcbDiplayValues.Name = "PDMSearch_swfcbDiplayValues"
        Me.PDMSearch_swfcbDiplayValues.Size = New System.Drawing.Size(261, 17)
        Me.PDMSearch_swfcbDiplayValues.TabIndex = 1
        Me.PDMSearch_swfcbDiplayValues.Text = "Afficher la Liste des valeurs possibles de variables"
        Me.PDMSearch_swfcbDiplayValues.UseVisualStyleBackColor = True
        Me.PDMSearch_swfcbDiplayValues.Visible = False
        '
        'PDMSearch_swfcbRespectCase
        '
        Me.PDMSearch_swfcbRespectCase.AutoSize = True
        Me.PDMSearch_swfcbRespectCase.Location = New System.Drawing.Point(3, 33)
        Me.PDMSearch_swfcbRespectCase.Name = "PDMSearch_swfcbRespectCase"
        Me.PDMSearch_swfcbRespectCase.Size = New System.Drawing.Size(268, 17)
        Me.PDMSearch_swfcbRespectCase.TabIndex = 2
        Me.PDMSearch_swfcbRespectCase.Text = "Respecter la casse dans les variables de type texte"
        Me.PDMSearch_swfcbRespectCase.UseVisualStyleBackColor = True
        '
        'PDMSearch_swfcbActivate
        '
        Me.PDMSearch_swfcbActivate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMSearch_swfcbActivate.AutoSize = True
        Me.PDMSearch_swfcbActivate.Location = New System.Drawing.Point(3, 6)
        Me.PDMSearch_swfcbActivate.Name = "PDMSearch_swfcbActivate"
        Me.PDMSearch_swfcbActivate.Size = New System.Drawing.Size(203, 17)
        Me.PDMSearch_swfcbActivate.TabIndex = 0
        Me.PDMSearch_swfcbActivate.Text = "Activer l'outil dans le menu contextuel"
        Me.PDMSearch_swfcbActivate.UseVisualStyleBackColor = True
        '
        'swftxtNameMenuPDMSearch
        '
        Me.swftxtNameMenuPDMSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameMenuPDMSearch.Location = New System.Drawing.Point(277, 5)
        Me.swftxtNameMenuPDMSearch.Name = "swftxtNameMenuPDMSearch"
        Me.swftxtNameMenuPDMSearch.Size = New System.Drawing.Size(408, 20)
        Me.swftxtNameMenuPDMSearch.TabIndex = 67
        '
        'swfpbHelp
        '
        Me.swfpbHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfpbHelp.Image = CType(resources.GetObject("swfpbHelp.Image"), System.Drawing.Image)
        Me.swfpbHelp.Location = New System.Drawing.Point(665, 5)
        Me.swfpbHelp.Name = "swfpbHelp"
        Me.swfpbHelp.Size = New System.Drawing.Size(20, 20)
        Me.swfpbHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbHelp.TabIndex = 88
        Me.swfpbHelp.TabStop = False
        Me.swfpbHelp.Tag = "PDMSearch"
        '
        'PDMSearch_UserPanel4
        '
        Me.PDMSearch_UserPanel4.AlwaysRefresh = True
        Me.PDMSearch_UserPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMSearch_UserPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMSearch_UserPanel4.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMSearch_UserPanel4.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMSearch_UserPanel4.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMSearch_UserPanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMSearch_UserPanel4.BorderWidht = 1
        Me.PDMSearch_UserPanel4.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BackWhite
        Me.PDMSearch_UserPanel4.Controls.Add(Me.ToolStrip1)
        Me.PDMSearch_UserPanel4.Controls.Add(Me.swftvFavorite)
        Me.PDMSearch_UserPanel4.Expand = True
        Me.PDMSearch_UserPanel4.ExpandHight = 295
        Me.PDMSearch_UserPanel4.ForeColor = System.Drawing.Color.Black
        Me.PDMSearch_UserPanel4.Location = New System.Drawing.Point(0, 401)
        Me.PDMSearch_UserPanel4.Name = "PDMSearch_UserPanel4"
        Me.PDMSearch_UserPanel4.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rectangle
        Me.PDMSearch_UserPanel4.ShowHighlight = True
        Me.PDMSearch_UserPanel4.Size = New System.Drawing.Size(708, 295)
        Me.PDMSearch_UserPanel4.StepLine = 10
        Me.PDMSearch_UserPanel4.TabIndex = 6
        Me.PDMSearch_UserPanel4.Text = "Gestion des favoris"
        Me.PDMSearch_UserPanel4.Title = "Gestion des favoris"
        Me.PDMSearch_UserPanel4.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.PDMSearch_UserPanel4.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PDMSearch_swftsbDeleteFavorite})
        Me.ToolStrip1.Location = New System.Drawing.Point(17, 32)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(35, 25)
        Me.ToolStrip1.TabIndex = 29
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'PDMSearch_swftsbDeleteFavorite
        '
        Me.PDMSearch_swftsbDeleteFavorite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMSearch_swftsbDeleteFavorite.Image = CType(resources.GetObject("PDMSearch_swftsbDeleteFavorite.Image"), System.Drawing.Image)
        Me.PDMSearch_swftsbDeleteFavorite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMSearch_swftsbDeleteFavorite.Name = "PDMSearch_swftsbDeleteFavorite"
        Me.PDMSearch_swftsbDeleteFavorite.Size = New System.Drawing.Size(23, 22)
        Me.PDMSearch_swftsbDeleteFavorite.Text = "ToolStripButton1"
        Me.PDMSearch_swftsbDeleteFavorite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PDMSearch_swftsbDeleteFavorite.ToolTipText = "Supprimer la recherche"
        '
        'swftvFavorite
        '
        Me.swftvFavorite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftvFavorite.ContextMenuStrip = Me.swfcmsMenu1
        Me.swftvFavorite.ImageIndex = 1
        Me.swftvFavorite.ImageList = Me.ImageList2
        Me.swftvFavorite.Location = New System.Drawing.Point(17, 60)
        Me.swftvFavorite.Name = "swftvFavorite"
        Me.swftvFavorite.SelectedImageIndex = 1
        Me.swftvFavorite.Size = New System.Drawing.Size(678, 227)
        Me.swftvFavorite.TabIndex = 10
        '
        'PDMSearch_UserPanel3
        '
        Me.PDMSearch_UserPanel3.AlwaysRefresh = True
        Me.PDMSearch_UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMSearch_UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMSearch_UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMSearch_UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMSearch_UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMSearch_UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMSearch_UserPanel3.BorderWidht = 1
        Me.PDMSearch_UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BackWhite
        Me.PDMSearch_UserPanel3.Controls.Add(Me.TableLayoutPanel3)
        Me.PDMSearch_UserPanel3.Controls.Add(Me.PDMSearch_Label6)
        Me.PDMSearch_UserPanel3.Controls.Add(Me.swflvColumnResult)
        Me.PDMSearch_UserPanel3.Expand = False
        Me.PDMSearch_UserPanel3.ExpandHight = 154
        Me.PDMSearch_UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.PDMSearch_UserPanel3.Location = New System.Drawing.Point(0, 363)
        Me.PDMSearch_UserPanel3.Name = "PDMSearch_UserPanel3"
        Me.PDMSearch_UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rectangle
        Me.PDMSearch_UserPanel3.ShowHighlight = True
        Me.PDMSearch_UserPanel3.Size = New System.Drawing.Size(708, 26)
        Me.PDMSearch_UserPanel3.StepLine = 10
        Me.PDMSearch_UserPanel3.TabIndex = 4
        Me.PDMSearch_UserPanel3.Text = "Résultat de recherche"
        Me.PDMSearch_UserPanel3.Title = "Résultat de recherche"
        Me.PDMSearch_UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.PDMSearch_UserPanel3.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbVar, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.PDMSearch_Label4, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swftsIco, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(17, 56)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(364, 31)
        Me.TableLayoutPanel3.TabIndex = 34
        '
        'swfcbVar
        '
        Me.swfcbVar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVar.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.swfcbVar.FormattingEnabled = True
        Me.swfcbVar.Location = New System.Drawing.Point(137, 5)
        Me.swfcbVar.Name = "swfcbVar"
        Me.swfcbVar.Size = New System.Drawing.Size(224, 21)
        Me.swfcbVar.TabIndex = 7
        Me.swfcbVar.Visible = False
        '
        'PDMSearch_Label4
        '
        Me.PDMSearch_Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PDMSearch_Label4.AutoSize = True
        Me.PDMSearch_Label4.Location = New System.Drawing.Point(78, 9)
        Me.PDMSearch_Label4.Name = "PDMSearch_Label4"
        Me.PDMSearch_Label4.Size = New System.Drawing.Size(53, 13)
        Me.PDMSearch_Label4.TabIndex = 30
        Me.PDMSearch_Label4.Text = "Variables:"
        Me.PDMSearch_Label4.Visible = False
        '
        'swftsIco
        '
        Me.swftsIco.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PDMSearch_swftsAddColumn, Me.PDMSearch_swftsDeleteColumn})
        Me.swftsIco.Location = New System.Drawing.Point(8, 3)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(58, 25)
        Me.swftsIco.TabIndex = 28
        Me.swftsIco.Text = "ToolStrip1"
        '
        'PDMSearch_swftsAddColumn
        '
        Me.PDMSearch_swftsAddColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMSearch_swftsAddColumn.Image = CType(resources.GetObject("PDMSearch_swftsAddColumn.Image"), System.Drawing.Image)
        Me.PDMSearch_swftsAddColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMSearch_swftsAddColumn.Name = "PDMSearch_swftsAddColumn"
        Me.PDMSearch_swftsAddColumn.Size = New System.Drawing.Size(23, 22)
        Me.PDMSearch_swftsAddColumn.Text = "ToolStripButton1"
        Me.PDMSearch_swftsAddColumn.ToolTipText = "Ajouter une colonne"
        '
        'PDMSearch_swftsDeleteColumn
        '
        Me.PDMSearch_swftsDeleteColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMSearch_swftsDeleteColumn.Enabled = False
        Me.PDMSearch_swftsDeleteColumn.Image = CType(resources.GetObject("PDMSearch_swftsDeleteColumn.Image"), System.Drawing.Image)
        Me.PDMSearch_swftsDeleteColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMSearch_swftsDeleteColumn.Name = "PDMSearch_swftsDeleteColumn"
        Me.PDMSearch_swftsDeleteColumn.Size = New System.Drawing.Size(23, 22)
        Me.PDMSearch_swftsDeleteColumn.Text = "ToolStripButton1"
        Me.PDMSearch_swftsDeleteColumn.ToolTipText = "Supprimer la/les colonne(s) sélectionnée(s)"
        '
        'PDMSearch_Label6
        '
        Me.PDMSearch_Label6.AutoSize = True
        Me.PDMSearch_Label6.Location = New System.Drawing.Point(14, 33)
        Me.PDMSearch_Label6.Name = "PDMSearch_Label6"
        Me.PDMSearch_Label6.Size = New System.Drawing.Size(414, 13)
        Me.PDMSearch_Label6.TabIndex = 33
        Me.PDMSearch_Label6.Text = "Les colonnes nom et emplacement du fichier seront affichés par défaut dans le résu" & _
            "ltat"
        '
        'swflvColumnResult
        '
        Me.swflvColumnResult.AllowColumnReorder = True
        Me.swflvColumnResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvColumnResult.HideSelection = False
        Me.swflvColumnResult.Location = New System.Drawing.Point(17, 89)
        Me.swflvColumnResult.MultiSelect = False
        Me.swflvColumnResult.Name = "swflvColumnResult"
        Me.swflvColumnResult.Size = New System.Drawing.Size(674, 54)
        Me.swflvColumnResult.SmallImageList = Me.ImageList2
        Me.swflvColumnResult.TabIndex = 9
        Me.swflvColumnResult.UseCompatibleStateImageBehavior = False
        Me.swflvColumnResult.View = System.Windows.Forms.View.Details
        '
        'PDMSearch_UserPanel2
        '
        Me.PDMSearch_UserPanel2.AlwaysRefresh = True
        Me.PDMSearch_UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMSearch_UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMSearch_UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMSearch_UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMSearch_UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMSearch_UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMSearch_UserPanel2.BorderWidht = 1
        Me.PDMSearch_UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BackWhite
        Me.PDMSearch_UserPanel2.Controls.Add(Me.TableLayoutPanel1)
        Me.PDMSearch_UserPanel2.Expand = True
        Me.PDMSearch_UserPanel2.ExpandHight = 200
        Me.PDMSearch_UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.PDMSearch_UserPanel2.Location = New System.Drawing.Point(0, 114)
        Me.PDMSearch_UserPanel2.Name = "PDMSearch_UserPanel2"
        Me.PDMSearch_UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Line
        Me.PDMSearch_UserPanel2.ShowHighlight = True
        Me.PDMSearch_UserPanel2.Size = New System.Drawing.Size(708, 241)
        Me.PDMSearch_UserPanel2.StepLine = 10
        Me.PDMSearch_UserPanel2.TabIndex = 5
        Me.PDMSearch_UserPanel2.Text = "Définition des droits d'accès"
        Me.PDMSearch_UserPanel2.Title = "Définition des droits d'accès"
        Me.PDMSearch_UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.PDMSearch_UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swflvGroupsUsers, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(17, 36)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(685, 199)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PDMSearch_swfcbAddPublicSearch)
        Me.Panel1.Controls.Add(Me.PDMSearch_swfcbWatchPublicFavory)
        Me.Panel1.Controls.Add(Me.PDMSearch_swfcbWatchPDMSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(345, 3)
        Me.Panel1.MaximumSize = New System.Drawing.Size(338, 192)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(337, 192)
        Me.Panel1.TabIndex = 3
        '
        'PDMSearch_swfcbAddPublicSearch
        '
        Me.PDMSearch_swfcbAddPublicSearch.AutoSize = True
        Me.PDMSearch_swfcbAddPublicSearch.Location = New System.Drawing.Point(13, 59)
        Me.PDMSearch_swfcbAddPublicSearch.Name = "PDMSearch_swfcbAddPublicSearch"
        Me.PDMSearch_swfcbAddPublicSearch.Size = New System.Drawing.Size(288, 17)
        Me.PDMSearch_swfcbAddPublicSearch.TabIndex = 6
        Me.PDMSearch_swfcbAddPublicSearch.Text = "Ajouter, modifier ou supprimer des recherches publiques"
        Me.PDMSearch_swfcbAddPublicSearch.UseVisualStyleBackColor = True
        '
        'PDMSearch_swfcbWatchPublicFavory
        '
        Me.PDMSearch_swfcbWatchPublicFavory.AutoSize = True
        Me.PDMSearch_swfcbWatchPublicFavory.Location = New System.Drawing.Point(13, 36)
        Me.PDMSearch_swfcbWatchPublicFavory.Name = "PDMSearch_swfcbWatchPublicFavory"
        Me.PDMSearch_swfcbWatchPublicFavory.Size = New System.Drawing.Size(174, 17)
        Me.PDMSearch_swfcbWatchPublicFavory.TabIndex = 5
        Me.PDMSearch_swfcbWatchPublicFavory.Text = "Voir et utiliser les favoris publics"
        Me.PDMSearch_swfcbWatchPublicFavory.UseVisualStyleBackColor = True
        '
        'PDMSearch_swfcbWatchPDMSearch
        '
        Me.PDMSearch_swfcbWatchPDMSearch.AutoSize = True
        Me.PDMSearch_swfcbWatchPDMSearch.Location = New System.Drawing.Point(13, 13)
        Me.PDMSearch_swfcbWatchPDMSearch.Name = "PDMSearch_swfcbWatchPDMSearch"
        Me.PDMSearch_swfcbWatchPDMSearch.Size = New System.Drawing.Size(206, 17)
        Me.PDMSearch_swfcbWatchPDMSearch.TabIndex = 4
        Me.PDMSearch_swfcbWatchPDMSearch.Text = "Voir l’écran de recherche PDMSearch"
        Me.PDMSearch_swfcbWatchPDMSearch.UseVisualStyleBackColor = True
        '
        'swflvGroupsUsers
        '
        Me.swflvGroupsUsers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvGroupsUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.swflvGroupsUsers.FullRowSelect = True
        Me.swflvGroupsUsers.HideSelection = False
        Me.swflvGroupsUsers.Location = New System.Drawing.Point(3, 3)
        Me.swflvGroupsUsers.MaximumSize = New System.Drawing.Size(500, 193)
        Me.swflvGroupsUsers.MultiSelect = False
        Me.swflvGroupsUsers.Name = "swflvGroupsUsers"
        Me.swflvGroupsUsers.Size = New System.Drawing.Size(336, 193)
        Me.swflvGroupsUsers.SmallImageList = Me.ImageList1
        Me.swflvGroupsUsers.TabIndex = 3
        Me.swflvGroupsUsers.UseCompatibleStateImageBehavior = False
        Me.swflvGroupsUsers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Noms"
        Me.ColumnHeader1.Width = 288
        '
        'cuControlPDMSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.PDMSearch_UserPanel3)
        Me.Controls.Add(Me.swfpbHelp)
        Me.Controls.Add(Me.PDMSearch_UserPanel1)
        Me.Controls.Add(Me.PDMSearch_UserPanel4)
        Me.Controls.Add(Me.PDMSearch_UserPanel2)
        Me.Name = "cuControlPDMSearch"
        Me.Size = New System.Drawing.Size(711, 711)
        Me.Tag = "Auto"
        Me.swfcmsMenu1.ResumeLayout(False)
        Me.PDMSearch_UserPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PDMSearch_UserPanel4.ResumeLayout(False)
        Me.PDMSearch_UserPanel4.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PDMSearch_UserPanel3.ResumeLayout(False)
        Me.PDMSearch_UserPanel3.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.PDMSearch_UserPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PDMSearch_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMSearch_UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMSearch_UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMSearch_UserPanel4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMSearch_swfcbRespectCase As CheckBox
    Friend WithEvents PDMSearch_swfcbDiplayValues As CheckBox
    Friend WithEvents swflvGroupsUsers As ListView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PDMSearch_swfcbAddPublicSearch As CheckBox
    Friend WithEvents PDMSearch_swfcbWatchPublicFavory As CheckBox
    Friend WithEvents PDMSearch_swfcbWatchPDMSearch As CheckBox
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents swflvColumnResult As ListView
    Friend WithEvents swftsIco As ToolStrip
    Friend WithEvents PDMSearch_swftsAddColumn As ToolStripButton
    Friend WithEvents PDMSearch_swftsDeleteColumn As ToolStripButton
    Friend WithEvents PDMSearch_Label4 As Label
    Friend WithEvents swfcbVar As ComboBox
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents swftvFavorite As TreeView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents PDMSearch_swftsbDeleteFavorite As ToolStripButton
    Friend WithEvents swfcmsMenu1 As ContextMenuStrip
    Friend WithEvents swftsmDeleteFavorite As ToolStripMenuItem
    Friend WithEvents PDMSearch_Label6 As Label
    Friend WithEvents PDMSearch_swfcbActivate As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swftxtNameMenuPDMSearch As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents swfpbHelp As PictureBox
End Class
