<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPDMReport
    Inherits System.Windows.Forms.UserControl

    'ucPDMReport remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucPDMReport))
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rapports depuis le menu          ", 5, 5)
        Me.ImageList10 = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ContextMenuPDMReport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.PDMReport_UserPanel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbClickPDMreport = New System.Windows.Forms.Label()
        Me.lbToAddPDMReport = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.swftvRapports = New System.Windows.Forms.TreeView()
        Me.PDMReport_swftsIco = New System.Windows.Forms.ToolStrip()
        Me.PDMReport_swftsAddRapport = New System.Windows.Forms.ToolStripButton()
        Me.PDMReport_swftsDelete = New System.Windows.Forms.ToolStripButton()
        Me.PDMReport_swftsOptions = New System.Windows.Forms.ToolStripButton()
        Me.swflInfoSQL = New System.Windows.Forms.Label()
        Me.ContextMenuPDMReport.SuspendLayout()
        Me.PDMReport_UserPanel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PDMReport_swftsIco.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList10
        '
        Me.ImageList10.ImageStream = CType(resources.GetObject("ImageList10.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList10.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList10.Images.SetKeyName(0, "Process.png")
        Me.ImageList10.Images.SetKeyName(1, "report.png")
        Me.ImageList10.Images.SetKeyName(2, "Group.png")
        Me.ImageList10.Images.SetKeyName(3, "User.png")
        Me.ImageList10.Images.SetKeyName(4, "Combo.png")
        Me.ImageList10.Images.SetKeyName(5, "PDM.png")
        Me.ImageList10.Images.SetKeyName(6, "Schedule.png")
        '
        'ContextMenuPDMReport
        '
        Me.ContextMenuPDMReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmModify, Me.swftsmPlay, Me.swftsmCopy, Me.swftsmPaste, Me.swftsmDelete, Me.swftsmUp, Me.swftsmDown})
        Me.ContextMenuPDMReport.Name = "ContextMenuStrip1"
        Me.ContextMenuPDMReport.Size = New System.Drawing.Size(174, 158)
        '
        'swftsmModify
        '
        Me.swftsmModify.Enabled = False
        Me.swftsmModify.Image = My.Resources.Resources.Modify
        Me.swftsmModify.Name = "swftsmModify"
        Me.swftsmModify.Size = New System.Drawing.Size(173, 22)
        Me.swftsmModify.Text = "Modifier le rapport"
        '
        'swftsmPlay
        '
        Me.swftsmPlay.Enabled = False
        Me.swftsmPlay.Image = My.Resources.Resources.PDMReport1
        Me.swftsmPlay.Name = "swftsmPlay"
        Me.swftsmPlay.Size = New System.Drawing.Size(173, 22)
        Me.swftsmPlay.Text = "Lancer le rapport"
        '
        'swftsmCopy
        '
        Me.swftsmCopy.Enabled = False
        Me.swftsmCopy.Image = My.Resources.Resources.Icons_Icons_tools_16x16_Copy
        Me.swftsmCopy.Name = "swftsmCopy"
        Me.swftsmCopy.Size = New System.Drawing.Size(173, 22)
        Me.swftsmCopy.Text = "Copier"
        Me.swftsmCopy.Visible = False
        '
        'swftsmPaste
        '
        Me.swftsmPaste.Enabled = False
        Me.swftsmPaste.Image = My.Resources.Resources.Icons_Icons_tools_16x16_Past
        Me.swftsmPaste.Name = "swftsmPaste"
        Me.swftsmPaste.Size = New System.Drawing.Size(173, 22)
        Me.swftsmPaste.Text = "Coller"
        Me.swftsmPaste.Visible = False
        '
        'swftsmDelete
        '
        Me.swftsmDelete.Enabled = False
        Me.swftsmDelete.Image = My.Resources.Resources.delete
        Me.swftsmDelete.Name = "swftsmDelete"
        Me.swftsmDelete.Size = New System.Drawing.Size(173, 22)
        Me.swftsmDelete.Text = "Supprimer"
        '
        'swftsmUp
        '
        Me.swftsmUp.Enabled = False
        Me.swftsmUp.Image = My.Resources.Resources.Up
        Me.swftsmUp.Name = "swftsmUp"
        Me.swftsmUp.Size = New System.Drawing.Size(173, 22)
        Me.swftsmUp.Text = "Monter"
        Me.swftsmUp.Visible = False
        '
        'swftsmDown
        '
        Me.swftsmDown.Enabled = False
        Me.swftsmDown.Image = My.Resources.Resources.Down
        Me.swftsmDown.Name = "swftsmDown"
        Me.swftsmDown.Size = New System.Drawing.Size(173, 22)
        Me.swftsmDown.Text = "Descendre"
        Me.swftsmDown.Visible = False
        '
        'PDMReport_UserPanel
        '
        Me.PDMReport_UserPanel.AlwaysRefresh = True
        Me.PDMReport_UserPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PDMReport_UserPanel.AutoScroll = True
        Me.PDMReport_UserPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMReport_UserPanel.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMReport_UserPanel.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMReport_UserPanel.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMReport_UserPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMReport_UserPanel.BorderWidht = 1
        Me.PDMReport_UserPanel.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.PDMReport_UserPanel.Controls.Add(Me.swflInfoSQL)
        Me.PDMReport_UserPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.PDMReport_UserPanel.Controls.Add(Me.swftvRapports)
        Me.PDMReport_UserPanel.Controls.Add(Me.PDMReport_swftsIco)
        Me.PDMReport_UserPanel.Expand = True
        Me.PDMReport_UserPanel.ExpandHight = 200
        Me.PDMReport_UserPanel.ForeColor = System.Drawing.Color.Black
        Me.PDMReport_UserPanel.Location = New System.Drawing.Point(0, 2)
        Me.PDMReport_UserPanel.Name = "PDMReport_UserPanel"
        Me.PDMReport_UserPanel.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Gradient_B
        Me.PDMReport_UserPanel.ShowHighlight = False
        Me.PDMReport_UserPanel.Size = New System.Drawing.Size(514, 338)
        Me.PDMReport_UserPanel.StepLine = 15
        Me.PDMReport_UserPanel.TabIndex = 34
        Me.PDMReport_UserPanel.Text = "PDMReport"
        Me.PDMReport_UserPanel.Title = "PDMReport"
        Me.PDMReport_UserPanel.TitleColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMReport_UserPanel.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbClickPDMreport, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbToAddPDMReport, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(9, 300)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(491, 35)
        Me.TableLayoutPanel1.TabIndex = 34
        '
        'lbClickPDMreport
        '
        Me.lbClickPDMreport.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbClickPDMreport.AutoSize = True
        Me.lbClickPDMreport.Location = New System.Drawing.Point(3, 8)
        Me.lbClickPDMreport.Name = "lbClickPDMreport"
        Me.lbClickPDMreport.Size = New System.Drawing.Size(83, 13)
        Me.lbClickPDMreport.TabIndex = 0
        Me.lbClickPDMreport.Text = "Cliquer sur l'icon"
        '
        'lbToAddPDMReport
        '
        Me.lbToAddPDMReport.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbToAddPDMReport.AutoSize = True
        Me.lbToAddPDMReport.Location = New System.Drawing.Point(112, 8)
        Me.lbToAddPDMReport.Name = "lbToAddPDMReport"
        Me.lbToAddPDMReport.Size = New System.Drawing.Size(173, 13)
        Me.lbToAddPDMReport.TabIndex = 1
        Me.lbToAddPDMReport.Text = "pour ajouter un rapport PDMReport"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(92, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(14, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'swftvRapports
        '
        Me.swftvRapports.AllowDrop = True
        Me.swftvRapports.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.swftvRapports.ContextMenuStrip = Me.ContextMenuPDMReport
        Me.swftvRapports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swftvRapports.HideSelection = False
        Me.swftvRapports.ImageIndex = 5
        Me.swftvRapports.ImageList = Me.ImageList10
        Me.swftvRapports.ItemHeight = 18
        Me.swftvRapports.Location = New System.Drawing.Point(9, 58)
        Me.swftvRapports.Name = "swftvRapports"
        TreeNode2.ImageIndex = 5
        TreeNode2.Name = "0"
        TreeNode2.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeNode2.SelectedImageIndex = 5
        TreeNode2.StateImageKey = "(aucun)"
        TreeNode2.Text = "Rapports depuis le menu          "
        Me.swftvRapports.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.swftvRapports.SelectedImageIndex = 5
        Me.swftvRapports.ShowNodeToolTips = True
        Me.swftvRapports.Size = New System.Drawing.Size(491, 218)
        Me.swftvRapports.StateImageList = Me.ImageList10
        Me.swftvRapports.TabIndex = 33
        '
        'PDMReport_swftsIco
        '
        Me.PDMReport_swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.PDMReport_swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PDMReport_swftsAddRapport, Me.PDMReport_swftsDelete, Me.PDMReport_swftsOptions})
        Me.PDMReport_swftsIco.Location = New System.Drawing.Point(9, 30)
        Me.PDMReport_swftsIco.Name = "PDMReport_swftsIco"
        Me.PDMReport_swftsIco.Size = New System.Drawing.Size(81, 25)
        Me.PDMReport_swftsIco.TabIndex = 28
        Me.PDMReport_swftsIco.Text = "ToolStrip1"
        '
        'PDMReport_swftsAddRapport
        '
        Me.PDMReport_swftsAddRapport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMReport_swftsAddRapport.Image = CType(resources.GetObject("PDMReport_swftsAddRapport.Image"), System.Drawing.Image)
        Me.PDMReport_swftsAddRapport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMReport_swftsAddRapport.Name = "PDMReport_swftsAddRapport"
        Me.PDMReport_swftsAddRapport.Size = New System.Drawing.Size(23, 22)
        Me.PDMReport_swftsAddRapport.Text = "ToolStripButton1"
        Me.PDMReport_swftsAddRapport.ToolTipText = "Ajouter un rapport depuis le menu"
        '
        'PDMReport_swftsDelete
        '
        Me.PDMReport_swftsDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMReport_swftsDelete.Image = CType(resources.GetObject("PDMReport_swftsDelete.Image"), System.Drawing.Image)
        Me.PDMReport_swftsDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMReport_swftsDelete.Name = "PDMReport_swftsDelete"
        Me.PDMReport_swftsDelete.Size = New System.Drawing.Size(23, 22)
        Me.PDMReport_swftsDelete.Text = "ToolStripButton1"
        Me.PDMReport_swftsDelete.ToolTipText = "Supprimer un rapport"
        '
        'PDMReport_swftsOptions
        '
        Me.PDMReport_swftsOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDMReport_swftsOptions.Image = CType(resources.GetObject("PDMReport_swftsOptions.Image"), System.Drawing.Image)
        Me.PDMReport_swftsOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDMReport_swftsOptions.Name = "PDMReport_swftsOptions"
        Me.PDMReport_swftsOptions.Size = New System.Drawing.Size(23, 22)
        Me.PDMReport_swftsOptions.Text = "ToolStripButton1"
        Me.PDMReport_swftsOptions.ToolTipText = "Options"
        '
        'swflInfoSQL
        '
        Me.swflInfoSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflInfoSQL.AutoSize = True
        Me.swflInfoSQL.Location = New System.Drawing.Point(12, 282)
        Me.swflInfoSQL.Name = "swflInfoSQL"
        Me.swflInfoSQL.Size = New System.Drawing.Size(422, 13)
        Me.swflInfoSQL.TabIndex = 35
        Me.swflInfoSQL.Text = "Cet outil nécessite une connexion SQL (Définie dans les options générales myPDMtoo" & _
    "ls)"
        '
        'ucPDMReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PDMReport_UserPanel)
        Me.Name = "ucPDMReport"
        Me.Size = New System.Drawing.Size(514, 343)
        Me.ContextMenuPDMReport.ResumeLayout(False)
        Me.PDMReport_UserPanel.ResumeLayout(False)
        Me.PDMReport_UserPanel.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PDMReport_swftsIco.ResumeLayout(False)
        Me.PDMReport_swftsIco.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PDMReport_UserPanel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PDMReport_swftsIco As System.Windows.Forms.ToolStrip
    Friend WithEvents PDMReport_swftsAddRapport As System.Windows.Forms.ToolStripButton
    Friend WithEvents PDMReport_swftsDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents PDMReport_swftsOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList10 As System.Windows.Forms.ImageList
    Friend WithEvents swftvRapports As System.Windows.Forms.TreeView
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ContextMenuPDMReport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents swftsmPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbClickPDMreport As System.Windows.Forms.Label
    Friend WithEvents lbToAddPDMReport As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents swflInfoSQL As System.Windows.Forms.Label

End Class
