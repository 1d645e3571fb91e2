Namespace Forms.Settings
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FooterSettingForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FooterSettingForm))
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.PreviewUserPanel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FooterPrintPreviewControl = New System.Windows.Forms.PrintPreviewControl()
        Me.DateUserPanel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DateCheckBox = New System.Windows.Forms.CheckBox()
        Me.FormatDateTextBox = New System.Windows.Forms.TextBox()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.DialingUserPanel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.DialingCenterRadioButton = New System.Windows.Forms.RadioButton()
        Me.DoubleDialingCheckBox = New System.Windows.Forms.CheckBox()
        Me.DialingLeftRadioButton = New System.Windows.Forms.RadioButton()
        Me.DialingRightRadioButton = New System.Windows.Forms.RadioButton()
        Me.upFooterSetting = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.PreviewUserPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.DateUserPanel.SuspendLayout()
        Me.DialingUserPanel.SuspendLayout()
        Me.upFooterSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(400, 320)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(88, 26)
        Me.CancelButton.TabIndex = 3
        Me.CancelButton.Text = "Annuler"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.Location = New System.Drawing.Point(306, 320)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(88, 26)
        Me.ApplyButton.TabIndex = 4
        Me.ApplyButton.Text = "Appliquer"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'PreviewUserPanel
        '
        Me.PreviewUserPanel.AlwaysRefresh = False
        Me.PreviewUserPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewUserPanel.AutoScroll = True
        Me.PreviewUserPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PreviewUserPanel.BackColorTitle = System.Drawing.Color.Empty
        Me.PreviewUserPanel.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.PreviewUserPanel.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.PreviewUserPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.PreviewUserPanel.BorderWidht = 1
        Me.PreviewUserPanel.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.ColorStyle_1
        Me.PreviewUserPanel.Controls.Add(Me.Panel1)
        Me.PreviewUserPanel.Expand = True
        Me.PreviewUserPanel.ExpandHight = 200
        Me.PreviewUserPanel.Location = New System.Drawing.Point(12, 212)
        Me.PreviewUserPanel.Name = "PreviewUserPanel"
        Me.PreviewUserPanel.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BorderStyle_3
        Me.PreviewUserPanel.ShowHighlight = False
        Me.PreviewUserPanel.Size = New System.Drawing.Size(479, 102)
        Me.PreviewUserPanel.StepLine = 15
        Me.PreviewUserPanel.TabIndex = 2
        Me.PreviewUserPanel.Text = "Aperçu"
        Me.PreviewUserPanel.Title = "Aperçu"
        Me.PreviewUserPanel.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PreviewUserPanel.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.FooterPrintPreviewControl)
        Me.Panel1.Location = New System.Drawing.Point(3, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(469, 59)
        Me.Panel1.TabIndex = 0
        '
        'FooterPrintPreviewControl
        '
        Me.FooterPrintPreviewControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FooterPrintPreviewControl.AutoZoom = False
        Me.FooterPrintPreviewControl.Location = New System.Drawing.Point(3, -15)
        Me.FooterPrintPreviewControl.Name = "FooterPrintPreviewControl"
        Me.FooterPrintPreviewControl.Size = New System.Drawing.Size(483, 69)
        Me.FooterPrintPreviewControl.TabIndex = 0
        Me.FooterPrintPreviewControl.Zoom = 0.38R
        '
        'DateUserPanel
        '
        Me.DateUserPanel.AlwaysRefresh = False
        Me.DateUserPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateUserPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DateUserPanel.BackColorTitle = System.Drawing.Color.Empty
        Me.DateUserPanel.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.DateUserPanel.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DateUserPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DateUserPanel.BorderWidht = 1
        Me.DateUserPanel.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.ColorStyle_1
        Me.DateUserPanel.Controls.Add(Me.Button1)
        Me.DateUserPanel.Controls.Add(Me.DateCheckBox)
        Me.DateUserPanel.Controls.Add(Me.FormatDateTextBox)
        Me.DateUserPanel.Controls.Add(Me.DateLabel)
        Me.DateUserPanel.Expand = True
        Me.DateUserPanel.ExpandHight = 200
        Me.DateUserPanel.Location = New System.Drawing.Point(9, 124)
        Me.DateUserPanel.Name = "DateUserPanel"
        Me.DateUserPanel.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BorderStyle_4
        Me.DateUserPanel.ShowHighlight = False
        Me.DateUserPanel.Size = New System.Drawing.Size(463, 64)
        Me.DateUserPanel.StepLine = 15
        Me.DateUserPanel.TabIndex = 1
        Me.DateUserPanel.Title = ""
        Me.DateUserPanel.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DateUserPanel.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(432, 29)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 26)
        Me.Button1.TabIndex = 1
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DateCheckBox
        '
        Me.DateCheckBox.AutoSize = True
        Me.DateCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.DateCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateCheckBox.Location = New System.Drawing.Point(31, 6)
        Me.DateCheckBox.Name = "DateCheckBox"
        Me.DateCheckBox.Size = New System.Drawing.Size(56, 20)
        Me.DateCheckBox.TabIndex = 2
        Me.DateCheckBox.Text = "Date"
        Me.DateCheckBox.UseVisualStyleBackColor = False
        '
        'FormatDateTextBox
        '
        Me.FormatDateTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormatDateTextBox.Location = New System.Drawing.Point(77, 32)
        Me.FormatDateTextBox.Name = "FormatDateTextBox"
        Me.FormatDateTextBox.Size = New System.Drawing.Size(350, 20)
        Me.FormatDateTextBox.TabIndex = 1
        Me.FormatDateTextBox.Text = "JJ\MM\YYYY hh:mm:ss"
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(26, 35)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(45, 13)
        Me.DateLabel.TabIndex = 0
        Me.DateLabel.Text = "Format :"
        '
        'DialingUserPanel
        '
        Me.DialingUserPanel.AlwaysRefresh = False
        Me.DialingUserPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DialingUserPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DialingUserPanel.BackColorTitle = System.Drawing.Color.Empty
        Me.DialingUserPanel.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.DialingUserPanel.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DialingUserPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DialingUserPanel.BorderWidht = 1
        Me.DialingUserPanel.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.ColorStyle_1
        Me.DialingUserPanel.Controls.Add(Me.DialingCenterRadioButton)
        Me.DialingUserPanel.Controls.Add(Me.DoubleDialingCheckBox)
        Me.DialingUserPanel.Controls.Add(Me.DialingLeftRadioButton)
        Me.DialingUserPanel.Controls.Add(Me.DialingRightRadioButton)
        Me.DialingUserPanel.Expand = True
        Me.DialingUserPanel.ExpandHight = 200
        Me.DialingUserPanel.Location = New System.Drawing.Point(9, 35)
        Me.DialingUserPanel.Name = "DialingUserPanel"
        Me.DialingUserPanel.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BorderStyle_4
        Me.DialingUserPanel.ShowHighlight = False
        Me.DialingUserPanel.Size = New System.Drawing.Size(463, 83)
        Me.DialingUserPanel.StepLine = 15
        Me.DialingUserPanel.TabIndex = 0
        Me.DialingUserPanel.Text = "Numérotation"
        Me.DialingUserPanel.Title = "Numérotation"
        Me.DialingUserPanel.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DialingUserPanel.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'DialingCenterRadioButton
        '
        Me.DialingCenterRadioButton.AutoSize = True
        Me.DialingCenterRadioButton.Checked = True
        Me.DialingCenterRadioButton.Location = New System.Drawing.Point(31, 29)
        Me.DialingCenterRadioButton.Name = "DialingCenterRadioButton"
        Me.DialingCenterRadioButton.Size = New System.Drawing.Size(71, 17)
        Me.DialingCenterRadioButton.TabIndex = 0
        Me.DialingCenterRadioButton.TabStop = True
        Me.DialingCenterRadioButton.Text = "Au centre"
        Me.DialingCenterRadioButton.UseVisualStyleBackColor = True
        '
        'DoubleDialingCheckBox
        '
        Me.DoubleDialingCheckBox.AutoSize = True
        Me.DoubleDialingCheckBox.Location = New System.Drawing.Point(32, 60)
        Me.DoubleDialingCheckBox.Name = "DoubleDialingCheckBox"
        Me.DoubleDialingCheckBox.Size = New System.Drawing.Size(169, 17)
        Me.DoubleDialingCheckBox.TabIndex = 3
        Me.DoubleDialingCheckBox.Text = "Activer la double numérotation"
        Me.DoubleDialingCheckBox.UseVisualStyleBackColor = True
        '
        'DialingLeftRadioButton
        '
        Me.DialingLeftRadioButton.AutoSize = True
        Me.DialingLeftRadioButton.Location = New System.Drawing.Point(153, 29)
        Me.DialingLeftRadioButton.Name = "DialingLeftRadioButton"
        Me.DialingLeftRadioButton.Size = New System.Drawing.Size(71, 17)
        Me.DialingLeftRadioButton.TabIndex = 2
        Me.DialingLeftRadioButton.TabStop = True
        Me.DialingLeftRadioButton.Text = "A gauche"
        Me.DialingLeftRadioButton.UseVisualStyleBackColor = True
        '
        'DialingRightRadioButton
        '
        Me.DialingRightRadioButton.AutoSize = True
        Me.DialingRightRadioButton.Location = New System.Drawing.Point(294, 29)
        Me.DialingRightRadioButton.Name = "DialingRightRadioButton"
        Me.DialingRightRadioButton.Size = New System.Drawing.Size(61, 17)
        Me.DialingRightRadioButton.TabIndex = 1
        Me.DialingRightRadioButton.TabStop = True
        Me.DialingRightRadioButton.Text = "A droite"
        Me.DialingRightRadioButton.UseVisualStyleBackColor = True
        '
        'upFooterSetting
        '
        Me.upFooterSetting.AlwaysRefresh = False
        Me.upFooterSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upFooterSetting.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upFooterSetting.BackColorTitle = System.Drawing.Color.Empty
        Me.upFooterSetting.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upFooterSetting.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upFooterSetting.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upFooterSetting.BorderWidht = 1
        Me.upFooterSetting.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.ColorStyle_1
        Me.upFooterSetting.Controls.Add(Me.DialingUserPanel)
        Me.upFooterSetting.Controls.Add(Me.DateUserPanel)
        Me.upFooterSetting.Expand = True
        Me.upFooterSetting.ExpandHight = 200
        Me.upFooterSetting.Location = New System.Drawing.Point(12, 12)
        Me.upFooterSetting.Name = "upFooterSetting"
        Me.upFooterSetting.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BorderStyle_3
        Me.upFooterSetting.ShowHighlight = False
        Me.upFooterSetting.Size = New System.Drawing.Size(479, 194)
        Me.upFooterSetting.StepLine = 15
        Me.upFooterSetting.TabIndex = 4
        Me.upFooterSetting.Text = "Numérotation"
        Me.upFooterSetting.Title = "Numérotation"
        Me.upFooterSetting.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upFooterSetting.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'FooterSettingForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(500, 355)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.PreviewUserPanel)
        Me.Controls.Add(Me.upFooterSetting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FooterSettingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options de pied de page"
        Me.PreviewUserPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.DateUserPanel.ResumeLayout(False)
        Me.DateUserPanel.PerformLayout()
        Me.DialingUserPanel.ResumeLayout(False)
        Me.DialingUserPanel.PerformLayout()
        Me.upFooterSetting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DialingUserPanel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents DoubleDialingCheckBox As CheckBox
    Friend WithEvents DialingLeftRadioButton As RadioButton
    Friend WithEvents DialingRightRadioButton As RadioButton
    Friend WithEvents DialingCenterRadioButton As RadioButton
    Friend WithEvents DateUserPanel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents FormatDateTextBox As TextBox
    Friend WithEvents DateLabel As Label
    Friend WithEvents PreviewUserPanel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents DateCheckBox As CheckBox
    Friend WithEvents FooterPrintPreviewControl As PrintPreviewControl
    Friend WithEvents CancelButton As Button
    Friend WithEvents ApplyButton As Button
    Friend WithEvents upFooterSetting As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel1 As Panel
End Class
End Namespace
