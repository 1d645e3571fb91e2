Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsFrm))
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbSetting = New System.Windows.Forms.Button()
        Me.swftDocBundle = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfbPrevious = New System.Windows.Forms.Button()
        Me.UserPanel7 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflPathDocBundle = New System.Windows.Forms.Label()
        Me.swfcbAddReference = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBoxLanguage = New System.Windows.Forms.ComboBox()
        Me.UcConcatFileName2 = New myPDMStandard2013.ucConcatFileName()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Llangue = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SwfbGenerateLocation = New System.Windows.Forms.Button()
        Me.UcConcatFileName1 = New myPDMStandard2013.ucConcatFileName()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.bDocPublication = New System.Windows.Forms.Button()
        Me.DocPublication = New System.Windows.Forms.Label()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.infoLiasse = New System.Windows.Forms.Label()
        Me.imgPDF = New System.Windows.Forms.PictureBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.imgFolder = New System.Windows.Forms.PictureBox()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.UserPanel9 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.pFolder = New System.Windows.Forms.Panel()
        Me.UserPanel12 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbAddSummaryFolder = New System.Windows.Forms.CheckBox()
        Me.rdPDF = New System.Windows.Forms.RadioButton()
        Me.rbHTML = New System.Windows.Forms.RadioButton()
        Me.UserPanel14 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.pPDF = New System.Windows.Forms.Panel()
        Me.upFooter = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.FooterSettingButton = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.UserPanel10 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.DoubleFilesMgmntButton = New System.Windows.Forms.Button()
        Me.DoubleFilesMgmntCheckBox = New System.Windows.Forms.CheckBox()
        Me.UserPanel11 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbIntercalaire = New System.Windows.Forms.Button()
        Me.swfcbAddIntercalaire = New System.Windows.Forms.CheckBox()
        Me.UserPanel6 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.UserPanel4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.flyleafBtn = New System.Windows.Forms.Button()
        Me.flyleafTxtBox = New System.Windows.Forms.TextBox()
        Me.UserPanel5 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.textWaterMarkTxtBox = New System.Windows.Forms.TextBox()
        Me.imageWaterMarkBtn = New System.Windows.Forms.Button()
        Me.imageWaterMarkTxtBox = New System.Windows.Forms.TextBox()
        Me.imageWaterMarkRadioBtn = New System.Windows.Forms.RadioButton()
        Me.textWaterMarkRadioBtn = New System.Windows.Forms.RadioButton()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.ucTitle = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.swftDocBundle.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.UserPanel7.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        CType(Me.imgPDF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UserPanel2.SuspendLayout()
        Me.UserPanel3.SuspendLayout()
        Me.UserPanel9.SuspendLayout()
        Me.pFolder.SuspendLayout()
        Me.UserPanel12.SuspendLayout()
        Me.UserPanel14.SuspendLayout()
        Me.pPDF.SuspendLayout()
        Me.upFooter.SuspendLayout()
        Me.UserPanel10.SuspendLayout()
        Me.UserPanel11.SuspendLayout()
        Me.UserPanel6.SuspendLayout()
        Me.UserPanel4.SuspendLayout()
        Me.UserPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(709, 554)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(100, 26)
        Me.swfbCancel.TabIndex = 12
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbSetting
        '
        Me.swfbSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbSetting.Location = New System.Drawing.Point(603, 554)
        Me.swfbSetting.Name = "swfbSetting"
        Me.swfbSetting.Size = New System.Drawing.Size(100, 26)
        Me.swfbSetting.TabIndex = 13
        Me.swfbSetting.Text = "Ok"
        Me.swfbSetting.UseVisualStyleBackColor = True
        '
        'swftDocBundle
        '
        Me.swftDocBundle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftDocBundle.Controls.Add(Me.TabPage1)
        Me.swftDocBundle.Controls.Add(Me.TabPage2)
        Me.swftDocBundle.Controls.Add(Me.TabPage3)
        Me.swftDocBundle.Location = New System.Drawing.Point(5, 41)
        Me.swftDocBundle.Name = "swftDocBundle"
        Me.swftDocBundle.SelectedIndex = 0
        Me.swftDocBundle.Size = New System.Drawing.Size(814, 505)
        Me.swftDocBundle.TabIndex = 17
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.UserPanel7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(806, 479)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.UserPanel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(806, 479)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.UserPanel9)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(806, 479)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(6, 88)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(612, 148)
        Me.Panel1.TabIndex = 0
        '
        'swfbPrevious
        '
        Me.swfbPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPrevious.Enabled = False
        Me.swfbPrevious.Location = New System.Drawing.Point(497, 554)
        Me.swfbPrevious.Name = "swfbPrevious"
        Me.swfbPrevious.Size = New System.Drawing.Size(100, 26)
        Me.swfbPrevious.TabIndex = 12
        Me.swfbPrevious.Text = "Précédent"
        Me.swfbPrevious.UseVisualStyleBackColor = True
        '
        'UserPanel7
        '
        Me.UserPanel7.AlwaysRefresh = False
        Me.UserPanel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel7.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel7.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel7.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel7.BorderWidht = 1
        Me.UserPanel7.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel7.Controls.Add(Me.swflPathDocBundle)
        Me.UserPanel7.Controls.Add(Me.swfcbAddReference)
        Me.UserPanel7.Controls.Add(Me.TableLayoutPanel1)
        Me.UserPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel7.Expand = True
        Me.UserPanel7.ExpandHight = 200
        Me.UserPanel7.Location = New System.Drawing.Point(3, 3)
        Me.UserPanel7.Name = "UserPanel7"
        Me.UserPanel7.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Group
        Me.UserPanel7.ShowHighlight = False
        Me.UserPanel7.Size = New System.Drawing.Size(800, 473)
        Me.UserPanel7.StepLine = 15
        Me.UserPanel7.TabIndex = 10
        Me.UserPanel7.Text = "Définition de la liasse documentaire"
        Me.UserPanel7.Title = "Définition de la liasse documentaire"
        Me.UserPanel7.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel7.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swflPathDocBundle
        '
        Me.swflPathDocBundle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflPathDocBundle.Location = New System.Drawing.Point(3, 452)
        Me.swflPathDocBundle.Name = "swflPathDocBundle"
        Me.swflPathDocBundle.Size = New System.Drawing.Size(794, 18)
        Me.swflPathDocBundle.TabIndex = 16
        Me.swflPathDocBundle.Tag = "No translation"
        '
        'swfcbAddReference
        '
        Me.swfcbAddReference.AutoSize = True
        Me.swfcbAddReference.Location = New System.Drawing.Point(9, 215)
        Me.swfcbAddReference.Name = "swfcbAddReference"
        Me.swfcbAddReference.Size = New System.Drawing.Size(335, 17)
        Me.swfcbAddReference.TabIndex = 7
        Me.swfcbAddReference.Text = "Créer une référence du fichier de destination vers le fichier source"
        Me.swfcbAddReference.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxLanguage, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.UcConcatFileName2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Llangue, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(788, 176)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'ComboBoxLanguage
        '
        Me.ComboBoxLanguage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBoxLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLanguage.Location = New System.Drawing.Point(201, 112)
        Me.ComboBoxLanguage.Name = "ComboBoxLanguage"
        Me.ComboBoxLanguage.Size = New System.Drawing.Size(200, 21)
        Me.ComboBoxLanguage.TabIndex = 63
        '
        'UcConcatFileName2
        '
        Me.UcConcatFileName2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName2.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.V0
        Me.UcConcatFileName2.Location = New System.Drawing.Point(201, 38)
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
        Me.UcConcatFileName2.Size = New System.Drawing.Size(584, 29)
        Me.UcConcatFileName2.TabIndex = 9
        Me.UcConcatFileName2.Tag = "No translation"
        Me.UcConcatFileName2.TextValue = ""
        Me.UcConcatFileName2.TextValueWithIDCounter = ""
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Nom de la liasse documentaire"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Nom de génération"
        '
        'Llangue
        '
        Me.Llangue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Llangue.AutoSize = True
        Me.Llangue.Location = New System.Drawing.Point(3, 116)
        Me.Llangue.Name = "Llangue"
        Me.Llangue.Size = New System.Drawing.Size(43, 13)
        Me.Llangue.TabIndex = 3
        Me.Llangue.Text = "Langue"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Emplacement de génération"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.SwfbGenerateLocation)
        Me.Panel2.Controls.Add(Me.UcConcatFileName1)
        Me.Panel2.Location = New System.Drawing.Point(198, 70)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(590, 35)
        Me.Panel2.TabIndex = 10
        '
        'SwfbGenerateLocation
        '
        Me.SwfbGenerateLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SwfbGenerateLocation.Location = New System.Drawing.Point(550, 4)
        Me.SwfbGenerateLocation.Name = "SwfbGenerateLocation"
        Me.SwfbGenerateLocation.Size = New System.Drawing.Size(33, 26)
        Me.SwfbGenerateLocation.TabIndex = 10
        Me.SwfbGenerateLocation.Text = "..."
        Me.SwfbGenerateLocation.UseVisualStyleBackColor = True
        '
        'UcConcatFileName1
        '
        Me.UcConcatFileName1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName1.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.V0
        Me.UcConcatFileName1.Location = New System.Drawing.Point(3, 5)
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
        Me.UcConcatFileName1.Size = New System.Drawing.Size(548, 30)
        Me.UcConcatFileName1.TabIndex = 4
        Me.UcConcatFileName1.Tag = "No translation"
        Me.UcConcatFileName1.TextValue = ""
        Me.UcConcatFileName1.TextValueWithIDCounter = ""
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(201, 7)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(584, 20)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = "DocBundle"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Options de génération (DocPublication)"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.bDocPublication, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.DocPublication, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(198, 140)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(590, 36)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'bDocPublication
        '
        Me.bDocPublication.Image = CType(resources.GetObject("bDocPublication.Image"), System.Drawing.Image)
        Me.bDocPublication.Location = New System.Drawing.Point(369, 3)
        Me.bDocPublication.Name = "bDocPublication"
        Me.bDocPublication.Size = New System.Drawing.Size(33, 28)
        Me.bDocPublication.TabIndex = 12
        Me.bDocPublication.UseVisualStyleBackColor = True
        '
        'DocPublication
        '
        Me.DocPublication.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DocPublication.AutoSize = True
        Me.DocPublication.Location = New System.Drawing.Point(3, 11)
        Me.DocPublication.Name = "DocPublication"
        Me.DocPublication.Size = New System.Drawing.Size(360, 13)
        Me.DocPublication.TabIndex = 13
        Me.DocPublication.Text = "Définissez les options de conversion des fichiers réalisé par DocPublication"
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = False
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel1.Controls.Add(Me.infoLiasse)
        Me.UserPanel1.Controls.Add(Me.imgPDF)
        Me.UserPanel1.Controls.Add(Me.RadioButton2)
        Me.UserPanel1.Controls.Add(Me.RadioButton1)
        Me.UserPanel1.Controls.Add(Me.imgFolder)
        Me.UserPanel1.Controls.Add(Me.UserPanel2)
        Me.UserPanel1.Controls.Add(Me.UserPanel3)
        Me.UserPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.Location = New System.Drawing.Point(3, 3)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Group
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(800, 473)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 0
        Me.UserPanel1.Text = "Type de liasse"
        Me.UserPanel1.Title = "Type de liasse"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'infoLiasse
        '
        Me.infoLiasse.Location = New System.Drawing.Point(315, 317)
        Me.infoLiasse.Name = "infoLiasse"
        Me.infoLiasse.Size = New System.Drawing.Size(374, 28)
        Me.infoLiasse.TabIndex = 12
        Me.infoLiasse.Text = "Un fichier PDF contenant l'ensemble des documents va être généré"
        Me.infoLiasse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imgPDF
        '
        Me.imgPDF.BackColor = System.Drawing.Color.Transparent
        Me.imgPDF.Image = CType(resources.GetObject("imgPDF.Image"), System.Drawing.Image)
        Me.imgPDF.Location = New System.Drawing.Point(359, 50)
        Me.imgPDF.Name = "imgPDF"
        Me.imgPDF.Size = New System.Drawing.Size(298, 264)
        Me.imgPDF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgPDF.TabIndex = 1
        Me.imgPDF.TabStop = False
        Me.imgPDF.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(48, 86)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Créer un dossier"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(48, 45)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(120, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Créer un fichier PDF"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'imgFolder
        '
        Me.imgFolder.BackColor = System.Drawing.Color.Transparent
        Me.imgFolder.Enabled = False
        Me.imgFolder.Image = CType(resources.GetObject("imgFolder.Image"), System.Drawing.Image)
        Me.imgFolder.Location = New System.Drawing.Point(317, 50)
        Me.imgFolder.Name = "imgFolder"
        Me.imgFolder.Size = New System.Drawing.Size(362, 264)
        Me.imgFolder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgFolder.TabIndex = 1
        Me.imgFolder.TabStop = False
        Me.imgFolder.Visible = False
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
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel2.Controls.Add(Me.Button3)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.Location = New System.Drawing.Point(17, 40)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(358, 28)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 11
        Me.UserPanel2.Title = ""
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(301, 31)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(34, 23)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'UserPanel3
        '
        Me.UserPanel3.AlwaysRefresh = False
        Me.UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel3.BorderWidht = 1
        Me.UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel3.Controls.Add(Me.Button4)
        Me.UserPanel3.Expand = True
        Me.UserPanel3.ExpandHight = 200
        Me.UserPanel3.Location = New System.Drawing.Point(17, 81)
        Me.UserPanel3.Name = "UserPanel3"
        Me.UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel3.ShowHighlight = False
        Me.UserPanel3.Size = New System.Drawing.Size(358, 28)
        Me.UserPanel3.StepLine = 15
        Me.UserPanel3.TabIndex = 11
        Me.UserPanel3.Title = ""
        Me.UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel3.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Location = New System.Drawing.Point(301, 31)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(34, 23)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'UserPanel9
        '
        Me.UserPanel9.AlwaysRefresh = False
        Me.UserPanel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel9.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel9.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel9.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel9.BorderWidht = 1
        Me.UserPanel9.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel9.Controls.Add(Me.pFolder)
        Me.UserPanel9.Controls.Add(Me.pPDF)
        Me.UserPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel9.Expand = True
        Me.UserPanel9.ExpandHight = 200
        Me.UserPanel9.Location = New System.Drawing.Point(3, 3)
        Me.UserPanel9.Name = "UserPanel9"
        Me.UserPanel9.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Group
        Me.UserPanel9.ShowHighlight = False
        Me.UserPanel9.Size = New System.Drawing.Size(800, 473)
        Me.UserPanel9.StepLine = 15
        Me.UserPanel9.TabIndex = 1
        Me.UserPanel9.Text = "Options de la liasse"
        Me.UserPanel9.Title = "Options de la liasse"
        Me.UserPanel9.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel9.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'pFolder
        '
        Me.pFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pFolder.Controls.Add(Me.UserPanel12)
        Me.pFolder.Controls.Add(Me.UserPanel14)
        Me.pFolder.Location = New System.Drawing.Point(2, 31)
        Me.pFolder.Name = "pFolder"
        Me.pFolder.Size = New System.Drawing.Size(795, 118)
        Me.pFolder.TabIndex = 18
        '
        'UserPanel12
        '
        Me.UserPanel12.AlwaysRefresh = False
        Me.UserPanel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel12.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel12.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel12.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel12.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel12.BorderWidht = 1
        Me.UserPanel12.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel12.Controls.Add(Me.swfcbAddSummaryFolder)
        Me.UserPanel12.Controls.Add(Me.rdPDF)
        Me.UserPanel12.Controls.Add(Me.rbHTML)
        Me.UserPanel12.Expand = True
        Me.UserPanel12.ExpandHight = 200
        Me.UserPanel12.Location = New System.Drawing.Point(0, 34)
        Me.UserPanel12.Name = "UserPanel12"
        Me.UserPanel12.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel12.ShowHighlight = False
        Me.UserPanel12.Size = New System.Drawing.Size(789, 79)
        Me.UserPanel12.StepLine = 15
        Me.UserPanel12.TabIndex = 4
        Me.UserPanel12.Title = ""
        Me.UserPanel12.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel12.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbAddSummaryFolder
        '
        Me.swfcbAddSummaryFolder.AutoSize = True
        Me.swfcbAddSummaryFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.swfcbAddSummaryFolder.Location = New System.Drawing.Point(27, 6)
        Me.swfcbAddSummaryFolder.Name = "swfcbAddSummaryFolder"
        Me.swfcbAddSummaryFolder.Size = New System.Drawing.Size(206, 17)
        Me.swfcbAddSummaryFolder.TabIndex = 13
        Me.swfcbAddSummaryFolder.Text = "Créer un fichier contenant le sommaire"
        Me.swfcbAddSummaryFolder.UseVisualStyleBackColor = True
        '
        'rdPDF
        '
        Me.rdPDF.AutoSize = True
        Me.rdPDF.Checked = True
        Me.rdPDF.Location = New System.Drawing.Point(63, 56)
        Me.rdPDF.Name = "rdPDF"
        Me.rdPDF.Size = New System.Drawing.Size(127, 17)
        Me.rdPDF.TabIndex = 10
        Me.rdPDF.TabStop = True
        Me.rdPDF.Text = "Fichier au format PDF"
        Me.rdPDF.UseVisualStyleBackColor = True
        '
        'rbHTML
        '
        Me.rbHTML.AutoSize = True
        Me.rbHTML.Location = New System.Drawing.Point(63, 29)
        Me.rbHTML.Name = "rbHTML"
        Me.rbHTML.Size = New System.Drawing.Size(136, 17)
        Me.rbHTML.TabIndex = 9
        Me.rbHTML.Text = "Fichier au format HTML"
        Me.rbHTML.UseVisualStyleBackColor = True
        '
        'UserPanel14
        '
        Me.UserPanel14.AlwaysRefresh = False
        Me.UserPanel14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel14.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel14.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel14.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel14.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel14.BorderWidht = 1
        Me.UserPanel14.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel14.Controls.Add(Me.CheckBox2)
        Me.UserPanel14.Expand = True
        Me.UserPanel14.ExpandHight = 200
        Me.UserPanel14.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel14.Name = "UserPanel14"
        Me.UserPanel14.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel14.ShowHighlight = False
        Me.UserPanel14.Size = New System.Drawing.Size(795, 28)
        Me.UserPanel14.StepLine = 15
        Me.UserPanel14.TabIndex = 3
        Me.UserPanel14.Title = ""
        Me.UserPanel14.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel14.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(27, 6)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(82, 17)
        Me.CheckBox2.TabIndex = 2
        Me.CheckBox2.Text = "Créer un zip"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'pPDF
        '
        Me.pPDF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pPDF.Controls.Add(Me.upFooter)
        Me.pPDF.Controls.Add(Me.UserPanel10)
        Me.pPDF.Controls.Add(Me.UserPanel11)
        Me.pPDF.Controls.Add(Me.UserPanel6)
        Me.pPDF.Controls.Add(Me.UserPanel4)
        Me.pPDF.Controls.Add(Me.UserPanel5)
        Me.pPDF.Location = New System.Drawing.Point(2, 152)
        Me.pPDF.Name = "pPDF"
        Me.pPDF.Size = New System.Drawing.Size(795, 291)
        Me.pPDF.TabIndex = 18
        '
        'upFooter
        '
        Me.upFooter.AlwaysRefresh = False
        Me.upFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upFooter.BackColorTitle = System.Drawing.Color.Empty
        Me.upFooter.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upFooter.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upFooter.BorderWidht = 1
        Me.upFooter.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.upFooter.Controls.Add(Me.FooterSettingButton)
        Me.upFooter.Controls.Add(Me.CheckBox1)
        Me.upFooter.Controls.Add(Me.Button2)
        Me.upFooter.Expand = True
        Me.upFooter.ExpandHight = 200
        Me.upFooter.Location = New System.Drawing.Point(1, 258)
        Me.upFooter.Name = "upFooter"
        Me.upFooter.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.upFooter.ShowHighlight = False
        Me.upFooter.Size = New System.Drawing.Size(793, 28)
        Me.upFooter.StepLine = 15
        Me.upFooter.TabIndex = 11
        Me.upFooter.Title = ""
        Me.upFooter.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upFooter.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'FooterSettingButton
        '
        Me.FooterSettingButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FooterSettingButton.Image = CType(resources.GetObject("FooterSettingButton.Image"), System.Drawing.Image)
        Me.FooterSettingButton.Location = New System.Drawing.Point(759, 0)
        Me.FooterSettingButton.Name = "FooterSettingButton"
        Me.FooterSettingButton.Size = New System.Drawing.Size(30, 27)
        Me.FooterSettingButton.TabIndex = 10
        Me.FooterSettingButton.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox1.Location = New System.Drawing.Point(28, 6)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(139, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Ajouter un pied de page"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(736, 31)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(34, 23)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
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
        Me.UserPanel10.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel10.Controls.Add(Me.DoubleFilesMgmntButton)
        Me.UserPanel10.Controls.Add(Me.DoubleFilesMgmntCheckBox)
        Me.UserPanel10.Expand = True
        Me.UserPanel10.ExpandHight = 200
        Me.UserPanel10.Location = New System.Drawing.Point(1, 228)
        Me.UserPanel10.Name = "UserPanel10"
        Me.UserPanel10.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel10.ShowHighlight = False
        Me.UserPanel10.Size = New System.Drawing.Size(795, 28)
        Me.UserPanel10.StepLine = 15
        Me.UserPanel10.TabIndex = 0
        Me.UserPanel10.Title = ""
        Me.UserPanel10.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel10.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'DoubleFilesMgmntButton
        '
        Me.DoubleFilesMgmntButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DoubleFilesMgmntButton.Image = CType(resources.GetObject("DoubleFilesMgmntButton.Image"), System.Drawing.Image)
        Me.DoubleFilesMgmntButton.Location = New System.Drawing.Point(759, 1)
        Me.DoubleFilesMgmntButton.Name = "DoubleFilesMgmntButton"
        Me.DoubleFilesMgmntButton.Size = New System.Drawing.Size(30, 27)
        Me.DoubleFilesMgmntButton.TabIndex = 11
        Me.DoubleFilesMgmntButton.UseVisualStyleBackColor = True
        '
        'DoubleFilesMgmntCheckBox
        '
        Me.DoubleFilesMgmntCheckBox.AutoSize = True
        Me.DoubleFilesMgmntCheckBox.Location = New System.Drawing.Point(27, 6)
        Me.DoubleFilesMgmntCheckBox.Name = "DoubleFilesMgmntCheckBox"
        Me.DoubleFilesMgmntCheckBox.Size = New System.Drawing.Size(179, 17)
        Me.DoubleFilesMgmntCheckBox.TabIndex = 0
        Me.DoubleFilesMgmntCheckBox.Text = "Gestion des doublons de fichiers"
        Me.DoubleFilesMgmntCheckBox.UseVisualStyleBackColor = True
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
        Me.UserPanel11.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel11.Controls.Add(Me.swfbIntercalaire)
        Me.UserPanel11.Controls.Add(Me.swfcbAddIntercalaire)
        Me.UserPanel11.Expand = True
        Me.UserPanel11.ExpandHight = 200
        Me.UserPanel11.Location = New System.Drawing.Point(1, 197)
        Me.UserPanel11.Name = "UserPanel11"
        Me.UserPanel11.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel11.ShowHighlight = False
        Me.UserPanel11.Size = New System.Drawing.Size(795, 28)
        Me.UserPanel11.StepLine = 15
        Me.UserPanel11.TabIndex = 12
        Me.UserPanel11.Title = ""
        Me.UserPanel11.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel11.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfbIntercalaire
        '
        Me.swfbIntercalaire.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbIntercalaire.Image = CType(resources.GetObject("swfbIntercalaire.Image"), System.Drawing.Image)
        Me.swfbIntercalaire.Location = New System.Drawing.Point(759, 1)
        Me.swfbIntercalaire.Name = "swfbIntercalaire"
        Me.swfbIntercalaire.Size = New System.Drawing.Size(30, 27)
        Me.swfbIntercalaire.TabIndex = 11
        Me.swfbIntercalaire.UseVisualStyleBackColor = True
        '
        'swfcbAddIntercalaire
        '
        Me.swfcbAddIntercalaire.AutoSize = True
        Me.swfcbAddIntercalaire.Location = New System.Drawing.Point(27, 6)
        Me.swfcbAddIntercalaire.Name = "swfcbAddIntercalaire"
        Me.swfcbAddIntercalaire.Size = New System.Drawing.Size(138, 17)
        Me.swfcbAddIntercalaire.TabIndex = 0
        Me.swfcbAddIntercalaire.Text = "Ajouter des intercalaires"
        Me.swfcbAddIntercalaire.UseVisualStyleBackColor = True
        '
        'UserPanel6
        '
        Me.UserPanel6.AlwaysRefresh = False
        Me.UserPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel6.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel6.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel6.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel6.BorderWidht = 1
        Me.UserPanel6.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel6.Controls.Add(Me.CheckBox6)
        Me.UserPanel6.Controls.Add(Me.Button1)
        Me.UserPanel6.Expand = True
        Me.UserPanel6.ExpandHight = 200
        Me.UserPanel6.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel6.Name = "UserPanel6"
        Me.UserPanel6.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel6.ShowHighlight = False
        Me.UserPanel6.Size = New System.Drawing.Size(789, 28)
        Me.UserPanel6.StepLine = 15
        Me.UserPanel6.TabIndex = 10
        Me.UserPanel6.Title = ""
        Me.UserPanel6.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel6.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox6.Location = New System.Drawing.Point(28, 5)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(159, 17)
        Me.CheckBox6.TabIndex = 2
        Me.CheckBox6.Text = "Ajouter la page du sommaire"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(732, 31)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(34, 23)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'UserPanel4
        '
        Me.UserPanel4.AlwaysRefresh = False
        Me.UserPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel4.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel4.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel4.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel4.BorderWidht = 1
        Me.UserPanel4.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel4.Controls.Add(Me.CheckBox4)
        Me.UserPanel4.Controls.Add(Me.flyleafBtn)
        Me.UserPanel4.Controls.Add(Me.flyleafTxtBox)
        Me.UserPanel4.Expand = True
        Me.UserPanel4.ExpandHight = 200
        Me.UserPanel4.Location = New System.Drawing.Point(0, 34)
        Me.UserPanel4.Name = "UserPanel4"
        Me.UserPanel4.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel4.ShowHighlight = False
        Me.UserPanel4.Size = New System.Drawing.Size(792, 66)
        Me.UserPanel4.StepLine = 15
        Me.UserPanel4.TabIndex = 6
        Me.UserPanel4.Title = ""
        Me.UserPanel4.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel4.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox4.Location = New System.Drawing.Point(28, 7)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(152, 17)
        Me.CheckBox4.TabIndex = 2
        Me.CheckBox4.Text = "Ajouter une page de garde"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'flyleafBtn
        '
        Me.flyleafBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flyleafBtn.Location = New System.Drawing.Point(756, 30)
        Me.flyleafBtn.Name = "flyleafBtn"
        Me.flyleafBtn.Size = New System.Drawing.Size(33, 26)
        Me.flyleafBtn.TabIndex = 9
        Me.flyleafBtn.Text = "..."
        Me.flyleafBtn.UseVisualStyleBackColor = True
        '
        'flyleafTxtBox
        '
        Me.flyleafTxtBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flyleafTxtBox.Location = New System.Drawing.Point(35, 33)
        Me.flyleafTxtBox.Name = "flyleafTxtBox"
        Me.flyleafTxtBox.ReadOnly = True
        Me.flyleafTxtBox.Size = New System.Drawing.Size(717, 20)
        Me.flyleafTxtBox.TabIndex = 8
        '
        'UserPanel5
        '
        Me.UserPanel5.AlwaysRefresh = False
        Me.UserPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel5.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel5.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel5.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel5.BorderWidht = 1
        Me.UserPanel5.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Normal
        Me.UserPanel5.Controls.Add(Me.textWaterMarkTxtBox)
        Me.UserPanel5.Controls.Add(Me.imageWaterMarkBtn)
        Me.UserPanel5.Controls.Add(Me.imageWaterMarkTxtBox)
        Me.UserPanel5.Controls.Add(Me.imageWaterMarkRadioBtn)
        Me.UserPanel5.Controls.Add(Me.textWaterMarkRadioBtn)
        Me.UserPanel5.Controls.Add(Me.CheckBox5)
        Me.UserPanel5.Expand = True
        Me.UserPanel5.ExpandHight = 200
        Me.UserPanel5.Location = New System.Drawing.Point(0, 106)
        Me.UserPanel5.Name = "UserPanel5"
        Me.UserPanel5.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Radio
        Me.UserPanel5.ShowHighlight = False
        Me.UserPanel5.Size = New System.Drawing.Size(793, 89)
        Me.UserPanel5.StepLine = 15
        Me.UserPanel5.TabIndex = 6
        Me.UserPanel5.Title = ""
        Me.UserPanel5.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel5.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'textWaterMarkTxtBox
        '
        Me.textWaterMarkTxtBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textWaterMarkTxtBox.Enabled = False
        Me.textWaterMarkTxtBox.Location = New System.Drawing.Point(98, 29)
        Me.textWaterMarkTxtBox.Name = "textWaterMarkTxtBox"
        Me.textWaterMarkTxtBox.Size = New System.Drawing.Size(693, 20)
        Me.textWaterMarkTxtBox.TabIndex = 12
        '
        'imageWaterMarkBtn
        '
        Me.imageWaterMarkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imageWaterMarkBtn.Location = New System.Drawing.Point(756, 57)
        Me.imageWaterMarkBtn.Name = "imageWaterMarkBtn"
        Me.imageWaterMarkBtn.Size = New System.Drawing.Size(33, 26)
        Me.imageWaterMarkBtn.TabIndex = 11
        Me.imageWaterMarkBtn.Text = "..."
        Me.imageWaterMarkBtn.UseVisualStyleBackColor = True
        '
        'imageWaterMarkTxtBox
        '
        Me.imageWaterMarkTxtBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imageWaterMarkTxtBox.Location = New System.Drawing.Point(98, 60)
        Me.imageWaterMarkTxtBox.Name = "imageWaterMarkTxtBox"
        Me.imageWaterMarkTxtBox.ReadOnly = True
        Me.imageWaterMarkTxtBox.Size = New System.Drawing.Size(654, 20)
        Me.imageWaterMarkTxtBox.TabIndex = 10
        '
        'imageWaterMarkRadioBtn
        '
        Me.imageWaterMarkRadioBtn.AutoSize = True
        Me.imageWaterMarkRadioBtn.Location = New System.Drawing.Point(28, 61)
        Me.imageWaterMarkRadioBtn.Name = "imageWaterMarkRadioBtn"
        Me.imageWaterMarkRadioBtn.Size = New System.Drawing.Size(54, 17)
        Me.imageWaterMarkRadioBtn.TabIndex = 9
        Me.imageWaterMarkRadioBtn.Text = "Image"
        Me.imageWaterMarkRadioBtn.UseVisualStyleBackColor = True
        '
        'textWaterMarkRadioBtn
        '
        Me.textWaterMarkRadioBtn.AutoSize = True
        Me.textWaterMarkRadioBtn.Checked = True
        Me.textWaterMarkRadioBtn.Location = New System.Drawing.Point(28, 30)
        Me.textWaterMarkRadioBtn.Name = "textWaterMarkRadioBtn"
        Me.textWaterMarkRadioBtn.Size = New System.Drawing.Size(46, 17)
        Me.textWaterMarkRadioBtn.TabIndex = 8
        Me.textWaterMarkRadioBtn.TabStop = True
        Me.textWaterMarkRadioBtn.Text = "Text"
        Me.textWaterMarkRadioBtn.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox5.Location = New System.Drawing.Point(28, 7)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(115, 17)
        Me.CheckBox5.TabIndex = 2
        Me.CheckBox5.Text = "Ajouter un filigrame"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(827, 65)
        Me.ElementHost1.TabIndex = 14
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.ucTitle
        '
        'SettingsFrm
        '
        Me.AcceptButton = Me.swfbSetting
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(827, 585)
        Me.Controls.Add(Me.swfbPrevious)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbSetting)
        Me.Controls.Add(Me.swftDocBundle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SettingsFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Création d'une liasse documentaire"
        Me.swftDocBundle.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.UserPanel7.ResumeLayout(False)
        Me.UserPanel7.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        CType(Me.imgPDF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel3.ResumeLayout(False)
        Me.UserPanel9.ResumeLayout(False)
        Me.pFolder.ResumeLayout(False)
        Me.UserPanel12.ResumeLayout(False)
        Me.UserPanel12.PerformLayout()
        Me.UserPanel14.ResumeLayout(False)
        Me.UserPanel14.PerformLayout()
        Me.pPDF.ResumeLayout(False)
        Me.upFooter.ResumeLayout(False)
        Me.upFooter.PerformLayout()
        Me.UserPanel10.ResumeLayout(False)
        Me.UserPanel10.PerformLayout()
        Me.UserPanel11.ResumeLayout(False)
        Me.UserPanel11.PerformLayout()
        Me.UserPanel6.ResumeLayout(False)
        Me.UserPanel6.PerformLayout()
        Me.UserPanel4.ResumeLayout(False)
        Me.UserPanel4.PerformLayout()
        Me.UserPanel5.ResumeLayout(False)
        Me.UserPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents flyleafBtn As Button
    Friend WithEvents UserPanel4 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents flyleafTxtBox As TextBox
    Friend WithEvents textWaterMarkTxtBox As TextBox
    Friend WithEvents imageWaterMarkBtn As Button
    Friend WithEvents imageWaterMarkTxtBox As TextBox
    Friend WithEvents imageWaterMarkRadioBtn As RadioButton
    Friend WithEvents textWaterMarkRadioBtn As RadioButton
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents UserPanel5 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents UserPanel6 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Button2 As Button
    Friend WithEvents upFooter As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfbSetting As Button
    Friend WithEvents ElementHost1 As Integration.ElementHost
    Friend ucTitle As RD.Controls.RdWpfTitle.UserControlTitle
    Friend WithEvents FooterSettingButton As Button
    Friend WithEvents UserPanel10 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents DoubleFilesMgmntCheckBox As CheckBox
    Friend WithEvents DoubleFilesMgmntButton As Button
    Friend WithEvents UserPanel11 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbIntercalaire As Button
    Friend WithEvents swfcbAddIntercalaire As CheckBox
    Friend WithEvents swftDocBundle As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents UserPanel7 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents UcConcatFileName2 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swfcbAddReference As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents SwfbGenerateLocation As Button
    Friend WithEvents UcConcatFileName1 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel9 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents pPDF As Panel
    Friend WithEvents pFolder As Panel
    Friend WithEvents UserPanel14 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbPrevious As Button
    Friend WithEvents swflPathDocBundle As Label
    Friend WithEvents imgPDF As PictureBox
    Friend WithEvents imgFolder As PictureBox
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Button3 As Button
    Friend WithEvents UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Button4 As Button
    Friend WithEvents UserPanel12 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents rdPDF As RadioButton
    Friend WithEvents rbHTML As RadioButton
    Friend WithEvents swfcbAddSummaryFolder As CheckBox
    Friend WithEvents infoLiasse As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents bDocPublication As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents DocPublication As Label
    Friend WithEvents Llangue As Label
    Private WithEvents ComboBoxLanguage As ComboBox
End Class
End Namespace
