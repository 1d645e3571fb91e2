Namespace ControlIFC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RdTreeListIFC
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
        Me.swftbValue = New System.Windows.Forms.TextBox
        Me.swfbOpenTree = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'swftbValue
        '
        Me.swftbValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbValue.Location = New System.Drawing.Point(3, 6)
        Me.swftbValue.Name = "swftbValue"
        Me.swftbValue.ReadOnly = True
        Me.swftbValue.Size = New System.Drawing.Size(414, 20)
        Me.swftbValue.TabIndex = 0
        '
        'swfbOpenTree
        '
        Me.swfbOpenTree.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOpenTree.Location = New System.Drawing.Point(423, 3)
        Me.swfbOpenTree.Name = "swfbOpenTree"
        Me.swfbOpenTree.Size = New System.Drawing.Size(32, 26)
        Me.swfbOpenTree.TabIndex = 1
        Me.swfbOpenTree.Text = "..."
        Me.swfbOpenTree.UseVisualStyleBackColor = True
        '
        'RdTreeListIFC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.swfbOpenTree)
        Me.Controls.Add(Me.swftbValue)
        Me.Name = "RdTreeListIFC"
        Me.Size = New System.Drawing.Size(457, 33)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swftbValue As System.Windows.Forms.TextBox
    Friend WithEvents swfbOpenTree As System.Windows.Forms.Button

End Class
End Namespace
