<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConditionsListUc
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConditionsListUc))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftsSteps = New System.Windows.Forms.ToolStrip()
        Me.AddButton = New System.Windows.Forms.ToolStripButton()
        Me.DeleteButton = New System.Windows.Forms.ToolStripButton()
        Me.ConditionsListView = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.ExtensionsTextBox = New System.Windows.Forms.TextBox()
        Me.ExtensionsRadioButton = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.swfrbConditionAlways = New System.Windows.Forms.RadioButton()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UcConcatFileNamePropertyName = New myPDMStandard2013.ucConcatFileName()
        Me.IfLabel = New System.Windows.Forms.Label()
        Me.swfcbSelectionWithProperties = New System.Windows.Forms.CheckBox()
        Me.swfcbConditionPropertyRule = New System.Windows.Forms.ComboBox()
        Me.swftbConditionPropertyValue = New System.Windows.Forms.TextBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swftsSteps.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UserPanel2.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swftsSteps, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ConditionsListView, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(719, 468)
        Me.TableLayoutPanel1.TabIndex = 48
        '
        'swftsSteps
        '
        Me.swftsSteps.BackColor = System.Drawing.Color.Transparent
        Me.swftsSteps.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsSteps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddButton, Me.DeleteButton})
        Me.swftsSteps.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.swftsSteps.Location = New System.Drawing.Point(5, 273)
        Me.swftsSteps.Margin = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.swftsSteps.Name = "swftsSteps"
        Me.swftsSteps.Size = New System.Drawing.Size(58, 25)
        Me.swftsSteps.TabIndex = 17
        '
        'AddButton
        '
        Me.AddButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AddButton.Image = CType(resources.GetObject("AddButton.Image"), System.Drawing.Image)
        Me.AddButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(23, 22)
        Me.AddButton.Text = "ToolStripButton2"
        '
        'DeleteButton
        '
        Me.DeleteButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteButton.Image = CType(resources.GetObject("DeleteButton.Image"), System.Drawing.Image)
        Me.DeleteButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(23, 22)
        Me.DeleteButton.Text = "ToolStripButton1"
        '
        'ConditionsListView
        '
        Me.ConditionsListView.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ConditionsListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConditionsListView.FullRowSelect = True
        Me.ConditionsListView.GridLines = True
        Me.ConditionsListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ConditionsListView.HideSelection = False
        Me.ConditionsListView.Location = New System.Drawing.Point(3, 306)
        Me.ConditionsListView.Name = "ConditionsListView"
        Me.ConditionsListView.Size = New System.Drawing.Size(713, 159)
        Me.ConditionsListView.TabIndex = 2
        Me.ConditionsListView.UseCompatibleStateImageBehavior = False
        Me.ConditionsListView.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteMenuItem, Me.CopyMenuItem, Me.PasteMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(130, 70)
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "DeleteMenuItem"
        Me.DeleteMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DeleteMenuItem.Text = "Supprimer"
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.CopyMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.CopyMenuItem.Text = "Copier"
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Name = "PasteMenuItem"
        Me.PasteMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.PasteMenuItem.Text = "Coller"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.UserPanel1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.UserPanel2, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(713, 262)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.Empty
        Me.UserPanel1.BorderColor = System.Drawing.Color.Empty
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel1.Controls.Add(Me.ExtensionsTextBox)
        Me.UserPanel1.Controls.Add(Me.ExtensionsRadioButton)
        Me.UserPanel1.Controls.Add(Me.PictureBox1)
        Me.UserPanel1.Controls.Add(Me.swfrbConditionAlways)
        Me.UserPanel1.Controls.Add(Me.PictureBox8)
        Me.UserPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.Location = New System.Drawing.Point(3, 3)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.None
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(707, 125)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 2
        Me.UserPanel1.Text = "Type de document"
        Me.UserPanel1.Title = "Type de document"
        Me.UserPanel1.TitleColor = System.Drawing.Color.Empty
        Me.UserPanel1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'ExtensionsTextBox
        '
        Me.ExtensionsTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtensionsTextBox.Location = New System.Drawing.Point(83, 90)
        Me.ExtensionsTextBox.Name = "ExtensionsTextBox"
        Me.ExtensionsTextBox.Size = New System.Drawing.Size(600, 20)
        Me.ExtensionsTextBox.TabIndex = 52
        '
        'ExtensionsRadioButton
        '
        Me.ExtensionsRadioButton.AutoSize = True
        Me.ExtensionsRadioButton.Location = New System.Drawing.Point(44, 62)
        Me.ExtensionsRadioButton.Name = "ExtensionsRadioButton"
        Me.ExtensionsRadioButton.Size = New System.Drawing.Size(244, 17)
        Me.ExtensionsRadioButton.TabIndex = 50
        Me.ExtensionsRadioButton.Text = "Uniquement les extensions (séparateur virgule)"
        Me.ExtensionsRadioButton.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(19, 62)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 51
        Me.PictureBox1.TabStop = False
        '
        'swfrbConditionAlways
        '
        Me.swfrbConditionAlways.AutoSize = True
        Me.swfrbConditionAlways.Checked = True
        Me.swfrbConditionAlways.Location = New System.Drawing.Point(44, 33)
        Me.swfrbConditionAlways.Name = "swfrbConditionAlways"
        Me.swfrbConditionAlways.Size = New System.Drawing.Size(66, 17)
        Me.swfrbConditionAlways.TabIndex = 48
        Me.swfrbConditionAlways.TabStop = True
        Me.swfrbConditionAlways.Text = "Toujours"
        Me.swfrbConditionAlways.UseVisualStyleBackColor = True
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(19, 34)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 49
        Me.PictureBox8.TabStop = False
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.Empty
        Me.UserPanel2.BorderColor = System.Drawing.Color.Empty
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel2.Controls.Add(Me.UcConcatFileNamePropertyName)
        Me.UserPanel2.Controls.Add(Me.IfLabel)
        Me.UserPanel2.Controls.Add(Me.swfcbSelectionWithProperties)
        Me.UserPanel2.Controls.Add(Me.swfcbConditionPropertyRule)
        Me.UserPanel2.Controls.Add(Me.swftbConditionPropertyValue)
        Me.UserPanel2.Controls.Add(Me.PictureBox6)
        Me.UserPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.Location = New System.Drawing.Point(3, 134)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.None
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(707, 125)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 3
        Me.UserPanel2.Text = "Propriété du document"
        Me.UserPanel2.Title = "Propriété du document"
        Me.UserPanel2.TitleColor = System.Drawing.Color.Empty
        Me.UserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'UcConcatFileNamePropertyName
        '
        Me.UcConcatFileNamePropertyName.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.All
        Me.UcConcatFileNamePropertyName.Enabled = False
        Me.UcConcatFileNamePropertyName.Location = New System.Drawing.Point(83, 53)
        Me.UcConcatFileNamePropertyName.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileNamePropertyName.mcShowFirstSonVar = True
        Me.UcConcatFileNamePropertyName.mcShowFixValue = True
        Me.UcConcatFileNamePropertyName.mcShowListCounter = True
        Me.UcConcatFileNamePropertyName.mcShowPDMVar = True
        Me.UcConcatFileNamePropertyName.mcShowPDMVarFolder = True
        Me.UcConcatFileNamePropertyName.mcShowSysVar = True
        Me.UcConcatFileNamePropertyName.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileNamePropertyName.Name = "UcConcatFileNamePropertyName"
        Me.UcConcatFileNamePropertyName.ShowAddNewFileExtension = False
        Me.UcConcatFileNamePropertyName.ShowConfiguration = False
        Me.UcConcatFileNamePropertyName.Size = New System.Drawing.Size(600, 30)
        Me.UcConcatFileNamePropertyName.TabIndex = 56
        Me.UcConcatFileNamePropertyName.TextValue = ""
        Me.UcConcatFileNamePropertyName.TextValueWithIDCounter = ""
        '
        'IfLabel
        '
        Me.IfLabel.AutoSize = True
        Me.IfLabel.Location = New System.Drawing.Point(44, 60)
        Me.IfLabel.Name = "IfLabel"
        Me.IfLabel.Size = New System.Drawing.Size(16, 13)
        Me.IfLabel.TabIndex = 55
        Me.IfLabel.Text = "Si"
        '
        'swfcbSelectionWithProperties
        '
        Me.swfcbSelectionWithProperties.AutoSize = True
        Me.swfcbSelectionWithProperties.Location = New System.Drawing.Point(43, 30)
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
        Me.swfcbConditionPropertyRule.Location = New System.Drawing.Point(43, 94)
        Me.swfcbConditionPropertyRule.Name = "swfcbConditionPropertyRule"
        Me.swfcbConditionPropertyRule.Size = New System.Drawing.Size(119, 21)
        Me.swfcbConditionPropertyRule.TabIndex = 51
        '
        'swftbConditionPropertyValue
        '
        Me.swftbConditionPropertyValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbConditionPropertyValue.Enabled = False
        Me.swftbConditionPropertyValue.Location = New System.Drawing.Point(171, 95)
        Me.swftbConditionPropertyValue.Name = "swftbConditionPropertyValue"
        Me.swftbConditionPropertyValue.Size = New System.Drawing.Size(513, 20)
        Me.swftbConditionPropertyValue.TabIndex = 50
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(19, 29)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 53
        Me.PictureBox6.TabStop = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ConditionsListUc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ConditionsListUc"
        Me.Size = New System.Drawing.Size(719, 468)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.swftsSteps.ResumeLayout(False)
        Me.swftsSteps.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ConditionsListView As ListView
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbSelectionWithProperties As CheckBox
    Friend WithEvents swfcbConditionPropertyRule As ComboBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents ExtensionsTextBox As TextBox
    Friend WithEvents ExtensionsRadioButton As RadioButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents swfrbConditionAlways As RadioButton
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents DeleteMenuItem As ToolStripMenuItem
    Friend WithEvents CopyMenuItem As ToolStripMenuItem
    Friend WithEvents PasteMenuItem As ToolStripMenuItem
    Friend WithEvents swftbConditionPropertyValue As TextBox
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents swftsSteps As ToolStrip
    Friend WithEvents AddButton As ToolStripButton
    Friend WithEvents DeleteButton As ToolStripButton
    Friend WithEvents IfLabel As Label
    Friend WithEvents UcConcatFileNamePropertyName As myPDMStandard2013.ucConcatFileName
End Class
