<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Variables", 1, 1)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Gestion des colonnes", 3, 3)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swftvOptions = New System.Windows.Forms.TreeView()
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.swftbOptions = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.swfupGroupe1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbSelectionDrawingsSubFolders = New System.Windows.Forms.CheckBox()
        Me.swfbSelectionDrawings3 = New System.Windows.Forms.Button()
        Me.swftbSelectionDrawings3 = New System.Windows.Forms.TextBox()
        Me.swfrbSelectionDrawings3 = New System.Windows.Forms.RadioButton()
        Me.swfrbSelectionDrawings2 = New System.Windows.Forms.RadioButton()
        Me.swfrbSelectionDrawings1 = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.swfupGroupe2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftNameConfig = New System.Windows.Forms.TextBox()
        Me.swfrbPropActiveConfig = New System.Windows.Forms.RadioButton()
        Me.swfrbPropConfig = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.swfupePDM = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.btnImmatriculate = New System.Windows.Forms.Button()
        Me.swfcbEdmpExtractDoc = New System.Windows.Forms.CheckBox()
        Me.swfcbEdmpArchiveDoc = New System.Windows.Forms.CheckBox()
        Me.swfcbEdmpClearCache = New System.Windows.Forms.CheckBox()
        Me.swfcbEdmpChechVersion = New System.Windows.Forms.CheckBox()
        Me.swfcbEdmpAddComment = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftbNameColunm = New System.Windows.Forms.TextBox()
        Me.swflInfo = New System.Windows.Forms.Label()
        Me.swfbOptions = New System.Windows.Forms.Button()
        Me.swfbDelete = New System.Windows.Forms.Button()
        Me.swfbAddColumn = New System.Windows.Forms.Button()
        Me.swflvColumnsList = New System.Windows.Forms.ListView()
        Me.chName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chWidth = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swftbOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.swfupGroupe1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.swfupGroupe2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.swfupePDM.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.UserPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swfbApply, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfbCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(404, 352)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(193, 42)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbApply.Location = New System.Drawing.Point(3, 8)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(90, 26)
        Me.swfbApply.TabIndex = 0
        Me.swfbApply.Text = "OK"
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(99, 8)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(90, 26)
        Me.swfbCancel.TabIndex = 1
        Me.swfbCancel.Text = "Annuler"
        '
        'swftvOptions
        '
        Me.swftvOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swftvOptions.ImageIndex = 0
        Me.swftvOptions.ImageList = Me.ImageListTree
        Me.swftvOptions.ItemHeight = 18
        Me.swftvOptions.Location = New System.Drawing.Point(7, 17)
        Me.swftvOptions.Name = "swftvOptions"
        TreeNode1.ImageIndex = 1
        TreeNode1.Name = "NoeudProperties"
        TreeNode1.SelectedImageIndex = 1
        TreeNode1.Text = "Variables"
        TreeNode2.ImageIndex = 3
        TreeNode2.Name = "NoeudColonne"
        TreeNode2.SelectedImageIndex = 3
        TreeNode2.Text = "Gestion des colonnes"
        Me.swftvOptions.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.swftvOptions.SelectedImageIndex = 0
        Me.swftvOptions.Size = New System.Drawing.Size(173, 324)
        Me.swftvOptions.TabIndex = 6
        '
        'ImageListTree
        '
        Me.ImageListTree.ImageStream = CType(resources.GetObject("ImageListTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTree.Images.SetKeyName(0, "Icone Drawing.bmp")
        Me.ImageListTree.Images.SetKeyName(1, "Properties (2).png")
        Me.ImageListTree.Images.SetKeyName(2, "Edpm.png")
        Me.ImageListTree.Images.SetKeyName(3, "Colonm.gif")
        '
        'swftbOptions
        '
        Me.swftbOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbOptions.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.swftbOptions.Controls.Add(Me.TabPage1)
        Me.swftbOptions.Controls.Add(Me.TabPage2)
        Me.swftbOptions.Controls.Add(Me.TabPage3)
        Me.swftbOptions.Controls.Add(Me.TabPage4)
        Me.swftbOptions.Location = New System.Drawing.Point(182, -11)
        Me.swftbOptions.Name = "swftbOptions"
        Me.swftbOptions.SelectedIndex = 0
        Me.swftbOptions.Size = New System.Drawing.Size(415, 359)
        Me.swftbOptions.TabIndex = 28
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.swfupGroupe1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(407, 330)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Selection des plans"
        '
        'swfupGroupe1
        '
        Me.swfupGroupe1.AlwaysRefresh = True
        Me.swfupGroupe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupGroupe1.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupGroupe1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupGroupe1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupGroupe1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupGroupe1.BorderWidht = 1
        Me.swfupGroupe1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.NoColor
        Me.swfupGroupe1.Controls.Add(Me.swfcbSelectionDrawingsSubFolders)
        Me.swfupGroupe1.Controls.Add(Me.swfbSelectionDrawings3)
        Me.swfupGroupe1.Controls.Add(Me.swftbSelectionDrawings3)
        Me.swfupGroupe1.Controls.Add(Me.swfrbSelectionDrawings3)
        Me.swfupGroupe1.Controls.Add(Me.swfrbSelectionDrawings2)
        Me.swfupGroupe1.Controls.Add(Me.swfrbSelectionDrawings1)
        Me.swfupGroupe1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swfupGroupe1.Expand = True
        Me.swfupGroupe1.ExpandHight = 214
        Me.swfupGroupe1.ForeColor = System.Drawing.Color.Black
        Me.swfupGroupe1.Location = New System.Drawing.Point(3, 3)
        Me.swfupGroupe1.Name = "swfupGroupe1"
        Me.swfupGroupe1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Curve
        Me.swfupGroupe1.ShowHighlight = False
        Me.swfupGroupe1.Size = New System.Drawing.Size(401, 324)
        Me.swfupGroupe1.StepLine = 15
        Me.swfupGroupe1.TabIndex = 26
        Me.swfupGroupe1.Text = "Sélection des plans"
        Me.swfupGroupe1.Title = "Sélection des plans"
        Me.swfupGroupe1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupGroupe1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbSelectionDrawingsSubFolders
        '
        Me.swfcbSelectionDrawingsSubFolders.AutoSize = True
        Me.swfcbSelectionDrawingsSubFolders.Checked = True
        Me.swfcbSelectionDrawingsSubFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbSelectionDrawingsSubFolders.Location = New System.Drawing.Point(46, 137)
        Me.swfcbSelectionDrawingsSubFolders.Name = "swfcbSelectionDrawingsSubFolders"
        Me.swfcbSelectionDrawingsSubFolders.Size = New System.Drawing.Size(132, 17)
        Me.swfcbSelectionDrawingsSubFolders.TabIndex = 5
        Me.swfcbSelectionDrawingsSubFolders.Text = "Avec les sous niveaux"
        Me.swfcbSelectionDrawingsSubFolders.UseVisualStyleBackColor = True
        '
        'swfbSelectionDrawings3
        '
        Me.swfbSelectionDrawings3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbSelectionDrawings3.Enabled = False
        Me.swfbSelectionDrawings3.Location = New System.Drawing.Point(347, 108)
        Me.swfbSelectionDrawings3.Name = "swfbSelectionDrawings3"
        Me.swfbSelectionDrawings3.Size = New System.Drawing.Size(29, 26)
        Me.swfbSelectionDrawings3.TabIndex = 4
        Me.swfbSelectionDrawings3.Text = "..."
        Me.swfbSelectionDrawings3.UseVisualStyleBackColor = True
        '
        'swftbSelectionDrawings3
        '
        Me.swftbSelectionDrawings3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbSelectionDrawings3.Enabled = False
        Me.swftbSelectionDrawings3.Location = New System.Drawing.Point(46, 111)
        Me.swftbSelectionDrawings3.Name = "swftbSelectionDrawings3"
        Me.swftbSelectionDrawings3.Size = New System.Drawing.Size(297, 20)
        Me.swftbSelectionDrawings3.TabIndex = 3
        '
        'swfrbSelectionDrawings3
        '
        Me.swfrbSelectionDrawings3.AutoSize = True
        Me.swfrbSelectionDrawings3.Location = New System.Drawing.Point(17, 87)
        Me.swfrbSelectionDrawings3.Name = "swfrbSelectionDrawings3"
        Me.swfrbSelectionDrawings3.Size = New System.Drawing.Size(191, 17)
        Me.swfrbSelectionDrawings3.TabIndex = 2
        Me.swfrbSelectionDrawings3.Text = "Rechercher dans le dossier suivant"
        Me.swfrbSelectionDrawings3.UseVisualStyleBackColor = True
        '
        'swfrbSelectionDrawings2
        '
        Me.swfrbSelectionDrawings2.AutoSize = True
        Me.swfrbSelectionDrawings2.Location = New System.Drawing.Point(17, 64)
        Me.swfrbSelectionDrawings2.Name = "swfrbSelectionDrawings2"
        Me.swfrbSelectionDrawings2.Size = New System.Drawing.Size(342, 17)
        Me.swfrbSelectionDrawings2.TabIndex = 1
        Me.swfrbSelectionDrawings2.Text = "Rechercher dans le dossier des documents pieces ou assemblages"
        Me.swfrbSelectionDrawings2.UseVisualStyleBackColor = True
        '
        'swfrbSelectionDrawings1
        '
        Me.swfrbSelectionDrawings1.AutoSize = True
        Me.swfrbSelectionDrawings1.Checked = True
        Me.swfrbSelectionDrawings1.Location = New System.Drawing.Point(17, 41)
        Me.swfrbSelectionDrawings1.Name = "swfrbSelectionDrawings1"
        Me.swfrbSelectionDrawings1.Size = New System.Drawing.Size(318, 17)
        Me.swfrbSelectionDrawings1.TabIndex = 0
        Me.swfrbSelectionDrawings1.TabStop = True
        Me.swfrbSelectionDrawings1.Text = "Demander à chaque fois un dossier de recherche à l'utilisateur"
        Me.swfrbSelectionDrawings1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.swfupGroupe2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(407, 330)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Options de propriétés"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'swfupGroupe2
        '
        Me.swfupGroupe2.AlwaysRefresh = True
        Me.swfupGroupe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupGroupe2.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupGroupe2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupGroupe2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupGroupe2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupGroupe2.BorderWidht = 1
        Me.swfupGroupe2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.NoColor
        Me.swfupGroupe2.Controls.Add(Me.swftNameConfig)
        Me.swfupGroupe2.Controls.Add(Me.swfrbPropActiveConfig)
        Me.swfupGroupe2.Controls.Add(Me.swfrbPropConfig)
        Me.swfupGroupe2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swfupGroupe2.Expand = True
        Me.swfupGroupe2.ExpandHight = 214
        Me.swfupGroupe2.ForeColor = System.Drawing.Color.Black
        Me.swfupGroupe2.Location = New System.Drawing.Point(3, 3)
        Me.swfupGroupe2.Name = "swfupGroupe2"
        Me.swfupGroupe2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Curve
        Me.swfupGroupe2.ShowHighlight = False
        Me.swfupGroupe2.Size = New System.Drawing.Size(401, 324)
        Me.swfupGroupe2.StepLine = 15
        Me.swfupGroupe2.TabIndex = 27
        Me.swfupGroupe2.Text = "Propriétés"
        Me.swfupGroupe2.Title = "Propriétés"
        Me.swfupGroupe2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupGroupe2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swftNameConfig
        '
        Me.swftNameConfig.Location = New System.Drawing.Point(258, 62)
        Me.swftNameConfig.Name = "swftNameConfig"
        Me.swftNameConfig.Size = New System.Drawing.Size(128, 20)
        Me.swftNameConfig.TabIndex = 2
        '
        'swfrbPropActiveConfig
        '
        Me.swfrbPropActiveConfig.AutoSize = True
        Me.swfrbPropActiveConfig.Checked = True
        Me.swfrbPropActiveConfig.Location = New System.Drawing.Point(13, 40)
        Me.swfrbPropActiveConfig.Name = "swfrbPropActiveConfig"
        Me.swfrbPropActiveConfig.Size = New System.Drawing.Size(248, 17)
        Me.swfrbPropActiveConfig.TabIndex = 1
        Me.swfrbPropActiveConfig.TabStop = True
        Me.swfrbPropActiveConfig.Text = "Récupérer les propriétés de la configuration '@'"
        Me.swfrbPropActiveConfig.UseVisualStyleBackColor = True
        '
        'swfrbPropConfig
        '
        Me.swfrbPropConfig.AutoSize = True
        Me.swfrbPropConfig.Location = New System.Drawing.Point(13, 63)
        Me.swfrbPropConfig.Name = "swfrbPropConfig"
        Me.swfrbPropConfig.Size = New System.Drawing.Size(239, 17)
        Me.swfrbPropConfig.TabIndex = 1
        Me.swfrbPropConfig.Text = "Récupérer les propriétés de la configuration : "
        Me.swfrbPropConfig.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.Controls.Add(Me.swfupePDM)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(407, 330)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Options Edpm"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'swfupePDM
        '
        Me.swfupePDM.AlwaysRefresh = True
        Me.swfupePDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupePDM.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupePDM.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupePDM.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupePDM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupePDM.BorderWidht = 1
        Me.swfupePDM.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.NoColor
        Me.swfupePDM.Controls.Add(Me.UserPanel2)
        Me.swfupePDM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swfupePDM.Expand = True
        Me.swfupePDM.ExpandHight = 214
        Me.swfupePDM.ForeColor = System.Drawing.Color.Black
        Me.swfupePDM.Location = New System.Drawing.Point(3, 3)
        Me.swfupePDM.MinimumSize = New System.Drawing.Size(0, 300)
        Me.swfupePDM.Name = "swfupePDM"
        Me.swfupePDM.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Curve
        Me.swfupePDM.ShowHighlight = False
        Me.swfupePDM.Size = New System.Drawing.Size(401, 324)
        Me.swfupePDM.StepLine = 15
        Me.swfupePDM.TabIndex = 27
        Me.swfupePDM.Text = "Gestion des documents Edpm"
        Me.swfupePDM.Title = "Gestion des documents Edpm"
        Me.swfupePDM.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.swfupePDM.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.NoColor
        Me.UserPanel2.Controls.Add(Me.btnImmatriculate)
        Me.UserPanel2.Controls.Add(Me.swfcbEdmpExtractDoc)
        Me.UserPanel2.Controls.Add(Me.swfcbEdmpArchiveDoc)
        Me.UserPanel2.Controls.Add(Me.swfcbEdmpClearCache)
        Me.UserPanel2.Controls.Add(Me.swfcbEdmpChechVersion)
        Me.UserPanel2.Controls.Add(Me.swfcbEdmpAddComment)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 214
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(3, 34)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoLine
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(395, 165)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 27
        Me.UserPanel2.Text = "Options générales"
        Me.UserPanel2.Title = "Options générales"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'btnImmatriculate
        '
        Me.btnImmatriculate.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnImmatriculate.Location = New System.Drawing.Point(105, 136)
        Me.btnImmatriculate.Name = "btnImmatriculate"
        Me.btnImmatriculate.Size = New System.Drawing.Size(191, 26)
        Me.btnImmatriculate.TabIndex = 17
        Me.btnImmatriculate.Text = "Immatriculer myPDMtools"
        Me.btnImmatriculate.UseVisualStyleBackColor = True
        '
        'swfcbEdmpExtractDoc
        '
        Me.swfcbEdmpExtractDoc.AutoSize = True
        Me.swfcbEdmpExtractDoc.Checked = True
        Me.swfcbEdmpExtractDoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbEdmpExtractDoc.Location = New System.Drawing.Point(35, 35)
        Me.swfcbEdmpExtractDoc.Name = "swfcbEdmpExtractDoc"
        Me.swfcbEdmpExtractDoc.Size = New System.Drawing.Size(132, 17)
        Me.swfcbEdmpExtractDoc.TabIndex = 6
        Me.swfcbEdmpExtractDoc.Text = "Extraire les documents"
        Me.swfcbEdmpExtractDoc.UseVisualStyleBackColor = True
        '
        'swfcbEdmpArchiveDoc
        '
        Me.swfcbEdmpArchiveDoc.AutoSize = True
        Me.swfcbEdmpArchiveDoc.Checked = True
        Me.swfcbEdmpArchiveDoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbEdmpArchiveDoc.Location = New System.Drawing.Point(35, 58)
        Me.swfcbEdmpArchiveDoc.Name = "swfcbEdmpArchiveDoc"
        Me.swfcbEdmpArchiveDoc.Size = New System.Drawing.Size(234, 17)
        Me.swfcbEdmpArchiveDoc.TabIndex = 6
        Me.swfcbEdmpArchiveDoc.Text = "Archiver les documents à la fin du traitement"
        Me.swfcbEdmpArchiveDoc.UseVisualStyleBackColor = True
        '
        'swfcbEdmpClearCache
        '
        Me.swfcbEdmpClearCache.AutoSize = True
        Me.swfcbEdmpClearCache.Checked = True
        Me.swfcbEdmpClearCache.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbEdmpClearCache.Location = New System.Drawing.Point(35, 104)
        Me.swfcbEdmpClearCache.Name = "swfcbEdmpClearCache"
        Me.swfcbEdmpClearCache.Size = New System.Drawing.Size(192, 17)
        Me.swfcbEdmpClearCache.TabIndex = 6
        Me.swfcbEdmpClearCache.Text = "Vider le cache à la fin du traitement"
        Me.swfcbEdmpClearCache.UseVisualStyleBackColor = True
        '
        'swfcbEdmpChechVersion
        '
        Me.swfcbEdmpChechVersion.AutoSize = True
        Me.swfcbEdmpChechVersion.Location = New System.Drawing.Point(35, 170)
        Me.swfcbEdmpChechVersion.Name = "swfcbEdmpChechVersion"
        Me.swfcbEdmpChechVersion.Size = New System.Drawing.Size(346, 17)
        Me.swfcbEdmpChechVersion.TabIndex = 6
        Me.swfcbEdmpChechVersion.Text = "Choisir la version lors de l'ajout d'un assemblage avec dépendances"
        Me.swfcbEdmpChechVersion.UseVisualStyleBackColor = True
        Me.swfcbEdmpChechVersion.Visible = False
        '
        'swfcbEdmpAddComment
        '
        Me.swfcbEdmpAddComment.AutoSize = True
        Me.swfcbEdmpAddComment.Checked = True
        Me.swfcbEdmpAddComment.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbEdmpAddComment.Location = New System.Drawing.Point(35, 81)
        Me.swfcbEdmpAddComment.Name = "swfcbEdmpAddComment"
        Me.swfcbEdmpAddComment.Size = New System.Drawing.Size(201, 17)
        Me.swfcbEdmpAddComment.TabIndex = 6
        Me.swfcbEdmpAddComment.Text = "Ajouter une commentaire d'archivage"
        Me.swfcbEdmpAddComment.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.UserPanel3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(407, 330)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'UserPanel3
        '
        Me.UserPanel3.AlwaysRefresh = True
        Me.UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel3.BorderWidht = 1
        Me.UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.NoColor
        Me.UserPanel3.Controls.Add(Me.swftbNameColunm)
        Me.UserPanel3.Controls.Add(Me.swflInfo)
        Me.UserPanel3.Controls.Add(Me.swfbOptions)
        Me.UserPanel3.Controls.Add(Me.swfbDelete)
        Me.UserPanel3.Controls.Add(Me.swfbAddColumn)
        Me.UserPanel3.Controls.Add(Me.swflvColumnsList)
        Me.UserPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel3.Expand = True
        Me.UserPanel3.ExpandHight = 214
        Me.UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.UserPanel3.Location = New System.Drawing.Point(3, 3)
        Me.UserPanel3.Name = "UserPanel3"
        Me.UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Curve
        Me.UserPanel3.ShowHighlight = False
        Me.UserPanel3.Size = New System.Drawing.Size(401, 324)
        Me.UserPanel3.StepLine = 15
        Me.UserPanel3.TabIndex = 28
        Me.UserPanel3.Text = "Gestion des colonnes"
        Me.UserPanel3.Title = "Gestion des colonnes"
        Me.UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel3.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swftbNameColunm
        '
        Me.swftbNameColunm.Location = New System.Drawing.Point(12, 77)
        Me.swftbNameColunm.Name = "swftbNameColunm"
        Me.swftbNameColunm.Size = New System.Drawing.Size(183, 20)
        Me.swftbNameColunm.TabIndex = 14
        Me.swftbNameColunm.Visible = False
        '
        'swflInfo
        '
        Me.swflInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflInfo.BackColor = System.Drawing.Color.Transparent
        Me.swflInfo.Location = New System.Drawing.Point(9, 286)
        Me.swflInfo.Name = "swflInfo"
        Me.swflInfo.Size = New System.Drawing.Size(389, 28)
        Me.swflInfo.TabIndex = 13
        Me.swflInfo.Text = "Vous pouvez déplacer les colonnes en les glissant directement depuis la liste des " &
    "fichiers"
        '
        'swfbOptions
        '
        Me.swfbOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOptions.Image = CType(resources.GetObject("swfbOptions.Image"), System.Drawing.Image)
        Me.swfbOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbOptions.Location = New System.Drawing.Point(281, 102)
        Me.swfbOptions.Name = "swfbOptions"
        Me.swfbOptions.Size = New System.Drawing.Size(117, 26)
        Me.swfbOptions.TabIndex = 13
        Me.swfbOptions.Text = "Options"
        Me.swfbOptions.UseVisualStyleBackColor = True
        '
        'swfbDelete
        '
        Me.swfbDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbDelete.Image = CType(resources.GetObject("swfbDelete.Image"), System.Drawing.Image)
        Me.swfbDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbDelete.Location = New System.Drawing.Point(281, 73)
        Me.swfbDelete.Name = "swfbDelete"
        Me.swfbDelete.Size = New System.Drawing.Size(117, 26)
        Me.swfbDelete.TabIndex = 13
        Me.swfbDelete.Text = "Supprimer"
        Me.swfbDelete.UseVisualStyleBackColor = True
        '
        'swfbAddColumn
        '
        Me.swfbAddColumn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddColumn.Image = CType(resources.GetObject("swfbAddColumn.Image"), System.Drawing.Image)
        Me.swfbAddColumn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbAddColumn.Location = New System.Drawing.Point(281, 44)
        Me.swfbAddColumn.Name = "swfbAddColumn"
        Me.swfbAddColumn.Size = New System.Drawing.Size(117, 26)
        Me.swfbAddColumn.TabIndex = 13
        Me.swfbAddColumn.Text = "Ajouter"
        Me.swfbAddColumn.UseVisualStyleBackColor = True
        '
        'swflvColumnsList
        '
        Me.swflvColumnsList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvColumnsList.CheckBoxes = True
        Me.swflvColumnsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chWidth})
        Me.swflvColumnsList.FullRowSelect = True
        Me.swflvColumnsList.Location = New System.Drawing.Point(9, 44)
        Me.swflvColumnsList.Name = "swflvColumnsList"
        Me.swflvColumnsList.Size = New System.Drawing.Size(266, 229)
        Me.swflvColumnsList.TabIndex = 11
        Me.swflvColumnsList.UseCompatibleStateImageBehavior = False
        Me.swflvColumnsList.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Text = "Nom"
        Me.chName.Width = 183
        '
        'chWidth
        '
        Me.chWidth.Text = "Largeur"
        Me.chWidth.Width = 78
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Location = New System.Drawing.Point(122, -5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(475, 22)
        Me.Panel1.TabIndex = 29
        '
        'frmSettings
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(609, 396)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.swftvOptions)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.swftbOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 412)
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.swftbOptions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.swfupGroupe1.ResumeLayout(False)
        Me.swfupGroupe1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.swfupGroupe2.ResumeLayout(False)
        Me.swfupGroupe2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.swfupePDM.ResumeLayout(False)
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.UserPanel3.ResumeLayout(False)
        Me.UserPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfupGroupe1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbSelectionDrawings1 As System.Windows.Forms.RadioButton
    Friend WithEvents swfbSelectionDrawings3 As System.Windows.Forms.Button
    Friend WithEvents swftbSelectionDrawings3 As System.Windows.Forms.TextBox
    Friend WithEvents swfrbSelectionDrawings3 As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbSelectionDrawings2 As System.Windows.Forms.RadioButton
    Friend WithEvents swfcbSelectionDrawingsSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents swfupGroupe2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftNameConfig As System.Windows.Forms.TextBox
    Friend WithEvents swfrbPropConfig As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbPropActiveConfig As System.Windows.Forms.RadioButton
    Friend WithEvents swfupePDM As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbEdmpChechVersion As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbEdmpArchiveDoc As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbEdmpClearCache As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbEdmpAddComment As System.Windows.Forms.CheckBox
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftvOptions As System.Windows.Forms.TreeView
    Friend WithEvents swftbOptions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ImageListTree As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents swflInfo As System.Windows.Forms.Label
    Friend WithEvents swflvColumnsList As System.Windows.Forms.ListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chWidth As System.Windows.Forms.ColumnHeader
    Friend WithEvents UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbOptions As System.Windows.Forms.Button
    Friend WithEvents swfbDelete As System.Windows.Forms.Button
    Friend WithEvents swfbAddColumn As System.Windows.Forms.Button
    Friend WithEvents swftbNameColunm As System.Windows.Forms.TextBox
    Friend WithEvents swfcbEdmpExtractDoc As System.Windows.Forms.CheckBox
    Friend WithEvents btnImmatriculate As System.Windows.Forms.Button
End Class
