Namespace SerialNumber
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cuSerialNumber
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cuSerialNumber))
        Me.ContextMenuStripSerialNumber = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyButtonForce = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyButtonUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SerialNumber_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpbOptions = New System.Windows.Forms.PictureBox()
        Me.BtnDownItem = New System.Windows.Forms.Button()
        Me.btnUpItem = New System.Windows.Forms.Button()
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.swftsAddSerialNumber = New System.Windows.Forms.ToolStripButton()
        Me.swftsModifySerialNumber = New System.Windows.Forms.ToolStripButton()
        Me.swftsDeleteSerialNumber = New System.Windows.Forms.ToolStripButton()
        Me.swflvSerialNumber = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SerialNumber_UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftxtNameMenuSerial = New System.Windows.Forms.TextBox()
        Me.swfcbOptionRename = New System.Windows.Forms.CheckBox()
        Me.SerialNumber_UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpbHelp = New System.Windows.Forms.PictureBox()
        Me.SerialNumber_Label5 = New System.Windows.Forms.Label()
        Me.SerialNumber_Label3 = New System.Windows.Forms.Label()
        Me.SerialNumber_Label2 = New System.Windows.Forms.Label()
        Me.SerialNumber_Label1 = New System.Windows.Forms.Label()
        Me.ContextMenuStripSerialNumber.SuspendLayout()
        Me.SerialNumber_UserPanel1.SuspendLayout()
        CType(Me.swfpbOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swftsIco.SuspendLayout()
        Me.SerialNumber_UserPanel3.SuspendLayout()
        Me.SerialNumber_UserPanel2.SuspendLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStripSerialNumber
        '
        Me.ContextMenuStripSerialNumber.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmAdd, Me.swftsmModify, Me.swftsmDelete, Me.ToolStripSeparator2, Me.swftsmCopy, Me.swftsmPaste, Me.ToolStripSeparator1, Me.CopyButtonUpdate, Me.CopyButtonForce})
        Me.ContextMenuStripSerialNumber.Name = "ContextMenuStrip1"
        Me.ContextMenuStripSerialNumber.Size = New System.Drawing.Size(286, 192)
        '
        'swftsmAdd
        '
        Me.swftsmAdd.Image = CType(resources.GetObject("swftsmAdd.Image"), System.Drawing.Image)
        Me.swftsmAdd.Name = "swftsmAdd"
        Me.swftsmAdd.Size = New System.Drawing.Size(285, 22)
        Me.swftsmAdd.Text = "Ajouter"
        '
        'swftsmModify
        '
        Me.swftsmModify.Enabled = False
        Me.swftsmModify.Image = CType(resources.GetObject("swftsmModify.Image"), System.Drawing.Image)
        Me.swftsmModify.Name = "swftsmModify"
        Me.swftsmModify.Size = New System.Drawing.Size(285, 22)
        Me.swftsmModify.Text = "Modifier"
        '
        'swftsmDelete
        '
        Me.swftsmDelete.Enabled = False
        Me.swftsmDelete.Image = CType(resources.GetObject("swftsmDelete.Image"), System.Drawing.Image)
        Me.swftsmDelete.Name = "swftsmDelete"
        Me.swftsmDelete.Size = New System.Drawing.Size(285, 22)
        Me.swftsmDelete.Text = "Supprimer"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(282, 6)
        '
        'CopyButtonForce
        '
        Me.CopyButtonForce.Enabled = False
        Me.CopyButtonForce.Image = CType(resources.GetObject("CopyButtonForce.Image"), System.Drawing.Image)
        Me.CopyButtonForce.Name = "CopyButtonForce"
        Me.CopyButtonForce.Size = New System.Drawing.Size(285, 22)
        Me.CopyButtonForce.Text = "Copier le nom du Bouton ""Incrementer"""
        '
        'CopyButtonUpdate
        '
        Me.CopyButtonUpdate.Enabled = False
        Me.CopyButtonUpdate.Image = CType(resources.GetObject("CopyButtonUpdate.Image"), System.Drawing.Image)
        Me.CopyButtonUpdate.Name = "CopyButtonUpdate"
        Me.CopyButtonUpdate.Size = New System.Drawing.Size(285, 22)
        Me.CopyButtonUpdate.Text = "Copier le nom du Bouton ""Update"""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(282, 6)
        '
        'swftsmCopy
        '
        Me.swftsmCopy.Enabled = False
        Me.swftsmCopy.Image = CType(resources.GetObject("swftsmCopy.Image"), System.Drawing.Image)
        Me.swftsmCopy.Name = "swftsmCopy"
        Me.swftsmCopy.Size = New System.Drawing.Size(285, 22)
        Me.swftsmCopy.Text = "Copier"
        '
        'swftsmPaste
        '
        Me.swftsmPaste.Enabled = False
        Me.swftsmPaste.Image = CType(resources.GetObject("swftsmPaste.Image"), System.Drawing.Image)
        Me.swftsmPaste.Name = "swftsmPaste"
        Me.swftsmPaste.Size = New System.Drawing.Size(285, 22)
        Me.swftsmPaste.Text = "Coller"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "SerialNumber.png")
        '
        'SerialNumber_UserPanel1
        '
        Me.SerialNumber_UserPanel1.AlwaysRefresh = True
        Me.SerialNumber_UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SerialNumber_UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.SerialNumber_UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.SerialNumber_UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SerialNumber_UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.SerialNumber_UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.SerialNumber_UserPanel1.BorderWidht = 1
        Me.SerialNumber_UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BlackStyle
        Me.SerialNumber_UserPanel1.Controls.Add(Me.swfpbOptions)
        Me.SerialNumber_UserPanel1.Controls.Add(Me.BtnDownItem)
        Me.SerialNumber_UserPanel1.Controls.Add(Me.btnUpItem)
        Me.SerialNumber_UserPanel1.Controls.Add(Me.swftsIco)
        Me.SerialNumber_UserPanel1.Controls.Add(Me.swflvSerialNumber)
        Me.SerialNumber_UserPanel1.Expand = True
        Me.SerialNumber_UserPanel1.ExpandHight = 200
        Me.SerialNumber_UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.SerialNumber_UserPanel1.Location = New System.Drawing.Point(0, 2)
        Me.SerialNumber_UserPanel1.Name = "SerialNumber_UserPanel1"
        Me.SerialNumber_UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.DefaultStyle
        Me.SerialNumber_UserPanel1.ShowHighlight = True
        Me.SerialNumber_UserPanel1.Size = New System.Drawing.Size(740, 271)
        Me.SerialNumber_UserPanel1.StepLine = 15
        Me.SerialNumber_UserPanel1.TabIndex = 2
        Me.SerialNumber_UserPanel1.Text = "Gestion des numéros de série"
        Me.SerialNumber_UserPanel1.Title = "Gestion des numéros de série"
        Me.SerialNumber_UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.SerialNumber_UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfpbOptions
        '
        Me.swfpbOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbOptions.BackColor = System.Drawing.Color.Transparent
        Me.swfpbOptions.Image = CType(resources.GetObject("swfpbOptions.Image"), System.Drawing.Image)
        Me.swfpbOptions.Location = New System.Drawing.Point(717, 3)
        Me.swfpbOptions.Name = "swfpbOptions"
        Me.swfpbOptions.Size = New System.Drawing.Size(20, 20)
        Me.swfpbOptions.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbOptions.TabIndex = 71
        Me.swfpbOptions.TabStop = False
        Me.swfpbOptions.Tag = "SerialNumber"
        '
        'BtnDownItem
        '
        Me.BtnDownItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnDownItem.Enabled = False
        Me.BtnDownItem.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.BtnDownItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.BtnDownItem.Location = New System.Drawing.Point(697, 167)
        Me.BtnDownItem.Name = "BtnDownItem"
        Me.BtnDownItem.Size = New System.Drawing.Size(31, 45)
        Me.BtnDownItem.TabIndex = 93
        Me.BtnDownItem.Text = "ê"
        Me.BtnDownItem.UseVisualStyleBackColor = True
        '
        'btnUpItem
        '
        Me.btnUpItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnUpItem.Enabled = False
        Me.btnUpItem.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnUpItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.btnUpItem.Location = New System.Drawing.Point(697, 112)
        Me.btnUpItem.Name = "btnUpItem"
        Me.btnUpItem.Size = New System.Drawing.Size(31, 45)
        Me.btnUpItem.TabIndex = 92
        Me.btnUpItem.Text = "é"
        Me.btnUpItem.UseVisualStyleBackColor = True
        '
        'swftsIco
        '
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsAddSerialNumber, Me.swftsModifySerialNumber, Me.swftsDeleteSerialNumber})
        Me.swftsIco.Location = New System.Drawing.Point(18, 31)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(81, 25)
        Me.swftsIco.TabIndex = 2
        Me.swftsIco.Text = "ToolStrip1"
        '
        'swftsAddSerialNumber
        '
        Me.swftsAddSerialNumber.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddSerialNumber.Image = CType(resources.GetObject("swftsAddSerialNumber.Image"), System.Drawing.Image)
        Me.swftsAddSerialNumber.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddSerialNumber.Name = "swftsAddSerialNumber"
        Me.swftsAddSerialNumber.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddSerialNumber.Text = "ToolStripButton1"
        Me.swftsAddSerialNumber.ToolTipText = "Ajouter un numéro de série"
        '
        'swftsModifySerialNumber
        '
        Me.swftsModifySerialNumber.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsModifySerialNumber.Enabled = False
        Me.swftsModifySerialNumber.Image = CType(resources.GetObject("swftsModifySerialNumber.Image"), System.Drawing.Image)
        Me.swftsModifySerialNumber.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsModifySerialNumber.Name = "swftsModifySerialNumber"
        Me.swftsModifySerialNumber.Size = New System.Drawing.Size(23, 22)
        Me.swftsModifySerialNumber.Text = "ToolStripButton1"
        Me.swftsModifySerialNumber.ToolTipText = "Modifier un numéro de série"
        '
        'swftsDeleteSerialNumber
        '
        Me.swftsDeleteSerialNumber.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsDeleteSerialNumber.Enabled = False
        Me.swftsDeleteSerialNumber.Image = CType(resources.GetObject("swftsDeleteSerialNumber.Image"), System.Drawing.Image)
        Me.swftsDeleteSerialNumber.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsDeleteSerialNumber.Name = "swftsDeleteSerialNumber"
        Me.swftsDeleteSerialNumber.Size = New System.Drawing.Size(23, 22)
        Me.swftsDeleteSerialNumber.Text = "ToolStripButton1"
        Me.swftsDeleteSerialNumber.ToolTipText = "Supprimer un numéro de série"
        '
        'swflvSerialNumber
        '
        Me.swflvSerialNumber.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvSerialNumber.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.swflvSerialNumber.ContextMenuStrip = Me.ContextMenuStripSerialNumber
        Me.swflvSerialNumber.FullRowSelect = True
        Me.swflvSerialNumber.HideSelection = False
        Me.swflvSerialNumber.Location = New System.Drawing.Point(18, 59)
        Me.swflvSerialNumber.MultiSelect = False
        Me.swflvSerialNumber.Name = "swflvSerialNumber"
        Me.swflvSerialNumber.Size = New System.Drawing.Size(670, 187)
        Me.swflvSerialNumber.SmallImageList = Me.ImageList1
        Me.swflvSerialNumber.TabIndex = 0
        Me.swflvSerialNumber.UseCompatibleStateImageBehavior = False
        Me.swflvSerialNumber.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nom"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Chaîne de format"
        Me.ColumnHeader2.Width = 400
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Variable"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Configuration"
        '
        'SerialNumber_UserPanel3
        '
        Me.SerialNumber_UserPanel3.AlwaysRefresh = True
        Me.SerialNumber_UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SerialNumber_UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.SerialNumber_UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.SerialNumber_UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SerialNumber_UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.SerialNumber_UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.SerialNumber_UserPanel3.BorderWidht = 1
        Me.SerialNumber_UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BlackStyle
        Me.SerialNumber_UserPanel3.Controls.Add(Me.swftxtNameMenuSerial)
        Me.SerialNumber_UserPanel3.Controls.Add(Me.swfcbOptionRename)
        Me.SerialNumber_UserPanel3.Expand = True
        Me.SerialNumber_UserPanel3.ExpandHight = 200
        Me.SerialNumber_UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.SerialNumber_UserPanel3.Location = New System.Drawing.Point(2, 205)
        Me.SerialNumber_UserPanel3.Name = "SerialNumber_UserPanel3"
        Me.SerialNumber_UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.DefaultStyle
        Me.SerialNumber_UserPanel3.ShowHighlight = True
        Me.SerialNumber_UserPanel3.Size = New System.Drawing.Size(729, 68)
        Me.SerialNumber_UserPanel3.StepLine = 15
        Me.SerialNumber_UserPanel3.TabIndex = 5
        Me.SerialNumber_UserPanel3.Text = "Options"
        Me.SerialNumber_UserPanel3.Title = "Options"
        Me.SerialNumber_UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.SerialNumber_UserPanel3.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.SerialNumber_UserPanel3.Visible = False
        '
        'swftxtNameMenuSerial
        '
        Me.swftxtNameMenuSerial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameMenuSerial.Location = New System.Drawing.Point(338, 36)
        Me.swftxtNameMenuSerial.Name = "swftxtNameMenuSerial"
        Me.swftxtNameMenuSerial.Size = New System.Drawing.Size(380, 20)
        Me.swftxtNameMenuSerial.TabIndex = 66
        '
        'swfcbOptionRename
        '
        Me.swfcbOptionRename.AutoSize = True
        Me.swfcbOptionRename.Location = New System.Drawing.Point(18, 38)
        Me.swfcbOptionRename.Name = "swfcbOptionRename"
        Me.swfcbOptionRename.Size = New System.Drawing.Size(303, 17)
        Me.swfcbOptionRename.TabIndex = 0
        Me.swfcbOptionRename.Text = "Ajouter une option de renommage dans le menu contextuel"
        Me.swfcbOptionRename.UseVisualStyleBackColor = True
        '
        'SerialNumber_UserPanel2
        '
        Me.SerialNumber_UserPanel2.AlwaysRefresh = True
        Me.SerialNumber_UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SerialNumber_UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.SerialNumber_UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.SerialNumber_UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SerialNumber_UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.SerialNumber_UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.SerialNumber_UserPanel2.BorderWidht = 1
        Me.SerialNumber_UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BlackStyle
        Me.SerialNumber_UserPanel2.Controls.Add(Me.swfpbHelp)
        Me.SerialNumber_UserPanel2.Controls.Add(Me.SerialNumber_Label5)
        Me.SerialNumber_UserPanel2.Controls.Add(Me.SerialNumber_Label3)
        Me.SerialNumber_UserPanel2.Controls.Add(Me.SerialNumber_Label2)
        Me.SerialNumber_UserPanel2.Controls.Add(Me.SerialNumber_Label1)
        Me.SerialNumber_UserPanel2.Expand = True
        Me.SerialNumber_UserPanel2.ExpandHight = 200
        Me.SerialNumber_UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.SerialNumber_UserPanel2.Location = New System.Drawing.Point(0, 280)
        Me.SerialNumber_UserPanel2.Name = "SerialNumber_UserPanel2"
        Me.SerialNumber_UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.DefaultStyle
        Me.SerialNumber_UserPanel2.ShowHighlight = True
        Me.SerialNumber_UserPanel2.Size = New System.Drawing.Size(740, 187)
        Me.SerialNumber_UserPanel2.StepLine = 15
        Me.SerialNumber_UserPanel2.TabIndex = 3
        Me.SerialNumber_UserPanel2.Text = "Informations"
        Me.SerialNumber_UserPanel2.Title = "Informations"
        Me.SerialNumber_UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.SerialNumber_UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfpbHelp
        '
        Me.swfpbHelp.BackColor = System.Drawing.Color.Transparent
        Me.swfpbHelp.Image = CType(resources.GetObject("swfpbHelp.Image"), System.Drawing.Image)
        Me.swfpbHelp.Location = New System.Drawing.Point(6, 121)
        Me.swfpbHelp.Name = "swfpbHelp"
        Me.swfpbHelp.Size = New System.Drawing.Size(20, 20)
        Me.swfpbHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbHelp.TabIndex = 72
        Me.swfpbHelp.TabStop = False
        Me.swfpbHelp.Tag = "TaskActions"
        '
        'SerialNumber_Label5
        '
        Me.SerialNumber_Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SerialNumber_Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialNumber_Label5.Location = New System.Drawing.Point(29, 120)
        Me.SerialNumber_Label5.Name = "SerialNumber_Label5"
        Me.SerialNumber_Label5.Size = New System.Drawing.Size(694, 55)
        Me.SerialNumber_Label5.TabIndex = 4
        Me.SerialNumber_Label5.Text = "Vous pouvez utiliser l'outil TaskActions dans les tâches pour prendre un numéro d" & _
    "e série myPDMtools (SmartCounter) et renommer automatiquement les documents"
        '
        'SerialNumber_Label3
        '
        Me.SerialNumber_Label3.AutoSize = True
        Me.SerialNumber_Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialNumber_Label3.Location = New System.Drawing.Point(37, 84)
        Me.SerialNumber_Label3.Name = "SerialNumber_Label3"
        Me.SerialNumber_Label3.Size = New System.Drawing.Size(419, 13)
        Me.SerialNumber_Label3.TabIndex = 2
        Me.SerialNumber_Label3.Text = "> La valorisation du numéro de série se fera avant l'archivage du fichier."
        '
        'SerialNumber_Label2
        '
        Me.SerialNumber_Label2.AutoSize = True
        Me.SerialNumber_Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialNumber_Label2.Location = New System.Drawing.Point(15, 61)
        Me.SerialNumber_Label2.Name = "SerialNumber_Label2"
        Me.SerialNumber_Label2.Size = New System.Drawing.Size(102, 13)
        Me.SerialNumber_Label2.TabIndex = 1
        Me.SerialNumber_Label2.Text = "- ATTENTION !!!"
        '
        'SerialNumber_Label1
        '
        Me.SerialNumber_Label1.AutoSize = True
        Me.SerialNumber_Label1.Location = New System.Drawing.Point(15, 39)
        Me.SerialNumber_Label1.Name = "SerialNumber_Label1"
        Me.SerialNumber_Label1.Size = New System.Drawing.Size(289, 13)
        Me.SerialNumber_Label1.TabIndex = 0
        Me.SerialNumber_Label1.Text = "- L'ajout et la gestion des numéros de série ce fait ci-dessus."
        '
        'cuSerialNumber
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.SerialNumber_UserPanel1)
        Me.Controls.Add(Me.SerialNumber_UserPanel3)
        Me.Controls.Add(Me.SerialNumber_UserPanel2)
        Me.Name = "cuSerialNumber"
        Me.Size = New System.Drawing.Size(743, 470)
        Me.ContextMenuStripSerialNumber.ResumeLayout(False)
        Me.SerialNumber_UserPanel1.ResumeLayout(False)
        Me.SerialNumber_UserPanel1.PerformLayout()
        CType(Me.swfpbOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.SerialNumber_UserPanel3.ResumeLayout(False)
        Me.SerialNumber_UserPanel3.PerformLayout()
        Me.SerialNumber_UserPanel2.ResumeLayout(False)
        Me.SerialNumber_UserPanel2.PerformLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SerialNumber_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents BtnDownItem As System.Windows.Forms.Button
    Friend WithEvents btnUpItem As System.Windows.Forms.Button
    Friend WithEvents swftsIco As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsAddSerialNumber As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsModifySerialNumber As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsDeleteSerialNumber As System.Windows.Forms.ToolStripButton
    Friend WithEvents swflvSerialNumber As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SerialNumber_UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents ContextMenuStripSerialNumber As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents swftsmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SerialNumber_Label1 As System.Windows.Forms.Label
    Friend WithEvents SerialNumber_Label2 As System.Windows.Forms.Label
    Friend WithEvents SerialNumber_Label3 As System.Windows.Forms.Label
    Friend WithEvents SerialNumber_UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbOptionRename As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swftxtNameMenuSerial As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SerialNumber_Label5 As System.Windows.Forms.Label
    Friend WithEvents swfpbOptions As System.Windows.Forms.PictureBox
    Friend WithEvents swfpbHelp As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyButtonForce As ToolStripMenuItem
    Friend WithEvents CopyButtonUpdate As ToolStripMenuItem
End Class
End Namespace
