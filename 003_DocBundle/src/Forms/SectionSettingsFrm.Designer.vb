Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SectionSettingsFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SectionSettingsFrm))
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.UserPanel8 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupingAttributeUcConcatFileName = New myPDMStandard2013.ucConcatFileName()
        Me.AutoGroupingCheckBox = New System.Windows.Forms.CheckBox()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UcConcatFileName1 = New myPDMStandard2013.ucConcatFileName()
        Me.UserPanel11 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.UcConcatFileName5 = New myPDMStandard2013.ucConcatFileName()
        Me.UserPanel9 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbMerge = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.UserPanel10 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UcConcatFileName3 = New myPDMStandard2013.ucConcatFileName()
        Me.UcConcatFileName2 = New myPDMStandard2013.ucConcatFileName()
        Me.UserPanel8.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.UserPanel11.SuspendLayout()
        Me.UserPanel9.SuspendLayout()
        Me.UserPanel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(439, 473)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 23
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.Location = New System.Drawing.Point(345, 473)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(88, 26)
        Me.swfbApply.TabIndex = 24
        Me.swfbApply.Text = "OK"
        Me.swfbApply.UseVisualStyleBackColor = True
        '
        'UserPanel8
        '
        Me.UserPanel8.AlwaysRefresh = False
        Me.UserPanel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel8.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel8.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel8.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel8.BorderWidht = 1
        Me.UserPanel8.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title_defaut
        Me.UserPanel8.Controls.Add(Me.UserPanel2)
        Me.UserPanel8.Controls.Add(Me.UserPanel1)
        Me.UserPanel8.Controls.Add(Me.UserPanel11)
        Me.UserPanel8.Controls.Add(Me.UserPanel9)
        Me.UserPanel8.Controls.Add(Me.UserPanel10)
        Me.UserPanel8.Expand = True
        Me.UserPanel8.ExpandHight = 200
        Me.UserPanel8.Location = New System.Drawing.Point(12, 12)
        Me.UserPanel8.Name = "UserPanel8"
        Me.UserPanel8.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.No_StandardSingle
        Me.UserPanel8.ShowHighlight = False
        Me.UserPanel8.Size = New System.Drawing.Size(515, 455)
        Me.UserPanel8.StepLine = 15
        Me.UserPanel8.TabIndex = 22
        Me.UserPanel8.Tag = "Auto"
        Me.UserPanel8.Text = "Option du groupe Plan"
        Me.UserPanel8.Title = "Option du groupe Plan"
        Me.UserPanel8.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel8.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = False
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title_defaut
        Me.UserPanel2.Controls.Add(Me.Label5)
        Me.UserPanel2.Controls.Add(Me.GroupingAttributeUcConcatFileName)
        Me.UserPanel2.Controls.Add(Me.AutoGroupingCheckBox)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 90
        Me.UserPanel2.Location = New System.Drawing.Point(6, 351)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All_Border_StandardSingleWithHighlight
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(503, 90)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 26
        Me.UserPanel2.Title = ""
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(29, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 15)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Variable :"
        '
        'GroupingAttributeUcConcatFileName
        '
        Me.GroupingAttributeUcConcatFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupingAttributeUcConcatFileName.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.GroupingAttributeUcConcatFileName.Location = New System.Drawing.Point(30, 54)
        Me.GroupingAttributeUcConcatFileName.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.GroupingAttributeUcConcatFileName.mcShowFirstSonVar = False
        Me.GroupingAttributeUcConcatFileName.mcShowFixValue = False
        Me.GroupingAttributeUcConcatFileName.mcShowListCounter = False
        Me.GroupingAttributeUcConcatFileName.mcShowPDMVar = False
        Me.GroupingAttributeUcConcatFileName.mcShowPDMVarFolder = False
        Me.GroupingAttributeUcConcatFileName.mcShowSysVar = False
        Me.GroupingAttributeUcConcatFileName.MinimumSize = New System.Drawing.Size(0, 28)
        Me.GroupingAttributeUcConcatFileName.Name = "GroupingAttributeUcConcatFileName"
        Me.GroupingAttributeUcConcatFileName.ShowAddNewFileExtension = False
        Me.GroupingAttributeUcConcatFileName.ShowConfiguration = False
        Me.GroupingAttributeUcConcatFileName.ShowLayer = False
        Me.GroupingAttributeUcConcatFileName.Size = New System.Drawing.Size(467, 30)
        Me.GroupingAttributeUcConcatFileName.TabIndex = 6
        Me.GroupingAttributeUcConcatFileName.TextValue = ""
        Me.GroupingAttributeUcConcatFileName.TextValueWithIDCounter = ""
        '
        'AutoGroupingCheckBox
        '
        Me.AutoGroupingCheckBox.AutoSize = True
        Me.AutoGroupingCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.AutoGroupingCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.AutoGroupingCheckBox.Location = New System.Drawing.Point(29, 4)
        Me.AutoGroupingCheckBox.Name = "AutoGroupingCheckBox"
        Me.AutoGroupingCheckBox.Size = New System.Drawing.Size(210, 22)
        Me.AutoGroupingCheckBox.TabIndex = 0
        Me.AutoGroupingCheckBox.Text = "Regroupement automatique"
        Me.AutoGroupingCheckBox.UseVisualStyleBackColor = True
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = False
        Me.UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title_defaut
        Me.UserPanel1.Controls.Add(Me.RadioButton1)
        Me.UserPanel1.Controls.Add(Me.Label1)
        Me.UserPanel1.Controls.Add(Me.UcConcatFileName1)
        Me.UserPanel1.Expand = False
        Me.UserPanel1.ExpandHight = 83
        Me.UserPanel1.Location = New System.Drawing.Point(6, 213)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All_Border_StandardSingleWithHighlight
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(503, 29)
        Me.UserPanel1.StepLine = 5
        Me.UserPanel1.TabIndex = 23
        Me.UserPanel1.Title = ""
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.RadioButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.RadioButton1.Location = New System.Drawing.Point(27, 3)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(227, 22)
        Me.RadioButton1.TabIndex = 9
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Récupérer les fichiers sources"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Nom:"
        '
        'UcConcatFileName1
        '
        Me.UcConcatFileName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName1.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.UcConcatFileName1.Location = New System.Drawing.Point(33, 51)
        Me.UcConcatFileName1.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName1.mcShowFirstSonVar = False
        Me.UcConcatFileName1.mcShowFixValue = False
        Me.UcConcatFileName1.mcShowListCounter = False
        Me.UcConcatFileName1.mcShowPDMVar = False
        Me.UcConcatFileName1.mcShowPDMVarFolder = False
        Me.UcConcatFileName1.mcShowSysVar = False
        Me.UcConcatFileName1.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName1.Name = "UcConcatFileName1"
        Me.UcConcatFileName1.ShowAddNewFileExtension = False
        Me.UcConcatFileName1.ShowConfiguration = False
        Me.UcConcatFileName1.ShowLayer = False
        Me.UcConcatFileName1.Size = New System.Drawing.Size(464, 30)
        Me.UcConcatFileName1.TabIndex = 5
        Me.UcConcatFileName1.TextValue = ""
        Me.UcConcatFileName1.TextValueWithIDCounter = ""
        '
        'UserPanel11
        '
        Me.UserPanel11.AlwaysRefresh = False
        Me.UserPanel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel11.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel11.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel11.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel11.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel11.BorderWidht = 1
        Me.UserPanel11.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title_defaut
        Me.UserPanel11.Controls.Add(Me.RadioButton4)
        Me.UserPanel11.Controls.Add(Me.Label6)
        Me.UserPanel11.Controls.Add(Me.UcConcatFileName5)
        Me.UserPanel11.Expand = False
        Me.UserPanel11.ExpandHight = 83
        Me.UserPanel11.Location = New System.Drawing.Point(6, 34)
        Me.UserPanel11.Name = "UserPanel11"
        Me.UserPanel11.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All_Border_StandardSingleWithHighlight
        Me.UserPanel11.ShowHighlight = False
        Me.UserPanel11.Size = New System.Drawing.Size(503, 31)
        Me.UserPanel11.StepLine = 5
        Me.UserPanel11.TabIndex = 20
        Me.UserPanel11.Title = ""
        Me.UserPanel11.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel11.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'RadioButton4
        '
        Me.RadioButton4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.RadioButton4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.RadioButton4.Location = New System.Drawing.Point(27, 3)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(154, 22)
        Me.RadioButton4.TabIndex = 9
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Générer les fichiers"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(30, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Nom:"
        '
        'UcConcatFileName5
        '
        Me.UcConcatFileName5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName5.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.UcConcatFileName5.Location = New System.Drawing.Point(33, 51)
        Me.UcConcatFileName5.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName5.mcShowFirstSonVar = False
        Me.UcConcatFileName5.mcShowFixValue = False
        Me.UcConcatFileName5.mcShowListCounter = False
        Me.UcConcatFileName5.mcShowPDMVar = False
        Me.UcConcatFileName5.mcShowPDMVarFolder = False
        Me.UcConcatFileName5.mcShowSysVar = False
        Me.UcConcatFileName5.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName5.Name = "UcConcatFileName5"
        Me.UcConcatFileName5.ShowAddNewFileExtension = False
        Me.UcConcatFileName5.ShowConfiguration = False
        Me.UcConcatFileName5.ShowLayer = False
        Me.UcConcatFileName5.Size = New System.Drawing.Size(464, 30)
        Me.UcConcatFileName5.TabIndex = 5
        Me.UcConcatFileName5.TextValue = ""
        Me.UcConcatFileName5.TextValueWithIDCounter = ""
        '
        'UserPanel9
        '
        Me.UserPanel9.AlwaysRefresh = False
        Me.UserPanel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel9.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel9.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel9.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel9.BorderWidht = 1
        Me.UserPanel9.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title_defaut
        Me.UserPanel9.Controls.Add(Me.swfcbMerge)
        Me.UserPanel9.Controls.Add(Me.Label2)
        Me.UserPanel9.Controls.Add(Me.ComboBox1)
        Me.UserPanel9.Expand = True
        Me.UserPanel9.ExpandHight = 98
        Me.UserPanel9.Location = New System.Drawing.Point(6, 247)
        Me.UserPanel9.Name = "UserPanel9"
        Me.UserPanel9.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All_Border_StandardSingleWithHighlight
        Me.UserPanel9.ShowHighlight = False
        Me.UserPanel9.Size = New System.Drawing.Size(506, 98)
        Me.UserPanel9.StepLine = 5
        Me.UserPanel9.TabIndex = 18
        Me.UserPanel9.Text = "Fichier SolidWorks"
        Me.UserPanel9.Title = "Fichier SolidWorks"
        Me.UserPanel9.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel9.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbMerge
        '
        Me.swfcbMerge.AutoSize = True
        Me.swfcbMerge.Location = New System.Drawing.Point(33, 71)
        Me.swfcbMerge.Name = "swfcbMerge"
        Me.swfcbMerge.Size = New System.Drawing.Size(258, 17)
        Me.swfcbMerge.TabIndex = 5
        Me.swfcbMerge.Text = "Fusionner tous les PDF du groupe dans un fichier"
        Me.swfcbMerge.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Format d'export"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"PDF", "TIF", "DWG"})
        Me.ComboBox1.Location = New System.Drawing.Point(132, 34)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(305, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'UserPanel10
        '
        Me.UserPanel10.AlwaysRefresh = False
        Me.UserPanel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel10.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel10.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel10.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel10.BorderWidht = 1
        Me.UserPanel10.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title_defaut
        Me.UserPanel10.Controls.Add(Me.RadioButton3)
        Me.UserPanel10.Controls.Add(Me.Label4)
        Me.UserPanel10.Controls.Add(Me.Label3)
        Me.UserPanel10.Controls.Add(Me.UcConcatFileName3)
        Me.UserPanel10.Controls.Add(Me.UcConcatFileName2)
        Me.UserPanel10.Expand = True
        Me.UserPanel10.ExpandHight = 132
        Me.UserPanel10.Location = New System.Drawing.Point(6, 68)
        Me.UserPanel10.Name = "UserPanel10"
        Me.UserPanel10.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.All_Border_StandardSingleWithHighlight
        Me.UserPanel10.ShowHighlight = False
        Me.UserPanel10.Size = New System.Drawing.Size(503, 142)
        Me.UserPanel10.StepLine = 5
        Me.UserPanel10.TabIndex = 19
        Me.UserPanel10.Title = ""
        Me.UserPanel10.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel10.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.RadioButton3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.RadioButton3.Location = New System.Drawing.Point(27, 3)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(231, 22)
        Me.RadioButton3.TabIndex = 8
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Récupérer les fichiers existants"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(30, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Emplacement"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Nom:"
        '
        'UcConcatFileName3
        '
        Me.UcConcatFileName3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName3.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.UcConcatFileName3.Location = New System.Drawing.Point(33, 106)
        Me.UcConcatFileName3.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName3.mcShowFirstSonVar = False
        Me.UcConcatFileName3.mcShowFixValue = False
        Me.UcConcatFileName3.mcShowListCounter = False
        Me.UcConcatFileName3.mcShowPDMVar = False
        Me.UcConcatFileName3.mcShowPDMVarFolder = False
        Me.UcConcatFileName3.mcShowSysVar = False
        Me.UcConcatFileName3.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName3.Name = "UcConcatFileName3"
        Me.UcConcatFileName3.ShowAddNewFileExtension = False
        Me.UcConcatFileName3.ShowConfiguration = False
        Me.UcConcatFileName3.ShowLayer = False
        Me.UcConcatFileName3.Size = New System.Drawing.Size(464, 30)
        Me.UcConcatFileName3.TabIndex = 5
        Me.UcConcatFileName3.TextValue = ""
        Me.UcConcatFileName3.TextValueWithIDCounter = ""
        '
        'UcConcatFileName2
        '
        Me.UcConcatFileName2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName2.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.UcConcatFileName2.Location = New System.Drawing.Point(33, 53)
        Me.UcConcatFileName2.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName2.mcShowFirstSonVar = False
        Me.UcConcatFileName2.mcShowFixValue = False
        Me.UcConcatFileName2.mcShowListCounter = False
        Me.UcConcatFileName2.mcShowPDMVar = False
        Me.UcConcatFileName2.mcShowPDMVarFolder = False
        Me.UcConcatFileName2.mcShowSysVar = False
        Me.UcConcatFileName2.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName2.Name = "UcConcatFileName2"
        Me.UcConcatFileName2.ShowAddNewFileExtension = False
        Me.UcConcatFileName2.ShowConfiguration = False
        Me.UcConcatFileName2.ShowLayer = False
        Me.UcConcatFileName2.Size = New System.Drawing.Size(464, 30)
        Me.UcConcatFileName2.TabIndex = 5
        Me.UcConcatFileName2.TextValue = ""
        Me.UcConcatFileName2.TextValueWithIDCounter = ""
        '
        'SectionSettingsFrm
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(539, 513)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.UserPanel8)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 552)
        Me.MinimumSize = New System.Drawing.Size(503, 552)
        Me.Name = "SectionSettingsFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options du goupe Plan"
        Me.UserPanel8.ResumeLayout(False)
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.UserPanel11.ResumeLayout(False)
        Me.UserPanel11.PerformLayout()
        Me.UserPanel9.ResumeLayout(False)
        Me.UserPanel9.PerformLayout()
        Me.UserPanel10.ResumeLayout(False)
        Me.UserPanel10.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfcbMerge As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents UserPanel9 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents UserPanel8 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UcConcatFileName1 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents UserPanel11 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents UcConcatFileName5 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents UserPanel10 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UcConcatFileName3 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents UcConcatFileName2 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupingAttributeUcConcatFileName As myPDMStandard2013.ucConcatFileName
    Friend WithEvents AutoGroupingCheckBox As System.Windows.Forms.CheckBox
End Class
End Namespace
