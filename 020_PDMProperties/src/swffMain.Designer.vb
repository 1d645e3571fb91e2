Partial Public Class swffMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffMain))
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfbQuit = New System.Windows.Forms.Button()
        Me.swfscPage = New System.Windows.Forms.SplitContainer()
        Me.SelectFilesAndFolders = New telnoLia.SelectFilesAndFolders()
        Me.swfupTitle = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbFreeVar = New System.Windows.Forms.CheckBox()
        Me.swfnudNumberProperties = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.swfpGroupe = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swftbPropertyName001 = New System.Windows.Forms.ComboBox()
        Me.swfcbPropertyCheck001 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.UcConcatFileName001 = New myPDMStandard2013.ucConcatFileName()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.swftsToolBar = New System.Windows.Forms.ToolStrip()
        Me.swfbSave = New System.Windows.Forms.ToolStripButton()
        Me.swfbLoad = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfbOpenWorkSheet = New System.Windows.Forms.ToolStripButton()
        Me.swfbSaveWorkSheet = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfbOpenDocument = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfbOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfbCheckAll = New System.Windows.Forms.ToolStripButton()
        Me.swfbUncheckAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfbDynamicList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.swfbHelp = New System.Windows.Forms.ToolStripButton()
        Me.swfpbJauge = New System.Windows.Forms.ProgressBar()
        Me.swfcmsMenuList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmiDeselectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmiClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmiClearSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfliIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.swfsfdSave = New System.Windows.Forms.SaveFileDialog()
        Me.swfofdOpen = New System.Windows.Forms.OpenFileDialog()
        Me.swffbdRootFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.swflComments = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.swftTitle = New RD.Controls.RdWpfTitle.UserControlTitle()
        CType(Me.swfscPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swfscPage.Panel1.SuspendLayout()
        Me.swfscPage.Panel2.SuspendLayout()
        Me.swfscPage.SuspendLayout()
        Me.swfupTitle.SuspendLayout()
        CType(Me.swfnudNumberProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swfpGroupe.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.swftsToolBar.SuspendLayout()
        Me.swfcmsMenuList.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.BackColor = System.Drawing.SystemColors.Control
        Me.swfbApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfbApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbApply.Location = New System.Drawing.Point(626, 568)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(95, 30)
        Me.swfbApply.TabIndex = 0
        Me.swfbApply.Text = "Appliquer"
        Me.swfbApply.UseVisualStyleBackColor = True
        '
        'swfbQuit
        '
        Me.swfbQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbQuit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbQuit.Location = New System.Drawing.Point(727, 568)
        Me.swfbQuit.Name = "swfbQuit"
        Me.swfbQuit.Size = New System.Drawing.Size(95, 30)
        Me.swfbQuit.TabIndex = 1
        Me.swfbQuit.Text = "Quitter"
        '
        'swfscPage
        '
        Me.swfscPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfscPage.Location = New System.Drawing.Point(0, 14)
        Me.swfscPage.Name = "swfscPage"
        Me.swfscPage.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'swfscPage.Panel1
        '
        Me.swfscPage.Panel1.Controls.Add(Me.SelectFilesAndFolders)
        Me.swfscPage.Panel1MinSize = 33
        '
        'swfscPage.Panel2
        '
        Me.swfscPage.Panel2.Controls.Add(Me.swfupTitle)
        Me.swfscPage.Panel2MinSize = 50
        Me.swfscPage.Size = New System.Drawing.Size(831, 487)
        Me.swfscPage.SplitterDistance = 187
        Me.swfscPage.TabIndex = 58
        '
        'SelectFilesAndFolders
        '
        Me.SelectFilesAndFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectFilesAndFolders.Location = New System.Drawing.Point(3, 3)
        Me.SelectFilesAndFolders.mcApplicationName = "SelectFilesAndFolders"
        Me.SelectFilesAndFolders.mcCommentEpdm = ""
        Me.SelectFilesAndFolders.mcCommentProgress = Nothing
        Me.SelectFilesAndFolders.mcEnableAdding = True
        Me.SelectFilesAndFolders.mcEnableDragAndDrop = True
        Me.SelectFilesAndFolders.mcExpand = True
        Me.SelectFilesAndFolders.mcExtractEpdmFile = True
        Me.SelectFilesAndFolders.mcIdEpdm = Nothing
        Me.SelectFilesAndFolders.mcLicence = "LICENCE-KEY-PLACEHOLDER"
        Me.SelectFilesAndFolders.mcProgressBar = Nothing
        Me.SelectFilesAndFolders.mcProgressFolders = False
        Me.SelectFilesAndFolders.mcRapportCheckIn = ""
        Me.SelectFilesAndFolders.mcSelectFileAssembly = True
        Me.SelectFilesAndFolders.mcSelectFileDrawing = True
        Me.SelectFilesAndFolders.mcSelectFileOther = True
        Me.SelectFilesAndFolders.mcSelectFileOtherExt = "txt;doc;docx;xls;xlsx;pdf"
        Me.SelectFilesAndFolders.mcSelectFilePart = True
        Me.SelectFilesAndFolders.mcShowActiveDoc = True
        Me.SelectFilesAndFolders.mcShowAddFiles = True
        Me.SelectFilesAndFolders.mcShowAddFolder = True
        Me.SelectFilesAndFolders.mcShowInfoSelection = True
        Me.SelectFilesAndFolders.mcShowPreview = False
        Me.SelectFilesAndFolders.mcShowSubFolder = True
        Me.SelectFilesAndFolders.mcSubFoldersChecked = True
        Me.SelectFilesAndFolders.mcViewEpdm = Nothing
        Me.SelectFilesAndFolders.Name = "SelectFilesAndFolders"
        Me.SelectFilesAndFolders.Size = New System.Drawing.Size(823, 181)
        Me.SelectFilesAndFolders.TabIndex = 0
        Me.SelectFilesAndFolders.Tag = "No translation"
        '
        'swfupTitle
        '
        Me.swfupTitle.AlwaysRefresh = True
        Me.swfupTitle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupTitle.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupTitle.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupTitle.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupTitle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupTitle.BorderWidht = 1
        Me.swfupTitle.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Color
        Me.swfupTitle.Controls.Add(Me.swfcbFreeVar)
        Me.swfupTitle.Controls.Add(Me.swfnudNumberProperties)
        Me.swfupTitle.Controls.Add(Me.Label4)
        Me.swfupTitle.Controls.Add(Me.swfpGroupe)
        Me.swfupTitle.Controls.Add(Me.swftsToolBar)
        Me.swfupTitle.Expand = True
        Me.swfupTitle.ExpandHight = 200
        Me.swfupTitle.ForeColor = System.Drawing.Color.Black
        Me.swfupTitle.Location = New System.Drawing.Point(3, 3)
        Me.swfupTitle.Name = "swfupTitle"
        Me.swfupTitle.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.FrameIn
        Me.swfupTitle.ShowHighlight = False
        Me.swfupTitle.Size = New System.Drawing.Size(823, 292)
        Me.swfupTitle.StepLine = 15
        Me.swfupTitle.TabIndex = 48
        Me.swfupTitle.Text = "Liste des variables"
        Me.swfupTitle.Title = "Liste des variables"
        Me.swfupTitle.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupTitle.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbFreeVar
        '
        Me.swfcbFreeVar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbFreeVar.AutoSize = True
        Me.swfcbFreeVar.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfcbFreeVar.Location = New System.Drawing.Point(645, 33)
        Me.swfcbFreeVar.Name = "swfcbFreeVar"
        Me.swfcbFreeVar.Size = New System.Drawing.Size(170, 17)
        Me.swfcbFreeVar.TabIndex = 3
        Me.swfcbFreeVar.Text = "Variables gratuites uniquement"
        Me.swfcbFreeVar.UseVisualStyleBackColor = False
        '
        'swfnudNumberProperties
        '
        Me.swfnudNumberProperties.Location = New System.Drawing.Point(418, 31)
        Me.swfnudNumberProperties.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.swfnudNumberProperties.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.swfnudNumberProperties.Name = "swfnudNumberProperties"
        Me.swfnudNumberProperties.Size = New System.Drawing.Size(45, 20)
        Me.swfnudNumberProperties.TabIndex = 1
        Me.swfnudNumberProperties.Tag = "1"
        Me.swfnudNumberProperties.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(276, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Nombre de variables"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.swfpGroupe.Location = New System.Drawing.Point(3, 58)
        Me.swfpGroupe.Name = "swfpGroupe"
        Me.swfpGroupe.Size = New System.Drawing.Size(817, 231)
        Me.swfpGroupe.TabIndex = 0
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.swftbPropertyName001)
        Me.SplitContainer1.Panel1.Controls.Add(Me.swfcbPropertyCheck001)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label11)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label12)
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.SplitContainer1.Panel2.Controls.Add(Me.UcConcatFileName001)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label13)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(811, 90)
        Me.SplitContainer1.SplitterDistance = 280
        Me.SplitContainer1.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(0, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(282, 4)
        Me.Panel1.TabIndex = 11
        '
        'swftbPropertyName001
        '
        Me.swftbPropertyName001.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPropertyName001.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.swftbPropertyName001.FormattingEnabled = True
        Me.swftbPropertyName001.Location = New System.Drawing.Point(63, 36)
        Me.swftbPropertyName001.Name = "swftbPropertyName001"
        Me.swftbPropertyName001.Size = New System.Drawing.Size(203, 21)
        Me.swftbPropertyName001.TabIndex = 8
        '
        'swfcbPropertyCheck001
        '
        Me.swfcbPropertyCheck001.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.swfcbPropertyCheck001.Location = New System.Drawing.Point(10, 38)
        Me.swfcbPropertyCheck001.Name = "swfcbPropertyCheck001"
        Me.swfcbPropertyCheck001.Size = New System.Drawing.Size(47, 19)
        Me.swfcbPropertyCheck001.TabIndex = 9
        Me.swfcbPropertyCheck001.Tag = "No translation"
        Me.swfcbPropertyCheck001.Text = "1"
        Me.swfcbPropertyCheck001.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(66, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 18)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Noms des variables"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(254, 71)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 26)
        Me.Label11.TabIndex = 14
        Me.Label11.Tag = "No translation"
        Me.Label11.Text = ""
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(254, -2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(33, 26)
        Me.Label12.TabIndex = 15
        Me.Label12.Tag = "No translation"
        Me.Label12.Text = ""
        '
        'UcConcatFileName001
        '
        Me.UcConcatFileName001.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName001.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.NothingByDefault
        Me.UcConcatFileName001.Location = New System.Drawing.Point(16, 35)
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
        Me.UcConcatFileName001.Size = New System.Drawing.Size(493, 28)
        Me.UcConcatFileName001.TabIndex = 15
        Me.UcConcatFileName001.TextValue = ""
        Me.UcConcatFileName001.TextValueWithIDCounter = ""
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Panel3.Location = New System.Drawing.Point(0, 23)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(527, 4)
        Me.Panel3.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(156, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(147, 18)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Valeurs des variables"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(-5, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 26)
        Me.Label1.TabIndex = 13
        Me.Label1.Tag = "No translation"
        Me.Label1.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(-5, -2)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 26)
        Me.Label13.TabIndex = 14
        Me.Label13.Tag = "No translation"
        Me.Label13.Text = ""
        '
        'swftsToolBar
        '
        Me.swftsToolBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftsToolBar.AutoSize = False
        Me.swftsToolBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swftsToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swfbSave, Me.swfbLoad, Me.ToolStripSeparator2, Me.swfbOpenWorkSheet, Me.swfbSaveWorkSheet, Me.ToolStripSeparator3, Me.swfbOpenDocument, Me.ToolStripSeparator5, Me.swfbOptions, Me.ToolStripSeparator4, Me.swfbCheckAll, Me.swfbUncheckAll, Me.ToolStripSeparator7, Me.swfbDynamicList, Me.ToolStripSeparator6, Me.swfbHelp})
        Me.swftsToolBar.Location = New System.Drawing.Point(3, 29)
        Me.swftsToolBar.Name = "swftsToolBar"
        Me.swftsToolBar.Size = New System.Drawing.Size(817, 25)
        Me.swftsToolBar.TabIndex = 1
        '
        'swfbSave
        '
        Me.swfbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbSave.Image = CType(resources.GetObject("swfbSave.Image"), System.Drawing.Image)
        Me.swfbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbSave.Name = "swfbSave"
        Me.swfbSave.Size = New System.Drawing.Size(23, 22)
        Me.swfbSave.Text = "-Enregistrer la liste dans un fichier"
        '
        'swfbLoad
        '
        Me.swfbLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbLoad.Image = CType(resources.GetObject("swfbLoad.Image"), System.Drawing.Image)
        Me.swfbLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbLoad.Name = "swfbLoad"
        Me.swfbLoad.Size = New System.Drawing.Size(23, 22)
        Me.swfbLoad.Text = "-Ouvrir une liste depuis un fichier"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'swfbOpenWorkSheet
        '
        Me.swfbOpenWorkSheet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbOpenWorkSheet.Image = CType(resources.GetObject("swfbOpenWorkSheet.Image"), System.Drawing.Image)
        Me.swfbOpenWorkSheet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbOpenWorkSheet.Name = "swfbOpenWorkSheet"
        Me.swfbOpenWorkSheet.Size = New System.Drawing.Size(23, 22)
        Me.swfbOpenWorkSheet.Text = "Ouvrir un depuis un tableau Excel"
        '
        'swfbSaveWorkSheet
        '
        Me.swfbSaveWorkSheet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbSaveWorkSheet.Image = CType(resources.GetObject("swfbSaveWorkSheet.Image"), System.Drawing.Image)
        Me.swfbSaveWorkSheet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbSaveWorkSheet.Name = "swfbSaveWorkSheet"
        Me.swfbSaveWorkSheet.Size = New System.Drawing.Size(23, 22)
        Me.swfbSaveWorkSheet.Text = "Sauver dans un tableau Excel"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'swfbOpenDocument
        '
        Me.swfbOpenDocument.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbOpenDocument.Image = CType(resources.GetObject("swfbOpenDocument.Image"), System.Drawing.Image)
        Me.swfbOpenDocument.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbOpenDocument.Name = "swfbOpenDocument"
        Me.swfbOpenDocument.Size = New System.Drawing.Size(23, 22)
        Me.swfbOpenDocument.Text = "Lire les variables d'un document SW"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'swfbOptions
        '
        Me.swfbOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbOptions.Image = CType(resources.GetObject("swfbOptions.Image"), System.Drawing.Image)
        Me.swfbOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbOptions.Name = "swfbOptions"
        Me.swfbOptions.Size = New System.Drawing.Size(23, 22)
        Me.swfbOptions.Text = "Options"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'swfbCheckAll
        '
        Me.swfbCheckAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbCheckAll.Image = CType(resources.GetObject("swfbCheckAll.Image"), System.Drawing.Image)
        Me.swfbCheckAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbCheckAll.Name = "swfbCheckAll"
        Me.swfbCheckAll.Size = New System.Drawing.Size(23, 22)
        Me.swfbCheckAll.Text = "Coche toutes les propri�t�s renseign�es"
        '
        'swfbUncheckAll
        '
        Me.swfbUncheckAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbUncheckAll.Image = CType(resources.GetObject("swfbUncheckAll.Image"), System.Drawing.Image)
        Me.swfbUncheckAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbUncheckAll.Name = "swfbUncheckAll"
        Me.swfbUncheckAll.Size = New System.Drawing.Size(23, 22)
        Me.swfbUncheckAll.Text = "D�coche toutes les propri�t�s renseign�es"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'swfbDynamicList
        '
        Me.swfbDynamicList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbDynamicList.Image = CType(resources.GetObject("swfbDynamicList.Image"), System.Drawing.Image)
        Me.swfbDynamicList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbDynamicList.Name = "swfbDynamicList"
        Me.swfbDynamicList.Size = New System.Drawing.Size(23, 22)
        Me.swfbDynamicList.Text = "DynamicList"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'swfbHelp
        '
        Me.swfbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbHelp.Image = CType(resources.GetObject("swfbHelp.Image"), System.Drawing.Image)
        Me.swfbHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbHelp.Name = "swfbHelp"
        Me.swfbHelp.Size = New System.Drawing.Size(23, 22)
        Me.swfbHelp.Text = "ToolStripButton1"
        Me.swfbHelp.Visible = False
        '
        'swfpbJauge
        '
        Me.swfpbJauge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbJauge.Location = New System.Drawing.Point(10, 570)
        Me.swfpbJauge.Name = "swfpbJauge"
        Me.swfpbJauge.Size = New System.Drawing.Size(589, 22)
        Me.swfpbJauge.TabIndex = 52
        Me.swfpbJauge.Visible = False
        '
        'swfcmsMenuList
        '
        Me.swfcmsMenuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmiSelectAll, Me.swftsmiDeselectAll, Me.ToolStripSeparator1, Me.swftsmiClearAll, Me.swftsmiClearSelection})
        Me.swfcmsMenuList.Name = "swfcmsMenuList"
        Me.swfcmsMenuList.Size = New System.Drawing.Size(211, 98)
        '
        'swftsmiSelectAll
        '
        Me.swftsmiSelectAll.Name = "swftsmiSelectAll"
        Me.swftsmiSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.swftsmiSelectAll.Size = New System.Drawing.Size(210, 22)
        Me.swftsmiSelectAll.Text = "Selectionner tous"
        '
        'swftsmiDeselectAll
        '
        Me.swftsmiDeselectAll.Name = "swftsmiDeselectAll"
        Me.swftsmiDeselectAll.Size = New System.Drawing.Size(210, 22)
        Me.swftsmiDeselectAll.Text = "Deselectionner tous"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(207, 6)
        '
        'swftsmiClearAll
        '
        Me.swftsmiClearAll.Name = "swftsmiClearAll"
        Me.swftsmiClearAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.swftsmiClearAll.Size = New System.Drawing.Size(210, 22)
        Me.swftsmiClearAll.Text = "Effacer tous"
        '
        'swftsmiClearSelection
        '
        Me.swftsmiClearSelection.Name = "swftsmiClearSelection"
        Me.swftsmiClearSelection.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.swftsmiClearSelection.Size = New System.Drawing.Size(210, 22)
        Me.swftsmiClearSelection.Text = "Effacer la selection"
        '
        'swfliIcons
        '
        Me.swfliIcons.ImageStream = CType(resources.GetObject("swfliIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfliIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.swfliIcons.Images.SetKeyName(0, "Folder.gif")
        Me.swfliIcons.Images.SetKeyName(1, "Icone Part.bmp")
        Me.swfliIcons.Images.SetKeyName(2, "Icone Assembly.bmp")
        Me.swfliIcons.Images.SetKeyName(3, "Icone Drawing.bmp")
        '
        'swflComments
        '
        Me.swflComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflComments.AutoSize = True
        Me.swflComments.BackColor = System.Drawing.Color.Transparent
        Me.swflComments.Location = New System.Drawing.Point(14, 596)
        Me.swflComments.Name = "swflComments"
        Me.swflComments.Size = New System.Drawing.Size(0, 13)
        Me.swflComments.TabIndex = 53
        Me.swflComments.Tag = "No translation"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.swfscPage)
        Me.Panel2.Location = New System.Drawing.Point(7, 49)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(834, 503)
        Me.Panel2.TabIndex = 59
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(845, 65)
        Me.ElementHost1.TabIndex = 60
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.swftTitle
        '
        'swffMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.swfbQuit
        Me.ClientSize = New System.Drawing.Size(845, 613)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.swflComments)
        Me.Controls.Add(Me.swfbQuit)
        Me.Controls.Add(Me.swfpbJauge)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(690, 360)
        Me.Name = "swffMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDMProperties"
        Me.swfscPage.Panel1.ResumeLayout(False)
        Me.swfscPage.Panel2.ResumeLayout(False)
        CType(Me.swfscPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swfscPage.ResumeLayout(False)
        Me.swfupTitle.ResumeLayout(False)
        Me.swfupTitle.PerformLayout()
        CType(Me.swfnudNumberProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swfpGroupe.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.swftsToolBar.ResumeLayout(False)
        Me.swftsToolBar.PerformLayout()
        Me.swfcmsMenuList.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents swftbPropertyName001 As System.Windows.Forms.ComboBox
    Friend WithEvents swfscPage As System.Windows.Forms.SplitContainer
    Friend WithEvents swfliIcons As System.Windows.Forms.ImageList
    Friend WithEvents swfcmsMenuList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents swftsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmiDeselectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsmiClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmiClearSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swfpbJauge As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents swfupTitle As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftsToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents swfbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfbOpenWorkSheet As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbSaveWorkSheet As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfbOpenDocument As System.Windows.Forms.ToolStripButton
    Friend WithEvents swflComments As System.Windows.Forms.Label
    Friend WithEvents swfcbPropertyCheck001 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfbCheckAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbUncheckAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfbOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfbHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelectFilesAndFolders As telnoLia.SelectFilesAndFolders
    Friend WithEvents swfcbFreeVar As System.Windows.Forms.CheckBox
    Friend WithEvents UcConcatFileName001 As myPDMStandard2013.ucConcatFileName
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend swftTitle As RD.Controls.RdWpfTitle.UserControlTitle
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swfbDynamicList As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents swfbQuit As System.Windows.Forms.Button
    Friend WithEvents swfnudNumberProperties As System.Windows.Forms.NumericUpDown
    Friend WithEvents swfpGroupe As System.Windows.Forms.Panel
    Friend WithEvents swfsfdSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents swfofdOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents swffbdRootFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
