<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffResults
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffResults))
        Me.swfcbCriteres = New System.Windows.Forms.ComboBox()
        Me.swfbFermer = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OuvrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllerAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtraireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchiverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddPDMRebuildToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfbRetour = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.swfpbProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swfsbAllExportExcel = New System.Windows.Forms.ToolStripButton()
        Me.swfsbAllExportExcelWithoutTab = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbOpen = New System.Windows.Forms.ToolStripButton()
        Me.swftsbGoTo = New System.Windows.Forms.ToolStripButton()
        Me.swftsbCheckout = New System.Windows.Forms.ToolStripButton()
        Me.swftsbCheckin = New System.Windows.Forms.ToolStripButton()
        Me.TreeListView1 = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.Title1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfcbCriteres
        '
        Me.swfcbCriteres.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbCriteres.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbCriteres.FormattingEnabled = True
        Me.swfcbCriteres.Location = New System.Drawing.Point(12, 70)
        Me.swfcbCriteres.Name = "swfcbCriteres"
        Me.swfcbCriteres.Size = New System.Drawing.Size(482, 21)
        Me.swfcbCriteres.TabIndex = 1
        '
        'swfbFermer
        '
        Me.swfbFermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbFermer.Location = New System.Drawing.Point(757, 449)
        Me.swfbFermer.Name = "swfbFermer"
        Me.swfbFermer.Size = New System.Drawing.Size(88, 26)
        Me.swfbFermer.TabIndex = 38
        Me.swfbFermer.Text = "Fermer"
        Me.swfbFermer.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OuvrirToolStripMenuItem, Me.AllerAToolStripMenuItem, Me.ExtraireToolStripMenuItem, Me.ArchiverToolStripMenuItem, Me.SupprimerToolStripMenuItem, Me.AddPDMRebuildToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(228, 136)
        '
        'OuvrirToolStripMenuItem
        '
        Me.OuvrirToolStripMenuItem.Image = CType(resources.GetObject("OuvrirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OuvrirToolStripMenuItem.Name = "OuvrirToolStripMenuItem"
        Me.OuvrirToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.OuvrirToolStripMenuItem.Text = "Ouvrir le/les fichier(s)"
        '
        'AllerAToolStripMenuItem
        '
        Me.AllerAToolStripMenuItem.Image = CType(resources.GetObject("AllerAToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AllerAToolStripMenuItem.Name = "AllerAToolStripMenuItem"
        Me.AllerAToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.AllerAToolStripMenuItem.Text = "Aller à ..."
        '
        'ExtraireToolStripMenuItem
        '
        Me.ExtraireToolStripMenuItem.Image = CType(resources.GetObject("ExtraireToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExtraireToolStripMenuItem.Name = "ExtraireToolStripMenuItem"
        Me.ExtraireToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ExtraireToolStripMenuItem.Text = "Extraire"
        '
        'ArchiverToolStripMenuItem
        '
        Me.ArchiverToolStripMenuItem.Image = CType(resources.GetObject("ArchiverToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ArchiverToolStripMenuItem.Name = "ArchiverToolStripMenuItem"
        Me.ArchiverToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ArchiverToolStripMenuItem.Text = "Archiver"
        '
        'SupprimerToolStripMenuItem
        '
        Me.SupprimerToolStripMenuItem.Image = CType(resources.GetObject("SupprimerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SupprimerToolStripMenuItem.Name = "SupprimerToolStripMenuItem"
        Me.SupprimerToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.SupprimerToolStripMenuItem.Text = "Supprimer"
        '
        'AddPDMRebuildToolStripMenuItem
        '
        Me.AddPDMRebuildToolStripMenuItem.Name = "AddPDMRebuildToolStripMenuItem"
        Me.AddPDMRebuildToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.AddPDMRebuildToolStripMenuItem.Text = "Ajouter à la liste PDMRebuild"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "search.png")
        Me.ImageList2.Images.SetKeyName(1, "Part-Suppress.png")
        Me.ImageList2.Images.SetKeyName(2, "Assembly-Suppress.png")
        Me.ImageList2.Images.SetKeyName(3, "Folder PDM.png")
        '
        'swfbRetour
        '
        Me.swfbRetour.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbRetour.Location = New System.Drawing.Point(660, 449)
        Me.swfbRetour.Name = "swfbRetour"
        Me.swfbRetour.Size = New System.Drawing.Size(88, 26)
        Me.swfbRetour.TabIndex = 40
        Me.swfbRetour.Text = "Retour"
        Me.swfbRetour.UseVisualStyleBackColor = True
        '
        'swfpbProgressBar
        '
        Me.swfpbProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbProgressBar.Location = New System.Drawing.Point(12, 450)
        Me.swfpbProgressBar.Name = "swfpbProgressBar"
        Me.swfpbProgressBar.Size = New System.Drawing.Size(642, 21)
        Me.swfpbProgressBar.TabIndex = 45
        Me.swfpbProgressBar.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 432)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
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
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Degrade
        Me.UserPanel1.Controls.Add(Me.ToolStrip1)
        Me.UserPanel1.Controls.Add(Me.TreeListView1)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(12, 97)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Full
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(836, 328)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 39
        Me.UserPanel1.Text = "Résultats de l'analyse"
        Me.UserPanel1.Title = "Résultats de l'analyse"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swfsbAllExportExcel, Me.swfsbAllExportExcelWithoutTab, Me.ToolStripSeparator1, Me.swftsbOpen, Me.swftsbGoTo, Me.swftsbCheckout, Me.swftsbCheckin})
        Me.ToolStrip1.Location = New System.Drawing.Point(20, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(156, 25)
        Me.ToolStrip1.TabIndex = 68
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swfsbAllExportExcel
        '
        Me.swfsbAllExportExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfsbAllExportExcel.Image = CType(resources.GetObject("swfsbAllExportExcel.Image"), System.Drawing.Image)
        Me.swfsbAllExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfsbAllExportExcel.Name = "swfsbAllExportExcel"
        Me.swfsbAllExportExcel.Size = New System.Drawing.Size(23, 22)
        Me.swfsbAllExportExcel.Text = "Export Excel"
        Me.swfsbAllExportExcel.ToolTipText = "Export Excel"
        '
        'swfsbAllExportExcelWithoutTab
        '
        Me.swfsbAllExportExcelWithoutTab.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfsbAllExportExcelWithoutTab.Image = CType(resources.GetObject("swfsbAllExportExcelWithoutTab.Image"), System.Drawing.Image)
        Me.swfsbAllExportExcelWithoutTab.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfsbAllExportExcelWithoutTab.Name = "swfsbAllExportExcelWithoutTab"
        Me.swfsbAllExportExcelWithoutTab.Size = New System.Drawing.Size(23, 22)
        Me.swfsbAllExportExcelWithoutTab.Text = "Export Excel sans Tab"
        Me.swfsbAllExportExcelWithoutTab.ToolTipText = "Export Excel sans Tabulation"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'swftsbOpen
        '
        Me.swftsbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbOpen.Enabled = False
        Me.swftsbOpen.Image = CType(resources.GetObject("swftsbOpen.Image"), System.Drawing.Image)
        Me.swftsbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbOpen.Name = "swftsbOpen"
        Me.swftsbOpen.Size = New System.Drawing.Size(23, 22)
        Me.swftsbOpen.Text = "ToolStripButton1"
        Me.swftsbOpen.ToolTipText = "Ouvrir"
        '
        'swftsbGoTo
        '
        Me.swftsbGoTo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbGoTo.Enabled = False
        Me.swftsbGoTo.Image = CType(resources.GetObject("swftsbGoTo.Image"), System.Drawing.Image)
        Me.swftsbGoTo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbGoTo.Name = "swftsbGoTo"
        Me.swftsbGoTo.Size = New System.Drawing.Size(23, 22)
        Me.swftsbGoTo.Text = "Ouvrir"
        Me.swftsbGoTo.ToolTipText = "Aller à..."
        '
        'swftsbCheckout
        '
        Me.swftsbCheckout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbCheckout.Enabled = False
        Me.swftsbCheckout.Image = CType(resources.GetObject("swftsbCheckout.Image"), System.Drawing.Image)
        Me.swftsbCheckout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbCheckout.Name = "swftsbCheckout"
        Me.swftsbCheckout.Size = New System.Drawing.Size(23, 22)
        Me.swftsbCheckout.Text = "ToolStripButton1"
        Me.swftsbCheckout.ToolTipText = "Extraire"
        '
        'swftsbCheckin
        '
        Me.swftsbCheckin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbCheckin.Enabled = False
        Me.swftsbCheckin.Image = CType(resources.GetObject("swftsbCheckin.Image"), System.Drawing.Image)
        Me.swftsbCheckin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbCheckin.Name = "swftsbCheckin"
        Me.swftsbCheckin.Size = New System.Drawing.Size(23, 22)
        Me.swftsbCheckin.Text = "ToolStripButton2"
        Me.swftsbCheckin.ToolTipText = "Archiver"
        '
        'TreeListView1
        '
        Me.TreeListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeListView1.AutoSort = True
        Me.TreeListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeListView1.Location = New System.Drawing.Point(20, 56)
        Me.TreeListView1.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.Standard
        Me.TreeListView1.mcProgressBar = Nothing
        Me.TreeListView1.Name = "TreeListView1"
        Me.TreeListView1.Size = New System.Drawing.Size(795, 253)
        Me.TreeListView1.TabIndex = 37
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(860, 65)
        Me.ElementHost1.TabIndex = 47
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.Title1
        '
        'swffResults
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(860, 484)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.swfpbProgressBar)
        Me.Controls.Add(Me.UserPanel1)
        Me.Controls.Add(Me.swfcbCriteres)
        Me.Controls.Add(Me.swfbFermer)
        Me.Controls.Add(Me.swfbRetour)
        Me.Controls.Add(Me.ElementHost1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDMCheck"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swfcbCriteres As System.Windows.Forms.ComboBox
    Friend WithEvents swfbFermer As System.Windows.Forms.Button
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents TreeListView1 As myPDMStandard2013.myPDMTreeListView.TreeListView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OuvrirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllerAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArchiverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfbRetour As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents swfsbAllExportExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents swfpbProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents swftsbOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbCheckout As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbCheckin As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfsbAllExportExcelWithoutTab As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsbGoTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents AddPDMRebuildToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupprimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend Title1 As RD.Controls.RdWpfTitle.UserControlTitle
End Class
