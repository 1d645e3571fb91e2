<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmType
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents swfgFilterProperty As GroupBox
    Friend WithEvents swfcbProperty As CheckBox
    Friend WithEvents swfcboProperty As ComboBox
    Friend WithEvents swftbPropertyValue As TextBox
    Friend WithEvents swfcbPart As CheckBox
    Friend WithEvents swfcbAssembly As CheckBox
    Friend WithEvents swfcbDrawing As CheckBox
    Friend WithEvents swfupGroupe1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfupGroupe2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbOptions As Button
    Friend WithEvents swftbOther As TextBox
    Friend WithEvents swflOther As Label
    Friend WithEvents swftbPropertyName As TextBox
    Friend WithEvents swfbApply As Button
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfpDown As Panel
    Friend WithEvents swfrbFolders As RadioButton
    Friend WithEvents swfrbFiles As RadioButton
    Friend WithEvents upFilesTypes As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swfcbOther As CheckBox

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmType))
        Me.swfupGroupe2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbProperty = New System.Windows.Forms.CheckBox()
        Me.swfgFilterProperty = New System.Windows.Forms.GroupBox()
        Me.swftbPropertyName = New System.Windows.Forms.TextBox()
        Me.swfbOptions = New System.Windows.Forms.Button()
        Me.swfcboProperty = New System.Windows.Forms.ComboBox()
        Me.swftbPropertyValue = New System.Windows.Forms.TextBox()
        Me.swfupGroupe1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upFilesTypes = New System.Windows.Forms.Panel()
        Me.swfcbPart = New System.Windows.Forms.CheckBox()
        Me.swfcbAssembly = New System.Windows.Forms.CheckBox()
        Me.swfcbDrawing = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflOther = New System.Windows.Forms.Label()
        Me.swftbOther = New System.Windows.Forms.TextBox()
        Me.swfcbOther = New System.Windows.Forms.CheckBox()
        Me.swfrbFolders = New System.Windows.Forms.RadioButton()
        Me.swfrbFiles = New System.Windows.Forms.RadioButton()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfpDown = New System.Windows.Forms.Panel()
        Me.swfupGroupe2.SuspendLayout()
        Me.swfgFilterProperty.SuspendLayout()
        Me.swfupGroupe1.SuspendLayout()
        Me.upFilesTypes.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swfpDown.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfupGroupe2
        '
        Me.swfupGroupe2.AlwaysRefresh = True
        Me.swfupGroupe2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupGroupe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupGroupe2.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupGroupe2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupGroupe2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupGroupe2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupGroupe2.BorderWidht = 1
        Me.swfupGroupe2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Grey
        Me.swfupGroupe2.Controls.Add(Me.swfcbProperty)
        Me.swfupGroupe2.Controls.Add(Me.swfgFilterProperty)
        Me.swfupGroupe2.Expand = True
        Me.swfupGroupe2.ExpandHight = 253
        Me.swfupGroupe2.ForeColor = System.Drawing.Color.Black
        Me.swfupGroupe2.Location = New System.Drawing.Point(12, 216)
        Me.swfupGroupe2.Name = "swfupGroupe2"
        Me.swfupGroupe2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.HideBorder
        Me.swfupGroupe2.ShowHighlight = False
        Me.swfupGroupe2.Size = New System.Drawing.Size(492, 104)
        Me.swfupGroupe2.StepLine = 15
        Me.swfupGroupe2.TabIndex = 26
        Me.swfupGroupe2.Text = "Propriétés"
        Me.swfupGroupe2.Title = "Propriétés"
        Me.swfupGroupe2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupGroupe2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbProperty
        '
        Me.swfcbProperty.AutoSize = True
        Me.swfcbProperty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbProperty.Location = New System.Drawing.Point(22, 35)
        Me.swfcbProperty.Name = "swfcbProperty"
        Me.swfcbProperty.Size = New System.Drawing.Size(167, 18)
        Me.swfcbProperty.TabIndex = 9
        Me.swfcbProperty.Text = "Uniquement si une propriété "
        '
        'swfgFilterProperty
        '
        Me.swfgFilterProperty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgFilterProperty.Controls.Add(Me.swftbPropertyName)
        Me.swfgFilterProperty.Controls.Add(Me.swfbOptions)
        Me.swfgFilterProperty.Controls.Add(Me.swfcboProperty)
        Me.swfgFilterProperty.Controls.Add(Me.swftbPropertyValue)
        Me.swfgFilterProperty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfgFilterProperty.Location = New System.Drawing.Point(12, 38)
        Me.swfgFilterProperty.Name = "swfgFilterProperty"
        Me.swfgFilterProperty.Size = New System.Drawing.Size(469, 56)
        Me.swfgFilterProperty.TabIndex = 6
        Me.swfgFilterProperty.TabStop = False
        '
        'swftbPropertyName
        '
        Me.swftbPropertyName.Location = New System.Drawing.Point(13, 25)
        Me.swftbPropertyName.Name = "swftbPropertyName"
        Me.swftbPropertyName.Size = New System.Drawing.Size(140, 20)
        Me.swftbPropertyName.TabIndex = 11
        '
        'swfbOptions
        '
        Me.swfbOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOptions.Image = CType(resources.GetObject("swfbOptions.Image"), System.Drawing.Image)
        Me.swfbOptions.Location = New System.Drawing.Point(431, 20)
        Me.swfbOptions.Name = "swfbOptions"
        Me.swfbOptions.Size = New System.Drawing.Size(32, 26)
        Me.swfbOptions.TabIndex = 10
        Me.swfbOptions.UseVisualStyleBackColor = True
        '
        'swfcboProperty
        '
        Me.swfcboProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcboProperty.Location = New System.Drawing.Point(159, 24)
        Me.swfcboProperty.Name = "swfcboProperty"
        Me.swfcboProperty.Size = New System.Drawing.Size(101, 21)
        Me.swfcboProperty.TabIndex = 8
        '
        'swftbPropertyValue
        '
        Me.swftbPropertyValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPropertyValue.Location = New System.Drawing.Point(266, 24)
        Me.swftbPropertyValue.Name = "swftbPropertyValue"
        Me.swftbPropertyValue.Size = New System.Drawing.Size(160, 20)
        Me.swftbPropertyValue.TabIndex = 7
        '
        'swfupGroupe1
        '
        Me.swfupGroupe1.AlwaysRefresh = True
        Me.swfupGroupe1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupGroupe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupGroupe1.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupGroupe1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupGroupe1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupGroupe1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupGroupe1.BorderWidht = 1
        Me.swfupGroupe1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Grey
        Me.swfupGroupe1.Controls.Add(Me.upFilesTypes)
        Me.swfupGroupe1.Controls.Add(Me.swfrbFolders)
        Me.swfupGroupe1.Controls.Add(Me.swfrbFiles)
        Me.swfupGroupe1.Expand = True
        Me.swfupGroupe1.ExpandHight = 214
        Me.swfupGroupe1.ForeColor = System.Drawing.Color.Black
        Me.swfupGroupe1.Location = New System.Drawing.Point(12, 12)
        Me.swfupGroupe1.Name = "swfupGroupe1"
        Me.swfupGroupe1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.HideBorder
        Me.swfupGroupe1.ShowHighlight = False
        Me.swfupGroupe1.Size = New System.Drawing.Size(492, 198)
        Me.swfupGroupe1.StepLine = 15
        Me.swfupGroupe1.TabIndex = 25
        Me.swfupGroupe1.Text = "Type de document"
        Me.swfupGroupe1.Title = "Type de document"
        Me.swfupGroupe1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupGroupe1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'upFilesTypes
        '
        Me.upFilesTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upFilesTypes.Controls.Add(Me.swfcbPart)
        Me.upFilesTypes.Controls.Add(Me.swfcbAssembly)
        Me.upFilesTypes.Controls.Add(Me.swfcbDrawing)
        Me.upFilesTypes.Controls.Add(Me.TableLayoutPanel1)
        Me.upFilesTypes.Location = New System.Drawing.Point(25, 55)
        Me.upFilesTypes.Name = "upFilesTypes"
        Me.upFilesTypes.Size = New System.Drawing.Size(464, 106)
        Me.upFilesTypes.TabIndex = 26
        '
        'swfcbPart
        '
        Me.swfcbPart.AutoSize = True
        Me.swfcbPart.Checked = True
        Me.swfcbPart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbPart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbPart.Location = New System.Drawing.Point(6, 4)
        Me.swfcbPart.Name = "swfcbPart"
        Me.swfcbPart.Size = New System.Drawing.Size(100, 18)
        Me.swfcbPart.TabIndex = 18
        Me.swfcbPart.Text = "Piece (*.sldprt)"
        '
        'swfcbAssembly
        '
        Me.swfcbAssembly.AutoSize = True
        Me.swfcbAssembly.Checked = True
        Me.swfcbAssembly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbAssembly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbAssembly.Location = New System.Drawing.Point(6, 28)
        Me.swfcbAssembly.Name = "swfcbAssembly"
        Me.swfcbAssembly.Size = New System.Drawing.Size(140, 18)
        Me.swfcbAssembly.TabIndex = 19
        Me.swfcbAssembly.Text = "Assemblage  (*.sldasm)"
        '
        'swfcbDrawing
        '
        Me.swfcbDrawing.AutoSize = True
        Me.swfcbDrawing.Checked = True
        Me.swfcbDrawing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbDrawing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbDrawing.Location = New System.Drawing.Point(6, 52)
        Me.swfcbDrawing.Name = "swfcbDrawing"
        Me.swfcbDrawing.Size = New System.Drawing.Size(102, 18)
        Me.swfcbDrawing.TabIndex = 20
        Me.swfcbDrawing.Text = "Plan  (*.slddrw)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.swflOther, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbOther, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbOther, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 76)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(456, 27)
        Me.TableLayoutPanel1.TabIndex = 24
        '
        'swflOther
        '
        Me.swflOther.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflOther.AutoSize = True
        Me.swflOther.Location = New System.Drawing.Point(394, 7)
        Me.swflOther.Name = "swflOther"
        Me.swflOther.Size = New System.Drawing.Size(59, 13)
        Me.swflOther.TabIndex = 23
        Me.swflOther.Text = "(txt;docx...)"
        '
        'swftbOther
        '
        Me.swftbOther.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbOther.Location = New System.Drawing.Point(77, 3)
        Me.swftbOther.Name = "swftbOther"
        Me.swftbOther.Size = New System.Drawing.Size(311, 20)
        Me.swftbOther.TabIndex = 22
        Me.swftbOther.Text = "txt;doc;docx;xls;xlsx;pdf"
        '
        'swfcbOther
        '
        Me.swfcbOther.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbOther.AutoSize = True
        Me.swfcbOther.Checked = True
        Me.swfcbOther.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbOther.Location = New System.Drawing.Point(3, 4)
        Me.swfcbOther.Name = "swfcbOther"
        Me.swfcbOther.Size = New System.Drawing.Size(68, 18)
        Me.swfcbOther.TabIndex = 21
        Me.swfcbOther.Text = "Autres :"
        '
        'swfrbFolders
        '
        Me.swfrbFolders.AutoSize = True
        Me.swfrbFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfrbFolders.Location = New System.Drawing.Point(12, 167)
        Me.swfrbFolders.Name = "swfrbFolders"
        Me.swfrbFolders.Size = New System.Drawing.Size(73, 17)
        Me.swfrbFolders.TabIndex = 25
        Me.swfrbFolders.Text = "Dossiers"
        Me.swfrbFolders.UseVisualStyleBackColor = True
        '
        'swfrbFiles
        '
        Me.swfrbFiles.AutoSize = True
        Me.swfrbFiles.Checked = True
        Me.swfrbFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfrbFiles.Location = New System.Drawing.Point(12, 35)
        Me.swfrbFiles.Name = "swfrbFiles"
        Me.swfrbFiles.Size = New System.Drawing.Size(69, 17)
        Me.swfrbFiles.TabIndex = 24
        Me.swfrbFiles.TabStop = True
        Me.swfrbFiles.Text = "Fichiers"
        Me.swfrbFiles.UseVisualStyleBackColor = True
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbApply.Location = New System.Drawing.Point(301, 4)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(94, 26)
        Me.swfbApply.TabIndex = 8
        Me.swfbApply.Text = "Ok"
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbCancel.Location = New System.Drawing.Point(401, 4)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(94, 26)
        Me.swfbCancel.TabIndex = 9
        Me.swfbCancel.Text = "Annuler"
        '
        'swfpDown
        '
        Me.swfpDown.Controls.Add(Me.swfbCancel)
        Me.swfpDown.Controls.Add(Me.swfbApply)
        Me.swfpDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.swfpDown.Location = New System.Drawing.Point(0, 325)
        Me.swfpDown.Name = "swfpDown"
        Me.swfpDown.Size = New System.Drawing.Size(507, 41)
        Me.swfpDown.TabIndex = 27
        '
        'frmType
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(507, 366)
        Me.Controls.Add(Me.swfupGroupe2)
        Me.Controls.Add(Me.swfupGroupe1)
        Me.Controls.Add(Me.swfpDown)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filtres"
        Me.swfupGroupe2.ResumeLayout(False)
        Me.swfupGroupe2.PerformLayout()
        Me.swfgFilterProperty.ResumeLayout(False)
        Me.swfgFilterProperty.PerformLayout()
        Me.swfupGroupe1.ResumeLayout(False)
        Me.swfupGroupe1.PerformLayout()
        Me.upFilesTypes.ResumeLayout(False)
        Me.upFilesTypes.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.swfpDown.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
