<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cuControlPDMCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cuControlPDMCheck))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PDMCheck_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpbHelp = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbHistory = New System.Windows.Forms.TextBox()
        Me.swftxtNameMenuPDMCheck = New System.Windows.Forms.TextBox()
        Me.PDMCheck_swflHistory = New System.Windows.Forms.Label()
        Me.PDMCheck_swfcbActivate = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbVar = New System.Windows.Forms.ComboBox()
        Me.PDMCheck_Label4 = New System.Windows.Forms.Label()
        Me.PDMCheck_Label6 = New System.Windows.Forms.Label()
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.PDMCheck_swftsAddColumn = New System.Windows.Forms.ToolStripButton()
        Me.PDMCheck_swftsDeleteColumn = New System.Windows.Forms.ToolStripButton()
        Me.swflvColumnResult = New System.Windows.Forms.ListView()
        Me.PDMCheck_UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel5 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upLastVersion = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMCheck_Label3 = New System.Windows.Forms.Label()
        Me.swftbExtensionsBomLatest = New System.Windows.Forms.TextBox()
        Me.PDMCheck_swfcbFirstNiv_BomLatest = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_swfcbBomLatest = New System.Windows.Forms.CheckBox()
        Me.UserPanel4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.PDMCheck_swfcbEmptyFolders = New System.Windows.Forms.CheckBox()
        Me.UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UcDrw3D2 = New myPDMStandard2013.ucDrw3D()
        Me.PDMCheck_swfcbAsm3D = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_UserPanel3bis = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UcBadStatus1 = New myPDMStandard2013.ucBadStatus()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbExtensionsBomBadStatus = New System.Windows.Forms.TextBox()
        Me.PDMCheck_Label1 = New System.Windows.Forms.Label()
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_swfcbBomBadStatus = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_UserPanel1bis = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.PDMCheck_swfcbBomDelete = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_UserPanel6 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UcDrw3D1 = New myPDMStandard2013.ucDrw3D()
        Me.PDMCheck_swfcbDrw3D = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_UserPanel7 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.PDMCheck_swfcbVerifiyChar = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_swftbBadChars = New System.Windows.Forms.TextBox()
        Me.PDMCheck_UserPanel2bis = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UcVerifyName1 = New myPDMStandard2013.ucVerifyName()
        Me.PDMCheck_swfcbVerifyName = New System.Windows.Forms.CheckBox()
        Me.PDMCheck_UserPanel1.SuspendLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PDMCheck_UserPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.swftsIco.SuspendLayout()
        Me.PDMCheck_UserPanel3.SuspendLayout()
        Me.UserPanel5.SuspendLayout()
        Me.upLastVersion.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.UserPanel4.SuspendLayout()
        Me.UserPanel3.SuspendLayout()
        Me.PDMCheck_UserPanel3bis.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.PDMCheck_UserPanel1bis.SuspendLayout()
        Me.PDMCheck_UserPanel6.SuspendLayout()
        Me.PDMCheck_UserPanel7.SuspendLayout()
        Me.PDMCheck_UserPanel2bis.SuspendLayout()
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
        Me.ImageList1.Images.SetKeyName(0, "Groups.png")
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn1.FillWeight = 5.076141!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Emplacement"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 280
        '
        'PDMCheck_UserPanel1
        '
        Me.PDMCheck_UserPanel1.AlwaysRefresh = True
        Me.PDMCheck_UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMCheck_UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMCheck_UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMCheck_UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMCheck_UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_UserPanel1.BorderWidht = 1
        Me.PDMCheck_UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.PDMCheck_UserPanel1.Controls.Add(Me.swfpbHelp)
        Me.PDMCheck_UserPanel1.Controls.Add(Me.TableLayoutPanel2)
        Me.PDMCheck_UserPanel1.Expand = True
        Me.PDMCheck_UserPanel1.ExpandHight = 200
        Me.PDMCheck_UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.PDMCheck_UserPanel1.Location = New System.Drawing.Point(3, 3)
        Me.PDMCheck_UserPanel1.Name = "PDMCheck_UserPanel1"
        Me.PDMCheck_UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Bottom
        Me.PDMCheck_UserPanel1.ShowHighlight = True
        Me.PDMCheck_UserPanel1.Size = New System.Drawing.Size(514, 95)
        Me.PDMCheck_UserPanel1.StepLine = 10
        Me.PDMCheck_UserPanel1.TabIndex = 3
        Me.PDMCheck_UserPanel1.Text = "Options"
        Me.PDMCheck_UserPanel1.Title = "Options"
        Me.PDMCheck_UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.PDMCheck_UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfpbHelp
        '
        Me.swfpbHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfpbHelp.Image = CType(resources.GetObject("swfpbHelp.Image"), System.Drawing.Image)
        Me.swfpbHelp.Location = New System.Drawing.Point(488, 3)
        Me.swfpbHelp.Name = "swfpbHelp"
        Me.swfpbHelp.Size = New System.Drawing.Size(20, 20)
        Me.swfpbHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbHelp.TabIndex = 88
        Me.swfpbHelp.TabStop = False
        Me.swfpbHelp.Tag = "PDMCheck"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swftbHistory, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtNameMenuPDMCheck, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PDMCheck_swflHistory, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PDMCheck_swfcbActivate, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(17, 30)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(479, 62)
        Me.TableLayoutPanel2.TabIndex = 69
        '
        'swftbHistory
        '
        Me.swftbHistory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swftbHistory.Location = New System.Drawing.Point(253, 36)
        Me.swftbHistory.Name = "swftbHistory"
        Me.swftbHistory.Size = New System.Drawing.Size(37, 20)
        Me.swftbHistory.TabIndex = 1
        '
        'swftxtNameMenuPDMCheck
        '
        Me.swftxtNameMenuPDMCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameMenuPDMCheck.Location = New System.Drawing.Point(253, 5)
        Me.swftxtNameMenuPDMCheck.Name = "swftxtNameMenuPDMCheck"
        Me.swftxtNameMenuPDMCheck.Size = New System.Drawing.Size(223, 20)
        Me.swftxtNameMenuPDMCheck.TabIndex = 68
        '
        'PDMCheck_swflHistory
        '
        Me.PDMCheck_swflHistory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMCheck_swflHistory.AutoSize = True
        Me.PDMCheck_swflHistory.Location = New System.Drawing.Point(3, 40)
        Me.PDMCheck_swflHistory.Name = "PDMCheck_swflHistory"
        Me.PDMCheck_swflHistory.Size = New System.Drawing.Size(244, 13)
        Me.PDMCheck_swflHistory.TabIndex = 1
        Me.PDMCheck_swflHistory.Text = "Nombre de chemins de recherche à sauvegarder :"
        '
        'PDMCheck_swfcbActivate
        '
        Me.PDMCheck_swfcbActivate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMCheck_swfcbActivate.AutoSize = True
        Me.PDMCheck_swfcbActivate.Location = New System.Drawing.Point(3, 7)
        Me.PDMCheck_swfcbActivate.Name = "PDMCheck_swfcbActivate"
        Me.PDMCheck_swfcbActivate.Size = New System.Drawing.Size(203, 17)
        Me.PDMCheck_swfcbActivate.TabIndex = 0
        Me.PDMCheck_swfcbActivate.Text = "Activer l'outil dans le menu contextuel"
        Me.PDMCheck_swfcbActivate.UseVisualStyleBackColor = True
        '
        'PDMCheck_UserPanel2
        '
        Me.PDMCheck_UserPanel2.AlwaysRefresh = True
        Me.PDMCheck_UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMCheck_UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMCheck_UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMCheck_UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMCheck_UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_UserPanel2.BorderWidht = 1
        Me.PDMCheck_UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.PDMCheck_UserPanel2.Controls.Add(Me.TableLayoutPanel3)
        Me.PDMCheck_UserPanel2.Controls.Add(Me.PDMCheck_Label6)
        Me.PDMCheck_UserPanel2.Controls.Add(Me.swftsIco)
        Me.PDMCheck_UserPanel2.Controls.Add(Me.swflvColumnResult)
        Me.PDMCheck_UserPanel2.Expand = True
        Me.PDMCheck_UserPanel2.ExpandHight = 200
        Me.PDMCheck_UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.PDMCheck_UserPanel2.Location = New System.Drawing.Point(3, 101)
        Me.PDMCheck_UserPanel2.Name = "PDMCheck_UserPanel2"
        Me.PDMCheck_UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Bottom
        Me.PDMCheck_UserPanel2.ShowHighlight = True
        Me.PDMCheck_UserPanel2.Size = New System.Drawing.Size(514, 130)
        Me.PDMCheck_UserPanel2.StepLine = 10
        Me.PDMCheck_UserPanel2.TabIndex = 4
        Me.PDMCheck_UserPanel2.Text = "Résultat d'analyse"
        Me.PDMCheck_UserPanel2.Title = "Résultat d'analyse"
        Me.PDMCheck_UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.PDMCheck_UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbVar, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.PDMCheck_Label4, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(78, 50)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(274, 28)
        Me.TableLayoutPanel3.TabIndex = 34
        '
        'swfcbVar
        '
        Me.swfcbVar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVar.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.swfcbVar.FormattingEnabled = True
        Me.swfcbVar.Location = New System.Drawing.Point(62, 3)
        Me.swfcbVar.Name = "swfcbVar"
        Me.swfcbVar.Size = New System.Drawing.Size(209, 21)
        Me.swfcbVar.TabIndex = 7
        Me.swfcbVar.Visible = False
        '
        'PDMCheck_Label4
        '
        Me.PDMCheck_Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PDMCheck_Label4.AutoSize = True
        Me.PDMCheck_Label4.Location = New System.Drawing.Point(3, 7)
        Me.PDMCheck_Label4.Name = "PDMCheck_Label4"
        Me.PDMCheck_Label4.Size = New System.Drawing.Size(53, 13)
        Me.PDMCheck_Label4.TabIndex = 30
        Me.PDMCheck_Label4.Text = "Variables:"
        Me.PDMCheck_Label4.Visible = False
        '
        'PDMCheck_Label6
        '
        Me.PDMCheck_Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_Label6.Location = New System.Drawing.Point(6, 29)
        Me.PDMCheck_Label6.Name = "PDMCheck_Label6"
        Me.PDMCheck_Label6.Size = New System.Drawing.Size(516, 16)
        Me.PDMCheck_Label6.TabIndex = 33
        Me.PDMCheck_Label6.Text = "Les colonnes nom et emplacement du fichier seront affichés par défaut dans le rés" &
    "ultat"
        Me.PDMCheck_Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swftsIco
        '
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PDMCheck_swftsAddColumn, Me.PDMCheck_swftsDeleteColumn})
        Me.swftsIco.Location = New System.Drawing.Point(17, 52)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(58, 25)
        Me.swftsIco.TabIndex = 28
        Me.swftsIco.Text = "ToolStrip1"
        '
        'PDMCheck_swftsAddColumn
        '
        Me.PDMCheck_swftsAddColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMCheck_swftsAddColumn.Image = CType(resources.GetObject("PDMCheck_swftsAddColumn.Image"), System.Drawing.Image)
        Me.PDMCheck_swftsAddColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMCheck_swftsAddColumn.Name = "PDMCheck_swftsAddColumn"
        Me.PDMCheck_swftsAddColumn.Size = New System.Drawing.Size(23, 22)
        Me.PDMCheck_swftsAddColumn.Text = "ToolStripButton1"
        Me.PDMCheck_swftsAddColumn.ToolTipText = "Ajouter une colonne"
        '
        'PDMCheck_swftsDeleteColumn
        '
        Me.PDMCheck_swftsDeleteColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMCheck_swftsDeleteColumn.Enabled = False
        Me.PDMCheck_swftsDeleteColumn.Image = CType(resources.GetObject("PDMCheck_swftsDeleteColumn.Image"), System.Drawing.Image)
        Me.PDMCheck_swftsDeleteColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMCheck_swftsDeleteColumn.Name = "PDMCheck_swftsDeleteColumn"
        Me.PDMCheck_swftsDeleteColumn.Size = New System.Drawing.Size(23, 22)
        Me.PDMCheck_swftsDeleteColumn.Text = "ToolStripButton1"
        Me.PDMCheck_swftsDeleteColumn.ToolTipText = "Supprimer la/les colonne(s) sélectionnée(s)"
        '
        'swflvColumnResult
        '
        Me.swflvColumnResult.AllowColumnReorder = True
        Me.swflvColumnResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvColumnResult.HideSelection = False
        Me.swflvColumnResult.Location = New System.Drawing.Point(14, 80)
        Me.swflvColumnResult.MultiSelect = False
        Me.swflvColumnResult.Name = "swflvColumnResult"
        Me.swflvColumnResult.Size = New System.Drawing.Size(483, 45)
        Me.swflvColumnResult.SmallImageList = Me.ImageList2
        Me.swflvColumnResult.TabIndex = 9
        Me.swflvColumnResult.UseCompatibleStateImageBehavior = False
        Me.swflvColumnResult.View = System.Windows.Forms.View.Details
        '
        'PDMCheck_UserPanel3
        '
        Me.PDMCheck_UserPanel3.AlwaysRefresh = True
        Me.PDMCheck_UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMCheck_UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMCheck_UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMCheck_UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMCheck_UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_UserPanel3.BorderWidht = 1
        Me.PDMCheck_UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.PDMCheck_UserPanel3.Controls.Add(Me.UserPanel5)
        Me.PDMCheck_UserPanel3.Controls.Add(Me.UserPanel4)
        Me.PDMCheck_UserPanel3.Controls.Add(Me.UserPanel3)
        Me.PDMCheck_UserPanel3.Controls.Add(Me.PDMCheck_UserPanel3bis)
        Me.PDMCheck_UserPanel3.Controls.Add(Me.PDMCheck_UserPanel1bis)
        Me.PDMCheck_UserPanel3.Controls.Add(Me.PDMCheck_UserPanel6)
        Me.PDMCheck_UserPanel3.Controls.Add(Me.PDMCheck_UserPanel7)
        Me.PDMCheck_UserPanel3.Controls.Add(Me.PDMCheck_UserPanel2bis)
        Me.PDMCheck_UserPanel3.Expand = True
        Me.PDMCheck_UserPanel3.ExpandHight = 986
        Me.PDMCheck_UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.PDMCheck_UserPanel3.Location = New System.Drawing.Point(3, 237)
        Me.PDMCheck_UserPanel3.Name = "PDMCheck_UserPanel3"
        Me.PDMCheck_UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Bottom_Middle_and_Top
        Me.PDMCheck_UserPanel3.ShowHighlight = True
        Me.PDMCheck_UserPanel3.Size = New System.Drawing.Size(514, 1080)
        Me.PDMCheck_UserPanel3.StepLine = 10
        Me.PDMCheck_UserPanel3.TabIndex = 6
        Me.PDMCheck_UserPanel3.Text = "Gestion des critères"
        Me.PDMCheck_UserPanel3.Title = "Gestion des critères"
        Me.PDMCheck_UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.PDMCheck_UserPanel3.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'UserPanel5
        '
        Me.UserPanel5.AlwaysRefresh = True
        Me.UserPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel5.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel5.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel5.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel5.BorderWidht = 1
        Me.UserPanel5.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel5.Controls.Add(Me.upLastVersion)
        Me.UserPanel5.Controls.Add(Me.PDMCheck_swfcbBomLatest)
        Me.UserPanel5.Expand = True
        Me.UserPanel5.ExpandHight = 200
        Me.UserPanel5.Location = New System.Drawing.Point(6, 752)
        Me.UserPanel5.Name = "UserPanel5"
        Me.UserPanel5.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.UserPanel5.ShowHighlight = False
        Me.UserPanel5.Size = New System.Drawing.Size(500, 100)
        Me.UserPanel5.StepLine = 15
        Me.UserPanel5.TabIndex = 52
        Me.UserPanel5.Title = ""
        Me.UserPanel5.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel5.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'upLastVersion
        '
        Me.upLastVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upLastVersion.Controls.Add(Me.TableLayoutPanel5)
        Me.upLastVersion.Controls.Add(Me.PDMCheck_swfcbFirstNiv_BomLatest)
        Me.upLastVersion.Location = New System.Drawing.Point(22, 23)
        Me.upLastVersion.Name = "upLastVersion"
        Me.upLastVersion.Size = New System.Drawing.Size(477, 72)
        Me.upLastVersion.TabIndex = 50
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.PDMCheck_Label3, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.swftbExtensionsBomLatest, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(14, 31)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(453, 28)
        Me.TableLayoutPanel5.TabIndex = 49
        '
        'PDMCheck_Label3
        '
        Me.PDMCheck_Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PDMCheck_Label3.AutoSize = True
        Me.PDMCheck_Label3.Location = New System.Drawing.Point(3, 7)
        Me.PDMCheck_Label3.Name = "PDMCheck_Label3"
        Me.PDMCheck_Label3.Size = New System.Drawing.Size(226, 13)
        Me.PDMCheck_Label3.TabIndex = 47
        Me.PDMCheck_Label3.Text = "Liste des extensions à analyser ( Séparateur ; )"
        '
        'swftbExtensionsBomLatest
        '
        Me.swftbExtensionsBomLatest.AcceptsReturn = True
        Me.swftbExtensionsBomLatest.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbExtensionsBomLatest.Location = New System.Drawing.Point(235, 4)
        Me.swftbExtensionsBomLatest.Name = "swftbExtensionsBomLatest"
        Me.swftbExtensionsBomLatest.Size = New System.Drawing.Size(215, 20)
        Me.swftbExtensionsBomLatest.TabIndex = 46
        '
        'PDMCheck_swfcbFirstNiv_BomLatest
        '
        Me.PDMCheck_swfcbFirstNiv_BomLatest.AutoSize = True
        Me.PDMCheck_swfcbFirstNiv_BomLatest.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbFirstNiv_BomLatest.Location = New System.Drawing.Point(17, 8)
        Me.PDMCheck_swfcbFirstNiv_BomLatest.Name = "PDMCheck_swfcbFirstNiv_BomLatest"
        Me.PDMCheck_swfcbFirstNiv_BomLatest.Size = New System.Drawing.Size(208, 17)
        Me.PDMCheck_swfcbFirstNiv_BomLatest.TabIndex = 43
        Me.PDMCheck_swfcbFirstNiv_BomLatest.Text = "Analyse du premier niveau uniquement"
        Me.PDMCheck_swfcbFirstNiv_BomLatest.UseVisualStyleBackColor = False
        '
        'PDMCheck_swfcbBomLatest
        '
        Me.PDMCheck_swfcbBomLatest.AutoSize = True
        Me.PDMCheck_swfcbBomLatest.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbBomLatest.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.PDMCheck_swfcbBomLatest.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_swfcbBomLatest.Location = New System.Drawing.Point(26, 3)
        Me.PDMCheck_swfcbBomLatest.Name = "PDMCheck_swfcbBomLatest"
        Me.PDMCheck_swfcbBomLatest.Size = New System.Drawing.Size(353, 22)
        Me.PDMCheck_swfcbBomLatest.TabIndex = 7
        Me.PDMCheck_swfcbBomLatest.Text = "Contrôle d’une nomenclature à la dernière version"
        Me.PDMCheck_swfcbBomLatest.UseVisualStyleBackColor = False
        '
        'UserPanel4
        '
        Me.UserPanel4.AlwaysRefresh = True
        Me.UserPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel4.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel4.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel4.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel4.BorderWidht = 1
        Me.UserPanel4.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel4.Controls.Add(Me.PDMCheck_swfcbEmptyFolders)
        Me.UserPanel4.Expand = True
        Me.UserPanel4.ExpandHight = 200
        Me.UserPanel4.Location = New System.Drawing.Point(6, 859)
        Me.UserPanel4.Name = "UserPanel4"
        Me.UserPanel4.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.UserPanel4.ShowHighlight = False
        Me.UserPanel4.Size = New System.Drawing.Size(502, 26)
        Me.UserPanel4.StepLine = 15
        Me.UserPanel4.TabIndex = 51
        Me.UserPanel4.Title = ""
        Me.UserPanel4.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel4.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'PDMCheck_swfcbEmptyFolders
        '
        Me.PDMCheck_swfcbEmptyFolders.AutoSize = True
        Me.PDMCheck_swfcbEmptyFolders.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbEmptyFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.PDMCheck_swfcbEmptyFolders.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_swfcbEmptyFolders.Location = New System.Drawing.Point(26, 3)
        Me.PDMCheck_swfcbEmptyFolders.Name = "PDMCheck_swfcbEmptyFolders"
        Me.PDMCheck_swfcbEmptyFolders.Size = New System.Drawing.Size(211, 22)
        Me.PDMCheck_swfcbEmptyFolders.TabIndex = 45
        Me.PDMCheck_swfcbEmptyFolders.Text = "Contrôle des dossiers vides"
        Me.PDMCheck_swfcbEmptyFolders.UseVisualStyleBackColor = False
        '
        'UserPanel3
        '
        Me.UserPanel3.AlwaysRefresh = True
        Me.UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel3.BorderWidht = 1
        Me.UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel3.Controls.Add(Me.UcDrw3D2)
        Me.UserPanel3.Controls.Add(Me.PDMCheck_swfcbAsm3D)
        Me.UserPanel3.Expand = True
        Me.UserPanel3.ExpandHight = 200
        Me.UserPanel3.Location = New System.Drawing.Point(6, 892)
        Me.UserPanel3.Name = "UserPanel3"
        Me.UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.UserPanel3.ShowHighlight = False
        Me.UserPanel3.Size = New System.Drawing.Size(507, 183)
        Me.UserPanel3.StepLine = 15
        Me.UserPanel3.TabIndex = 50
        Me.UserPanel3.Title = ""
        Me.UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel3.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'UcDrw3D2
        '
        Me.UcDrw3D2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcDrw3D2.Location = New System.Drawing.Point(33, 31)
        Me.UcDrw3D2.Name = "UcDrw3D2"
        Me.UcDrw3D2.Size = New System.Drawing.Size(461, 130)
        Me.UcDrw3D2.TabIndex = 47
        '
        'PDMCheck_swfcbAsm3D
        '
        Me.PDMCheck_swfcbAsm3D.AutoSize = True
        Me.PDMCheck_swfcbAsm3D.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbAsm3D.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.PDMCheck_swfcbAsm3D.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_swfcbAsm3D.Location = New System.Drawing.Point(26, 3)
        Me.PDMCheck_swfcbAsm3D.Name = "PDMCheck_swfcbAsm3D"
        Me.PDMCheck_swfcbAsm3D.Size = New System.Drawing.Size(354, 22)
        Me.PDMCheck_swfcbAsm3D.TabIndex = 46
        Me.PDMCheck_swfcbAsm3D.Text = "Un document 3D valide n’est pas associé à un 3D"
        Me.PDMCheck_swfcbAsm3D.UseVisualStyleBackColor = False
        '
        'PDMCheck_UserPanel3bis
        '
        Me.PDMCheck_UserPanel3bis.AlwaysRefresh = True
        Me.PDMCheck_UserPanel3bis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_UserPanel3bis.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMCheck_UserPanel3bis.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMCheck_UserPanel3bis.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMCheck_UserPanel3bis.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMCheck_UserPanel3bis.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_UserPanel3bis.BorderWidht = 1
        Me.PDMCheck_UserPanel3bis.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.PDMCheck_UserPanel3bis.Controls.Add(Me.UcBadStatus1)
        Me.PDMCheck_UserPanel3bis.Controls.Add(Me.TableLayoutPanel4)
        Me.PDMCheck_UserPanel3bis.Controls.Add(Me.PDMCheck_swfcbFirstNiv_BomBadStatus)
        Me.PDMCheck_UserPanel3bis.Controls.Add(Me.PDMCheck_swfcbBomBadStatus)
        Me.PDMCheck_UserPanel3bis.Expand = True
        Me.PDMCheck_UserPanel3bis.ExpandHight = 200
        Me.PDMCheck_UserPanel3bis.ForeColor = System.Drawing.Color.Black
        Me.PDMCheck_UserPanel3bis.Location = New System.Drawing.Point(6, 32)
        Me.PDMCheck_UserPanel3bis.Name = "PDMCheck_UserPanel3bis"
        Me.PDMCheck_UserPanel3bis.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.PDMCheck_UserPanel3bis.ShowHighlight = True
        Me.PDMCheck_UserPanel3bis.Size = New System.Drawing.Size(500, 290)
        Me.PDMCheck_UserPanel3bis.StepLine = 15
        Me.PDMCheck_UserPanel3bis.TabIndex = 49
        Me.PDMCheck_UserPanel3bis.Title = ""
        Me.PDMCheck_UserPanel3bis.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.PDMCheck_UserPanel3bis.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'UcBadStatus1
        '
        Me.UcBadStatus1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcBadStatus1.Location = New System.Drawing.Point(36, 91)
        Me.UcBadStatus1.Name = "UcBadStatus1"
        Me.UcBadStatus1.Size = New System.Drawing.Size(458, 187)
        Me.UcBadStatus1.TabIndex = 49
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.swftbExtensionsBomBadStatus, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.PDMCheck_Label1, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(36, 55)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(447, 25)
        Me.TableLayoutPanel4.TabIndex = 48
        '
        'swftbExtensionsBomBadStatus
        '
        Me.swftbExtensionsBomBadStatus.AcceptsReturn = True
        Me.swftbExtensionsBomBadStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbExtensionsBomBadStatus.Location = New System.Drawing.Point(235, 3)
        Me.swftbExtensionsBomBadStatus.Name = "swftbExtensionsBomBadStatus"
        Me.swftbExtensionsBomBadStatus.Size = New System.Drawing.Size(209, 20)
        Me.swftbExtensionsBomBadStatus.TabIndex = 45
        '
        'PDMCheck_Label1
        '
        Me.PDMCheck_Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PDMCheck_Label1.AutoSize = True
        Me.PDMCheck_Label1.Location = New System.Drawing.Point(3, 6)
        Me.PDMCheck_Label1.Name = "PDMCheck_Label1"
        Me.PDMCheck_Label1.Size = New System.Drawing.Size(226, 13)
        Me.PDMCheck_Label1.TabIndex = 46
        Me.PDMCheck_Label1.Text = "Liste des extensions à analyser ( Séparateur ; )"
        '
        'PDMCheck_swfcbFirstNiv_BomBadStatus
        '
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus.AutoSize = True
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus.Location = New System.Drawing.Point(39, 33)
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus.Name = "PDMCheck_swfcbFirstNiv_BomBadStatus"
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus.Size = New System.Drawing.Size(208, 17)
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus.TabIndex = 44
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus.Text = "Analyse du premier niveau uniquement"
        Me.PDMCheck_swfcbFirstNiv_BomBadStatus.UseVisualStyleBackColor = False
        '
        'PDMCheck_swfcbBomBadStatus
        '
        Me.PDMCheck_swfcbBomBadStatus.AutoSize = True
        Me.PDMCheck_swfcbBomBadStatus.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbBomBadStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.PDMCheck_swfcbBomBadStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_swfcbBomBadStatus.Location = New System.Drawing.Point(26, 3)
        Me.PDMCheck_swfcbBomBadStatus.Name = "PDMCheck_swfcbBomBadStatus"
        Me.PDMCheck_swfcbBomBadStatus.Size = New System.Drawing.Size(361, 22)
        Me.PDMCheck_swfcbBomBadStatus.TabIndex = 2
        Me.PDMCheck_swfcbBomBadStatus.Text = "La nomenclature contient des incohérences d’états"
        Me.PDMCheck_swfcbBomBadStatus.UseVisualStyleBackColor = False
        '
        'PDMCheck_UserPanel1bis
        '
        Me.PDMCheck_UserPanel1bis.AlwaysRefresh = True
        Me.PDMCheck_UserPanel1bis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_UserPanel1bis.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMCheck_UserPanel1bis.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMCheck_UserPanel1bis.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMCheck_UserPanel1bis.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMCheck_UserPanel1bis.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_UserPanel1bis.BorderWidht = 1
        Me.PDMCheck_UserPanel1bis.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.PDMCheck_UserPanel1bis.Controls.Add(Me.PDMCheck_swfcbBomDelete)
        Me.PDMCheck_UserPanel1bis.Expand = True
        Me.PDMCheck_UserPanel1bis.ExpandHight = 200
        Me.PDMCheck_UserPanel1bis.Location = New System.Drawing.Point(6, 328)
        Me.PDMCheck_UserPanel1bis.Name = "PDMCheck_UserPanel1bis"
        Me.PDMCheck_UserPanel1bis.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.PDMCheck_UserPanel1bis.ShowHighlight = False
        Me.PDMCheck_UserPanel1bis.Size = New System.Drawing.Size(500, 26)
        Me.PDMCheck_UserPanel1bis.StepLine = 15
        Me.PDMCheck_UserPanel1bis.TabIndex = 50
        Me.PDMCheck_UserPanel1bis.Title = ""
        Me.PDMCheck_UserPanel1bis.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.PDMCheck_UserPanel1bis.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'PDMCheck_swfcbBomDelete
        '
        Me.PDMCheck_swfcbBomDelete.AutoSize = True
        Me.PDMCheck_swfcbBomDelete.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbBomDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.PDMCheck_swfcbBomDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_swfcbBomDelete.Location = New System.Drawing.Point(26, 3)
        Me.PDMCheck_swfcbBomDelete.Name = "PDMCheck_swfcbBomDelete"
        Me.PDMCheck_swfcbBomDelete.Size = New System.Drawing.Size(549, 22)
        Me.PDMCheck_swfcbBomDelete.TabIndex = 3
        Me.PDMCheck_swfcbBomDelete.Text = "La nomenclature contient des documents détruits (mis dans la poubelle ePDM) "
        Me.PDMCheck_swfcbBomDelete.UseVisualStyleBackColor = False
        '
        'PDMCheck_UserPanel6
        '
        Me.PDMCheck_UserPanel6.AlwaysRefresh = True
        Me.PDMCheck_UserPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_UserPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMCheck_UserPanel6.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMCheck_UserPanel6.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMCheck_UserPanel6.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMCheck_UserPanel6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_UserPanel6.BorderWidht = 1
        Me.PDMCheck_UserPanel6.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.PDMCheck_UserPanel6.Controls.Add(Me.UcDrw3D1)
        Me.PDMCheck_UserPanel6.Controls.Add(Me.PDMCheck_swfcbDrw3D)
        Me.PDMCheck_UserPanel6.Expand = True
        Me.PDMCheck_UserPanel6.ExpandHight = 200
        Me.PDMCheck_UserPanel6.Location = New System.Drawing.Point(6, 586)
        Me.PDMCheck_UserPanel6.Name = "PDMCheck_UserPanel6"
        Me.PDMCheck_UserPanel6.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.PDMCheck_UserPanel6.ShowHighlight = False
        Me.PDMCheck_UserPanel6.Size = New System.Drawing.Size(500, 157)
        Me.PDMCheck_UserPanel6.StepLine = 15
        Me.PDMCheck_UserPanel6.TabIndex = 53
        Me.PDMCheck_UserPanel6.Title = ""
        Me.PDMCheck_UserPanel6.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.PDMCheck_UserPanel6.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'UcDrw3D1
        '
        Me.UcDrw3D1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcDrw3D1.Location = New System.Drawing.Point(36, 31)
        Me.UcDrw3D1.Name = "UcDrw3D1"
        Me.UcDrw3D1.Size = New System.Drawing.Size(458, 123)
        Me.UcDrw3D1.TabIndex = 7
        '
        'PDMCheck_swfcbDrw3D
        '
        Me.PDMCheck_swfcbDrw3D.AutoSize = True
        Me.PDMCheck_swfcbDrw3D.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbDrw3D.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.PDMCheck_swfcbDrw3D.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_swfcbDrw3D.Location = New System.Drawing.Point(26, 3)
        Me.PDMCheck_swfcbDrw3D.Name = "PDMCheck_swfcbDrw3D"
        Me.PDMCheck_swfcbDrw3D.Size = New System.Drawing.Size(430, 22)
        Me.PDMCheck_swfcbDrw3D.TabIndex = 6
        Me.PDMCheck_swfcbDrw3D.Text = "Un document 3D valide n’est pas associé à une mise en plan "
        Me.PDMCheck_swfcbDrw3D.UseVisualStyleBackColor = False
        '
        'PDMCheck_UserPanel7
        '
        Me.PDMCheck_UserPanel7.AlwaysRefresh = True
        Me.PDMCheck_UserPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_UserPanel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMCheck_UserPanel7.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMCheck_UserPanel7.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMCheck_UserPanel7.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMCheck_UserPanel7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_UserPanel7.BorderWidht = 1
        Me.PDMCheck_UserPanel7.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.PDMCheck_UserPanel7.Controls.Add(Me.PDMCheck_swfcbVerifiyChar)
        Me.PDMCheck_UserPanel7.Controls.Add(Me.PDMCheck_swftbBadChars)
        Me.PDMCheck_UserPanel7.Expand = True
        Me.PDMCheck_UserPanel7.ExpandHight = 200
        Me.PDMCheck_UserPanel7.Location = New System.Drawing.Point(6, 521)
        Me.PDMCheck_UserPanel7.Name = "PDMCheck_UserPanel7"
        Me.PDMCheck_UserPanel7.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.PDMCheck_UserPanel7.ShowHighlight = False
        Me.PDMCheck_UserPanel7.Size = New System.Drawing.Size(500, 58)
        Me.PDMCheck_UserPanel7.StepLine = 15
        Me.PDMCheck_UserPanel7.TabIndex = 51
        Me.PDMCheck_UserPanel7.Title = ""
        Me.PDMCheck_UserPanel7.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.PDMCheck_UserPanel7.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'PDMCheck_swfcbVerifiyChar
        '
        Me.PDMCheck_swfcbVerifiyChar.AutoSize = True
        Me.PDMCheck_swfcbVerifiyChar.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbVerifiyChar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.PDMCheck_swfcbVerifiyChar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_swfcbVerifiyChar.Location = New System.Drawing.Point(26, 3)
        Me.PDMCheck_swfcbVerifiyChar.Name = "PDMCheck_swfcbVerifiyChar"
        Me.PDMCheck_swfcbVerifiyChar.Size = New System.Drawing.Size(587, 22)
        Me.PDMCheck_swfcbVerifiyChar.TabIndex = 5
        Me.PDMCheck_swfcbVerifiyChar.Text = "Contrôle du nom de fichier avec des caractères interdits ( séparer les caratères " &
    "par ; )"
        Me.PDMCheck_swfcbVerifiyChar.UseVisualStyleBackColor = False
        '
        'PDMCheck_swftbBadChars
        '
        Me.PDMCheck_swftbBadChars.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_swftbBadChars.Enabled = False
        Me.PDMCheck_swftbBadChars.Location = New System.Drawing.Point(43, 29)
        Me.PDMCheck_swftbBadChars.Name = "PDMCheck_swftbBadChars"
        Me.PDMCheck_swftbBadChars.Size = New System.Drawing.Size(440, 20)
        Me.PDMCheck_swftbBadChars.TabIndex = 28
        '
        'PDMCheck_UserPanel2bis
        '
        Me.PDMCheck_UserPanel2bis.AlwaysRefresh = True
        Me.PDMCheck_UserPanel2bis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMCheck_UserPanel2bis.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMCheck_UserPanel2bis.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMCheck_UserPanel2bis.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMCheck_UserPanel2bis.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMCheck_UserPanel2bis.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_UserPanel2bis.BorderWidht = 1
        Me.PDMCheck_UserPanel2bis.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.PDMCheck_UserPanel2bis.Controls.Add(Me.UcVerifyName1)
        Me.PDMCheck_UserPanel2bis.Controls.Add(Me.PDMCheck_swfcbVerifyName)
        Me.PDMCheck_UserPanel2bis.Expand = True
        Me.PDMCheck_UserPanel2bis.ExpandHight = 200
        Me.PDMCheck_UserPanel2bis.Location = New System.Drawing.Point(6, 361)
        Me.PDMCheck_UserPanel2bis.Name = "PDMCheck_UserPanel2bis"
        Me.PDMCheck_UserPanel2bis.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_Border
        Me.PDMCheck_UserPanel2bis.ShowHighlight = False
        Me.PDMCheck_UserPanel2bis.Size = New System.Drawing.Size(500, 155)
        Me.PDMCheck_UserPanel2bis.StepLine = 15
        Me.PDMCheck_UserPanel2bis.TabIndex = 50
        Me.PDMCheck_UserPanel2bis.Title = ""
        Me.PDMCheck_UserPanel2bis.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.PDMCheck_UserPanel2bis.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'UcVerifyName1
        '
        Me.UcVerifyName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcVerifyName1.Location = New System.Drawing.Point(39, 28)
        Me.UcVerifyName1.Name = "UcVerifyName1"
        Me.UcVerifyName1.Size = New System.Drawing.Size(455, 124)
        Me.UcVerifyName1.TabIndex = 5
        '
        'PDMCheck_swfcbVerifyName
        '
        Me.PDMCheck_swfcbVerifyName.AutoSize = True
        Me.PDMCheck_swfcbVerifyName.BackColor = System.Drawing.Color.Transparent
        Me.PDMCheck_swfcbVerifyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.PDMCheck_swfcbVerifyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMCheck_swfcbVerifyName.Location = New System.Drawing.Point(26, 3)
        Me.PDMCheck_swfcbVerifyName.Name = "PDMCheck_swfcbVerifyName"
        Me.PDMCheck_swfcbVerifyName.Size = New System.Drawing.Size(502, 22)
        Me.PDMCheck_swfcbVerifyName.TabIndex = 4
        Me.PDMCheck_swfcbVerifyName.Text = "Contrôle du nom de fichier des documents avec des informations ePDM"
        Me.PDMCheck_swfcbVerifyName.UseVisualStyleBackColor = False
        '
        'cuControlPDMCheck
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.PDMCheck_UserPanel1)
        Me.Controls.Add(Me.PDMCheck_UserPanel2)
        Me.Controls.Add(Me.PDMCheck_UserPanel3)
        Me.Name = "cuControlPDMCheck"
        Me.Size = New System.Drawing.Size(520, 722)
        Me.Tag = "Auto"
        Me.PDMCheck_UserPanel1.ResumeLayout(False)
        Me.PDMCheck_UserPanel1.PerformLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PDMCheck_UserPanel2.ResumeLayout(False)
        Me.PDMCheck_UserPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.PDMCheck_UserPanel3.ResumeLayout(False)
        Me.UserPanel5.ResumeLayout(False)
        Me.UserPanel5.PerformLayout()
        Me.upLastVersion.ResumeLayout(False)
        Me.upLastVersion.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.UserPanel4.ResumeLayout(False)
        Me.UserPanel4.PerformLayout()
        Me.UserPanel3.ResumeLayout(False)
        Me.UserPanel3.PerformLayout()
        Me.PDMCheck_UserPanel3bis.ResumeLayout(False)
        Me.PDMCheck_UserPanel3bis.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.PDMCheck_UserPanel1bis.ResumeLayout(False)
        Me.PDMCheck_UserPanel1bis.PerformLayout()
        Me.PDMCheck_UserPanel6.ResumeLayout(False)
        Me.PDMCheck_UserPanel6.PerformLayout()
        Me.PDMCheck_UserPanel7.ResumeLayout(False)
        Me.PDMCheck_UserPanel7.PerformLayout()
        Me.PDMCheck_UserPanel2bis.ResumeLayout(False)
        Me.PDMCheck_UserPanel2bis.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PDMCheck_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMCheck_UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMCheck_UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents swflvColumnResult As System.Windows.Forms.ListView
    Friend WithEvents swftsIco As System.Windows.Forms.ToolStrip
    Friend WithEvents PDMCheck_swftsAddColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents PDMCheck_swftsDeleteColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents PDMCheck_Label4 As System.Windows.Forms.Label
    Friend WithEvents swfcbVar As System.Windows.Forms.ComboBox
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PDMCheck_Label6 As System.Windows.Forms.Label
    Friend WithEvents PDMCheck_swfcbActivate As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swfcbBomBadStatus As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swfcbBomDelete As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swfcbVerifyName As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swfcbVerifiyChar As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swfcbDrw3D As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swfcbBomLatest As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swftbBadChars As System.Windows.Forms.TextBox
    Friend WithEvents swftbHistory As System.Windows.Forms.TextBox
    Friend WithEvents PDMCheck_swflHistory As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PDMCheck_swfcbFirstNiv_BomBadStatus As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swfcbFirstNiv_BomLatest As System.Windows.Forms.CheckBox
    Friend WithEvents swftxtNameMenuPDMCheck As System.Windows.Forms.TextBox
    Friend WithEvents PDMCheck_swfcbEmptyFolders As System.Windows.Forms.CheckBox
    Friend WithEvents PDMCheck_swfcbAsm3D As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMCheck_UserPanel2bis As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMCheck_UserPanel3bis As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMCheck_UserPanel1bis As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel5 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMCheck_UserPanel6 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMCheck_UserPanel7 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfpbHelp As System.Windows.Forms.PictureBox
    Friend WithEvents swftbExtensionsBomBadStatus As System.Windows.Forms.TextBox
    Friend WithEvents swftbExtensionsBomLatest As System.Windows.Forms.TextBox
    Friend WithEvents PDMCheck_Label3 As System.Windows.Forms.Label
    Friend WithEvents PDMCheck_Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents upLastVersion As System.Windows.Forms.Panel
    Friend WithEvents UcDrw3D1 As myPDMStandard2013.ucDrw3D
    Friend WithEvents UcDrw3D2 As myPDMStandard2013.ucDrw3D
    Friend WithEvents UcBadStatus1 As myPDMStandard2013.ucBadStatus
    Friend WithEvents UcVerifyName1 As myPDMStandard2013.ucVerifyName
End Class
