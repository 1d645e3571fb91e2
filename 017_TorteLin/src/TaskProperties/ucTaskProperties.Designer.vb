Namespace TaskProperties
Partial Class ucTaskProperties
    Inherits System.Windows.Forms.UserControl

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTaskProperties))
        Me.lstImage = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swUpListMembers = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swflstvType = New System.Windows.Forms.ListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swftsbCollapseAll = New System.Windows.Forms.ToolStripButton()
        Me.swftdbExpandAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfTreeUp = New System.Windows.Forms.ToolStripButton()
        Me.swfTreeDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfbRemove = New System.Windows.Forms.ToolStripButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swftreeListItem = New System.Windows.Forms.TreeView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.swUpCounter = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbNumberForEachConfig = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.UcListCounter1 = New torneLix.RD.Tools.SmartCounter.ucListCounter()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swfcbListVarCounter = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.swUpSQL = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upValuePropSQL = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.swfcbTypeQuery = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.swflQueryInfo = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.swftbQuery = New System.Windows.Forms.TextBox()
        Me.swfPanelExemples = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbExemplesSQL = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.swfbTESTConnexion = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.swftbLinkOleDB = New System.Windows.Forms.TextBox()
        Me.UpNamePropSQL = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbListVarSQL = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.swUpUpdate = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swlSQL = New System.Windows.Forms.Label()
        Me.upPropFolder = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflAddPropFolder = New System.Windows.Forms.Label()
        Me.swfcbListVarUpdate = New System.Windows.Forms.ComboBox()
        Me.swfrbAllVarUpdate = New System.Windows.Forms.RadioButton()
        Me.swftbVarUpdate = New System.Windows.Forms.TextBox()
        Me.swfrbVarUpdate = New System.Windows.Forms.RadioButton()
        Me.swUpMAJ = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upPropUpper = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflInfoAddPropUpper = New System.Windows.Forms.Label()
        Me.swfcbListVarMAJ = New System.Windows.Forms.ComboBox()
        Me.swfrbAllVarMAJ = New System.Windows.Forms.RadioButton()
        Me.swftbVarMAJ = New System.Windows.Forms.TextBox()
        Me.swfrbVarMAJ = New System.Windows.Forms.RadioButton()
        Me.swUpCustomField = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upConfigOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbAllConfig = New System.Windows.Forms.RadioButton()
        Me.rbFirstConfig = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.UcConcatFileNameCustomField = New myPDMStandard2013.ucConcatFileName()
        Me.swfcbListVarCustomFiled = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.swUpGroup = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbGroupName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.swUpConditionGroup = New myPDMStandard2013.myPDMPanel.UserPanel()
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
        Me.swUpChilds = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbUpdateChildsName = New System.Windows.Forms.TextBox()
        Me.swfnudNumberProperties = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.swfpGroupe = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.swftbPropertyName001 = New System.Windows.Forms.ComboBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.swfcbPropertyCheck001 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.UcConcatFileName001 = New myPDMStandard2013.ucConcatFileName()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.swfcbCustomizeValues = New System.Windows.Forms.CheckBox()
        Me.swUpReplace = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upReplaceChar = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbReplaceBy = New System.Windows.Forms.TextBox()
        Me.swflReplace = New System.Windows.Forms.Label()
        Me.swflReplaceBy = New System.Windows.Forms.Label()
        Me.swftbReplace = New System.Windows.Forms.TextBox()
        Me.swfupFile = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflAddPropReplace = New System.Windows.Forms.Label()
        Me.swfcbListVarReplace = New System.Windows.Forms.ComboBox()
        Me.swfrbAllVarReplace = New System.Windows.Forms.RadioButton()
        Me.swftbVarReplace = New System.Windows.Forms.TextBox()
        Me.swfrbVarReplace = New System.Windows.Forms.RadioButton()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.swUpListMembers.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.swUpCounter.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swUpSQL.SuspendLayout()
        Me.upValuePropSQL.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.swfPanelExemples.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.UpNamePropSQL.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.swUpUpdate.SuspendLayout()
        Me.upPropFolder.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.swUpMAJ.SuspendLayout()
        Me.upPropUpper.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.swUpCustomField.SuspendLayout()
        Me.upConfigOptions.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.swUpGroup.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.swUpConditionGroup.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.swUpChilds.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        CType(Me.swfnudNumberProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swfpGroupe.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.swUpReplace.SuspendLayout()
        Me.upReplaceChar.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.swfupFile.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstImage
        '
        Me.lstImage.ImageStream = CType(resources.GetObject("lstImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.lstImage.TransparentColor = System.Drawing.Color.Transparent
        Me.lstImage.Images.SetKeyName(0, "")
        Me.lstImage.Images.SetKeyName(1, "Menu déroulant.gif")
        Me.lstImage.Images.SetKeyName(2, "Add Counter 16.png")
        Me.lstImage.Images.SetKeyName(3, "")
        Me.lstImage.Images.SetKeyName(4, "Date.gif")
        Me.lstImage.Images.SetKeyName(5, "Variable System.gif")
        Me.lstImage.Images.SetKeyName(6, "SldWorks.png")
        Me.lstImage.Images.SetKeyName(7, "Folder.png")
        Me.lstImage.Images.SetKeyName(8, "")
        Me.lstImage.Images.SetKeyName(9, "Dimension.png")
        Me.lstImage.Images.SetKeyName(10, "IFF.gif")
        Me.lstImage.Images.SetKeyName(11, "Calcul.gif")
        Me.lstImage.Images.SetKeyName(12, "PropertiesDocRe2f.png")
        Me.lstImage.Images.SetKeyName(13, "Chainedecaractere.gif")
        Me.lstImage.Images.SetKeyName(14, "Option.gif")
        Me.lstImage.Images.SetKeyName(15, "Option.gif")
        Me.lstImage.Images.SetKeyName(16, "executer.gif")
        Me.lstImage.Images.SetKeyName(17, "Supprimer.png")
        Me.lstImage.Images.SetKeyName(18, "SelectMaterial.png")
        Me.lstImage.Images.SetKeyName(19, "counter.png")
        Me.lstImage.Images.SetKeyName(20, "Folder - IFF.png")
        Me.lstImage.Images.SetKeyName(21, "Drawing Link.png")
        Me.lstImage.Images.SetKeyName(22, "DynamicList.png")
        Me.lstImage.Images.SetKeyName(23, "MAJ.png")
        Me.lstImage.Images.SetKeyName(24, "Folder PDM.png")
        Me.lstImage.Images.SetKeyName(25, "voltura.png")
        Me.lstImage.Images.SetKeyName(26, "Query.png")
        Me.lstImage.Images.SetKeyName(27, "TaskPropertiesAddReference.png")
        Me.lstImage.Images.SetKeyName(28, "FolderPDMEdit.png")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmCopy, Me.swftsmPaste, Me.ToolStripSeparator3, Me.tsmDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(130, 76)
        '
        'swftsmCopy
        '
        Me.swftsmCopy.Image = CType(resources.GetObject("swftsmCopy.Image"), System.Drawing.Image)
        Me.swftsmCopy.Name = "swftsmCopy"
        Me.swftsmCopy.Size = New System.Drawing.Size(129, 22)
        Me.swftsmCopy.Text = "Copier"
        '
        'swftsmPaste
        '
        Me.swftsmPaste.Image = CType(resources.GetObject("swftsmPaste.Image"), System.Drawing.Image)
        Me.swftsmPaste.Name = "swftsmPaste"
        Me.swftsmPaste.Size = New System.Drawing.Size(129, 22)
        Me.swftsmPaste.Text = "Coller"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(126, 6)
        '
        'tsmDelete
        '
        Me.tsmDelete.Image = CType(resources.GetObject("tsmDelete.Image"), System.Drawing.Image)
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.Size = New System.Drawing.Size(129, 22)
        Me.tsmDelete.Text = "Supprimer"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Valid.png")
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.90027!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.09973!))
        Me.TableLayoutPanel3.Controls.Add(Me.swUpListMembers, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel5, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(887, 573)
        Me.TableLayoutPanel3.TabIndex = 25
        '
        'swUpListMembers
        '
        Me.swUpListMembers.AlwaysRefresh = True
        Me.swUpListMembers.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpListMembers.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpListMembers.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpListMembers.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpListMembers.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpListMembers.BorderWidht = 1
        Me.swUpListMembers.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpListMembers.Controls.Add(Me.SplitContainer2)
        Me.swUpListMembers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swUpListMembers.Expand = True
        Me.swUpListMembers.ExpandHight = 200
        Me.swUpListMembers.ForeColor = System.Drawing.Color.Black
        Me.swUpListMembers.Location = New System.Drawing.Point(3, 3)
        Me.swUpListMembers.Name = "swUpListMembers"
        Me.swUpListMembers.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpListMembers.ShowHighlight = False
        Me.swUpListMembers.Size = New System.Drawing.Size(410, 567)
        Me.swUpListMembers.StepLine = 15
        Me.swUpListMembers.TabIndex = 95
        Me.swUpListMembers.Text = "Liste des membres"
        Me.swUpListMembers.Title = "Liste des membres"
        Me.swUpListMembers.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpListMembers.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 29)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.swflstvType)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.swftreeListItem)
        Me.SplitContainer2.Size = New System.Drawing.Size(404, 535)
        Me.SplitContainer2.SplitterDistance = 176
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 111
        Me.SplitContainer2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Type de Propriétés"
        '
        'swflstvType
        '
        Me.swflstvType.AllowDrop = True
        Me.swflstvType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflstvType.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swflstvType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.swflstvType.FullRowSelect = True
        Me.swflstvType.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.swflstvType.HideSelection = False
        Me.swflstvType.LargeImageList = Me.lstImage
        Me.swflstvType.Location = New System.Drawing.Point(6, 28)
        Me.swflstvType.MultiSelect = False
        Me.swflstvType.Name = "swflstvType"
        Me.swflstvType.ShowItemToolTips = True
        Me.swflstvType.Size = New System.Drawing.Size(167, 487)
        Me.swflstvType.SmallImageList = Me.lstImage
        Me.swflstvType.TabIndex = 24
        Me.swflstvType.TabStop = False
        Me.swflstvType.UseCompatibleStateImageBehavior = False
        Me.swflstvType.View = System.Windows.Forms.View.Details
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(198, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Executer"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbCollapseAll, Me.swftdbExpandAll, Me.ToolStripSeparator1, Me.swfTreeUp, Me.swfTreeDown, Me.ToolStripSeparator2, Me.swfbRemove})
        Me.ToolStrip1.Location = New System.Drawing.Point(6, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(139, 25)
        Me.ToolStrip1.TabIndex = 24
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swftsbCollapseAll
        '
        Me.swftsbCollapseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbCollapseAll.Image = CType(resources.GetObject("swftsbCollapseAll.Image"), System.Drawing.Image)
        Me.swftsbCollapseAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbCollapseAll.Name = "swftsbCollapseAll"
        Me.swftsbCollapseAll.Size = New System.Drawing.Size(23, 22)
        Me.swftsbCollapseAll.ToolTipText = "Réduire tout"
        '
        'swftdbExpandAll
        '
        Me.swftdbExpandAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftdbExpandAll.Image = CType(resources.GetObject("swftdbExpandAll.Image"), System.Drawing.Image)
        Me.swftdbExpandAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftdbExpandAll.Name = "swftdbExpandAll"
        Me.swftdbExpandAll.Size = New System.Drawing.Size(23, 22)
        Me.swftdbExpandAll.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.swftdbExpandAll.ToolTipText = "Développer tout"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'swfTreeUp
        '
        Me.swfTreeUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfTreeUp.Image = CType(resources.GetObject("swfTreeUp.Image"), System.Drawing.Image)
        Me.swfTreeUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfTreeUp.Name = "swfTreeUp"
        Me.swfTreeUp.Size = New System.Drawing.Size(23, 22)
        Me.swfTreeUp.ToolTipText = "Monter"
        '
        'swfTreeDown
        '
        Me.swfTreeDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfTreeDown.Image = CType(resources.GetObject("swfTreeDown.Image"), System.Drawing.Image)
        Me.swfTreeDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfTreeDown.Name = "swfTreeDown"
        Me.swfTreeDown.Size = New System.Drawing.Size(23, 22)
        Me.swfTreeDown.ToolTipText = "Descendre"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'swfbRemove
        '
        Me.swfbRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbRemove.Enabled = False
        Me.swfbRemove.Image = CType(resources.GetObject("swfbRemove.Image"), System.Drawing.Image)
        Me.swfbRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbRemove.Name = "swfbRemove"
        Me.swfbRemove.Size = New System.Drawing.Size(23, 22)
        Me.swfbRemove.ToolTipText = "Supprimer"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(5, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Propriétés"
        '
        'swftreeListItem
        '
        Me.swftreeListItem.AllowDrop = True
        Me.swftreeListItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftreeListItem.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swftreeListItem.HideSelection = False
        Me.swftreeListItem.ImageIndex = 0
        Me.swftreeListItem.ImageList = Me.lstImage
        Me.swftreeListItem.Location = New System.Drawing.Point(6, 54)
        Me.swftreeListItem.Name = "swftreeListItem"
        Me.swftreeListItem.SelectedImageIndex = 0
        Me.swftreeListItem.Size = New System.Drawing.Size(204, 478)
        Me.swftreeListItem.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.swUpCounter)
        Me.Panel5.Controls.Add(Me.swUpSQL)
        Me.Panel5.Controls.Add(Me.swUpUpdate)
        Me.Panel5.Controls.Add(Me.swUpMAJ)
        Me.Panel5.Controls.Add(Me.swUpCustomField)
        Me.Panel5.Controls.Add(Me.swUpGroup)
        Me.Panel5.Controls.Add(Me.swUpChilds)
        Me.Panel5.Controls.Add(Me.swUpReplace)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(419, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(465, 567)
        Me.Panel5.TabIndex = 96
        '
        'swUpCounter
        '
        Me.swUpCounter.AlwaysRefresh = True
        Me.swUpCounter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpCounter.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpCounter.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpCounter.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpCounter.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpCounter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpCounter.BorderWidht = 1
        Me.swUpCounter.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpCounter.Controls.Add(Me.swfcbNumberForEachConfig)
        Me.swUpCounter.Controls.Add(Me.TableLayoutPanel1)
        Me.swUpCounter.Expand = True
        Me.swUpCounter.ExpandHight = 200
        Me.swUpCounter.ForeColor = System.Drawing.Color.Black
        Me.swUpCounter.Location = New System.Drawing.Point(0, 0)
        Me.swUpCounter.Name = "swUpCounter"
        Me.swUpCounter.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpCounter.ShowHighlight = False
        Me.swUpCounter.Size = New System.Drawing.Size(461, 566)
        Me.swUpCounter.StepLine = 15
        Me.swUpCounter.TabIndex = 97
        Me.swUpCounter.Text = "Compteur"
        Me.swUpCounter.Title = "Compteur"
        Me.swUpCounter.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpCounter.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swUpCounter.Visible = False
        '
        'swfcbNumberForEachConfig
        '
        Me.swfcbNumberForEachConfig.AutoSize = True
        Me.swfcbNumberForEachConfig.Location = New System.Drawing.Point(11, 121)
        Me.swfcbNumberForEachConfig.Name = "swfcbNumberForEachConfig"
        Me.swfcbNumberForEachConfig.Size = New System.Drawing.Size(288, 17)
        Me.swfcbNumberForEachConfig.TabIndex = 5
        Me.swfcbNumberForEachConfig.Text = "Prendre un nouveau numéro pour chaque configuration"
        Me.swfcbNumberForEachConfig.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.UcListCounter1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbListVarCounter, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 41)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(448, 70)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'UcListCounter1
        '
        Me.UcListCounter1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcListCounter1.language = torneLix.RD.Tools.SmartCounter.ucListCounter.enLanguage.FR
        Me.UcListCounter1.Location = New System.Drawing.Point(85, 38)
        Me.UcListCounter1.Name = "UcListCounter1"
        Me.UcListCounter1.Size = New System.Drawing.Size(360, 24)
        Me.UcListCounter1.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Nom propriété:"
        '
        'swfcbListVarCounter
        '
        Me.swfcbListVarCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbListVarCounter.FormattingEnabled = True
        Me.swfcbListVarCounter.Location = New System.Drawing.Point(85, 4)
        Me.swfcbListVarCounter.Name = "swfcbListVarCounter"
        Me.swfcbListVarCounter.Size = New System.Drawing.Size(360, 21)
        Me.swfcbListVarCounter.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Compteur:"
        '
        'swUpSQL
        '
        Me.swUpSQL.AlwaysRefresh = True
        Me.swUpSQL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpSQL.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpSQL.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpSQL.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpSQL.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpSQL.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpSQL.BorderWidht = 1
        Me.swUpSQL.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpSQL.Controls.Add(Me.upValuePropSQL)
        Me.swUpSQL.Controls.Add(Me.UpNamePropSQL)
        Me.swUpSQL.Expand = True
        Me.swUpSQL.ExpandHight = 200
        Me.swUpSQL.ForeColor = System.Drawing.Color.Black
        Me.swUpSQL.Location = New System.Drawing.Point(0, 0)
        Me.swUpSQL.Name = "swUpSQL"
        Me.swUpSQL.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpSQL.ShowHighlight = False
        Me.swUpSQL.Size = New System.Drawing.Size(461, 566)
        Me.swUpSQL.StepLine = 15
        Me.swUpSQL.TabIndex = 102
        Me.swUpSQL.Text = "Valoriser une propriété via une requête SQL"
        Me.swUpSQL.Title = "Valoriser une propriété via une requête SQL"
        Me.swUpSQL.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpSQL.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swUpSQL.Visible = False
        '
        'upValuePropSQL
        '
        Me.upValuePropSQL.AlwaysRefresh = True
        Me.upValuePropSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upValuePropSQL.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upValuePropSQL.BackColorTitle = System.Drawing.Color.Empty
        Me.upValuePropSQL.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upValuePropSQL.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upValuePropSQL.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upValuePropSQL.BorderWidht = 1
        Me.upValuePropSQL.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.upValuePropSQL.Controls.Add(Me.TableLayoutPanel6)
        Me.upValuePropSQL.Controls.Add(Me.Panel4)
        Me.upValuePropSQL.Controls.Add(Me.swfPanelExemples)
        Me.upValuePropSQL.Controls.Add(Me.Panel3)
        Me.upValuePropSQL.Expand = True
        Me.upValuePropSQL.ExpandHight = 250
        Me.upValuePropSQL.ForeColor = System.Drawing.Color.Black
        Me.upValuePropSQL.Location = New System.Drawing.Point(6, 103)
        Me.upValuePropSQL.Name = "upValuePropSQL"
        Me.upValuePropSQL.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.upValuePropSQL.ShowHighlight = False
        Me.upValuePropSQL.Size = New System.Drawing.Size(451, 366)
        Me.upValuePropSQL.StepLine = 10
        Me.upValuePropSQL.TabIndex = 30
        Me.upValuePropSQL.Text = "Valeur de la propriété"
        Me.upValuePropSQL.Title = "Valeur de la propriété"
        Me.upValuePropSQL.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.upValuePropSQL.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbTypeQuery, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(27, 33)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(158, 26)
        Me.TableLayoutPanel6.TabIndex = 52
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Type:"
        '
        'swfcbTypeQuery
        '
        Me.swfcbTypeQuery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTypeQuery.FormattingEnabled = True
        Me.swfcbTypeQuery.Location = New System.Drawing.Point(43, 3)
        Me.swfcbTypeQuery.Name = "swfcbTypeQuery"
        Me.swfcbTypeQuery.Size = New System.Drawing.Size(112, 21)
        Me.swfcbTypeQuery.TabIndex = 49
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.swflQueryInfo)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.swftbQuery)
        Me.Panel4.Location = New System.Drawing.Point(27, 181)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(421, 182)
        Me.Panel4.TabIndex = 50
        '
        'swflQueryInfo
        '
        Me.swflQueryInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflQueryInfo.Location = New System.Drawing.Point(4, 158)
        Me.swflQueryInfo.Name = "swflQueryInfo"
        Me.swflQueryInfo.Size = New System.Drawing.Size(414, 24)
        Me.swflQueryInfo.TabIndex = 22
        Me.swflQueryInfo.Text = "Les valeurs de variable doivent être défini entre ""|"" ex: |AX_Description|"
        Me.swflQueryInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Tag = ""
        Me.Label11.Text = "Requête:"
        '
        'swftbQuery
        '
        Me.swftbQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbQuery.Location = New System.Drawing.Point(5, 26)
        Me.swftbQuery.Multiline = True
        Me.swftbQuery.Name = "swftbQuery"
        Me.swftbQuery.Size = New System.Drawing.Size(412, 129)
        Me.swftbQuery.TabIndex = 9
        '
        'swfPanelExemples
        '
        Me.swfPanelExemples.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfPanelExemples.Controls.Add(Me.TableLayoutPanel7)
        Me.swfPanelExemples.Location = New System.Drawing.Point(189, 28)
        Me.swfPanelExemples.Name = "swfPanelExemples"
        Me.swfPanelExemples.Size = New System.Drawing.Size(257, 33)
        Me.swfPanelExemples.TabIndex = 47
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.swfcbExemplesSQL, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(2, 5)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(252, 25)
        Me.TableLayoutPanel7.TabIndex = 53
        '
        'swfcbExemplesSQL
        '
        Me.swfcbExemplesSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbExemplesSQL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExemplesSQL.FormattingEnabled = True
        Me.swfcbExemplesSQL.Location = New System.Drawing.Point(59, 3)
        Me.swfcbExemplesSQL.Name = "swfcbExemplesSQL"
        Me.swfcbExemplesSQL.Size = New System.Drawing.Size(190, 21)
        Me.swfcbExemplesSQL.TabIndex = 44
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "Exemple:"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.swfbTESTConnexion)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.swftbLinkOleDB)
        Me.Panel3.Location = New System.Drawing.Point(27, 65)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(421, 110)
        Me.Panel3.TabIndex = 44
        '
        'swfbTESTConnexion
        '
        Me.swfbTESTConnexion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbTESTConnexion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbTESTConnexion.ImageList = Me.ImageList1
        Me.swfbTESTConnexion.Location = New System.Drawing.Point(271, 2)
        Me.swfbTESTConnexion.Name = "swfbTESTConnexion"
        Me.swfbTESTConnexion.Size = New System.Drawing.Size(142, 25)
        Me.swfbTESTConnexion.TabIndex = 51
        Me.swfbTESTConnexion.Text = "Vérifier la connexion"
        Me.swfbTESTConnexion.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Chaine de connexion:"
        '
        'swftbLinkOleDB
        '
        Me.swftbLinkOleDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbLinkOleDB.Location = New System.Drawing.Point(5, 29)
        Me.swftbLinkOleDB.Multiline = True
        Me.swftbLinkOleDB.Name = "swftbLinkOleDB"
        Me.swftbLinkOleDB.Size = New System.Drawing.Size(412, 71)
        Me.swftbLinkOleDB.TabIndex = 9
        '
        'UpNamePropSQL
        '
        Me.UpNamePropSQL.AlwaysRefresh = True
        Me.UpNamePropSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpNamePropSQL.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UpNamePropSQL.BackColorTitle = System.Drawing.Color.Empty
        Me.UpNamePropSQL.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UpNamePropSQL.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UpNamePropSQL.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UpNamePropSQL.BorderWidht = 1
        Me.UpNamePropSQL.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UpNamePropSQL.Controls.Add(Me.TableLayoutPanel8)
        Me.UpNamePropSQL.Expand = True
        Me.UpNamePropSQL.ExpandHight = 250
        Me.UpNamePropSQL.ForeColor = System.Drawing.Color.Black
        Me.UpNamePropSQL.Location = New System.Drawing.Point(6, 30)
        Me.UpNamePropSQL.Name = "UpNamePropSQL"
        Me.UpNamePropSQL.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.UpNamePropSQL.ShowHighlight = False
        Me.UpNamePropSQL.Size = New System.Drawing.Size(450, 67)
        Me.UpNamePropSQL.StepLine = 10
        Me.UpNamePropSQL.TabIndex = 29
        Me.UpNamePropSQL.Text = "Propriété"
        Me.UpNamePropSQL.Title = "Propriété"
        Me.UpNamePropSQL.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UpNamePropSQL.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.swfcbListVarSQL, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(26, 32)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(413, 26)
        Me.TableLayoutPanel8.TabIndex = 53
        '
        'swfcbListVarSQL
        '
        Me.swfcbListVarSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbListVarSQL.FormattingEnabled = True
        Me.swfcbListVarSQL.Location = New System.Drawing.Point(111, 3)
        Me.swfcbListVarSQL.Name = "swfcbListVarSQL"
        Me.swfcbListVarSQL.Size = New System.Drawing.Size(299, 21)
        Me.swfcbListVarSQL.TabIndex = 50
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 13)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "Nom de la propriété:"
        '
        'swUpUpdate
        '
        Me.swUpUpdate.AlwaysRefresh = True
        Me.swUpUpdate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpUpdate.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpUpdate.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpUpdate.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpUpdate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpUpdate.BorderWidht = 1
        Me.swUpUpdate.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpUpdate.Controls.Add(Me.swlSQL)
        Me.swUpUpdate.Controls.Add(Me.upPropFolder)
        Me.swUpUpdate.Expand = True
        Me.swUpUpdate.ExpandHight = 200
        Me.swUpUpdate.ForeColor = System.Drawing.Color.Black
        Me.swUpUpdate.Location = New System.Drawing.Point(0, 0)
        Me.swUpUpdate.Name = "swUpUpdate"
        Me.swUpUpdate.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpUpdate.ShowHighlight = False
        Me.swUpUpdate.Size = New System.Drawing.Size(461, 566)
        Me.swUpUpdate.StepLine = 15
        Me.swUpUpdate.TabIndex = 100
        Me.swUpUpdate.Text = "Recalculer les variables liées au dossier"
        Me.swUpUpdate.Title = "Recalculer les variables liées au dossier"
        Me.swUpUpdate.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpUpdate.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swUpUpdate.Visible = False
        '
        'swlSQL
        '
        Me.swlSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swlSQL.Location = New System.Drawing.Point(8, 29)
        Me.swlSQL.Name = "swlSQL"
        Me.swlSQL.Size = New System.Drawing.Size(449, 33)
        Me.swlSQL.TabIndex = 33
        Me.swlSQL.Text = "Cette opération nécessite une connexion SQL (Défini dans les options myPDMtools)"
        Me.swlSQL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'upPropFolder
        '
        Me.upPropFolder.AlwaysRefresh = True
        Me.upPropFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upPropFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upPropFolder.BackColorTitle = System.Drawing.Color.Empty
        Me.upPropFolder.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upPropFolder.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upPropFolder.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upPropFolder.BorderWidht = 1
        Me.upPropFolder.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.upPropFolder.Controls.Add(Me.TableLayoutPanel10)
        Me.upPropFolder.Controls.Add(Me.swfrbAllVarUpdate)
        Me.upPropFolder.Controls.Add(Me.swftbVarUpdate)
        Me.upPropFolder.Controls.Add(Me.swfrbVarUpdate)
        Me.upPropFolder.Expand = True
        Me.upPropFolder.ExpandHight = 250
        Me.upPropFolder.ForeColor = System.Drawing.Color.Black
        Me.upPropFolder.Location = New System.Drawing.Point(6, 60)
        Me.upPropFolder.Name = "upPropFolder"
        Me.upPropFolder.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.upPropFolder.ShowHighlight = False
        Me.upPropFolder.Size = New System.Drawing.Size(451, 194)
        Me.upPropFolder.StepLine = 10
        Me.upPropFolder.TabIndex = 31
        Me.upPropFolder.Text = "Propriétés"
        Me.upPropFolder.Title = "Propriétés"
        Me.upPropFolder.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.upPropFolder.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.swflAddPropFolder, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.swfcbListVarUpdate, 1, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(43, 81)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(396, 26)
        Me.TableLayoutPanel10.TabIndex = 32
        '
        'swflAddPropFolder
        '
        Me.swflAddPropFolder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflAddPropFolder.AutoSize = True
        Me.swflAddPropFolder.Location = New System.Drawing.Point(3, 6)
        Me.swflAddPropFolder.Name = "swflAddPropFolder"
        Me.swflAddPropFolder.Size = New System.Drawing.Size(105, 13)
        Me.swflAddPropFolder.TabIndex = 4
        Me.swflAddPropFolder.Text = "Ajouter une propriété"
        '
        'swfcbListVarUpdate
        '
        Me.swfcbListVarUpdate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbListVarUpdate.FormattingEnabled = True
        Me.swfcbListVarUpdate.Location = New System.Drawing.Point(114, 3)
        Me.swfcbListVarUpdate.Name = "swfcbListVarUpdate"
        Me.swfcbListVarUpdate.Size = New System.Drawing.Size(279, 21)
        Me.swfcbListVarUpdate.TabIndex = 4
        '
        'swfrbAllVarUpdate
        '
        Me.swfrbAllVarUpdate.AutoSize = True
        Me.swfrbAllVarUpdate.Checked = True
        Me.swfrbAllVarUpdate.Location = New System.Drawing.Point(30, 30)
        Me.swfrbAllVarUpdate.Name = "swfrbAllVarUpdate"
        Me.swfrbAllVarUpdate.Size = New System.Drawing.Size(263, 17)
        Me.swfrbAllVarUpdate.TabIndex = 0
        Me.swfrbAllVarUpdate.TabStop = True
        Me.swfrbAllVarUpdate.Text = "Toutes les propriétés liées aux variables de dossier"
        Me.swfrbAllVarUpdate.UseVisualStyleBackColor = True
        '
        'swftbVarUpdate
        '
        Me.swftbVarUpdate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbVarUpdate.Location = New System.Drawing.Point(44, 113)
        Me.swftbVarUpdate.Multiline = True
        Me.swftbVarUpdate.Name = "swftbVarUpdate"
        Me.swftbVarUpdate.Size = New System.Drawing.Size(397, 70)
        Me.swftbVarUpdate.TabIndex = 2
        '
        'swfrbVarUpdate
        '
        Me.swfrbVarUpdate.AutoSize = True
        Me.swfrbVarUpdate.Location = New System.Drawing.Point(30, 56)
        Me.swfrbVarUpdate.Name = "swfrbVarUpdate"
        Me.swfrbVarUpdate.Size = New System.Drawing.Size(229, 17)
        Me.swfrbVarUpdate.TabIndex = 1
        Me.swfrbVarUpdate.Text = "Propriétés défini dans la liste ( séparateur ; )"
        Me.swfrbVarUpdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.swfrbVarUpdate.UseVisualStyleBackColor = True
        '
        'swUpMAJ
        '
        Me.swUpMAJ.AlwaysRefresh = True
        Me.swUpMAJ.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpMAJ.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpMAJ.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpMAJ.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpMAJ.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpMAJ.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpMAJ.BorderWidht = 1
        Me.swUpMAJ.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpMAJ.Controls.Add(Me.upPropUpper)
        Me.swUpMAJ.Expand = True
        Me.swUpMAJ.ExpandHight = 200
        Me.swUpMAJ.ForeColor = System.Drawing.Color.Black
        Me.swUpMAJ.Location = New System.Drawing.Point(0, 0)
        Me.swUpMAJ.Name = "swUpMAJ"
        Me.swUpMAJ.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpMAJ.ShowHighlight = False
        Me.swUpMAJ.Size = New System.Drawing.Size(461, 566)
        Me.swUpMAJ.StepLine = 15
        Me.swUpMAJ.TabIndex = 99
        Me.swUpMAJ.Text = "Forcer les valeurs en majuscule"
        Me.swUpMAJ.Title = "Forcer les valeurs en majuscule"
        Me.swUpMAJ.TitleColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpMAJ.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swUpMAJ.Visible = False
        '
        'upPropUpper
        '
        Me.upPropUpper.AlwaysRefresh = True
        Me.upPropUpper.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upPropUpper.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upPropUpper.BackColorTitle = System.Drawing.Color.Empty
        Me.upPropUpper.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upPropUpper.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upPropUpper.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upPropUpper.BorderWidht = 1
        Me.upPropUpper.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.upPropUpper.Controls.Add(Me.TableLayoutPanel9)
        Me.upPropUpper.Controls.Add(Me.swfrbAllVarMAJ)
        Me.upPropUpper.Controls.Add(Me.swftbVarMAJ)
        Me.upPropUpper.Controls.Add(Me.swfrbVarMAJ)
        Me.upPropUpper.Expand = True
        Me.upPropUpper.ExpandHight = 250
        Me.upPropUpper.ForeColor = System.Drawing.Color.Black
        Me.upPropUpper.Location = New System.Drawing.Point(6, 30)
        Me.upPropUpper.Name = "upPropUpper"
        Me.upPropUpper.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.upPropUpper.ShowHighlight = False
        Me.upPropUpper.Size = New System.Drawing.Size(451, 191)
        Me.upPropUpper.StepLine = 10
        Me.upPropUpper.TabIndex = 30
        Me.upPropUpper.Text = "Propriétés"
        Me.upPropUpper.Title = "Propriétés"
        Me.upPropUpper.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.upPropUpper.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.swflInfoAddPropUpper, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.swfcbListVarMAJ, 1, 0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(45, 78)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(395, 26)
        Me.TableLayoutPanel9.TabIndex = 31
        '
        'swflInfoAddPropUpper
        '
        Me.swflInfoAddPropUpper.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflInfoAddPropUpper.AutoSize = True
        Me.swflInfoAddPropUpper.Location = New System.Drawing.Point(3, 6)
        Me.swflInfoAddPropUpper.Name = "swflInfoAddPropUpper"
        Me.swflInfoAddPropUpper.Size = New System.Drawing.Size(105, 13)
        Me.swflInfoAddPropUpper.TabIndex = 4
        Me.swflInfoAddPropUpper.Text = "Ajouter une propriété"
        '
        'swfcbListVarMAJ
        '
        Me.swfcbListVarMAJ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbListVarMAJ.FormattingEnabled = True
        Me.swfcbListVarMAJ.Location = New System.Drawing.Point(114, 3)
        Me.swfcbListVarMAJ.Name = "swfcbListVarMAJ"
        Me.swfcbListVarMAJ.Size = New System.Drawing.Size(278, 21)
        Me.swfcbListVarMAJ.TabIndex = 3
        '
        'swfrbAllVarMAJ
        '
        Me.swfrbAllVarMAJ.AutoSize = True
        Me.swfrbAllVarMAJ.Checked = True
        Me.swfrbAllVarMAJ.Location = New System.Drawing.Point(30, 30)
        Me.swfrbAllVarMAJ.Name = "swfrbAllVarMAJ"
        Me.swfrbAllVarMAJ.Size = New System.Drawing.Size(123, 17)
        Me.swfrbAllVarMAJ.TabIndex = 0
        Me.swfrbAllVarMAJ.TabStop = True
        Me.swfrbAllVarMAJ.Text = "Toutes les propriétés"
        Me.swfrbAllVarMAJ.UseVisualStyleBackColor = True
        '
        'swftbVarMAJ
        '
        Me.swftbVarMAJ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbVarMAJ.Location = New System.Drawing.Point(45, 110)
        Me.swftbVarMAJ.Multiline = True
        Me.swftbVarMAJ.Name = "swftbVarMAJ"
        Me.swftbVarMAJ.Size = New System.Drawing.Size(395, 70)
        Me.swftbVarMAJ.TabIndex = 2
        '
        'swfrbVarMAJ
        '
        Me.swfrbVarMAJ.AutoSize = True
        Me.swfrbVarMAJ.Location = New System.Drawing.Point(29, 54)
        Me.swfrbVarMAJ.Name = "swfrbVarMAJ"
        Me.swfrbVarMAJ.Size = New System.Drawing.Size(229, 17)
        Me.swfrbVarMAJ.TabIndex = 1
        Me.swfrbVarMAJ.Text = "Propriétés défini dans la liste ( séparateur ; )"
        Me.swfrbVarMAJ.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.swfrbVarMAJ.UseVisualStyleBackColor = True
        '
        'swUpCustomField
        '
        Me.swUpCustomField.AlwaysRefresh = True
        Me.swUpCustomField.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpCustomField.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpCustomField.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpCustomField.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpCustomField.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpCustomField.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpCustomField.BorderWidht = 1
        Me.swUpCustomField.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpCustomField.Controls.Add(Me.upConfigOptions)
        Me.swUpCustomField.Controls.Add(Me.TableLayoutPanel4)
        Me.swUpCustomField.Expand = True
        Me.swUpCustomField.ExpandHight = 200
        Me.swUpCustomField.ForeColor = System.Drawing.Color.Black
        Me.swUpCustomField.Location = New System.Drawing.Point(0, 0)
        Me.swUpCustomField.Name = "swUpCustomField"
        Me.swUpCustomField.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpCustomField.ShowHighlight = False
        Me.swUpCustomField.Size = New System.Drawing.Size(461, 566)
        Me.swUpCustomField.StepLine = 15
        Me.swUpCustomField.TabIndex = 98
        Me.swUpCustomField.Text = "Champ personnalisé"
        Me.swUpCustomField.Title = "Champ personnalisé"
        Me.swUpCustomField.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpCustomField.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swUpCustomField.Visible = False
        '
        'upConfigOptions
        '
        Me.upConfigOptions.AlwaysRefresh = True
        Me.upConfigOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upConfigOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upConfigOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.upConfigOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upConfigOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upConfigOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upConfigOptions.BorderWidht = 1
        Me.upConfigOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.upConfigOptions.Controls.Add(Me.TableLayoutPanel14)
        Me.upConfigOptions.Expand = True
        Me.upConfigOptions.ExpandHight = 200
        Me.upConfigOptions.ForeColor = System.Drawing.Color.Black
        Me.upConfigOptions.Location = New System.Drawing.Point(7, 117)
        Me.upConfigOptions.Name = "upConfigOptions"
        Me.upConfigOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.upConfigOptions.ShowHighlight = False
        Me.upConfigOptions.Size = New System.Drawing.Size(448, 130)
        Me.upConfigOptions.StepLine = 15
        Me.upConfigOptions.TabIndex = 96
        Me.upConfigOptions.Text = "Options de configurations"
        Me.upConfigOptions.Title = "Options de configurations"
        Me.upConfigOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.upConfigOptions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.rbAllConfig, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.rbFirstConfig, 0, 1)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(24, 30)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 2
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(421, 86)
        Me.TableLayoutPanel14.TabIndex = 2
        '
        'rbAllConfig
        '
        Me.rbAllConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbAllConfig.Checked = True
        Me.rbAllConfig.Location = New System.Drawing.Point(3, 5)
        Me.rbAllConfig.Name = "rbAllConfig"
        Me.rbAllConfig.Size = New System.Drawing.Size(415, 33)
        Me.rbAllConfig.TabIndex = 0
        Me.rbAllConfig.TabStop = True
        Me.rbAllConfig.Text = "Lire et appliquer les propriétés indépendament pour chaques configurations"
        Me.rbAllConfig.UseVisualStyleBackColor = True
        '
        'rbFirstConfig
        '
        Me.rbFirstConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbFirstConfig.Location = New System.Drawing.Point(3, 46)
        Me.rbFirstConfig.Name = "rbFirstConfig"
        Me.rbFirstConfig.Size = New System.Drawing.Size(415, 37)
        Me.rbFirstConfig.TabIndex = 1
        Me.rbFirstConfig.Text = "Lire les valeurs dans la première configuration (@) et appliquer dans toutes les c" &
    "onfiguration"
        Me.rbFirstConfig.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.UcConcatFileNameCustomField, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.swfcbListVarCustomFiled, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(6, 41)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(446, 70)
        Me.TableLayoutPanel4.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Nom propriété:"
        '
        'UcConcatFileNameCustomField
        '
        Me.UcConcatFileNameCustomField.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileNameCustomField.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.IDmyPDM
        Me.UcConcatFileNameCustomField.Location = New System.Drawing.Point(85, 36)
        Me.UcConcatFileNameCustomField.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileNameCustomField.mcShowFirstSonVar = False
        Me.UcConcatFileNameCustomField.mcShowFixValue = False
        Me.UcConcatFileNameCustomField.mcShowListCounter = False
        Me.UcConcatFileNameCustomField.mcShowPDMVar = False
        Me.UcConcatFileNameCustomField.mcShowPDMVarFolder = False
        Me.UcConcatFileNameCustomField.mcShowSysVar = False
        Me.UcConcatFileNameCustomField.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileNameCustomField.Name = "UcConcatFileNameCustomField"
        Me.UcConcatFileNameCustomField.ShowAddNewFileExtension = False
        Me.UcConcatFileNameCustomField.ShowConfiguration = False
        Me.UcConcatFileNameCustomField.ShowLayer = False
        Me.UcConcatFileNameCustomField.Size = New System.Drawing.Size(358, 28)
        Me.UcConcatFileNameCustomField.TabIndex = 3
        Me.UcConcatFileNameCustomField.TextValue = ""
        Me.UcConcatFileNameCustomField.TextValueWithIDCounter = ""
        '
        'swfcbListVarCustomFiled
        '
        Me.swfcbListVarCustomFiled.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbListVarCustomFiled.FormattingEnabled = True
        Me.swfcbListVarCustomFiled.Location = New System.Drawing.Point(85, 4)
        Me.swfcbListVarCustomFiled.Name = "swfcbListVarCustomFiled"
        Me.swfcbListVarCustomFiled.Size = New System.Drawing.Size(358, 21)
        Me.swfcbListVarCustomFiled.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Valeur:"
        '
        'swUpGroup
        '
        Me.swUpGroup.AlwaysRefresh = True
        Me.swUpGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpGroup.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpGroup.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpGroup.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpGroup.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpGroup.BorderWidht = 1
        Me.swUpGroup.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpGroup.Controls.Add(Me.Label13)
        Me.swUpGroup.Controls.Add(Me.TableLayoutPanel5)
        Me.swUpGroup.Controls.Add(Me.swUpConditionGroup)
        Me.swUpGroup.Expand = True
        Me.swUpGroup.ExpandHight = 200
        Me.swUpGroup.ForeColor = System.Drawing.Color.Black
        Me.swUpGroup.Location = New System.Drawing.Point(0, 0)
        Me.swUpGroup.Name = "swUpGroup"
        Me.swUpGroup.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpGroup.ShowHighlight = False
        Me.swUpGroup.Size = New System.Drawing.Size(461, 566)
        Me.swUpGroup.StepLine = 15
        Me.swUpGroup.TabIndex = 96
        Me.swUpGroup.Text = "Groupe"
        Me.swUpGroup.Title = "Groupe"
        Me.swUpGroup.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpGroup.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swUpGroup.Visible = False
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(6, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(452, 28)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Les conditions sont vérifiées sur la première configuration (@ pour les fichiers S" &
    "OLIDWORKS)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.swftbGroupName, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(8, 36)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(449, 32)
        Me.TableLayoutPanel5.TabIndex = 8
        '
        'swftbGroupName
        '
        Me.swftbGroupName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbGroupName.Location = New System.Drawing.Point(92, 6)
        Me.swftbGroupName.Name = "swftbGroupName"
        Me.swftbGroupName.Size = New System.Drawing.Size(354, 20)
        Me.swftbGroupName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Nom du groupe:"
        '
        'swUpConditionGroup
        '
        Me.swUpConditionGroup.AlwaysRefresh = True
        Me.swUpConditionGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpConditionGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpConditionGroup.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpConditionGroup.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpConditionGroup.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpConditionGroup.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpConditionGroup.BorderWidht = 1
        Me.swUpConditionGroup.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpConditionGroup.Controls.Add(Me.Panel1)
        Me.swUpConditionGroup.Controls.Add(Me.Panel2)
        Me.swUpConditionGroup.Controls.Add(Me.swfrbSysVarValue)
        Me.swUpConditionGroup.Controls.Add(Me.swfrbVarValue)
        Me.swUpConditionGroup.Controls.Add(Me.swfrbAlways)
        Me.swUpConditionGroup.Expand = True
        Me.swUpConditionGroup.ExpandHight = 200
        Me.swUpConditionGroup.ForeColor = System.Drawing.Color.Black
        Me.swUpConditionGroup.Location = New System.Drawing.Point(6, 101)
        Me.swUpConditionGroup.Name = "swUpConditionGroup"
        Me.swUpConditionGroup.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.swUpConditionGroup.ShowHighlight = False
        Me.swUpConditionGroup.Size = New System.Drawing.Size(449, 333)
        Me.swUpConditionGroup.StepLine = 15
        Me.swUpConditionGroup.TabIndex = 7
        Me.swUpConditionGroup.Text = "Condition"
        Me.swUpConditionGroup.Title = "Condition"
        Me.swUpConditionGroup.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpConditionGroup.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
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
        Me.Panel1.Location = New System.Drawing.Point(30, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RowCount = 3
        Me.Panel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.Panel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.Panel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.Panel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.Panel1.Size = New System.Drawing.Size(412, 75)
        Me.Panel1.TabIndex = 16
        '
        'swftbVarValue
        '
        Me.swftbVarValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbVarValue.Location = New System.Drawing.Point(116, 53)
        Me.swftbVarValue.Name = "swftbVarValue"
        Me.swftbVarValue.Size = New System.Drawing.Size(293, 20)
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
        Me.swfcbVar.Size = New System.Drawing.Size(293, 21)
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
        Me.Panel2.Location = New System.Drawing.Point(30, 186)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(412, 90)
        Me.Panel2.TabIndex = 8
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
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(412, 90)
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
        Me.swftbSysVarValue.Size = New System.Drawing.Size(293, 20)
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
        Me.UcConcatFileNameGroup.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.IDmyPDM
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
        Me.UcConcatFileNameGroup.Size = New System.Drawing.Size(293, 28)
        Me.UcConcatFileNameGroup.TabIndex = 7
        Me.UcConcatFileNameGroup.TextValue = ""
        Me.UcConcatFileNameGroup.TextValueWithIDCounter = ""
        '
        'swfrbSysVarValue
        '
        Me.swfrbSysVarValue.AutoSize = True
        Me.swfrbSysVarValue.Location = New System.Drawing.Point(30, 164)
        Me.swfrbSysVarValue.Name = "swfrbSysVarValue"
        Me.swfrbSysVarValue.Size = New System.Drawing.Size(247, 17)
        Me.swfrbSysVarValue.TabIndex = 2
        Me.swfrbSysVarValue.Text = "Si une propriétée système à une valeur donnée"
        Me.swfrbSysVarValue.UseVisualStyleBackColor = True
        '
        'swfrbVarValue
        '
        Me.swfrbVarValue.AutoSize = True
        Me.swfrbVarValue.Location = New System.Drawing.Point(30, 56)
        Me.swfrbVarValue.Name = "swfrbVarValue"
        Me.swfrbVarValue.Size = New System.Drawing.Size(200, 17)
        Me.swfrbVarValue.TabIndex = 1
        Me.swfrbVarValue.Text = "Si une propriété a une valeur donnée"
        Me.swfrbVarValue.UseVisualStyleBackColor = True
        '
        'swfrbAlways
        '
        Me.swfrbAlways.AutoSize = True
        Me.swfrbAlways.Checked = True
        Me.swfrbAlways.Location = New System.Drawing.Point(30, 30)
        Me.swfrbAlways.Name = "swfrbAlways"
        Me.swfrbAlways.Size = New System.Drawing.Size(66, 17)
        Me.swfrbAlways.TabIndex = 0
        Me.swfrbAlways.TabStop = True
        Me.swfrbAlways.Text = "Toujours"
        Me.swfrbAlways.UseVisualStyleBackColor = True
        '
        'swUpChilds
        '
        Me.swUpChilds.AlwaysRefresh = True
        Me.swUpChilds.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpChilds.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpChilds.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpChilds.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpChilds.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpChilds.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpChilds.BorderWidht = 1
        Me.swUpChilds.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpChilds.Controls.Add(Me.UserPanel1)
        Me.swUpChilds.Expand = True
        Me.swUpChilds.ExpandHight = 200
        Me.swUpChilds.ForeColor = System.Drawing.Color.Black
        Me.swUpChilds.Location = New System.Drawing.Point(0, 0)
        Me.swUpChilds.Name = "swUpChilds"
        Me.swUpChilds.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpChilds.ShowHighlight = False
        Me.swUpChilds.Size = New System.Drawing.Size(464, 567)
        Me.swUpChilds.StepLine = 15
        Me.swUpChilds.TabIndex = 101
        Me.swUpChilds.Text = "Copier des valeurs de variables vers les enfants"
        Me.swUpChilds.Title = "Copier des valeurs de variables vers les enfants"
        Me.swUpChilds.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpChilds.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swUpChilds.Visible = False
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.UserPanel1.Controls.Add(Me.RichTextBox2)
        Me.UserPanel1.Controls.Add(Me.RichTextBox1)
        Me.UserPanel1.Controls.Add(Me.TableLayoutPanel12)
        Me.UserPanel1.Controls.Add(Me.swfpGroupe)
        Me.UserPanel1.Controls.Add(Me.swfcbCustomizeValues)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 250
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(6, 31)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(451, 530)
        Me.UserPanel1.StepLine = 10
        Me.UserPanel1.TabIndex = 32
        Me.UserPanel1.Text = "Paramètres"
        Me.UserPanel1.Title = "Paramètres"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(26, 499)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(422, 28)
        Me.RichTextBox2.TabIndex = 11
        Me.RichTextBox2.Text = "Attention: si une variable est définie plusieurs fois, seul la première définitio" &
    "n sera prise en compte."
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(25, 433)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(422, 60)
        Me.RichTextBox1.TabIndex = 10
        Me.RichTextBox1.Text = "La fonction récupérera les attributs de la première configuration du fichier pare" &
    "nt (@ pour fichier SW) et appliquera les valeurs dans toutes les configurations " &
    "des fichier enfants du premier niveau"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.swftbUpdateChildsName, 1, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.swfnudNumberProperties, 1, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Label15, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(25, 32)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 2
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(424, 59)
        Me.TableLayoutPanel12.TabIndex = 7
        '
        'swftbUpdateChildsName
        '
        Me.swftbUpdateChildsName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbUpdateChildsName.Location = New System.Drawing.Point(124, 5)
        Me.swftbUpdateChildsName.Name = "swftbUpdateChildsName"
        Me.swftbUpdateChildsName.Size = New System.Drawing.Size(297, 20)
        Me.swftbUpdateChildsName.TabIndex = 1
        '
        'swfnudNumberProperties
        '
        Me.swfnudNumberProperties.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfnudNumberProperties.Location = New System.Drawing.Point(124, 35)
        Me.swfnudNumberProperties.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.swfnudNumberProperties.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.swfnudNumberProperties.Name = "swfnudNumberProperties"
        Me.swfnudNumberProperties.Size = New System.Drawing.Size(45, 20)
        Me.swfnudNumberProperties.TabIndex = 2
        Me.swfnudNumberProperties.Tag = "1"
        Me.swfnudNumberProperties.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(3, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(115, 16)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Nombre de variables:"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Nom:"
        '
        'swfpGroupe
        '
        Me.swfpGroupe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpGroupe.AutoScroll = True
        Me.swfpGroupe.BackColor = System.Drawing.Color.Transparent
        Me.swfpGroupe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.swfpGroupe.Controls.Add(Me.SplitContainer1)
        Me.swfpGroupe.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.swfpGroupe.Location = New System.Drawing.Point(26, 137)
        Me.swfpGroupe.Name = "swfpGroupe"
        Me.swfpGroupe.Size = New System.Drawing.Size(424, 293)
        Me.swfpGroupe.TabIndex = 6
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.swftbPropertyName001)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.swfcbPropertyCheck001)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label16)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label17)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label18)
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.SplitContainer1.Panel2.Controls.Add(Me.UcConcatFileName001)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label19)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label20)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label21)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(418, 90)
        Me.SplitContainer1.SplitterDistance = 196
        Me.SplitContainer1.TabIndex = 12
        '
        'swftbPropertyName001
        '
        Me.swftbPropertyName001.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPropertyName001.FormattingEnabled = True
        Me.swftbPropertyName001.Location = New System.Drawing.Point(6, 33)
        Me.swftbPropertyName001.Name = "swftbPropertyName001"
        Me.swftbPropertyName001.Size = New System.Drawing.Size(173, 21)
        Me.swftbPropertyName001.TabIndex = 4
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Panel6.Location = New System.Drawing.Point(4, 23)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(182, 4)
        Me.Panel6.TabIndex = 11
        '
        'swfcbPropertyCheck001
        '
        Me.swfcbPropertyCheck001.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.swfcbPropertyCheck001.Checked = True
        Me.swfcbPropertyCheck001.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbPropertyCheck001.Enabled = False
        Me.swfcbPropertyCheck001.Location = New System.Drawing.Point(6, 28)
        Me.swfcbPropertyCheck001.Name = "swfcbPropertyCheck001"
        Me.swfcbPropertyCheck001.Size = New System.Drawing.Size(36, 31)
        Me.swfcbPropertyCheck001.TabIndex = 9
        Me.swfcbPropertyCheck001.Tag = "No translation"
        Me.swfcbPropertyCheck001.Text = "1"
        Me.swfcbPropertyCheck001.UseVisualStyleBackColor = True
        Me.swfcbPropertyCheck001.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(24, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(139, 18)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Noms des variables"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(168, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 26)
        Me.Label17.TabIndex = 14
        Me.Label17.Tag = "No translation"
        Me.Label17.Text = "ï"
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(168, -2)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 26)
        Me.Label18.TabIndex = 15
        Me.Label18.Tag = "No translation"
        Me.Label18.Text = "ï"
        '
        'UcConcatFileName001
        '
        Me.UcConcatFileName001.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName001.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.IDmyPDM
        Me.UcConcatFileName001.Location = New System.Drawing.Point(12, 32)
        Me.UcConcatFileName001.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName001.mcShowFirstSonVar = False
        Me.UcConcatFileName001.mcShowFixValue = False
        Me.UcConcatFileName001.mcShowListCounter = False
        Me.UcConcatFileName001.mcShowPDMVar = False
        Me.UcConcatFileName001.mcShowPDMVarFolder = False
        Me.UcConcatFileName001.mcShowSysVar = False
        Me.UcConcatFileName001.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName001.Name = "UcConcatFileName001"
        Me.UcConcatFileName001.ShowAddNewFileExtension = False
        Me.UcConcatFileName001.ShowConfiguration = False
        Me.UcConcatFileName001.ShowLayer = False
        Me.UcConcatFileName001.Size = New System.Drawing.Size(199, 30)
        Me.UcConcatFileName001.TabIndex = 5
        Me.UcConcatFileName001.TextValue = ""
        Me.UcConcatFileName001.TextValueWithIDCounter = ""
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Panel7.Location = New System.Drawing.Point(0, 23)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(211, 4)
        Me.Panel7.TabIndex = 12
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(41, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(147, 18)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Valeurs des variables"
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(-5, 69)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(33, 26)
        Me.Label20.TabIndex = 13
        Me.Label20.Tag = "No translation"
        Me.Label20.Text = "ð"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(-6, -2)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(33, 26)
        Me.Label21.TabIndex = 14
        Me.Label21.Tag = "No translation"
        Me.Label21.Text = "ð"
        '
        'swfcbCustomizeValues
        '
        Me.swfcbCustomizeValues.AutoSize = True
        Me.swfcbCustomizeValues.Location = New System.Drawing.Point(31, 103)
        Me.swfcbCustomizeValues.Name = "swfcbCustomizeValues"
        Me.swfcbCustomizeValues.Size = New System.Drawing.Size(274, 17)
        Me.swfcbCustomizeValues.TabIndex = 3
        Me.swfcbCustomizeValues.Text = "Personnaliser les valeurs provenant du fichier source"
        Me.swfcbCustomizeValues.UseVisualStyleBackColor = True
        '
        'swUpReplace
        '
        Me.swUpReplace.AlwaysRefresh = True
        Me.swUpReplace.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swUpReplace.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swUpReplace.BackColorTitle = System.Drawing.Color.Empty
        Me.swUpReplace.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swUpReplace.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swUpReplace.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swUpReplace.BorderWidht = 1
        Me.swUpReplace.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swUpReplace.Controls.Add(Me.upReplaceChar)
        Me.swUpReplace.Controls.Add(Me.swfupFile)
        Me.swUpReplace.Expand = True
        Me.swUpReplace.ExpandHight = 200
        Me.swUpReplace.ForeColor = System.Drawing.Color.Black
        Me.swUpReplace.Location = New System.Drawing.Point(0, 0)
        Me.swUpReplace.Name = "swUpReplace"
        Me.swUpReplace.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.swUpReplace.ShowHighlight = False
        Me.swUpReplace.Size = New System.Drawing.Size(461, 566)
        Me.swUpReplace.StepLine = 15
        Me.swUpReplace.TabIndex = 101
        Me.swUpReplace.Tag = "Auto"
        Me.swUpReplace.Text = "Remplacer une chaine de caractères"
        Me.swUpReplace.Title = "Remplacer une chaine de caractères"
        Me.swUpReplace.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swUpReplace.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swUpReplace.Visible = False
        '
        'upReplaceChar
        '
        Me.upReplaceChar.AlwaysRefresh = True
        Me.upReplaceChar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upReplaceChar.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upReplaceChar.BackColorTitle = System.Drawing.Color.Empty
        Me.upReplaceChar.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upReplaceChar.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upReplaceChar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upReplaceChar.BorderWidht = 1
        Me.upReplaceChar.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.upReplaceChar.Controls.Add(Me.TableLayoutPanel2)
        Me.upReplaceChar.Expand = True
        Me.upReplaceChar.ExpandHight = 104
        Me.upReplaceChar.ForeColor = System.Drawing.Color.Black
        Me.upReplaceChar.Location = New System.Drawing.Point(5, 199)
        Me.upReplaceChar.Name = "upReplaceChar"
        Me.upReplaceChar.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.upReplaceChar.ShowHighlight = False
        Me.upReplaceChar.Size = New System.Drawing.Size(448, 104)
        Me.upReplaceChar.StepLine = 10
        Me.upReplaceChar.TabIndex = 30
        Me.upReplaceChar.Text = "Rechercher et remplacer"
        Me.upReplaceChar.Title = "Rechercher et remplacer"
        Me.upReplaceChar.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.upReplaceChar.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swftbReplaceBy, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swflReplace, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swflReplaceBy, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbReplace, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(26, 32)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(420, 58)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'swftbReplaceBy
        '
        Me.swftbReplaceBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbReplaceBy.Location = New System.Drawing.Point(91, 31)
        Me.swftbReplaceBy.Name = "swftbReplaceBy"
        Me.swftbReplaceBy.Size = New System.Drawing.Size(326, 20)
        Me.swftbReplaceBy.TabIndex = 3
        '
        'swflReplace
        '
        Me.swflReplace.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflReplace.AutoSize = True
        Me.swflReplace.Location = New System.Drawing.Point(3, 6)
        Me.swflReplace.Name = "swflReplace"
        Me.swflReplace.Size = New System.Drawing.Size(69, 13)
        Me.swflReplace.TabIndex = 0
        Me.swflReplace.Text = "Rechercher :"
        '
        'swflReplaceBy
        '
        Me.swflReplaceBy.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflReplaceBy.AutoSize = True
        Me.swflReplaceBy.Location = New System.Drawing.Point(3, 35)
        Me.swflReplaceBy.Name = "swflReplaceBy"
        Me.swflReplaceBy.Size = New System.Drawing.Size(82, 13)
        Me.swflReplaceBy.TabIndex = 2
        Me.swflReplaceBy.Text = "Remplacer par :"
        '
        'swftbReplace
        '
        Me.swftbReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbReplace.Location = New System.Drawing.Point(91, 3)
        Me.swftbReplace.Name = "swftbReplace"
        Me.swftbReplace.Size = New System.Drawing.Size(326, 20)
        Me.swftbReplace.TabIndex = 1
        '
        'swfupFile
        '
        Me.swfupFile.AlwaysRefresh = True
        Me.swfupFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupFile.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupFile.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupFile.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupFile.BorderWidht = 1
        Me.swfupFile.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Standard
        Me.swfupFile.Controls.Add(Me.TableLayoutPanel11)
        Me.swfupFile.Controls.Add(Me.swfrbAllVarReplace)
        Me.swfupFile.Controls.Add(Me.swftbVarReplace)
        Me.swfupFile.Controls.Add(Me.swfrbVarReplace)
        Me.swfupFile.Expand = True
        Me.swfupFile.ExpandHight = 165
        Me.swfupFile.ForeColor = System.Drawing.Color.Black
        Me.swfupFile.Location = New System.Drawing.Point(6, 30)
        Me.swfupFile.Name = "swfupFile"
        Me.swfupFile.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard
        Me.swfupFile.ShowHighlight = False
        Me.swfupFile.Size = New System.Drawing.Size(449, 165)
        Me.swfupFile.StepLine = 10
        Me.swfupFile.TabIndex = 29
        Me.swfupFile.Text = "Propriétés"
        Me.swfupFile.Title = "Propriétés"
        Me.swfupFile.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfupFile.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.swflAddPropReplace, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.swfcbListVarReplace, 1, 0)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(37, 77)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(406, 26)
        Me.TableLayoutPanel11.TabIndex = 32
        '
        'swflAddPropReplace
        '
        Me.swflAddPropReplace.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflAddPropReplace.AutoSize = True
        Me.swflAddPropReplace.Location = New System.Drawing.Point(3, 6)
        Me.swflAddPropReplace.Name = "swflAddPropReplace"
        Me.swflAddPropReplace.Size = New System.Drawing.Size(105, 13)
        Me.swflAddPropReplace.TabIndex = 4
        Me.swflAddPropReplace.Text = "Ajouter une propriété"
        '
        'swfcbListVarReplace
        '
        Me.swfcbListVarReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbListVarReplace.FormattingEnabled = True
        Me.swfcbListVarReplace.Location = New System.Drawing.Point(114, 3)
        Me.swfcbListVarReplace.Name = "swfcbListVarReplace"
        Me.swfcbListVarReplace.Size = New System.Drawing.Size(289, 21)
        Me.swfcbListVarReplace.TabIndex = 5
        '
        'swfrbAllVarReplace
        '
        Me.swfrbAllVarReplace.AutoSize = True
        Me.swfrbAllVarReplace.Checked = True
        Me.swfrbAllVarReplace.Location = New System.Drawing.Point(30, 30)
        Me.swfrbAllVarReplace.Name = "swfrbAllVarReplace"
        Me.swfrbAllVarReplace.Size = New System.Drawing.Size(123, 17)
        Me.swfrbAllVarReplace.TabIndex = 0
        Me.swfrbAllVarReplace.TabStop = True
        Me.swfrbAllVarReplace.Text = "Toutes les propriétés"
        Me.swfrbAllVarReplace.UseVisualStyleBackColor = True
        '
        'swftbVarReplace
        '
        Me.swftbVarReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbVarReplace.Location = New System.Drawing.Point(37, 109)
        Me.swftbVarReplace.Multiline = True
        Me.swftbVarReplace.Name = "swftbVarReplace"
        Me.swftbVarReplace.Size = New System.Drawing.Size(405, 52)
        Me.swftbVarReplace.TabIndex = 2
        '
        'swfrbVarReplace
        '
        Me.swfrbVarReplace.AutoSize = True
        Me.swfrbVarReplace.Location = New System.Drawing.Point(29, 55)
        Me.swfrbVarReplace.Name = "swfrbVarReplace"
        Me.swfrbVarReplace.Size = New System.Drawing.Size(229, 17)
        Me.swfrbVarReplace.TabIndex = 1
        Me.swfrbVarReplace.Text = "Propriétés défini dans la liste ( séparateur ; )"
        Me.swfrbVarReplace.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.swfrbVarReplace.UseVisualStyleBackColor = True
        '
        'ucTaskProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.MinimumSize = New System.Drawing.Size(0, 300)
        Me.Name = "ucTaskProperties"
        Me.Size = New System.Drawing.Size(887, 573)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.swUpListMembers.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.swUpCounter.ResumeLayout(False)
        Me.swUpCounter.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.swUpSQL.ResumeLayout(False)
        Me.upValuePropSQL.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.swfPanelExemples.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.UpNamePropSQL.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.swUpUpdate.ResumeLayout(False)
        Me.upPropFolder.ResumeLayout(False)
        Me.upPropFolder.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.swUpMAJ.ResumeLayout(False)
        Me.upPropUpper.ResumeLayout(False)
        Me.upPropUpper.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.swUpCustomField.ResumeLayout(False)
        Me.upConfigOptions.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.swUpGroup.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.swUpConditionGroup.ResumeLayout(False)
        Me.swUpConditionGroup.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.swUpChilds.ResumeLayout(False)
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        CType(Me.swfnudNumberProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swfpGroupe.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.swUpReplace.ResumeLayout(False)
        Me.upReplaceChar.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.swfupFile.ResumeLayout(False)
        Me.swfupFile.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
