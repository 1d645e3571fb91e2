<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffAddGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffAddGroup))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflName = New System.Windows.Forms.Label()
        Me.swftbName = New System.Windows.Forms.TextBox()
        Me.swftbWording = New System.Windows.Forms.TextBox()
        Me.swflWording = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftxtSeparatorList = New System.Windows.Forms.TextBox()
        Me.swfcbList = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbDescription = New System.Windows.Forms.TextBox()
        Me.swflDescription = New System.Windows.Forms.Label()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbTypeText = New System.Windows.Forms.RadioButton()
        Me.swfrbTypeOleDB = New System.Windows.Forms.RadioButton()
        Me.swfupFile = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swpOptionCSV = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftxtSeparator = New System.Windows.Forms.TextBox()
        Me.swftbSepaTxt = New System.Windows.Forms.Label()
        Me.swfdvgComboFile = New System.Windows.Forms.DataGridView()
        Me.Listes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Libelles = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Editable = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Grisee = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NotVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swftbLinkText = New System.Windows.Forms.TextBox()
        Me.swfbPath = New System.Windows.Forms.Button()
        Me.swfupOleDB = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpSQL = New System.Windows.Forms.Panel()
        Me.swfbModifyConnexion = New System.Windows.Forms.Button()
        Me.swflvQuery = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.swftsAddQuery = New System.Windows.Forms.ToolStripButton()
        Me.swftsModifyQuery = New System.Windows.Forms.ToolStripButton()
        Me.swftsDeleteQuery = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.swfbCheckConnexion = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swftbLinkOleDB = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfPanelExemples = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swfcbExemples = New System.Windows.Forms.ComboBox()
        Me.swfcbTypeQuery = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.swfcbLstODBC = New System.Windows.Forms.ComboBox()
        Me.swftbUserODBC = New System.Windows.Forms.TextBox()
        Me.swftbPassWordODBC = New System.Windows.Forms.TextBox()
        Me.swflPassWordODBC = New System.Windows.Forms.Label()
        Me.swflUserOdbc = New System.Windows.Forms.Label()
        Me.swfbPreview = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.swfupFile.SuspendLayout()
        Me.swpOptionCSV.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.swfdvgComboFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swfupOleDB.SuspendLayout()
        Me.swfpSQL.SuspendLayout()
        Me.swftsIco.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.swfPanelExemples.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(521, 524)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(197, 38)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(91, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(103, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Valid.png")
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.UserPanel2.Controls.Add(Me.TableLayoutPanel3)
        Me.UserPanel2.Controls.Add(Me.TableLayoutPanel2)
        Me.UserPanel2.Controls.Add(Me.TableLayoutPanel4)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(2, 7)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.inFull
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(725, 126)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 29
        Me.UserPanel2.Text = "Nom"
        Me.UserPanel2.Title = "Nom"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.55112!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.897765!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.55112!))
        Me.TableLayoutPanel3.Controls.Add(Me.swflName, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swftbName, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swftbWording, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swflWording, 3, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(10, 28)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(712, 28)
        Me.TableLayoutPanel3.TabIndex = 30
        '
        'swflName
        '
        Me.swflName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swflName.AutoSize = True
        Me.swflName.Location = New System.Drawing.Point(3, 7)
        Me.swflName.MinimumSize = New System.Drawing.Size(70, 0)
        Me.swflName.Name = "swflName"
        Me.swflName.Size = New System.Drawing.Size(70, 13)
        Me.swflName.TabIndex = 1
        Me.swflName.Text = "Nom interne:"
        '
        'swftbName
        '
        Me.swftbName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbName.Location = New System.Drawing.Point(79, 4)
        Me.swftbName.Name = "swftbName"
        Me.swftbName.Size = New System.Drawing.Size(274, 20)
        Me.swftbName.TabIndex = 1
        '
        'swftbWording
        '
        Me.swftbWording.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbWording.Location = New System.Drawing.Point(433, 4)
        Me.swftbWording.Name = "swftbWording"
        Me.swftbWording.Size = New System.Drawing.Size(276, 20)
        Me.swftbWording.TabIndex = 5
        '
        'swflWording
        '
        Me.swflWording.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swflWording.AutoSize = True
        Me.swflWording.Location = New System.Drawing.Point(387, 7)
        Me.swflWording.Name = "swflWording"
        Me.swflWording.Size = New System.Drawing.Size(40, 13)
        Me.swflWording.TabIndex = 4
        Me.swflWording.Text = "Libellé:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtSeparatorList, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbList, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 94)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(712, 29)
        Me.TableLayoutPanel2.TabIndex = 29
        '
        'swftxtSeparatorList
        '
        Me.swftxtSeparatorList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtSeparatorList.Location = New System.Drawing.Point(323, 3)
        Me.swftxtSeparatorList.Name = "swftxtSeparatorList"
        Me.swftxtSeparatorList.Size = New System.Drawing.Size(386, 20)
        Me.swftxtSeparatorList.TabIndex = 29
        '
        'swfcbList
        '
        Me.swfcbList.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbList.AutoSize = True
        Me.swfcbList.Location = New System.Drawing.Point(3, 6)
        Me.swfcbList.Name = "swfcbList"
        Me.swfcbList.Size = New System.Drawing.Size(314, 17)
        Me.swfcbList.TabIndex = 28
        Me.swfcbList.Text = "Définir le dernier menu en tant que liste multiple. Séparateur : "
        Me.swfcbList.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.swftbDescription, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.swflDescription, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 61)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(712, 30)
        Me.TableLayoutPanel4.TabIndex = 31
        '
        'swftbDescription
        '
        Me.swftbDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbDescription.Location = New System.Drawing.Point(79, 5)
        Me.swftbDescription.Name = "swftbDescription"
        Me.swftbDescription.Size = New System.Drawing.Size(630, 20)
        Me.swftbDescription.TabIndex = 2
        '
        'swflDescription
        '
        Me.swflDescription.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swflDescription.AutoSize = True
        Me.swflDescription.Location = New System.Drawing.Point(3, 8)
        Me.swflDescription.MinimumSize = New System.Drawing.Size(70, 0)
        Me.swflDescription.Name = "swflDescription"
        Me.swflDescription.Size = New System.Drawing.Size(70, 13)
        Me.swflDescription.TabIndex = 3
        Me.swflDescription.Text = "Description:"
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.UserPanel1.Controls.Add(Me.swfrbTypeText)
        Me.UserPanel1.Controls.Add(Me.swfrbTypeOleDB)
        Me.UserPanel1.Controls.Add(Me.swfupFile)
        Me.UserPanel1.Controls.Add(Me.swfupOleDB)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(2, 139)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.inFull
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(725, 379)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 28
        Me.UserPanel1.Tag = "Auto"
        Me.UserPanel1.Text = "Type"
        Me.UserPanel1.Title = "Type"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfrbTypeText
        '
        Me.swfrbTypeText.AutoSize = True
        Me.swfrbTypeText.Checked = True
        Me.swfrbTypeText.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbTypeText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbTypeText.Location = New System.Drawing.Point(37, 37)
        Me.swfrbTypeText.Name = "swfrbTypeText"
        Me.swfrbTypeText.Size = New System.Drawing.Size(110, 22)
        Me.swfrbTypeText.TabIndex = 3
        Me.swfrbTypeText.TabStop = True
        Me.swfrbTypeText.Text = "Texte / Excel"
        Me.swfrbTypeText.UseVisualStyleBackColor = True
        '
        'swfrbTypeOleDB
        '
        Me.swfrbTypeOleDB.AutoSize = True
        Me.swfrbTypeOleDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfrbTypeOleDB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfrbTypeOleDB.Location = New System.Drawing.Point(37, 351)
        Me.swfrbTypeOleDB.Name = "swfrbTypeOleDB"
        Me.swfrbTypeOleDB.Size = New System.Drawing.Size(133, 22)
        Me.swfrbTypeOleDB.TabIndex = 4
        Me.swfrbTypeOleDB.TabStop = True
        Me.swfrbTypeOleDB.Text = "Base de donnée"
        Me.swfrbTypeOleDB.UseVisualStyleBackColor = True
        '
        'swfupFile
        '
        Me.swfupFile.AlwaysRefresh = True
        Me.swfupFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupFile.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupFile.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupFile.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupFile.BorderWidht = 1
        Me.swfupFile.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.swfupFile.Controls.Add(Me.swpOptionCSV)
        Me.swfupFile.Controls.Add(Me.swfdvgComboFile)
        Me.swfupFile.Controls.Add(Me.Label2)
        Me.swfupFile.Controls.Add(Me.swftbLinkText)
        Me.swfupFile.Controls.Add(Me.swfbPath)
        Me.swfupFile.Expand = True
        Me.swfupFile.ExpandHight = 250
        Me.swfupFile.ForeColor = System.Drawing.Color.Black
        Me.swfupFile.Location = New System.Drawing.Point(10, 36)
        Me.swfupFile.Name = "swfupFile"
        Me.swfupFile.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.LeftRigth
        Me.swfupFile.ShowHighlight = False
        Me.swfupFile.Size = New System.Drawing.Size(706, 306)
        Me.swfupFile.StepLine = 10
        Me.swfupFile.TabIndex = 28
        Me.swfupFile.Text = "Title"
        Me.swfupFile.Title = "Title"
        Me.swfupFile.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupFile.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swpOptionCSV
        '
        Me.swpOptionCSV.Controls.Add(Me.TableLayoutPanel5)
        Me.swpOptionCSV.Location = New System.Drawing.Point(23, 80)
        Me.swpOptionCSV.Name = "swpOptionCSV"
        Me.swpOptionCSV.Size = New System.Drawing.Size(593, 27)
        Me.swpOptionCSV.TabIndex = 27
        Me.swpOptionCSV.Visible = False
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.swftxtSeparator, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.swftbSepaTxt, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(593, 27)
        Me.TableLayoutPanel5.TabIndex = 5
        '
        'swftxtSeparator
        '
        Me.swftxtSeparator.Location = New System.Drawing.Point(91, 3)
        Me.swftxtSeparator.Name = "swftxtSeparator"
        Me.swftxtSeparator.ReadOnly = True
        Me.swftxtSeparator.Size = New System.Drawing.Size(137, 20)
        Me.swftxtSeparator.TabIndex = 4
        '
        'swftbSepaTxt
        '
        Me.swftbSepaTxt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swftbSepaTxt.AutoSize = True
        Me.swftbSepaTxt.Location = New System.Drawing.Point(3, 7)
        Me.swftbSepaTxt.Name = "swftbSepaTxt"
        Me.swftbSepaTxt.Size = New System.Drawing.Size(82, 13)
        Me.swftbSepaTxt.TabIndex = 3
        Me.swftbSepaTxt.Text = "Séparateur csv:"
        '
        'swfdvgComboFile
        '
        Me.swfdvgComboFile.AllowUserToAddRows = False
        Me.swfdvgComboFile.AllowUserToDeleteRows = False
        Me.swfdvgComboFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.swfdvgComboFile.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.swfdvgComboFile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.swfdvgComboFile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Listes, Me.Column1, Me.Libelles, Me.Editable, Me.Grisee, Me.NotVisible})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.swfdvgComboFile.DefaultCellStyle = DataGridViewCellStyle2
        Me.swfdvgComboFile.Location = New System.Drawing.Point(28, 113)
        Me.swfdvgComboFile.Name = "swfdvgComboFile"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.swfdvgComboFile.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.swfdvgComboFile.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.swfdvgComboFile.Size = New System.Drawing.Size(658, 190)
        Me.swfdvgComboFile.TabIndex = 26
        '
        'Listes
        '
        Me.Listes.HeaderText = "Listes"
        Me.Listes.Name = "Listes"
        Me.Listes.ReadOnly = True
        Me.Listes.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Listes.Width = 50
        '
        'Column1
        '
        Me.Column1.HeaderText = "Variables"
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column1.Width = 170
        '
        'Libelles
        '
        Me.Libelles.HeaderText = "Libellés"
        Me.Libelles.Name = "Libelles"
        Me.Libelles.Width = 150
        '
        'Editable
        '
        Me.Editable.HeaderText = "Editable"
        Me.Editable.Name = "Editable"
        Me.Editable.Width = 79
        '
        'Grisee
        '
        Me.Grisee.HeaderText = "Désactivée"
        Me.Grisee.Name = "Grisee"
        Me.Grisee.Width = 79
        '
        'NotVisible
        '
        Me.NotVisible.HeaderText = "Non visible"
        Me.NotVisible.Name = "NotVisible"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Chemin du fichier:"
        '
        'swftbLinkText
        '
        Me.swftbLinkText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbLinkText.Enabled = False
        Me.swftbLinkText.Location = New System.Drawing.Point(29, 50)
        Me.swftbLinkText.Name = "swftbLinkText"
        Me.swftbLinkText.Size = New System.Drawing.Size(617, 20)
        Me.swftbLinkText.TabIndex = 8
        '
        'swfbPath
        '
        Me.swfbPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPath.Enabled = False
        Me.swfbPath.Location = New System.Drawing.Point(652, 46)
        Me.swfbPath.Name = "swfbPath"
        Me.swfbPath.Size = New System.Drawing.Size(34, 26)
        Me.swfbPath.TabIndex = 20
        Me.swfbPath.Text = "..."
        Me.swfbPath.UseVisualStyleBackColor = True
        '
        'swfupOleDB
        '
        Me.swfupOleDB.AlwaysRefresh = True
        Me.swfupOleDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupOleDB.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupOleDB.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupOleDB.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupOleDB.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupOleDB.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupOleDB.BorderWidht = 1
        Me.swfupOleDB.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.swfupOleDB.Controls.Add(Me.swfpSQL)
        Me.swfupOleDB.Expand = False
        Me.swfupOleDB.ExpandHight = 260
        Me.swfupOleDB.ForeColor = System.Drawing.Color.Black
        Me.swfupOleDB.Location = New System.Drawing.Point(10, 66)
        Me.swfupOleDB.Name = "swfupOleDB"
        Me.swfupOleDB.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.LeftRigth
        Me.swfupOleDB.ShowHighlight = False
        Me.swfupOleDB.Size = New System.Drawing.Size(706, 308)
        Me.swfupOleDB.StepLine = 10
        Me.swfupOleDB.TabIndex = 28
        Me.swfupOleDB.Title = ""
        Me.swfupOleDB.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupOleDB.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfpSQL
        '
        Me.swfpSQL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpSQL.AutoScroll = True
        Me.swfpSQL.Controls.Add(Me.swfbModifyConnexion)
        Me.swfpSQL.Controls.Add(Me.swflvQuery)
        Me.swfpSQL.Controls.Add(Me.swftsIco)
        Me.swfpSQL.Controls.Add(Me.Panel2)
        Me.swfpSQL.Controls.Add(Me.TableLayoutPanel6)
        Me.swfpSQL.Controls.Add(Me.Panel1)
        Me.swfpSQL.Location = New System.Drawing.Point(23, 26)
        Me.swfpSQL.MinimumSize = New System.Drawing.Size(200, 250)
        Me.swfpSQL.Name = "swfpSQL"
        Me.swfpSQL.Size = New System.Drawing.Size(680, 532)
        Me.swfpSQL.TabIndex = 28
        '
        'swfbModifyConnexion
        '
        Me.swfbModifyConnexion.Location = New System.Drawing.Point(247, 10)
        Me.swfbModifyConnexion.Name = "swfbModifyConnexion"
        Me.swfbModifyConnexion.Size = New System.Drawing.Size(200, 23)
        Me.swfbModifyConnexion.TabIndex = 47
        Me.swfbModifyConnexion.Text = "Modifier la chaine de connexion"
        Me.swfbModifyConnexion.UseVisualStyleBackColor = True
        Me.swfbModifyConnexion.Visible = False
        '
        'swflvQuery
        '
        Me.swflvQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvQuery.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.swflvQuery.FullRowSelect = True
        Me.swflvQuery.HideSelection = False
        Me.swflvQuery.Location = New System.Drawing.Point(10, 183)
        Me.swflvQuery.MultiSelect = False
        Me.swflvQuery.Name = "swflvQuery"
        Me.swflvQuery.Size = New System.Drawing.Size(667, 346)
        Me.swflvQuery.TabIndex = 24
        Me.swflvQuery.UseCompatibleStateImageBehavior = False
        Me.swflvQuery.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Requêtes"
        Me.ColumnHeader1.Width = 284
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Variables"
        Me.ColumnHeader2.Width = 284
        '
        'swftsIco
        '
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsAddQuery, Me.swftsModifyQuery, Me.swftsDeleteQuery})
        Me.swftsIco.Location = New System.Drawing.Point(14, 155)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(81, 25)
        Me.swftsIco.TabIndex = 27
        Me.swftsIco.Text = "ToolStrip1"
        '
        'swftsAddQuery
        '
        Me.swftsAddQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddQuery.Image = CType(resources.GetObject("swftsAddQuery.Image"), System.Drawing.Image)
        Me.swftsAddQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddQuery.Name = "swftsAddQuery"
        Me.swftsAddQuery.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddQuery.Text = "ToolStripButton1"
        Me.swftsAddQuery.ToolTipText = "Ajouter une requête"
        '
        'swftsModifyQuery
        '
        Me.swftsModifyQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsModifyQuery.Enabled = False
        Me.swftsModifyQuery.Image = CType(resources.GetObject("swftsModifyQuery.Image"), System.Drawing.Image)
        Me.swftsModifyQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsModifyQuery.Name = "swftsModifyQuery"
        Me.swftsModifyQuery.Size = New System.Drawing.Size(23, 22)
        Me.swftsModifyQuery.Text = "ToolStripButton1"
        Me.swftsModifyQuery.ToolTipText = "Modifier"
        '
        'swftsDeleteQuery
        '
        Me.swftsDeleteQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsDeleteQuery.Enabled = False
        Me.swftsDeleteQuery.Image = CType(resources.GetObject("swftsDeleteQuery.Image"), System.Drawing.Image)
        Me.swftsDeleteQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsDeleteQuery.Name = "swftsDeleteQuery"
        Me.swftsDeleteQuery.Size = New System.Drawing.Size(23, 22)
        Me.swftsDeleteQuery.Text = "ToolStripButton1"
        Me.swftsDeleteQuery.ToolTipText = "Supprimer"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.swfbCheckConnexion)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.swftbLinkOleDB)
        Me.Panel2.Location = New System.Drawing.Point(5, 42)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(672, 110)
        Me.Panel2.TabIndex = 43
        '
        'swfbCheckConnexion
        '
        Me.swfbCheckConnexion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCheckConnexion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbCheckConnexion.ImageList = Me.ImageList
        Me.swfbCheckConnexion.Location = New System.Drawing.Point(498, -1)
        Me.swfbCheckConnexion.Name = "swfbCheckConnexion"
        Me.swfbCheckConnexion.Size = New System.Drawing.Size(171, 25)
        Me.swfbCheckConnexion.TabIndex = 52
        Me.swfbCheckConnexion.Text = "Vérifier la connexion"
        Me.swfbCheckConnexion.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Chaine de connexion:"
        '
        'swftbLinkOleDB
        '
        Me.swftbLinkOleDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbLinkOleDB.Enabled = False
        Me.swftbLinkOleDB.Location = New System.Drawing.Point(5, 25)
        Me.swftbLinkOleDB.Multiline = True
        Me.swftbLinkOleDB.Name = "swftbLinkOleDB"
        Me.swftbLinkOleDB.Size = New System.Drawing.Size(664, 74)
        Me.swftbLinkOleDB.TabIndex = 9
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.swfPanelExemples, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbTypeQuery, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(4, 6)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(673, 30)
        Me.TableLayoutPanel6.TabIndex = 48
        '
        'swfPanelExemples
        '
        Me.swfPanelExemples.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfPanelExemples.Controls.Add(Me.Label4)
        Me.swfPanelExemples.Controls.Add(Me.swfcbExemples)
        Me.swfPanelExemples.Location = New System.Drawing.Point(160, 0)
        Me.swfPanelExemples.Margin = New System.Windows.Forms.Padding(0)
        Me.swfPanelExemples.Name = "swfPanelExemples"
        Me.swfPanelExemples.Size = New System.Drawing.Size(513, 30)
        Me.swfPanelExemples.TabIndex = 46
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Exemples:"
        '
        'swfcbExemples
        '
        Me.swfcbExemples.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExemples.FormattingEnabled = True
        Me.swfcbExemples.Items.AddRange(New Object() {"OLEDB -> SQL Server", "OLEDB -> ACCESS", "OLEDB -> ORACLE", "ODBC -> SQL Server", "ODBC -> ACCESS", "ODBC -> ORACLE"})
        Me.swfcbExemples.Location = New System.Drawing.Point(78, 5)
        Me.swfcbExemples.Name = "swfcbExemples"
        Me.swfcbExemples.Size = New System.Drawing.Size(270, 21)
        Me.swfcbExemples.TabIndex = 44
        '
        'swfcbTypeQuery
        '
        Me.swfcbTypeQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbTypeQuery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTypeQuery.FormattingEnabled = True
        Me.swfcbTypeQuery.Items.AddRange(New Object() {"OleDB", "ODBC", "Pilote ODBC"})
        Me.swfcbTypeQuery.Location = New System.Drawing.Point(43, 4)
        Me.swfcbTypeQuery.Name = "swfcbTypeQuery"
        Me.swfcbTypeQuery.Size = New System.Drawing.Size(114, 21)
        Me.swfcbTypeQuery.TabIndex = 40
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Type:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.swfcbLstODBC)
        Me.Panel1.Controls.Add(Me.swftbUserODBC)
        Me.Panel1.Controls.Add(Me.swftbPassWordODBC)
        Me.Panel1.Controls.Add(Me.swflPassWordODBC)
        Me.Panel1.Controls.Add(Me.swflUserOdbc)
        Me.Panel1.Location = New System.Drawing.Point(8, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(666, 107)
        Me.Panel1.TabIndex = 42
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(22, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Label5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'swfcbLstODBC
        '
        Me.swfcbLstODBC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbLstODBC.FormattingEnabled = True
        Me.swfcbLstODBC.Location = New System.Drawing.Point(5, 11)
        Me.swfcbLstODBC.Name = "swfcbLstODBC"
        Me.swfcbLstODBC.Size = New System.Drawing.Size(135, 21)
        Me.swfcbLstODBC.TabIndex = 35
        '
        'swftbUserODBC
        '
        Me.swftbUserODBC.Location = New System.Drawing.Point(207, 12)
        Me.swftbUserODBC.Name = "swftbUserODBC"
        Me.swftbUserODBC.Size = New System.Drawing.Size(105, 20)
        Me.swftbUserODBC.TabIndex = 36
        '
        'swftbPassWordODBC
        '
        Me.swftbPassWordODBC.Location = New System.Drawing.Point(438, 12)
        Me.swftbPassWordODBC.Name = "swftbPassWordODBC"
        Me.swftbPassWordODBC.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.swftbPassWordODBC.Size = New System.Drawing.Size(157, 20)
        Me.swftbPassWordODBC.TabIndex = 37
        '
        'swflPassWordODBC
        '
        Me.swflPassWordODBC.AutoSize = True
        Me.swflPassWordODBC.Location = New System.Drawing.Point(341, 15)
        Me.swflPassWordODBC.Name = "swflPassWordODBC"
        Me.swflPassWordODBC.Size = New System.Drawing.Size(74, 13)
        Me.swflPassWordODBC.TabIndex = 39
        Me.swflPassWordODBC.Text = "Mot de passe:"
        '
        'swflUserOdbc
        '
        Me.swflUserOdbc.AutoSize = True
        Me.swflUserOdbc.Location = New System.Drawing.Point(149, 15)
        Me.swflUserOdbc.Name = "swflUserOdbc"
        Me.swflUserOdbc.Size = New System.Drawing.Size(56, 13)
        Me.swflUserOdbc.TabIndex = 38
        Me.swflUserOdbc.Text = "Utilisateur:"
        '
        'swfbPreview
        '
        Me.swfbPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swfbPreview.Image = CType(resources.GetObject("swfbPreview.Image"), System.Drawing.Image)
        Me.swfbPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.swfbPreview.Location = New System.Drawing.Point(12, 530)
        Me.swfbPreview.Name = "swfbPreview"
        Me.swfbPreview.Size = New System.Drawing.Size(88, 26)
        Me.swfbPreview.TabIndex = 30
        Me.swfbPreview.Text = "Aperçu"
        Me.swfbPreview.UseVisualStyleBackColor = True
        '
        'swffAddGroup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(730, 566)
        Me.Controls.Add(Me.swfbPreview)
        Me.Controls.Add(Me.UserPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.UserPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(676, 605)
        Me.Name = "swffAddGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajout d'un groupe"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.UserPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.swfupFile.ResumeLayout(False)
        Me.swfupFile.PerformLayout()
        Me.swpOptionCSV.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.swfdvgComboFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swfupOleDB.ResumeLayout(False)
        Me.swfpSQL.ResumeLayout(False)
        Me.swfpSQL.PerformLayout()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.swfPanelExemples.ResumeLayout(False)
        Me.swfPanelExemples.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents swflName As System.Windows.Forms.Label
    Friend WithEvents swftbName As System.Windows.Forms.TextBox
    Friend WithEvents swflDescription As System.Windows.Forms.Label
    Friend WithEvents swftbDescription As System.Windows.Forms.TextBox
    Friend WithEvents swfrbTypeText As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbTypeOleDB As System.Windows.Forms.RadioButton
    Friend WithEvents swftbLinkText As System.Windows.Forms.TextBox
    Friend WithEvents swftbLinkOleDB As System.Windows.Forms.TextBox
    Friend WithEvents swfbPath As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents swflvQuery As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swftsIco As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsAddQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsModifyQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsDeleteQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfupOleDB As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfupFile As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbWording As System.Windows.Forms.TextBox
    Friend WithEvents swflWording As System.Windows.Forms.Label
    Friend WithEvents swfdvgComboFile As System.Windows.Forms.DataGridView
    Friend WithEvents swfpSQL As System.Windows.Forms.Panel
    Friend WithEvents swpOptionCSV As System.Windows.Forms.Panel
    Friend WithEvents swftbSepaTxt As System.Windows.Forms.Label
    Friend WithEvents swftxtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swftxtSeparatorList As System.Windows.Forms.TextBox
    Friend WithEvents swfcbList As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflPassWordODBC As System.Windows.Forms.Label
    Friend WithEvents swflUserOdbc As System.Windows.Forms.Label
    Friend WithEvents swftbPassWordODBC As System.Windows.Forms.TextBox
    Friend WithEvents swftbUserODBC As System.Windows.Forms.TextBox
    Friend WithEvents swfcbLstODBC As System.Windows.Forms.ComboBox
    Friend WithEvents swfcbTypeQuery As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents swfcbExemples As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents swfPanelExemples As System.Windows.Forms.Panel
    Friend WithEvents swfbModifyConnexion As System.Windows.Forms.Button
    Friend WithEvents swfbCheckConnexion As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Listes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Libelles As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Editable As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Grisee As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NotVisible As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents swfbPreview As System.Windows.Forms.Button

End Class
