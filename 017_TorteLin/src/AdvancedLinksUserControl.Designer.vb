<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedLinksUserControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvancedLinksUserControl))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AjouterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModifierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserPanel1 = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.DownButton = New System.Windows.Forms.Button()
        Me.UpButton = New System.Windows.Forms.Button()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.AddLinkButton = New System.Windows.Forms.ToolStripButton()
        Me.EditLinkButton = New System.Windows.Forms.ToolStripButton()
        Me.DeleteLinkButton = New System.Windows.Forms.ToolStripButton()
        Me.AdavncedLinkListView = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AjouterToolStripMenuItem, Me.ModifierToolStripMenuItem, Me.ToolStripSeparator1, Me.SupprimerToolStripMenuItem, Me.ToolStripSeparator2, Me.CopierToolStripMenuItem, Me.CollerToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(130, 126)
        '
        'AjouterToolStripMenuItem
        '
        Me.AjouterToolStripMenuItem.Image = CType(resources.GetObject("AjouterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AjouterToolStripMenuItem.Name = "AjouterToolStripMenuItem"
        Me.AjouterToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.AjouterToolStripMenuItem.Text = "Ajouter"
        '
        'ModifierToolStripMenuItem
        '
        Me.ModifierToolStripMenuItem.Image = CType(resources.GetObject("ModifierToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModifierToolStripMenuItem.Name = "ModifierToolStripMenuItem"
        Me.ModifierToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.ModifierToolStripMenuItem.Text = "Modifier"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(126, 6)
        '
        'SupprimerToolStripMenuItem
        '
        Me.SupprimerToolStripMenuItem.Image = CType(resources.GetObject("SupprimerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SupprimerToolStripMenuItem.Name = "SupprimerToolStripMenuItem"
        Me.SupprimerToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.SupprimerToolStripMenuItem.Text = "Supprimer"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(126, 6)
        '
        'CopierToolStripMenuItem
        '
        Me.CopierToolStripMenuItem.Image = CType(resources.GetObject("CopierToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopierToolStripMenuItem.Name = "CopierToolStripMenuItem"
        Me.CopierToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.CopierToolStripMenuItem.Text = "Copier"
        '
        'CollerToolStripMenuItem
        '
        Me.CollerToolStripMenuItem.Image = CType(resources.GetObject("CollerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CollerToolStripMenuItem.Name = "CollerToolStripMenuItem"
        Me.CollerToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.CollerToolStripMenuItem.Text = "Coller"
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.White
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.Gainsboro
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.BackColor
        Me.UserPanel1.Controls.Add(Me.DownButton)
        Me.UserPanel1.Controls.Add(Me.UpButton)
        Me.UserPanel1.Controls.Add(Me.ToolStrip2)
        Me.UserPanel1.Controls.Add(Me.AdavncedLinkListView)
        Me.UserPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.Location = New System.Drawing.Point(3, 0)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.Complet
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(644, 209)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 0
        Me.UserPanel1.Text = "Ajout de liens avancées"
        Me.UserPanel1.Title = "Ajout de liens avancées"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'DownButton
        '
        Me.DownButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DownButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DownButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.DownButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DownButton.Image = CType(resources.GetObject("DownButton.Image"), System.Drawing.Image)
        Me.DownButton.Location = New System.Drawing.Point(611, 138)
        Me.DownButton.Name = "DownButton"
        Me.DownButton.Size = New System.Drawing.Size(26, 48)
        Me.DownButton.TabIndex = 4
        Me.DownButton.UseVisualStyleBackColor = False
        '
        'UpButton
        '
        Me.UpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UpButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.UpButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UpButton.Image = CType(resources.GetObject("UpButton.Image"), System.Drawing.Image)
        Me.UpButton.Location = New System.Drawing.Point(611, 84)
        Me.UpButton.Name = "UpButton"
        Me.UpButton.Size = New System.Drawing.Size(26, 48)
        Me.UpButton.TabIndex = 3
        Me.UpButton.UseVisualStyleBackColor = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddLinkButton, Me.EditLinkButton, Me.DeleteLinkButton})
        Me.ToolStrip2.Location = New System.Drawing.Point(14, 29)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(81, 25)
        Me.ToolStrip2.TabIndex = 2
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'AddLinkButton
        '
        Me.AddLinkButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AddLinkButton.Image = CType(resources.GetObject("AddLinkButton.Image"), System.Drawing.Image)
        Me.AddLinkButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddLinkButton.Name = "AddLinkButton"
        Me.AddLinkButton.Size = New System.Drawing.Size(23, 22)
        Me.AddLinkButton.Text = "Add link"
        '
        'EditLinkButton
        '
        Me.EditLinkButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditLinkButton.Image = CType(resources.GetObject("EditLinkButton.Image"), System.Drawing.Image)
        Me.EditLinkButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditLinkButton.Name = "EditLinkButton"
        Me.EditLinkButton.Size = New System.Drawing.Size(23, 22)
        Me.EditLinkButton.Text = "Edit link"
        '
        'DeleteLinkButton
        '
        Me.DeleteLinkButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteLinkButton.Image = CType(resources.GetObject("DeleteLinkButton.Image"), System.Drawing.Image)
        Me.DeleteLinkButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteLinkButton.Name = "DeleteLinkButton"
        Me.DeleteLinkButton.Size = New System.Drawing.Size(23, 22)
        Me.DeleteLinkButton.Text = "Delete link"
        '
        'AdavncedLinkListView
        '
        Me.AdavncedLinkListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdavncedLinkListView.ContextMenuStrip = Me.ContextMenuStrip1
        Me.AdavncedLinkListView.FullRowSelect = True
        Me.AdavncedLinkListView.HideSelection = False
        Me.AdavncedLinkListView.Location = New System.Drawing.Point(14, 58)
        Me.AdavncedLinkListView.Name = "AdavncedLinkListView"
        Me.AdavncedLinkListView.Size = New System.Drawing.Size(591, 143)
        Me.AdavncedLinkListView.TabIndex = 0
        Me.AdavncedLinkListView.UseCompatibleStateImageBehavior = False
        Me.AdavncedLinkListView.View = System.Windows.Forms.View.Details
        '
        'AdvancedLinksUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.UserPanel1)
        Me.Name = "AdvancedLinksUserControl"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Size = New System.Drawing.Size(650, 212)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UserPanel1 As torneLix.RD.Tools.SmartCounter.UserPanel
    Friend WithEvents AdavncedLinkListView As ListView
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents AddLinkButton As ToolStripButton
    Friend WithEvents EditLinkButton As ToolStripButton
    Friend WithEvents DeleteLinkButton As ToolStripButton
    Friend WithEvents UpButton As Button
    Friend WithEvents DownButton As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AjouterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModifierToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents SupprimerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents CopierToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CollerToolStripMenuItem As ToolStripMenuItem
End Class
