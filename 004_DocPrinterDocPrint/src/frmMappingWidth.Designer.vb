<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMappingWidth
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
        Me.swfbClose = New System.Windows.Forms.Button()
        Me.swfbSavePrinterFormats = New System.Windows.Forms.Button()
        Me.swfdgvWidth = New System.Windows.Forms.DataGridView()
        Me.swfcbConvertWidth = New System.Windows.Forms.CheckBox()
        CType(Me.swfdgvWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfbClose
        '
        Me.swfbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbClose.Location = New System.Drawing.Point(645, 397)
        Me.swfbClose.Name = "swfbClose"
        Me.swfbClose.Size = New System.Drawing.Size(97, 27)
        Me.swfbClose.TabIndex = 58
        Me.swfbClose.Text = "Annuler"
        Me.swfbClose.UseVisualStyleBackColor = True
        '
        'swfbSavePrinterFormats
        '
        Me.swfbSavePrinterFormats.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbSavePrinterFormats.Location = New System.Drawing.Point(542, 397)
        Me.swfbSavePrinterFormats.Name = "swfbSavePrinterFormats"
        Me.swfbSavePrinterFormats.Size = New System.Drawing.Size(97, 27)
        Me.swfbSavePrinterFormats.TabIndex = 57
        Me.swfbSavePrinterFormats.Text = "Ok"
        Me.swfbSavePrinterFormats.UseVisualStyleBackColor = True
        '
        'swfdgvWidth
        '
        Me.swfdgvWidth.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdgvWidth.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.swfdgvWidth.Location = New System.Drawing.Point(7, 6)
        Me.swfdgvWidth.MultiSelect = False
        Me.swfdgvWidth.Name = "swfdgvWidth"
        Me.swfdgvWidth.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.swfdgvWidth.ShowEditingIcon = False
        Me.swfdgvWidth.Size = New System.Drawing.Size(740, 376)
        Me.swfdgvWidth.TabIndex = 59
        '
        'swfcbConvertWidth
        '
        Me.swfcbConvertWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swfcbConvertWidth.AutoSize = True
        Me.swfcbConvertWidth.Checked = True
        Me.swfcbConvertWidth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbConvertWidth.Location = New System.Drawing.Point(21, 403)
        Me.swfcbConvertWidth.Name = "swfcbConvertWidth"
        Me.swfcbConvertWidth.Size = New System.Drawing.Size(312, 17)
        Me.swfcbConvertWidth.TabIndex = 60
        Me.swfcbConvertWidth.Text = "Utiliser la conversion standard des épaisseurs de SolidWorks"
        Me.swfcbConvertWidth.UseVisualStyleBackColor = True
        '
        'frmMappingWidth
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(754, 436)
        Me.Controls.Add(Me.swfcbConvertWidth)
        Me.Controls.Add(Me.swfdgvWidth)
        Me.Controls.Add(Me.swfbClose)
        Me.Controls.Add(Me.swfbSavePrinterFormats)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmMappingWidth"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMappingWidth"
        CType(Me.swfdgvWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swfbClose As Windows.Forms.Button
    Friend WithEvents swfbSavePrinterFormats As Windows.Forms.Button
    Friend WithEvents swfdgvWidth As Windows.Forms.DataGridView
    Friend WithEvents swfcbConvertWidth As Windows.Forms.CheckBox
End Class
