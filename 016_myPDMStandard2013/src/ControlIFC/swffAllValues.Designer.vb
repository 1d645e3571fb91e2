Namespace ControlIFC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffAllValues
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
        Me.swftvAllValues = New System.Windows.Forms.TreeView
        Me.swfcbFiles = New System.Windows.Forms.ComboBox
        Me.swfClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'swftvAllValues
        '
        Me.swftvAllValues.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftvAllValues.HideSelection = False
        Me.swftvAllValues.Location = New System.Drawing.Point(12, 47)
        Me.swftvAllValues.Name = "swftvAllValues"
        Me.swftvAllValues.Size = New System.Drawing.Size(343, 288)
        Me.swftvAllValues.TabIndex = 3
        '
        'swfcbFiles
        '
        Me.swfcbFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFiles.FormattingEnabled = True
        Me.swfcbFiles.Location = New System.Drawing.Point(12, 12)
        Me.swfcbFiles.Name = "swfcbFiles"
        Me.swfcbFiles.Size = New System.Drawing.Size(343, 21)
        Me.swfcbFiles.TabIndex = 4
        '
        'swfClose
        '
        Me.swfClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfClose.Location = New System.Drawing.Point(12, 47)
        Me.swfClose.Name = "swfClose"
        Me.swfClose.Size = New System.Drawing.Size(18, 23)
        Me.swfClose.TabIndex = 5
        Me.swfClose.UseVisualStyleBackColor = True
        '
        'swffAllValues
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.swfClose
        Me.ClientSize = New System.Drawing.Size(367, 347)
        Me.Controls.Add(Me.swfcbFiles)
        Me.Controls.Add(Me.swftvAllValues)
        Me.Controls.Add(Me.swfClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "swffAllValues"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "IFC"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swftvAllValues As System.Windows.Forms.TreeView
    Friend WithEvents swfcbFiles As System.Windows.Forms.ComboBox
	Friend WithEvents swfClose As System.Windows.Forms.Button
End Class
End Namespace
