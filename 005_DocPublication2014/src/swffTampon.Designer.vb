<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffTampon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffTampon))
        Me.swfbOk = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfofdFile = New System.Windows.Forms.OpenFileDialog()
        Me.UserPanel6 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.swfnudInsertImageRotate = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.swfnudInsertImageY = New System.Windows.Forms.NumericUpDown()
        Me.swfnudInsertImageX = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.swfcbInsertImageRadio = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.swfpbInsertImagePreview = New System.Windows.Forms.PictureBox()
        Me.swftbInsertImagePathName = New System.Windows.Forms.TextBox()
        Me.swfbInsertImagePathName = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.UserPanel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.swfnudInsertImageRotate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudInsertImageY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudInsertImageX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfcbInsertImageRadio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfpbInsertImagePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfbOk
        '
        Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOk.Location = New System.Drawing.Point(438, 330)
        Me.swfbOk.Name = "swfbOk"
        Me.swfbOk.Size = New System.Drawing.Size(88, 26)
        Me.swfbOk.TabIndex = 98
        Me.swfbOk.Text = "Ok"
        Me.swfbOk.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(532, 330)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 97
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'UserPanel6
        '
        Me.UserPanel6.AlwaysRefresh = True
        Me.UserPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel6.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel6.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel6.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel6.BorderWidht = 1
        Me.UserPanel6.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BlueStyle
        Me.UserPanel6.Controls.Add(Me.Panel4)
        Me.UserPanel6.Expand = True
        Me.UserPanel6.ExpandHight = 266
        Me.UserPanel6.ForeColor = System.Drawing.Color.Black
        Me.UserPanel6.Location = New System.Drawing.Point(8, 6)
        Me.UserPanel6.Name = "UserPanel6"
        Me.UserPanel6.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Flat
        Me.UserPanel6.ShowHighlight = False
        Me.UserPanel6.Size = New System.Drawing.Size(612, 318)
        Me.UserPanel6.StepLine = 10
        Me.UserPanel6.TabIndex = 10
        Me.UserPanel6.Text = "Tampon"
        Me.UserPanel6.Title = "Tampon"
        Me.UserPanel6.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel6.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.swfnudInsertImageRotate)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.swfnudInsertImageY)
        Me.Panel4.Controls.Add(Me.swfnudInsertImageX)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.swfcbInsertImageRadio)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.swfpbInsertImagePreview)
        Me.Panel4.Controls.Add(Me.swftbInsertImagePathName)
        Me.Panel4.Controls.Add(Me.swfbInsertImagePathName)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Location = New System.Drawing.Point(3, 33)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(606, 282)
        Me.Panel4.TabIndex = 14
        '
        'swfnudInsertImageRotate
        '
        Me.swfnudInsertImageRotate.Location = New System.Drawing.Point(9, 190)
        Me.swfnudInsertImageRotate.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.swfnudInsertImageRotate.Name = "swfnudInsertImageRotate"
        Me.swfnudInsertImageRotate.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageRotate.TabIndex = 18
        Me.swfnudInsertImageRotate.Tag = "No translation"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 172)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Rotation"
        '
        'swfnudInsertImageY
        '
        Me.swfnudInsertImageY.Location = New System.Drawing.Point(67, 143)
        Me.swfnudInsertImageY.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.swfnudInsertImageY.Name = "swfnudInsertImageY"
        Me.swfnudInsertImageY.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageY.TabIndex = 16
        Me.swfnudInsertImageY.Tag = "No translation"
        Me.swfnudInsertImageY.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'swfnudInsertImageX
        '
        Me.swfnudInsertImageX.Location = New System.Drawing.Point(9, 143)
        Me.swfnudInsertImageX.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.swfnudInsertImageX.Name = "swfnudInsertImageX"
        Me.swfnudInsertImageX.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageX.TabIndex = 15
        Me.swfnudInsertImageX.Tag = "No translation"
        Me.swfnudInsertImageX.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Emplacement"
        '
        'swfcbInsertImageRadio
        '
        Me.swfcbInsertImageRadio.Location = New System.Drawing.Point(9, 95)
        Me.swfcbInsertImageRadio.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.swfcbInsertImageRadio.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.swfcbInsertImageRadio.Name = "swfcbInsertImageRadio"
        Me.swfcbInsertImageRadio.Size = New System.Drawing.Size(52, 20)
        Me.swfcbInsertImageRadio.TabIndex = 12
        Me.swfcbInsertImageRadio.Tag = "No translation"
        Me.swfcbInsertImageRadio.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Echelle"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(184, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(130, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Previsualisation de l'image"
        '
        'swfpbInsertImagePreview
        '
        Me.swfpbInsertImagePreview.Location = New System.Drawing.Point(187, 95)
        Me.swfpbInsertImagePreview.Name = "swfpbInsertImagePreview"
        Me.swfpbInsertImagePreview.Size = New System.Drawing.Size(402, 158)
        Me.swfpbInsertImagePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.swfpbInsertImagePreview.TabIndex = 8
        Me.swfpbInsertImagePreview.TabStop = False
        '
        'swftbInsertImagePathName
        '
        Me.swftbInsertImagePathName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbInsertImagePathName.Location = New System.Drawing.Point(6, 39)
        Me.swftbInsertImagePathName.Name = "swftbInsertImagePathName"
        Me.swftbInsertImagePathName.ReadOnly = True
        Me.swftbInsertImagePathName.Size = New System.Drawing.Size(528, 20)
        Me.swftbInsertImagePathName.TabIndex = 6
        '
        'swfbInsertImagePathName
        '
        Me.swfbInsertImagePathName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbInsertImagePathName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbInsertImagePathName.Location = New System.Drawing.Point(540, 36)
        Me.swfbInsertImagePathName.Name = "swfbInsertImagePathName"
        Me.swfbInsertImagePathName.Size = New System.Drawing.Size(30, 26)
        Me.swfbInsertImagePathName.TabIndex = 7
        Me.swfbInsertImagePathName.Tag = "No translation"
        Me.swfbInsertImagePathName.Text = "..."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(164, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Emplacement de l'image à insérer"
        '
        'swffTampon
        '
        Me.AcceptButton = Me.swfbOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(632, 368)
        Me.Controls.Add(Me.swfbOk)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.UserPanel6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffTampon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "swffTampon"
        Me.UserPanel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.swfnudInsertImageRotate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudInsertImageY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudInsertImageX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfcbInsertImageRadio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfpbInsertImagePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UserPanel6 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents swfnudInsertImageRotate As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents swfnudInsertImageY As System.Windows.Forms.NumericUpDown
    Friend WithEvents swfnudInsertImageX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents swfcbInsertImageRadio As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents swfpbInsertImagePreview As System.Windows.Forms.PictureBox
    Friend WithEvents swftbInsertImagePathName As System.Windows.Forms.TextBox
    Friend WithEvents swfbInsertImagePathName As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents swfbOk As System.Windows.Forms.Button
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfofdFile As System.Windows.Forms.OpenFileDialog
End Class
