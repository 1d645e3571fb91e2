Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConditionFrm
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConditionFrm))
        Me.swffbdSelectFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfgbCondition = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.ExtensionsCheckBox = New System.Windows.Forms.CheckBox()
        Me.swfrbConditionAlways = New System.Windows.Forms.RadioButton()
        Me.ExtensionsTextBox = New System.Windows.Forms.TextBox()
        Me.UcConcatFileNamePropertyName = New myPDMStandard2013.ucConcatFileName()
        Me.ExtensionsRadioButton = New System.Windows.Forms.RadioButton()
        Me.IfLabel = New System.Windows.Forms.Label()
        Me.swfcbSelectionWithProperties = New System.Windows.Forms.CheckBox()
        Me.swfcbConditionPropertyRule = New System.Windows.Forms.ComboBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.swftbConditionPropertyValue = New myPDMStandard2013.ucConcatFileName()
        Me.swfgbDestinationFolder = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbAddSection = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.swfcbRefConfig = New System.Windows.Forms.CheckBox()
        Me.swfgbCondition.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swfgbDestinationFolder.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.Location = New System.Drawing.Point(555, 356)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(88, 26)
        Me.swfbApply.TabIndex = 8
        Me.swfbApply.Text = "OK"
        Me.swfbApply.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(649, 356)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 7
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfgbCondition
        '
        Me.swfgbCondition.AlwaysRefresh = False
        Me.swfgbCondition.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbCondition.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbCondition.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfgbCondition.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfgbCondition.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfgbCondition.BorderWidht = 1
        Me.swfgbCondition.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BackColor
        Me.swfgbCondition.Controls.Add(Me.UserPanel2)
        Me.swfgbCondition.Expand = True
        Me.swfgbCondition.ExpandHight = 200
        Me.swfgbCondition.ForeColor = System.Drawing.Color.Black
        Me.swfgbCondition.Location = New System.Drawing.Point(12, 86)
        Me.swfgbCondition.Name = "swfgbCondition"
        Me.swfgbCondition.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rounded
        Me.swfgbCondition.ShowHighlight = False
        Me.swfgbCondition.Size = New System.Drawing.Size(725, 264)
        Me.swfgbCondition.StepLine = 15
        Me.swfgbCondition.TabIndex = 10
        Me.swfgbCondition.Text = "Condition"
        Me.swfgbCondition.Title = "Condition"
        Me.swfgbCondition.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfgbCondition.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BackColor
        Me.UserPanel2.Controls.Add(Me.swfcbRefConfig)
        Me.UserPanel2.Controls.Add(Me.ExtensionsCheckBox)
        Me.UserPanel2.Controls.Add(Me.swfrbConditionAlways)
        Me.UserPanel2.Controls.Add(Me.ExtensionsTextBox)
        Me.UserPanel2.Controls.Add(Me.UcConcatFileNamePropertyName)
        Me.UserPanel2.Controls.Add(Me.ExtensionsRadioButton)
        Me.UserPanel2.Controls.Add(Me.IfLabel)
        Me.UserPanel2.Controls.Add(Me.swfcbSelectionWithProperties)
        Me.UserPanel2.Controls.Add(Me.swfcbConditionPropertyRule)
        Me.UserPanel2.Controls.Add(Me.PictureBox6)
        Me.UserPanel2.Controls.Add(Me.swftbConditionPropertyValue)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.Location = New System.Drawing.Point(8, 31)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.FlatBorder
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(707, 230)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 4
        Me.UserPanel2.Title = ""
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'ExtensionsCheckBox
        '
        Me.ExtensionsCheckBox.AutoSize = True
        Me.ExtensionsCheckBox.Location = New System.Drawing.Point(47, 61)
        Me.ExtensionsCheckBox.Name = "ExtensionsCheckBox"
        Me.ExtensionsCheckBox.Size = New System.Drawing.Size(245, 17)
        Me.ExtensionsCheckBox.TabIndex = 57
        Me.ExtensionsCheckBox.Text = "Uniquement les extensions (séparateur virgule)"
        Me.ExtensionsCheckBox.UseVisualStyleBackColor = True
        '
        'swfrbConditionAlways
        '
        Me.swfrbConditionAlways.AutoSize = True
        Me.swfrbConditionAlways.Checked = True
        Me.swfrbConditionAlways.Location = New System.Drawing.Point(26, 7)
        Me.swfrbConditionAlways.Name = "swfrbConditionAlways"
        Me.swfrbConditionAlways.Size = New System.Drawing.Size(66, 17)
        Me.swfrbConditionAlways.TabIndex = 48
        Me.swfrbConditionAlways.TabStop = True
        Me.swfrbConditionAlways.Text = "Toujours"
        Me.swfrbConditionAlways.UseVisualStyleBackColor = True
        '
        'ExtensionsTextBox
        '
        Me.ExtensionsTextBox.Location = New System.Drawing.Point(85, 91)
        Me.ExtensionsTextBox.Name = "ExtensionsTextBox"
        Me.ExtensionsTextBox.Size = New System.Drawing.Size(610, 20)
        Me.ExtensionsTextBox.TabIndex = 52
        '
        'UcConcatFileNamePropertyName
        '
        Me.UcConcatFileNamePropertyName.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.Checked
        Me.UcConcatFileNamePropertyName.Enabled = False
        Me.UcConcatFileNamePropertyName.Location = New System.Drawing.Point(85, 141)
        Me.UcConcatFileNamePropertyName.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileNamePropertyName.mcShowFirstSonVar = False
        Me.UcConcatFileNamePropertyName.mcShowFixValue = False
        Me.UcConcatFileNamePropertyName.mcShowListCounter = False
        Me.UcConcatFileNamePropertyName.mcShowPDMVar = False
        Me.UcConcatFileNamePropertyName.mcShowPDMVarFolder = False
        Me.UcConcatFileNamePropertyName.mcShowSysVar = False
        Me.UcConcatFileNamePropertyName.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileNamePropertyName.Name = "UcConcatFileNamePropertyName"
        Me.UcConcatFileNamePropertyName.ShowAddNewFileExtension = False
        Me.UcConcatFileNamePropertyName.ShowConfiguration = False
        Me.UcConcatFileNamePropertyName.ShowLayer = False
        Me.UcConcatFileNamePropertyName.Size = New System.Drawing.Size(600, 30)
        Me.UcConcatFileNamePropertyName.TabIndex = 56
        Me.UcConcatFileNamePropertyName.TextValue = ""
        Me.UcConcatFileNamePropertyName.TextValueWithIDCounter = ""
        '
        'ExtensionsRadioButton
        '
        Me.ExtensionsRadioButton.AutoSize = True
        Me.ExtensionsRadioButton.Location = New System.Drawing.Point(27, 34)
        Me.ExtensionsRadioButton.Name = "ExtensionsRadioButton"
        Me.ExtensionsRadioButton.Size = New System.Drawing.Size(99, 17)
        Me.ExtensionsRadioButton.TabIndex = 50
        Me.ExtensionsRadioButton.Text = "Selon les règles"
        Me.ExtensionsRadioButton.UseVisualStyleBackColor = True
        '
        'IfLabel
        '
        Me.IfLabel.AutoSize = True
        Me.IfLabel.Location = New System.Drawing.Point(46, 148)
        Me.IfLabel.Name = "IfLabel"
        Me.IfLabel.Size = New System.Drawing.Size(16, 13)
        Me.IfLabel.TabIndex = 55
        Me.IfLabel.Text = "Si"
        '
        'swfcbSelectionWithProperties
        '
        Me.swfcbSelectionWithProperties.AutoSize = True
        Me.swfcbSelectionWithProperties.Location = New System.Drawing.Point(45, 118)
        Me.swfcbSelectionWithProperties.Name = "swfcbSelectionWithProperties"
        Me.swfcbSelectionWithProperties.Size = New System.Drawing.Size(106, 17)
        Me.swfcbSelectionWithProperties.TabIndex = 54
        Me.swfcbSelectionWithProperties.Text = "Avec propriété(s)"
        Me.swfcbSelectionWithProperties.UseVisualStyleBackColor = True
        '
        'swfcbConditionPropertyRule
        '
        Me.swfcbConditionPropertyRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbConditionPropertyRule.Enabled = False
        Me.swfcbConditionPropertyRule.FormattingEnabled = True
        Me.swfcbConditionPropertyRule.Items.AddRange(New Object() {"égale", "n'est pas égale", "contient"})
        Me.swfcbConditionPropertyRule.Location = New System.Drawing.Point(45, 180)
        Me.swfcbConditionPropertyRule.Name = "swfcbConditionPropertyRule"
        Me.swfcbConditionPropertyRule.Size = New System.Drawing.Size(119, 21)
        Me.swfcbConditionPropertyRule.TabIndex = 51
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(21, 117)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 53
        Me.PictureBox6.TabStop = False
        '
        'swftbConditionPropertyValue
        '
        Me.swftbConditionPropertyValue.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.Checked
        Me.swftbConditionPropertyValue.Enabled = False
        Me.swftbConditionPropertyValue.Location = New System.Drawing.Point(170, 179)
        Me.swftbConditionPropertyValue.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.swftbConditionPropertyValue.mcShowFirstSonVar = False
        Me.swftbConditionPropertyValue.mcShowFixValue = False
        Me.swftbConditionPropertyValue.mcShowListCounter = False
        Me.swftbConditionPropertyValue.mcShowPDMVar = False
        Me.swftbConditionPropertyValue.mcShowPDMVarFolder = False
        Me.swftbConditionPropertyValue.mcShowSysVar = False
        Me.swftbConditionPropertyValue.MinimumSize = New System.Drawing.Size(0, 28)
        Me.swftbConditionPropertyValue.Name = "swftbConditionPropertyValue"
        Me.swftbConditionPropertyValue.ShowAddNewFileExtension = False
        Me.swftbConditionPropertyValue.ShowConfiguration = False
        Me.swftbConditionPropertyValue.ShowLayer = False
        Me.swftbConditionPropertyValue.Size = New System.Drawing.Size(515, 30)
        Me.swftbConditionPropertyValue.TabIndex = 58
        Me.swftbConditionPropertyValue.TextValue = ""
        Me.swftbConditionPropertyValue.TextValueWithIDCounter = ""
        '
        'swfgbDestinationFolder
        '
        Me.swfgbDestinationFolder.AlwaysRefresh = False
        Me.swfgbDestinationFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbDestinationFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfgbDestinationFolder.BackColorTitle = System.Drawing.Color.Empty
        Me.swfgbDestinationFolder.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfgbDestinationFolder.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfgbDestinationFolder.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfgbDestinationFolder.BorderWidht = 1
        Me.swfgbDestinationFolder.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.BackColor
        Me.swfgbDestinationFolder.Controls.Add(Me.swfbAddSection)
        Me.swfgbDestinationFolder.Controls.Add(Me.ComboBox1)
        Me.swfgbDestinationFolder.Controls.Add(Me.PictureBox10)
        Me.swfgbDestinationFolder.Expand = True
        Me.swfgbDestinationFolder.ExpandHight = 200
        Me.swfgbDestinationFolder.ForeColor = System.Drawing.Color.Black
        Me.swfgbDestinationFolder.Location = New System.Drawing.Point(12, 12)
        Me.swfgbDestinationFolder.Name = "swfgbDestinationFolder"
        Me.swfgbDestinationFolder.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rounded
        Me.swfgbDestinationFolder.ShowHighlight = False
        Me.swfgbDestinationFolder.Size = New System.Drawing.Size(725, 68)
        Me.swfgbDestinationFolder.StepLine = 15
        Me.swfgbDestinationFolder.TabIndex = 9
        Me.swfgbDestinationFolder.Text = "Groupe de destination"
        Me.swfgbDestinationFolder.Title = "Groupe de destination"
        Me.swfgbDestinationFolder.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfgbDestinationFolder.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfbAddSection
        '
        Me.swfbAddSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddSection.Image = CType(resources.GetObject("swfbAddSection.Image"), System.Drawing.Image)
        Me.swfbAddSection.Location = New System.Drawing.Point(681, 30)
        Me.swfbAddSection.Name = "swfbAddSection"
        Me.swfbAddSection.Size = New System.Drawing.Size(30, 30)
        Me.swfbAddSection.TabIndex = 44
        Me.swfbAddSection.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(55, 36)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(620, 21)
        Me.ComboBox1.TabIndex = 43
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(13, 30)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 42
        Me.PictureBox10.TabStop = False
        '
        'swfcbRefConfig
        '
        Me.swfcbRefConfig.AutoSize = True
        Me.swfcbRefConfig.Location = New System.Drawing.Point(45, 210)
        Me.swfcbRefConfig.Name = "swfcbRefConfig"
        Me.swfcbRefConfig.Size = New System.Drawing.Size(362, 17)
        Me.swfcbRefConfig.TabIndex = 59
        Me.swfcbRefConfig.Text = "Prendre en compte la valeur de la configuration référencée et si vide @"
        Me.swfcbRefConfig.UseVisualStyleBackColor = True
        '
        'ConditionFrm
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(749, 385)
        Me.Controls.Add(Me.swfgbCondition)
        Me.Controls.Add(Me.swfgbDestinationFolder)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.swfbCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ConditionFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Localisation"
        Me.swfgbCondition.ResumeLayout(False)
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swfgbDestinationFolder.ResumeLayout(False)
        Me.swfgbDestinationFolder.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfgbCondition As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfgbDestinationFolder As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents swffbdSelectFolder As FolderBrowserDialog
    Friend WithEvents swfbApply As Button
    Friend WithEvents swfbCancel As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents swfbAddSection As Button
    Friend WithEvents ExtensionsTextBox As TextBox
    Friend WithEvents ExtensionsRadioButton As RadioButton
    Friend WithEvents swfrbConditionAlways As RadioButton
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UcConcatFileNamePropertyName As myPDMStandard2013.ucConcatFileName
    Friend WithEvents IfLabel As Label
    Friend WithEvents swfcbSelectionWithProperties As CheckBox
    Friend WithEvents swfcbConditionPropertyRule As ComboBox
    Friend WithEvents ExtensionsCheckBox As CheckBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents swftbConditionPropertyValue As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swfcbRefConfig As CheckBox
End Class
End Namespace
