<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucList))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swfbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.swfbUnSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.swflFilter = New System.Windows.Forms.ToolStripLabel()
        Me.swftxtSelect = New System.Windows.Forms.ToolStripTextBox()
        Me.swflbItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swfbSelectAll, Me.swfbUnSelectAll, Me.swflFilter, Me.swftxtSelect})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(369, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swfbSelectAll
        '
        Me.swfbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbSelectAll.Image = CType(resources.GetObject("swfbSelectAll.Image"), System.Drawing.Image)
        Me.swfbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbSelectAll.Name = "swfbSelectAll"
        Me.swfbSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.swfbSelectAll.Text = "Tous séléctionner"
        '
        'swfbUnSelectAll
        '
        Me.swfbUnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbUnSelectAll.Image = CType(resources.GetObject("swfbUnSelectAll.Image"), System.Drawing.Image)
        Me.swfbUnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbUnSelectAll.Name = "swfbUnSelectAll"
        Me.swfbUnSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.swfbUnSelectAll.Text = "Tous désélectionner"
        '
        'swflFilter
        '
        Me.swflFilter.Image = CType(resources.GetObject("swflFilter.Image"), System.Drawing.Image)
        Me.swflFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.swflFilter.Name = "swflFilter"
        Me.swflFilter.Size = New System.Drawing.Size(20, 22)
        '
        'swftxtSelect
        '
        Me.swftxtSelect.Name = "swftxtSelect"
        Me.swftxtSelect.Size = New System.Drawing.Size(150, 25)
        '
        'swflbItems
        '
        Me.swflbItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflbItems.CheckBoxes = True
        Me.swflbItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.swflbItems.FullRowSelect = True
        Me.swflbItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.swflbItems.HideSelection = False
        Me.swflbItems.Location = New System.Drawing.Point(0, 28)
        Me.swflbItems.Name = "swflbItems"
        Me.swflbItems.ShowGroups = False
        Me.swflbItems.Size = New System.Drawing.Size(369, 123)
        Me.swflbItems.TabIndex = 5
        Me.swflbItems.UseCompatibleStateImageBehavior = False
        Me.swflbItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 150
        '
        'ucList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.swflbItems)
        Me.Name = "ucList"
        Me.Size = New System.Drawing.Size(369, 151)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents swfbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbUnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents swflFilter As System.Windows.Forms.ToolStripLabel
    Friend WithEvents swftxtSelect As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents swflbItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader

End Class
