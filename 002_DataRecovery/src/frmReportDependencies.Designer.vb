<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportDependencies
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportDependencies))
        Me.swfilIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.swfbClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmsMainMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiGoTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftCopyRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftbCopySearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmCopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swfbApplySeach = New System.Windows.Forms.Button()
        Me.swfCheckMultiAuto = New System.Windows.Forms.CheckBox()
        Me.swffTreeListView = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.cmsMainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfilIcons
        '
        Me.swfilIcons.ImageStream = CType(resources.GetObject("swfilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIcons.Images.SetKeyName(0, "Part-2017-16.png")
        Me.swfilIcons.Images.SetKeyName(1, "Assembly-2017-16.png")
        Me.swfilIcons.Images.SetKeyName(2, "Drawing-2017-16.png")
        Me.swfilIcons.Images.SetKeyName(3, "warning.png")
        '
        'swfbClose
        '
        Me.swfbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbClose.Location = New System.Drawing.Point(688, 479)
        Me.swfbClose.Name = "swfbClose"
        Me.swfbClose.Size = New System.Drawing.Size(98, 26)
        Me.swfbClose.TabIndex = 1
        Me.swfbClose.Text = "Fermer"
        Me.swfbClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 473)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(422, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Attention: les références de contexte ne sont pas présente en tant que liens dans" &
    " ePDM"
        '
        'cmsMainMenu
        '
        Me.cmsMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGoTo, Me.ToolStripSeparator2, Me.swftCopyRef, Me.swftbCopySearch, Me.ToolStripSeparator3, Me.swftsmCopy, Me.swftsmCopyAll, Me.ToolStripSeparator4, Me.tsmiCollapseAll, Me.tsmiExpandAll, Me.ToolStripSeparator1})
        Me.cmsMainMenu.Name = "cmsMainMenu"
        Me.cmsMainMenu.Size = New System.Drawing.Size(247, 182)
        Me.cmsMainMenu.Text = "Menu général"
        '
        'tsmiGoTo
        '
        Me.tsmiGoTo.Image = CType(resources.GetObject("tsmiGoTo.Image"), System.Drawing.Image)
        Me.tsmiGoTo.Name = "tsmiGoTo"
        Me.tsmiGoTo.Size = New System.Drawing.Size(246, 22)
        Me.tsmiGoTo.Text = "Aller à ..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(243, 6)
        '
        'swftCopyRef
        '
        Me.swftCopyRef.Image = CType(resources.GetObject("swftCopyRef.Image"), System.Drawing.Image)
        Me.swftCopyRef.Name = "swftCopyRef"
        Me.swftCopyRef.Size = New System.Drawing.Size(246, 22)
        Me.swftCopyRef.Text = "Copier la référence"
        '
        'swftbCopySearch
        '
        Me.swftbCopySearch.Image = CType(resources.GetObject("swftbCopySearch.Image"), System.Drawing.Image)
        Me.swftbCopySearch.Name = "swftbCopySearch"
        Me.swftbCopySearch.Size = New System.Drawing.Size(246, 22)
        Me.swftbCopySearch.Text = "Copier le resultat de la recherche"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(243, 6)
        '
        'swftsmCopy
        '
        Me.swftsmCopy.Image = CType(resources.GetObject("swftsmCopy.Image"), System.Drawing.Image)
        Me.swftsmCopy.Name = "swftsmCopy"
        Me.swftsmCopy.Size = New System.Drawing.Size(246, 22)
        Me.swftsmCopy.Text = "Copier"
        '
        'swftsmCopyAll
        '
        Me.swftsmCopyAll.Image = CType(resources.GetObject("swftsmCopyAll.Image"), System.Drawing.Image)
        Me.swftsmCopyAll.Name = "swftsmCopyAll"
        Me.swftsmCopyAll.Size = New System.Drawing.Size(246, 22)
        Me.swftsmCopyAll.Text = "Copier la liste"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(243, 6)
        '
        'tsmiCollapseAll
        '
        Me.tsmiCollapseAll.Image = CType(resources.GetObject("tsmiCollapseAll.Image"), System.Drawing.Image)
        Me.tsmiCollapseAll.Name = "tsmiCollapseAll"
        Me.tsmiCollapseAll.Size = New System.Drawing.Size(246, 22)
        Me.tsmiCollapseAll.Text = "Réduire tout"
        '
        'tsmiExpandAll
        '
        Me.tsmiExpandAll.Image = CType(resources.GetObject("tsmiExpandAll.Image"), System.Drawing.Image)
        Me.tsmiExpandAll.Name = "tsmiExpandAll"
        Me.tsmiExpandAll.Size = New System.Drawing.Size(246, 22)
        Me.tsmiExpandAll.Text = "Développer tout"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(243, 6)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(336, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Analyse des références externe SolidWorks non présente dans ePDM"
        '
        'swfbApplySeach
        '
        Me.swfbApplySeach.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApplySeach.Location = New System.Drawing.Point(584, 479)
        Me.swfbApplySeach.Name = "swfbApplySeach"
        Me.swfbApplySeach.Size = New System.Drawing.Size(98, 26)
        Me.swfbApplySeach.TabIndex = 1
        Me.swfbApplySeach.Text = "Résoudre"
        Me.swfbApplySeach.UseVisualStyleBackColor = True
        '
        'swfCheckMultiAuto
        '
        Me.swfCheckMultiAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swfCheckMultiAuto.AutoSize = True
        Me.swfCheckMultiAuto.Location = New System.Drawing.Point(15, 494)
        Me.swfCheckMultiAuto.Name = "swfCheckMultiAuto"
        Me.swfCheckMultiAuto.Size = New System.Drawing.Size(324, 17)
        Me.swfCheckMultiAuto.TabIndex = 5
        Me.swfCheckMultiAuto.Text = "Prendre en compte la colonne qui résoud les résultats multiples "
        Me.swfCheckMultiAuto.UseVisualStyleBackColor = True
        '
        'swffTreeListView
        '
        Me.swffTreeListView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.swffTreeListView.AutoSort = True
        Me.swffTreeListView.Location = New System.Drawing.Point(12, 38)
        Me.swffTreeListView.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.None
        Me.swffTreeListView.mcProgressBar = Nothing
        Me.swffTreeListView.Name = "swffTreeListView"
        Me.swffTreeListView.Size = New System.Drawing.Size(774, 427)
        Me.swffTreeListView.TabIndex = 0
        '
        'frmReportDependencies
        '
        Me.AcceptButton = Me.swfbClose
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(798, 517)
        Me.Controls.Add(Me.swfCheckMultiAuto)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.swfbApplySeach)
        Me.Controls.Add(Me.swfbClose)
        Me.Controls.Add(Me.swffTreeListView)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(814, 556)
        Me.Name = "frmReportDependencies"
        Me.Text = "Analyse des références rompu (Dependencies)"
        Me.TopMost = True
        Me.cmsMainMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents swffTreeListView As myPDMStandard2013.myPDMTreeListView.TreeListView
    Friend WithEvents swfilIcons As ImageList
    Friend WithEvents swfbClose As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents cmsMainMenu As ContextMenuStrip
    Friend WithEvents tsmiGoTo As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsmiCollapseAll As ToolStripMenuItem
    Friend WithEvents tsmiExpandAll As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents swftsmCopyAll As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Label2 As Label
    Friend WithEvents swftsmCopy As ToolStripMenuItem
    Friend WithEvents swftCopyRef As ToolStripMenuItem
    Friend WithEvents swftbCopySearch As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents swfbApplySeach As Button
    Friend WithEvents swfCheckMultiAuto As CheckBox
End Class
