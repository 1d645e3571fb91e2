<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProperty
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swftbProperty = New System.Windows.Forms.TextBox()
        Me.swfrbProperty = New System.Windows.Forms.RadioButton()
        Me.swfcbWindows = New System.Windows.Forms.ComboBox()
        Me.swfcbSolidWorks = New System.Windows.Forms.ComboBox()
        Me.swftbValue = New System.Windows.Forms.TextBox()
        Me.swfrbWindows = New System.Windows.Forms.RadioButton()
        Me.swfrbSolidWorks = New System.Windows.Forms.RadioButton()
        Me.swfrbValue = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'swfbApply
        '
        Me.swfbApply.Location = New System.Drawing.Point(60, 276)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(80, 24)
        Me.swfbApply.TabIndex = 0
        Me.swfbApply.Text = "Appliquer"
        Me.swfbApply.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Location = New System.Drawing.Point(146, 276)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(80, 24)
        Me.swfbCancel.TabIndex = 1
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swftbProperty
        '
        Me.swftbProperty.Enabled = False
        Me.swftbProperty.Location = New System.Drawing.Point(36, 100)
        Me.swftbProperty.Name = "swftbProperty"
        Me.swftbProperty.Size = New System.Drawing.Size(160, 20)
        Me.swftbProperty.TabIndex = 24
        '
        'swfrbProperty
        '
        Me.swfrbProperty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbProperty.Location = New System.Drawing.Point(12, 76)
        Me.swfrbProperty.Name = "swfrbProperty"
        Me.swfrbProperty.Size = New System.Drawing.Size(184, 24)
        Me.swfrbProperty.TabIndex = 23
        Me.swfrbProperty.Text = "Valeur d'une autre propriétés"
        '
        'swfcbWindows
        '
        Me.swfcbWindows.Enabled = False
        Me.swfcbWindows.Location = New System.Drawing.Point(36, 228)
        Me.swfcbWindows.Name = "swfcbWindows"
        Me.swfcbWindows.Size = New System.Drawing.Size(176, 21)
        Me.swfcbWindows.TabIndex = 22
        '
        'swfcbSolidWorks
        '
        Me.swfcbSolidWorks.Enabled = False
        Me.swfcbSolidWorks.Location = New System.Drawing.Point(36, 164)
        Me.swfcbSolidWorks.Name = "swfcbSolidWorks"
        Me.swfcbSolidWorks.Size = New System.Drawing.Size(176, 21)
        Me.swfcbSolidWorks.TabIndex = 21
        '
        'swftbValue
        '
        Me.swftbValue.Enabled = False
        Me.swftbValue.Location = New System.Drawing.Point(36, 36)
        Me.swftbValue.Name = "swftbValue"
        Me.swftbValue.Size = New System.Drawing.Size(160, 20)
        Me.swftbValue.TabIndex = 20
        '
        'swfrbWindows
        '
        Me.swfrbWindows.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbWindows.Location = New System.Drawing.Point(12, 204)
        Me.swfrbWindows.Name = "swfrbWindows"
        Me.swfrbWindows.Size = New System.Drawing.Size(160, 24)
        Me.swfrbWindows.TabIndex = 19
        Me.swfrbWindows.Text = "Valeur Windows"
        '
        'swfrbSolidWorks
        '
        Me.swfrbSolidWorks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbSolidWorks.Location = New System.Drawing.Point(12, 140)
        Me.swfrbSolidWorks.Name = "swfrbSolidWorks"
        Me.swfrbSolidWorks.Size = New System.Drawing.Size(160, 24)
        Me.swfrbSolidWorks.TabIndex = 18
        Me.swfrbSolidWorks.Text = "Valeur calculée SolidWorks"
        '
        'swfrbValue
        '
        Me.swfrbValue.Checked = True
        Me.swfrbValue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfrbValue.Location = New System.Drawing.Point(12, 12)
        Me.swfrbValue.Name = "swfrbValue"
        Me.swfrbValue.Size = New System.Drawing.Size(128, 24)
        Me.swfrbValue.TabIndex = 17
        Me.swfrbValue.TabStop = True
        Me.swfrbValue.Text = "Valeur fixe"
        '
        'frmProperty
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(240, 312)
        Me.Controls.Add(Me.swftbProperty)
        Me.Controls.Add(Me.swfrbProperty)
        Me.Controls.Add(Me.swfcbWindows)
        Me.Controls.Add(Me.swfcbSolidWorks)
        Me.Controls.Add(Me.swftbValue)
        Me.Controls.Add(Me.swfrbWindows)
        Me.Controls.Add(Me.swfrbSolidWorks)
        Me.Controls.Add(Me.swfrbValue)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmProperty"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajout d'une valeur de propriété"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swftbProperty As System.Windows.Forms.TextBox
    Friend WithEvents swfrbProperty As System.Windows.Forms.RadioButton
    Friend WithEvents swfcbWindows As System.Windows.Forms.ComboBox
    Friend WithEvents swfcbSolidWorks As System.Windows.Forms.ComboBox
    Friend WithEvents swftbValue As System.Windows.Forms.TextBox
    Friend WithEvents swfrbWindows As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbSolidWorks As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbValue As System.Windows.Forms.RadioButton
End Class
