Namespace RevisionTable
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucOptionRevisionTable
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucOptionRevisionTable))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SupprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbReplace = New System.Windows.Forms.CheckBox()
        Me.swftloptions = New System.Windows.Forms.TableLayoutPanel()
        Me.swfckbAddMenu = New System.Windows.Forms.CheckBox()
        Me.txtCmdMenu = New System.Windows.Forms.TextBox()
        Me.UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbRowMax = New System.Windows.Forms.CheckBox()
        Me.swftxtNumberLg = New System.Windows.Forms.TextBox()
        Me.swfcbRowHeight = New System.Windows.Forms.CheckBox()
        Me.swftxtHeightLine = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfrbAtBegin = New System.Windows.Forms.RadioButton()
        Me.swfrbAtEnd = New System.Windows.Forms.RadioButton()
        Me.swflInfoNbMax = New System.Windows.Forms.Label()
        Me.swfcbAddTableRevision = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxModiLine = New System.Windows.Forms.CheckBox()
        Me.UserPanel5 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.swfrbAncHG = New System.Windows.Forms.RadioButton()
        Me.swfrbAncHD = New System.Windows.Forms.RadioButton()
        Me.swfrbAncBG = New System.Windows.Forms.RadioButton()
        Me.swfrbAncBD = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.swfrbHeaderDown = New System.Windows.Forms.RadioButton()
        Me.swfrbHeaderUp = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfbSelectPathModel = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.swftxtPathTableModel = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swftxtSheetAdd = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbDelete = New System.Windows.Forms.Button()
        Me.BtnDownItem = New System.Windows.Forms.Button()
        Me.btnUpItem = New System.Windows.Forms.Button()
        Me.btnAddVar = New System.Windows.Forms.Button()
        Me.swflvVar = New System.Windows.Forms.ListView()
        Me.swflvName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfchColunm = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbVar = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.swfcbForceIndependent = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.UserPanel4.SuspendLayout()
        Me.swftloptions.SuspendLayout()
        Me.UserPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.UserPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Var.png")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupprimerToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(130, 26)
        '
        'SupprimerToolStripMenuItem
        '
        Me.SupprimerToolStripMenuItem.Image = CType(resources.GetObject("SupprimerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SupprimerToolStripMenuItem.Name = "SupprimerToolStripMenuItem"
        Me.SupprimerToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.SupprimerToolStripMenuItem.Text = "Supprimer"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Simple
        Me.UserPanel1.Controls.Add(Me.UserPanel4)
        Me.UserPanel1.Controls.Add(Me.UserPanel3)
        Me.UserPanel1.Controls.Add(Me.UserPanel2)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(3, 3)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Only_Top
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(589, 659)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 92
        Me.UserPanel1.Text = "Options d'export"
        Me.UserPanel1.Title = "Options d'export"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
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
        Me.UserPanel4.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Simple
        Me.UserPanel4.Controls.Add(Me.swfcbReplace)
        Me.UserPanel4.Controls.Add(Me.swftloptions)
        Me.UserPanel4.Expand = True
        Me.UserPanel4.ExpandHight = 200
        Me.UserPanel4.ForeColor = System.Drawing.Color.Black
        Me.UserPanel4.Location = New System.Drawing.Point(9, 26)
        Me.UserPanel4.Name = "UserPanel4"
        Me.UserPanel4.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All
        Me.UserPanel4.ShowHighlight = False
        Me.UserPanel4.Size = New System.Drawing.Size(574, 79)
        Me.UserPanel4.StepLine = 15
        Me.UserPanel4.TabIndex = 93
        Me.UserPanel4.Text = "Options de la tâche"
        Me.UserPanel4.Title = "Options de la tâche"
        Me.UserPanel4.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel4.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbReplace
        '
        Me.swfcbReplace.AutoSize = True
        Me.swfcbReplace.Location = New System.Drawing.Point(30, 56)
        Me.swfcbReplace.Name = "swfcbReplace"
        Me.swfcbReplace.Size = New System.Drawing.Size(331, 17)
        Me.swfcbReplace.TabIndex = 56
        Me.swfcbReplace.Text = "Remplacer la version la plus récente du fichier lors de l'archivage"
        Me.swfcbReplace.UseVisualStyleBackColor = True
        '
        'swftloptions
        '
        Me.swftloptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftloptions.ColumnCount = 2
        Me.swftloptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.swftloptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.swftloptions.Controls.Add(Me.swfckbAddMenu, 0, 0)
        Me.swftloptions.Controls.Add(Me.txtCmdMenu, 1, 0)
        Me.swftloptions.Location = New System.Drawing.Point(27, 24)
        Me.swftloptions.Name = "swftloptions"
        Me.swftloptions.RowCount = 1
        Me.swftloptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.swftloptions.Size = New System.Drawing.Size(544, 26)
        Me.swftloptions.TabIndex = 82
        '
        'swfckbAddMenu
        '
        Me.swfckbAddMenu.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfckbAddMenu.AutoSize = True
        Me.swfckbAddMenu.Location = New System.Drawing.Point(3, 4)
        Me.swfckbAddMenu.Name = "swfckbAddMenu"
        Me.swfckbAddMenu.Size = New System.Drawing.Size(180, 17)
        Me.swfckbAddMenu.TabIndex = 56
        Me.swfckbAddMenu.Text = "Ajouter dans le menu contextuel:"
        Me.swfckbAddMenu.UseVisualStyleBackColor = True
        '
        'txtCmdMenu
        '
        Me.txtCmdMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCmdMenu.Location = New System.Drawing.Point(189, 3)
        Me.txtCmdMenu.Name = "txtCmdMenu"
        Me.txtCmdMenu.Size = New System.Drawing.Size(352, 20)
        Me.txtCmdMenu.TabIndex = 81
        '
        'UserPanel3
        '
        Me.UserPanel3.AlwaysRefresh = True
        Me.UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel3.BorderWidht = 1
        Me.UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Simple
        Me.UserPanel3.Controls.Add(Me.TableLayoutPanel5)
        Me.UserPanel3.Controls.Add(Me.TableLayoutPanel4)
        Me.UserPanel3.Controls.Add(Me.swflInfoNbMax)
        Me.UserPanel3.Controls.Add(Me.swfcbAddTableRevision)
        Me.UserPanel3.Controls.Add(Me.Label1)
        Me.UserPanel3.Controls.Add(Me.cbxModiLine)
        Me.UserPanel3.Controls.Add(Me.UserPanel5)
        Me.UserPanel3.Expand = True
        Me.UserPanel3.ExpandHight = 200
        Me.UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.UserPanel3.Location = New System.Drawing.Point(9, 401)
        Me.UserPanel3.Name = "UserPanel3"
        Me.UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All
        Me.UserPanel3.ShowHighlight = False
        Me.UserPanel3.Size = New System.Drawing.Size(574, 256)
        Me.UserPanel3.StepLine = 15
        Me.UserPanel3.TabIndex = 93
        Me.UserPanel3.Text = "Options de la table de révision"
        Me.UserPanel3.Title = "Options de la table de révision"
        Me.UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel3.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.swfcbRowMax, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.swftxtNumberLg, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.swfcbRowHeight, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.swftxtHeightLine, 3, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(30, 22)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(541, 28)
        Me.TableLayoutPanel5.TabIndex = 106
        '
        'swfcbRowMax
        '
        Me.swfcbRowMax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbRowMax.AutoSize = True
        Me.swfcbRowMax.Location = New System.Drawing.Point(3, 5)
        Me.swfcbRowMax.Name = "swfcbRowMax"
        Me.swfcbRowMax.Size = New System.Drawing.Size(155, 17)
        Me.swfcbRowMax.TabIndex = 95
        Me.swfcbRowMax.Text = "Nombre de ligne maximum :"
        Me.swfcbRowMax.UseVisualStyleBackColor = True
        '
        'swftxtNumberLg
        '
        Me.swftxtNumberLg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNumberLg.Location = New System.Drawing.Point(164, 4)
        Me.swftxtNumberLg.Name = "swftxtNumberLg"
        Me.swftxtNumberLg.Size = New System.Drawing.Size(118, 20)
        Me.swftxtNumberLg.TabIndex = 58
        '
        'swfcbRowHeight
        '
        Me.swfcbRowHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbRowHeight.AutoSize = True
        Me.swfcbRowHeight.Location = New System.Drawing.Point(293, 5)
        Me.swfcbRowHeight.Margin = New System.Windows.Forms.Padding(8, 3, 3, 3)
        Me.swfcbRowHeight.Name = "swfcbRowHeight"
        Me.swfcbRowHeight.Size = New System.Drawing.Size(121, 17)
        Me.swfcbRowHeight.TabIndex = 94
        Me.swfcbRowHeight.Text = "Hauteur de la ligne :"
        Me.swfcbRowHeight.UseVisualStyleBackColor = True
        '
        'swftxtHeightLine
        '
        Me.swftxtHeightLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtHeightLine.Location = New System.Drawing.Point(420, 4)
        Me.swftxtHeightLine.Name = "swftxtHeightLine"
        Me.swftxtHeightLine.Size = New System.Drawing.Size(118, 20)
        Me.swftxtHeightLine.TabIndex = 58
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(27, 87)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(544, 28)
        Me.TableLayoutPanel4.TabIndex = 105
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 13)
        Me.Label8.TabIndex = 100
        Me.Label8.Text = "Insertion des lignes :"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.swfrbAtBegin)
        Me.Panel1.Controls.Add(Me.swfrbAtEnd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(109, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(435, 28)
        Me.Panel1.TabIndex = 103
        '
        'swfrbAtBegin
        '
        Me.swfrbAtBegin.AutoSize = True
        Me.swfrbAtBegin.Location = New System.Drawing.Point(131, 5)
        Me.swfrbAtBegin.Name = "swfrbAtBegin"
        Me.swfrbAtBegin.Size = New System.Drawing.Size(68, 17)
        Me.swfrbAtBegin.TabIndex = 102
        Me.swfrbAtBegin.TabStop = True
        Me.swfrbAtBegin.Text = "Au début"
        Me.swfrbAtBegin.UseVisualStyleBackColor = True
        '
        'swfrbAtEnd
        '
        Me.swfrbAtEnd.AutoSize = True
        Me.swfrbAtEnd.Location = New System.Drawing.Point(12, 5)
        Me.swfrbAtEnd.Name = "swfrbAtEnd"
        Me.swfrbAtEnd.Size = New System.Drawing.Size(57, 17)
        Me.swfrbAtEnd.TabIndex = 101
        Me.swfrbAtEnd.TabStop = True
        Me.swfrbAtEnd.Text = "A la fin"
        Me.swfrbAtEnd.UseVisualStyleBackColor = True
        '
        'swflInfoNbMax
        '
        Me.swflInfoNbMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflInfoNbMax.Location = New System.Drawing.Point(27, 55)
        Me.swflInfoNbMax.Name = "swflInfoNbMax"
        Me.swflInfoNbMax.Size = New System.Drawing.Size(544, 13)
        Me.swflInfoNbMax.TabIndex = 104
        Me.swflInfoNbMax.Text = "Les lignes d'en-têtes et du titre de la table sont prises en comptes dans le nomb" & _
            "re maximum de lignes"
        '
        'swfcbAddTableRevision
        '
        Me.swfcbAddTableRevision.AutoSize = True
        Me.swfcbAddTableRevision.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.swfcbAddTableRevision.ForeColor = System.Drawing.Color.Black
        Me.swfcbAddTableRevision.Location = New System.Drawing.Point(55, 120)
        Me.swfcbAddTableRevision.Name = "swfcbAddTableRevision"
        Me.swfcbAddTableRevision.Size = New System.Drawing.Size(160, 17)
        Me.swfcbAddTableRevision.TabIndex = 59
        Me.swfcbAddTableRevision.Text = "Ajouter une table de révision"
        Me.swfcbAddTableRevision.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 57
        '
        'cbxModiLine
        '
        Me.cbxModiLine.AutoSize = True
        Me.cbxModiLine.Location = New System.Drawing.Point(30, 71)
        Me.cbxModiLine.Name = "cbxModiLine"
        Me.cbxModiLine.Size = New System.Drawing.Size(213, 17)
        Me.cbxModiLine.TabIndex = 56
        Me.cbxModiLine.Text = "Modification de la dernière ligne ajoutée"
        Me.cbxModiLine.UseVisualStyleBackColor = True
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
        Me.UserPanel5.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Simple
        Me.UserPanel5.Controls.Add(Me.swfcbForceIndependent)
        Me.UserPanel5.Controls.Add(Me.TableLayoutPanel3)
        Me.UserPanel5.Controls.Add(Me.TableLayoutPanel2)
        Me.UserPanel5.Controls.Add(Me.TableLayoutPanel1)
        Me.UserPanel5.Expand = True
        Me.UserPanel5.ExpandHight = 200
        Me.UserPanel5.ForeColor = System.Drawing.Color.Black
        Me.UserPanel5.Location = New System.Drawing.Point(27, 116)
        Me.UserPanel5.Name = "UserPanel5"
        Me.UserPanel5.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All
        Me.UserPanel5.ShowHighlight = False
        Me.UserPanel5.Size = New System.Drawing.Size(544, 137)
        Me.UserPanel5.StepLine = 15
        Me.UserPanel5.TabIndex = 93
        Me.UserPanel5.Title = ""
        Me.UserPanel5.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel5.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel5, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 3, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(28, 82)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(513, 32)
        Me.TableLayoutPanel3.TabIndex = 102
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Ancrage:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.swfrbAncHG)
        Me.Panel5.Controls.Add(Me.swfrbAncHD)
        Me.Panel5.Controls.Add(Me.swfrbAncBG)
        Me.Panel5.Controls.Add(Me.swfrbAncBD)
        Me.Panel5.Location = New System.Drawing.Point(59, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(124, 25)
        Me.Panel5.TabIndex = 95
        '
        'swfrbAncHG
        '
        Me.swfrbAncHG.Appearance = System.Windows.Forms.Appearance.Button
        Me.swfrbAncHG.Checked = True
        Me.swfrbAncHG.Image = CType(resources.GetObject("swfrbAncHG.Image"), System.Drawing.Image)
        Me.swfrbAncHG.Location = New System.Drawing.Point(3, 0)
        Me.swfrbAncHG.Name = "swfrbAncHG"
        Me.swfrbAncHG.Size = New System.Drawing.Size(27, 26)
        Me.swfrbAncHG.TabIndex = 14
        Me.swfrbAncHG.TabStop = True
        Me.swfrbAncHG.UseVisualStyleBackColor = True
        '
        'swfrbAncHD
        '
        Me.swfrbAncHD.Appearance = System.Windows.Forms.Appearance.Button
        Me.swfrbAncHD.Image = CType(resources.GetObject("swfrbAncHD.Image"), System.Drawing.Image)
        Me.swfrbAncHD.Location = New System.Drawing.Point(32, 0)
        Me.swfrbAncHD.Name = "swfrbAncHD"
        Me.swfrbAncHD.Size = New System.Drawing.Size(27, 26)
        Me.swfrbAncHD.TabIndex = 15
        Me.swfrbAncHD.UseVisualStyleBackColor = True
        '
        'swfrbAncBG
        '
        Me.swfrbAncBG.Appearance = System.Windows.Forms.Appearance.Button
        Me.swfrbAncBG.Image = CType(resources.GetObject("swfrbAncBG.Image"), System.Drawing.Image)
        Me.swfrbAncBG.Location = New System.Drawing.Point(61, 0)
        Me.swfrbAncBG.Name = "swfrbAncBG"
        Me.swfrbAncBG.Size = New System.Drawing.Size(27, 26)
        Me.swfrbAncBG.TabIndex = 16
        Me.swfrbAncBG.UseVisualStyleBackColor = True
        '
        'swfrbAncBD
        '
        Me.swfrbAncBD.Appearance = System.Windows.Forms.Appearance.Button
        Me.swfrbAncBD.Image = CType(resources.GetObject("swfrbAncBD.Image"), System.Drawing.Image)
        Me.swfrbAncBD.Location = New System.Drawing.Point(90, 0)
        Me.swfrbAncBD.Name = "swfrbAncBD"
        Me.swfrbAncBD.Size = New System.Drawing.Size(27, 26)
        Me.swfrbAncBD.TabIndex = 17
        Me.swfrbAncBD.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(189, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 97
        Me.Label7.Text = "En-tête :"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.swfrbHeaderDown)
        Me.Panel2.Controls.Add(Me.swfrbHeaderUp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(239, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(274, 32)
        Me.Panel2.TabIndex = 98
        '
        'swfrbHeaderDown
        '
        Me.swfrbHeaderDown.AutoSize = True
        Me.swfrbHeaderDown.Location = New System.Drawing.Point(125, 7)
        Me.swfrbHeaderDown.Name = "swfrbHeaderDown"
        Me.swfrbHeaderDown.Size = New System.Drawing.Size(58, 17)
        Me.swfrbHeaderDown.TabIndex = 98
        Me.swfrbHeaderDown.TabStop = True
        Me.swfrbHeaderDown.Text = "En bas"
        Me.swfrbHeaderDown.UseVisualStyleBackColor = True
        '
        'swfrbHeaderUp
        '
        Me.swfrbHeaderUp.AutoSize = True
        Me.swfrbHeaderUp.Location = New System.Drawing.Point(4, 7)
        Me.swfrbHeaderUp.Name = "swfrbHeaderUp"
        Me.swfrbHeaderUp.Size = New System.Drawing.Size(62, 17)
        Me.swfrbHeaderUp.TabIndex = 98
        Me.swfrbHeaderUp.TabStop = True
        Me.swfrbHeaderUp.Text = "En haut"
        Me.swfrbHeaderUp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swfbSelectPathModel, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtPathTableModel, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(28, 49)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(513, 30)
        Me.TableLayoutPanel2.TabIndex = 101
        '
        'swfbSelectPathModel
        '
        Me.swfbSelectPathModel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.swfbSelectPathModel.Location = New System.Drawing.Point(478, 3)
        Me.swfbSelectPathModel.Name = "swfbSelectPathModel"
        Me.swfbSelectPathModel.Size = New System.Drawing.Size(32, 24)
        Me.swfbSelectPathModel.TabIndex = 99
        Me.swfbSelectPathModel.Text = "..."
        Me.swfbSelectPathModel.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Modéle de table :"
        '
        'swftxtPathTableModel
        '
        Me.swftxtPathTableModel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtPathTableModel.Location = New System.Drawing.Point(98, 5)
        Me.swftxtPathTableModel.Name = "swftxtPathTableModel"
        Me.swftxtPathTableModel.Size = New System.Drawing.Size(374, 20)
        Me.swftxtPathTableModel.TabIndex = 94
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swftxtSheetAdd, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(28, 23)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(513, 24)
        Me.TableLayoutPanel1.TabIndex = 100
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 13)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Choix du numéro de feuilles  :"
        '
        'swftxtSheetAdd
        '
        Me.swftxtSheetAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtSheetAdd.Location = New System.Drawing.Point(154, 3)
        Me.swftxtSheetAdd.Name = "swftxtSheetAdd"
        Me.swftxtSheetAdd.Size = New System.Drawing.Size(127, 20)
        Me.swftxtSheetAdd.TabIndex = 59
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(287, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(223, 13)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "(Commence à 1, Séparateur ; et * pour toutes)"
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Simple
        Me.UserPanel2.Controls.Add(Me.swfbDelete)
        Me.UserPanel2.Controls.Add(Me.BtnDownItem)
        Me.UserPanel2.Controls.Add(Me.btnUpItem)
        Me.UserPanel2.Controls.Add(Me.btnAddVar)
        Me.UserPanel2.Controls.Add(Me.swflvVar)
        Me.UserPanel2.Controls.Add(Me.TableLayoutPanel6)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(9, 111)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(574, 284)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 92
        Me.UserPanel2.Text = "Liste des variables du tableau"
        Me.UserPanel2.Title = "Liste des variables du tableau"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfbDelete
        '
        Me.swfbDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbDelete.Image = CType(resources.GetObject("swfbDelete.Image"), System.Drawing.Image)
        Me.swfbDelete.Location = New System.Drawing.Point(534, 69)
        Me.swfbDelete.Name = "swfbDelete"
        Me.swfbDelete.Size = New System.Drawing.Size(31, 26)
        Me.swfbDelete.TabIndex = 93
        Me.swfbDelete.UseVisualStyleBackColor = True
        '
        'BtnDownItem
        '
        Me.BtnDownItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnDownItem.Font = New System.Drawing.Font("Wingdings", 14.25!)
        Me.BtnDownItem.ForeColor = System.Drawing.Color.DimGray
        Me.BtnDownItem.Location = New System.Drawing.Point(534, 101)
        Me.BtnDownItem.Name = "BtnDownItem"
        Me.BtnDownItem.Size = New System.Drawing.Size(31, 35)
        Me.BtnDownItem.TabIndex = 92
        Me.BtnDownItem.Text = "ê"
        Me.BtnDownItem.UseVisualStyleBackColor = True
        '
        'btnUpItem
        '
        Me.btnUpItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpItem.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnUpItem.ForeColor = System.Drawing.Color.DimGray
        Me.btnUpItem.Location = New System.Drawing.Point(534, 28)
        Me.btnUpItem.Name = "btnUpItem"
        Me.btnUpItem.Size = New System.Drawing.Size(31, 35)
        Me.btnUpItem.TabIndex = 91
        Me.btnUpItem.Text = "é"
        Me.btnUpItem.UseVisualStyleBackColor = True
        '
        'btnAddVar
        '
        Me.btnAddVar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddVar.Location = New System.Drawing.Point(422, 255)
        Me.btnAddVar.Name = "btnAddVar"
        Me.btnAddVar.Size = New System.Drawing.Size(102, 26)
        Me.btnAddVar.TabIndex = 46
        Me.btnAddVar.Text = "Ajouter"
        Me.btnAddVar.UseVisualStyleBackColor = True
        '
        'swflvVar
        '
        Me.swflvVar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvVar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.swflvName, Me.swfchColunm})
        Me.swflvVar.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvVar.FullRowSelect = True
        Me.swflvVar.HideSelection = False
        Me.swflvVar.Location = New System.Drawing.Point(30, 25)
        Me.swflvVar.Name = "swflvVar"
        Me.swflvVar.Size = New System.Drawing.Size(494, 228)
        Me.swflvVar.SmallImageList = Me.ImageList
        Me.swflvVar.TabIndex = 1
        Me.swflvVar.UseCompatibleStateImageBehavior = False
        Me.swflvVar.View = System.Windows.Forms.View.Details
        '
        'swflvName
        '
        Me.swflvName.Text = "Nom"
        Me.swflvName.Width = 259
        '
        'swfchColunm
        '
        Me.swfchColunm.Text = "Colonne"
        Me.swfchColunm.Width = 137
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbVar, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(33, 255)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(383, 28)
        Me.TableLayoutPanel6.TabIndex = 94
        '
        'swfcbVar
        '
        Me.swfcbVar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVar.FormattingEnabled = True
        Me.swfcbVar.Location = New System.Drawing.Point(93, 3)
        Me.swfcbVar.Name = "swfcbVar"
        Me.swfcbVar.Size = New System.Drawing.Size(287, 21)
        Me.swfcbVar.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Nom de l'Attribut"
        '
        'swfcbForceIndependent
        '
        Me.swfcbForceIndependent.AutoSize = True
        Me.swfcbForceIndependent.Location = New System.Drawing.Point(28, 117)
        Me.swfcbForceIndependent.Name = "swfcbForceIndependent"
        Me.swfcbForceIndependent.Size = New System.Drawing.Size(230, 17)
        Me.swfcbForceIndependent.TabIndex = 103
        Me.swfcbForceIndependent.Text = "Forcer l'option 'Style de feuille Indépendent'"
        Me.swfcbForceIndependent.UseVisualStyleBackColor = True
        '
        'ucOptionRevisionTable
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.UserPanel1)
        Me.Name = "ucOptionRevisionTable"
        Me.Size = New System.Drawing.Size(595, 665)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel4.ResumeLayout(False)
        Me.UserPanel4.PerformLayout()
        Me.swftloptions.ResumeLayout(False)
        Me.swftloptions.PerformLayout()
        Me.UserPanel3.ResumeLayout(False)
        Me.UserPanel3.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.UserPanel5.ResumeLayout(False)
        Me.UserPanel5.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.UserPanel2.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents cbxModiLine As System.Windows.Forms.CheckBox
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents swftxtNumberLg As System.Windows.Forms.TextBox
    Friend WithEvents swftxtHeightLine As System.Windows.Forms.TextBox
    Friend WithEvents swfcbVar As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents swflvVar As System.Windows.Forms.ListView
    Friend WithEvents swflvName As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAddVar As System.Windows.Forms.Button
    Friend WithEvents BtnDownItem As System.Windows.Forms.Button
    Friend WithEvents btnUpItem As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SupprimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfckbAddMenu As System.Windows.Forms.CheckBox
    Friend WithEvents UserPanel4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbAddTableRevision As System.Windows.Forms.CheckBox
    Friend WithEvents UserPanel5 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents swftxtSheetAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents swftxtPathTableModel As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents swfcbRowMax As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbRowHeight As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents swfrbAncHG As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAncHD As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAncBG As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAncBD As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents swfrbHeaderDown As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbHeaderUp As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents swfbSelectPathModel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents swfchColunm As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfbDelete As System.Windows.Forms.Button
    Friend WithEvents txtCmdMenu As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents swfrbAtBegin As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAtEnd As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents swftloptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflInfoNbMax As System.Windows.Forms.Label
    Friend WithEvents swfcbReplace As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfcbForceIndependent As System.Windows.Forms.CheckBox
End Class
End Namespace
