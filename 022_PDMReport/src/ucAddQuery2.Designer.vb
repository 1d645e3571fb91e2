Partial Class ucAddQuery2
    Inherits System.Windows.Forms.UserControl

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucAddQuery2))
        Me.swfcmsListQueries = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swfcmsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfcmsDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList10 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PDMReport_UserPanel_UserList = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflvQuery = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swflInfoAddQuery = New System.Windows.Forms.Label()
        Me.PDMReport_UserPanel_ParamQuery = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.PDMReport_swfpWasInState = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMReport_swflBegin = New System.Windows.Forms.Label()
        Me.PDMReport_swflEnd = New System.Windows.Forms.Label()
        Me.swfdtpWasInStateBegin = New System.Windows.Forms.DateTimePicker()
        Me.swfdtpWasInStateEnd = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbOptionWasIn = New System.Windows.Forms.ComboBox()
        Me.swflFilterWasIn = New System.Windows.Forms.Label()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfrbAutoWasInState = New System.Windows.Forms.RadioButton()
        Me.swfrbManualWasInState = New System.Windows.Forms.RadioButton()
        Me.swflPeriodWasInState = New System.Windows.Forms.Label()
        Me.PDMReport_swflUserWasInState = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfbAddUsersAndGroupsWasIn = New System.Windows.Forms.Button()
        Me.swftbUsersAndGroupsWasIn = New System.Windows.Forms.TextBox()
        Me.PDMReport_swflPathWasInState = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PDMReport_Button3 = New System.Windows.Forms.Button()
        Me.swftbPathWasInState = New System.Windows.Forms.TextBox()
        Me.PDMReport_swflState = New System.Windows.Forms.Label()
        Me.swfcbStateWasInState = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swflStateSource = New System.Windows.Forms.Label()
        Me.swfcbStateWasInStateSource = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swflFlux = New System.Windows.Forms.Label()
        Me.swfcbFluxWasInState = New System.Windows.Forms.ComboBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbAutoWasInState = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swfpCustomQuery = New System.Windows.Forms.Panel()
        Me.swftbAddExemple = New System.Windows.Forms.Button()
        Me.swflCustomQueryName = New System.Windows.Forms.Label()
        Me.swftbCustomQueryName = New System.Windows.Forms.TextBox()
        Me.swftbCustomQuery = New System.Windows.Forms.TextBox()
        Me.swflCustomQuery = New System.Windows.Forms.Label()
        Me.PDMReport_swfpCheckOutFiles = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMReport_Label6 = New System.Windows.Forms.Label()
        Me.swftbMachineName = New System.Windows.Forms.TextBox()
        Me.PDMReport_LabelJoker = New System.Windows.Forms.Label()
        Me.PDMReport_swfpOutVault = New System.Windows.Forms.Panel()
        Me.swftbExtRefs_OutVault = New System.Windows.Forms.TextBox()
        Me.swfcbOnlyExtRefs_OutVault = New System.Windows.Forms.CheckBox()
        Me.swflInfoExt_OutVault = New System.Windows.Forms.Label()
        Me.swftbExt_OutVault = New System.Windows.Forms.TextBox()
        Me.swfcbOnlyExt_OutVault = New System.Windows.Forms.CheckBox()
        Me.PDMReport_swfpVariable = New System.Windows.Forms.Panel()
        Me.swflInfoExt_VarValue = New System.Windows.Forms.Label()
        Me.swftbExt_VarValue = New System.Windows.Forms.TextBox()
        Me.swfcbOnlyExt_VarValue = New System.Windows.Forms.CheckBox()
        Me.swflInfoVariableValue = New System.Windows.Forms.Label()
        Me.PDMReport_swfbPathFolderVariable = New System.Windows.Forms.Button()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflVaultName = New System.Windows.Forms.Label()
        Me.PictureBox_VaultLogo = New System.Windows.Forms.PictureBox()
        Me.swftbPathFolderVariable = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbVariableValue = New System.Windows.Forms.TextBox()
        Me.swfcbVariableValueConditions = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swflIfVariable = New System.Windows.Forms.Label()
        Me.swfcbOptionsVariable = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swfpDuplicate = New System.Windows.Forms.Panel()
        Me.swfcbIgnore = New System.Windows.Forms.CheckBox()
        Me.swflOnlyExtDuplicate = New System.Windows.Forms.Label()
        Me.swftbExt = New System.Windows.Forms.TextBox()
        Me.swfcbOnlyExt = New System.Windows.Forms.CheckBox()
        Me.swfcbVariableValueEmptyValue = New System.Windows.Forms.CheckBox()
        Me.swfcbVariableDuplicate = New System.Windows.Forms.ComboBox()
        Me.swfrbVariableDuplicate = New System.Windows.Forms.RadioButton()
        Me.swfrbFileNameDuplicate = New System.Windows.Forms.RadioButton()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.PDMReport_swfpGoToState = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMReport_swflFlux_GoToState = New System.Windows.Forms.Label()
        Me.swfcbFluxGoToState = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swflState_GoToState = New System.Windows.Forms.Label()
        Me.swfcbStateGoToState = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swflPath_GoToState = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.PDMReport_PathButton_GoToState = New System.Windows.Forms.Button()
        Me.swftbPathGoToState = New System.Windows.Forms.TextBox()
        Me.PDMReport_swfpTasks = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.swfbAddUsersAndGroupsTasks = New System.Windows.Forms.Button()
        Me.swftbUsersAndGroupsTasks = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfrbTaskDatesAuto = New System.Windows.Forms.RadioButton()
        Me.swfrbTaskDatesManual = New System.Windows.Forms.RadioButton()
        Me.swflPeriodTask = New System.Windows.Forms.Label()
        Me.PDMReport_swflUsersTasks = New System.Windows.Forms.Label()
        Me.PDMReport_swflTasks = New System.Windows.Forms.Label()
        Me.swfcbTaskNames = New System.Windows.Forms.ComboBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbAutoTasks = New System.Windows.Forms.ComboBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMReport_swflBegin_Task = New System.Windows.Forms.Label()
        Me.PDMReport_swflEnd_Task = New System.Windows.Forms.Label()
        Me.swfdtpTasksBegin = New System.Windows.Forms.DateTimePicker()
        Me.swfdtpTasksEnd = New System.Windows.Forms.DateTimePicker()
        Me.PDMReport_swfpAllOperationsUser = New System.Windows.Forms.Panel()
        Me.swflPeriod = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfdtpDate_End = New System.Windows.Forms.DateTimePicker()
        Me.PDMReport_Label4 = New System.Windows.Forms.Label()
        Me.PDMReport_Label2 = New System.Windows.Forms.Label()
        Me.swfdtpDate_Begin = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfrbAuto = New System.Windows.Forms.RadioButton()
        Me.swfrbManual = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.swfbAddUsersAndGroupsAllOp = New System.Windows.Forms.Button()
        Me.swftbUsersAndGroupsAllOp = New System.Windows.Forms.TextBox()
        Me.PDMReport_Label1 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbAuto = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swfpBomBadStatus = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftbExtensionsBomBadStatus = New System.Windows.Forms.TextBox()
        Me.PDMReport_lstExt_BomBadStatus = New System.Windows.Forms.Label()
        Me.PDMReport_swfcbFirstNiv_BomBadStatus = New System.Windows.Forms.CheckBox()
        Me.UcBadStatus1 = New myPDMStandard2013.ucBadStatus()
        Me.PDMReport_swfpVerifyName = New System.Windows.Forms.Panel()
        Me.UcVerifyName1 = New myPDMStandard2013.ucVerifyName()
        Me.PDMReport_swfp3Din3D = New System.Windows.Forms.Panel()
        Me.UcDrw3D2 = New myPDMStandard2013.ucDrw3D()
        Me.PDMReport_swfpDrw3D = New System.Windows.Forms.Panel()
        Me.UcDrw3D1 = New myPDMStandard2013.ucDrw3D()
        Me.PDMReport_swfpCharProhibited = New System.Windows.Forms.Panel()
        Me.swftbCharProhibited = New System.Windows.Forms.TextBox()
        Me.swflCharProhibited = New System.Windows.Forms.Label()
        Me.PDMReport_swfpBOMLatest = New System.Windows.Forms.Panel()
        Me.swftbExtBomLatest = New System.Windows.Forms.TextBox()
        Me.swflListExt = New System.Windows.Forms.Label()
        Me.swfcbFirstLevel = New System.Windows.Forms.CheckBox()
        Me.PDMReport_swfpSizeOfProject = New System.Windows.Forms.Panel()
        Me.swftsIcoProjects = New System.Windows.Forms.ToolStrip()
        Me.swftsAddProject = New System.Windows.Forms.ToolStripButton()
        Me.swftsDeleteProject = New System.Windows.Forms.ToolStripButton()
        Me.swflbProjects = New System.Windows.Forms.ListBox()
        Me.PDMReport_swftsDelete = New System.Windows.Forms.Button()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflQueries = New System.Windows.Forms.Label()
        Me.swfcbQueries = New System.Windows.Forms.ComboBox()
        Me.PDMReport_swfpNoSetting = New System.Windows.Forms.Panel()
        Me.PDMReport_Label7 = New System.Windows.Forms.Label()
        Me.PDMReport_swfpRevisions = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.PDMReport_Label11 = New System.Windows.Forms.Label()
        Me.PDMReport_Button2 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.PDMReport_Label10 = New System.Windows.Forms.Label()
        Me.PDMReport_Label12 = New System.Windows.Forms.Label()
        Me.PDMReport_swfpDeleteFiles = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDMReport_swftbFolder = New System.Windows.Forms.Label()
        Me.PDMReport_Button1 = New System.Windows.Forms.Button()
        Me.swftbFolder = New System.Windows.Forms.TextBox()
        Me.swfbAdd = New System.Windows.Forms.Button()
        Me.swfcmsListQueries.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PDMReport_UserPanel_UserList.SuspendLayout()
        Me.PDMReport_UserPanel_ParamQuery.SuspendLayout()
        Me.PDMReport_swfpWasInState.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.PDMReport_swfpCustomQuery.SuspendLayout()
        Me.PDMReport_swfpCheckOutFiles.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.PDMReport_swfpOutVault.SuspendLayout()
        Me.PDMReport_swfpVariable.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        CType(Me.PictureBox_VaultLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.PDMReport_swfpDuplicate.SuspendLayout()
        Me.PDMReport_swfpGoToState.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.PDMReport_swfpTasks.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.PDMReport_swfpAllOperationsUser.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.PDMReport_swfpBomBadStatus.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PDMReport_swfpVerifyName.SuspendLayout()
        Me.PDMReport_swfp3Din3D.SuspendLayout()
        Me.PDMReport_swfpDrw3D.SuspendLayout()
        Me.PDMReport_swfpCharProhibited.SuspendLayout()
        Me.PDMReport_swfpBOMLatest.SuspendLayout()
        Me.PDMReport_swfpSizeOfProject.SuspendLayout()
        Me.swftsIcoProjects.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.PDMReport_swfpNoSetting.SuspendLayout()
        Me.PDMReport_swfpRevisions.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PDMReport_swfpDeleteFiles.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfcmsListQueries
        '
        Me.swfcmsListQueries.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swfcmsDelete, Me.swfcmsDuplicate})
        Me.swfcmsListQueries.Name = "swfcmsListQueries"
        Me.swfcmsListQueries.Size = New System.Drawing.Size(130, 48)
        '
        'swfcmsDelete
        '
        Me.swfcmsDelete.Image = My.Resources.Resources.delete
        Me.swfcmsDelete.Name = "swfcmsDelete"
        Me.swfcmsDelete.Size = New System.Drawing.Size(129, 22)
        Me.swfcmsDelete.Text = "Supprimer"
        '
        'swfcmsDuplicate
        '
        Me.swfcmsDuplicate.Image = My.Resources.Resources.Icons_Icons_tools_16x16_Copy1
        Me.swfcmsDuplicate.Name = "swfcmsDuplicate"
        Me.swfcmsDuplicate.Size = New System.Drawing.Size(129, 22)
        Me.swfcmsDuplicate.Text = "Dupliquer"
        '
        'ImageList10
        '
        Me.ImageList10.ImageStream = CType(resources.GetObject("ImageList10.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList10.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList10.Images.SetKeyName(0, "Process.png")
        Me.ImageList10.Images.SetKeyName(1, "report.png")
        Me.ImageList10.Images.SetKeyName(2, "Group.png")
        Me.ImageList10.Images.SetKeyName(3, "User.png")
        Me.ImageList10.Images.SetKeyName(4, "Combo.png")
        Me.ImageList10.Images.SetKeyName(5, "PDM.png")
        Me.ImageList10.Images.SetKeyName(6, "Schedule.png")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PDMReport_UserPanel_UserList)
        Me.SplitContainer1.Panel1MinSize = 150
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PDMReport_UserPanel_ParamQuery)
        Me.SplitContainer1.Panel2MinSize = 160
        Me.SplitContainer1.Size = New System.Drawing.Size(504, 518)
        Me.SplitContainer1.SplitterDistance = 170
        Me.SplitContainer1.TabIndex = 10
        '
        'PDMReport_UserPanel_UserList
        '
        Me.PDMReport_UserPanel_UserList.AlwaysRefresh = True
        Me.PDMReport_UserPanel_UserList.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMReport_UserPanel_UserList.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMReport_UserPanel_UserList.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.PDMReport_UserPanel_UserList.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.PDMReport_UserPanel_UserList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.PDMReport_UserPanel_UserList.BorderWidht = 1
        Me.PDMReport_UserPanel_UserList.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.GradientColor
        Me.PDMReport_UserPanel_UserList.Controls.Add(Me.swflvQuery)
        Me.PDMReport_UserPanel_UserList.Controls.Add(Me.swflInfoAddQuery)
        Me.PDMReport_UserPanel_UserList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PDMReport_UserPanel_UserList.Expand = True
        Me.PDMReport_UserPanel_UserList.ExpandHight = 200
        Me.PDMReport_UserPanel_UserList.ForeColor = System.Drawing.Color.Black
        Me.PDMReport_UserPanel_UserList.Location = New System.Drawing.Point(0, 0)
        Me.PDMReport_UserPanel_UserList.MinimumSize = New System.Drawing.Size(299, 100)
        Me.PDMReport_UserPanel_UserList.Name = "PDMReport_UserPanel_UserList"
        Me.PDMReport_UserPanel_UserList.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.rectangle
        Me.PDMReport_UserPanel_UserList.ShowHighlight = False
        Me.PDMReport_UserPanel_UserList.Size = New System.Drawing.Size(504, 170)
        Me.PDMReport_UserPanel_UserList.StepLine = 15
        Me.PDMReport_UserPanel_UserList.TabIndex = 8
        Me.PDMReport_UserPanel_UserList.Text = "Liste des requêtes"
        Me.PDMReport_UserPanel_UserList.Title = "Liste des requêtes"
        Me.PDMReport_UserPanel_UserList.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PDMReport_UserPanel_UserList.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swflvQuery
        '
        Me.swflvQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvQuery.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.swflvQuery.ContextMenuStrip = Me.swfcmsListQueries
        Me.swflvQuery.FullRowSelect = True
        Me.swflvQuery.HideSelection = False
        Me.swflvQuery.Location = New System.Drawing.Point(26, 27)
        Me.swflvQuery.MultiSelect = False
        Me.swflvQuery.Name = "swflvQuery"
        Me.swflvQuery.ShowItemToolTips = True
        Me.swflvQuery.Size = New System.Drawing.Size(465, 122)
        Me.swflvQuery.SmallImageList = Me.ImageList10
        Me.swflvQuery.TabIndex = 0
        Me.swflvQuery.UseCompatibleStateImageBehavior = False
        Me.swflvQuery.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Noms"
        Me.ColumnHeader1.Width = 400
        '
        'swflInfoAddQuery
        '
        Me.swflInfoAddQuery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflInfoAddQuery.Location = New System.Drawing.Point(27, 152)
        Me.swflInfoAddQuery.Name = "swflInfoAddQuery"
        Me.swflInfoAddQuery.Size = New System.Drawing.Size(445, 16)
        Me.swflInfoAddQuery.TabIndex = 7
        Me.swflInfoAddQuery.Text = "Cliquer sur 'Ajouter' pour ajouter une requête"
        Me.swflInfoAddQuery.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PDMReport_UserPanel_ParamQuery
        '
        Me.PDMReport_UserPanel_ParamQuery.AlwaysRefresh = True
        Me.PDMReport_UserPanel_ParamQuery.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PDMReport_UserPanel_ParamQuery.BackColorTitle = System.Drawing.Color.Empty
        Me.PDMReport_UserPanel_ParamQuery.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PDMReport_UserPanel_ParamQuery.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PDMReport_UserPanel_ParamQuery.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.PDMReport_UserPanel_ParamQuery.BorderWidht = 1
        Me.PDMReport_UserPanel_ParamQuery.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.GradientColor
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpWasInState)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpCustomQuery)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpCheckOutFiles)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpOutVault)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpVariable)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpDuplicate)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpGoToState)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpTasks)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpAllOperationsUser)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpBomBadStatus)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpVerifyName)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfp3Din3D)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpDrw3D)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpCharProhibited)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpBOMLatest)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpSizeOfProject)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swftsDelete)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.TableLayoutPanel8)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpNoSetting)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpRevisions)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.PDMReport_swfpDeleteFiles)
        Me.PDMReport_UserPanel_ParamQuery.Controls.Add(Me.swfbAdd)
        Me.PDMReport_UserPanel_ParamQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PDMReport_UserPanel_ParamQuery.Expand = True
        Me.PDMReport_UserPanel_ParamQuery.ExpandHight = 200
        Me.PDMReport_UserPanel_ParamQuery.ForeColor = System.Drawing.Color.Black
        Me.PDMReport_UserPanel_ParamQuery.Location = New System.Drawing.Point(0, 0)
        Me.PDMReport_UserPanel_ParamQuery.MinimumSize = New System.Drawing.Size(464, 160)
        Me.PDMReport_UserPanel_ParamQuery.Name = "PDMReport_UserPanel_ParamQuery"
        Me.PDMReport_UserPanel_ParamQuery.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.rectangle
        Me.PDMReport_UserPanel_ParamQuery.ShowHighlight = False
        Me.PDMReport_UserPanel_ParamQuery.Size = New System.Drawing.Size(504, 344)
        Me.PDMReport_UserPanel_ParamQuery.StepLine = 15
        Me.PDMReport_UserPanel_ParamQuery.TabIndex = 9
        Me.PDMReport_UserPanel_ParamQuery.Text = "Paramètres de la selection"
        Me.PDMReport_UserPanel_ParamQuery.Title = "Paramètres de la selection"
        Me.PDMReport_UserPanel_ParamQuery.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.PDMReport_UserPanel_ParamQuery.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'PDMReport_swfpWasInState
        '
        Me.PDMReport_swfpWasInState.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpWasInState.AutoScroll = True
        Me.PDMReport_swfpWasInState.Controls.Add(Me.TableLayoutPanel14)
        Me.PDMReport_swfpWasInState.Controls.Add(Me.TableLayoutPanel6)
        Me.PDMReport_swfpWasInState.Controls.Add(Me.Panel7)
        Me.PDMReport_swfpWasInState.Location = New System.Drawing.Point(23, 60)
        Me.PDMReport_swfpWasInState.Name = "PDMReport_swfpWasInState"
        Me.PDMReport_swfpWasInState.Size = New System.Drawing.Size(474, 284)
        Me.PDMReport_swfpWasInState.TabIndex = 11
        Me.PDMReport_swfpWasInState.Visible = False
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.PDMReport_swflBegin, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.PDMReport_swflEnd, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.swfdtpWasInStateBegin, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.swfdtpWasInStateEnd, 1, 1)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(60, 215)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 2
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(414, 61)
        Me.TableLayoutPanel14.TabIndex = 36
        '
        'PDMReport_swflBegin
        '
        Me.PDMReport_swflBegin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflBegin.AutoSize = True
        Me.PDMReport_swflBegin.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_swflBegin.Name = "PDMReport_swflBegin"
        Me.PDMReport_swflBegin.Size = New System.Drawing.Size(27, 13)
        Me.PDMReport_swflBegin.TabIndex = 3
        Me.PDMReport_swflBegin.Text = "Du :"
        '
        'PDMReport_swflEnd
        '
        Me.PDMReport_swflEnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflEnd.AutoSize = True
        Me.PDMReport_swflEnd.Location = New System.Drawing.Point(3, 38)
        Me.PDMReport_swflEnd.Name = "PDMReport_swflEnd"
        Me.PDMReport_swflEnd.Size = New System.Drawing.Size(26, 13)
        Me.PDMReport_swflEnd.TabIndex = 6
        Me.PDMReport_swflEnd.Text = "Au :"
        '
        'swfdtpWasInStateBegin
        '
        Me.swfdtpWasInStateBegin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdtpWasInStateBegin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.swfdtpWasInStateBegin.Location = New System.Drawing.Point(36, 4)
        Me.swfdtpWasInStateBegin.Name = "swfdtpWasInStateBegin"
        Me.swfdtpWasInStateBegin.Size = New System.Drawing.Size(375, 20)
        Me.swfdtpWasInStateBegin.TabIndex = 4
        '
        'swfdtpWasInStateEnd
        '
        Me.swfdtpWasInStateEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdtpWasInStateEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.swfdtpWasInStateEnd.Location = New System.Drawing.Point(36, 35)
        Me.swfdtpWasInStateEnd.Name = "swfdtpWasInStateEnd"
        Me.swfdtpWasInStateEnd.Size = New System.Drawing.Size(375, 20)
        Me.swfdtpWasInStateEnd.TabIndex = 7
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbOptionWasIn, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.swflFilterWasIn, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel11, 1, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.swflPeriodWasInState, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.PDMReport_swflUserWasInState, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel1, 1, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.PDMReport_swflPathWasInState, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel2, 1, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.PDMReport_swflState, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbStateWasInState, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.PDMReport_swflStateSource, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbStateWasInStateSource, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.PDMReport_swflFlux, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbFluxWasInState, 1, 1)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(1, 2)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 7
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(474, 211)
        Me.TableLayoutPanel6.TabIndex = 13
        '
        'swfcbOptionWasIn
        '
        Me.swfcbOptionWasIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbOptionWasIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbOptionWasIn.FormattingEnabled = True
        Me.swfcbOptionWasIn.Location = New System.Drawing.Point(92, 3)
        Me.swfcbOptionWasIn.Name = "swfcbOptionWasIn"
        Me.swfcbOptionWasIn.Size = New System.Drawing.Size(379, 21)
        Me.swfcbOptionWasIn.TabIndex = 40
        '
        'swflFilterWasIn
        '
        Me.swflFilterWasIn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflFilterWasIn.AutoSize = True
        Me.swflFilterWasIn.Location = New System.Drawing.Point(3, 8)
        Me.swflFilterWasIn.Name = "swflFilterWasIn"
        Me.swflFilterWasIn.Size = New System.Drawing.Size(44, 13)
        Me.swflFilterWasIn.TabIndex = 1
        Me.swflFilterWasIn.Text = "Option :"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.swfrbAutoWasInState, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.swfrbManualWasInState, 0, 0)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(89, 183)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(385, 23)
        Me.TableLayoutPanel11.TabIndex = 14
        '
        'swfrbAutoWasInState
        '
        Me.swfrbAutoWasInState.AutoSize = True
        Me.swfrbAutoWasInState.Location = New System.Drawing.Point(62, 3)
        Me.swfrbAutoWasInState.Name = "swfrbAutoWasInState"
        Me.swfrbAutoWasInState.Size = New System.Drawing.Size(84, 17)
        Me.swfrbAutoWasInState.TabIndex = 0
        Me.swfrbAutoWasInState.Text = "Automatique"
        Me.swfrbAutoWasInState.UseVisualStyleBackColor = True
        '
        'swfrbManualWasInState
        '
        Me.swfrbManualWasInState.AutoSize = True
        Me.swfrbManualWasInState.Checked = True
        Me.swfrbManualWasInState.Location = New System.Drawing.Point(3, 3)
        Me.swfrbManualWasInState.Name = "swfrbManualWasInState"
        Me.swfrbManualWasInState.Size = New System.Drawing.Size(53, 17)
        Me.swfrbManualWasInState.TabIndex = 0
        Me.swfrbManualWasInState.TabStop = True
        Me.swfrbManualWasInState.Text = "Dates"
        Me.swfrbManualWasInState.UseVisualStyleBackColor = True
        '
        'swflPeriodWasInState
        '
        Me.swflPeriodWasInState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflPeriodWasInState.AutoSize = True
        Me.swflPeriodWasInState.Location = New System.Drawing.Point(3, 188)
        Me.swflPeriodWasInState.Name = "swflPeriodWasInState"
        Me.swflPeriodWasInState.Size = New System.Drawing.Size(46, 13)
        Me.swflPeriodWasInState.TabIndex = 16
        Me.swflPeriodWasInState.Text = "Periode:"
        '
        'PDMReport_swflUserWasInState
        '
        Me.PDMReport_swflUserWasInState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflUserWasInState.AutoSize = True
        Me.PDMReport_swflUserWasInState.Location = New System.Drawing.Point(3, 157)
        Me.PDMReport_swflUserWasInState.Name = "PDMReport_swflUserWasInState"
        Me.PDMReport_swflUserWasInState.Size = New System.Drawing.Size(56, 13)
        Me.PDMReport_swflUserWasInState.TabIndex = 1
        Me.PDMReport_swflUserWasInState.Text = "Utilisateur:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.swfbAddUsersAndGroupsWasIn)
        Me.Panel1.Controls.Add(Me.swftbUsersAndGroupsWasIn)
        Me.Panel1.Location = New System.Drawing.Point(89, 148)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(385, 30)
        Me.Panel1.TabIndex = 38
        '
        'swfbAddUsersAndGroupsWasIn
        '
        Me.swfbAddUsersAndGroupsWasIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddUsersAndGroupsWasIn.Image = My.Resources.Resources._2021_02_22_102203
        Me.swfbAddUsersAndGroupsWasIn.Location = New System.Drawing.Point(353, 3)
        Me.swfbAddUsersAndGroupsWasIn.Name = "swfbAddUsersAndGroupsWasIn"
        Me.swfbAddUsersAndGroupsWasIn.Size = New System.Drawing.Size(29, 23)
        Me.swfbAddUsersAndGroupsWasIn.TabIndex = 36
        Me.swfbAddUsersAndGroupsWasIn.UseVisualStyleBackColor = True
        '
        'swftbUsersAndGroupsWasIn
        '
        Me.swftbUsersAndGroupsWasIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbUsersAndGroupsWasIn.Enabled = False
        Me.swftbUsersAndGroupsWasIn.Location = New System.Drawing.Point(2, 5)
        Me.swftbUsersAndGroupsWasIn.Name = "swftbUsersAndGroupsWasIn"
        Me.swftbUsersAndGroupsWasIn.Size = New System.Drawing.Size(345, 20)
        Me.swftbUsersAndGroupsWasIn.TabIndex = 37
        '
        'PDMReport_swflPathWasInState
        '
        Me.PDMReport_swflPathWasInState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflPathWasInState.AutoSize = True
        Me.PDMReport_swflPathWasInState.Location = New System.Drawing.Point(3, 126)
        Me.PDMReport_swflPathWasInState.Name = "PDMReport_swflPathWasInState"
        Me.PDMReport_swflPathWasInState.Size = New System.Drawing.Size(48, 13)
        Me.PDMReport_swflPathWasInState.TabIndex = 10
        Me.PDMReport_swflPathWasInState.Text = "Dossier :"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.PDMReport_Button3)
        Me.Panel2.Controls.Add(Me.swftbPathWasInState)
        Me.Panel2.Location = New System.Drawing.Point(89, 118)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(385, 30)
        Me.Panel2.TabIndex = 11
        '
        'PDMReport_Button3
        '
        Me.PDMReport_Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_Button3.Location = New System.Drawing.Point(353, 4)
        Me.PDMReport_Button3.Name = "PDMReport_Button3"
        Me.PDMReport_Button3.Size = New System.Drawing.Size(29, 23)
        Me.PDMReport_Button3.TabIndex = 12
        Me.PDMReport_Button3.Text = "..."
        Me.PDMReport_Button3.UseVisualStyleBackColor = True
        '
        'swftbPathWasInState
        '
        Me.swftbPathWasInState.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPathWasInState.Location = New System.Drawing.Point(2, 6)
        Me.swftbPathWasInState.Name = "swftbPathWasInState"
        Me.swftbPathWasInState.Size = New System.Drawing.Size(345, 20)
        Me.swftbPathWasInState.TabIndex = 11
        '
        'PDMReport_swflState
        '
        Me.PDMReport_swflState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflState.AutoSize = True
        Me.PDMReport_swflState.Location = New System.Drawing.Point(3, 97)
        Me.PDMReport_swflState.Name = "PDMReport_swflState"
        Me.PDMReport_swflState.Size = New System.Drawing.Size(83, 13)
        Me.PDMReport_swflState.TabIndex = 9
        Me.PDMReport_swflState.Text = "Etat destination:"
        '
        'swfcbStateWasInState
        '
        Me.swfcbStateWasInState.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbStateWasInState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbStateWasInState.FormattingEnabled = True
        Me.swfcbStateWasInState.Location = New System.Drawing.Point(92, 93)
        Me.swfcbStateWasInState.Name = "swfcbStateWasInState"
        Me.swfcbStateWasInState.Size = New System.Drawing.Size(379, 21)
        Me.swfcbStateWasInState.TabIndex = 8
        '
        'PDMReport_swflStateSource
        '
        Me.PDMReport_swflStateSource.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflStateSource.AutoSize = True
        Me.PDMReport_swflStateSource.Location = New System.Drawing.Point(3, 68)
        Me.PDMReport_swflStateSource.Name = "PDMReport_swflStateSource"
        Me.PDMReport_swflStateSource.Size = New System.Drawing.Size(64, 13)
        Me.PDMReport_swflStateSource.TabIndex = 42
        Me.PDMReport_swflStateSource.Text = "Etat source:"
        '
        'swfcbStateWasInStateSource
        '
        Me.swfcbStateWasInStateSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbStateWasInStateSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbStateWasInStateSource.FormattingEnabled = True
        Me.swfcbStateWasInStateSource.Location = New System.Drawing.Point(92, 64)
        Me.swfcbStateWasInStateSource.Name = "swfcbStateWasInStateSource"
        Me.swfcbStateWasInStateSource.Size = New System.Drawing.Size(379, 21)
        Me.swfcbStateWasInStateSource.TabIndex = 42
        '
        'PDMReport_swflFlux
        '
        Me.PDMReport_swflFlux.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflFlux.AutoSize = True
        Me.PDMReport_swflFlux.Location = New System.Drawing.Point(3, 38)
        Me.PDMReport_swflFlux.Name = "PDMReport_swflFlux"
        Me.PDMReport_swflFlux.Size = New System.Drawing.Size(29, 13)
        Me.PDMReport_swflFlux.TabIndex = 1
        Me.PDMReport_swflFlux.Text = "Flux:"
        '
        'swfcbFluxWasInState
        '
        Me.swfcbFluxWasInState.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbFluxWasInState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFluxWasInState.FormattingEnabled = True
        Me.swfcbFluxWasInState.Location = New System.Drawing.Point(92, 34)
        Me.swfcbFluxWasInState.Name = "swfcbFluxWasInState"
        Me.swfcbFluxWasInState.Size = New System.Drawing.Size(379, 21)
        Me.swfcbFluxWasInState.TabIndex = 5
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.NumericUpDown1)
        Me.Panel7.Controls.Add(Me.TableLayoutPanel15)
        Me.Panel7.Location = New System.Drawing.Point(60, 215)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(412, 65)
        Me.Panel7.TabIndex = 37
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "N:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(30, 31)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(101, 20)
        Me.NumericUpDown1.TabIndex = 38
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Visible = False
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.swfcbAutoWasInState, 0, 0)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(6, 3)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(406, 26)
        Me.TableLayoutPanel15.TabIndex = 12
        '
        'swfcbAutoWasInState
        '
        Me.swfcbAutoWasInState.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbAutoWasInState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbAutoWasInState.FormattingEnabled = True
        Me.swfcbAutoWasInState.Location = New System.Drawing.Point(3, 3)
        Me.swfcbAutoWasInState.Name = "swfcbAutoWasInState"
        Me.swfcbAutoWasInState.Size = New System.Drawing.Size(400, 21)
        Me.swfcbAutoWasInState.TabIndex = 0
        '
        'PDMReport_swfpCustomQuery
        '
        Me.PDMReport_swfpCustomQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpCustomQuery.Controls.Add(Me.swftbAddExemple)
        Me.PDMReport_swfpCustomQuery.Controls.Add(Me.swflCustomQueryName)
        Me.PDMReport_swfpCustomQuery.Controls.Add(Me.swftbCustomQueryName)
        Me.PDMReport_swfpCustomQuery.Controls.Add(Me.swftbCustomQuery)
        Me.PDMReport_swfpCustomQuery.Controls.Add(Me.swflCustomQuery)
        Me.PDMReport_swfpCustomQuery.Location = New System.Drawing.Point(21, 61)
        Me.PDMReport_swfpCustomQuery.Name = "PDMReport_swfpCustomQuery"
        Me.PDMReport_swfpCustomQuery.Size = New System.Drawing.Size(476, 267)
        Me.PDMReport_swfpCustomQuery.TabIndex = 49
        Me.PDMReport_swfpCustomQuery.Visible = False
        '
        'swftbAddExemple
        '
        Me.swftbAddExemple.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbAddExemple.Location = New System.Drawing.Point(380, 34)
        Me.swftbAddExemple.Name = "swftbAddExemple"
        Me.swftbAddExemple.Size = New System.Drawing.Size(88, 26)
        Me.swftbAddExemple.TabIndex = 4
        Me.swftbAddExemple.Text = "Exemple"
        Me.swftbAddExemple.UseVisualStyleBackColor = True
        '
        'swflCustomQueryName
        '
        Me.swflCustomQueryName.AutoSize = True
        Me.swflCustomQueryName.Location = New System.Drawing.Point(12, 12)
        Me.swflCustomQueryName.Name = "swflCustomQueryName"
        Me.swflCustomQueryName.Size = New System.Drawing.Size(32, 13)
        Me.swflCustomQueryName.TabIndex = 3
        Me.swflCustomQueryName.Text = "Nom:"
        '
        'swftbCustomQueryName
        '
        Me.swftbCustomQueryName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbCustomQueryName.Location = New System.Drawing.Point(49, 9)
        Me.swftbCustomQueryName.Name = "swftbCustomQueryName"
        Me.swftbCustomQueryName.Size = New System.Drawing.Size(418, 20)
        Me.swftbCustomQueryName.TabIndex = 2
        '
        'swftbCustomQuery
        '
        Me.swftbCustomQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbCustomQuery.Location = New System.Drawing.Point(10, 62)
        Me.swftbCustomQuery.Multiline = True
        Me.swftbCustomQuery.Name = "swftbCustomQuery"
        Me.swftbCustomQuery.Size = New System.Drawing.Size(457, 181)
        Me.swftbCustomQuery.TabIndex = 1
        '
        'swflCustomQuery
        '
        Me.swflCustomQuery.AutoSize = True
        Me.swflCustomQuery.Location = New System.Drawing.Point(10, 44)
        Me.swflCustomQuery.Name = "swflCustomQuery"
        Me.swflCustomQuery.Size = New System.Drawing.Size(196, 13)
        Me.swflCustomQuery.TabIndex = 0
        Me.swflCustomQuery.Text = "Définition de la requête SQL à executer:"
        '
        'PDMReport_swfpCheckOutFiles
        '
        Me.PDMReport_swfpCheckOutFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpCheckOutFiles.Controls.Add(Me.TableLayoutPanel5)
        Me.PDMReport_swfpCheckOutFiles.Controls.Add(Me.PDMReport_LabelJoker)
        Me.PDMReport_swfpCheckOutFiles.Location = New System.Drawing.Point(23, 60)
        Me.PDMReport_swfpCheckOutFiles.Name = "PDMReport_swfpCheckOutFiles"
        Me.PDMReport_swfpCheckOutFiles.Size = New System.Drawing.Size(474, 150)
        Me.PDMReport_swfpCheckOutFiles.TabIndex = 7
        Me.PDMReport_swfpCheckOutFiles.Visible = False
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.PDMReport_Label6, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.swftbMachineName, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(1, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(471, 30)
        Me.TableLayoutPanel5.TabIndex = 3
        '
        'PDMReport_Label6
        '
        Me.PDMReport_Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label6.AutoSize = True
        Me.PDMReport_Label6.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_Label6.Name = "PDMReport_Label6"
        Me.PDMReport_Label6.Size = New System.Drawing.Size(104, 13)
        Me.PDMReport_Label6.TabIndex = 0
        Me.PDMReport_Label6.Text = "Nom de la machine :"
        '
        'swftbMachineName
        '
        Me.swftbMachineName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbMachineName.Location = New System.Drawing.Point(113, 5)
        Me.swftbMachineName.Name = "swftbMachineName"
        Me.swftbMachineName.Size = New System.Drawing.Size(355, 20)
        Me.swftbMachineName.TabIndex = 1
        '
        'PDMReport_LabelJoker
        '
        Me.PDMReport_LabelJoker.AutoSize = True
        Me.PDMReport_LabelJoker.Location = New System.Drawing.Point(44, 45)
        Me.PDMReport_LabelJoker.Name = "PDMReport_LabelJoker"
        Me.PDMReport_LabelJoker.Size = New System.Drawing.Size(219, 13)
        Me.PDMReport_LabelJoker.TabIndex = 2
        Me.PDMReport_LabelJoker.Text = "(le caractère * peut être utilisé, exemple: AX*)"
        '
        'PDMReport_swfpOutVault
        '
        Me.PDMReport_swfpOutVault.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpOutVault.AutoScroll = True
        Me.PDMReport_swfpOutVault.Controls.Add(Me.swftbExtRefs_OutVault)
        Me.PDMReport_swfpOutVault.Controls.Add(Me.swfcbOnlyExtRefs_OutVault)
        Me.PDMReport_swfpOutVault.Controls.Add(Me.swflInfoExt_OutVault)
        Me.PDMReport_swfpOutVault.Controls.Add(Me.swftbExt_OutVault)
        Me.PDMReport_swfpOutVault.Controls.Add(Me.swfcbOnlyExt_OutVault)
        Me.PDMReport_swfpOutVault.Location = New System.Drawing.Point(21, 63)
        Me.PDMReport_swfpOutVault.Name = "PDMReport_swfpOutVault"
        Me.PDMReport_swfpOutVault.Size = New System.Drawing.Size(476, 118)
        Me.PDMReport_swfpOutVault.TabIndex = 48
        Me.PDMReport_swfpOutVault.Visible = False
        '
        'swftbExtRefs_OutVault
        '
        Me.swftbExtRefs_OutVault.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbExtRefs_OutVault.Enabled = False
        Me.swftbExtRefs_OutVault.Location = New System.Drawing.Point(230, 41)
        Me.swftbExtRefs_OutVault.Name = "swftbExtRefs_OutVault"
        Me.swftbExtRefs_OutVault.Size = New System.Drawing.Size(231, 20)
        Me.swftbExtRefs_OutVault.TabIndex = 47
        '
        'swfcbOnlyExtRefs_OutVault
        '
        Me.swfcbOnlyExtRefs_OutVault.AutoSize = True
        Me.swfcbOnlyExtRefs_OutVault.Location = New System.Drawing.Point(10, 43)
        Me.swfcbOnlyExtRefs_OutVault.Name = "swfcbOnlyExtRefs_OutVault"
        Me.swfcbOnlyExtRefs_OutVault.Size = New System.Drawing.Size(214, 17)
        Me.swfcbOnlyExtRefs_OutVault.TabIndex = 46
        Me.swfcbOnlyExtRefs_OutVault.Text = "Réferences: uniquement les extensions:"
        Me.swfcbOnlyExtRefs_OutVault.UseVisualStyleBackColor = True
        '
        'swflInfoExt_OutVault
        '
        Me.swflInfoExt_OutVault.AutoSize = True
        Me.swflInfoExt_OutVault.Location = New System.Drawing.Point(76, 80)
        Me.swflInfoExt_OutVault.Name = "swflInfoExt_OutVault"
        Me.swflInfoExt_OutVault.Size = New System.Drawing.Size(303, 13)
        Me.swflInfoExt_OutVault.TabIndex = 45
        Me.swflInfoExt_OutVault.Text = "(Extensions sans le point. Séparateur point virgule. Caractère *)"
        '
        'swftbExt_OutVault
        '
        Me.swftbExt_OutVault.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbExt_OutVault.Enabled = False
        Me.swftbExt_OutVault.Location = New System.Drawing.Point(171, 9)
        Me.swftbExt_OutVault.Name = "swftbExt_OutVault"
        Me.swftbExt_OutVault.Size = New System.Drawing.Size(290, 20)
        Me.swftbExt_OutVault.TabIndex = 44
        '
        'swfcbOnlyExt_OutVault
        '
        Me.swfcbOnlyExt_OutVault.AutoSize = True
        Me.swfcbOnlyExt_OutVault.Location = New System.Drawing.Point(10, 11)
        Me.swfcbOnlyExt_OutVault.Name = "swfcbOnlyExt_OutVault"
        Me.swfcbOnlyExt_OutVault.Size = New System.Drawing.Size(155, 17)
        Me.swfcbOnlyExt_OutVault.TabIndex = 43
        Me.swfcbOnlyExt_OutVault.Text = "Uniquement les extensions:"
        Me.swfcbOnlyExt_OutVault.UseVisualStyleBackColor = True
        '
        'PDMReport_swfpVariable
        '
        Me.PDMReport_swfpVariable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpVariable.AutoScroll = True
        Me.PDMReport_swfpVariable.Controls.Add(Me.swflInfoExt_VarValue)
        Me.PDMReport_swfpVariable.Controls.Add(Me.swftbExt_VarValue)
        Me.PDMReport_swfpVariable.Controls.Add(Me.swfcbOnlyExt_VarValue)
        Me.PDMReport_swfpVariable.Controls.Add(Me.swflInfoVariableValue)
        Me.PDMReport_swfpVariable.Controls.Add(Me.PDMReport_swfbPathFolderVariable)
        Me.PDMReport_swfpVariable.Controls.Add(Me.TableLayoutPanel13)
        Me.PDMReport_swfpVariable.Controls.Add(Me.TableLayoutPanel7)
        Me.PDMReport_swfpVariable.Location = New System.Drawing.Point(21, 58)
        Me.PDMReport_swfpVariable.Name = "PDMReport_swfpVariable"
        Me.PDMReport_swfpVariable.Size = New System.Drawing.Size(476, 229)
        Me.PDMReport_swfpVariable.TabIndex = 47
        Me.PDMReport_swfpVariable.Visible = False
        '
        'swflInfoExt_VarValue
        '
        Me.swflInfoExt_VarValue.AutoSize = True
        Me.swflInfoExt_VarValue.Location = New System.Drawing.Point(5, 151)
        Me.swflInfoExt_VarValue.Name = "swflInfoExt_VarValue"
        Me.swflInfoExt_VarValue.Size = New System.Drawing.Size(303, 13)
        Me.swflInfoExt_VarValue.TabIndex = 45
        Me.swflInfoExt_VarValue.Text = "(Extensions sans le point. Séparateur point virgule. Caractère *)"
        '
        'swftbExt_VarValue
        '
        Me.swftbExt_VarValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbExt_VarValue.Enabled = False
        Me.swftbExt_VarValue.Location = New System.Drawing.Point(170, 127)
        Me.swftbExt_VarValue.Name = "swftbExt_VarValue"
        Me.swftbExt_VarValue.Size = New System.Drawing.Size(258, 20)
        Me.swftbExt_VarValue.TabIndex = 44
        '
        'swfcbOnlyExt_VarValue
        '
        Me.swfcbOnlyExt_VarValue.AutoSize = True
        Me.swfcbOnlyExt_VarValue.Location = New System.Drawing.Point(7, 129)
        Me.swfcbOnlyExt_VarValue.Name = "swfcbOnlyExt_VarValue"
        Me.swfcbOnlyExt_VarValue.Size = New System.Drawing.Size(155, 17)
        Me.swfcbOnlyExt_VarValue.TabIndex = 43
        Me.swfcbOnlyExt_VarValue.Text = "Uniquement les extensions:"
        Me.swfcbOnlyExt_VarValue.UseVisualStyleBackColor = True
        '
        'swflInfoVariableValue
        '
        Me.swflInfoVariableValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflInfoVariableValue.AutoSize = True
        Me.swflInfoVariableValue.Location = New System.Drawing.Point(76, 99)
        Me.swflInfoVariableValue.Name = "swflInfoVariableValue"
        Me.swflInfoVariableValue.Size = New System.Drawing.Size(339, 13)
        Me.swflInfoVariableValue.TabIndex = 42
        Me.swflInfoVariableValue.Text = "Ce dossier sera utiliser si le rapport n'est pas lancer à partir d'un dossier"
        '
        'PDMReport_swfbPathFolderVariable
        '
        Me.PDMReport_swfbPathFolderVariable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfbPathFolderVariable.Location = New System.Drawing.Point(435, 66)
        Me.PDMReport_swfbPathFolderVariable.Name = "PDMReport_swfbPathFolderVariable"
        Me.PDMReport_swfbPathFolderVariable.Size = New System.Drawing.Size(32, 26)
        Me.PDMReport_swfbPathFolderVariable.TabIndex = 41
        Me.PDMReport_swfbPathFolderVariable.Text = "..."
        Me.PDMReport_swfbPathFolderVariable.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel13.ColumnCount = 3
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.swflVaultName, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.PictureBox_VaultLogo, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.swftbPathFolderVariable, 2, 0)
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 65)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(428, 31)
        Me.TableLayoutPanel13.TabIndex = 4
        '
        'swflVaultName
        '
        Me.swflVaultName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflVaultName.AutoSize = True
        Me.swflVaultName.Location = New System.Drawing.Point(33, 9)
        Me.swflVaultName.Name = "swflVaultName"
        Me.swflVaultName.Size = New System.Drawing.Size(39, 13)
        Me.swflVaultName.TabIndex = 48
        Me.swflVaultName.Text = "Label2"
        '
        'PictureBox_VaultLogo
        '
        Me.PictureBox_VaultLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox_VaultLogo.Image = CType(resources.GetObject("PictureBox_VaultLogo.Image"), System.Drawing.Image)
        Me.PictureBox_VaultLogo.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox_VaultLogo.Name = "PictureBox_VaultLogo"
        Me.PictureBox_VaultLogo.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox_VaultLogo.TabIndex = 46
        Me.PictureBox_VaultLogo.TabStop = False
        '
        'swftbPathFolderVariable
        '
        Me.swftbPathFolderVariable.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPathFolderVariable.Location = New System.Drawing.Point(78, 5)
        Me.swftbPathFolderVariable.Name = "swftbPathFolderVariable"
        Me.swftbPathFolderVariable.Size = New System.Drawing.Size(347, 20)
        Me.swftbPathFolderVariable.TabIndex = 5
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.swftbVariableValue, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.swfcbVariableValueConditions, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.PDMReport_swflIfVariable, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.swfcbOptionsVariable, 0, 1)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(1, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(473, 57)
        Me.TableLayoutPanel7.TabIndex = 3
        '
        'swftbVariableValue
        '
        Me.swftbVariableValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbVariableValue.Location = New System.Drawing.Point(130, 31)
        Me.swftbVariableValue.Name = "swftbVariableValue"
        Me.swftbVariableValue.Size = New System.Drawing.Size(340, 20)
        Me.swftbVariableValue.TabIndex = 42
        '
        'swfcbVariableValueConditions
        '
        Me.swfcbVariableValueConditions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVariableValueConditions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbVariableValueConditions.FormattingEnabled = True
        Me.swfcbVariableValueConditions.Location = New System.Drawing.Point(130, 3)
        Me.swfcbVariableValueConditions.Name = "swfcbVariableValueConditions"
        Me.swfcbVariableValueConditions.Size = New System.Drawing.Size(340, 21)
        Me.swfcbVariableValueConditions.TabIndex = 42
        '
        'PDMReport_swflIfVariable
        '
        Me.PDMReport_swflIfVariable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflIfVariable.AutoSize = True
        Me.PDMReport_swflIfVariable.Location = New System.Drawing.Point(3, 7)
        Me.PDMReport_swflIfVariable.Name = "PDMReport_swflIfVariable"
        Me.PDMReport_swflIfVariable.Size = New System.Drawing.Size(70, 13)
        Me.PDMReport_swflIfVariable.TabIndex = 0
        Me.PDMReport_swflIfVariable.Text = "Si la variable:"
        '
        'swfcbOptionsVariable
        '
        Me.swfcbOptionsVariable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbOptionsVariable.FormattingEnabled = True
        Me.swfcbOptionsVariable.Location = New System.Drawing.Point(3, 31)
        Me.swfcbOptionsVariable.Name = "swfcbOptionsVariable"
        Me.swfcbOptionsVariable.Size = New System.Drawing.Size(121, 21)
        Me.swfcbOptionsVariable.TabIndex = 5
        '
        'PDMReport_swfpDuplicate
        '
        Me.PDMReport_swfpDuplicate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpDuplicate.AutoScroll = True
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.swfcbIgnore)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.swflOnlyExtDuplicate)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.swftbExt)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.swfcbOnlyExt)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.swfcbVariableValueEmptyValue)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.swfcbVariableDuplicate)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.swfrbVariableDuplicate)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.swfrbFileNameDuplicate)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.Panel6)
        Me.PDMReport_swfpDuplicate.Controls.Add(Me.RichTextBox1)
        Me.PDMReport_swfpDuplicate.Location = New System.Drawing.Point(23, 59)
        Me.PDMReport_swfpDuplicate.Name = "PDMReport_swfpDuplicate"
        Me.PDMReport_swfpDuplicate.Size = New System.Drawing.Size(464, 257)
        Me.PDMReport_swfpDuplicate.TabIndex = 13
        Me.PDMReport_swfpDuplicate.Visible = False
        '
        'swfcbIgnore
        '
        Me.swfcbIgnore.AutoSize = True
        Me.swfcbIgnore.Enabled = False
        Me.swfcbIgnore.Location = New System.Drawing.Point(14, 222)
        Me.swfcbIgnore.Name = "swfcbIgnore"
        Me.swfcbIgnore.Size = New System.Drawing.Size(257, 17)
        Me.swfcbIgnore.TabIndex = 42
        Me.swfcbIgnore.Text = "Ignorer le doublon si il s'agit du 3D et de son plan"
        Me.swfcbIgnore.UseVisualStyleBackColor = True
        '
        'swflOnlyExtDuplicate
        '
        Me.swflOnlyExtDuplicate.AutoSize = True
        Me.swflOnlyExtDuplicate.Location = New System.Drawing.Point(12, 198)
        Me.swflOnlyExtDuplicate.Name = "swflOnlyExtDuplicate"
        Me.swflOnlyExtDuplicate.Size = New System.Drawing.Size(303, 13)
        Me.swflOnlyExtDuplicate.TabIndex = 41
        Me.swflOnlyExtDuplicate.Text = "(Extensions sans le point. Séparateur point virgule. Caractère *)"
        '
        'swftbExt
        '
        Me.swftbExt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbExt.Enabled = False
        Me.swftbExt.Location = New System.Drawing.Point(192, 174)
        Me.swftbExt.Name = "swftbExt"
        Me.swftbExt.Size = New System.Drawing.Size(247, 20)
        Me.swftbExt.TabIndex = 40
        '
        'swfcbOnlyExt
        '
        Me.swfcbOnlyExt.AutoSize = True
        Me.swfcbOnlyExt.Location = New System.Drawing.Point(14, 176)
        Me.swfcbOnlyExt.Name = "swfcbOnlyExt"
        Me.swfcbOnlyExt.Size = New System.Drawing.Size(155, 17)
        Me.swfcbOnlyExt.TabIndex = 39
        Me.swfcbOnlyExt.Text = "Uniquement les extensions:"
        Me.swfcbOnlyExt.UseVisualStyleBackColor = True
        '
        'swfcbVariableValueEmptyValue
        '
        Me.swfcbVariableValueEmptyValue.AutoSize = True
        Me.swfcbVariableValueEmptyValue.Location = New System.Drawing.Point(33, 141)
        Me.swfcbVariableValueEmptyValue.Name = "swfcbVariableValueEmptyValue"
        Me.swfcbVariableValueEmptyValue.Size = New System.Drawing.Size(233, 17)
        Me.swfcbVariableValueEmptyValue.TabIndex = 38
        Me.swfcbVariableValueEmptyValue.Text = "Ne pas prendre en compte les valeurs vides"
        Me.swfcbVariableValueEmptyValue.UseVisualStyleBackColor = True
        '
        'swfcbVariableDuplicate
        '
        Me.swfcbVariableDuplicate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVariableDuplicate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbVariableDuplicate.FormattingEnabled = True
        Me.swfcbVariableDuplicate.Location = New System.Drawing.Point(34, 115)
        Me.swfcbVariableDuplicate.Name = "swfcbVariableDuplicate"
        Me.swfcbVariableDuplicate.Size = New System.Drawing.Size(309, 21)
        Me.swfcbVariableDuplicate.TabIndex = 37
        '
        'swfrbVariableDuplicate
        '
        Me.swfrbVariableDuplicate.AutoSize = True
        Me.swfrbVariableDuplicate.Location = New System.Drawing.Point(15, 92)
        Me.swfrbVariableDuplicate.Name = "swfrbVariableDuplicate"
        Me.swfrbVariableDuplicate.Size = New System.Drawing.Size(164, 17)
        Me.swfrbVariableDuplicate.TabIndex = 36
        Me.swfrbVariableDuplicate.Text = "Utiliser une valeur de variable"
        Me.swfrbVariableDuplicate.UseVisualStyleBackColor = True
        '
        'swfrbFileNameDuplicate
        '
        Me.swfrbFileNameDuplicate.AutoSize = True
        Me.swfrbFileNameDuplicate.Location = New System.Drawing.Point(15, 66)
        Me.swfrbFileNameDuplicate.Name = "swfrbFileNameDuplicate"
        Me.swfrbFileNameDuplicate.Size = New System.Drawing.Size(291, 17)
        Me.swfrbFileNameDuplicate.TabIndex = 35
        Me.swfrbFileNameDuplicate.Text = "Utiliser le nom de fichier pour détecter un fichier dupliqué"
        Me.swfrbFileNameDuplicate.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.Location = New System.Drawing.Point(7, 242)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(454, 10)
        Me.Panel6.TabIndex = 34
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(5, 5)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(446, 67)
        Me.RichTextBox1.TabIndex = 4
        Me.RichTextBox1.Text = "Clic droit sur le dossier lance la requête sur le dossier sélectionné. Sélection " &
    "du dossier puis utilisation dans le menu outil. Sans sélection, la requête est l" &
    "ancé sur tout le coffre."
        '
        'PDMReport_swfpGoToState
        '
        Me.PDMReport_swfpGoToState.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpGoToState.AutoScroll = True
        Me.PDMReport_swfpGoToState.Controls.Add(Me.TableLayoutPanel22)
        Me.PDMReport_swfpGoToState.Location = New System.Drawing.Point(21, 60)
        Me.PDMReport_swfpGoToState.Name = "PDMReport_swfpGoToState"
        Me.PDMReport_swfpGoToState.Size = New System.Drawing.Size(477, 284)
        Me.PDMReport_swfpGoToState.TabIndex = 46
        Me.PDMReport_swfpGoToState.Visible = False
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel22.ColumnCount = 2
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.PDMReport_swflFlux_GoToState, 0, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.swfcbFluxGoToState, 1, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.PDMReport_swflState_GoToState, 0, 1)
        Me.TableLayoutPanel22.Controls.Add(Me.swfcbStateGoToState, 1, 1)
        Me.TableLayoutPanel22.Controls.Add(Me.PDMReport_swflPath_GoToState, 0, 2)
        Me.TableLayoutPanel22.Controls.Add(Me.Panel14, 1, 2)
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(1, 2)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.RowCount = 3
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(475, 91)
        Me.TableLayoutPanel22.TabIndex = 13
        '
        'PDMReport_swflFlux_GoToState
        '
        Me.PDMReport_swflFlux_GoToState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflFlux_GoToState.AutoSize = True
        Me.PDMReport_swflFlux_GoToState.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_swflFlux_GoToState.Name = "PDMReport_swflFlux_GoToState"
        Me.PDMReport_swflFlux_GoToState.Size = New System.Drawing.Size(29, 13)
        Me.PDMReport_swflFlux_GoToState.TabIndex = 1
        Me.PDMReport_swflFlux_GoToState.Text = "Flux:"
        '
        'swfcbFluxGoToState
        '
        Me.swfcbFluxGoToState.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbFluxGoToState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFluxGoToState.FormattingEnabled = True
        Me.swfcbFluxGoToState.Location = New System.Drawing.Point(57, 4)
        Me.swfcbFluxGoToState.Name = "swfcbFluxGoToState"
        Me.swfcbFluxGoToState.Size = New System.Drawing.Size(415, 21)
        Me.swfcbFluxGoToState.TabIndex = 5
        '
        'PDMReport_swflState_GoToState
        '
        Me.PDMReport_swflState_GoToState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflState_GoToState.AutoSize = True
        Me.PDMReport_swflState_GoToState.Location = New System.Drawing.Point(3, 38)
        Me.PDMReport_swflState_GoToState.Name = "PDMReport_swflState_GoToState"
        Me.PDMReport_swflState_GoToState.Size = New System.Drawing.Size(29, 13)
        Me.PDMReport_swflState_GoToState.TabIndex = 9
        Me.PDMReport_swflState_GoToState.Text = "Etat:"
        '
        'swfcbStateGoToState
        '
        Me.swfcbStateGoToState.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbStateGoToState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbStateGoToState.FormattingEnabled = True
        Me.swfcbStateGoToState.Location = New System.Drawing.Point(57, 34)
        Me.swfcbStateGoToState.Name = "swfcbStateGoToState"
        Me.swfcbStateGoToState.Size = New System.Drawing.Size(415, 21)
        Me.swfcbStateGoToState.TabIndex = 8
        '
        'PDMReport_swflPath_GoToState
        '
        Me.PDMReport_swflPath_GoToState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflPath_GoToState.AutoSize = True
        Me.PDMReport_swflPath_GoToState.Location = New System.Drawing.Point(3, 69)
        Me.PDMReport_swflPath_GoToState.Name = "PDMReport_swflPath_GoToState"
        Me.PDMReport_swflPath_GoToState.Size = New System.Drawing.Size(48, 13)
        Me.PDMReport_swflPath_GoToState.TabIndex = 10
        Me.PDMReport_swflPath_GoToState.Text = "Dossier :"
        '
        'Panel14
        '
        Me.Panel14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel14.Controls.Add(Me.PDMReport_PathButton_GoToState)
        Me.Panel14.Controls.Add(Me.swftbPathGoToState)
        Me.Panel14.Location = New System.Drawing.Point(54, 60)
        Me.Panel14.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(421, 30)
        Me.Panel14.TabIndex = 11
        '
        'PDMReport_PathButton_GoToState
        '
        Me.PDMReport_PathButton_GoToState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_PathButton_GoToState.Location = New System.Drawing.Point(389, 4)
        Me.PDMReport_PathButton_GoToState.Name = "PDMReport_PathButton_GoToState"
        Me.PDMReport_PathButton_GoToState.Size = New System.Drawing.Size(29, 23)
        Me.PDMReport_PathButton_GoToState.TabIndex = 12
        Me.PDMReport_PathButton_GoToState.Text = "..."
        Me.PDMReport_PathButton_GoToState.UseVisualStyleBackColor = True
        '
        'swftbPathGoToState
        '
        Me.swftbPathGoToState.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPathGoToState.Location = New System.Drawing.Point(5, 6)
        Me.swftbPathGoToState.Name = "swftbPathGoToState"
        Me.swftbPathGoToState.Size = New System.Drawing.Size(381, 20)
        Me.swftbPathGoToState.TabIndex = 11
        '
        'PDMReport_swfpTasks
        '
        Me.PDMReport_swfpTasks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpTasks.AutoScroll = True
        Me.PDMReport_swfpTasks.Controls.Add(Me.TableLayoutPanel20)
        Me.PDMReport_swfpTasks.Controls.Add(Me.Panel9)
        Me.PDMReport_swfpTasks.Controls.Add(Me.Panel10)
        Me.PDMReport_swfpTasks.Location = New System.Drawing.Point(23, 60)
        Me.PDMReport_swfpTasks.MinimumSize = New System.Drawing.Size(0, 164)
        Me.PDMReport_swfpTasks.Name = "PDMReport_swfpTasks"
        Me.PDMReport_swfpTasks.Size = New System.Drawing.Size(474, 209)
        Me.PDMReport_swfpTasks.TabIndex = 14
        Me.PDMReport_swfpTasks.Visible = False
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel20.ColumnCount = 2
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.TableLayoutPanel18, 1, 2)
        Me.TableLayoutPanel20.Controls.Add(Me.swflPeriodTask, 0, 2)
        Me.TableLayoutPanel20.Controls.Add(Me.PDMReport_swflUsersTasks, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.PDMReport_swflTasks, 0, 1)
        Me.TableLayoutPanel20.Controls.Add(Me.swfcbTaskNames, 1, 1)
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 3
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(471, 88)
        Me.TableLayoutPanel20.TabIndex = 13
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.swfbAddUsersAndGroupsTasks)
        Me.Panel3.Controls.Add(Me.swftbUsersAndGroupsTasks)
        Me.Panel3.Location = New System.Drawing.Point(62, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(409, 30)
        Me.Panel3.TabIndex = 18
        '
        'swfbAddUsersAndGroupsTasks
        '
        Me.swfbAddUsersAndGroupsTasks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddUsersAndGroupsTasks.Image = My.Resources.Resources._2021_02_22_102203
        Me.swfbAddUsersAndGroupsTasks.Location = New System.Drawing.Point(374, 3)
        Me.swfbAddUsersAndGroupsTasks.Name = "swfbAddUsersAndGroupsTasks"
        Me.swfbAddUsersAndGroupsTasks.Size = New System.Drawing.Size(29, 23)
        Me.swfbAddUsersAndGroupsTasks.TabIndex = 36
        Me.swfbAddUsersAndGroupsTasks.UseVisualStyleBackColor = True
        '
        'swftbUsersAndGroupsTasks
        '
        Me.swftbUsersAndGroupsTasks.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbUsersAndGroupsTasks.Enabled = False
        Me.swftbUsersAndGroupsTasks.Location = New System.Drawing.Point(3, 5)
        Me.swftbUsersAndGroupsTasks.Name = "swftbUsersAndGroupsTasks"
        Me.swftbUsersAndGroupsTasks.Size = New System.Drawing.Size(365, 20)
        Me.swftbUsersAndGroupsTasks.TabIndex = 37
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.swfrbTaskDatesAuto, 1, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.swfrbTaskDatesManual, 0, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(65, 63)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(403, 22)
        Me.TableLayoutPanel18.TabIndex = 14
        '
        'swfrbTaskDatesAuto
        '
        Me.swfrbTaskDatesAuto.AutoSize = True
        Me.swfrbTaskDatesAuto.Location = New System.Drawing.Point(62, 3)
        Me.swfrbTaskDatesAuto.Name = "swfrbTaskDatesAuto"
        Me.swfrbTaskDatesAuto.Size = New System.Drawing.Size(84, 17)
        Me.swfrbTaskDatesAuto.TabIndex = 0
        Me.swfrbTaskDatesAuto.Text = "Automatique"
        Me.swfrbTaskDatesAuto.UseVisualStyleBackColor = True
        '
        'swfrbTaskDatesManual
        '
        Me.swfrbTaskDatesManual.AutoSize = True
        Me.swfrbTaskDatesManual.Checked = True
        Me.swfrbTaskDatesManual.Location = New System.Drawing.Point(3, 3)
        Me.swfrbTaskDatesManual.Name = "swfrbTaskDatesManual"
        Me.swfrbTaskDatesManual.Size = New System.Drawing.Size(53, 17)
        Me.swfrbTaskDatesManual.TabIndex = 0
        Me.swfrbTaskDatesManual.TabStop = True
        Me.swfrbTaskDatesManual.Text = "Dates"
        Me.swfrbTaskDatesManual.UseVisualStyleBackColor = True
        '
        'swflPeriodTask
        '
        Me.swflPeriodTask.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflPeriodTask.AutoSize = True
        Me.swflPeriodTask.Location = New System.Drawing.Point(3, 67)
        Me.swflPeriodTask.Name = "swflPeriodTask"
        Me.swflPeriodTask.Size = New System.Drawing.Size(46, 13)
        Me.swflPeriodTask.TabIndex = 16
        Me.swflPeriodTask.Text = "Periode:"
        '
        'PDMReport_swflUsersTasks
        '
        Me.PDMReport_swflUsersTasks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflUsersTasks.AutoSize = True
        Me.PDMReport_swflUsersTasks.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_swflUsersTasks.Name = "PDMReport_swflUsersTasks"
        Me.PDMReport_swflUsersTasks.Size = New System.Drawing.Size(56, 13)
        Me.PDMReport_swflUsersTasks.TabIndex = 1
        Me.PDMReport_swflUsersTasks.Text = "Utilisateur:"
        '
        'PDMReport_swflTasks
        '
        Me.PDMReport_swflTasks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflTasks.AutoSize = True
        Me.PDMReport_swflTasks.Location = New System.Drawing.Point(3, 38)
        Me.PDMReport_swflTasks.Name = "PDMReport_swflTasks"
        Me.PDMReport_swflTasks.Size = New System.Drawing.Size(41, 13)
        Me.PDMReport_swflTasks.TabIndex = 9
        Me.PDMReport_swflTasks.Text = "Tache:"
        '
        'swfcbTaskNames
        '
        Me.swfcbTaskNames.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbTaskNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTaskNames.FormattingEnabled = True
        Me.swfcbTaskNames.Location = New System.Drawing.Point(65, 34)
        Me.swfcbTaskNames.Name = "swfcbTaskNames"
        Me.swfcbTaskNames.Size = New System.Drawing.Size(403, 21)
        Me.swfcbTaskNames.TabIndex = 8
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.Controls.Add(Me.TableLayoutPanel16)
        Me.Panel9.Location = New System.Drawing.Point(60, 89)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(412, 70)
        Me.Panel9.TabIndex = 35
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 1
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.swfcbAutoTasks, 0, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(412, 26)
        Me.TableLayoutPanel16.TabIndex = 12
        '
        'swfcbAutoTasks
        '
        Me.swfcbAutoTasks.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbAutoTasks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbAutoTasks.FormattingEnabled = True
        Me.swfcbAutoTasks.Location = New System.Drawing.Point(3, 3)
        Me.swfcbAutoTasks.Name = "swfcbAutoTasks"
        Me.swfcbAutoTasks.Size = New System.Drawing.Size(406, 21)
        Me.swfcbAutoTasks.TabIndex = 0
        '
        'Panel10
        '
        Me.Panel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel10.Controls.Add(Me.TableLayoutPanel17)
        Me.Panel10.Location = New System.Drawing.Point(60, 89)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(412, 70)
        Me.Panel10.TabIndex = 34
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 2
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.PDMReport_swflBegin_Task, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.PDMReport_swflEnd_Task, 0, 1)
        Me.TableLayoutPanel17.Controls.Add(Me.swfdtpTasksBegin, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.swfdtpTasksEnd, 1, 1)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 2
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(412, 70)
        Me.TableLayoutPanel17.TabIndex = 9
        '
        'PDMReport_swflBegin_Task
        '
        Me.PDMReport_swflBegin_Task.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflBegin_Task.AutoSize = True
        Me.PDMReport_swflBegin_Task.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_swflBegin_Task.Name = "PDMReport_swflBegin_Task"
        Me.PDMReport_swflBegin_Task.Size = New System.Drawing.Size(27, 13)
        Me.PDMReport_swflBegin_Task.TabIndex = 3
        Me.PDMReport_swflBegin_Task.Text = "Du :"
        '
        'PDMReport_swflEnd_Task
        '
        Me.PDMReport_swflEnd_Task.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swflEnd_Task.AutoSize = True
        Me.PDMReport_swflEnd_Task.Location = New System.Drawing.Point(3, 43)
        Me.PDMReport_swflEnd_Task.Name = "PDMReport_swflEnd_Task"
        Me.PDMReport_swflEnd_Task.Size = New System.Drawing.Size(26, 13)
        Me.PDMReport_swflEnd_Task.TabIndex = 6
        Me.PDMReport_swflEnd_Task.Text = "Au :"
        '
        'swfdtpTasksBegin
        '
        Me.swfdtpTasksBegin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdtpTasksBegin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.swfdtpTasksBegin.Location = New System.Drawing.Point(36, 4)
        Me.swfdtpTasksBegin.Name = "swfdtpTasksBegin"
        Me.swfdtpTasksBegin.Size = New System.Drawing.Size(373, 20)
        Me.swfdtpTasksBegin.TabIndex = 4
        '
        'swfdtpTasksEnd
        '
        Me.swfdtpTasksEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdtpTasksEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.swfdtpTasksEnd.Location = New System.Drawing.Point(36, 39)
        Me.swfdtpTasksEnd.Name = "swfdtpTasksEnd"
        Me.swfdtpTasksEnd.Size = New System.Drawing.Size(373, 20)
        Me.swfdtpTasksEnd.TabIndex = 7
        '
        'PDMReport_swfpAllOperationsUser
        '
        Me.PDMReport_swfpAllOperationsUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpAllOperationsUser.AutoScroll = True
        Me.PDMReport_swfpAllOperationsUser.Controls.Add(Me.swflPeriod)
        Me.PDMReport_swfpAllOperationsUser.Controls.Add(Me.Panel4)
        Me.PDMReport_swfpAllOperationsUser.Controls.Add(Me.TableLayoutPanel10)
        Me.PDMReport_swfpAllOperationsUser.Controls.Add(Me.TableLayoutPanel4)
        Me.PDMReport_swfpAllOperationsUser.Controls.Add(Me.Panel5)
        Me.PDMReport_swfpAllOperationsUser.Location = New System.Drawing.Point(23, 60)
        Me.PDMReport_swfpAllOperationsUser.MinimumSize = New System.Drawing.Size(0, 100)
        Me.PDMReport_swfpAllOperationsUser.Name = "PDMReport_swfpAllOperationsUser"
        Me.PDMReport_swfpAllOperationsUser.Size = New System.Drawing.Size(474, 144)
        Me.PDMReport_swfpAllOperationsUser.TabIndex = 6
        Me.PDMReport_swfpAllOperationsUser.Visible = False
        '
        'swflPeriod
        '
        Me.swflPeriod.AutoSize = True
        Me.swflPeriod.Location = New System.Drawing.Point(4, 37)
        Me.swflPeriod.Name = "swflPeriod"
        Me.swflPeriod.Size = New System.Drawing.Size(46, 13)
        Me.swflPeriod.TabIndex = 14
        Me.swflPeriod.Text = "Periode:"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.TableLayoutPanel9)
        Me.Panel4.Location = New System.Drawing.Point(71, 63)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(396, 70)
        Me.Panel4.TabIndex = 13
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.swfdtpDate_End, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.PDMReport_Label4, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.PDMReport_Label2, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.swfdtpDate_Begin, 1, 0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(388, 61)
        Me.TableLayoutPanel9.TabIndex = 9
        '
        'swfdtpDate_End
        '
        Me.swfdtpDate_End.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdtpDate_End.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.swfdtpDate_End.Location = New System.Drawing.Point(36, 35)
        Me.swfdtpDate_End.Name = "swfdtpDate_End"
        Me.swfdtpDate_End.Size = New System.Drawing.Size(349, 20)
        Me.swfdtpDate_End.TabIndex = 7
        '
        'PDMReport_Label4
        '
        Me.PDMReport_Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label4.AutoSize = True
        Me.PDMReport_Label4.Location = New System.Drawing.Point(3, 38)
        Me.PDMReport_Label4.Name = "PDMReport_Label4"
        Me.PDMReport_Label4.Size = New System.Drawing.Size(26, 13)
        Me.PDMReport_Label4.TabIndex = 6
        Me.PDMReport_Label4.Text = "Au :"
        '
        'PDMReport_Label2
        '
        Me.PDMReport_Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label2.AutoSize = True
        Me.PDMReport_Label2.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_Label2.Name = "PDMReport_Label2"
        Me.PDMReport_Label2.Size = New System.Drawing.Size(27, 13)
        Me.PDMReport_Label2.TabIndex = 3
        Me.PDMReport_Label2.Text = "Du :"
        '
        'swfdtpDate_Begin
        '
        Me.swfdtpDate_Begin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdtpDate_Begin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.swfdtpDate_Begin.Location = New System.Drawing.Point(36, 4)
        Me.swfdtpDate_Begin.Name = "swfdtpDate_Begin"
        Me.swfdtpDate_Begin.Size = New System.Drawing.Size(349, 20)
        Me.swfdtpDate_Begin.TabIndex = 4
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.swfrbAuto, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.swfrbManual, 0, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(71, 33)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(400, 26)
        Me.TableLayoutPanel10.TabIndex = 10
        '
        'swfrbAuto
        '
        Me.swfrbAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfrbAuto.AutoSize = True
        Me.swfrbAuto.Location = New System.Drawing.Point(62, 4)
        Me.swfrbAuto.Name = "swfrbAuto"
        Me.swfrbAuto.Size = New System.Drawing.Size(335, 17)
        Me.swfrbAuto.TabIndex = 0
        Me.swfrbAuto.Text = "Automatique"
        Me.swfrbAuto.UseVisualStyleBackColor = True
        '
        'swfrbManual
        '
        Me.swfrbManual.AutoSize = True
        Me.swfrbManual.Checked = True
        Me.swfrbManual.Location = New System.Drawing.Point(3, 3)
        Me.swfrbManual.Name = "swfrbManual"
        Me.swfrbManual.Size = New System.Drawing.Size(53, 17)
        Me.swfrbManual.TabIndex = 0
        Me.swfrbManual.TabStop = True
        Me.swfrbManual.Text = "Dates"
        Me.swfrbManual.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Panel8, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.PDMReport_Label1, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(472, 31)
        Me.TableLayoutPanel4.TabIndex = 8
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.Controls.Add(Me.swfbAddUsersAndGroupsAllOp)
        Me.Panel8.Controls.Add(Me.swftbUsersAndGroupsAllOp)
        Me.Panel8.Location = New System.Drawing.Point(65, 0)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(407, 30)
        Me.Panel8.TabIndex = 19
        '
        'swfbAddUsersAndGroupsAllOp
        '
        Me.swfbAddUsersAndGroupsAllOp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddUsersAndGroupsAllOp.Image = My.Resources.Resources._2021_02_22_102203
        Me.swfbAddUsersAndGroupsAllOp.Location = New System.Drawing.Point(372, 3)
        Me.swfbAddUsersAndGroupsAllOp.Name = "swfbAddUsersAndGroupsAllOp"
        Me.swfbAddUsersAndGroupsAllOp.Size = New System.Drawing.Size(29, 23)
        Me.swfbAddUsersAndGroupsAllOp.TabIndex = 36
        Me.swfbAddUsersAndGroupsAllOp.UseVisualStyleBackColor = True
        '
        'swftbUsersAndGroupsAllOp
        '
        Me.swftbUsersAndGroupsAllOp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbUsersAndGroupsAllOp.Enabled = False
        Me.swftbUsersAndGroupsAllOp.Location = New System.Drawing.Point(3, 5)
        Me.swftbUsersAndGroupsAllOp.Name = "swftbUsersAndGroupsAllOp"
        Me.swftbUsersAndGroupsAllOp.Size = New System.Drawing.Size(363, 20)
        Me.swftbUsersAndGroupsAllOp.TabIndex = 37
        '
        'PDMReport_Label1
        '
        Me.PDMReport_Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label1.AutoSize = True
        Me.PDMReport_Label1.Location = New System.Drawing.Point(3, 9)
        Me.PDMReport_Label1.Name = "PDMReport_Label1"
        Me.PDMReport_Label1.Size = New System.Drawing.Size(59, 13)
        Me.PDMReport_Label1.TabIndex = 1
        Me.PDMReport_Label1.Text = "Utilisateur :"
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Controls.Add(Me.TableLayoutPanel12)
        Me.Panel5.Location = New System.Drawing.Point(71, 64)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(400, 69)
        Me.Panel5.TabIndex = 15
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.swfcbAuto, 0, 0)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(393, 26)
        Me.TableLayoutPanel12.TabIndex = 12
        '
        'swfcbAuto
        '
        Me.swfcbAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbAuto.FormattingEnabled = True
        Me.swfcbAuto.Location = New System.Drawing.Point(3, 3)
        Me.swfcbAuto.Name = "swfcbAuto"
        Me.swfcbAuto.Size = New System.Drawing.Size(387, 21)
        Me.swfcbAuto.TabIndex = 0
        '
        'PDMReport_swfpBomBadStatus
        '
        Me.PDMReport_swfpBomBadStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpBomBadStatus.Controls.Add(Me.TableLayoutPanel2)
        Me.PDMReport_swfpBomBadStatus.Controls.Add(Me.PDMReport_swfcbFirstNiv_BomBadStatus)
        Me.PDMReport_swfpBomBadStatus.Controls.Add(Me.UcBadStatus1)
        Me.PDMReport_swfpBomBadStatus.Location = New System.Drawing.Point(27, 63)
        Me.PDMReport_swfpBomBadStatus.Name = "PDMReport_swfpBomBadStatus"
        Me.PDMReport_swfpBomBadStatus.Size = New System.Drawing.Size(465, 227)
        Me.PDMReport_swfpBomBadStatus.TabIndex = 44
        Me.PDMReport_swfpBomBadStatus.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swftbExtensionsBomBadStatus, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PDMReport_lstExt_BomBadStatus, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 27)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(454, 25)
        Me.TableLayoutPanel2.TabIndex = 50
        '
        'swftbExtensionsBomBadStatus
        '
        Me.swftbExtensionsBomBadStatus.AcceptsReturn = True
        Me.swftbExtensionsBomBadStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbExtensionsBomBadStatus.Location = New System.Drawing.Point(235, 3)
        Me.swftbExtensionsBomBadStatus.Name = "swftbExtensionsBomBadStatus"
        Me.swftbExtensionsBomBadStatus.Size = New System.Drawing.Size(216, 20)
        Me.swftbExtensionsBomBadStatus.TabIndex = 45
        '
        'PDMReport_lstExt_BomBadStatus
        '
        Me.PDMReport_lstExt_BomBadStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PDMReport_lstExt_BomBadStatus.AutoSize = True
        Me.PDMReport_lstExt_BomBadStatus.Location = New System.Drawing.Point(3, 6)
        Me.PDMReport_lstExt_BomBadStatus.Name = "PDMReport_lstExt_BomBadStatus"
        Me.PDMReport_lstExt_BomBadStatus.Size = New System.Drawing.Size(226, 13)
        Me.PDMReport_lstExt_BomBadStatus.TabIndex = 46
        Me.PDMReport_lstExt_BomBadStatus.Text = "Liste des extensions à analyser ( Séparateur ; )"
        '
        'PDMReport_swfcbFirstNiv_BomBadStatus
        '
        Me.PDMReport_swfcbFirstNiv_BomBadStatus.AutoSize = True
        Me.PDMReport_swfcbFirstNiv_BomBadStatus.BackColor = System.Drawing.Color.Transparent
        Me.PDMReport_swfcbFirstNiv_BomBadStatus.Location = New System.Drawing.Point(7, 5)
        Me.PDMReport_swfcbFirstNiv_BomBadStatus.Name = "PDMReport_swfcbFirstNiv_BomBadStatus"
        Me.PDMReport_swfcbFirstNiv_BomBadStatus.Size = New System.Drawing.Size(208, 17)
        Me.PDMReport_swfcbFirstNiv_BomBadStatus.TabIndex = 49
        Me.PDMReport_swfcbFirstNiv_BomBadStatus.Text = "Analyse du premier niveau uniquement"
        Me.PDMReport_swfcbFirstNiv_BomBadStatus.UseVisualStyleBackColor = False
        '
        'UcBadStatus1
        '
        Me.UcBadStatus1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcBadStatus1.Location = New System.Drawing.Point(2, 58)
        Me.UcBadStatus1.Name = "UcBadStatus1"
        Me.UcBadStatus1.Size = New System.Drawing.Size(457, 162)
        Me.UcBadStatus1.TabIndex = 0
        '
        'PDMReport_swfpVerifyName
        '
        Me.PDMReport_swfpVerifyName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpVerifyName.Controls.Add(Me.UcVerifyName1)
        Me.PDMReport_swfpVerifyName.Location = New System.Drawing.Point(27, 64)
        Me.PDMReport_swfpVerifyName.Name = "PDMReport_swfpVerifyName"
        Me.PDMReport_swfpVerifyName.Size = New System.Drawing.Size(465, 219)
        Me.PDMReport_swfpVerifyName.TabIndex = 45
        Me.PDMReport_swfpVerifyName.Visible = False
        '
        'UcVerifyName1
        '
        Me.UcVerifyName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcVerifyName1.Location = New System.Drawing.Point(4, 4)
        Me.UcVerifyName1.Name = "UcVerifyName1"
        Me.UcVerifyName1.Size = New System.Drawing.Size(457, 124)
        Me.UcVerifyName1.TabIndex = 0
        '
        'PDMReport_swfp3Din3D
        '
        Me.PDMReport_swfp3Din3D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfp3Din3D.Controls.Add(Me.UcDrw3D2)
        Me.PDMReport_swfp3Din3D.Location = New System.Drawing.Point(27, 66)
        Me.PDMReport_swfp3Din3D.Name = "PDMReport_swfp3Din3D"
        Me.PDMReport_swfp3Din3D.Size = New System.Drawing.Size(465, 198)
        Me.PDMReport_swfp3Din3D.TabIndex = 43
        Me.PDMReport_swfp3Din3D.Visible = False
        '
        'UcDrw3D2
        '
        Me.UcDrw3D2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcDrw3D2.Location = New System.Drawing.Point(5, 6)
        Me.UcDrw3D2.Name = "UcDrw3D2"
        Me.UcDrw3D2.Size = New System.Drawing.Size(457, 190)
        Me.UcDrw3D2.TabIndex = 0
        '
        'PDMReport_swfpDrw3D
        '
        Me.PDMReport_swfpDrw3D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpDrw3D.Controls.Add(Me.UcDrw3D1)
        Me.PDMReport_swfpDrw3D.Location = New System.Drawing.Point(25, 67)
        Me.PDMReport_swfpDrw3D.Name = "PDMReport_swfpDrw3D"
        Me.PDMReport_swfpDrw3D.Size = New System.Drawing.Size(465, 198)
        Me.PDMReport_swfpDrw3D.TabIndex = 41
        Me.PDMReport_swfpDrw3D.Visible = False
        '
        'UcDrw3D1
        '
        Me.UcDrw3D1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcDrw3D1.Location = New System.Drawing.Point(5, 5)
        Me.UcDrw3D1.Name = "UcDrw3D1"
        Me.UcDrw3D1.Size = New System.Drawing.Size(457, 190)
        Me.UcDrw3D1.TabIndex = 0
        '
        'PDMReport_swfpCharProhibited
        '
        Me.PDMReport_swfpCharProhibited.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpCharProhibited.Controls.Add(Me.swftbCharProhibited)
        Me.PDMReport_swfpCharProhibited.Controls.Add(Me.swflCharProhibited)
        Me.PDMReport_swfpCharProhibited.Location = New System.Drawing.Point(26, 63)
        Me.PDMReport_swfpCharProhibited.Name = "PDMReport_swfpCharProhibited"
        Me.PDMReport_swfpCharProhibited.Size = New System.Drawing.Size(465, 76)
        Me.PDMReport_swfpCharProhibited.TabIndex = 40
        Me.PDMReport_swfpCharProhibited.Visible = False
        '
        'swftbCharProhibited
        '
        Me.swftbCharProhibited.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbCharProhibited.Location = New System.Drawing.Point(6, 27)
        Me.swftbCharProhibited.Name = "swftbCharProhibited"
        Me.swftbCharProhibited.Size = New System.Drawing.Size(453, 20)
        Me.swftbCharProhibited.TabIndex = 2
        '
        'swflCharProhibited
        '
        Me.swflCharProhibited.AutoSize = True
        Me.swflCharProhibited.Location = New System.Drawing.Point(3, 6)
        Me.swflCharProhibited.Name = "swflCharProhibited"
        Me.swflCharProhibited.Size = New System.Drawing.Size(208, 13)
        Me.swflCharProhibited.TabIndex = 1
        Me.swflCharProhibited.Text = "Liste des caractères interdits (Séparateur ;)"
        '
        'PDMReport_swfpBOMLatest
        '
        Me.PDMReport_swfpBOMLatest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpBOMLatest.Controls.Add(Me.swftbExtBomLatest)
        Me.PDMReport_swfpBOMLatest.Controls.Add(Me.swflListExt)
        Me.PDMReport_swfpBOMLatest.Controls.Add(Me.swfcbFirstLevel)
        Me.PDMReport_swfpBOMLatest.Location = New System.Drawing.Point(27, 65)
        Me.PDMReport_swfpBOMLatest.Name = "PDMReport_swfpBOMLatest"
        Me.PDMReport_swfpBOMLatest.Size = New System.Drawing.Size(465, 85)
        Me.PDMReport_swfpBOMLatest.TabIndex = 39
        Me.PDMReport_swfpBOMLatest.Visible = False
        '
        'swftbExtBomLatest
        '
        Me.swftbExtBomLatest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbExtBomLatest.Location = New System.Drawing.Point(239, 40)
        Me.swftbExtBomLatest.Name = "swftbExtBomLatest"
        Me.swftbExtBomLatest.Size = New System.Drawing.Size(214, 20)
        Me.swftbExtBomLatest.TabIndex = 2
        '
        'swflListExt
        '
        Me.swflListExt.AutoSize = True
        Me.swflListExt.Location = New System.Drawing.Point(8, 43)
        Me.swflListExt.Name = "swflListExt"
        Me.swflListExt.Size = New System.Drawing.Size(220, 13)
        Me.swflListExt.TabIndex = 1
        Me.swflListExt.Text = "Liste des extensions à anaylser (Séparateur ;)"
        '
        'swfcbFirstLevel
        '
        Me.swfcbFirstLevel.AutoSize = True
        Me.swfcbFirstLevel.Location = New System.Drawing.Point(8, 13)
        Me.swfcbFirstLevel.Name = "swfcbFirstLevel"
        Me.swfcbFirstLevel.Size = New System.Drawing.Size(208, 17)
        Me.swfcbFirstLevel.TabIndex = 0
        Me.swfcbFirstLevel.Text = "Analyse du premier niveau uniquement"
        Me.swfcbFirstLevel.UseVisualStyleBackColor = True
        '
        'PDMReport_swfpSizeOfProject
        '
        Me.PDMReport_swfpSizeOfProject.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpSizeOfProject.Controls.Add(Me.swftsIcoProjects)
        Me.PDMReport_swfpSizeOfProject.Controls.Add(Me.swflbProjects)
        Me.PDMReport_swfpSizeOfProject.Location = New System.Drawing.Point(23, 60)
        Me.PDMReport_swfpSizeOfProject.Name = "PDMReport_swfpSizeOfProject"
        Me.PDMReport_swfpSizeOfProject.Size = New System.Drawing.Size(474, 278)
        Me.PDMReport_swfpSizeOfProject.TabIndex = 12
        Me.PDMReport_swfpSizeOfProject.Visible = False
        '
        'swftsIcoProjects
        '
        Me.swftsIcoProjects.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIcoProjects.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsAddProject, Me.swftsDeleteProject})
        Me.swftsIcoProjects.Location = New System.Drawing.Point(4, 1)
        Me.swftsIcoProjects.Name = "swftsIcoProjects"
        Me.swftsIcoProjects.Size = New System.Drawing.Size(58, 25)
        Me.swftsIcoProjects.TabIndex = 38
        Me.swftsIcoProjects.Text = "ToolStrip1"
        '
        'swftsAddProject
        '
        Me.swftsAddProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddProject.Image = CType(resources.GetObject("swftsAddProject.Image"), System.Drawing.Image)
        Me.swftsAddProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddProject.Name = "swftsAddProject"
        Me.swftsAddProject.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddProject.Text = "ToolStripButton1"
        Me.swftsAddProject.ToolTipText = "Ajouter une colonne"
        '
        'swftsDeleteProject
        '
        Me.swftsDeleteProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsDeleteProject.Image = CType(resources.GetObject("swftsDeleteProject.Image"), System.Drawing.Image)
        Me.swftsDeleteProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsDeleteProject.Name = "swftsDeleteProject"
        Me.swftsDeleteProject.Size = New System.Drawing.Size(23, 22)
        Me.swftsDeleteProject.Text = "ToolStripButton1"
        Me.swftsDeleteProject.ToolTipText = "Supprimer la/les colonne(s) sélectionnée(s)"
        '
        'swflbProjects
        '
        Me.swflbProjects.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflbProjects.FormattingEnabled = True
        Me.swflbProjects.Location = New System.Drawing.Point(4, 31)
        Me.swflbProjects.Name = "swflbProjects"
        Me.swflbProjects.ScrollAlwaysVisible = True
        Me.swflbProjects.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.swflbProjects.Size = New System.Drawing.Size(464, 225)
        Me.swflbProjects.TabIndex = 0
        '
        'PDMReport_swftsDelete
        '
        Me.PDMReport_swftsDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swftsDelete.Enabled = False
        Me.PDMReport_swftsDelete.Image = My.Resources.Resources.delete
        Me.PDMReport_swftsDelete.Location = New System.Drawing.Point(373, 30)
        Me.PDMReport_swftsDelete.Name = "PDMReport_swftsDelete"
        Me.PDMReport_swftsDelete.Size = New System.Drawing.Size(32, 26)
        Me.PDMReport_swftsDelete.TabIndex = 40
        Me.PDMReport_swftsDelete.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.swflQueries, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.swfcbQueries, 1, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(23, 29)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(346, 29)
        Me.TableLayoutPanel8.TabIndex = 39
        '
        'swflQueries
        '
        Me.swflQueries.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflQueries.AutoSize = True
        Me.swflQueries.Location = New System.Drawing.Point(3, 8)
        Me.swflQueries.Name = "swflQueries"
        Me.swflQueries.Size = New System.Drawing.Size(59, 13)
        Me.swflQueries.TabIndex = 1
        Me.swflQueries.Text = "Requêtes :"
        '
        'swfcbQueries
        '
        Me.swfcbQueries.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbQueries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbQueries.FormattingEnabled = True
        Me.swfcbQueries.Location = New System.Drawing.Point(68, 4)
        Me.swfcbQueries.Name = "swfcbQueries"
        Me.swfcbQueries.Size = New System.Drawing.Size(275, 21)
        Me.swfcbQueries.TabIndex = 5
        '
        'PDMReport_swfpNoSetting
        '
        Me.PDMReport_swfpNoSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpNoSetting.Controls.Add(Me.PDMReport_Label7)
        Me.PDMReport_swfpNoSetting.Location = New System.Drawing.Point(23, 60)
        Me.PDMReport_swfpNoSetting.Name = "PDMReport_swfpNoSetting"
        Me.PDMReport_swfpNoSetting.Size = New System.Drawing.Size(474, 51)
        Me.PDMReport_swfpNoSetting.TabIndex = 8
        Me.PDMReport_swfpNoSetting.Visible = False
        '
        'PDMReport_Label7
        '
        Me.PDMReport_Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PDMReport_Label7.Location = New System.Drawing.Point(9, 13)
        Me.PDMReport_Label7.Name = "PDMReport_Label7"
        Me.PDMReport_Label7.Size = New System.Drawing.Size(462, 23)
        Me.PDMReport_Label7.TabIndex = 0
        Me.PDMReport_Label7.Text = "Aucun paramètre necessaire pour cette requête..!"
        Me.PDMReport_Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PDMReport_swfpRevisions
        '
        Me.PDMReport_swfpRevisions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpRevisions.Controls.Add(Me.TableLayoutPanel1)
        Me.PDMReport_swfpRevisions.Controls.Add(Me.PDMReport_Label12)
        Me.PDMReport_swfpRevisions.Location = New System.Drawing.Point(23, 60)
        Me.PDMReport_swfpRevisions.Name = "PDMReport_swfpRevisions"
        Me.PDMReport_swfpRevisions.Size = New System.Drawing.Size(474, 118)
        Me.PDMReport_swfpRevisions.TabIndex = 10
        Me.PDMReport_swfpRevisions.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PDMReport_Label11, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PDMReport_Button2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PDMReport_Label10, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(472, 76)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Location = New System.Drawing.Point(123, 35)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(306, 20)
        Me.TextBox2.TabIndex = 3
        '
        'PDMReport_Label11
        '
        Me.PDMReport_Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label11.AutoSize = True
        Me.PDMReport_Label11.Location = New System.Drawing.Point(3, 38)
        Me.PDMReport_Label11.Name = "PDMReport_Label11"
        Me.PDMReport_Label11.Size = New System.Drawing.Size(114, 13)
        Me.PDMReport_Label11.TabIndex = 4
        Me.PDMReport_Label11.Text = "Nom du/des fichier(s) :"
        '
        'PDMReport_Button2
        '
        Me.PDMReport_Button2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PDMReport_Button2.Location = New System.Drawing.Point(436, 3)
        Me.PDMReport_Button2.Name = "PDMReport_Button2"
        Me.PDMReport_Button2.Size = New System.Drawing.Size(33, 24)
        Me.PDMReport_Button2.TabIndex = 2
        Me.PDMReport_Button2.Text = "..."
        Me.PDMReport_Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(123, 5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(306, 20)
        Me.TextBox1.TabIndex = 1
        '
        'PDMReport_Label10
        '
        Me.PDMReport_Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_Label10.AutoSize = True
        Me.PDMReport_Label10.Location = New System.Drawing.Point(3, 8)
        Me.PDMReport_Label10.Name = "PDMReport_Label10"
        Me.PDMReport_Label10.Size = New System.Drawing.Size(48, 13)
        Me.PDMReport_Label10.TabIndex = 0
        Me.PDMReport_Label10.Text = "Dossier :"
        '
        'PDMReport_Label12
        '
        Me.PDMReport_Label12.AutoSize = True
        Me.PDMReport_Label12.Location = New System.Drawing.Point(77, 90)
        Me.PDMReport_Label12.Name = "PDMReport_Label12"
        Me.PDMReport_Label12.Size = New System.Drawing.Size(150, 13)
        Me.PDMReport_Label12.TabIndex = 5
        Me.PDMReport_Label12.Text = "(le caractère * peut être utilisé)"
        '
        'PDMReport_swfpDeleteFiles
        '
        Me.PDMReport_swfpDeleteFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PDMReport_swfpDeleteFiles.Controls.Add(Me.TableLayoutPanel3)
        Me.PDMReport_swfpDeleteFiles.Location = New System.Drawing.Point(23, 60)
        Me.PDMReport_swfpDeleteFiles.Name = "PDMReport_swfpDeleteFiles"
        Me.PDMReport_swfpDeleteFiles.Size = New System.Drawing.Size(471, 103)
        Me.PDMReport_swfpDeleteFiles.TabIndex = 9
        Me.PDMReport_swfpDeleteFiles.Visible = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.PDMReport_swftbFolder, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.PDMReport_Button1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swftbFolder, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 5)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(466, 35)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'PDMReport_swftbFolder
        '
        Me.PDMReport_swftbFolder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PDMReport_swftbFolder.AutoSize = True
        Me.PDMReport_swftbFolder.Location = New System.Drawing.Point(3, 11)
        Me.PDMReport_swftbFolder.Name = "PDMReport_swftbFolder"
        Me.PDMReport_swftbFolder.Size = New System.Drawing.Size(48, 13)
        Me.PDMReport_swftbFolder.TabIndex = 0
        Me.PDMReport_swftbFolder.Text = "Dossier :"
        '
        'PDMReport_Button1
        '
        Me.PDMReport_Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PDMReport_Button1.Location = New System.Drawing.Point(429, 4)
        Me.PDMReport_Button1.Name = "PDMReport_Button1"
        Me.PDMReport_Button1.Size = New System.Drawing.Size(33, 26)
        Me.PDMReport_Button1.TabIndex = 13
        Me.PDMReport_Button1.Text = "..."
        Me.PDMReport_Button1.UseVisualStyleBackColor = True
        '
        'swftbFolder
        '
        Me.swftbFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbFolder.Location = New System.Drawing.Point(57, 7)
        Me.swftbFolder.Name = "swftbFolder"
        Me.swftbFolder.Size = New System.Drawing.Size(366, 20)
        Me.swftbFolder.TabIndex = 1
        '
        'swfbAdd
        '
        Me.swfbAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAdd.Enabled = False
        Me.swfbAdd.Location = New System.Drawing.Point(409, 30)
        Me.swfbAdd.Name = "swfbAdd"
        Me.swfbAdd.Size = New System.Drawing.Size(88, 26)
        Me.swfbAdd.TabIndex = 8
        Me.swfbAdd.Text = "Ajouter"
        Me.swfbAdd.UseVisualStyleBackColor = True
        '
        'ucAddQuery2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ucAddQuery2"
        Me.Size = New System.Drawing.Size(504, 518)
        Me.swfcmsListQueries.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PDMReport_UserPanel_UserList.ResumeLayout(False)
        Me.PDMReport_UserPanel_ParamQuery.ResumeLayout(False)
        Me.PDMReport_swfpWasInState.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.PDMReport_swfpCustomQuery.ResumeLayout(False)
        Me.PDMReport_swfpCustomQuery.PerformLayout()
        Me.PDMReport_swfpCheckOutFiles.ResumeLayout(False)
        Me.PDMReport_swfpCheckOutFiles.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.PDMReport_swfpOutVault.ResumeLayout(False)
        Me.PDMReport_swfpOutVault.PerformLayout()
        Me.PDMReport_swfpVariable.ResumeLayout(False)
        Me.PDMReport_swfpVariable.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        CType(Me.PictureBox_VaultLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.PDMReport_swfpDuplicate.ResumeLayout(False)
        Me.PDMReport_swfpDuplicate.PerformLayout()
        Me.PDMReport_swfpGoToState.ResumeLayout(False)
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.PDMReport_swfpTasks.ResumeLayout(False)
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.PDMReport_swfpAllOperationsUser.ResumeLayout(False)
        Me.PDMReport_swfpAllOperationsUser.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.PDMReport_swfpBomBadStatus.ResumeLayout(False)
        Me.PDMReport_swfpBomBadStatus.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PDMReport_swfpVerifyName.ResumeLayout(False)
        Me.PDMReport_swfp3Din3D.ResumeLayout(False)
        Me.PDMReport_swfpDrw3D.ResumeLayout(False)
        Me.PDMReport_swfpCharProhibited.ResumeLayout(False)
        Me.PDMReport_swfpCharProhibited.PerformLayout()
        Me.PDMReport_swfpBOMLatest.ResumeLayout(False)
        Me.PDMReport_swfpBOMLatest.PerformLayout()
        Me.PDMReport_swfpSizeOfProject.ResumeLayout(False)
        Me.PDMReport_swfpSizeOfProject.PerformLayout()
        Me.swftsIcoProjects.ResumeLayout(False)
        Me.swftsIcoProjects.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.PDMReport_swfpNoSetting.ResumeLayout(False)
        Me.PDMReport_swfpRevisions.ResumeLayout(False)
        Me.PDMReport_swfpRevisions.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PDMReport_swfpDeleteFiles.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
