<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMappingSizes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.swfbSavePrinterFormats = New System.Windows.Forms.Button()
        Me.swfbClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfnudToleranceValue = New System.Windows.Forms.NumericUpDown()
        Me.swfdgvFormats = New System.Windows.Forms.DataGridView()
        CType(Me.swfnudToleranceValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfdgvFormats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfbSavePrinterFormats
        '
        Me.swfbSavePrinterFormats.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbSavePrinterFormats.Location = New System.Drawing.Point(433, 384)
        Me.swfbSavePrinterFormats.Name = "swfbSavePrinterFormats"
        Me.swfbSavePrinterFormats.Size = New System.Drawing.Size(97, 27)
        Me.swfbSavePrinterFormats.TabIndex = 9
        Me.swfbSavePrinterFormats.Text = "Enregistrer"
        Me.swfbSavePrinterFormats.UseVisualStyleBackColor = True
        '
        'swfbClose
        '
        Me.swfbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbClose.Location = New System.Drawing.Point(536, 384)
        Me.swfbClose.Name = "swfbClose"
        Me.swfbClose.Size = New System.Drawing.Size(97, 27)
        Me.swfbClose.TabIndex = 56
        Me.swfbClose.Text = "Fermer"
        Me.swfbClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 389)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Tolérance ±"
        '
        'swfnudToleranceValue
        '
        Me.swfnudToleranceValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swfnudToleranceValue.Location = New System.Drawing.Point(90, 387)
        Me.swfnudToleranceValue.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.swfnudToleranceValue.Name = "swfnudToleranceValue"
        Me.swfnudToleranceValue.Size = New System.Drawing.Size(54, 20)
        Me.swfnudToleranceValue.TabIndex = 59
        Me.swfnudToleranceValue.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'swfdgvFormats
        '
        Me.swfdgvFormats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdgvFormats.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.swfdgvFormats.Location = New System.Drawing.Point(4, 4)
        Me.swfdgvFormats.Name = "swfdgvFormats"
        Me.swfdgvFormats.Size = New System.Drawing.Size(637, 366)
        Me.swfdgvFormats.TabIndex = 60
        '
        'frmMappingSizes
        '
        Me.AcceptButton = Me.swfbSavePrinterFormats
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbClose
        Me.ClientSize = New System.Drawing.Size(645, 417)
        Me.Controls.Add(Me.swfdgvFormats)
        Me.Controls.Add(Me.swfnudToleranceValue)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.swfbClose)
        Me.Controls.Add(Me.swfbSavePrinterFormats)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(385, 190)
        Me.Name = "frmMappingSizes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tailles des formats"
        CType(Me.swfnudToleranceValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfdgvFormats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swfbSavePrinterFormats As System.Windows.Forms.Button
    Friend WithEvents swfbClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents swfnudToleranceValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WidthDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HeightDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrientationDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FormatsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents swfdgvFormats As System.Windows.Forms.DataGridView
End Class
