Namespace myPDMtools
Partial Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>Frees the components the form created.</summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the dialog's controls: the option tree on the left, one tab page per tool on the
    ''' right (in the order the tree selects them), the other parts' option pages on their tabs,
    ''' and the OK/Cancel and export/import buttons below.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.swfbSelectPathPDF = New System.Windows.Forms.Button()
        Me.swfpLevel = New System.Windows.Forms.Panel()
        Me.swfrbDetail = New System.Windows.Forms.RadioButton()
        Me.swfrbLevel = New System.Windows.Forms.RadioButton()
        Me.swfcbAddColumn = New System.Windows.Forms.CheckBox()
        Me.tpDynamicList = New System.Windows.Forms.TabPage()
        Me.CuGroup1 = New DynamicList_2014.cuGroup()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbSelectReport = New System.Windows.Forms.Button()
        Me.swftbGlobReport = New System.Windows.Forms.TextBox()
        Me.swftvOptions = New System.Windows.Forms.TreeView()
        Me.tpPDMSearch = New System.Windows.Forms.TabPage()
        Me.CuControlPDMSearch1 = New PDMSearch_2014.cuControlPDMSearch()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.lbSQL_Server = New System.Windows.Forms.Label()
        Me.lbSQL_PassWord = New System.Windows.Forms.Label()
        Me.swftbUserSQL = New System.Windows.Forms.TextBox()
        Me.swftbPassWord_sa = New System.Windows.Forms.TextBox()
        Me.swflLanguage = New System.Windows.Forms.Label()
        Me.ComboBoxLanguage = New System.Windows.Forms.ComboBox()
        Me.tpPDMCheck = New System.Windows.Forms.TabPage()
        Me.tpCopyLink = New System.Windows.Forms.TabPage()
        Me.CuCopyLink1 = New TorteLin.CopyLink.cuCopyLink()
        Me.swfbLoadData = New System.Windows.Forms.Button()
        Me.swfbSaveData = New System.Windows.Forms.Button()
        Me.swfupFav = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TpAccess = New System.Windows.Forms.TabPage()
        Me.swfupAcces = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflAccess = New System.Windows.Forms.Label()
        Me.swflvAccessOptions = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.Groupes = New System.Windows.Forms.ColumnHeader()
        Me.tpSerialNumber = New System.Windows.Forms.TabPage()
        Me.CuOptions = New CacheRefresh.cuOptions()
        Me.swftxtNameMenuAdvancedBOM = New System.Windows.Forms.TextBox()
        Me.swftxtNameMenuPDMRebuild = New System.Windows.Forms.TextBox()
        Me.tpPDMProperties = New System.Windows.Forms.TabPage()
        Me.PDMProperties_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbPDMPropertiesStart = New System.Windows.Forms.Button()
        Me.swftxtNameMenuPDMProperties = New System.Windows.Forms.TextBox()
        Me.PDMProperties_swfcbActivate = New System.Windows.Forms.CheckBox()
        Me.swfcbCheckState = New System.Windows.Forms.CheckBox()
        Me.upPDMRebuildStat = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.swfbDeleteState = New System.Windows.Forms.Button()
        Me.swfbAddState = New System.Windows.Forms.Button()
        Me.swflvState = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.tpDataRecovery = New System.Windows.Forms.TabPage()
        Me.swfcbAdvancedBOMForceUser = New System.Windows.Forms.CheckBox()
        Me.swfpUserAdvancedBOM = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftxtPasswordAdvancedBOM = New System.Windows.Forms.TextBox()
        Me.swftxtuserAdvancedBOM = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tpViewer = New System.Windows.Forms.TabPage()
        Me.UpOptionsViewer = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflRangeNameMenu = New System.Windows.Forms.Label()
        Me.swflRangeNameMenu1 = New System.Windows.Forms.Label()
        Me.Viewer_swfcbShowAttribut = New System.Windows.Forms.CheckBox()
        Me.Viewer_swfcbShowToolbar = New System.Windows.Forms.CheckBox()
        Me.upPDMViewerAttribut = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UpViewer = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Viewer_NameContext = New System.Windows.Forms.TextBox()
        Me.Viewer_ActiveContextMenu = New System.Windows.Forms.CheckBox()
        Me.Viewer_swfuccName001 = New myPDMStandard2013.ucConcatFileName()
        Me.upViewerForm = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfrbOpenAllInstance = New System.Windows.Forms.RadioButton()
        Me.swfrbOpenInstanceUnique = New System.Windows.Forms.RadioButton()
        Me.swfnudNumberProperties = New System.Windows.Forms.NumericUpDown()
        Me.ViewerlgNumber = New System.Windows.Forms.Label()
        Me.swpViewerAttribut = New System.Windows.Forms.Panel()
        Me.swflViewerLigne001 = New System.Windows.Forms.Label()
        Me.swfcbViewerConfigOrPerso = New System.Windows.Forms.CheckBox()
        Me.UserPanel5 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.tpPDMReport = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.UcPDMReport1 = New PDMReport.ucPDMReport()
        Me.CuControlPDMCheck1 = New PDMCheck.cuControlPDMCheck()
        Me.swfcbRecurcive = New System.Windows.Forms.CheckBox()
        Me.tpDocBundle = New System.Windows.Forms.TabPage()
        Me.UpDocBundle = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftxtNameMenuDocBundle = New System.Windows.Forms.TextBox()
        Me.swfcbActiveDocBundle = New System.Windows.Forms.CheckBox()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.CuSerialNumber1 = New TorteLin.SerialNumber.cuSerialNumber()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflDocBundleFavorite = New System.Windows.Forms.Label()
        Me.swfcbDocBundleFavorites = New System.Windows.Forms.ComboBox()
        Me.tpTraceWorkflow = New System.Windows.Forms.TabPage()
        Me.epdmTraceWorkflowUserPanel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftxtNameMenuEpdmTraceWorkflow = New System.Windows.Forms.TextBox()
        Me.swfcbEpdmTraceWorkflow = New System.Windows.Forms.CheckBox()
        Me.upPathTask = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbSelectTask = New System.Windows.Forms.Button()
        Me.swftbGlobTask = New System.Windows.Forms.TextBox()
        Me.tpRangeCounter = New System.Windows.Forms.TabPage()
        Me.swfUpRangeCounter = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Range_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftbContextMenuRangeImport = New System.Windows.Forms.TextBox()
        Me.swfcbActiveImportRange = New System.Windows.Forms.CheckBox()
        Me.Range_UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbLstCounter = New System.Windows.Forms.ComboBox()
        Me.swfcbRangeForceCounter = New System.Windows.Forms.CheckBox()
        Me.swftbContextMenuRange = New System.Windows.Forms.TextBox()
        Me.swfcbActiveRange = New System.Windows.Forms.CheckBox()
        Me.Range_UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Range_Label2 = New System.Windows.Forms.Label()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfmcpOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfupAdvancedBom = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftbOptions = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.UserPanel4 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.tpAdvancedBOM = New System.Windows.Forms.TabPage()
        Me.tpCacheRefresh = New System.Windows.Forms.TabPage()
        Me.swfcbCreateLog = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.swftxtPathLog = New System.Windows.Forms.TextBox()
        Me.swfbSelectPathLog = New System.Windows.Forms.Button()
        Me.swfnudDayLog = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CmsListViewMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfcbActiveAvancedBOM = New System.Windows.Forms.CheckBox()
        Me.swfupAdvancedBomOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swftxtExportPathPDF = New System.Windows.Forms.TextBox()
        Me.swftxtExportPathBOM = New System.Windows.Forms.TextBox()
        Me.AdvancedBOMLabel1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tpPDMRebuild = New System.Windows.Forms.TabPage()
        Me.swfcuPDMRebuild = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfckPDMRebuild = New System.Windows.Forms.CheckBox()
        Me.swfcuPDMRebuildState = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflstImage = New System.Windows.Forms.ImageList(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swfupLicence = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfbShowLicence = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfSeparateur = New System.Windows.Forms.TextBox()
        Me.swflSeparateur = New System.Windows.Forms.Label()
        Me.swftxtPathPDF = New myPDMStandard2013.ucConcatFileName()
        Me.swftxtNamePDF = New myPDMStandard2013.ucConcatFileName()
        Me.swfcbAddAuto = New System.Windows.Forms.CheckBox()
        Me.upPDMRebuildAuto = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfSelectFolder = New System.Windows.Forms.RadioButton()
        Me.swfAllFolder = New System.Windows.Forms.RadioButton()
        Me.swfpFolderRebuild = New System.Windows.Forms.Panel()
        Me.swfbRemoveFolder = New System.Windows.Forms.Button()
        Me.swfbAddFolder = New System.Windows.Forms.Button()
        Me.swftvFolderRebuild = New System.Windows.Forms.TreeView()
        Me.swflvFolder = New System.Windows.Forms.ImageList(Me.components)
        Me.swftbPDMRComment = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.swfbSelectPathExportPDF = New System.Windows.Forms.Button()
        Me.swfbSelectPathBOM = New System.Windows.Forms.Button()
        Me.swflvAccessOptionsRange = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.TpSmartCounter = New System.Windows.Forms.TabPage()
        Me.swfpbHelpAdvancedBOM = New System.Windows.Forms.PictureBox()
        Me.swfpbLicence = New System.Windows.Forms.PictureBox()
        Me.swfpbOptions = New System.Windows.Forms.PictureBox()
        Me.swfpbPDMrebuild = New System.Windows.Forms.PictureBox()
        Me.swfpbPDMViewer = New System.Windows.Forms.PictureBox()
        Me.sfpbDocBundle = New System.Windows.Forms.PictureBox()
        Me.swfpbTraceWorkflow = New System.Windows.Forms.PictureBox()
        Me.swfpbPDMproperties = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.UcDataRecovery1 = New TorteLin.DataRecovery.ucDataRecovery()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ListOfMsgModelsUc1 = New myPDMStandard2013.ListOfMsgModelsUc()
        Me.swfcbNotification = New System.Windows.Forms.CheckBox()
        Me.swfcbPDMRebuildReplace = New System.Windows.Forms.CheckBox()
        Me.swflPDMRebuildVSW = New System.Windows.Forms.Label()
        Me.swfbVersionSW = New System.Windows.Forms.ComboBox()
        Me.swfbTestConnection = New System.Windows.Forms.Button()
        Me.tpPDMPropertiesCard = New System.Windows.Forms.TabPage()
        Me.UcPdmPropertiesCardSetupPage = New TorteLin._PDMPropertiesCard.UcPdmPropertiesCardSetupPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflRefEDRW = New System.Windows.Forms.Label()
        Me.swfbGetRefEDRW = New System.Windows.Forms.Button()
        Me.TpDragToPDM = New System.Windows.Forms.TabPage()
        Me.UcDragToPDMSetupPage = New DragToPDM.Controls.UcDragToPDMSetupPage()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.General_VersionSW = New System.Windows.Forms.ComboBox()
        Me.lVersionSW = New System.Windows.Forms.Label()
        Me.swfLoad = New System.Windows.Forms.Label()
        Me.swlRebuildTypeSW = New System.Windows.Forms.Label()
        Me.swfcbRebuild = New System.Windows.Forms.ComboBox()
        Me.swfcbExtractDependencies = New System.Windows.Forms.CheckBox()
        Me.tpPDMOutsourcing = New System.Windows.Forms.TabPage()
        Me.tpPDMOutsourcingAccessGroups = New System.Windows.Forms.TabPage()
        Me.UcOutsourcingOptionAccessGroups = New PDMOutsourcing.Controls.UcOutsourcingOptionAccessGroups()
        Me.ucOutsourcingOptions = New PDMOutsourcing.Controls.UcOutsourcingOptions()
        Me.tpCardActions = New System.Windows.Forms.TabPage()
        Me.ucCardActionsConfiguration = New CardActions.Forms.ucCardActionsConfiguration()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfckbShowLegacyTools = New System.Windows.Forms.CheckBox()
        Me.swfTitle = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.swftbOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'title
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(900, 65)
        Me.ElementHost1.Child = Me.swfTitle
        '
        'option tree: the node names are the keys swftvOptions_AfterSelect selects the tabs by
        '
        Dim node0 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("0", "General")
        Dim node0_0 As System.Windows.Forms.TreeNode = node0.Nodes.Add("0.0", "Access")
        Dim node0_1 As System.Windows.Forms.TreeNode = node0.Nodes.Add("0.1", "SmartCounter")
        Dim node0_1_0 As System.Windows.Forms.TreeNode = node0_1.Nodes.Add("0.1.0", "Reservation")
        Dim node0_2 As System.Windows.Forms.TreeNode = node0.Nodes.Add("0.2", "Updates")
        Dim node1 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("1", "AdvancedBOM")
        Dim node2 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("2", "CacheRefresh")
        Dim node3 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("3", "PDMRebuild")
        Dim node5 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("5", "DataRecovery")
        Dim node5_0 As System.Windows.Forms.TreeNode = node5.Nodes.Add("5.0", "Access")
        Dim node6 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("6", "PDMSearch")
        Dim node8 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("8", "CopyLink")
        Dim node10 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("10", "PDMProperties")
        Dim node10_0 As System.Windows.Forms.TreeNode = node10.Nodes.Add("10.0", "Access")
        Dim node11 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("11", "PDMViewer")
        Dim node12 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("12", "PDMReport")
        Dim node13 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("13", "DocBundle")
        Dim node14 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("14", "TraceWorkflow")
        Dim node15 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("15", "PDMMessage")
        Dim node16 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("16", "PDMPropertiesCard")
        Dim node17 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("17", "DragToPDM")
        Dim node18 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("18", "PDMOutsourcing")
        Dim node18_0 As System.Windows.Forms.TreeNode = node18.Nodes.Add("18.0", "Access")
        Dim node19 As System.Windows.Forms.TreeNode = Me.swftvOptions.Nodes.Add("19", "CardActions")
        Me.swftvOptions.Dock = System.Windows.Forms.DockStyle.Left
        Me.swftvOptions.HideSelection = False
        Me.swftvOptions.ImageList = Me.swflstImage
        Me.swftvOptions.Name = "swftvOptions"
        Me.swftvOptions.Size = New System.Drawing.Size(200, 600)
        Me.swflstImage.ImageSize = New System.Drawing.Size(16, 16)
        Me.swflvFolder.ImageSize = New System.Drawing.Size(16, 16)
        '
        'tabs
        '
        Me.swftbOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swftbOptions.Name = "swftbOptions"
        Me.swftbOptions.Controls.Add(Me.tpGeneral)
        Me.swftbOptions.Controls.Add(Me.tpAdvancedBOM)
        Me.swftbOptions.Controls.Add(Me.tpCacheRefresh)
        Me.swftbOptions.Controls.Add(Me.tpPDMRebuild)
        Me.swftbOptions.Controls.Add(Me.tpDynamicList)
        Me.swftbOptions.Controls.Add(Me.tpPDMSearch)
        Me.swftbOptions.Controls.Add(Me.tpPDMCheck)
        Me.swftbOptions.Controls.Add(Me.tpCopyLink)
        Me.swftbOptions.Controls.Add(Me.tpSerialNumber)
        Me.swftbOptions.Controls.Add(Me.TpAccess)
        Me.swftbOptions.Controls.Add(Me.tpPDMProperties)
        Me.swftbOptions.Controls.Add(Me.tpDataRecovery)
        Me.swftbOptions.Controls.Add(Me.tpViewer)
        Me.swftbOptions.Controls.Add(Me.tpPDMReport)
        Me.swftbOptions.Controls.Add(Me.tpDocBundle)
        Me.swftbOptions.Controls.Add(Me.tpTraceWorkflow)
        Me.swftbOptions.Controls.Add(Me.tpRangeCounter)
        Me.swftbOptions.Controls.Add(Me.TpSmartCounter)
        Me.swftbOptions.Controls.Add(Me.TabPage1)
        Me.swftbOptions.Controls.Add(Me.tpPDMPropertiesCard)
        Me.swftbOptions.Controls.Add(Me.TpDragToPDM)
        Me.swftbOptions.Controls.Add(Me.tpPDMOutsourcing)
        Me.swftbOptions.Controls.Add(Me.tpPDMOutsourcingAccessGroups)
        Me.swftbOptions.Controls.Add(Me.tpCardActions)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.AutoScroll = True
        Me.swfmcpOptions.Name = "swfmcpOptions"
        Me.swfmcpOptions.Text = "Options"
        Me.swfmcpOptions.Location = New System.Drawing.Point(3, 3)
        Me.swfmcpOptions.Size = New System.Drawing.Size(560, 28)
        Me.tpGeneral.Controls.Add(Me.swfmcpOptions)
        Me.UserPanel4.Name = "UserPanel4"
        Me.UserPanel4.Text = "Log"
        Me.UserPanel4.Location = New System.Drawing.Point(3, 34)
        Me.UserPanel4.Size = New System.Drawing.Size(560, 28)
        Me.tpGeneral.Controls.Add(Me.UserPanel4)
        Me.swfpbOptions.Name = "swfpbOptions"
        Me.swfpbOptions.Location = New System.Drawing.Point(3, 65)
        Me.swfpbOptions.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfpbOptions)
        Me.swfcbCreateLog.Name = "swfcbCreateLog"
        Me.swfcbCreateLog.Text = "Create a log file"
        Me.swfcbCreateLog.Location = New System.Drawing.Point(3, 92)
        Me.swfcbCreateLog.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfcbCreateLog)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Log folder"
        Me.Label11.Location = New System.Drawing.Point(3, 119)
        Me.Label11.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.Label11)
        Me.swftxtPathLog.Name = "swftxtPathLog"
        Me.swftxtPathLog.Location = New System.Drawing.Point(3, 146)
        Me.swftxtPathLog.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swftxtPathLog)
        Me.swfbSelectPathLog.Name = "swfbSelectPathLog"
        Me.swfbSelectPathLog.Location = New System.Drawing.Point(3, 173)
        Me.swfbSelectPathLog.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfbSelectPathLog)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Days to keep"
        Me.Label17.Location = New System.Drawing.Point(3, 200)
        Me.Label17.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.Label17)
        Me.swfnudDayLog.Name = "swfnudDayLog"
        Me.swfnudDayLog.Location = New System.Drawing.Point(3, 227)
        Me.swfnudDayLog.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfnudDayLog)
        Me.swflLanguage.Name = "swflLanguage"
        Me.swflLanguage.Text = "Language"
        Me.swflLanguage.Location = New System.Drawing.Point(3, 254)
        Me.swflLanguage.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swflLanguage)
        Me.ComboBoxLanguage.Name = "ComboBoxLanguage"
        Me.ComboBoxLanguage.Location = New System.Drawing.Point(3, 281)
        Me.ComboBoxLanguage.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.ComboBoxLanguage)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.Text = "SQL Server"
        Me.UserPanel2.Location = New System.Drawing.Point(3, 308)
        Me.UserPanel2.Size = New System.Drawing.Size(560, 28)
        Me.tpGeneral.Controls.Add(Me.UserPanel2)
        Me.lbSQL_Server.Name = "lbSQL_Server"
        Me.lbSQL_Server.Text = "User"
        Me.lbSQL_Server.Location = New System.Drawing.Point(3, 339)
        Me.lbSQL_Server.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.lbSQL_Server)
        Me.swftbUserSQL.Name = "swftbUserSQL"
        Me.swftbUserSQL.Location = New System.Drawing.Point(3, 366)
        Me.swftbUserSQL.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swftbUserSQL)
        Me.lbSQL_PassWord.Name = "lbSQL_PassWord"
        Me.lbSQL_PassWord.Text = "Password"
        Me.lbSQL_PassWord.Location = New System.Drawing.Point(3, 393)
        Me.lbSQL_PassWord.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.lbSQL_PassWord)
        Me.swftbPassWord_sa.Name = "swftbPassWord_sa"
        Me.swftbPassWord_sa.Location = New System.Drawing.Point(3, 420)
        Me.swftbPassWord_sa.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swftbPassWord_sa)
        Me.swfbTestConnection.Name = "swfbTestConnection"
        Me.swfbTestConnection.Text = "Test the connection"
        Me.swfbTestConnection.Location = New System.Drawing.Point(3, 447)
        Me.swfbTestConnection.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfbTestConnection)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.Text = "Report folder"
        Me.UserPanel1.Location = New System.Drawing.Point(3, 474)
        Me.UserPanel1.Size = New System.Drawing.Size(560, 28)
        Me.tpGeneral.Controls.Add(Me.UserPanel1)
        Me.swftbGlobReport.Name = "swftbGlobReport"
        Me.swftbGlobReport.Location = New System.Drawing.Point(3, 505)
        Me.swftbGlobReport.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swftbGlobReport)
        Me.swfbSelectReport.Name = "swfbSelectReport"
        Me.swfbSelectReport.Location = New System.Drawing.Point(3, 532)
        Me.swfbSelectReport.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfbSelectReport)
        Me.upPathTask.Name = "upPathTask"
        Me.upPathTask.Text = "Task folder"
        Me.upPathTask.Location = New System.Drawing.Point(3, 559)
        Me.upPathTask.Size = New System.Drawing.Size(560, 28)
        Me.tpGeneral.Controls.Add(Me.upPathTask)
        Me.swftbGlobTask.Name = "swftbGlobTask"
        Me.swftbGlobTask.Location = New System.Drawing.Point(3, 590)
        Me.swftbGlobTask.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swftbGlobTask)
        Me.swfbSelectTask.Name = "swfbSelectTask"
        Me.swfbSelectTask.Location = New System.Drawing.Point(3, 617)
        Me.swfbSelectTask.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfbSelectTask)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(3, 644)
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.TableLayoutPanel16)
        Me.lVersionSW.Name = "lVersionSW"
        Me.lVersionSW.Text = "CAD version"
        Me.lVersionSW.Location = New System.Drawing.Point(3, 671)
        Me.lVersionSW.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.lVersionSW)
        Me.General_VersionSW.Name = "General_VersionSW"
        Me.General_VersionSW.Location = New System.Drawing.Point(3, 698)
        Me.General_VersionSW.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.General_VersionSW)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 725)
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.TableLayoutPanel9)
        Me.swflRefEDRW.Name = "swflRefEDRW"
        Me.swflRefEDRW.Text = "Viewer references"
        Me.swflRefEDRW.Location = New System.Drawing.Point(3, 752)
        Me.swflRefEDRW.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swflRefEDRW)
        Me.swfbGetRefEDRW.Name = "swfbGetRefEDRW"
        Me.swfbGetRefEDRW.Text = "Copy"
        Me.swfbGetRefEDRW.Location = New System.Drawing.Point(3, 779)
        Me.swfbGetRefEDRW.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfbGetRefEDRW)
        Me.swfcbNotification.Name = "swfcbNotification"
        Me.swfcbNotification.Text = "Notifications"
        Me.swfcbNotification.Location = New System.Drawing.Point(3, 806)
        Me.swfcbNotification.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfcbNotification)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(3, 833)
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.TableLayoutPanel17)
        Me.swfckbShowLegacyTools.Name = "swfckbShowLegacyTools"
        Me.swfckbShowLegacyTools.Text = "Show the legacy tools"
        Me.swfckbShowLegacyTools.Location = New System.Drawing.Point(3, 860)
        Me.swfckbShowLegacyTools.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfckbShowLegacyTools)
        Me.swfupLicence.Name = "swfupLicence"
        Me.swfupLicence.Text = "Licence"
        Me.swfupLicence.Location = New System.Drawing.Point(3, 887)
        Me.swfupLicence.Size = New System.Drawing.Size(560, 28)
        Me.tpGeneral.Controls.Add(Me.swfupLicence)
        Me.swfpbLicence.Name = "swfpbLicence"
        Me.swfpbLicence.Location = New System.Drawing.Point(3, 918)
        Me.swfpbLicence.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfpbLicence)
        Me.swfbShowLicence.Name = "swfbShowLicence"
        Me.swfbShowLicence.Text = "Licence"
        Me.swfbShowLicence.Location = New System.Drawing.Point(3, 945)
        Me.swfbShowLicence.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfbShowLicence)
        Me.swfLoad.Name = "swfLoad"
        Me.swfLoad.Text = "Loading..."
        Me.swfLoad.Location = New System.Drawing.Point(3, 972)
        Me.swfLoad.Size = New System.Drawing.Size(560, 24)
        Me.tpGeneral.Controls.Add(Me.swfLoad)
        Me.tpAdvancedBOM.Name = "tpAdvancedBOM"
        Me.tpAdvancedBOM.Text = "AdvancedBOM"
        Me.tpAdvancedBOM.AutoScroll = True
        Me.swfupAdvancedBom.Name = "swfupAdvancedBom"
        Me.swfupAdvancedBom.Text = "AdvancedBOM"
        Me.swfupAdvancedBom.Location = New System.Drawing.Point(3, 3)
        Me.swfupAdvancedBom.Size = New System.Drawing.Size(560, 28)
        Me.tpAdvancedBOM.Controls.Add(Me.swfupAdvancedBom)
        Me.swfpbHelpAdvancedBOM.Name = "swfpbHelpAdvancedBOM"
        Me.swfpbHelpAdvancedBOM.Location = New System.Drawing.Point(3, 34)
        Me.swfpbHelpAdvancedBOM.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfpbHelpAdvancedBOM)
        Me.swfcbActiveAvancedBOM.Name = "swfcbActiveAvancedBOM"
        Me.swfcbActiveAvancedBOM.Text = "Context menu"
        Me.swfcbActiveAvancedBOM.Location = New System.Drawing.Point(3, 61)
        Me.swfcbActiveAvancedBOM.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfcbActiveAvancedBOM)
        Me.swftxtNameMenuAdvancedBOM.Name = "swftxtNameMenuAdvancedBOM"
        Me.swftxtNameMenuAdvancedBOM.Location = New System.Drawing.Point(3, 88)
        Me.swftxtNameMenuAdvancedBOM.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swftxtNameMenuAdvancedBOM)
        Me.swfupAdvancedBomOptions.Name = "swfupAdvancedBomOptions"
        Me.swfupAdvancedBomOptions.Text = "Options"
        Me.swfupAdvancedBomOptions.Location = New System.Drawing.Point(3, 115)
        Me.swfupAdvancedBomOptions.Size = New System.Drawing.Size(560, 28)
        Me.tpAdvancedBOM.Controls.Add(Me.swfupAdvancedBomOptions)
        Me.AdvancedBOMLabel1.Name = "AdvancedBOMLabel1"
        Me.AdvancedBOMLabel1.Text = "BOM export folder"
        Me.AdvancedBOMLabel1.Location = New System.Drawing.Point(3, 146)
        Me.AdvancedBOMLabel1.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.AdvancedBOMLabel1)
        Me.swftxtExportPathBOM.Name = "swftxtExportPathBOM"
        Me.swftxtExportPathBOM.Location = New System.Drawing.Point(3, 173)
        Me.swftxtExportPathBOM.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swftxtExportPathBOM)
        Me.swfbSelectPathBOM.Name = "swfbSelectPathBOM"
        Me.swfbSelectPathBOM.Location = New System.Drawing.Point(3, 200)
        Me.swfbSelectPathBOM.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfbSelectPathBOM)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "PDF export folder"
        Me.Label10.Location = New System.Drawing.Point(3, 227)
        Me.Label10.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.Label10)
        Me.swftxtExportPathPDF.Name = "swftxtExportPathPDF"
        Me.swftxtExportPathPDF.Location = New System.Drawing.Point(3, 254)
        Me.swftxtExportPathPDF.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swftxtExportPathPDF)
        Me.swfbSelectPathExportPDF.Name = "swfbSelectPathExportPDF"
        Me.swfbSelectPathExportPDF.Location = New System.Drawing.Point(3, 281)
        Me.swfbSelectPathExportPDF.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfbSelectPathExportPDF)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "PDF folder"
        Me.Label9.Location = New System.Drawing.Point(3, 308)
        Me.Label9.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.Label9)
        Me.swftxtPathPDF.Name = "swftxtPathPDF"
        Me.swftxtPathPDF.Location = New System.Drawing.Point(3, 335)
        Me.swftxtPathPDF.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swftxtPathPDF)
        Me.swfbSelectPathPDF.Name = "swfbSelectPathPDF"
        Me.swfbSelectPathPDF.Location = New System.Drawing.Point(3, 362)
        Me.swfbSelectPathPDF.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfbSelectPathPDF)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "PDF name"
        Me.Label8.Location = New System.Drawing.Point(3, 389)
        Me.Label8.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.Label8)
        Me.swftxtNamePDF.Name = "swftxtNamePDF"
        Me.swftxtNamePDF.Location = New System.Drawing.Point(3, 416)
        Me.swftxtNamePDF.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swftxtNamePDF)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 443)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.TableLayoutPanel1)
        Me.swflSeparateur.Name = "swflSeparateur"
        Me.swflSeparateur.Text = "Separator"
        Me.swflSeparateur.Location = New System.Drawing.Point(3, 470)
        Me.swflSeparateur.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swflSeparateur)
        Me.swfSeparateur.Name = "swfSeparateur"
        Me.swfSeparateur.Location = New System.Drawing.Point(3, 497)
        Me.swfSeparateur.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfSeparateur)
        Me.swfpLevel.Name = "swfpLevel"
        Me.swfpLevel.Location = New System.Drawing.Point(3, 524)
        Me.swfpLevel.Size = New System.Drawing.Size(560, 30)
        Me.tpAdvancedBOM.Controls.Add(Me.swfpLevel)
        Me.swfrbLevel.Name = "swfrbLevel"
        Me.swfrbLevel.Text = "Levels"
        Me.swfrbLevel.Location = New System.Drawing.Point(3, 557)
        Me.swfrbLevel.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfrbLevel)
        Me.swfrbDetail.Name = "swfrbDetail"
        Me.swfrbDetail.Text = "Detail"
        Me.swfrbDetail.Location = New System.Drawing.Point(3, 584)
        Me.swfrbDetail.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfrbDetail)
        Me.swfcbAddColumn.Name = "swfcbAddColumn"
        Me.swfcbAddColumn.Text = "Add columns"
        Me.swfcbAddColumn.Location = New System.Drawing.Point(3, 611)
        Me.swfcbAddColumn.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfcbAddColumn)
        Me.swfcbRecurcive.Name = "swfcbRecurcive"
        Me.swfcbRecurcive.Text = "Recursive"
        Me.swfcbRecurcive.Location = New System.Drawing.Point(3, 638)
        Me.swfcbRecurcive.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfcbRecurcive)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Options"
        Me.Label7.Location = New System.Drawing.Point(3, 665)
        Me.Label7.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.Label7)
        Me.swfcbAdvancedBOMForceUser.Name = "swfcbAdvancedBOMForceUser"
        Me.swfcbAdvancedBOMForceUser.Text = "Log in as"
        Me.swfcbAdvancedBOMForceUser.Location = New System.Drawing.Point(3, 692)
        Me.swfcbAdvancedBOMForceUser.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swfcbAdvancedBOMForceUser)
        Me.swfpUserAdvancedBOM.Name = "swfpUserAdvancedBOM"
        Me.swfpUserAdvancedBOM.Location = New System.Drawing.Point(3, 719)
        Me.swfpUserAdvancedBOM.Size = New System.Drawing.Size(560, 28)
        Me.tpAdvancedBOM.Controls.Add(Me.swfpUserAdvancedBOM)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "User"
        Me.Label15.Location = New System.Drawing.Point(3, 750)
        Me.Label15.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.Label15)
        Me.swftxtuserAdvancedBOM.Name = "swftxtuserAdvancedBOM"
        Me.swftxtuserAdvancedBOM.Location = New System.Drawing.Point(3, 777)
        Me.swftxtuserAdvancedBOM.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swftxtuserAdvancedBOM)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Password"
        Me.Label16.Location = New System.Drawing.Point(3, 804)
        Me.Label16.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.Label16)
        Me.swftxtPasswordAdvancedBOM.Name = "swftxtPasswordAdvancedBOM"
        Me.swftxtPasswordAdvancedBOM.Location = New System.Drawing.Point(3, 831)
        Me.swftxtPasswordAdvancedBOM.Size = New System.Drawing.Size(560, 24)
        Me.tpAdvancedBOM.Controls.Add(Me.swftxtPasswordAdvancedBOM)
        Me.tpCacheRefresh.Name = "tpCacheRefresh"
        Me.tpCacheRefresh.Text = "CacheRefresh"
        Me.tpCacheRefresh.AutoScroll = True
        Me.CuOptions.Name = "CuOptions"
        Me.CuOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpCacheRefresh.Controls.Add(Me.CuOptions)
        Me.tpPDMRebuild.Name = "tpPDMRebuild"
        Me.tpPDMRebuild.Text = "PDMRebuild"
        Me.tpPDMRebuild.AutoScroll = True
        Me.swfcuPDMRebuild.Name = "swfcuPDMRebuild"
        Me.swfcuPDMRebuild.Text = "PDMRebuild"
        Me.swfcuPDMRebuild.Location = New System.Drawing.Point(3, 3)
        Me.swfcuPDMRebuild.Size = New System.Drawing.Size(560, 28)
        Me.tpPDMRebuild.Controls.Add(Me.swfcuPDMRebuild)
        Me.swfpbPDMrebuild.Name = "swfpbPDMrebuild"
        Me.swfpbPDMrebuild.Location = New System.Drawing.Point(3, 34)
        Me.swfpbPDMrebuild.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfpbPDMrebuild)
        Me.swfckPDMRebuild.Name = "swfckPDMRebuild"
        Me.swfckPDMRebuild.Text = "Context menu"
        Me.swfckPDMRebuild.Location = New System.Drawing.Point(3, 61)
        Me.swfckPDMRebuild.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfckPDMRebuild)
        Me.swftxtNameMenuPDMRebuild.Name = "swftxtNameMenuPDMRebuild"
        Me.swftxtNameMenuPDMRebuild.Location = New System.Drawing.Point(3, 88)
        Me.swftxtNameMenuPDMRebuild.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swftxtNameMenuPDMRebuild)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Comment"
        Me.Label2.Location = New System.Drawing.Point(3, 115)
        Me.Label2.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.Label2)
        Me.swftbPDMRComment.Name = "swftbPDMRComment"
        Me.swftbPDMRComment.Location = New System.Drawing.Point(3, 142)
        Me.swftbPDMRComment.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swftbPDMRComment)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Menu"
        Me.Label13.Location = New System.Drawing.Point(3, 169)
        Me.Label13.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.Label13)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 196)
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.TableLayoutPanel14)
        Me.swlRebuildTypeSW.Name = "swlRebuildTypeSW"
        Me.swlRebuildTypeSW.Text = "Rebuild"
        Me.swlRebuildTypeSW.Location = New System.Drawing.Point(3, 223)
        Me.swlRebuildTypeSW.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swlRebuildTypeSW)
        Me.swfcbRebuild.Name = "swfcbRebuild"
        Me.swfcbRebuild.Location = New System.Drawing.Point(3, 250)
        Me.swfcbRebuild.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfcbRebuild)
        Me.swflPDMRebuildVSW.Name = "swflPDMRebuildVSW"
        Me.swflPDMRebuildVSW.Text = "CAD version"
        Me.swflPDMRebuildVSW.Location = New System.Drawing.Point(3, 277)
        Me.swflPDMRebuildVSW.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swflPDMRebuildVSW)
        Me.swfbVersionSW.Name = "swfbVersionSW"
        Me.swfbVersionSW.Location = New System.Drawing.Point(3, 304)
        Me.swfbVersionSW.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfbVersionSW)
        Me.swfcbPDMRebuildReplace.Name = "swfcbPDMRebuildReplace"
        Me.swfcbPDMRebuildReplace.Text = "Replace references"
        Me.swfcbPDMRebuildReplace.Location = New System.Drawing.Point(3, 331)
        Me.swfcbPDMRebuildReplace.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfcbPDMRebuildReplace)
        Me.swfcbExtractDependencies.Name = "swfcbExtractDependencies"
        Me.swfcbExtractDependencies.Text = "Extract dependencies"
        Me.swfcbExtractDependencies.Location = New System.Drawing.Point(3, 358)
        Me.swfcbExtractDependencies.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfcbExtractDependencies)
        Me.swfcuPDMRebuildState.Name = "swfcuPDMRebuildState"
        Me.swfcuPDMRebuildState.Text = "States"
        Me.swfcuPDMRebuildState.Location = New System.Drawing.Point(3, 385)
        Me.swfcuPDMRebuildState.Size = New System.Drawing.Size(560, 28)
        Me.tpPDMRebuild.Controls.Add(Me.swfcuPDMRebuildState)
        Me.swfcbAddAuto.Name = "swfcbAddAuto"
        Me.swfcbAddAuto.Text = "Add files automatically"
        Me.swfcbAddAuto.Location = New System.Drawing.Point(3, 416)
        Me.swfcbAddAuto.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfcbAddAuto)
        Me.upPDMRebuildAuto.Name = "upPDMRebuildAuto"
        Me.upPDMRebuildAuto.Text = "Folders"
        Me.upPDMRebuildAuto.Location = New System.Drawing.Point(3, 443)
        Me.upPDMRebuildAuto.Size = New System.Drawing.Size(560, 28)
        Me.tpPDMRebuild.Controls.Add(Me.upPDMRebuildAuto)
        Me.swfAllFolder.Name = "swfAllFolder"
        Me.swfAllFolder.Text = "All folders"
        Me.swfAllFolder.Location = New System.Drawing.Point(3, 474)
        Me.swfAllFolder.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfAllFolder)
        Me.swfSelectFolder.Name = "swfSelectFolder"
        Me.swfSelectFolder.Text = "Selected folders"
        Me.swfSelectFolder.Location = New System.Drawing.Point(3, 501)
        Me.swfSelectFolder.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfSelectFolder)
        Me.swfpFolderRebuild.Name = "swfpFolderRebuild"
        Me.swfpFolderRebuild.Location = New System.Drawing.Point(3, 528)
        Me.swfpFolderRebuild.Size = New System.Drawing.Size(560, 30)
        Me.tpPDMRebuild.Controls.Add(Me.swfpFolderRebuild)
        Me.swftvFolderRebuild.Name = "swftvFolderRebuild"
        Me.swftvFolderRebuild.Location = New System.Drawing.Point(3, 561)
        Me.swftvFolderRebuild.Size = New System.Drawing.Size(560, 150)
        Me.tpPDMRebuild.Controls.Add(Me.swftvFolderRebuild)
        Me.swfbAddFolder.Name = "swfbAddFolder"
        Me.swfbAddFolder.Text = "Add"
        Me.swfbAddFolder.Location = New System.Drawing.Point(3, 714)
        Me.swfbAddFolder.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfbAddFolder)
        Me.swfbRemoveFolder.Name = "swfbRemoveFolder"
        Me.swfbRemoveFolder.Text = "Remove"
        Me.swfbRemoveFolder.Location = New System.Drawing.Point(3, 741)
        Me.swfbRemoveFolder.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfbRemoveFolder)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "States"
        Me.Label3.Location = New System.Drawing.Point(3, 768)
        Me.Label3.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.Label3)
        Me.swfcbCheckState.Name = "swfcbCheckState"
        Me.swfcbCheckState.Text = "Check the state"
        Me.swfcbCheckState.Location = New System.Drawing.Point(3, 795)
        Me.swfcbCheckState.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfcbCheckState)
        Me.upPDMRebuildStat.Name = "upPDMRebuildStat"
        Me.upPDMRebuildStat.Text = "States"
        Me.upPDMRebuildStat.Location = New System.Drawing.Point(3, 822)
        Me.upPDMRebuildStat.Size = New System.Drawing.Size(560, 28)
        Me.tpPDMRebuild.Controls.Add(Me.upPDMRebuildStat)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(3, 853)
        Me.Panel3.Size = New System.Drawing.Size(560, 30)
        Me.tpPDMRebuild.Controls.Add(Me.Panel3)
        Me.swflvState.Name = "swflvState"
        Me.swflvState.Location = New System.Drawing.Point(3, 886)
        Me.swflvState.Size = New System.Drawing.Size(560, 150)
        Me.tpPDMRebuild.Controls.Add(Me.swflvState)
        Me.swfbAddState.Name = "swfbAddState"
        Me.swfbAddState.Text = "Add"
        Me.swfbAddState.Location = New System.Drawing.Point(3, 1039)
        Me.swfbAddState.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfbAddState)
        Me.swfbDeleteState.Name = "swfbDeleteState"
        Me.swfbDeleteState.Text = "Delete"
        Me.swfbDeleteState.Location = New System.Drawing.Point(3, 1066)
        Me.swfbDeleteState.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.swfbDeleteState)
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(3, 1093)
        Me.Label12.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.Label12)
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(3, 1120)
        Me.Label6.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.Label6)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(3, 1147)
        Me.Label4.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMRebuild.Controls.Add(Me.Label4)
        Me.tpDynamicList.Name = "tpDynamicList"
        Me.tpDynamicList.Text = "DynamicList"
        Me.tpDynamicList.AutoScroll = True
        Me.CuGroup1.Name = "CuGroup1"
        Me.CuGroup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpDynamicList.Controls.Add(Me.CuGroup1)
        Me.tpPDMSearch.Name = "tpPDMSearch"
        Me.tpPDMSearch.Text = "PDMSearch"
        Me.tpPDMSearch.AutoScroll = True
        Me.CuControlPDMSearch1.Name = "CuControlPDMSearch1"
        Me.CuControlPDMSearch1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpPDMSearch.Controls.Add(Me.CuControlPDMSearch1)
        Me.tpPDMCheck.Name = "tpPDMCheck"
        Me.tpPDMCheck.Text = "PDMCheck"
        Me.tpPDMCheck.AutoScroll = True
        Me.CuControlPDMCheck1.Name = "CuControlPDMCheck1"
        Me.CuControlPDMCheck1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpPDMCheck.Controls.Add(Me.CuControlPDMCheck1)
        Me.tpCopyLink.Name = "tpCopyLink"
        Me.tpCopyLink.Text = "CopyLink"
        Me.tpCopyLink.AutoScroll = True
        Me.CuCopyLink1.Name = "CuCopyLink1"
        Me.CuCopyLink1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpCopyLink.Controls.Add(Me.CuCopyLink1)
        Me.tpSerialNumber.Name = "tpSerialNumber"
        Me.tpSerialNumber.Text = "SerialNumber"
        Me.tpSerialNumber.AutoScroll = True
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(560, 24)
        Me.tpSerialNumber.Controls.Add(Me.TableLayoutPanel11)
        Me.CuSerialNumber1.Name = "CuSerialNumber1"
        Me.CuSerialNumber1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpSerialNumber.Controls.Add(Me.CuSerialNumber1)
        Me.TpAccess.Name = "TpAccess"
        Me.TpAccess.Text = "Access"
        Me.TpAccess.AutoScroll = True
        Me.swfupAcces.Name = "swfupAcces"
        Me.swfupAcces.Text = "Access"
        Me.swfupAcces.Location = New System.Drawing.Point(3, 3)
        Me.swfupAcces.Size = New System.Drawing.Size(560, 28)
        Me.TpAccess.Controls.Add(Me.swfupAcces)
        Me.swflAccess.Name = "swflAccess"
        Me.swflAccess.Text = "Groups allowed"
        Me.swflAccess.Location = New System.Drawing.Point(3, 34)
        Me.swflAccess.Size = New System.Drawing.Size(560, 24)
        Me.TpAccess.Controls.Add(Me.swflAccess)
        Me.swflvAccessOptions.Name = "swflvAccessOptions"
        Me.swflvAccessOptions.Location = New System.Drawing.Point(3, 61)
        Me.swflvAccessOptions.Size = New System.Drawing.Size(560, 150)
        Me.TpAccess.Controls.Add(Me.swflvAccessOptions)
        Me.tpPDMProperties.Name = "tpPDMProperties"
        Me.tpPDMProperties.Text = "PDMProperties"
        Me.tpPDMProperties.AutoScroll = True
        Me.PDMProperties_UserPanel1.Name = "PDMProperties_UserPanel1"
        Me.PDMProperties_UserPanel1.Text = "PDMProperties"
        Me.PDMProperties_UserPanel1.Location = New System.Drawing.Point(3, 3)
        Me.PDMProperties_UserPanel1.Size = New System.Drawing.Size(560, 28)
        Me.tpPDMProperties.Controls.Add(Me.PDMProperties_UserPanel1)
        Me.swfpbPDMproperties.Name = "swfpbPDMproperties"
        Me.swfpbPDMproperties.Location = New System.Drawing.Point(3, 34)
        Me.swfpbPDMproperties.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMProperties.Controls.Add(Me.swfpbPDMproperties)
        Me.PDMProperties_swfcbActivate.Name = "PDMProperties_swfcbActivate"
        Me.PDMProperties_swfcbActivate.Text = "Context menu"
        Me.PDMProperties_swfcbActivate.Location = New System.Drawing.Point(3, 61)
        Me.PDMProperties_swfcbActivate.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMProperties.Controls.Add(Me.PDMProperties_swfcbActivate)
        Me.swftxtNameMenuPDMProperties.Name = "swftxtNameMenuPDMProperties"
        Me.swftxtNameMenuPDMProperties.Location = New System.Drawing.Point(3, 88)
        Me.swftxtNameMenuPDMProperties.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMProperties.Controls.Add(Me.swftxtNameMenuPDMProperties)
        Me.swfbPDMPropertiesStart.Name = "swfbPDMPropertiesStart"
        Me.swfbPDMPropertiesStart.Text = "Start PDMProperties"
        Me.swfbPDMPropertiesStart.Location = New System.Drawing.Point(3, 115)
        Me.swfbPDMPropertiesStart.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMProperties.Controls.Add(Me.swfbPDMPropertiesStart)
        Me.tpDataRecovery.Name = "tpDataRecovery"
        Me.tpDataRecovery.Text = "DataRecovery"
        Me.tpDataRecovery.AutoScroll = True
        Me.UcDataRecovery1.Name = "UcDataRecovery1"
        Me.UcDataRecovery1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpDataRecovery.Controls.Add(Me.UcDataRecovery1)
        Me.tpViewer.Name = "tpViewer"
        Me.tpViewer.Text = "PDMViewer"
        Me.tpViewer.AutoScroll = True
        Me.UpViewer.Name = "UpViewer"
        Me.UpViewer.Text = "PDMViewer"
        Me.UpViewer.Location = New System.Drawing.Point(3, 3)
        Me.UpViewer.Size = New System.Drawing.Size(560, 28)
        Me.tpViewer.Controls.Add(Me.UpViewer)
        Me.swfpbPDMViewer.Name = "swfpbPDMViewer"
        Me.swfpbPDMViewer.Location = New System.Drawing.Point(3, 34)
        Me.swfpbPDMViewer.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.swfpbPDMViewer)
        Me.Viewer_ActiveContextMenu.Name = "Viewer_ActiveContextMenu"
        Me.Viewer_ActiveContextMenu.Text = "Context menu"
        Me.Viewer_ActiveContextMenu.Location = New System.Drawing.Point(3, 61)
        Me.Viewer_ActiveContextMenu.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.Viewer_ActiveContextMenu)
        Me.Viewer_NameContext.Name = "Viewer_NameContext"
        Me.Viewer_NameContext.Location = New System.Drawing.Point(3, 88)
        Me.Viewer_NameContext.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.Viewer_NameContext)
        Me.UpOptionsViewer.Name = "UpOptionsViewer"
        Me.UpOptionsViewer.Text = "Options"
        Me.UpOptionsViewer.Location = New System.Drawing.Point(3, 115)
        Me.UpOptionsViewer.Size = New System.Drawing.Size(560, 28)
        Me.tpViewer.Controls.Add(Me.UpOptionsViewer)
        Me.Viewer_swfcbShowToolbar.Name = "Viewer_swfcbShowToolbar"
        Me.Viewer_swfcbShowToolbar.Text = "Show the toolbar"
        Me.Viewer_swfcbShowToolbar.Location = New System.Drawing.Point(3, 146)
        Me.Viewer_swfcbShowToolbar.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.Viewer_swfcbShowToolbar)
        Me.Viewer_swfcbShowAttribut.Name = "Viewer_swfcbShowAttribut"
        Me.Viewer_swfcbShowAttribut.Text = "Show the attributes"
        Me.Viewer_swfcbShowAttribut.Location = New System.Drawing.Point(3, 173)
        Me.Viewer_swfcbShowAttribut.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.Viewer_swfcbShowAttribut)
        Me.upViewerForm.Name = "upViewerForm"
        Me.upViewerForm.Text = "Window"
        Me.upViewerForm.Location = New System.Drawing.Point(3, 200)
        Me.upViewerForm.Size = New System.Drawing.Size(560, 28)
        Me.tpViewer.Controls.Add(Me.upViewerForm)
        Me.swfrbOpenInstanceUnique.Name = "swfrbOpenInstanceUnique"
        Me.swfrbOpenInstanceUnique.Text = "One window"
        Me.swfrbOpenInstanceUnique.Location = New System.Drawing.Point(3, 231)
        Me.swfrbOpenInstanceUnique.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.swfrbOpenInstanceUnique)
        Me.swfrbOpenAllInstance.Name = "swfrbOpenAllInstance"
        Me.swfrbOpenAllInstance.Text = "One window per file"
        Me.swfrbOpenAllInstance.Location = New System.Drawing.Point(3, 258)
        Me.swfrbOpenAllInstance.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.swfrbOpenAllInstance)
        Me.upPDMViewerAttribut.Name = "upPDMViewerAttribut"
        Me.upPDMViewerAttribut.Text = "Attributes"
        Me.upPDMViewerAttribut.Location = New System.Drawing.Point(3, 285)
        Me.upPDMViewerAttribut.Size = New System.Drawing.Size(560, 28)
        Me.tpViewer.Controls.Add(Me.upPDMViewerAttribut)
        Me.swfcbViewerConfigOrPerso.Name = "swfcbViewerConfigOrPerso"
        Me.swfcbViewerConfigOrPerso.Text = "Per configuration"
        Me.swfcbViewerConfigOrPerso.Location = New System.Drawing.Point(3, 316)
        Me.swfcbViewerConfigOrPerso.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.swfcbViewerConfigOrPerso)
        Me.ViewerlgNumber.Name = "ViewerlgNumber"
        Me.ViewerlgNumber.Text = "Number of properties"
        Me.ViewerlgNumber.Location = New System.Drawing.Point(3, 343)
        Me.ViewerlgNumber.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.ViewerlgNumber)
        Me.swfnudNumberProperties.Name = "swfnudNumberProperties"
        Me.swfnudNumberProperties.Location = New System.Drawing.Point(3, 370)
        Me.swfnudNumberProperties.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.swfnudNumberProperties)
        Me.swpViewerAttribut.Name = "swpViewerAttribut"
        Me.swpViewerAttribut.Location = New System.Drawing.Point(3, 397)
        Me.swpViewerAttribut.Size = New System.Drawing.Size(560, 30)
        Me.tpViewer.Controls.Add(Me.swpViewerAttribut)
        Me.swflViewerLigne001.Name = "swflViewerLigne001"
        Me.swflViewerLigne001.Text = "Line 1"
        Me.swflViewerLigne001.Location = New System.Drawing.Point(3, 430)
        Me.swflViewerLigne001.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.swflViewerLigne001)
        Me.Viewer_swfuccName001.Name = "Viewer_swfuccName001"
        Me.Viewer_swfuccName001.Location = New System.Drawing.Point(3, 457)
        Me.Viewer_swfuccName001.Size = New System.Drawing.Size(560, 24)
        Me.tpViewer.Controls.Add(Me.Viewer_swfuccName001)
        Me.UserPanel5.Name = "UserPanel5"
        Me.UserPanel5.Text = "Lines"
        Me.UserPanel5.Location = New System.Drawing.Point(3, 484)
        Me.UserPanel5.Size = New System.Drawing.Size(560, 28)
        Me.tpViewer.Controls.Add(Me.UserPanel5)
        Me.tpPDMReport.Name = "tpPDMReport"
        Me.tpPDMReport.Text = "PDMReport"
        Me.tpPDMReport.AutoScroll = True
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMReport.Controls.Add(Me.TableLayoutPanel2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 30)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMReport.Controls.Add(Me.TableLayoutPanel3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 57)
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMReport.Controls.Add(Me.TableLayoutPanel4)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 84)
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMReport.Controls.Add(Me.TableLayoutPanel5)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 111)
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMReport.Controls.Add(Me.TableLayoutPanel6)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 138)
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMReport.Controls.Add(Me.TableLayoutPanel7)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 165)
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMReport.Controls.Add(Me.TableLayoutPanel8)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 192)
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(560, 24)
        Me.tpPDMReport.Controls.Add(Me.TableLayoutPanel10)
        Me.UcPDMReport1.Name = "UcPDMReport1"
        Me.UcPDMReport1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpPDMReport.Controls.Add(Me.UcPDMReport1)
        Me.tpDocBundle.Name = "tpDocBundle"
        Me.tpDocBundle.Text = "DocBundle"
        Me.tpDocBundle.AutoScroll = True
        Me.UpDocBundle.Name = "UpDocBundle"
        Me.UpDocBundle.Text = "DocBundle"
        Me.UpDocBundle.Location = New System.Drawing.Point(3, 3)
        Me.UpDocBundle.Size = New System.Drawing.Size(560, 28)
        Me.tpDocBundle.Controls.Add(Me.UpDocBundle)
        Me.sfpbDocBundle.Name = "sfpbDocBundle"
        Me.sfpbDocBundle.Location = New System.Drawing.Point(3, 34)
        Me.sfpbDocBundle.Size = New System.Drawing.Size(560, 24)
        Me.tpDocBundle.Controls.Add(Me.sfpbDocBundle)
        Me.swfcbActiveDocBundle.Name = "swfcbActiveDocBundle"
        Me.swfcbActiveDocBundle.Text = "Context menu"
        Me.swfcbActiveDocBundle.Location = New System.Drawing.Point(3, 61)
        Me.swfcbActiveDocBundle.Size = New System.Drawing.Size(560, 24)
        Me.tpDocBundle.Controls.Add(Me.swfcbActiveDocBundle)
        Me.swftxtNameMenuDocBundle.Name = "swftxtNameMenuDocBundle"
        Me.swftxtNameMenuDocBundle.Location = New System.Drawing.Point(3, 88)
        Me.swftxtNameMenuDocBundle.Size = New System.Drawing.Size(560, 24)
        Me.tpDocBundle.Controls.Add(Me.swftxtNameMenuDocBundle)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 115)
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(560, 24)
        Me.tpDocBundle.Controls.Add(Me.TableLayoutPanel12)
        Me.swflDocBundleFavorite.Name = "swflDocBundleFavorite"
        Me.swflDocBundleFavorite.Text = "Favorites"
        Me.swflDocBundleFavorite.Location = New System.Drawing.Point(3, 142)
        Me.swflDocBundleFavorite.Size = New System.Drawing.Size(560, 24)
        Me.tpDocBundle.Controls.Add(Me.swflDocBundleFavorite)
        Me.swfcbDocBundleFavorites.Name = "swfcbDocBundleFavorites"
        Me.swfcbDocBundleFavorites.Location = New System.Drawing.Point(3, 169)
        Me.swfcbDocBundleFavorites.Size = New System.Drawing.Size(560, 24)
        Me.tpDocBundle.Controls.Add(Me.swfcbDocBundleFavorites)
        Me.tpTraceWorkflow.Name = "tpTraceWorkflow"
        Me.tpTraceWorkflow.Text = "TraceWorkflow"
        Me.tpTraceWorkflow.AutoScroll = True
        Me.epdmTraceWorkflowUserPanel.Name = "epdmTraceWorkflowUserPanel"
        Me.epdmTraceWorkflowUserPanel.Text = "TraceWorkflow"
        Me.epdmTraceWorkflowUserPanel.Location = New System.Drawing.Point(3, 3)
        Me.epdmTraceWorkflowUserPanel.Size = New System.Drawing.Size(560, 28)
        Me.tpTraceWorkflow.Controls.Add(Me.epdmTraceWorkflowUserPanel)
        Me.swfpbTraceWorkflow.Name = "swfpbTraceWorkflow"
        Me.swfpbTraceWorkflow.Location = New System.Drawing.Point(3, 34)
        Me.swfpbTraceWorkflow.Size = New System.Drawing.Size(560, 24)
        Me.tpTraceWorkflow.Controls.Add(Me.swfpbTraceWorkflow)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 61)
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(560, 24)
        Me.tpTraceWorkflow.Controls.Add(Me.TableLayoutPanel13)
        Me.swfcbEpdmTraceWorkflow.Name = "swfcbEpdmTraceWorkflow"
        Me.swfcbEpdmTraceWorkflow.Text = "Context menu"
        Me.swfcbEpdmTraceWorkflow.Location = New System.Drawing.Point(3, 88)
        Me.swfcbEpdmTraceWorkflow.Size = New System.Drawing.Size(560, 24)
        Me.tpTraceWorkflow.Controls.Add(Me.swfcbEpdmTraceWorkflow)
        Me.swftxtNameMenuEpdmTraceWorkflow.Name = "swftxtNameMenuEpdmTraceWorkflow"
        Me.swftxtNameMenuEpdmTraceWorkflow.Location = New System.Drawing.Point(3, 115)
        Me.swftxtNameMenuEpdmTraceWorkflow.Size = New System.Drawing.Size(560, 24)
        Me.tpTraceWorkflow.Controls.Add(Me.swftxtNameMenuEpdmTraceWorkflow)
        Me.tpRangeCounter.Name = "tpRangeCounter"
        Me.tpRangeCounter.Text = "RangeCounter"
        Me.tpRangeCounter.AutoScroll = True
        Me.swfUpRangeCounter.Name = "swfUpRangeCounter"
        Me.swfUpRangeCounter.Text = "RangeCounter"
        Me.swfUpRangeCounter.Location = New System.Drawing.Point(3, 3)
        Me.swfUpRangeCounter.Size = New System.Drawing.Size(560, 28)
        Me.tpRangeCounter.Controls.Add(Me.swfUpRangeCounter)
        Me.Range_UserPanel1.Name = "Range_UserPanel1"
        Me.Range_UserPanel1.Text = "Create a range"
        Me.Range_UserPanel1.Location = New System.Drawing.Point(3, 34)
        Me.Range_UserPanel1.Size = New System.Drawing.Size(560, 28)
        Me.tpRangeCounter.Controls.Add(Me.Range_UserPanel1)
        Me.swfcbActiveRange.Name = "swfcbActiveRange"
        Me.swfcbActiveRange.Text = "Context menu"
        Me.swfcbActiveRange.Location = New System.Drawing.Point(3, 65)
        Me.swfcbActiveRange.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.swfcbActiveRange)
        Me.swflRangeNameMenu.Name = "swflRangeNameMenu"
        Me.swflRangeNameMenu.Text = "Menu"
        Me.swflRangeNameMenu.Location = New System.Drawing.Point(3, 92)
        Me.swflRangeNameMenu.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.swflRangeNameMenu)
        Me.swftbContextMenuRange.Name = "swftbContextMenuRange"
        Me.swftbContextMenuRange.Location = New System.Drawing.Point(3, 119)
        Me.swftbContextMenuRange.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.swftbContextMenuRange)
        Me.Range_UserPanel2.Name = "Range_UserPanel2"
        Me.Range_UserPanel2.Text = "Import a range"
        Me.Range_UserPanel2.Location = New System.Drawing.Point(3, 146)
        Me.Range_UserPanel2.Size = New System.Drawing.Size(560, 28)
        Me.tpRangeCounter.Controls.Add(Me.Range_UserPanel2)
        Me.swfcbActiveImportRange.Name = "swfcbActiveImportRange"
        Me.swfcbActiveImportRange.Text = "Context menu"
        Me.swfcbActiveImportRange.Location = New System.Drawing.Point(3, 177)
        Me.swfcbActiveImportRange.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.swfcbActiveImportRange)
        Me.swflRangeNameMenu1.Name = "swflRangeNameMenu1"
        Me.swflRangeNameMenu1.Text = "Menu"
        Me.swflRangeNameMenu1.Location = New System.Drawing.Point(3, 204)
        Me.swflRangeNameMenu1.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.swflRangeNameMenu1)
        Me.swftbContextMenuRangeImport.Name = "swftbContextMenuRangeImport"
        Me.swftbContextMenuRangeImport.Location = New System.Drawing.Point(3, 231)
        Me.swftbContextMenuRangeImport.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.swftbContextMenuRangeImport)
        Me.Range_UserPanel3.Name = "Range_UserPanel3"
        Me.Range_UserPanel3.Text = "Counter"
        Me.Range_UserPanel3.Location = New System.Drawing.Point(3, 258)
        Me.Range_UserPanel3.Size = New System.Drawing.Size(560, 28)
        Me.tpRangeCounter.Controls.Add(Me.Range_UserPanel3)
        Me.swfcbRangeForceCounter.Name = "swfcbRangeForceCounter"
        Me.swfcbRangeForceCounter.Text = "Force the counter"
        Me.swfcbRangeForceCounter.Location = New System.Drawing.Point(3, 289)
        Me.swfcbRangeForceCounter.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.swfcbRangeForceCounter)
        Me.Range_Label2.Name = "Range_Label2"
        Me.Range_Label2.Text = "Counter"
        Me.Range_Label2.Location = New System.Drawing.Point(3, 316)
        Me.Range_Label2.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.Range_Label2)
        Me.swfcbLstCounter.Name = "swfcbLstCounter"
        Me.swfcbLstCounter.Location = New System.Drawing.Point(3, 343)
        Me.swfcbLstCounter.Size = New System.Drawing.Size(560, 24)
        Me.tpRangeCounter.Controls.Add(Me.swfcbLstCounter)
        Me.swflvAccessOptionsRange.Name = "swflvAccessOptionsRange"
        Me.swflvAccessOptionsRange.Location = New System.Drawing.Point(3, 370)
        Me.swflvAccessOptionsRange.Size = New System.Drawing.Size(560, 150)
        Me.tpRangeCounter.Controls.Add(Me.swflvAccessOptionsRange)
        Me.TpSmartCounter.Name = "TpSmartCounter"
        Me.TpSmartCounter.Text = "SmartCounter"
        Me.TpSmartCounter.AutoScroll = True
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "PDMMessage"
        Me.TabPage1.AutoScroll = True
        Me.ListOfMsgModelsUc1.Name = "ListOfMsgModelsUc1"
        Me.ListOfMsgModelsUc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Controls.Add(Me.ListOfMsgModelsUc1)
        Me.tpPDMPropertiesCard.Name = "tpPDMPropertiesCard"
        Me.tpPDMPropertiesCard.Text = "PDMPropertiesCard"
        Me.tpPDMPropertiesCard.AutoScroll = True
        Me.UcPdmPropertiesCardSetupPage.Name = "UcPdmPropertiesCardSetupPage"
        Me.UcPdmPropertiesCardSetupPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpPDMPropertiesCard.Controls.Add(Me.UcPdmPropertiesCardSetupPage)
        Me.TpDragToPDM.Name = "TpDragToPDM"
        Me.TpDragToPDM.Text = "DragToPDM"
        Me.TpDragToPDM.AutoScroll = True
        Me.UcDragToPDMSetupPage.Name = "UcDragToPDMSetupPage"
        Me.UcDragToPDMSetupPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TpDragToPDM.Controls.Add(Me.UcDragToPDMSetupPage)
        Me.tpPDMOutsourcing.Name = "tpPDMOutsourcing"
        Me.tpPDMOutsourcing.Text = "PDMOutsourcing"
        Me.tpPDMOutsourcing.AutoScroll = True
        Me.ucOutsourcingOptions.Name = "ucOutsourcingOptions"
        Me.ucOutsourcingOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpPDMOutsourcing.Controls.Add(Me.ucOutsourcingOptions)
        Me.tpPDMOutsourcingAccessGroups.Name = "tpPDMOutsourcingAccessGroups"
        Me.tpPDMOutsourcingAccessGroups.Text = "PDMOutsourcing"
        Me.tpPDMOutsourcingAccessGroups.AutoScroll = True
        Me.UcOutsourcingOptionAccessGroups.Name = "UcOutsourcingOptionAccessGroups"
        Me.UcOutsourcingOptionAccessGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpPDMOutsourcingAccessGroups.Controls.Add(Me.UcOutsourcingOptionAccessGroups)
        Me.tpCardActions.Name = "tpCardActions"
        Me.tpCardActions.Text = "CardActions"
        Me.tpCardActions.AutoScroll = True
        Me.ucCardActionsConfiguration.Name = "ucCardActionsConfiguration"
        Me.ucCardActionsConfiguration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpCardActions.Controls.Add(Me.ucCardActionsConfiguration)
        Me.swflvAccessOptions.View = System.Windows.Forms.View.Details
        Me.swflvAccessOptions.CheckBoxes = True
        Me.swflvAccessOptions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.Groupes})
        Me.ColumnHeader1.Text = "Group"
        Me.ColumnHeader1.Width = 250
        Me.Groupes.Text = "Groups"
        Me.Groupes.Width = 250
        Me.swflvState.View = System.Windows.Forms.View.Details
        Me.swflvState.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ColumnHeader2.Text = "Workflow"
        Me.ColumnHeader2.Width = 250
        Me.ColumnHeader3.Text = "State"
        Me.ColumnHeader3.Width = 250
        Me.swflvAccessOptionsRange.View = System.Windows.Forms.View.Details
        Me.swflvAccessOptionsRange.CheckBoxes = True
        Me.swflvAccessOptionsRange.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ColumnHeader4.Text = "Group"
        Me.ColumnHeader4.Width = 250
        Me.ColumnHeader5.Text = "Groups"
        Me.ColumnHeader5.Width = 250
        Me.swflvAccessOptions.ContextMenuStrip = Me.CmsListViewMenu
        Me.CmsListViewMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiModify, Me.CopierToolStripMenuItem, Me.CollerToolStripMenuItem, Me.tsmiRemove})
        Me.tsmiModify.Name = "tsmiModify"
        Me.tsmiModify.Text = "Modify"
        Me.CopierToolStripMenuItem.Name = "CopierToolStripMenuItem"
        Me.CopierToolStripMenuItem.Text = "Copy"
        Me.CollerToolStripMenuItem.Name = "CollerToolStripMenuItem"
        Me.CollerToolStripMenuItem.Text = "Paste"
        Me.tsmiRemove.Name = "tsmiRemove"
        Me.tsmiRemove.Text = "Remove"
        '
        'buttons: OK and Cancel, export and import of all the settings
        '
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(900, 34)
        Me.TableLayoutPanel15.ColumnCount = 5
        Me.swfupFav.Name = "swfupFav"
        Me.swfupFav.Text = "Settings file"
        Me.swfupFav.Size = New System.Drawing.Size(300, 28)
        Me.TableLayoutPanel15.Controls.Add(Me.swfupFav, 0, 0)
        Me.swfbSaveData.Name = "swfbSaveData"
        Me.swfbSaveData.Text = "Export"
        Me.swfbSaveData.Size = New System.Drawing.Size(100, 26)
        Me.TableLayoutPanel15.Controls.Add(Me.swfbSaveData, 1, 0)
        Me.swfbLoadData.Name = "swfbLoadData"
        Me.swfbLoadData.Text = "Import"
        Me.swfbLoadData.Size = New System.Drawing.Size(100, 26)
        Me.TableLayoutPanel15.Controls.Add(Me.swfbLoadData, 2, 0)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Text = "OK"
        Me.swfbApply.Size = New System.Drawing.Size(100, 26)
        Me.TableLayoutPanel15.Controls.Add(Me.swfbApply, 3, 0)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Text = "Cancel"
        Me.swfbCancel.Size = New System.Drawing.Size(100, 26)
        Me.TableLayoutPanel15.Controls.Add(Me.swfbCancel, 4, 0)
        Me.SaveFileDialog1.DefaultExt = "xml"
        Me.OpenFileDialog1.DefaultExt = "xml"
        '
        'frmTaskOptions
        '
        Me.AcceptButton = Me.swfbApply
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(900, 700)
        Me.Controls.Add(Me.swftbOptions)
        Me.Controls.Add(Me.swftvOptions)
        Me.Controls.Add(Me.TableLayoutPanel15)
        Me.Controls.Add(Me.ElementHost1)
        Me.Name = "frmTaskOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "myPDMtools"
        Me.swftbOptions.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
