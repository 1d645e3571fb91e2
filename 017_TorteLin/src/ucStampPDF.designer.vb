<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucStampPDF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucStampPDF))
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.upStamp = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel10 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbFindPDF = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UcConcatFileName2 = New myPDMStandard2013.ucConcatFileName()
        Me.UcConcatFileName3 = New myPDMStandard2013.ucConcatFileName()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UpPosition = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbUpLeft = New System.Windows.Forms.RadioButton()
        Me.lbUpRight = New System.Windows.Forms.RadioButton()
        Me.lbRight = New System.Windows.Forms.RadioButton()
        Me.lbCenter = New System.Windows.Forms.RadioButton()
        Me.lbLeft = New System.Windows.Forms.RadioButton()
        Me.tlpPosition = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.swfnudInsertImageRotate = New System.Windows.Forms.NumericUpDown()
        Me.lpositionX = New System.Windows.Forms.Label()
        Me.swfnudInsertImageX = New System.Windows.Forms.NumericUpDown()
        Me.lpositionY = New System.Windows.Forms.Label()
        Me.swfnudInsertImageY = New System.Windows.Forms.NumericUpDown()
        Me.upStampType = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UcimageWaterMarkPath = New myPDMStandard2013.ucConcatFileName()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lTransparency = New System.Windows.Forms.Label()
        Me.nupTransparency = New System.Windows.Forms.NumericUpDown()
        Me.ltrans = New System.Windows.Forms.Label()
        Me.textWaterMarkTxtBox = New myPDMStandard2013.ucConcatFileName()
        Me.textWaterMarkRadioBtn = New System.Windows.Forms.RadioButton()
        Me.SettingText = New System.Windows.Forms.Button()
        Me.imageWaterMarkBtn = New System.Windows.Forms.Button()
        Me.imageWaterMarkRadioBtn = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfbColorBrush = New System.Windows.Forms.Button()
        Me.swfbColor = New System.Windows.Forms.Button()
        Me.lColorText = New System.Windows.Forms.Label()
        Me.lColorInlineText = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.upStamp.SuspendLayout()
        Me.UserPanel10.SuspendLayout()
        Me.UpPosition.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tlpPosition.SuspendLayout()
        CType(Me.swfnudInsertImageRotate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudInsertImageX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfnudInsertImageY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.upStampType.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nupTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'upStamp
        '
        Me.upStamp.AlwaysRefresh = True
        Me.upStamp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upStamp.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upStamp.BackColorTitle = System.Drawing.Color.Empty
        Me.upStamp.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upStamp.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upStamp.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upStamp.BorderWidht = 1
        Me.upStamp.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.upStamp.Controls.Add(Me.UserPanel10)
        Me.upStamp.Controls.Add(Me.UpPosition)
        Me.upStamp.Controls.Add(Me.upStampType)
        Me.upStamp.Expand = True
        Me.upStamp.ExpandHight = 200
        Me.upStamp.Location = New System.Drawing.Point(3, 3)
        Me.upStamp.Name = "upStamp"
        Me.upStamp.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rectangle
        Me.upStamp.ShowHighlight = False
        Me.upStamp.Size = New System.Drawing.Size(581, 536)
        Me.upStamp.StepLine = 15
        Me.upStamp.TabIndex = 7
        Me.upStamp.Text = "Options du tampon"
        Me.upStamp.Title = "Options du tampon"
        Me.upStamp.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upStamp.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'UserPanel10
        '
        Me.UserPanel10.AlwaysRefresh = True
        Me.UserPanel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel10.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel10.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel10.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel10.BorderWidht = 1
        Me.UserPanel10.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel10.Controls.Add(Me.swfcbFindPDF)
        Me.UserPanel10.Controls.Add(Me.Label4)
        Me.UserPanel10.Controls.Add(Me.Label3)
        Me.UserPanel10.Controls.Add(Me.UcConcatFileName2)
        Me.UserPanel10.Controls.Add(Me.UcConcatFileName3)
        Me.UserPanel10.Controls.Add(Me.Label1)
        Me.UserPanel10.Expand = True
        Me.UserPanel10.ExpandHight = 132
        Me.UserPanel10.Location = New System.Drawing.Point(3, 331)
        Me.UserPanel10.Name = "UserPanel10"
        Me.UserPanel10.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Circle_Top_down
        Me.UserPanel10.ShowHighlight = False
        Me.UserPanel10.Size = New System.Drawing.Size(573, 198)
        Me.UserPanel10.StepLine = 5
        Me.UserPanel10.TabIndex = 21
        Me.UserPanel10.Title = ""
        Me.UserPanel10.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel10.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbFindPDF
        '
        Me.swfcbFindPDF.AutoSize = True
        Me.swfcbFindPDF.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfcbFindPDF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfcbFindPDF.Location = New System.Drawing.Point(28, 3)
        Me.swfcbFindPDF.Name = "swfcbFindPDF"
        Me.swfcbFindPDF.Size = New System.Drawing.Size(332, 22)
        Me.swfcbFindPDF.TabIndex = 7
        Me.swfcbFindPDF.Text = "Trouver le fichier PDF à partir du fichier source"
        Me.swfcbFindPDF.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Emplacement"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Nom:"
        '
        'UcConcatFileName2
        '
        Me.UcConcatFileName2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName2.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.UcConcatFileName2.Location = New System.Drawing.Point(27, 58)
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
        Me.UcConcatFileName2.Size = New System.Drawing.Size(534, 30)
        Me.UcConcatFileName2.TabIndex = 5
        Me.UcConcatFileName2.TextValue = ""
        Me.UcConcatFileName2.TextValueWithIDCounter = ""
        '
        'UcConcatFileName3
        '
        Me.UcConcatFileName3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName3.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.UcConcatFileName3.Location = New System.Drawing.Point(27, 111)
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
        Me.UcConcatFileName3.Size = New System.Drawing.Size(534, 30)
        Me.UcConcatFileName3.TabIndex = 5
        Me.UcConcatFileName3.TextValue = ""
        Me.UcConcatFileName3.TextValueWithIDCounter = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(516, 51)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Par exemple à partir de la mise en plan on recherche le fichier PDF avec les même" & _
    "s règles de nom et d'emplacement défini dans DocPublication"
        '
        'UpPosition
        '
        Me.UpPosition.AlwaysRefresh = True
        Me.UpPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpPosition.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UpPosition.BackColorTitle = System.Drawing.Color.Empty
        Me.UpPosition.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UpPosition.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UpPosition.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UpPosition.BorderWidht = 1
        Me.UpPosition.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UpPosition.Controls.Add(Me.Panel2)
        Me.UpPosition.Controls.Add(Me.tlpPosition)
        Me.UpPosition.Expand = True
        Me.UpPosition.ExpandHight = 132
        Me.UpPosition.Location = New System.Drawing.Point(3, 204)
        Me.UpPosition.Name = "UpPosition"
        Me.UpPosition.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Circle_Top_down
        Me.UpPosition.ShowHighlight = False
        Me.UpPosition.Size = New System.Drawing.Size(575, 121)
        Me.UpPosition.StepLine = 5
        Me.UpPosition.TabIndex = 22
        Me.UpPosition.Text = "Position du tampon"
        Me.UpPosition.Title = "Position du tampon"
        Me.UpPosition.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UpPosition.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lbUpLeft)
        Me.Panel2.Controls.Add(Me.lbUpRight)
        Me.Panel2.Controls.Add(Me.lbRight)
        Me.Panel2.Controls.Add(Me.lbCenter)
        Me.Panel2.Controls.Add(Me.lbLeft)
        Me.Panel2.Location = New System.Drawing.Point(27, 31)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(545, 47)
        Me.Panel2.TabIndex = 27
        '
        'lbUpLeft
        '
        Me.lbUpLeft.AutoSize = True
        Me.lbUpLeft.Location = New System.Drawing.Point(11, 3)
        Me.lbUpLeft.Name = "lbUpLeft"
        Me.lbUpLeft.Size = New System.Drawing.Size(157, 17)
        Me.lbUpLeft.TabIndex = 7
        Me.lbUpLeft.Text = "Position / en haut a gauche"
        Me.lbUpLeft.UseVisualStyleBackColor = True
        '
        'lbUpRight
        '
        Me.lbUpRight.AutoSize = True
        Me.lbUpRight.Location = New System.Drawing.Point(378, 3)
        Me.lbUpRight.Name = "lbUpRight"
        Me.lbUpRight.Size = New System.Drawing.Size(147, 17)
        Me.lbUpRight.TabIndex = 6
        Me.lbUpRight.Text = "Position / en haut a droite"
        Me.lbUpRight.UseVisualStyleBackColor = True
        '
        'lbRight
        '
        Me.lbRight.AutoSize = True
        Me.lbRight.Location = New System.Drawing.Point(378, 26)
        Me.lbRight.Name = "lbRight"
        Me.lbRight.Size = New System.Drawing.Size(143, 17)
        Me.lbRight.TabIndex = 5
        Me.lbRight.Text = "Position / en bas a droite"
        Me.lbRight.UseVisualStyleBackColor = True
        '
        'lbCenter
        '
        Me.lbCenter.AutoSize = True
        Me.lbCenter.Location = New System.Drawing.Point(209, 15)
        Me.lbCenter.Name = "lbCenter"
        Me.lbCenter.Size = New System.Drawing.Size(127, 17)
        Me.lbCenter.TabIndex = 4
        Me.lbCenter.Text = "Au centre de la feuille"
        Me.lbCenter.UseVisualStyleBackColor = True
        '
        'lbLeft
        '
        Me.lbLeft.AutoSize = True
        Me.lbLeft.Checked = True
        Me.lbLeft.Location = New System.Drawing.Point(11, 26)
        Me.lbLeft.Name = "lbLeft"
        Me.lbLeft.Size = New System.Drawing.Size(136, 17)
        Me.lbLeft.TabIndex = 3
        Me.lbLeft.TabStop = True
        Me.lbLeft.Text = "Position / Origine feuille"
        Me.lbLeft.UseVisualStyleBackColor = True
        '
        'tlpPosition
        '
        Me.tlpPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpPosition.ColumnCount = 6
        Me.tlpPosition.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPosition.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpPosition.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPosition.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpPosition.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPosition.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpPosition.Controls.Add(Me.Label9, 0, 0)
        Me.tlpPosition.Controls.Add(Me.swfnudInsertImageRotate, 1, 0)
        Me.tlpPosition.Controls.Add(Me.lpositionX, 2, 0)
        Me.tlpPosition.Controls.Add(Me.swfnudInsertImageX, 3, 0)
        Me.tlpPosition.Controls.Add(Me.lpositionY, 4, 0)
        Me.tlpPosition.Controls.Add(Me.swfnudInsertImageY, 5, 0)
        Me.tlpPosition.Location = New System.Drawing.Point(25, 84)
        Me.tlpPosition.Name = "tlpPosition"
        Me.tlpPosition.RowCount = 1
        Me.tlpPosition.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPosition.Size = New System.Drawing.Size(545, 34)
        Me.tlpPosition.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Rotation"
        '
        'swfnudInsertImageRotate
        '
        Me.swfnudInsertImageRotate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfnudInsertImageRotate.Location = New System.Drawing.Point(56, 7)
        Me.swfnudInsertImageRotate.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.swfnudInsertImageRotate.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.swfnudInsertImageRotate.Name = "swfnudInsertImageRotate"
        Me.swfnudInsertImageRotate.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageRotate.TabIndex = 26
        Me.swfnudInsertImageRotate.Tag = "No translation"
        '
        'lpositionX
        '
        Me.lpositionX.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lpositionX.AutoSize = True
        Me.lpositionX.Location = New System.Drawing.Point(180, 10)
        Me.lpositionX.Name = "lpositionX"
        Me.lpositionX.Size = New System.Drawing.Size(54, 13)
        Me.lpositionX.TabIndex = 26
        Me.lpositionX.Text = "Position X"
        '
        'swfnudInsertImageX
        '
        Me.swfnudInsertImageX.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfnudInsertImageX.Location = New System.Drawing.Point(240, 7)
        Me.swfnudInsertImageX.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.swfnudInsertImageX.Name = "swfnudInsertImageX"
        Me.swfnudInsertImageX.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageX.TabIndex = 23
        Me.swfnudInsertImageX.Tag = "No translation"
        Me.swfnudInsertImageX.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lpositionY
        '
        Me.lpositionY.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lpositionY.AutoSize = True
        Me.lpositionY.Location = New System.Drawing.Point(364, 10)
        Me.lpositionY.Name = "lpositionY"
        Me.lpositionY.Size = New System.Drawing.Size(54, 13)
        Me.lpositionY.TabIndex = 27
        Me.lpositionY.Text = "Position Y"
        '
        'swfnudInsertImageY
        '
        Me.swfnudInsertImageY.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfnudInsertImageY.Location = New System.Drawing.Point(424, 7)
        Me.swfnudInsertImageY.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.swfnudInsertImageY.Name = "swfnudInsertImageY"
        Me.swfnudInsertImageY.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageY.TabIndex = 24
        Me.swfnudInsertImageY.Tag = "No translation"
        Me.swfnudInsertImageY.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'upStampType
        '
        Me.upStampType.AlwaysRefresh = True
        Me.upStampType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upStampType.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upStampType.BackColorTitle = System.Drawing.Color.Empty
        Me.upStampType.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upStampType.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upStampType.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upStampType.BorderWidht = 1
        Me.upStampType.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.upStampType.Controls.Add(Me.UcimageWaterMarkPath)
        Me.upStampType.Controls.Add(Me.TableLayoutPanel1)
        Me.upStampType.Controls.Add(Me.textWaterMarkTxtBox)
        Me.upStampType.Controls.Add(Me.textWaterMarkRadioBtn)
        Me.upStampType.Controls.Add(Me.SettingText)
        Me.upStampType.Controls.Add(Me.imageWaterMarkBtn)
        Me.upStampType.Controls.Add(Me.imageWaterMarkRadioBtn)
        Me.upStampType.Controls.Add(Me.TableLayoutPanel2)
        Me.upStampType.Expand = True
        Me.upStampType.ExpandHight = 132
        Me.upStampType.Location = New System.Drawing.Point(3, 34)
        Me.upStampType.Name = "upStampType"
        Me.upStampType.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Circle_Top_down
        Me.upStampType.ShowHighlight = False
        Me.upStampType.Size = New System.Drawing.Size(575, 164)
        Me.upStampType.StepLine = 5
        Me.upStampType.TabIndex = 22
        Me.upStampType.Text = "Type de tampon"
        Me.upStampType.Title = "Type de tampon"
        Me.upStampType.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upStampType.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'UcimageWaterMarkPath
        '
        Me.UcimageWaterMarkPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcimageWaterMarkPath.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.UcimageWaterMarkPath.Location = New System.Drawing.Point(95, 95)
        Me.UcimageWaterMarkPath.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcimageWaterMarkPath.mcShowFirstSonVar = False
        Me.UcimageWaterMarkPath.mcShowFixValue = False
        Me.UcimageWaterMarkPath.mcShowListCounter = False
        Me.UcimageWaterMarkPath.mcShowPDMVar = False
        Me.UcimageWaterMarkPath.mcShowPDMVarFolder = False
        Me.UcimageWaterMarkPath.mcShowSysVar = False
        Me.UcimageWaterMarkPath.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcimageWaterMarkPath.Name = "UcimageWaterMarkPath"
        Me.UcimageWaterMarkPath.ShowAddNewFileExtension = False
        Me.UcimageWaterMarkPath.ShowConfiguration = False
        Me.UcimageWaterMarkPath.ShowLayer = False
        Me.UcimageWaterMarkPath.Size = New System.Drawing.Size(443, 30)
        Me.UcimageWaterMarkPath.TabIndex = 16
        Me.UcimageWaterMarkPath.TextValue = ""
        Me.UcimageWaterMarkPath.TextValueWithIDCounter = ""
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 407.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lTransparency, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nupTransparency, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ltrans, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(23, 126)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(549, 35)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'lTransparency
        '
        Me.lTransparency.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lTransparency.AutoSize = True
        Me.lTransparency.Location = New System.Drawing.Point(3, 11)
        Me.lTransparency.Name = "lTransparency"
        Me.lTransparency.Size = New System.Drawing.Size(73, 13)
        Me.lTransparency.TabIndex = 27
        Me.lTransparency.Text = "Transparence"
        '
        'nupTransparency
        '
        Me.nupTransparency.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nupTransparency.Location = New System.Drawing.Point(82, 7)
        Me.nupTransparency.Name = "nupTransparency"
        Me.nupTransparency.Size = New System.Drawing.Size(52, 20)
        Me.nupTransparency.TabIndex = 28
        Me.nupTransparency.Tag = "No translation"
        Me.nupTransparency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ltrans
        '
        Me.ltrans.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ltrans.AutoSize = True
        Me.ltrans.Location = New System.Drawing.Point(145, 11)
        Me.ltrans.Name = "ltrans"
        Me.ltrans.Size = New System.Drawing.Size(195, 13)
        Me.ltrans.TabIndex = 29
        Me.ltrans.Text = "0 = texte transparent, 100 = texte visible"
        '
        'textWaterMarkTxtBox
        '
        Me.textWaterMarkTxtBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textWaterMarkTxtBox.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None
        Me.textWaterMarkTxtBox.Location = New System.Drawing.Point(95, 27)
        Me.textWaterMarkTxtBox.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.textWaterMarkTxtBox.mcShowFirstSonVar = False
        Me.textWaterMarkTxtBox.mcShowFixValue = False
        Me.textWaterMarkTxtBox.mcShowListCounter = False
        Me.textWaterMarkTxtBox.mcShowPDMVar = False
        Me.textWaterMarkTxtBox.mcShowPDMVarFolder = False
        Me.textWaterMarkTxtBox.mcShowSysVar = False
        Me.textWaterMarkTxtBox.MinimumSize = New System.Drawing.Size(0, 28)
        Me.textWaterMarkTxtBox.Name = "textWaterMarkTxtBox"
        Me.textWaterMarkTxtBox.ShowAddNewFileExtension = False
        Me.textWaterMarkTxtBox.ShowConfiguration = False
        Me.textWaterMarkTxtBox.ShowLayer = False
        Me.textWaterMarkTxtBox.Size = New System.Drawing.Size(443, 30)
        Me.textWaterMarkTxtBox.TabIndex = 13
        Me.textWaterMarkTxtBox.TextValue = ""
        Me.textWaterMarkTxtBox.TextValueWithIDCounter = ""
        '
        'textWaterMarkRadioBtn
        '
        Me.textWaterMarkRadioBtn.AutoSize = True
        Me.textWaterMarkRadioBtn.Checked = True
        Me.textWaterMarkRadioBtn.Location = New System.Drawing.Point(25, 33)
        Me.textWaterMarkRadioBtn.Name = "textWaterMarkRadioBtn"
        Me.textWaterMarkRadioBtn.Size = New System.Drawing.Size(46, 17)
        Me.textWaterMarkRadioBtn.TabIndex = 8
        Me.textWaterMarkRadioBtn.TabStop = True
        Me.textWaterMarkRadioBtn.Text = "Text"
        Me.textWaterMarkRadioBtn.UseVisualStyleBackColor = True
        '
        'SettingText
        '
        Me.SettingText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SettingText.Image = CType(resources.GetObject("SettingText.Image"), System.Drawing.Image)
        Me.SettingText.Location = New System.Drawing.Point(539, 26)
        Me.SettingText.Name = "SettingText"
        Me.SettingText.Size = New System.Drawing.Size(33, 26)
        Me.SettingText.TabIndex = 11
        Me.SettingText.UseVisualStyleBackColor = True
        '
        'imageWaterMarkBtn
        '
        Me.imageWaterMarkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imageWaterMarkBtn.Location = New System.Drawing.Point(539, 94)
        Me.imageWaterMarkBtn.Name = "imageWaterMarkBtn"
        Me.imageWaterMarkBtn.Size = New System.Drawing.Size(33, 26)
        Me.imageWaterMarkBtn.TabIndex = 11
        Me.imageWaterMarkBtn.Text = "..."
        Me.imageWaterMarkBtn.UseVisualStyleBackColor = True
        '
        'imageWaterMarkRadioBtn
        '
        Me.imageWaterMarkRadioBtn.AutoSize = True
        Me.imageWaterMarkRadioBtn.Location = New System.Drawing.Point(25, 97)
        Me.imageWaterMarkRadioBtn.Name = "imageWaterMarkRadioBtn"
        Me.imageWaterMarkRadioBtn.Size = New System.Drawing.Size(54, 17)
        Me.imageWaterMarkRadioBtn.TabIndex = 9
        Me.imageWaterMarkRadioBtn.Text = "Image"
        Me.imageWaterMarkRadioBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 234.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swfbColorBrush, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfbColor, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lColorText, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lColorInlineText, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(95, 58)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(466, 31)
        Me.TableLayoutPanel2.TabIndex = 15
        '
        'swfbColorBrush
        '
        Me.swfbColorBrush.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfbColorBrush.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.swfbColorBrush.Location = New System.Drawing.Point(235, 3)
        Me.swfbColorBrush.Name = "swfbColorBrush"
        Me.swfbColorBrush.Size = New System.Drawing.Size(33, 25)
        Me.swfbColorBrush.TabIndex = 29
        Me.swfbColorBrush.Text = "A"
        Me.swfbColorBrush.UseVisualStyleBackColor = True
        '
        'swfbColor
        '
        Me.swfbColor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfbColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfbColor.Location = New System.Drawing.Point(106, 3)
        Me.swfbColor.Name = "swfbColor"
        Me.swfbColor.Size = New System.Drawing.Size(33, 25)
        Me.swfbColor.TabIndex = 28
        Me.swfbColor.Text = "A"
        Me.swfbColor.UseVisualStyleBackColor = True
        '
        'lColorText
        '
        Me.lColorText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lColorText.AutoSize = True
        Me.lColorText.Location = New System.Drawing.Point(3, 9)
        Me.lColorText.Name = "lColorText"
        Me.lColorText.Size = New System.Drawing.Size(97, 13)
        Me.lColorText.TabIndex = 26
        Me.lColorText.Text = "Couleur du contour"
        '
        'lColorInlineText
        '
        Me.lColorInlineText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lColorInlineText.AutoSize = True
        Me.lColorInlineText.Location = New System.Drawing.Point(146, 9)
        Me.lColorInlineText.Name = "lColorInlineText"
        Me.lColorInlineText.Size = New System.Drawing.Size(83, 13)
        Me.lColorInlineText.TabIndex = 27
        Me.lColorInlineText.Text = "Couleur interieur"
        '
        'ucStampPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.upStamp)
        Me.Name = "ucStampPDF"
        Me.Size = New System.Drawing.Size(587, 542)
        Me.upStamp.ResumeLayout(False)
        Me.UserPanel10.ResumeLayout(False)
        Me.UserPanel10.PerformLayout()
        Me.UpPosition.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tlpPosition.ResumeLayout(False)
        Me.tlpPosition.PerformLayout()
        CType(Me.swfnudInsertImageRotate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudInsertImageX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudInsertImageY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.upStampType.ResumeLayout(False)
        Me.upStampType.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nupTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents upStamp As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents imageWaterMarkBtn As Button
    Friend WithEvents imageWaterMarkRadioBtn As RadioButton
    Friend WithEvents textWaterMarkRadioBtn As RadioButton
    Friend WithEvents UserPanel10 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents UcConcatFileName3 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents UcConcatFileName2 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents Label1 As Label
    Friend WithEvents swfcbFindPDF As CheckBox
    Friend WithEvents upStampType As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents textWaterMarkTxtBox As myPDMStandard2013.ucConcatFileName
    Friend WithEvents SettingText As Button
    Friend WithEvents FontDialog As FontDialog
    Friend WithEvents UpPosition As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lbRight As RadioButton
    Friend WithEvents lbCenter As RadioButton
    Friend WithEvents lbLeft As RadioButton
    Friend WithEvents tlpPosition As TableLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents lpositionY As Label
    Friend WithEvents swfnudInsertImageRotate As NumericUpDown
    Friend WithEvents lpositionX As Label
    Friend WithEvents swfnudInsertImageX As NumericUpDown
    Friend WithEvents swfnudInsertImageY As NumericUpDown
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lTransparency As Label
    Friend WithEvents nupTransparency As NumericUpDown
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents swfbColorBrush As Button
    Friend WithEvents swfbColor As Button
    Friend WithEvents lColorText As Label
    Friend WithEvents lColorInlineText As Label
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents ltrans As Label
    Friend WithEvents UcimageWaterMarkPath As myPDMStandard2013.ucConcatFileName
    Friend WithEvents lbUpRight As RadioButton
    Friend WithEvents lbUpLeft As RadioButton
End Class
