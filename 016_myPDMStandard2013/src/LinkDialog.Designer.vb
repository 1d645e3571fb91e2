<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinkDialog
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LinkDialog))
    Me.UrlComboBox = New System.Windows.Forms.ComboBox()
    Me.SchemeComboBox = New System.Windows.Forms.ComboBox()
    Me.OkBtn = New System.Windows.Forms.Button()
    Me.CancelBtn = New System.Windows.Forms.Button()
    Me.groupBox1 = New System.Windows.Forms.GroupBox()
    Me.UrlLabel = New System.Windows.Forms.Label()
    Me.groupBox1.SuspendLayout
    Me.SuspendLayout
    '
    'UrlComboBox
    '
    Me.UrlComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.UrlComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
    Me.UrlComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
    Me.UrlComboBox.FormattingEnabled = true
    Me.UrlComboBox.Location = New System.Drawing.Point(92, 29)
    Me.UrlComboBox.Name = "UrlComboBox"
    Me.UrlComboBox.Size = New System.Drawing.Size(255, 21)
    Me.UrlComboBox.TabIndex = 9
    '
    'SchemeComboBox
    '
    Me.SchemeComboBox.FormattingEnabled = true
    Me.SchemeComboBox.Items.AddRange(New Object() {"http://", "https://"})
    Me.SchemeComboBox.Location = New System.Drawing.Point(19, 29)
    Me.SchemeComboBox.Name = "SchemeComboBox"
    Me.SchemeComboBox.Size = New System.Drawing.Size(67, 21)
    Me.SchemeComboBox.TabIndex = 8
    Me.SchemeComboBox.Text = "http://"
    '
    'OkBtn
    '
    Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.OkBtn.Location = New System.Drawing.Point(171, 89)
    Me.OkBtn.Name = "OkBtn"
    Me.OkBtn.Size = New System.Drawing.Size(88, 26)
    Me.OkBtn.TabIndex = 6
    Me.OkBtn.Text = "OK"
    Me.OkBtn.UseVisualStyleBackColor = true
    '
    'CancelBtn
    '
    Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.CancelBtn.Location = New System.Drawing.Point(265, 89)
    Me.CancelBtn.Name = "CancelBtn"
    Me.CancelBtn.Size = New System.Drawing.Size(88, 26)
    Me.CancelBtn.TabIndex = 7
    Me.CancelBtn.Text = "Cancel"
    Me.CancelBtn.UseVisualStyleBackColor = true
    '
    'groupBox1
    '
    Me.groupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.groupBox1.Controls.Add(Me.UrlLabel)
    Me.groupBox1.Location = New System.Drawing.Point(13, 12)
    Me.groupBox1.Name = "groupBox1"
    Me.groupBox1.Size = New System.Drawing.Size(340, 71)
    Me.groupBox1.TabIndex = 10
    Me.groupBox1.TabStop = false
    Me.groupBox1.Text = "URL"
    '
    'UrlLabel
    '
    Me.UrlLabel.AutoSize = true
    Me.UrlLabel.Location = New System.Drawing.Point(9, 48)
    Me.UrlLabel.Name = "UrlLabel"
    Me.UrlLabel.Size = New System.Drawing.Size(0, 13)
    Me.UrlLabel.TabIndex = 0
    '
    'LinkDialog
    '
    Me.AcceptButton = Me.OkBtn
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.CancelBtn
    Me.ClientSize = New System.Drawing.Size(359, 118)
    Me.Controls.Add(Me.UrlComboBox)
    Me.Controls.Add(Me.SchemeComboBox)
    Me.Controls.Add(Me.OkBtn)
    Me.Controls.Add(Me.CancelBtn)
    Me.Controls.Add(Me.groupBox1)
    Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
    Me.MaximumSize = New System.Drawing.Size(3512, 157)
    Me.MinimumSize = New System.Drawing.Size(351, 157)
    Me.Name = "LinkDialog"
    Me.Text = "LinkDialog"
    Me.groupBox1.ResumeLayout(false)
    Me.groupBox1.PerformLayout
    Me.ResumeLayout(false)

End Sub
    Private WithEvents UrlComboBox As System.Windows.Forms.ComboBox
    Private WithEvents SchemeComboBox As System.Windows.Forms.ComboBox
    Private WithEvents OkBtn As System.Windows.Forms.Button
    Private WithEvents CancelBtn As System.Windows.Forms.Button
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents UrlLabel As System.Windows.Forms.Label
End Class
