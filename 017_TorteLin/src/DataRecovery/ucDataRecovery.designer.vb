Namespace DataRecovery
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDataRecovery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDataRecovery))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AjouterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModifierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopierLesArgumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UserPanel6 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpbDataRecovery = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataRecovery_swfcbActivate = New System.Windows.Forms.CheckBox()
        Me.swftxtNameContextDataRecovery = New System.Windows.Forms.TextBox()
        Me.swfbStartDataRecovery = New System.Windows.Forms.Button()
        Me.DataRecovery_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpbHelp = New System.Windows.Forms.PictureBox()
        Me.BtnDownItem = New System.Windows.Forms.Button()
        Me.btnUpItem = New System.Windows.Forms.Button()
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.swftsAddMenu = New System.Windows.Forms.ToolStripButton()
        Me.swftsModifyMenu = New System.Windows.Forms.ToolStripButton()
        Me.swftsDeleteMenu = New System.Windows.Forms.ToolStripButton()
        Me.swflvMenus = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.UserPanel6.SuspendLayout()
        CType(Me.swfpbDataRecovery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.DataRecovery_UserPanel1.SuspendLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swftsIco.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AjouterToolStripMenuItem, Me.ModifierToolStripMenuItem, Me.SupprimerToolStripMenuItem, Me.ToolStripSeparator1, Me.CopierLesArgumentsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(187, 98)
        '
        'AjouterToolStripMenuItem
        '
        Me.AjouterToolStripMenuItem.Image = CType(resources.GetObject("AjouterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AjouterToolStripMenuItem.Name = "AjouterToolStripMenuItem"
        Me.AjouterToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AjouterToolStripMenuItem.Text = "Ajouter"
        '
        'ModifierToolStripMenuItem
        '
        Me.ModifierToolStripMenuItem.Image = CType(resources.GetObject("ModifierToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModifierToolStripMenuItem.Name = "ModifierToolStripMenuItem"
        Me.ModifierToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ModifierToolStripMenuItem.Text = "Modifier"
        '
        'SupprimerToolStripMenuItem
        '
        Me.SupprimerToolStripMenuItem.Image = CType(resources.GetObject("SupprimerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SupprimerToolStripMenuItem.Name = "SupprimerToolStripMenuItem"
        Me.SupprimerToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.SupprimerToolStripMenuItem.Text = "Supprimer"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(183, 6)
        '
        'CopierLesArgumentsToolStripMenuItem
        '
        Me.CopierLesArgumentsToolStripMenuItem.Image = CType(resources.GetObject("CopierLesArgumentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopierLesArgumentsToolStripMenuItem.Name = "CopierLesArgumentsToolStripMenuItem"
        Me.CopierLesArgumentsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CopierLesArgumentsToolStripMenuItem.Text = "Copier les arguments"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Icône DataRecovery.ico")
        '
        'UserPanel6
        '
        Me.UserPanel6.AlwaysRefresh = True
        Me.UserPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel6.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel6.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel6.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel6.BorderWidht = 1
        Me.UserPanel6.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.L2H
        Me.UserPanel6.Controls.Add(Me.swfpbDataRecovery)
        Me.UserPanel6.Controls.Add(Me.TableLayoutPanel9)
        Me.UserPanel6.Controls.Add(Me.swfbStartDataRecovery)
        Me.UserPanel6.Expand = True
        Me.UserPanel6.ExpandHight = 200
        Me.UserPanel6.ForeColor = System.Drawing.Color.Black
        Me.UserPanel6.Location = New System.Drawing.Point(3, 3)
        Me.UserPanel6.Name = "UserPanel6"
        Me.UserPanel6.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.OneLine
        Me.UserPanel6.ShowHighlight = True
        Me.UserPanel6.Size = New System.Drawing.Size(696, 99)
        Me.UserPanel6.StepLine = 15
        Me.UserPanel6.TabIndex = 8
        Me.UserPanel6.Text = "Options"
        Me.UserPanel6.Title = "Options"
        Me.UserPanel6.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel6.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfpbDataRecovery
        '
        Me.swfpbDataRecovery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbDataRecovery.BackColor = System.Drawing.Color.Transparent
        Me.swfpbDataRecovery.Image = CType(resources.GetObject("swfpbDataRecovery.Image"), System.Drawing.Image)
        Me.swfpbDataRecovery.Location = New System.Drawing.Point(673, 3)
        Me.swfpbDataRecovery.Name = "swfpbDataRecovery"
        Me.swfpbDataRecovery.Size = New System.Drawing.Size(20, 20)
        Me.swfpbDataRecovery.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbDataRecovery.TabIndex = 93
        Me.swfpbDataRecovery.TabStop = False
        Me.swfpbDataRecovery.Tag = "DataRecovery"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.DataRecovery_swfcbActivate, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.swftxtNameContextDataRecovery, 1, 0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(12, 31)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(670, 26)
        Me.TableLayoutPanel9.TabIndex = 8
        '
        'DataRecovery_swfcbActivate
        '
        Me.DataRecovery_swfcbActivate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DataRecovery_swfcbActivate.AutoSize = True
        Me.DataRecovery_swfcbActivate.Location = New System.Drawing.Point(3, 4)
        Me.DataRecovery_swfcbActivate.Name = "DataRecovery_swfcbActivate"
        Me.DataRecovery_swfcbActivate.Size = New System.Drawing.Size(203, 17)
        Me.DataRecovery_swfcbActivate.TabIndex = 1
        Me.DataRecovery_swfcbActivate.Text = "Activer l'outil dans le menu contextuel"
        Me.DataRecovery_swfcbActivate.UseVisualStyleBackColor = True
        '
        'swftxtNameContextDataRecovery
        '
        Me.swftxtNameContextDataRecovery.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameContextDataRecovery.Location = New System.Drawing.Point(212, 3)
        Me.swftxtNameContextDataRecovery.Name = "swftxtNameContextDataRecovery"
        Me.swftxtNameContextDataRecovery.Size = New System.Drawing.Size(455, 20)
        Me.swftxtNameContextDataRecovery.TabIndex = 67
        '
        'swfbStartDataRecovery
        '
        Me.swfbStartDataRecovery.Location = New System.Drawing.Point(259, 63)
        Me.swfbStartDataRecovery.Name = "swfbStartDataRecovery"
        Me.swfbStartDataRecovery.Size = New System.Drawing.Size(156, 26)
        Me.swfbStartDataRecovery.TabIndex = 68
        Me.swfbStartDataRecovery.Text = "Lancer DataRecovery"
        Me.swfbStartDataRecovery.UseVisualStyleBackColor = True
        '
        'DataRecovery_UserPanel1
        '
        Me.DataRecovery_UserPanel1.AlwaysRefresh = True
        Me.DataRecovery_UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataRecovery_UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DataRecovery_UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.DataRecovery_UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataRecovery_UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.DataRecovery_UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.DataRecovery_UserPanel1.BorderWidht = 1
        Me.DataRecovery_UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.L2H
        Me.DataRecovery_UserPanel1.Controls.Add(Me.swfpbHelp)
        Me.DataRecovery_UserPanel1.Controls.Add(Me.BtnDownItem)
        Me.DataRecovery_UserPanel1.Controls.Add(Me.btnUpItem)
        Me.DataRecovery_UserPanel1.Controls.Add(Me.swftsIco)
        Me.DataRecovery_UserPanel1.Controls.Add(Me.swflvMenus)
        Me.DataRecovery_UserPanel1.Expand = True
        Me.DataRecovery_UserPanel1.ExpandHight = 200
        Me.DataRecovery_UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.DataRecovery_UserPanel1.Location = New System.Drawing.Point(3, 108)
        Me.DataRecovery_UserPanel1.Name = "DataRecovery_UserPanel1"
        Me.DataRecovery_UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.OneLine
        Me.DataRecovery_UserPanel1.ShowHighlight = True
        Me.DataRecovery_UserPanel1.Size = New System.Drawing.Size(699, 303)
        Me.DataRecovery_UserPanel1.StepLine = 15
        Me.DataRecovery_UserPanel1.TabIndex = 2
        Me.DataRecovery_UserPanel1.Tag = "DataRecovery9"
        Me.DataRecovery_UserPanel1.Text = "Liste des menus personnalisés"
        Me.DataRecovery_UserPanel1.Title = "Liste des menus personnalisés"
        Me.DataRecovery_UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.DataRecovery_UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfpbHelp
        '
        Me.swfpbHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbHelp.BackColor = System.Drawing.Color.Transparent
        Me.swfpbHelp.Image = CType(resources.GetObject("swfpbHelp.Image"), System.Drawing.Image)
        Me.swfpbHelp.Location = New System.Drawing.Point(676, 3)
        Me.swfpbHelp.Name = "swfpbHelp"
        Me.swfpbHelp.Size = New System.Drawing.Size(20, 20)
        Me.swfpbHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbHelp.TabIndex = 94
        Me.swfpbHelp.TabStop = False
        Me.swfpbHelp.Tag = "DynamicList"
        '
        'BtnDownItem
        '
        Me.BtnDownItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnDownItem.Font = New System.Drawing.Font("Wingdings", 14.25!)
        Me.BtnDownItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.BtnDownItem.Location = New System.Drawing.Point(653, 172)
        Me.BtnDownItem.Name = "BtnDownItem"
        Me.BtnDownItem.Size = New System.Drawing.Size(31, 45)
        Me.BtnDownItem.TabIndex = 93
        Me.BtnDownItem.Text = "ê"
        Me.BtnDownItem.UseVisualStyleBackColor = True
        '
        'btnUpItem
        '
        Me.btnUpItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnUpItem.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnUpItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnUpItem.Location = New System.Drawing.Point(653, 121)
        Me.btnUpItem.Name = "btnUpItem"
        Me.btnUpItem.Size = New System.Drawing.Size(31, 45)
        Me.btnUpItem.TabIndex = 92
        Me.btnUpItem.Text = "é"
        Me.btnUpItem.UseVisualStyleBackColor = True
        '
        'swftsIco
        '
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsAddMenu, Me.swftsModifyMenu, Me.swftsDeleteMenu})
        Me.swftsIco.Location = New System.Drawing.Point(18, 31)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(81, 25)
        Me.swftsIco.TabIndex = 2
        Me.swftsIco.Text = "ToolStrip1"
        '
        'swftsAddMenu
        '
        Me.swftsAddMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddMenu.Image = CType(resources.GetObject("swftsAddMenu.Image"), System.Drawing.Image)
        Me.swftsAddMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddMenu.Name = "swftsAddMenu"
        Me.swftsAddMenu.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddMenu.Text = "ToolStripButton1"
        Me.swftsAddMenu.ToolTipText = "Ajouter un groupe"
        '
        'swftsModifyMenu
        '
        Me.swftsModifyMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsModifyMenu.Image = CType(resources.GetObject("swftsModifyMenu.Image"), System.Drawing.Image)
        Me.swftsModifyMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsModifyMenu.Name = "swftsModifyMenu"
        Me.swftsModifyMenu.Size = New System.Drawing.Size(23, 22)
        Me.swftsModifyMenu.Text = "ToolStripButton1"
        Me.swftsModifyMenu.ToolTipText = "Modifier"
        '
        'swftsDeleteMenu
        '
        Me.swftsDeleteMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsDeleteMenu.Image = CType(resources.GetObject("swftsDeleteMenu.Image"), System.Drawing.Image)
        Me.swftsDeleteMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsDeleteMenu.Name = "swftsDeleteMenu"
        Me.swftsDeleteMenu.Size = New System.Drawing.Size(23, 22)
        Me.swftsDeleteMenu.Text = "ToolStripButton1"
        Me.swftsDeleteMenu.ToolTipText = "Supprimer"
        '
        'swflvMenus
        '
        Me.swflvMenus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvMenus.CheckBoxes = True
        Me.swflvMenus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.swflvMenus.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvMenus.FullRowSelect = True
        Me.swflvMenus.HideSelection = False
        Me.swflvMenus.Location = New System.Drawing.Point(18, 59)
        Me.swflvMenus.MultiSelect = False
        Me.swflvMenus.Name = "swflvMenus"
        Me.swflvMenus.Size = New System.Drawing.Size(629, 230)
        Me.swflvMenus.SmallImageList = Me.ImageList1
        Me.swflvMenus.TabIndex = 0
        Me.swflvMenus.UseCompatibleStateImageBehavior = False
        Me.swflvMenus.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nom"
        Me.ColumnHeader1.Width = 250
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 400
        '
        'ucDataRecovery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UserPanel6)
        Me.Controls.Add(Me.DataRecovery_UserPanel1)
        Me.Name = "ucDataRecovery"
        Me.Size = New System.Drawing.Size(705, 414)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.UserPanel6.ResumeLayout(False)
        Me.UserPanel6.PerformLayout()
        CType(Me.swfpbDataRecovery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.DataRecovery_UserPanel1.ResumeLayout(False)
        Me.DataRecovery_UserPanel1.PerformLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataRecovery_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfpbHelp As System.Windows.Forms.PictureBox
    Friend WithEvents BtnDownItem As System.Windows.Forms.Button
    Friend WithEvents btnUpItem As System.Windows.Forms.Button
    Friend WithEvents swftsIco As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsAddMenu As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsModifyMenu As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsDeleteMenu As System.Windows.Forms.ToolStripButton
    Friend WithEvents swflvMenus As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AjouterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModifierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopierLesArgumentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SupprimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserPanel6 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfpbDataRecovery As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataRecovery_swfcbActivate As System.Windows.Forms.CheckBox
    Friend WithEvents swftxtNameContextDataRecovery As System.Windows.Forms.TextBox
    Friend WithEvents swfbStartDataRecovery As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

End Class
End Namespace
