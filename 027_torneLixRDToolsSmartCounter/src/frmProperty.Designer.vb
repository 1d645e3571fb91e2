Partial Class frmProperty
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProperty))
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfupFields = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.swfcbRefPDMFolderProperty = New System.Windows.Forms.ComboBox()
        Me.swfrbRefPDMFolderProperty = New System.Windows.Forms.RadioButton()
        Me.swfcbRefDocProperty = New System.Windows.Forms.ComboBox()
        Me.swfrbRefDocProperty = New System.Windows.Forms.RadioButton()
        Me.swfcbProperty = New System.Windows.Forms.ComboBox()
        Me.swfrbProperty = New System.Windows.Forms.RadioButton()
        Me.swftbValue = New System.Windows.Forms.TextBox()
        Me.swfrbValue = New System.Windows.Forms.RadioButton()
        Me.swfupFields.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbCancel.Location = New System.Drawing.Point(200, 256)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(94, 27)
        Me.swfbCancel.TabIndex = 11
        Me.swfbCancel.Text = "Annuler"
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbApply.Location = New System.Drawing.Point(104, 256)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(90, 27)
        Me.swfbApply.TabIndex = 10
        Me.swfbApply.Text = "Ok"
        '
        'swfupFields
        '
        Me.swfupFields.AlwaysRefresh = False
        Me.swfupFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupFields.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupFields.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupFields.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupFields.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupFields.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupFields.BorderWidht = 1
        Me.swfupFields.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.swfupFields.Controls.Add(Me.swfcbRefPDMFolderProperty)
        Me.swfupFields.Controls.Add(Me.swfrbRefPDMFolderProperty)
        Me.swfupFields.Controls.Add(Me.swfcbRefDocProperty)
        Me.swfupFields.Controls.Add(Me.swfrbRefDocProperty)
        Me.swfupFields.Controls.Add(Me.swfcbProperty)
        Me.swfupFields.Controls.Add(Me.swfrbProperty)
        Me.swfupFields.Controls.Add(Me.swftbValue)
        Me.swfupFields.Controls.Add(Me.swfrbValue)
        Me.swfupFields.Expand = True
        Me.swfupFields.ExpandHight = 423
        Me.swfupFields.ForeColor = System.Drawing.Color.Black
        Me.swfupFields.Location = New System.Drawing.Point(3, 3)
        Me.swfupFields.Name = "swfupFields"
        Me.swfupFields.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.AsTitle
        Me.swfupFields.ShowHighlight = False
        Me.swfupFields.Size = New System.Drawing.Size(299, 247)
        Me.swfupFields.StepLine = 15
        Me.swfupFields.TabIndex = 23
        Me.swfupFields.Title = "Type de champ"
        Me.swfupFields.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfupFields.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfcbRefPDMFolderProperty
        '
        Me.swfcbRefPDMFolderProperty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbRefPDMFolderProperty.Enabled = False
        Me.swfcbRefPDMFolderProperty.FormattingEnabled = True
        Me.swfcbRefPDMFolderProperty.Location = New System.Drawing.Point(51, 213)
        Me.swfcbRefPDMFolderProperty.Name = "swfcbRefPDMFolderProperty"
        Me.swfcbRefPDMFolderProperty.Size = New System.Drawing.Size(233, 21)
        Me.swfcbRefPDMFolderProperty.TabIndex = 43
        '
        'swfrbRefPDMFolderProperty
        '
        Me.swfrbRefPDMFolderProperty.AutoSize = True
        Me.swfrbRefPDMFolderProperty.BackColor = System.Drawing.Color.Transparent
        Me.swfrbRefPDMFolderProperty.Location = New System.Drawing.Point(28, 193)
        Me.swfrbRefPDMFolderProperty.Name = "swfrbRefPDMFolderProperty"
        Me.swfrbRefPDMFolderProperty.Size = New System.Drawing.Size(230, 17)
        Me.swfrbRefPDMFolderProperty.TabIndex = 42
        Me.swfrbRefPDMFolderProperty.Text = "Valeur d'un attribut ePDM du dossier parent"
        Me.swfrbRefPDMFolderProperty.UseVisualStyleBackColor = False
        '
        'swfcbRefDocProperty
        '
        Me.swfcbRefDocProperty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbRefDocProperty.Enabled = False
        Me.swfcbRefDocProperty.FormattingEnabled = True
        Me.swfcbRefDocProperty.Location = New System.Drawing.Point(51, 159)
        Me.swfcbRefDocProperty.Name = "swfcbRefDocProperty"
        Me.swfcbRefDocProperty.Size = New System.Drawing.Size(233, 21)
        Me.swfcbRefDocProperty.TabIndex = 43
        '
        'swfrbRefDocProperty
        '
        Me.swfrbRefDocProperty.AutoSize = True
        Me.swfrbRefDocProperty.BackColor = System.Drawing.Color.Transparent
        Me.swfrbRefDocProperty.Location = New System.Drawing.Point(28, 139)
        Me.swfrbRefDocProperty.Name = "swfrbRefDocProperty"
        Me.swfrbRefDocProperty.Size = New System.Drawing.Size(146, 17)
        Me.swfrbRefDocProperty.TabIndex = 42
        Me.swfrbRefDocProperty.Text = "Valeur d'un attribut ePDM"
        Me.swfrbRefDocProperty.UseVisualStyleBackColor = False
        '
        'swfcbProperty
        '
        Me.swfcbProperty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbProperty.Enabled = False
        Me.swfcbProperty.FormattingEnabled = True
        Me.swfcbProperty.Location = New System.Drawing.Point(51, 110)
        Me.swfcbProperty.Name = "swfcbProperty"
        Me.swfcbProperty.Size = New System.Drawing.Size(233, 21)
        Me.swfcbProperty.TabIndex = 33
        '
        'swfrbProperty
        '
        Me.swfrbProperty.AutoSize = True
        Me.swfrbProperty.BackColor = System.Drawing.Color.Transparent
        Me.swfrbProperty.Location = New System.Drawing.Point(28, 90)
        Me.swfrbProperty.Name = "swfrbProperty"
        Me.swfrbProperty.Size = New System.Drawing.Size(185, 17)
        Me.swfrbProperty.TabIndex = 28
        Me.swfrbProperty.Text = "Valeur d'une propriété SolidWorks"
        Me.swfrbProperty.UseVisualStyleBackColor = False
        '
        'swftbValue
        '
        Me.swftbValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbValue.Location = New System.Drawing.Point(51, 60)
        Me.swftbValue.Name = "swftbValue"
        Me.swftbValue.Size = New System.Drawing.Size(232, 20)
        Me.swftbValue.TabIndex = 25
        '
        'swfrbValue
        '
        Me.swfrbValue.AutoSize = True
        Me.swfrbValue.Checked = True
        Me.swfrbValue.Location = New System.Drawing.Point(28, 40)
        Me.swfrbValue.Name = "swfrbValue"
        Me.swfrbValue.Size = New System.Drawing.Size(74, 17)
        Me.swfrbValue.TabIndex = 22
        Me.swfrbValue.TabStop = True
        Me.swfrbValue.Text = "Valeur fixe"
        '
        'frmProperty
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(306, 287)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfupFields)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 530)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(272, 200)
        Me.Name = "frmProperty"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajout d'un champ"
        Me.TopMost = True
        Me.swfupFields.ResumeLayout(False)
        Me.swfupFields.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfupFields As torneLix.RD.Tools.SmartCounter.UserPanel
    Friend WithEvents swfcbProperty As System.Windows.Forms.ComboBox
    Friend WithEvents swfrbProperty As System.Windows.Forms.RadioButton
    Friend WithEvents swftbValue As System.Windows.Forms.TextBox
    Friend WithEvents swfrbValue As System.Windows.Forms.RadioButton
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents swfcbRefDocProperty As System.Windows.Forms.ComboBox
    Friend WithEvents swfcbRefPDMFolderProperty As System.Windows.Forms.ComboBox
    Friend WithEvents swfrbRefPDMFolderProperty As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbRefDocProperty As System.Windows.Forms.RadioButton
End Class
