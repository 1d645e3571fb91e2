<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffTemplateName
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
        Me.swflPathTemplate = New System.Windows.Forms.Label()
        Me.swflNameOfTemplate = New System.Windows.Forms.Label()
        Me.swftbNameTemplate = New System.Windows.Forms.TextBox()
        Me.swfbOK = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'swflPathTemplate
        '
        Me.swflPathTemplate.AutoSize = True
        Me.swflPathTemplate.Location = New System.Drawing.Point(12, 9)
        Me.swflPathTemplate.Name = "swflPathTemplate"
        Me.swflPathTemplate.Size = New System.Drawing.Size(39, 13)
        Me.swflPathTemplate.TabIndex = 1
        Me.swflPathTemplate.Text = "Label1"
        Me.swflPathTemplate.UseWaitCursor = True
        '
        'swflNameOfTemplate
        '
        Me.swflNameOfTemplate.AutoSize = True
        Me.swflNameOfTemplate.Location = New System.Drawing.Point(12, 49)
        Me.swflNameOfTemplate.Name = "swflNameOfTemplate"
        Me.swflNameOfTemplate.Size = New System.Drawing.Size(87, 13)
        Me.swflNameOfTemplate.TabIndex = 2
        Me.swflNameOfTemplate.Text = "Nom du modèle :"
        '
        'swftbNameTemplate
        '
        Me.swftbNameTemplate.Location = New System.Drawing.Point(105, 46)
        Me.swftbNameTemplate.Name = "swftbNameTemplate"
        Me.swftbNameTemplate.Size = New System.Drawing.Size(303, 20)
        Me.swftbNameTemplate.TabIndex = 0
        '
        'swfbOK
        '
        Me.swfbOK.Location = New System.Drawing.Point(202, 86)
        Me.swfbOK.Name = "swfbOK"
        Me.swfbOK.Size = New System.Drawing.Size(100, 26)
        Me.swfbOK.TabIndex = 3
        Me.swfbOK.Text = "OK"
        Me.swfbOK.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Location = New System.Drawing.Point(308, 86)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(100, 26)
        Me.swfbCancel.TabIndex = 4
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swffTemplateName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 124)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbOK)
        Me.Controls.Add(Me.swftbNameTemplate)
        Me.Controls.Add(Me.swflNameOfTemplate)
        Me.Controls.Add(Me.swflPathTemplate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "swffTemplateName"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DataRecovery"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents swflPathTemplate As Label
    Friend WithEvents swflNameOfTemplate As Label
    Friend WithEvents swftbNameTemplate As TextBox
    Friend WithEvents swfbOK As Button
    Friend WithEvents swfbCancel As Button
End Class
