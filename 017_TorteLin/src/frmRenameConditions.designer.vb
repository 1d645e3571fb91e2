<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenameConditions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRenameConditions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.swftbNameCondition = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbVarValue = New System.Windows.Forms.TextBox()
        Me.swfcbTypeCondition = New System.Windows.Forms.ComboBox()
        Me.swflAtt = New System.Windows.Forms.Label()
        Me.swflValue = New System.Windows.Forms.Label()
        Me.swfcbVar = New System.Windows.Forms.ComboBox()
        Me.swflCondition = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflValue2 = New System.Windows.Forms.Label()
        Me.swflCondition2 = New System.Windows.Forms.Label()
        Me.swftbSysVarValue = New System.Windows.Forms.TextBox()
        Me.swfcbSysTypeCondition = New System.Windows.Forms.ComboBox()
        Me.swflValCal = New System.Windows.Forms.Label()
        Me.UcConcatFileNameGroup = New myPDMStandard2013.ucConcatFileName()
        Me.swfrbSysVarValue = New System.Windows.Forms.RadioButton()
        Me.swfrbVarValue = New System.Windows.Forms.RadioButton()
        Me.swfrbAlways = New System.Windows.Forms.RadioButton()
        Me.swfcbDrawSame3D = New System.Windows.Forms.CheckBox()
        Me.swfcbIncrement = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfcbVarRename = New System.Windows.Forms.ComboBox()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(360, 470)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(193, 36)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(100, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(88, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel1.Controls.Add(Me.TableLayoutPanel3)
        Me.UserPanel1.Controls.Add(Me.Panel1)
        Me.UserPanel1.Controls.Add(Me.Panel2)
        Me.UserPanel1.Controls.Add(Me.swfrbSysVarValue)
        Me.UserPanel1.Controls.Add(Me.swfrbVarValue)
        Me.UserPanel1.Controls.Add(Me.swfrbAlways)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(2, 2)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.none
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(551, 336)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 12
        Me.UserPanel1.Text = "Condition"
        Me.UserPanel1.Title = "Condition"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swftbNameCondition, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(19, 40)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(513, 30)
        Me.TableLayoutPanel3.TabIndex = 38
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Nom:"
        '
        'swftbNameCondition
        '
        Me.swftbNameCondition.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbNameCondition.Location = New System.Drawing.Point(41, 5)
        Me.swftbNameCondition.Name = "swftbNameCondition"
        Me.swftbNameCondition.Size = New System.Drawing.Size(469, 20)
        Me.swftbNameCondition.TabIndex = 37
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.ColumnCount = 2
        Me.Panel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Panel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Panel1.Controls.Add(Me.swftbVarValue, 1, 2)
        Me.Panel1.Controls.Add(Me.swfcbTypeCondition, 1, 1)
        Me.Panel1.Controls.Add(Me.swflAtt, 0, 0)
        Me.Panel1.Controls.Add(Me.swflValue, 0, 2)
        Me.Panel1.Controls.Add(Me.swfcbVar, 1, 0)
        Me.Panel1.Controls.Add(Me.swflCondition, 0, 1)
        Me.Panel1.Location = New System.Drawing.Point(35, 134)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RowCount = 3
        Me.Panel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.Panel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.Panel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.Panel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.Panel1.Size = New System.Drawing.Size(497, 75)
        Me.Panel1.TabIndex = 21
        '
        'swftbVarValue
        '
        Me.swftbVarValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbVarValue.Location = New System.Drawing.Point(116, 53)
        Me.swftbVarValue.Name = "swftbVarValue"
        Me.swftbVarValue.Size = New System.Drawing.Size(378, 20)
        Me.swftbVarValue.TabIndex = 5
        '
        'swfcbTypeCondition
        '
        Me.swfcbTypeCondition.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbTypeCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTypeCondition.FormattingEnabled = True
        Me.swfcbTypeCondition.Location = New System.Drawing.Point(116, 28)
        Me.swfcbTypeCondition.Name = "swfcbTypeCondition"
        Me.swfcbTypeCondition.Size = New System.Drawing.Size(206, 21)
        Me.swfcbTypeCondition.TabIndex = 4
        '
        'swflAtt
        '
        Me.swflAtt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflAtt.AutoSize = True
        Me.swflAtt.Location = New System.Drawing.Point(3, 6)
        Me.swflAtt.Name = "swflAtt"
        Me.swflAtt.Size = New System.Drawing.Size(107, 13)
        Me.swflAtt.TabIndex = 13
        Me.swflAtt.Text = "Valeur calculée PDM"
        '
        'swflValue
        '
        Me.swflValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflValue.AutoSize = True
        Me.swflValue.Location = New System.Drawing.Point(3, 56)
        Me.swflValue.Name = "swflValue"
        Me.swflValue.Size = New System.Drawing.Size(40, 13)
        Me.swflValue.TabIndex = 15
        Me.swflValue.Text = "Valeur:"
        '
        'swfcbVar
        '
        Me.swfcbVar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVar.FormattingEnabled = True
        Me.swfcbVar.Location = New System.Drawing.Point(116, 3)
        Me.swfcbVar.Name = "swfcbVar"
        Me.swfcbVar.Size = New System.Drawing.Size(378, 21)
        Me.swfcbVar.TabIndex = 3
        '
        'swflCondition
        '
        Me.swflCondition.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflCondition.AutoSize = True
        Me.swflCondition.Location = New System.Drawing.Point(3, 31)
        Me.swflCondition.Name = "swflCondition"
        Me.swflCondition.Size = New System.Drawing.Size(57, 13)
        Me.swflCondition.TabIndex = 14
        Me.swflCondition.Text = "Condition: "
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel13)
        Me.Panel2.Location = New System.Drawing.Point(35, 240)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(497, 90)
        Me.Panel2.TabIndex = 20
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.swflValue2, 0, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.swflCondition2, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.swftbSysVarValue, 1, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.swfcbSysTypeCondition, 1, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.swflValCal, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.UcConcatFileNameGroup, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 3
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(497, 90)
        Me.TableLayoutPanel13.TabIndex = 10
        '
        'swflValue2
        '
        Me.swflValue2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflValue2.AutoSize = True
        Me.swflValue2.Location = New System.Drawing.Point(3, 67)
        Me.swflValue2.Name = "swflValue2"
        Me.swflValue2.Size = New System.Drawing.Size(40, 13)
        Me.swflValue2.TabIndex = 12
        Me.swflValue2.Text = "Valeur:"
        '
        'swflCondition2
        '
        Me.swflCondition2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflCondition2.AutoSize = True
        Me.swflCondition2.Location = New System.Drawing.Point(3, 37)
        Me.swflCondition2.Name = "swflCondition2"
        Me.swflCondition2.Size = New System.Drawing.Size(57, 13)
        Me.swflCondition2.TabIndex = 11
        Me.swflCondition2.Text = "Condition: "
        '
        'swftbSysVarValue
        '
        Me.swftbSysVarValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbSysVarValue.Location = New System.Drawing.Point(116, 64)
        Me.swftbSysVarValue.Name = "swftbSysVarValue"
        Me.swftbSysVarValue.Size = New System.Drawing.Size(378, 20)
        Me.swftbSysVarValue.TabIndex = 9
        '
        'swfcbSysTypeCondition
        '
        Me.swfcbSysTypeCondition.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbSysTypeCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbSysTypeCondition.FormattingEnabled = True
        Me.swfcbSysTypeCondition.Location = New System.Drawing.Point(116, 33)
        Me.swfcbSysTypeCondition.Name = "swfcbSysTypeCondition"
        Me.swfcbSysTypeCondition.Size = New System.Drawing.Size(207, 21)
        Me.swfcbSysTypeCondition.TabIndex = 8
        '
        'swflValCal
        '
        Me.swflValCal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflValCal.AutoSize = True
        Me.swflValCal.Location = New System.Drawing.Point(3, 8)
        Me.swflValCal.Name = "swflValCal"
        Me.swflValCal.Size = New System.Drawing.Size(107, 13)
        Me.swflValCal.TabIndex = 10
        Me.swflValCal.Text = "Valeur calculée PDM"
        '
        'UcConcatFileNameGroup
        '
        Me.UcConcatFileNameGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileNameGroup.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.none
        Me.UcConcatFileNameGroup.Location = New System.Drawing.Point(116, 3)
        Me.UcConcatFileNameGroup.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileNameGroup.mcShowFirstSonVar = False
        Me.UcConcatFileNameGroup.mcShowFixValue = False
        Me.UcConcatFileNameGroup.mcShowListCounter = False
        Me.UcConcatFileNameGroup.mcShowPDMVar = False
        Me.UcConcatFileNameGroup.mcShowPDMVarFolder = False
        Me.UcConcatFileNameGroup.mcShowSysVar = False
        Me.UcConcatFileNameGroup.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileNameGroup.Name = "UcConcatFileNameGroup"
        Me.UcConcatFileNameGroup.ShowAddNewFileExtension = False
        Me.UcConcatFileNameGroup.ShowConfiguration = False
        Me.UcConcatFileNameGroup.ShowLayer = False
        Me.UcConcatFileNameGroup.Size = New System.Drawing.Size(378, 28)
        Me.UcConcatFileNameGroup.TabIndex = 7
        Me.UcConcatFileNameGroup.TextValue = ""
        Me.UcConcatFileNameGroup.TextValueWithIDCounter = ""
        '
        'swfrbSysVarValue
        '
        Me.swfrbSysVarValue.AutoSize = True
        Me.swfrbSysVarValue.Location = New System.Drawing.Point(19, 217)
        Me.swfrbSysVarValue.Name = "swfrbSysVarValue"
        Me.swfrbSysVarValue.Size = New System.Drawing.Size(247, 17)
        Me.swfrbSysVarValue.TabIndex = 19
        Me.swfrbSysVarValue.Text = "Si une propriétée système à une valeur donnée"
        Me.swfrbSysVarValue.UseVisualStyleBackColor = True
        '
        'swfrbVarValue
        '
        Me.swfrbVarValue.AutoSize = True
        Me.swfrbVarValue.Location = New System.Drawing.Point(19, 110)
        Me.swfrbVarValue.Name = "swfrbVarValue"
        Me.swfrbVarValue.Size = New System.Drawing.Size(200, 17)
        Me.swfrbVarValue.TabIndex = 18
        Me.swfrbVarValue.Text = "Si une propriété a une valeur donnée"
        Me.swfrbVarValue.UseVisualStyleBackColor = True
        '
        'swfrbAlways
        '
        Me.swfrbAlways.AutoSize = True
        Me.swfrbAlways.Checked = True
        Me.swfrbAlways.Location = New System.Drawing.Point(19, 84)
        Me.swfrbAlways.Name = "swfrbAlways"
        Me.swfrbAlways.Size = New System.Drawing.Size(66, 17)
        Me.swfrbAlways.TabIndex = 17
        Me.swfrbAlways.TabStop = True
        Me.swfrbAlways.Text = "Toujours"
        Me.swfrbAlways.UseVisualStyleBackColor = True
        '
        'swfcbDrawSame3D
        '
        Me.swfcbDrawSame3D.AutoSize = True
        Me.swfcbDrawSame3D.Location = New System.Drawing.Point(14, 97)
        Me.swfcbDrawSame3D.Name = "swfcbDrawSame3D"
        Me.swfcbDrawSame3D.Size = New System.Drawing.Size(293, 17)
        Me.swfcbDrawSame3D.TabIndex = 35
        Me.swfcbDrawSame3D.Text = "Renommer les mises en plan avec la valeur du fichier 3D"
        Me.swfcbDrawSame3D.UseVisualStyleBackColor = True
        '
        'swfcbIncrement
        '
        Me.swfcbIncrement.AutoSize = True
        Me.swfcbIncrement.Location = New System.Drawing.Point(14, 75)
        Me.swfcbIncrement.Name = "swfcbIncrement"
        Me.swfcbIncrement.Size = New System.Drawing.Size(263, 17)
        Me.swfcbIncrement.TabIndex = 34
        Me.swfcbIncrement.Text = "Si le nom existe déjà, incrementer le nom du fichier"
        Me.swfcbIncrement.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbVarRename, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 31)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(513, 30)
        Me.TableLayoutPanel2.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(162, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Variable à utiliser pour renommer:"
        '
        'swfcbVarRename
        '
        Me.swfcbVarRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVarRename.FormattingEnabled = True
        Me.swfcbVarRename.Location = New System.Drawing.Point(171, 4)
        Me.swfcbVarRename.Name = "swfcbVarRename"
        Me.swfcbVarRename.Size = New System.Drawing.Size(339, 21)
        Me.swfcbVarRename.TabIndex = 2
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel2.Controls.Add(Me.TableLayoutPanel2)
        Me.UserPanel2.Controls.Add(Me.swfcbIncrement)
        Me.UserPanel2.Controls.Add(Me.swfcbDrawSame3D)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(2, 344)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.none
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(551, 120)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 14
        Me.UserPanel2.Text = "Options de renommage"
        Me.UserPanel2.Title = "Options de renommage"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'frmRenameConditions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 514)
        Me.Controls.Add(Me.UserPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.UserPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRenameConditions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmRenameConditions"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swftbVarValue As System.Windows.Forms.TextBox
    Friend WithEvents swfcbTypeCondition As System.Windows.Forms.ComboBox
    Friend WithEvents swflAtt As System.Windows.Forms.Label
    Friend WithEvents swflValue As System.Windows.Forms.Label
    Friend WithEvents swfcbVar As System.Windows.Forms.ComboBox
    Friend WithEvents swflCondition As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflValue2 As System.Windows.Forms.Label
    Friend WithEvents swflCondition2 As System.Windows.Forms.Label
    Friend WithEvents swftbSysVarValue As System.Windows.Forms.TextBox
    Friend WithEvents swfcbSysTypeCondition As System.Windows.Forms.ComboBox
    Friend WithEvents swflValCal As System.Windows.Forms.Label
    Friend WithEvents UcConcatFileNameGroup As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swfrbSysVarValue As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbVarValue As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbAlways As System.Windows.Forms.RadioButton
    Friend WithEvents swfcbDrawSame3D As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbIncrement As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents swfcbVarRename As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents swftbNameCondition As System.Windows.Forms.TextBox
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
End Class
