<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPreview
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.swfpbPreview = New System.Windows.Forms.PictureBox()
        Me.swfbClose = New System.Windows.Forms.Button()
        CType(Me.swfpbPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfpbPreview
        '
        Me.swfpbPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swfpbPreview.Location = New System.Drawing.Point(0, 0)
        Me.swfpbPreview.Name = "swfpbPreview"
        Me.swfpbPreview.Size = New System.Drawing.Size(410, 300)
        Me.swfpbPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.swfpbPreview.TabIndex = 0
        Me.swfpbPreview.TabStop = False
        '
        'swfbClose
        '
        Me.swfbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbClose.Location = New System.Drawing.Point(314, 261)
        Me.swfbClose.Name = "swfbClose"
        Me.swfbClose.Size = New System.Drawing.Size(80, 25)
        Me.swfbClose.TabIndex = 1
        Me.swfbClose.Text = "Fermer"
        Me.swfbClose.UseVisualStyleBackColor = True
        '
        'frmPreview
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(410, 300)
        Me.Controls.Add(Me.swfbClose)
        Me.Controls.Add(Me.swfpbPreview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(248, 191)
        Me.Name = "frmPreview"
        Me.Text = "Aperçu"
        Me.TopMost = True
        CType(Me.swfpbPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swfpbPreview As PictureBox
    Friend WithEvents swfbClose As Button
End Class
