<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Source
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Source))
    Me.swftSource = New System.Windows.Forms.TextBox()
    Me.swfbCancel = New System.Windows.Forms.Button()
    Me.swfbOk = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'swftSource
    '
    Me.swftSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.swftSource.Location = New System.Drawing.Point(12, 12)
    Me.swftSource.Multiline = True
    Me.swftSource.Name = "swftSource"
    Me.swftSource.ScrollBars = System.Windows.Forms.ScrollBars.Both
    Me.swftSource.Size = New System.Drawing.Size(594, 392)
    Me.swftSource.TabIndex = 0
    '
    'swfbCancel
    '
    Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.swfbCancel.Location = New System.Drawing.Point(518, 410)
    Me.swfbCancel.Name = "swfbCancel"
    Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
    Me.swfbCancel.TabIndex = 1
    Me.swfbCancel.Text = "Cancel"
    Me.swfbCancel.UseVisualStyleBackColor = True
    '
    'swfbOk
    '
    Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.swfbOk.Location = New System.Drawing.Point(424, 410)
    Me.swfbOk.Name = "swfbOk"
    Me.swfbOk.Size = New System.Drawing.Size(88, 26)
    Me.swfbOk.TabIndex = 1
    Me.swfbOk.Text = "OK"
    Me.swfbOk.UseVisualStyleBackColor = True
    '
    'Source
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(618, 445)
    Me.Controls.Add(Me.swfbOk)
    Me.Controls.Add(Me.swfbCancel)
    Me.Controls.Add(Me.swftSource)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimumSize = New System.Drawing.Size(411, 266)
    Me.Name = "Source"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Source"
    Me.ResumeLayout(False)
    Me.PerformLayout

End Sub

    Friend WithEvents swftSource As System.Windows.Forms.TextBox
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfbOk As System.Windows.Forms.Button
End Class
