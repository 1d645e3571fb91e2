Namespace PDMRebuild
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffAddFileToRebuild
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffAddFileToRebuild))
        Me.swftvListDoc = New System.Windows.Forms.TreeView()
        Me.swfcmsCheck = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmAllCheched = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmAllUnCheched = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swftsbAllCheched = New System.Windows.Forms.ToolStripButton()
        Me.swftsbAllUnCheched = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfcmsCheck.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swftvListDoc
        '
        Me.swftvListDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.swftvListDoc.CheckBoxes = True
        Me.swftvListDoc.ContextMenuStrip = Me.swfcmsCheck
        Me.swftvListDoc.ImageIndex = 0
        Me.swftvListDoc.ImageList = Me.ImageList
        Me.swftvListDoc.Location = New System.Drawing.Point(12, 67)
        Me.swftvListDoc.Name = "swftvListDoc"
        Me.swftvListDoc.SelectedImageIndex = 0
        Me.swftvListDoc.Size = New System.Drawing.Size(409, 285)
        Me.swftvListDoc.TabIndex = 0
        '
        'swfcmsCheck
        '
        Me.swfcmsCheck.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmAllCheched, Me.swftsmAllUnCheched})
        Me.swfcmsCheck.Name = "swfcmsCheck"
        Me.swfcmsCheck.Size = New System.Drawing.Size(210, 48)
        '
        'swftsmAllCheched
        '
        Me.swftsmAllCheched.Image = CType(resources.GetObject("swftsmAllCheched.Image"), System.Drawing.Image)
        Me.swftsmAllCheched.Name = "swftsmAllCheched"
        Me.swftsmAllCheched.Size = New System.Drawing.Size(209, 22)
        Me.swftsmAllCheched.Text = "Cocher tous les enfants"
        '
        'swftsmAllUnCheched
        '
        Me.swftsmAllUnCheched.Image = CType(resources.GetObject("swftsmAllUnCheched.Image"), System.Drawing.Image)
        Me.swftsmAllUnCheched.Name = "swftsmAllUnCheched"
        Me.swftsmAllUnCheched.Size = New System.Drawing.Size(209, 22)
        Me.swftsmAllUnCheched.Text = "Décocher tous les enfants"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Part-2017-16.png")
        Me.ImageList.Images.SetKeyName(1, "Assembly-2017-16.png")
        Me.ImageList.Images.SetKeyName(2, "Drawing-2017-16.png")
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(333, 363)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 57
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.Location = New System.Drawing.Point(239, 363)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(88, 26)
        Me.swfbApply.TabIndex = 56
        Me.swfbApply.Text = "Appliquer"
        Me.swfbApply.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Liste des documents à reconstruire : "
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbAllCheched, Me.swftsbAllUnCheched, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(12, 39)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(95, 25)
        Me.ToolStrip1.TabIndex = 59
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swftsbAllCheched
        '
        Me.swftsbAllCheched.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAllCheched.Image = CType(resources.GetObject("swftsbAllCheched.Image"), System.Drawing.Image)
        Me.swftsbAllCheched.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAllCheched.Name = "swftsbAllCheched"
        Me.swftsbAllCheched.Size = New System.Drawing.Size(23, 22)
        Me.swftsbAllCheched.Text = "Tous cocher"
        '
        'swftsbAllUnCheched
        '
        Me.swftsbAllUnCheched.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAllUnCheched.Image = CType(resources.GetObject("swftsbAllUnCheched.Image"), System.Drawing.Image)
        Me.swftsbAllUnCheched.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAllUnCheched.Name = "swftsbAllUnCheched"
        Me.swftsbAllUnCheched.Size = New System.Drawing.Size(23, 22)
        Me.swftsbAllUnCheched.Text = "Tous decocher"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'swffAddFileToRebuild
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(433, 400)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.swftvListDoc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffAddFileToRebuild"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PDMRebuild - Ajout de document"
        Me.swfcmsCheck.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swftvListDoc As TreeView
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfbApply As Button
    Friend WithEvents ImageList As ImageList
    Friend WithEvents Label1 As Label
    Friend WithEvents swfcmsCheck As ContextMenuStrip
    Friend WithEvents swftsmAllCheched As ToolStripMenuItem
    Friend WithEvents swftsmAllUnCheched As ToolStripMenuItem
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents swftsbAllCheched As ToolStripButton
    Friend WithEvents swftsbAllUnCheched As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
End Class
End Namespace
