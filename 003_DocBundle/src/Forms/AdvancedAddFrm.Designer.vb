Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedAddFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvancedAddFrm))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Plan", "Mise en plan", ""}, "Folder.png")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Tolerie", "Piece", "Tolerie=1"}, "Folder.png")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"_Annexe", "Toujours"}, "Folder.png")
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.swffbdSelectFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ModifierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfgbDestinationFolder = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbFolder = New System.Windows.Forms.RadioButton()
        Me.swfrbFile = New System.Windows.Forms.RadioButton()
        Me.upFolder = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.swfbFolder = New System.Windows.Forms.Button()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.upFile = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbDrawSameFolder3D = New System.Windows.Forms.CheckBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.swfcbDrawSameReferencedConfiguration = New System.Windows.Forms.CheckBox()
        Me.swfcbDrawNamed3D = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.swftbDestinationFolder = New System.Windows.Forms.TextBox()
        Me.swfbDestinationFolder = New System.Windows.Forms.Button()
        Me.swfgbCondition = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbAddDocOnSectionIfAllIsTrue = New System.Windows.Forms.CheckBox()
        Me.swflvExportFormats = New System.Windows.Forms.ListView()
        Me.chFormatsExport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chTypeDocExport = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swftsSteps = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.swftsbAddFavorite = New System.Windows.Forms.ToolStripButton()
        Me.swftscbFavoritesStep = New System.Windows.Forms.ToolStripComboBox()
        Me.stSaveFavorite = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbHelp = New System.Windows.Forms.ToolStripButton()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.swfgbDestinationFolder.SuspendLayout()
        Me.upFolder.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.upFile.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swfgbCondition.SuspendLayout()
        Me.swftsSteps.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Folder.png")
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(549, 546)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 7
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.Location = New System.Drawing.Point(455, 546)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(88, 26)
        Me.swfbApply.TabIndex = 8
        Me.swfbApply.Text = "Ajouter"
        Me.swfbApply.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModifierToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(120, 26)
        '
        'ModifierToolStripMenuItem
        '
        Me.ModifierToolStripMenuItem.Name = "ModifierToolStripMenuItem"
        Me.ModifierToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.ModifierToolStripMenuItem.Text = "Modifier"
        '
        'swfgbDestinationFolder
        '
        Me.swfgbDestinationFolder.AlwaysRefresh = False
        Me.swfgbDestinationFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbDestinationFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbDestinationFolder.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbDestinationFolder.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfgbDestinationFolder.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfgbDestinationFolder.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfgbDestinationFolder.BorderWidht = 1
        Me.swfgbDestinationFolder.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office
        Me.swfgbDestinationFolder.Controls.Add(Me.swfrbFolder)
        Me.swfgbDestinationFolder.Controls.Add(Me.swfrbFile)
        Me.swfgbDestinationFolder.Controls.Add(Me.upFolder)
        Me.swfgbDestinationFolder.Controls.Add(Me.upFile)
        Me.swfgbDestinationFolder.Expand = True
        Me.swfgbDestinationFolder.ExpandHight = 200
        Me.swfgbDestinationFolder.ForeColor = System.Drawing.Color.Black
        Me.swfgbDestinationFolder.Location = New System.Drawing.Point(12, 10)
        Me.swfgbDestinationFolder.Name = "swfgbDestinationFolder"
        Me.swfgbDestinationFolder.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.None
        Me.swfgbDestinationFolder.ShowHighlight = False
        Me.swfgbDestinationFolder.Size = New System.Drawing.Size(625, 292)
        Me.swfgbDestinationFolder.StepLine = 15
        Me.swfgbDestinationFolder.TabIndex = 9
        Me.swfgbDestinationFolder.Tag = "Auto"
        Me.swfgbDestinationFolder.Text = "Assemblage analysé"
        Me.swfgbDestinationFolder.Title = "Assemblage analysé"
        Me.swfgbDestinationFolder.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfgbDestinationFolder.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfrbFolder
        '
        Me.swfrbFolder.AutoSize = True
        Me.swfrbFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbFolder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbFolder.Location = New System.Drawing.Point(37, 261)
        Me.swfrbFolder.Name = "swfrbFolder"
        Me.swfrbFolder.Size = New System.Drawing.Size(155, 22)
        Me.swfrbFolder.TabIndex = 50
        Me.swfrbFolder.TabStop = True
        Me.swfrbFolder.Text = "Analyser un dossier"
        Me.swfrbFolder.UseVisualStyleBackColor = True
        '
        'swfrbFile
        '
        Me.swfrbFile.AutoSize = True
        Me.swfrbFile.Checked = True
        Me.swfrbFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbFile.Location = New System.Drawing.Point(37, 34)
        Me.swfrbFile.Name = "swfrbFile"
        Me.swfrbFile.Size = New System.Drawing.Size(145, 22)
        Me.swfrbFile.TabIndex = 48
        Me.swfrbFile.TabStop = True
        Me.swfrbFile.Text = "Analyser un fichier"
        Me.swfrbFile.UseVisualStyleBackColor = True
        '
        'upFolder
        '
        Me.upFolder.AlwaysRefresh = False
        Me.upFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upFolder.BackColorTitle = System.Drawing.Color.Empty
        Me.upFolder.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upFolder.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upFolder.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upFolder.BorderWidht = 1
        Me.upFolder.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office
        Me.upFolder.Controls.Add(Me.TextBox2)
        Me.upFolder.Controls.Add(Me.PictureBox1)
        Me.upFolder.Controls.Add(Me.swfbFolder)
        Me.upFolder.Controls.Add(Me.CheckBox3)
        Me.upFolder.Expand = False
        Me.upFolder.ExpandHight = 83
        Me.upFolder.Location = New System.Drawing.Point(9, 258)
        Me.upFolder.Name = "upFolder"
        Me.upFolder.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Both
        Me.upFolder.ShowHighlight = False
        Me.upFolder.Size = New System.Drawing.Size(605, 26)
        Me.upFolder.StepLine = 5
        Me.upFolder.TabIndex = 49
        Me.upFolder.Text = "Entrer votre titre"
        Me.upFolder.Title = "Entrer votre titre"
        Me.upFolder.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upFolder.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TextBox2
        '
        Me.TextBox2.AllowDrop = True
        Me.TextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.Location = New System.Drawing.Point(57, 35)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(511, 20)
        Me.TextBox2.TabIndex = 49
        Me.TextBox2.Tag = "No translation"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 51
        Me.PictureBox1.TabStop = False
        '
        'swfbFolder
        '
        Me.swfbFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbFolder.Location = New System.Drawing.Point(574, 32)
        Me.swfbFolder.Name = "swfbFolder"
        Me.swfbFolder.Size = New System.Drawing.Size(28, 25)
        Me.swfbFolder.TabIndex = 50
        Me.swfbFolder.Text = "..."
        Me.swfbFolder.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(61, 61)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox3.TabIndex = 48
        Me.CheckBox3.Text = "Sous dossier"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'upFile
        '
        Me.upFile.AlwaysRefresh = False
        Me.upFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upFile.BackColorTitle = System.Drawing.Color.Empty
        Me.upFile.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upFile.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upFile.BorderWidht = 1
        Me.upFile.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office
        Me.upFile.Controls.Add(Me.ComboBox2)
        Me.upFile.Controls.Add(Me.PictureBox3)
        Me.upFile.Controls.Add(Me.PictureBox4)
        Me.upFile.Controls.Add(Me.PictureBox2)
        Me.upFile.Controls.Add(Me.swfcbDrawSameFolder3D)
        Me.upFile.Controls.Add(Me.PictureBox10)
        Me.upFile.Controls.Add(Me.swfcbDrawSameReferencedConfiguration)
        Me.upFile.Controls.Add(Me.swfcbDrawNamed3D)
        Me.upFile.Controls.Add(Me.TextBox1)
        Me.upFile.Controls.Add(Me.CheckBox1)
        Me.upFile.Controls.Add(Me.TableLayoutPanel1)
        Me.upFile.Controls.Add(Me.CheckBox2)
        Me.upFile.Controls.Add(Me.swftbDestinationFolder)
        Me.upFile.Controls.Add(Me.swfbDestinationFolder)
        Me.upFile.Expand = True
        Me.upFile.ExpandHight = 224
        Me.upFile.Location = New System.Drawing.Point(9, 31)
        Me.upFile.Name = "upFile"
        Me.upFile.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Both
        Me.upFile.ShowHighlight = False
        Me.upFile.Size = New System.Drawing.Size(605, 224)
        Me.upFile.StepLine = 5
        Me.upFile.TabIndex = 48
        Me.upFile.Title = ""
        Me.upFile.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upFile.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbDrawSameFolder3D
        '
        Me.swfcbDrawSameFolder3D.AutoSize = True
        Me.swfcbDrawSameFolder3D.Location = New System.Drawing.Point(42, 155)
        Me.swfcbDrawSameFolder3D.Name = "swfcbDrawSameFolder3D"
        Me.swfcbDrawSameFolder3D.Size = New System.Drawing.Size(393, 17)
        Me.swfcbDrawSameFolder3D.TabIndex = 50
        Me.swfcbDrawSameFolder3D.Text = "Prendre en compte uniquement les mises en plan dans le dossier du fichier 3D"
        Me.swfcbDrawSameFolder3D.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(25, 28)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 42
        Me.PictureBox10.TabStop = False
        '
        'swfcbDrawSameReferencedConfiguration
        '
        Me.swfcbDrawSameReferencedConfiguration.AutoSize = True
        Me.swfcbDrawSameReferencedConfiguration.Location = New System.Drawing.Point(42, 201)
        Me.swfcbDrawSameReferencedConfiguration.Name = "swfcbDrawSameReferencedConfiguration"
        Me.swfcbDrawSameReferencedConfiguration.Size = New System.Drawing.Size(471, 17)
        Me.swfcbDrawSameReferencedConfiguration.TabIndex = 49
        Me.swfcbDrawSameReferencedConfiguration.Text = "Analyser uniquement les mises en plan qui référence la configuration utilisée dan" & _
    "s l'assemblage"
        Me.swfcbDrawSameReferencedConfiguration.UseVisualStyleBackColor = True
        '
        'swfcbDrawNamed3D
        '
        Me.swfcbDrawNamed3D.AutoSize = True
        Me.swfcbDrawNamed3D.Location = New System.Drawing.Point(42, 178)
        Me.swfcbDrawNamed3D.Name = "swfcbDrawNamed3D"
        Me.swfcbDrawNamed3D.Size = New System.Drawing.Size(396, 17)
        Me.swfcbDrawNamed3D.TabIndex = 49
        Me.swfcbDrawNamed3D.Text = "Prendre en compte uniquement les mises en plan nommée comme le fichier 3D"
        Me.swfcbDrawNamed3D.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(42, 129)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(556, 20)
        Me.TextBox1.TabIndex = 46
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(42, 111)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(280, 17)
        Me.CheckBox1.TabIndex = 45
        Me.CheckBox1.Text = "Prendre en compte les fichiers ""utiliser dans"" de type :"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(42, 58)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(559, 28)
        Me.TableLayoutPanel1.TabIndex = 48
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Configurations"
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(83, 3)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(473, 21)
        Me.ComboBox1.TabIndex = 43
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(42, 90)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(139, 17)
        Me.CheckBox2.TabIndex = 47
        Me.CheckBox2.Text = "Insérer le fichier de tête."
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'swftbDestinationFolder
        '
        Me.swftbDestinationFolder.AllowDrop = True
        Me.swftbDestinationFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbDestinationFolder.BackColor = System.Drawing.SystemColors.Window
        Me.swftbDestinationFolder.Location = New System.Drawing.Point(61, 33)
        Me.swftbDestinationFolder.Name = "swftbDestinationFolder"
        Me.swftbDestinationFolder.Size = New System.Drawing.Size(498, 20)
        Me.swftbDestinationFolder.TabIndex = 1
        Me.swftbDestinationFolder.Tag = "No translation"
        '
        'swfbDestinationFolder
        '
        Me.swfbDestinationFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbDestinationFolder.Location = New System.Drawing.Point(565, 29)
        Me.swfbDestinationFolder.Name = "swfbDestinationFolder"
        Me.swfbDestinationFolder.Size = New System.Drawing.Size(33, 26)
        Me.swfbDestinationFolder.TabIndex = 2
        Me.swfbDestinationFolder.Text = "..."
        Me.swfbDestinationFolder.UseVisualStyleBackColor = True
        '
        'swfgbCondition
        '
        Me.swfgbCondition.AlwaysRefresh = False
        Me.swfgbCondition.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbCondition.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbCondition.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbCondition.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfgbCondition.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfgbCondition.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfgbCondition.BorderWidht = 1
        Me.swfgbCondition.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office
        Me.swfgbCondition.Controls.Add(Me.swfcbAddDocOnSectionIfAllIsTrue)
        Me.swfgbCondition.Controls.Add(Me.swflvExportFormats)
        Me.swfgbCondition.Controls.Add(Me.swftsSteps)
        Me.swfgbCondition.Expand = True
        Me.swfgbCondition.ExpandHight = 200
        Me.swfgbCondition.ForeColor = System.Drawing.Color.Black
        Me.swfgbCondition.Location = New System.Drawing.Point(12, 308)
        Me.swfgbCondition.Name = "swfgbCondition"
        Me.swfgbCondition.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.None
        Me.swfgbCondition.ShowHighlight = False
        Me.swfgbCondition.Size = New System.Drawing.Size(625, 232)
        Me.swfgbCondition.StepLine = 15
        Me.swfgbCondition.TabIndex = 10
        Me.swfgbCondition.Text = "Condition"
        Me.swfgbCondition.Title = "Condition"
        Me.swfgbCondition.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfgbCondition.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbAddDocOnSectionIfAllIsTrue
        '
        Me.swfcbAddDocOnSectionIfAllIsTrue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swfcbAddDocOnSectionIfAllIsTrue.AutoSize = True
        Me.swfcbAddDocOnSectionIfAllIsTrue.Location = New System.Drawing.Point(18, 211)
        Me.swfcbAddDocOnSectionIfAllIsTrue.Name = "swfcbAddDocOnSectionIfAllIsTrue"
        Me.swfcbAddDocOnSectionIfAllIsTrue.Size = New System.Drawing.Size(284, 17)
        Me.swfcbAddDocOnSectionIfAllIsTrue.TabIndex = 50
        Me.swfcbAddDocOnSectionIfAllIsTrue.Text = "Ajouter uniquement si toutes les conditions sont remplis"
        Me.swfcbAddDocOnSectionIfAllIsTrue.UseVisualStyleBackColor = True
        '
        'swflvExportFormats
        '
        Me.swflvExportFormats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvExportFormats.BackColor = System.Drawing.SystemColors.Window
        Me.swflvExportFormats.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chFormatsExport, Me.chTypeDocExport, Me.ColumnHeader1})
        Me.swflvExportFormats.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvExportFormats.FullRowSelect = True
        Me.swflvExportFormats.GridLines = True
        Me.swflvExportFormats.HideSelection = False
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.StateImageIndex = 0
        ListViewItem3.StateImageIndex = 0
        Me.swflvExportFormats.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3})
        Me.swflvExportFormats.Location = New System.Drawing.Point(17, 55)
        Me.swflvExportFormats.Name = "swflvExportFormats"
        Me.swflvExportFormats.ShowItemToolTips = True
        Me.swflvExportFormats.Size = New System.Drawing.Size(593, 151)
        Me.swflvExportFormats.SmallImageList = Me.ImageList1
        Me.swflvExportFormats.TabIndex = 17
        Me.swflvExportFormats.UseCompatibleStateImageBehavior = False
        Me.swflvExportFormats.View = System.Windows.Forms.View.Details
        '
        'chFormatsExport
        '
        Me.chFormatsExport.Text = "Groupe de destination"
        Me.chFormatsExport.Width = 223
        '
        'chTypeDocExport
        '
        Me.chTypeDocExport.Text = "Type de document"
        Me.chTypeDocExport.Width = 176
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Condition"
        Me.ColumnHeader1.Width = 90
        '
        'swftsSteps
        '
        Me.swftsSteps.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsSteps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.swftsbAddFavorite, Me.swftscbFavoritesStep, Me.stSaveFavorite, Me.ToolStripButton3, Me.ToolStripSeparator7, Me.swftsbHelp})
        Me.swftsSteps.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.swftsSteps.Location = New System.Drawing.Point(17, 28)
        Me.swftsSteps.Name = "swftsSteps"
        Me.swftsSteps.Size = New System.Drawing.Size(308, 25)
        Me.swftsSteps.TabIndex = 16
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(0, 22)
        '
        'swftsbAddFavorite
        '
        Me.swftsbAddFavorite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAddFavorite.Image = CType(resources.GetObject("swftsbAddFavorite.Image"), System.Drawing.Image)
        Me.swftsbAddFavorite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAddFavorite.Name = "swftsbAddFavorite"
        Me.swftsbAddFavorite.Size = New System.Drawing.Size(23, 22)
        Me.swftsbAddFavorite.Text = "Créer un favori"
        '
        'swftscbFavoritesStep
        '
        Me.swftscbFavoritesStep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swftscbFavoritesStep.Name = "swftscbFavoritesStep"
        Me.swftscbFavoritesStep.Size = New System.Drawing.Size(150, 25)
        '
        'stSaveFavorite
        '
        Me.stSaveFavorite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stSaveFavorite.Image = CType(resources.GetObject("stSaveFavorite.Image"), System.Drawing.Image)
        Me.stSaveFavorite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.stSaveFavorite.Name = "stSaveFavorite"
        Me.stSaveFavorite.Size = New System.Drawing.Size(23, 22)
        Me.stSaveFavorite.Text = "ToolStripButton4"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator7.Visible = False
        '
        'swftsbHelp
        '
        Me.swftsbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbHelp.Image = CType(resources.GetObject("swftsbHelp.Image"), System.Drawing.Image)
        Me.swftsbHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbHelp.Name = "swftsbHelp"
        Me.swftsbHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.swftsbHelp.Size = New System.Drawing.Size(23, 22)
        Me.swftsbHelp.Tag = "DocBundle14"
        Me.swftsbHelp.Text = "Aide"
        '
        'CheckBox4
        '
        Me.CheckBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(15, 552)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(154, 17)
        Me.CheckBox4.TabIndex = 11
        Me.CheckBox4.Text = "Créer un lien dans le projet."
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(16, 153)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 51
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(16, 198)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 53
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(16, 175)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 54
        Me.PictureBox3.TabStop = False
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Dossier du fichier 3D", "Dossier du fichier 3D et sous dossier", "Dossier parent niveau 1 du fichier 3D et sous dossier", "Dossier parent niveau 2 du fichier 3D et sous dossier", "Dossier parent niveau 3 du fichier 3D et sous dossier"})
        Me.ComboBox2.Location = New System.Drawing.Point(441, 152)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(157, 21)
        Me.ComboBox2.TabIndex = 55
        Me.ComboBox2.Visible = False
        '
        'AdvancedAddFrm
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(649, 583)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.swfgbDestinationFolder)
        Me.Controls.Add(Me.swfgbCondition)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(612, 534)
        Me.Name = "AdvancedAddFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajouter les dépendences"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.swfgbDestinationFolder.ResumeLayout(False)
        Me.swfgbDestinationFolder.PerformLayout()
        Me.upFolder.ResumeLayout(False)
        Me.upFolder.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.upFile.ResumeLayout(False)
        Me.upFile.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.swfgbCondition.ResumeLayout(False)
        Me.swfgbCondition.PerformLayout()
        Me.swftsSteps.ResumeLayout(False)
        Me.swftsSteps.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swftsbHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftscbFavoritesStep As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents swftsbAddFavorite As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsSteps As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chTypeDocExport As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFormatsExport As System.Windows.Forms.ColumnHeader
    Friend WithEvents swflvExportFormats As System.Windows.Forms.ListView
    Friend WithEvents swfgbDestinationFolder As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbDestinationFolder As System.Windows.Forms.Button
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents swftbDestinationFolder As System.Windows.Forms.TextBox
    Friend WithEvents swfgbCondition As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swffbdSelectFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ModifierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents swfrbFolder As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbFile As System.Windows.Forms.RadioButton
    Friend WithEvents upFolder As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents swfbFolder As System.Windows.Forms.Button
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents upFile As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbDrawNamed3D As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents swfcbDrawSameReferencedConfiguration As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbAddDocOnSectionIfAllIsTrue As System.Windows.Forms.CheckBox
    Friend WithEvents stSaveFavorite As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfcbDrawSameFolder3D As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
End Class
End Namespace
