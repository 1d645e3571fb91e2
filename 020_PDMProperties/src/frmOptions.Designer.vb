<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Variables")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Traitement")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swftvSettings = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.swftcSettings = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbFromAllConfigurations = New System.Windows.Forms.RadioButton()
        Me.swfrbFromConfiguration = New System.Windows.Forms.RadioButton()
        Me.swftbFromConfiguration = New System.Windows.Forms.TextBox()
        Me.swfrbFromFirstConfiguration = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.label1 = New System.Windows.Forms.Label()
        Me.swfrbAllConfigurations = New System.Windows.Forms.RadioButton()
        Me.swftbConfiguration = New System.Windows.Forms.TextBox()
        Me.swfrbConfiguration = New System.Windows.Forms.RadioButton()
        Me.swfrbFirstConfiguration = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbPasswordSQL = New System.Windows.Forms.TextBox()
        Me.swflUserSQL = New System.Windows.Forms.Label()
        Me.swflPasswordSQL = New System.Windows.Forms.Label()
        Me.swftbUserSQL = New System.Windows.Forms.TextBox()
        Me.swfrbAPI = New System.Windows.Forms.RadioButton()
        Me.swfrbSQL = New System.Windows.Forms.RadioButton()
        Me.UcCheckinOptions1 = New myPDMStandard2013.ucCheckinOptions()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.swftcSettings.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbCancel.Location = New System.Drawing.Point(872, 537)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(100, 26)
        Me.swfbCancel.TabIndex = 14
        Me.swfbCancel.Text = "Annuler"
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbApply.Location = New System.Drawing.Point(766, 537)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(100, 26)
        Me.swfbApply.TabIndex = 13
        Me.swfbApply.Text = "Ok"
        '
        'swftvSettings
        '
        Me.swftvSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swftvSettings.ImageIndex = 0
        Me.swftvSettings.ImageList = Me.ImageList1
        Me.swftvSettings.Location = New System.Drawing.Point(0, 0)
        Me.swftvSettings.Name = "swftvSettings"
        TreeNode1.ImageKey = "Var.png"
        TreeNode1.Name = "N�ud0"
        TreeNode1.SelectedImageKey = "Var.png"
        TreeNode1.Text = "Variables"
        TreeNode2.ImageKey = "Settings.png"
        TreeNode2.Name = "N�ud2"
        TreeNode2.SelectedImageKey = "Settings.png"
        TreeNode2.Text = "Traitement"
        Me.swftvSettings.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.swftvSettings.SelectedImageIndex = 0
        Me.swftvSettings.Size = New System.Drawing.Size(241, 528)
        Me.swftvSettings.TabIndex = 27
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Var.png")
        Me.ImageList1.Images.SetKeyName(1, "Settings.png")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.swftvSettings)
        Me.SplitContainer1.Panel1MinSize = 80
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.swftcSettings)
        Me.SplitContainer1.Panel2MinSize = 80
        Me.SplitContainer1.Size = New System.Drawing.Size(978, 528)
        Me.SplitContainer1.SplitterDistance = 241
        Me.SplitContainer1.TabIndex = 28
        '
        'swftcSettings
        '
        Me.swftcSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftcSettings.Controls.Add(Me.TabPage1)
        Me.swftcSettings.Controls.Add(Me.TabPage3)
        Me.swftcSettings.Location = New System.Drawing.Point(-1, 3)
        Me.swftcSettings.Name = "swftcSettings"
        Me.swftcSettings.SelectedIndex = 0
        Me.swftcSettings.Size = New System.Drawing.Size(737, 527)
        Me.swftcSettings.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(729, 501)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'GroupBox4
        '
        Me.GroupBox4.AlwaysRefresh = True
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox4.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox4.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.GroupBox4.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.GroupBox4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.GroupBox4.BorderWidht = 1
        Me.GroupBox4.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.GroupBox4.Controls.Add(Me.swfrbFromAllConfigurations)
        Me.GroupBox4.Controls.Add(Me.swfrbFromConfiguration)
        Me.GroupBox4.Controls.Add(Me.swftbFromConfiguration)
        Me.GroupBox4.Controls.Add(Me.swfrbFromFirstConfiguration)
        Me.GroupBox4.Expand = True
        Me.GroupBox4.ExpandHight = 168
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rounded
        Me.GroupBox4.ShowHighlight = False
        Me.GroupBox4.Size = New System.Drawing.Size(717, 142)
        Me.GroupBox4.StepLine = 8
        Me.GroupBox4.TabIndex = 24
        Me.GroupBox4.Text = "Lecture des variables"
        Me.GroupBox4.Title = "Lecture des variables"
        Me.GroupBox4.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.GroupBox4.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfrbFromAllConfigurations
        '
        Me.swfrbFromAllConfigurations.AutoSize = True
        Me.swfrbFromAllConfigurations.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbFromAllConfigurations.Location = New System.Drawing.Point(16, 102)
        Me.swfrbFromAllConfigurations.Name = "swfrbFromAllConfigurations"
        Me.swfrbFromAllConfigurations.Size = New System.Drawing.Size(181, 18)
        Me.swfrbFromAllConfigurations.TabIndex = 5
        Me.swfrbFromAllConfigurations.Text = "Depuis toutes les configurations"
        '
        'swfrbFromConfiguration
        '
        Me.swfrbFromConfiguration.AutoSize = True
        Me.swfrbFromConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbFromConfiguration.Location = New System.Drawing.Point(16, 69)
        Me.swfrbFromConfiguration.Name = "swfrbFromConfiguration"
        Me.swfrbFromConfiguration.Size = New System.Drawing.Size(186, 18)
        Me.swfrbFromConfiguration.TabIndex = 3
        Me.swfrbFromConfiguration.Text = "Depuis la configuration nomm�e "
        '
        'swftbFromConfiguration
        '
        Me.swftbFromConfiguration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbFromConfiguration.Enabled = False
        Me.swftbFromConfiguration.Location = New System.Drawing.Point(234, 69)
        Me.swftbFromConfiguration.Name = "swftbFromConfiguration"
        Me.swftbFromConfiguration.Size = New System.Drawing.Size(480, 20)
        Me.swftbFromConfiguration.TabIndex = 4
        '
        'swfrbFromFirstConfiguration
        '
        Me.swfrbFromFirstConfiguration.AutoSize = True
        Me.swfrbFromFirstConfiguration.Checked = True
        Me.swfrbFromFirstConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbFromFirstConfiguration.Location = New System.Drawing.Point(15, 37)
        Me.swfrbFromFirstConfiguration.Name = "swfrbFromFirstConfiguration"
        Me.swfrbFromFirstConfiguration.Size = New System.Drawing.Size(272, 18)
        Me.swfrbFromFirstConfiguration.TabIndex = 2
        Me.swfrbFromFirstConfiguration.TabStop = True
        Me.swfrbFromFirstConfiguration.Text = "Depuis la 1� configuration (@ pour les fichiers SW)"
        '
        'GroupBox3
        '
        Me.GroupBox3.AlwaysRefresh = True
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox3.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.GroupBox3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.GroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.GroupBox3.BorderWidht = 1
        Me.GroupBox3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.GroupBox3.Controls.Add(Me.label1)
        Me.GroupBox3.Controls.Add(Me.swfrbAllConfigurations)
        Me.GroupBox3.Controls.Add(Me.swftbConfiguration)
        Me.GroupBox3.Controls.Add(Me.swfrbConfiguration)
        Me.GroupBox3.Controls.Add(Me.swfrbFirstConfiguration)
        Me.GroupBox3.Expand = True
        Me.GroupBox3.ExpandHight = 168
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(6, 154)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rounded
        Me.GroupBox3.ShowHighlight = False
        Me.GroupBox3.Size = New System.Drawing.Size(717, 141)
        Me.GroupBox3.StepLine = 8
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.Text = "Application des variables de fichier"
        Me.GroupBox3.Title = "Application des variables de fichier"
        Me.GroupBox3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.GroupBox3.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(38, 94)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(519, 13)
        Me.label1.TabIndex = 6
        Me.label1.Text = "Vous pouvez indiquer plusieurs nom de configuration avec ; comme s�parateur et utiliser le caract�re Joker *"
        '
        'swfrbAllConfigurations
        '
        Me.swfrbAllConfigurations.AutoSize = True
        Me.swfrbAllConfigurations.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbAllConfigurations.Location = New System.Drawing.Point(16, 113)
        Me.swfrbAllConfigurations.Name = "swfrbAllConfigurations"
        Me.swfrbAllConfigurations.Size = New System.Drawing.Size(164, 18)
        Me.swfrbAllConfigurations.TabIndex = 5
        Me.swfrbAllConfigurations.Text = "Sur toutes les configurations"
        '
        'swftbConfiguration
        '
        Me.swftbConfiguration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbConfiguration.Enabled = False
        Me.swftbConfiguration.Location = New System.Drawing.Point(234, 69)
        Me.swftbConfiguration.Name = "swftbConfiguration"
        Me.swftbConfiguration.Size = New System.Drawing.Size(480, 20)
        Me.swftbConfiguration.TabIndex = 4
        '
        'swfrbConfiguration
        '
        Me.swfrbConfiguration.AutoSize = True
        Me.swfrbConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbConfiguration.Location = New System.Drawing.Point(15, 69)
        Me.swfrbConfiguration.Name = "swfrbConfiguration"
        Me.swfrbConfiguration.Size = New System.Drawing.Size(192, 18)
        Me.swfrbConfiguration.TabIndex = 3
        Me.swfrbConfiguration.Text = "Sur la\les configurations nomm�e "
        '
        'swfrbFirstConfiguration
        '
        Me.swfrbFirstConfiguration.AutoSize = True
        Me.swfrbFirstConfiguration.Checked = True
        Me.swfrbFirstConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbFirstConfiguration.Location = New System.Drawing.Point(15, 37)
        Me.swfrbFirstConfiguration.Name = "swfrbFirstConfiguration"
        Me.swfrbFirstConfiguration.Size = New System.Drawing.Size(255, 18)
        Me.swfrbFirstConfiguration.TabIndex = 2
        Me.swfrbFirstConfiguration.TabStop = True
        Me.swfrbFirstConfiguration.Text = "Sur la 1� configuration (@ pour les fichiers SW)"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(729, 501)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        '
        'GroupBox5
        '
        Me.GroupBox5.AlwaysRefresh = True
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GroupBox5.BackColorTitle = System.Drawing.Color.Empty
        Me.GroupBox5.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.GroupBox5.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.GroupBox5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.GroupBox5.BorderWidht = 1
        Me.GroupBox5.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox5.Controls.Add(Me.swfrbAPI)
        Me.GroupBox5.Controls.Add(Me.swfrbSQL)
        Me.GroupBox5.Controls.Add(Me.UcCheckinOptions1)
        Me.GroupBox5.Expand = True
        Me.GroupBox5.ExpandHight = 168
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rounded
        Me.GroupBox5.ShowHighlight = False
        Me.GroupBox5.Size = New System.Drawing.Size(722, 495)
        Me.GroupBox5.StepLine = 8
        Me.GroupBox5.TabIndex = 25
        Me.GroupBox5.Text = "Type de traitement"
        Me.GroupBox5.Title = "Type de traitement"
        Me.GroupBox5.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.GroupBox5.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swftbPasswordSQL, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swflUserSQL, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swflPasswordSQL, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbUserSQL, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(66, 342)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(650, 52)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'swftbPasswordSQL
        '
        Me.swftbPasswordSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPasswordSQL.Enabled = False
        Me.swftbPasswordSQL.Location = New System.Drawing.Point(86, 28)
        Me.swftbPasswordSQL.Name = "swftbPasswordSQL"
        Me.swftbPasswordSQL.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.swftbPasswordSQL.Size = New System.Drawing.Size(561, 20)
        Me.swftbPasswordSQL.TabIndex = 3
        '
        'swflUserSQL
        '
        Me.swflUserSQL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflUserSQL.AutoSize = True
        Me.swflUserSQL.Location = New System.Drawing.Point(3, 6)
        Me.swflUserSQL.Name = "swflUserSQL"
        Me.swflUserSQL.Size = New System.Drawing.Size(59, 13)
        Me.swflUserSQL.TabIndex = 4
        Me.swflUserSQL.Text = "Utilisateur :"
        '
        'swflPasswordSQL
        '
        Me.swflPasswordSQL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflPasswordSQL.AutoSize = True
        Me.swflPasswordSQL.Location = New System.Drawing.Point(3, 32)
        Me.swflPasswordSQL.Name = "swflPasswordSQL"
        Me.swflPasswordSQL.Size = New System.Drawing.Size(77, 13)
        Me.swflPasswordSQL.TabIndex = 5
        Me.swflPasswordSQL.Text = "Mot de passe :"
        '
        'swftbUserSQL
        '
        Me.swftbUserSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbUserSQL.Enabled = False
        Me.swftbUserSQL.Location = New System.Drawing.Point(86, 3)
        Me.swftbUserSQL.Name = "swftbUserSQL"
        Me.swftbUserSQL.Size = New System.Drawing.Size(561, 20)
        Me.swftbUserSQL.TabIndex = 2
        '
        'swfrbAPI
        '
        Me.swfrbAPI.AutoSize = True
        Me.swfrbAPI.Checked = True
        Me.swfrbAPI.Location = New System.Drawing.Point(12, 37)
        Me.swfrbAPI.Name = "swfrbAPI"
        Me.swfrbAPI.Size = New System.Drawing.Size(191, 17)
        Me.swfrbAPI.TabIndex = 0
        Me.swfrbAPI.TabStop = True
        Me.swfrbAPI.Text = "Modifications avec prise de version"
        Me.swfrbAPI.UseVisualStyleBackColor = True
        '
        'swfrbSQL
        '
        Me.swfrbSQL.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.swfrbSQL.AutoSize = True
        Me.swfrbSQL.Location = New System.Drawing.Point(12, 308)
        Me.swfrbSQL.Name = "swfrbSQL"
        Me.swfrbSQL.Size = New System.Drawing.Size(245, 17)
        Me.swfrbSQL.TabIndex = 1
        Me.swfrbSQL.Text = "Modifications sans prise de version (base SQL)"
        Me.swfrbSQL.UseVisualStyleBackColor = True
        '
        'UcCheckinOptions1
        '
        Me.UcCheckinOptions1.Location = New System.Drawing.Point(12, 60)
        Me.UcCheckinOptions1.mcShowAnalyseRefs = False
        Me.UcCheckinOptions1.Name = "UcCheckinOptions1"
        Me.UcCheckinOptions1.Size = New System.Drawing.Size(687, 332)
        Me.UcCheckinOptions1.TabIndex = 10
        '
        'frmOptions
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(984, 574)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.swfbCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.swftcSettings.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents swftvSettings As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents swftcSettings As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbFromConfiguration As System.Windows.Forms.TextBox
    Friend WithEvents swfrbFromConfiguration As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbFromFirstConfiguration As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfrbAllConfigurations As System.Windows.Forms.RadioButton
    Friend WithEvents swftbConfiguration As System.Windows.Forms.TextBox
    Friend WithEvents swfrbConfiguration As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbFirstConfiguration As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents swflPasswordSQL As System.Windows.Forms.Label
    Friend WithEvents swflUserSQL As System.Windows.Forms.Label
    Friend WithEvents swftbPasswordSQL As System.Windows.Forms.TextBox
    Friend WithEvents swftbUserSQL As System.Windows.Forms.TextBox
    Friend WithEvents swfrbSQL As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAPI As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents swfrbFromAllConfigurations As System.Windows.Forms.RadioButton
    Friend WithEvents UcCheckinOptions1 As myPDMStandard2013.ucCheckinOptions
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
End Class
