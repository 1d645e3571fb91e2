Namespace PDMRebuild
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffListDocument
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffListDocument))
        Me.swfbClose = New System.Windows.Forms.Button()
        Me.swfbDelete = New System.Windows.Forms.Button()
        Me.swflvList = New System.Windows.Forms.ListView()
        Me.swfcmsCheck = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmAllCheched = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmAllUnCheched = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfbStartTask = New System.Windows.Forms.Button()
        Me.swfcmsCheck.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbClose
        '
        Me.swfbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbClose.Location = New System.Drawing.Point(442, 311)
        Me.swfbClose.Name = "swfbClose"
        Me.swfbClose.Size = New System.Drawing.Size(113, 26)
        Me.swfbClose.TabIndex = 1
        Me.swfbClose.Text = "Fermer"
        Me.swfbClose.UseVisualStyleBackColor = True
        '
        'swfbDelete
        '
        Me.swfbDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbDelete.Location = New System.Drawing.Point(323, 311)
        Me.swfbDelete.Name = "swfbDelete"
        Me.swfbDelete.Size = New System.Drawing.Size(113, 26)
        Me.swfbDelete.TabIndex = 1
        Me.swfbDelete.Text = "Supprimer"
        Me.swfbDelete.UseVisualStyleBackColor = True
        '
        'swflvList
        '
        Me.swflvList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvList.ContextMenuStrip = Me.swfcmsCheck
        Me.swflvList.FullRowSelect = True
        Me.swflvList.Location = New System.Drawing.Point(12, 29)
        Me.swflvList.Name = "swflvList"
        Me.swflvList.Size = New System.Drawing.Size(543, 276)
        Me.swflvList.SmallImageList = Me.ImageList
        Me.swflvList.TabIndex = 2
        Me.swflvList.UseCompatibleStateImageBehavior = False
        Me.swflvList.View = System.Windows.Forms.View.Details
        '
        'swfcmsCheck
        '
        Me.swfcmsCheck.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmAllCheched, Me.swftsmAllUnCheched})
        Me.swfcmsCheck.Name = "swfcmsCheck"
        Me.swfcmsCheck.Size = New System.Drawing.Size(152, 48)
        '
        'swftsmAllCheched
        '
        Me.swftsmAllCheched.Image = CType(resources.GetObject("swftsmAllCheched.Image"), System.Drawing.Image)
        Me.swftsmAllCheched.Name = "swftsmAllCheched"
        Me.swftsmAllCheched.Size = New System.Drawing.Size(151, 22)
        Me.swftsmAllCheched.Text = "Tous cocher"
        '
        'swftsmAllUnCheched
        '
        Me.swftsmAllUnCheched.Image = CType(resources.GetObject("swftsmAllUnCheched.Image"), System.Drawing.Image)
        Me.swftsmAllUnCheched.Name = "swftsmAllUnCheched"
        Me.swftsmAllUnCheched.Size = New System.Drawing.Size(151, 22)
        Me.swftsmAllUnCheched.Text = "Tous décocher"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Part-2017-16.png")
        Me.ImageList.Images.SetKeyName(1, "Assembly-2017-16.png")
        Me.ImageList.Images.SetKeyName(2, "Drawing-2017-16.png")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(246, 13)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Liste des documents en attente de reconstuction : "
        '
        'swfbStartTask
        '
        Me.swfbStartTask.Location = New System.Drawing.Point(203, 311)
        Me.swfbStartTask.Name = "swfbStartTask"
        Me.swfbStartTask.Size = New System.Drawing.Size(114, 26)
        Me.swfbStartTask.TabIndex = 60
        Me.swfbStartTask.Text = "Lancer la tache"
        Me.swfbStartTask.UseVisualStyleBackColor = True
        Me.swfbStartTask.Visible = False
        '
        'swffListDocument
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(567, 348)
        Me.Controls.Add(Me.swfbStartTask)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.swflvList)
        Me.Controls.Add(Me.swfbDelete)
        Me.Controls.Add(Me.swfbClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffListDocument"
        Me.Text = "PDMRebuild -Liste d'attente"
        Me.swfcmsCheck.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents swfbClose As Button
    Friend WithEvents swfbDelete As Button
    Friend WithEvents swflvList As ListView
    Friend WithEvents ImageList As ImageList
    Friend WithEvents Label1 As Label
    Friend WithEvents swfcmsCheck As ContextMenuStrip
    Friend WithEvents swftsmAllCheched As ToolStripMenuItem
    Friend WithEvents swftsmAllUnCheched As ToolStripMenuItem
    Friend WithEvents swfbStartTask As Button
End Class
End Namespace
