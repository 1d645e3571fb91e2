Partial Class clResult
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(clResult))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Pièces SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Assemblage SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Plans SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Documents texte", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Documents Office", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Documents PDF", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup7 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Documents XML", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup8 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Documents jpg", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup9 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Documents Divers", System.Windows.Forms.HorizontalAlignment.Left)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TPRebuild = New System.Windows.Forms.TabPage()
        Me.swflvRebuild = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOpenPDMViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.OuvrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.swtsmOpenWith = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllerÀToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DestroyStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TPMapping = New System.Windows.Forms.TabPage()
        Me.swflvMapping = New System.Windows.Forms.ListView()
        Me.TPAllOp = New System.Windows.Forms.TabPage()
        Me.swflAllopp = New System.Windows.Forms.Label()
        Me.swftlvAllOperations = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.TPCheckout = New System.Windows.Forms.TabPage()
        Me.swflCheckout = New System.Windows.Forms.Label()
        Me.swflvCheckout = New System.Windows.Forms.ListView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.swftsbCheckout = New System.Windows.Forms.ToolStripButton()
        Me.TPRollBack = New System.Windows.Forms.TabPage()
        Me.swflvRollBack = New System.Windows.Forms.ListView()
        Me.TPDuplicate = New System.Windows.Forms.TabPage()
        Me.swflvDuplicate = New System.Windows.Forms.ListView()
        Me.TPDelete = New System.Windows.Forms.TabPage()
        Me.swflDelete = New System.Windows.Forms.Label()
        Me.swflvDelete = New System.Windows.Forms.ListView()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.swftsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.TPTask = New System.Windows.Forms.TabPage()
        Me.swflvUsedVar = New System.Windows.Forms.ListView()
        Me.TPRevisions = New System.Windows.Forms.TabPage()
        Me.swflRev = New System.Windows.Forms.Label()
        Me.swflvRevisions = New System.Windows.Forms.ListView()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.TPState = New System.Windows.Forms.TabPage()
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.swflvWasIn = New System.Windows.Forms.ListView()
        Me.TPSysHistory = New System.Windows.Forms.TabPage()
        Me.swflvSysHistory = New System.Windows.Forms.ListView()
        Me.TPSizeOfProject = New System.Windows.Forms.TabPage()
        Me.swflvSizeOfProject = New System.Windows.Forms.ListView()
        Me.TPRightsGroups = New System.Windows.Forms.TabPage()
        Me.swflvRightsGroups = New System.Windows.Forms.ListView()
        Me.TPRightsUsers = New System.Windows.Forms.TabPage()
        Me.swflvRightsUsers = New System.Windows.Forms.ListView()
        Me.TPTasks = New System.Windows.Forms.TabPage()
        Me.swflvTasks = New System.Windows.Forms.ListView()
        Me.TPBomDelete = New System.Windows.Forms.TabPage()
        Me.swftlvBomDelete = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.TPEmptyFolders = New System.Windows.Forms.TabPage()
        Me.swflvEmptyFolders = New System.Windows.Forms.ListView()
        Me.TPBomLatest = New System.Windows.Forms.TabPage()
        Me.swftlvBomLatest = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.TPCharProhibited = New System.Windows.Forms.TabPage()
        Me.swflvCharProhibited = New System.Windows.Forms.ListView()
        Me.TPDrw3D = New System.Windows.Forms.TabPage()
        Me.swflvDrw3D = New System.Windows.Forms.ListView()
        Me.TP3Din3D = New System.Windows.Forms.TabPage()
        Me.swflv3Din3D = New System.Windows.Forms.ListView()
        Me.TPBomBadStatus = New System.Windows.Forms.TabPage()
        Me.swftlvBomBadStatus = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.TPVerifyNames = New System.Windows.Forms.TabPage()
        Me.swflvVerifyNames = New System.Windows.Forms.ListView()
        Me.TPGoToState = New System.Windows.Forms.TabPage()
        Me.swflvGoToState = New System.Windows.Forms.ListView()
        Me.TPVariableValue = New System.Windows.Forms.TabPage()
        Me.swflvVariableValue = New System.Windows.Forms.ListView()
        Me.TPDRWwithout3D = New System.Windows.Forms.TabPage()
        Me.swflvDRWwithout3D = New System.Windows.Forms.ListView()
        Me.TPRefOutVault = New System.Windows.Forms.TabPage()
        Me.swftlvRefOutVault = New myPDMStandard2013.myPDMTreeListView.TreeListView()
        Me.TPCustomQuery = New System.Windows.Forms.TabPage()
        Me.swflNameCustomQuery = New System.Windows.Forms.Label()
        Me.swflInfoCustomQuery = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.swfbClose = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swfsbAllExportExcel = New System.Windows.Forms.ToolStripButton()
        Me.swfsbAllExportCSV = New System.Windows.Forms.ToolStripButton()
        Me.swfpbProgress = New System.Windows.Forms.ProgressBar()
        Me.swflComment = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.Title1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.TPRebuild.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TPMapping.SuspendLayout()
        Me.TPAllOp.SuspendLayout()
        Me.TPCheckout.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TPRollBack.SuspendLayout()
        Me.TPDuplicate.SuspendLayout()
        Me.TPDelete.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.TPTask.SuspendLayout()
        Me.TPRevisions.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.TPState.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        Me.TPSysHistory.SuspendLayout()
        Me.TPSizeOfProject.SuspendLayout()
        Me.TPRightsGroups.SuspendLayout()
        Me.TPRightsUsers.SuspendLayout()
        Me.TPTasks.SuspendLayout()
        Me.TPBomDelete.SuspendLayout()
        Me.TPEmptyFolders.SuspendLayout()
        Me.TPBomLatest.SuspendLayout()
        Me.TPCharProhibited.SuspendLayout()
        Me.TPDrw3D.SuspendLayout()
        Me.TP3Din3D.SuspendLayout()
        Me.TPBomBadStatus.SuspendLayout()
        Me.TPVerifyNames.SuspendLayout()
        Me.TPGoToState.SuspendLayout()
        Me.TPVariableValue.SuspendLayout()
        Me.TPDRWwithout3D.SuspendLayout()
        Me.TPRefOutVault.SuspendLayout()
        Me.TPCustomQuery.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TPRebuild)
        Me.TabControl1.Controls.Add(Me.TPMapping)
        Me.TabControl1.Controls.Add(Me.TPAllOp)
        Me.TabControl1.Controls.Add(Me.TPCheckout)
        Me.TabControl1.Controls.Add(Me.TPRollBack)
        Me.TabControl1.Controls.Add(Me.TPDuplicate)
        Me.TabControl1.Controls.Add(Me.TPDelete)
        Me.TabControl1.Controls.Add(Me.TPTask)
        Me.TabControl1.Controls.Add(Me.TPRevisions)
        Me.TabControl1.Controls.Add(Me.TPState)
        Me.TabControl1.Controls.Add(Me.TPSysHistory)
        Me.TabControl1.Controls.Add(Me.TPSizeOfProject)
        Me.TabControl1.Controls.Add(Me.TPRightsGroups)
        Me.TabControl1.Controls.Add(Me.TPRightsUsers)
        Me.TabControl1.Controls.Add(Me.TPTasks)
        Me.TabControl1.Controls.Add(Me.TPBomDelete)
        Me.TabControl1.Controls.Add(Me.TPEmptyFolders)
        Me.TabControl1.Controls.Add(Me.TPBomLatest)
        Me.TabControl1.Controls.Add(Me.TPCharProhibited)
        Me.TabControl1.Controls.Add(Me.TPDrw3D)
        Me.TabControl1.Controls.Add(Me.TP3Din3D)
        Me.TabControl1.Controls.Add(Me.TPBomBadStatus)
        Me.TabControl1.Controls.Add(Me.TPVerifyNames)
        Me.TabControl1.Controls.Add(Me.TPGoToState)
        Me.TabControl1.Controls.Add(Me.TPVariableValue)
        Me.TabControl1.Controls.Add(Me.TPDRWwithout3D)
        Me.TabControl1.Controls.Add(Me.TPRefOutVault)
        Me.TabControl1.Controls.Add(Me.TPCustomQuery)
        Me.TabControl1.Location = New System.Drawing.Point(12, 88)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(896, 313)
        Me.TabControl1.TabIndex = 2
        '
        'TPRebuild
        '
        Me.TPRebuild.Controls.Add(Me.swflvRebuild)
        Me.TPRebuild.Location = New System.Drawing.Point(4, 22)
        Me.TPRebuild.Name = "TPRebuild"
        Me.TPRebuild.Size = New System.Drawing.Size(888, 287)
        Me.TPRebuild.TabIndex = 2
        Me.TPRebuild.Text = "Recontruire/réorganiser les index"
        Me.TPRebuild.UseVisualStyleBackColor = True
        '
        'swflvRebuild
        '
        Me.swflvRebuild.AllowColumnReorder = True
        Me.swflvRebuild.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvRebuild.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvRebuild.FullRowSelect = True
        Me.swflvRebuild.HideSelection = False
        Me.swflvRebuild.Location = New System.Drawing.Point(3, 3)
        Me.swflvRebuild.Name = "swflvRebuild"
        Me.swflvRebuild.Size = New System.Drawing.Size(885, 279)
        Me.swflvRebuild.StateImageList = Me.ImageList2
        Me.swflvRebuild.TabIndex = 4
        Me.swflvRebuild.UseCompatibleStateImageBehavior = False
        Me.swflvRebuild.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenPDMViewer, Me.OuvrirToolStripMenuItem, Me.swtsmOpenWith, Me.ToolStripSeparator4, Me.AllerÀToolStripMenuItem, Me.CheckoutToolStripMenuItem, Me.CheckinToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.DestroyStripMenuItem, Me.HistoryToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(188, 208)
        '
        'tsmiOpenPDMViewer
        '
        Me.tsmiOpenPDMViewer.Image = CType(resources.GetObject("tsmiOpenPDMViewer.Image"), System.Drawing.Image)
        Me.tsmiOpenPDMViewer.Name = "tsmiOpenPDMViewer"
        Me.tsmiOpenPDMViewer.Size = New System.Drawing.Size(187, 22)
        Me.tsmiOpenPDMViewer.Text = "PDMViewer"
        '
        'OuvrirToolStripMenuItem
        '
        Me.OuvrirToolStripMenuItem.Image = CType(resources.GetObject("OuvrirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OuvrirToolStripMenuItem.Name = "OuvrirToolStripMenuItem"
        Me.OuvrirToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.OuvrirToolStripMenuItem.Text = "Ouvrir le/les fichier(s)"
        '
        'swtsmOpenWith
        '
        Me.swtsmOpenWith.Name = "swtsmOpenWith"
        Me.swtsmOpenWith.Size = New System.Drawing.Size(187, 22)
        Me.swtsmOpenWith.Text = "Ouvrir avec..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(184, 6)
        '
        'AllerÀToolStripMenuItem
        '
        Me.AllerÀToolStripMenuItem.Image = CType(resources.GetObject("AllerÀToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AllerÀToolStripMenuItem.Name = "AllerÀToolStripMenuItem"
        Me.AllerÀToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.AllerÀToolStripMenuItem.Text = "Aller à ..."
        '
        'CheckoutToolStripMenuItem
        '
        Me.CheckoutToolStripMenuItem.Image = My.Resources.Resources.Checkout
        Me.CheckoutToolStripMenuItem.Name = "CheckoutToolStripMenuItem"
        Me.CheckoutToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.CheckoutToolStripMenuItem.Text = "Extraire"
        '
        'CheckinToolStripMenuItem
        '
        Me.CheckinToolStripMenuItem.Image = My.Resources.Resources.Checkin
        Me.CheckinToolStripMenuItem.Name = "CheckinToolStripMenuItem"
        Me.CheckinToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.CheckinToolStripMenuItem.Text = "Archiver"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.DeleteToolStripMenuItem.Text = "Supprimer"
        '
        'DestroyStripMenuItem
        '
        Me.DestroyStripMenuItem.Name = "DestroyStripMenuItem"
        Me.DestroyStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.DestroyStripMenuItem.Text = "Détruire"
        '
        'HistoryToolStripMenuItem
        '
        Me.HistoryToolStripMenuItem.Image = My.Resources.Resources._2021_02_16_112656
        Me.HistoryToolStripMenuItem.Name = "HistoryToolStripMenuItem"
        Me.HistoryToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.HistoryToolStripMenuItem.Text = "Historique"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Part-2017-16.png")
        Me.ImageList2.Images.SetKeyName(1, "Assembly-2017-16.png")
        Me.ImageList2.Images.SetKeyName(2, "Drawing-2017-16.png")
        Me.ImageList2.Images.SetKeyName(3, "txt.png")
        Me.ImageList2.Images.SetKeyName(4, "EXCEL_257.ico")
        Me.ImageList2.Images.SetKeyName(5, "WINWORD_1.ico")
        Me.ImageList2.Images.SetKeyName(6, "pdf.png")
        Me.ImageList2.Images.SetKeyName(7, "search.png")
        Me.ImageList2.Images.SetKeyName(8, "xml.png")
        Me.ImageList2.Images.SetKeyName(9, "Divers.png")
        Me.ImageList2.Images.SetKeyName(10, "jpg.png")
        Me.ImageList2.Images.SetKeyName(11, "Part_delete.png")
        Me.ImageList2.Images.SetKeyName(12, "Assembly_delete.png")
        Me.ImageList2.Images.SetKeyName(13, "Folder PDM.png")
        Me.ImageList2.Images.SetKeyName(14, "Var.png")
        Me.ImageList2.Images.SetKeyName(15, "Checkin.png")
        Me.ImageList2.Images.SetKeyName(16, "Delete.png")
        Me.ImageList2.Images.SetKeyName(17, "ChangeState.png")
        Me.ImageList2.Images.SetKeyName(18, "Rename.png")
        Me.ImageList2.Images.SetKeyName(19, "RollBack.png")
        Me.ImageList2.Images.SetKeyName(20, "Move.png")
        Me.ImageList2.Images.SetKeyName(21, "Tasks.png")
        Me.ImageList2.Images.SetKeyName(22, "Add.png")
        '
        'TPMapping
        '
        Me.TPMapping.Controls.Add(Me.swflvMapping)
        Me.TPMapping.Location = New System.Drawing.Point(4, 22)
        Me.TPMapping.Name = "TPMapping"
        Me.TPMapping.Size = New System.Drawing.Size(888, 287)
        Me.TPMapping.TabIndex = 3
        Me.TPMapping.Text = "Mappages de variables"
        Me.TPMapping.UseVisualStyleBackColor = True
        '
        'swflvMapping
        '
        Me.swflvMapping.AllowColumnReorder = True
        Me.swflvMapping.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvMapping.FullRowSelect = True
        Me.swflvMapping.HideSelection = False
        Me.swflvMapping.Location = New System.Drawing.Point(3, 3)
        Me.swflvMapping.Name = "swflvMapping"
        Me.swflvMapping.Size = New System.Drawing.Size(879, 279)
        Me.swflvMapping.SmallImageList = Me.ImageList2
        Me.swflvMapping.TabIndex = 5
        Me.swflvMapping.UseCompatibleStateImageBehavior = False
        Me.swflvMapping.View = System.Windows.Forms.View.Details
        '
        'TPAllOp
        '
        Me.TPAllOp.Controls.Add(Me.swflAllopp)
        Me.TPAllOp.Controls.Add(Me.swftlvAllOperations)
        Me.TPAllOp.Location = New System.Drawing.Point(4, 22)
        Me.TPAllOp.Name = "TPAllOp"
        Me.TPAllOp.Padding = New System.Windows.Forms.Padding(3)
        Me.TPAllOp.Size = New System.Drawing.Size(888, 287)
        Me.TPAllOp.TabIndex = 0
        Me.TPAllOp.Text = "Toutes les opérations pour un utilisateur"
        Me.TPAllOp.UseVisualStyleBackColor = True
        '
        'swflAllopp
        '
        Me.swflAllopp.AutoSize = True
        Me.swflAllopp.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflAllopp.Location = New System.Drawing.Point(3, 3)
        Me.swflAllopp.Name = "swflAllopp"
        Me.swflAllopp.Size = New System.Drawing.Size(59, 18)
        Me.swflAllopp.TabIndex = 4
        Me.swflAllopp.Text = "Label1"
        '
        'swftlvAllOperations
        '
        Me.swftlvAllOperations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftlvAllOperations.AutoSort = True
        Me.swftlvAllOperations.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swftlvAllOperations.Location = New System.Drawing.Point(3, 6)
        Me.swftlvAllOperations.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.swVaultResult
        Me.swftlvAllOperations.mcProgressBar = Nothing
        Me.swftlvAllOperations.Name = "swftlvAllOperations"
        Me.swftlvAllOperations.Size = New System.Drawing.Size(882, 275)
        Me.swftlvAllOperations.TabIndex = 3
        '
        'TPCheckout
        '
        Me.TPCheckout.Controls.Add(Me.swflCheckout)
        Me.TPCheckout.Controls.Add(Me.swflvCheckout)
        Me.TPCheckout.Controls.Add(Me.ToolStrip2)
        Me.TPCheckout.Location = New System.Drawing.Point(4, 22)
        Me.TPCheckout.Name = "TPCheckout"
        Me.TPCheckout.Padding = New System.Windows.Forms.Padding(3)
        Me.TPCheckout.Size = New System.Drawing.Size(888, 287)
        Me.TPCheckout.TabIndex = 1
        Me.TPCheckout.Text = "Fichiers extraits sur un poste"
        Me.TPCheckout.UseVisualStyleBackColor = True
        '
        'swflCheckout
        '
        Me.swflCheckout.AutoSize = True
        Me.swflCheckout.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflCheckout.Location = New System.Drawing.Point(50, 5)
        Me.swflCheckout.Name = "swflCheckout"
        Me.swflCheckout.Size = New System.Drawing.Size(59, 18)
        Me.swflCheckout.TabIndex = 71
        Me.swflCheckout.Text = "Label1"
        '
        'swflvCheckout
        '
        Me.swflvCheckout.AllowColumnReorder = True
        Me.swflvCheckout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvCheckout.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvCheckout.FullRowSelect = True
        ListViewGroup1.Header = "Pièces SolidWorks"
        ListViewGroup1.Name = "Group_Parts"
        ListViewGroup2.Header = "Assemblage SolidWorks"
        ListViewGroup2.Name = "Group_Assembly"
        ListViewGroup3.Header = "Plans SolidWorks"
        ListViewGroup3.Name = "Group_DRW"
        ListViewGroup4.Header = "Documents texte"
        ListViewGroup4.Name = "Group_txt"
        ListViewGroup5.Header = "Documents Office"
        ListViewGroup5.Name = "Group_Office"
        ListViewGroup6.Header = "Documents PDF"
        ListViewGroup6.Name = "Group_PDF"
        ListViewGroup7.Header = "Documents XML"
        ListViewGroup7.Name = "Group_XML"
        ListViewGroup8.Header = "Documents jpg"
        ListViewGroup8.Name = "Group_jpg"
        ListViewGroup9.Header = "Documents Divers"
        ListViewGroup9.Name = "Group_Divers"
        Me.swflvCheckout.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5, ListViewGroup6, ListViewGroup7, ListViewGroup8, ListViewGroup9})
        Me.swflvCheckout.HideSelection = False
        Me.swflvCheckout.Location = New System.Drawing.Point(3, 3)
        Me.swflvCheckout.Name = "swflvCheckout"
        Me.swflvCheckout.ShowGroups = False
        Me.swflvCheckout.Size = New System.Drawing.Size(882, 281)
        Me.swflvCheckout.SmallImageList = Me.ImageList2
        Me.swflvCheckout.TabIndex = 3
        Me.swflvCheckout.UseCompatibleStateImageBehavior = False
        Me.swflvCheckout.View = System.Windows.Forms.View.Details
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbCheckout})
        Me.ToolStrip2.Location = New System.Drawing.Point(6, 2)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(35, 25)
        Me.ToolStrip2.TabIndex = 70
        Me.ToolStrip2.Text = "ToolStrip2"
        Me.ToolStrip2.Visible = False
        '
        'swftsbCheckout
        '
        Me.swftsbCheckout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbCheckout.Image = CType(resources.GetObject("swftsbCheckout.Image"), System.Drawing.Image)
        Me.swftsbCheckout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbCheckout.Name = "swftsbCheckout"
        Me.swftsbCheckout.Size = New System.Drawing.Size(23, 22)
        Me.swftsbCheckout.Text = "ToolStripButton1"
        '
        'TPRollBack
        '
        Me.TPRollBack.Controls.Add(Me.swflvRollBack)
        Me.TPRollBack.Location = New System.Drawing.Point(4, 22)
        Me.TPRollBack.Name = "TPRollBack"
        Me.TPRollBack.Size = New System.Drawing.Size(888, 287)
        Me.TPRollBack.TabIndex = 4
        Me.TPRollBack.Text = "Fichiers restaurés"
        Me.TPRollBack.UseVisualStyleBackColor = True
        '
        'swflvRollBack
        '
        Me.swflvRollBack.AllowColumnReorder = True
        Me.swflvRollBack.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvRollBack.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvRollBack.FullRowSelect = True
        Me.swflvRollBack.HideSelection = False
        Me.swflvRollBack.Location = New System.Drawing.Point(6, 3)
        Me.swflvRollBack.Name = "swflvRollBack"
        Me.swflvRollBack.ShowGroups = False
        Me.swflvRollBack.Size = New System.Drawing.Size(876, 279)
        Me.swflvRollBack.SmallImageList = Me.ImageList2
        Me.swflvRollBack.TabIndex = 5
        Me.swflvRollBack.UseCompatibleStateImageBehavior = False
        Me.swflvRollBack.View = System.Windows.Forms.View.Details
        '
        'TPDuplicate
        '
        Me.TPDuplicate.Controls.Add(Me.swflvDuplicate)
        Me.TPDuplicate.Location = New System.Drawing.Point(4, 22)
        Me.TPDuplicate.Name = "TPDuplicate"
        Me.TPDuplicate.Size = New System.Drawing.Size(888, 287)
        Me.TPDuplicate.TabIndex = 5
        Me.TPDuplicate.Text = "Fichiers dupliqués"
        Me.TPDuplicate.UseVisualStyleBackColor = True
        '
        'swflvDuplicate
        '
        Me.swflvDuplicate.AllowColumnReorder = True
        Me.swflvDuplicate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvDuplicate.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvDuplicate.FullRowSelect = True
        Me.swflvDuplicate.HideSelection = False
        Me.swflvDuplicate.Location = New System.Drawing.Point(6, 3)
        Me.swflvDuplicate.Name = "swflvDuplicate"
        Me.swflvDuplicate.ShowGroups = False
        Me.swflvDuplicate.Size = New System.Drawing.Size(876, 279)
        Me.swflvDuplicate.SmallImageList = Me.ImageList2
        Me.swflvDuplicate.TabIndex = 5
        Me.swflvDuplicate.UseCompatibleStateImageBehavior = False
        Me.swflvDuplicate.View = System.Windows.Forms.View.Details
        '
        'TPDelete
        '
        Me.TPDelete.Controls.Add(Me.swflDelete)
        Me.TPDelete.Controls.Add(Me.swflvDelete)
        Me.TPDelete.Controls.Add(Me.ToolStrip5)
        Me.TPDelete.Location = New System.Drawing.Point(4, 22)
        Me.TPDelete.Name = "TPDelete"
        Me.TPDelete.Size = New System.Drawing.Size(888, 287)
        Me.TPDelete.TabIndex = 6
        Me.TPDelete.Text = "Fichiers supprimés"
        Me.TPDelete.UseVisualStyleBackColor = True
        '
        'swflDelete
        '
        Me.swflDelete.AutoSize = True
        Me.swflDelete.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflDelete.Location = New System.Drawing.Point(45, 7)
        Me.swflDelete.Name = "swflDelete"
        Me.swflDelete.Size = New System.Drawing.Size(59, 18)
        Me.swflDelete.TabIndex = 72
        Me.swflDelete.Text = "Label1"
        '
        'swflvDelete
        '
        Me.swflvDelete.AllowColumnReorder = True
        Me.swflvDelete.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvDelete.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvDelete.FullRowSelect = True
        Me.swflvDelete.HideSelection = False
        Me.swflvDelete.Location = New System.Drawing.Point(6, 3)
        Me.swflvDelete.Name = "swflvDelete"
        Me.swflvDelete.ShowGroups = False
        Me.swflvDelete.Size = New System.Drawing.Size(876, 279)
        Me.swflvDelete.SmallImageList = Me.ImageList2
        Me.swflvDelete.TabIndex = 5
        Me.swflvDelete.UseCompatibleStateImageBehavior = False
        Me.swflvDelete.View = System.Windows.Forms.View.Details
        '
        'ToolStrip5
        '
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbDelete})
        Me.ToolStrip5.Location = New System.Drawing.Point(6, 3)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(35, 25)
        Me.ToolStrip5.TabIndex = 71
        Me.ToolStrip5.Text = "ToolStrip5"
        Me.ToolStrip5.Visible = False
        '
        'swftsbDelete
        '
        Me.swftsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbDelete.Image = CType(resources.GetObject("swftsbDelete.Image"), System.Drawing.Image)
        Me.swftsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbDelete.Name = "swftsbDelete"
        Me.swftsbDelete.Size = New System.Drawing.Size(23, 22)
        Me.swftsbDelete.Text = "Voir les groupes"
        Me.swftsbDelete.ToolTipText = "Voir les groupes"
        '
        'TPTask
        '
        Me.TPTask.Controls.Add(Me.swflvUsedVar)
        Me.TPTask.Location = New System.Drawing.Point(4, 22)
        Me.TPTask.Name = "TPTask"
        Me.TPTask.Size = New System.Drawing.Size(888, 287)
        Me.TPTask.TabIndex = 7
        Me.TPTask.Text = "utilisation variables du coffre"
        Me.TPTask.UseVisualStyleBackColor = True
        '
        'swflvUsedVar
        '
        Me.swflvUsedVar.AllowColumnReorder = True
        Me.swflvUsedVar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvUsedVar.FullRowSelect = True
        Me.swflvUsedVar.HideSelection = False
        Me.swflvUsedVar.Location = New System.Drawing.Point(6, 3)
        Me.swflvUsedVar.Name = "swflvUsedVar"
        Me.swflvUsedVar.Size = New System.Drawing.Size(876, 279)
        Me.swflvUsedVar.SmallImageList = Me.ImageList2
        Me.swflvUsedVar.TabIndex = 5
        Me.swflvUsedVar.UseCompatibleStateImageBehavior = False
        Me.swflvUsedVar.View = System.Windows.Forms.View.Details
        '
        'TPRevisions
        '
        Me.TPRevisions.Controls.Add(Me.swflRev)
        Me.TPRevisions.Controls.Add(Me.swflvRevisions)
        Me.TPRevisions.Controls.Add(Me.ToolStrip6)
        Me.TPRevisions.Location = New System.Drawing.Point(4, 22)
        Me.TPRevisions.Name = "TPRevisions"
        Me.TPRevisions.Size = New System.Drawing.Size(888, 287)
        Me.TPRevisions.TabIndex = 8
        Me.TPRevisions.Text = "Historique revisions"
        Me.TPRevisions.UseVisualStyleBackColor = True
        '
        'swflRev
        '
        Me.swflRev.AutoSize = True
        Me.swflRev.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflRev.Location = New System.Drawing.Point(42, 9)
        Me.swflRev.Name = "swflRev"
        Me.swflRev.Size = New System.Drawing.Size(59, 18)
        Me.swflRev.TabIndex = 73
        Me.swflRev.Text = "Label1"
        '
        'swflvRevisions
        '
        Me.swflvRevisions.AllowColumnReorder = True
        Me.swflvRevisions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvRevisions.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvRevisions.FullRowSelect = True
        Me.swflvRevisions.HideSelection = False
        Me.swflvRevisions.Location = New System.Drawing.Point(3, 3)
        Me.swflvRevisions.Name = "swflvRevisions"
        Me.swflvRevisions.ShowGroups = False
        Me.swflvRevisions.Size = New System.Drawing.Size(876, 281)
        Me.swflvRevisions.SmallImageList = Me.ImageList2
        Me.swflvRevisions.TabIndex = 6
        Me.swflvRevisions.UseCompatibleStateImageBehavior = False
        Me.swflvRevisions.View = System.Windows.Forms.View.Details
        '
        'ToolStrip6
        '
        Me.ToolStrip6.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ToolStrip6.Location = New System.Drawing.Point(3, 5)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(35, 25)
        Me.ToolStrip6.TabIndex = 72
        Me.ToolStrip6.Text = "ToolStrip6"
        Me.ToolStrip6.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Voir les groupes"
        Me.ToolStripButton1.ToolTipText = "Voir les groupes"
        '
        'TPState
        '
        Me.TPState.Controls.Add(Me.ToolStrip7)
        Me.TPState.Controls.Add(Me.swflvWasIn)
        Me.TPState.Location = New System.Drawing.Point(4, 22)
        Me.TPState.Name = "TPState"
        Me.TPState.Size = New System.Drawing.Size(888, 287)
        Me.TPState.TabIndex = 9
        Me.TPState.Text = "Etaient dans l'état"
        Me.TPState.UseVisualStyleBackColor = True
        '
        'ToolStrip7
        '
        Me.ToolStrip7.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2})
        Me.ToolStrip7.Location = New System.Drawing.Point(3, 5)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(35, 25)
        Me.ToolStrip7.TabIndex = 73
        Me.ToolStrip7.Text = "ToolStrip7"
        Me.ToolStrip7.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Voir les groupes"
        Me.ToolStripButton2.ToolTipText = "Voir les groupes"
        '
        'swflvWasIn
        '
        Me.swflvWasIn.AllowColumnReorder = True
        Me.swflvWasIn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvWasIn.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvWasIn.FullRowSelect = True
        Me.swflvWasIn.HideSelection = False
        Me.swflvWasIn.Location = New System.Drawing.Point(3, 3)
        Me.swflvWasIn.Name = "swflvWasIn"
        Me.swflvWasIn.ShowGroups = False
        Me.swflvWasIn.Size = New System.Drawing.Size(876, 281)
        Me.swflvWasIn.SmallImageList = Me.ImageList2
        Me.swflvWasIn.TabIndex = 7
        Me.swflvWasIn.UseCompatibleStateImageBehavior = False
        Me.swflvWasIn.View = System.Windows.Forms.View.Details
        '
        'TPSysHistory
        '
        Me.TPSysHistory.Controls.Add(Me.swflvSysHistory)
        Me.TPSysHistory.Location = New System.Drawing.Point(4, 22)
        Me.TPSysHistory.Name = "TPSysHistory"
        Me.TPSysHistory.Size = New System.Drawing.Size(888, 287)
        Me.TPSysHistory.TabIndex = 10
        Me.TPSysHistory.Text = "Historique système"
        Me.TPSysHistory.UseVisualStyleBackColor = True
        '
        'swflvSysHistory
        '
        Me.swflvSysHistory.AllowColumnReorder = True
        Me.swflvSysHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvSysHistory.FullRowSelect = True
        Me.swflvSysHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvSysHistory.HideSelection = False
        Me.swflvSysHistory.Location = New System.Drawing.Point(6, 4)
        Me.swflvSysHistory.Name = "swflvSysHistory"
        Me.swflvSysHistory.Size = New System.Drawing.Size(876, 279)
        Me.swflvSysHistory.SmallImageList = Me.ImageList2
        Me.swflvSysHistory.TabIndex = 6
        Me.swflvSysHistory.UseCompatibleStateImageBehavior = False
        Me.swflvSysHistory.View = System.Windows.Forms.View.Details
        '
        'TPSizeOfProject
        '
        Me.TPSizeOfProject.Controls.Add(Me.swflvSizeOfProject)
        Me.TPSizeOfProject.Location = New System.Drawing.Point(4, 22)
        Me.TPSizeOfProject.Name = "TPSizeOfProject"
        Me.TPSizeOfProject.Size = New System.Drawing.Size(888, 287)
        Me.TPSizeOfProject.TabIndex = 11
        Me.TPSizeOfProject.Text = "Tailles Projets"
        Me.TPSizeOfProject.UseVisualStyleBackColor = True
        '
        'swflvSizeOfProject
        '
        Me.swflvSizeOfProject.AllowColumnReorder = True
        Me.swflvSizeOfProject.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvSizeOfProject.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvSizeOfProject.FullRowSelect = True
        Me.swflvSizeOfProject.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvSizeOfProject.HideSelection = False
        Me.swflvSizeOfProject.Location = New System.Drawing.Point(6, 4)
        Me.swflvSizeOfProject.Name = "swflvSizeOfProject"
        Me.swflvSizeOfProject.Size = New System.Drawing.Size(876, 279)
        Me.swflvSizeOfProject.SmallImageList = Me.ImageList2
        Me.swflvSizeOfProject.TabIndex = 7
        Me.swflvSizeOfProject.UseCompatibleStateImageBehavior = False
        Me.swflvSizeOfProject.View = System.Windows.Forms.View.Details
        '
        'TPRightsGroups
        '
        Me.TPRightsGroups.Controls.Add(Me.swflvRightsGroups)
        Me.TPRightsGroups.Location = New System.Drawing.Point(4, 22)
        Me.TPRightsGroups.Name = "TPRightsGroups"
        Me.TPRightsGroups.Size = New System.Drawing.Size(888, 287)
        Me.TPRightsGroups.TabIndex = 12
        Me.TPRightsGroups.Text = "Droits groupes"
        Me.TPRightsGroups.UseVisualStyleBackColor = True
        '
        'swflvRightsGroups
        '
        Me.swflvRightsGroups.AllowColumnReorder = True
        Me.swflvRightsGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvRightsGroups.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvRightsGroups.FullRowSelect = True
        Me.swflvRightsGroups.GridLines = True
        Me.swflvRightsGroups.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvRightsGroups.HideSelection = False
        Me.swflvRightsGroups.Location = New System.Drawing.Point(6, 4)
        Me.swflvRightsGroups.Name = "swflvRightsGroups"
        Me.swflvRightsGroups.Size = New System.Drawing.Size(876, 279)
        Me.swflvRightsGroups.SmallImageList = Me.ImageList2
        Me.swflvRightsGroups.TabIndex = 8
        Me.swflvRightsGroups.UseCompatibleStateImageBehavior = False
        Me.swflvRightsGroups.View = System.Windows.Forms.View.Details
        '
        'TPRightsUsers
        '
        Me.TPRightsUsers.Controls.Add(Me.swflvRightsUsers)
        Me.TPRightsUsers.Location = New System.Drawing.Point(4, 22)
        Me.TPRightsUsers.Name = "TPRightsUsers"
        Me.TPRightsUsers.Size = New System.Drawing.Size(888, 287)
        Me.TPRightsUsers.TabIndex = 13
        Me.TPRightsUsers.Text = "Droits utilisateurs"
        Me.TPRightsUsers.UseVisualStyleBackColor = True
        '
        'swflvRightsUsers
        '
        Me.swflvRightsUsers.AllowColumnReorder = True
        Me.swflvRightsUsers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvRightsUsers.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvRightsUsers.FullRowSelect = True
        Me.swflvRightsUsers.GridLines = True
        Me.swflvRightsUsers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvRightsUsers.HideSelection = False
        Me.swflvRightsUsers.Location = New System.Drawing.Point(6, 4)
        Me.swflvRightsUsers.Name = "swflvRightsUsers"
        Me.swflvRightsUsers.Size = New System.Drawing.Size(876, 279)
        Me.swflvRightsUsers.SmallImageList = Me.ImageList2
        Me.swflvRightsUsers.TabIndex = 9
        Me.swflvRightsUsers.UseCompatibleStateImageBehavior = False
        Me.swflvRightsUsers.View = System.Windows.Forms.View.Details
        '
        'TPTasks
        '
        Me.TPTasks.Controls.Add(Me.swflvTasks)
        Me.TPTasks.Location = New System.Drawing.Point(4, 22)
        Me.TPTasks.Name = "TPTasks"
        Me.TPTasks.Size = New System.Drawing.Size(888, 287)
        Me.TPTasks.TabIndex = 14
        Me.TPTasks.Text = "Tâches"
        Me.TPTasks.UseVisualStyleBackColor = True
        '
        'swflvTasks
        '
        Me.swflvTasks.AllowColumnReorder = True
        Me.swflvTasks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvTasks.FullRowSelect = True
        Me.swflvTasks.HideSelection = False
        Me.swflvTasks.Location = New System.Drawing.Point(6, 4)
        Me.swflvTasks.Name = "swflvTasks"
        Me.swflvTasks.Size = New System.Drawing.Size(876, 279)
        Me.swflvTasks.SmallImageList = Me.ImageList2
        Me.swflvTasks.TabIndex = 6
        Me.swflvTasks.UseCompatibleStateImageBehavior = False
        Me.swflvTasks.View = System.Windows.Forms.View.Details
        '
        'TPBomDelete
        '
        Me.TPBomDelete.Controls.Add(Me.swftlvBomDelete)
        Me.TPBomDelete.Location = New System.Drawing.Point(4, 22)
        Me.TPBomDelete.Name = "TPBomDelete"
        Me.TPBomDelete.Size = New System.Drawing.Size(888, 287)
        Me.TPBomDelete.TabIndex = 15
        Me.TPBomDelete.Text = "Nomenclature avec documents supprimés"
        Me.TPBomDelete.UseVisualStyleBackColor = True
        '
        'swftlvBomDelete
        '
        Me.swftlvBomDelete.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftlvBomDelete.AutoSort = True
        Me.swftlvBomDelete.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swftlvBomDelete.Location = New System.Drawing.Point(3, 6)
        Me.swftlvBomDelete.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.swVaultResult
        Me.swftlvBomDelete.mcProgressBar = Nothing
        Me.swftlvBomDelete.Name = "swftlvBomDelete"
        Me.swftlvBomDelete.Size = New System.Drawing.Size(882, 275)
        Me.swftlvBomDelete.TabIndex = 4
        '
        'TPEmptyFolders
        '
        Me.TPEmptyFolders.Controls.Add(Me.swflvEmptyFolders)
        Me.TPEmptyFolders.Location = New System.Drawing.Point(4, 22)
        Me.TPEmptyFolders.Name = "TPEmptyFolders"
        Me.TPEmptyFolders.Padding = New System.Windows.Forms.Padding(3)
        Me.TPEmptyFolders.Size = New System.Drawing.Size(888, 287)
        Me.TPEmptyFolders.TabIndex = 16
        Me.TPEmptyFolders.Text = "Dossiers vides"
        Me.TPEmptyFolders.UseVisualStyleBackColor = True
        '
        'swflvEmptyFolders
        '
        Me.swflvEmptyFolders.AllowColumnReorder = True
        Me.swflvEmptyFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvEmptyFolders.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvEmptyFolders.FullRowSelect = True
        Me.swflvEmptyFolders.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvEmptyFolders.HideSelection = False
        Me.swflvEmptyFolders.Location = New System.Drawing.Point(6, 4)
        Me.swflvEmptyFolders.Name = "swflvEmptyFolders"
        Me.swflvEmptyFolders.Size = New System.Drawing.Size(876, 279)
        Me.swflvEmptyFolders.SmallImageList = Me.ImageList2
        Me.swflvEmptyFolders.TabIndex = 7
        Me.swflvEmptyFolders.UseCompatibleStateImageBehavior = False
        Me.swflvEmptyFolders.View = System.Windows.Forms.View.Details
        '
        'TPBomLatest
        '
        Me.TPBomLatest.Controls.Add(Me.swftlvBomLatest)
        Me.TPBomLatest.Location = New System.Drawing.Point(4, 22)
        Me.TPBomLatest.Name = "TPBomLatest"
        Me.TPBomLatest.Padding = New System.Windows.Forms.Padding(3)
        Me.TPBomLatest.Size = New System.Drawing.Size(888, 287)
        Me.TPBomLatest.TabIndex = 17
        Me.TPBomLatest.Text = "Nomenclature à la dernière version"
        Me.TPBomLatest.UseVisualStyleBackColor = True
        '
        'swftlvBomLatest
        '
        Me.swftlvBomLatest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftlvBomLatest.AutoSort = True
        Me.swftlvBomLatest.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swftlvBomLatest.Location = New System.Drawing.Point(3, 6)
        Me.swftlvBomLatest.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.swVaultResult
        Me.swftlvBomLatest.mcProgressBar = Nothing
        Me.swftlvBomLatest.Name = "swftlvBomLatest"
        Me.swftlvBomLatest.Size = New System.Drawing.Size(882, 275)
        Me.swftlvBomLatest.TabIndex = 5
        '
        'TPCharProhibited
        '
        Me.TPCharProhibited.Controls.Add(Me.swflvCharProhibited)
        Me.TPCharProhibited.Location = New System.Drawing.Point(4, 22)
        Me.TPCharProhibited.Name = "TPCharProhibited"
        Me.TPCharProhibited.Padding = New System.Windows.Forms.Padding(3)
        Me.TPCharProhibited.Size = New System.Drawing.Size(888, 287)
        Me.TPCharProhibited.TabIndex = 18
        Me.TPCharProhibited.Text = "Contrôle caractères interdits"
        Me.TPCharProhibited.UseVisualStyleBackColor = True
        '
        'swflvCharProhibited
        '
        Me.swflvCharProhibited.AllowColumnReorder = True
        Me.swflvCharProhibited.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvCharProhibited.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvCharProhibited.FullRowSelect = True
        Me.swflvCharProhibited.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvCharProhibited.HideSelection = False
        Me.swflvCharProhibited.Location = New System.Drawing.Point(6, 6)
        Me.swflvCharProhibited.Name = "swflvCharProhibited"
        Me.swflvCharProhibited.ShowGroups = False
        Me.swflvCharProhibited.Size = New System.Drawing.Size(876, 277)
        Me.swflvCharProhibited.SmallImageList = Me.ImageList2
        Me.swflvCharProhibited.TabIndex = 8
        Me.swflvCharProhibited.UseCompatibleStateImageBehavior = False
        Me.swflvCharProhibited.View = System.Windows.Forms.View.Details
        '
        'TPDrw3D
        '
        Me.TPDrw3D.Controls.Add(Me.swflvDrw3D)
        Me.TPDrw3D.Location = New System.Drawing.Point(4, 22)
        Me.TPDrw3D.Name = "TPDrw3D"
        Me.TPDrw3D.Padding = New System.Windows.Forms.Padding(3)
        Me.TPDrw3D.Size = New System.Drawing.Size(888, 287)
        Me.TPDrw3D.TabIndex = 19
        Me.TPDrw3D.Text = "Un document 3D n’est pas associé à une mise en plan "
        Me.TPDrw3D.UseVisualStyleBackColor = True
        '
        'swflvDrw3D
        '
        Me.swflvDrw3D.AllowColumnReorder = True
        Me.swflvDrw3D.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvDrw3D.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvDrw3D.FullRowSelect = True
        Me.swflvDrw3D.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvDrw3D.HideSelection = False
        Me.swflvDrw3D.Location = New System.Drawing.Point(6, 5)
        Me.swflvDrw3D.Name = "swflvDrw3D"
        Me.swflvDrw3D.ShowGroups = False
        Me.swflvDrw3D.Size = New System.Drawing.Size(876, 277)
        Me.swflvDrw3D.SmallImageList = Me.ImageList2
        Me.swflvDrw3D.TabIndex = 9
        Me.swflvDrw3D.UseCompatibleStateImageBehavior = False
        Me.swflvDrw3D.View = System.Windows.Forms.View.Details
        '
        'TP3Din3D
        '
        Me.TP3Din3D.Controls.Add(Me.swflv3Din3D)
        Me.TP3Din3D.Location = New System.Drawing.Point(4, 22)
        Me.TP3Din3D.Name = "TP3Din3D"
        Me.TP3Din3D.Padding = New System.Windows.Forms.Padding(3)
        Me.TP3Din3D.Size = New System.Drawing.Size(888, 287)
        Me.TP3Din3D.TabIndex = 20
        Me.TP3Din3D.Text = "Un document 3D n'est pas associé à un 3D"
        Me.TP3Din3D.UseVisualStyleBackColor = True
        '
        'swflv3Din3D
        '
        Me.swflv3Din3D.AllowColumnReorder = True
        Me.swflv3Din3D.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflv3Din3D.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflv3Din3D.FullRowSelect = True
        Me.swflv3Din3D.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflv3Din3D.HideSelection = False
        Me.swflv3Din3D.Location = New System.Drawing.Point(6, 5)
        Me.swflv3Din3D.Name = "swflv3Din3D"
        Me.swflv3Din3D.ShowGroups = False
        Me.swflv3Din3D.Size = New System.Drawing.Size(876, 277)
        Me.swflv3Din3D.SmallImageList = Me.ImageList2
        Me.swflv3Din3D.TabIndex = 10
        Me.swflv3Din3D.UseCompatibleStateImageBehavior = False
        Me.swflv3Din3D.View = System.Windows.Forms.View.Details
        '
        'TPBomBadStatus
        '
        Me.TPBomBadStatus.Controls.Add(Me.swftlvBomBadStatus)
        Me.TPBomBadStatus.Location = New System.Drawing.Point(4, 22)
        Me.TPBomBadStatus.Name = "TPBomBadStatus"
        Me.TPBomBadStatus.Padding = New System.Windows.Forms.Padding(3)
        Me.TPBomBadStatus.Size = New System.Drawing.Size(888, 287)
        Me.TPBomBadStatus.TabIndex = 21
        Me.TPBomBadStatus.Text = "La nomenclature contient des incohérences d’états"
        Me.TPBomBadStatus.UseVisualStyleBackColor = True
        '
        'swftlvBomBadStatus
        '
        Me.swftlvBomBadStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftlvBomBadStatus.AutoSort = True
        Me.swftlvBomBadStatus.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swftlvBomBadStatus.Location = New System.Drawing.Point(3, 6)
        Me.swftlvBomBadStatus.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.swVaultResult
        Me.swftlvBomBadStatus.mcProgressBar = Nothing
        Me.swftlvBomBadStatus.Name = "swftlvBomBadStatus"
        Me.swftlvBomBadStatus.Size = New System.Drawing.Size(882, 275)
        Me.swftlvBomBadStatus.TabIndex = 6
        '
        'TPVerifyNames
        '
        Me.TPVerifyNames.Controls.Add(Me.swflvVerifyNames)
        Me.TPVerifyNames.Location = New System.Drawing.Point(4, 22)
        Me.TPVerifyNames.Name = "TPVerifyNames"
        Me.TPVerifyNames.Padding = New System.Windows.Forms.Padding(3)
        Me.TPVerifyNames.Size = New System.Drawing.Size(888, 287)
        Me.TPVerifyNames.TabIndex = 22
        Me.TPVerifyNames.Text = "Contrôle des noms de fichiers"
        Me.TPVerifyNames.UseVisualStyleBackColor = True
        '
        'swflvVerifyNames
        '
        Me.swflvVerifyNames.AllowColumnReorder = True
        Me.swflvVerifyNames.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvVerifyNames.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvVerifyNames.FullRowSelect = True
        Me.swflvVerifyNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvVerifyNames.HideSelection = False
        Me.swflvVerifyNames.Location = New System.Drawing.Point(6, 5)
        Me.swflvVerifyNames.Name = "swflvVerifyNames"
        Me.swflvVerifyNames.ShowGroups = False
        Me.swflvVerifyNames.Size = New System.Drawing.Size(876, 277)
        Me.swflvVerifyNames.SmallImageList = Me.ImageList2
        Me.swflvVerifyNames.TabIndex = 10
        Me.swflvVerifyNames.UseCompatibleStateImageBehavior = False
        Me.swflvVerifyNames.View = System.Windows.Forms.View.Details
        '
        'TPGoToState
        '
        Me.TPGoToState.Controls.Add(Me.swflvGoToState)
        Me.TPGoToState.Location = New System.Drawing.Point(4, 22)
        Me.TPGoToState.Name = "TPGoToState"
        Me.TPGoToState.Padding = New System.Windows.Forms.Padding(3)
        Me.TPGoToState.Size = New System.Drawing.Size(888, 287)
        Me.TPGoToState.TabIndex = 23
        Me.TPGoToState.Text = "Les documents arrivent dans l'état"
        Me.TPGoToState.UseVisualStyleBackColor = True
        '
        'swflvGoToState
        '
        Me.swflvGoToState.AllowColumnReorder = True
        Me.swflvGoToState.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvGoToState.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvGoToState.FullRowSelect = True
        Me.swflvGoToState.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvGoToState.HideSelection = False
        Me.swflvGoToState.Location = New System.Drawing.Point(6, 5)
        Me.swflvGoToState.Name = "swflvGoToState"
        Me.swflvGoToState.ShowGroups = False
        Me.swflvGoToState.Size = New System.Drawing.Size(876, 277)
        Me.swflvGoToState.SmallImageList = Me.ImageList2
        Me.swflvGoToState.TabIndex = 11
        Me.swflvGoToState.UseCompatibleStateImageBehavior = False
        Me.swflvGoToState.View = System.Windows.Forms.View.Details
        '
        'TPVariableValue
        '
        Me.TPVariableValue.Controls.Add(Me.swflvVariableValue)
        Me.TPVariableValue.Location = New System.Drawing.Point(4, 22)
        Me.TPVariableValue.Name = "TPVariableValue"
        Me.TPVariableValue.Size = New System.Drawing.Size(888, 287)
        Me.TPVariableValue.TabIndex = 24
        Me.TPVariableValue.Text = "La valeur de variable est"
        Me.TPVariableValue.UseVisualStyleBackColor = True
        '
        'swflvVariableValue
        '
        Me.swflvVariableValue.AllowColumnReorder = True
        Me.swflvVariableValue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvVariableValue.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvVariableValue.FullRowSelect = True
        Me.swflvVariableValue.HideSelection = False
        Me.swflvVariableValue.Location = New System.Drawing.Point(6, 4)
        Me.swflvVariableValue.Name = "swflvVariableValue"
        Me.swflvVariableValue.ShowGroups = False
        Me.swflvVariableValue.Size = New System.Drawing.Size(876, 279)
        Me.swflvVariableValue.SmallImageList = Me.ImageList2
        Me.swflvVariableValue.TabIndex = 6
        Me.swflvVariableValue.UseCompatibleStateImageBehavior = False
        Me.swflvVariableValue.View = System.Windows.Forms.View.Details
        '
        'TPDRWwithout3D
        '
        Me.TPDRWwithout3D.Controls.Add(Me.swflvDRWwithout3D)
        Me.TPDRWwithout3D.Location = New System.Drawing.Point(4, 22)
        Me.TPDRWwithout3D.Name = "TPDRWwithout3D"
        Me.TPDRWwithout3D.Size = New System.Drawing.Size(888, 287)
        Me.TPDRWwithout3D.TabIndex = 25
        Me.TPDRWwithout3D.Text = "Un plan n'est pas associé à un 3D"
        Me.TPDRWwithout3D.UseVisualStyleBackColor = True
        '
        'swflvDRWwithout3D
        '
        Me.swflvDRWwithout3D.AllowColumnReorder = True
        Me.swflvDRWwithout3D.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvDRWwithout3D.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvDRWwithout3D.FullRowSelect = True
        Me.swflvDRWwithout3D.HideSelection = False
        Me.swflvDRWwithout3D.Location = New System.Drawing.Point(6, 4)
        Me.swflvDRWwithout3D.Name = "swflvDRWwithout3D"
        Me.swflvDRWwithout3D.ShowGroups = False
        Me.swflvDRWwithout3D.Size = New System.Drawing.Size(876, 279)
        Me.swflvDRWwithout3D.SmallImageList = Me.ImageList2
        Me.swflvDRWwithout3D.TabIndex = 7
        Me.swflvDRWwithout3D.UseCompatibleStateImageBehavior = False
        Me.swflvDRWwithout3D.View = System.Windows.Forms.View.Details
        '
        'TPRefOutVault
        '
        Me.TPRefOutVault.Controls.Add(Me.swftlvRefOutVault)
        Me.TPRefOutVault.Location = New System.Drawing.Point(4, 22)
        Me.TPRefOutVault.Name = "TPRefOutVault"
        Me.TPRefOutVault.Padding = New System.Windows.Forms.Padding(3)
        Me.TPRefOutVault.Size = New System.Drawing.Size(888, 287)
        Me.TPRefOutVault.TabIndex = 26
        Me.TPRefOutVault.Text = "L'une des références est hors du coffre"
        Me.TPRefOutVault.UseVisualStyleBackColor = True
        '
        'swftlvRefOutVault
        '
        Me.swftlvRefOutVault.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftlvRefOutVault.AutoSort = True
        Me.swftlvRefOutVault.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swftlvRefOutVault.Location = New System.Drawing.Point(3, 6)
        Me.swftlvRefOutVault.mcListType = myPDMStandard2013.myPDMTreeListView.TreeListView.e_ListType.swVaultResult
        Me.swftlvRefOutVault.mcProgressBar = Nothing
        Me.swftlvRefOutVault.Name = "swftlvRefOutVault"
        Me.swftlvRefOutVault.Size = New System.Drawing.Size(882, 275)
        Me.swftlvRefOutVault.TabIndex = 6
        '
        'TPCustomQuery
        '
        Me.TPCustomQuery.Controls.Add(Me.swflNameCustomQuery)
        Me.TPCustomQuery.Controls.Add(Me.swflInfoCustomQuery)
        Me.TPCustomQuery.Controls.Add(Me.DataGridView1)
        Me.TPCustomQuery.Location = New System.Drawing.Point(4, 22)
        Me.TPCustomQuery.Name = "TPCustomQuery"
        Me.TPCustomQuery.Padding = New System.Windows.Forms.Padding(3)
        Me.TPCustomQuery.Size = New System.Drawing.Size(888, 287)
        Me.TPCustomQuery.TabIndex = 27
        Me.TPCustomQuery.Text = "Requête SQL personnalisée"
        Me.TPCustomQuery.UseVisualStyleBackColor = True
        '
        'swflNameCustomQuery
        '
        Me.swflNameCustomQuery.AutoSize = True
        Me.swflNameCustomQuery.Location = New System.Drawing.Point(6, 8)
        Me.swflNameCustomQuery.Name = "swflNameCustomQuery"
        Me.swflNameCustomQuery.Size = New System.Drawing.Size(39, 13)
        Me.swflNameCustomQuery.TabIndex = 2
        Me.swflNameCustomQuery.Text = "Label1"
        '
        'swflInfoCustomQuery
        '
        Me.swflInfoCustomQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflInfoCustomQuery.AutoSize = True
        Me.swflInfoCustomQuery.Location = New System.Drawing.Point(6, 269)
        Me.swflInfoCustomQuery.Name = "swflInfoCustomQuery"
        Me.swflInfoCustomQuery.Size = New System.Drawing.Size(39, 13)
        Me.swflInfoCustomQuery.TabIndex = 1
        Me.swflInfoCustomQuery.Text = "Label1"
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(6, 27)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(876, 238)
        Me.DataGridView1.TabIndex = 0
        '
        'swfbClose
        '
        Me.swfbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbClose.Location = New System.Drawing.Point(820, 420)
        Me.swfbClose.Name = "swfbClose"
        Me.swfbClose.Size = New System.Drawing.Size(88, 26)
        Me.swfbClose.TabIndex = 4
        Me.swfbClose.Text = "Quitter"
        Me.swfbClose.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swfsbAllExportExcel, Me.swfsbAllExportCSV})
        Me.ToolStrip1.Location = New System.Drawing.Point(12, 64)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(58, 25)
        Me.ToolStrip1.TabIndex = 69
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swfsbAllExportExcel
        '
        Me.swfsbAllExportExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfsbAllExportExcel.Image = CType(resources.GetObject("swfsbAllExportExcel.Image"), System.Drawing.Image)
        Me.swfsbAllExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfsbAllExportExcel.Name = "swfsbAllExportExcel"
        Me.swfsbAllExportExcel.Size = New System.Drawing.Size(23, 22)
        Me.swfsbAllExportExcel.Text = "Export Excel"
        Me.swfsbAllExportExcel.ToolTipText = "Export Excel"
        '
        'swfsbAllExportCSV
        '
        Me.swfsbAllExportCSV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfsbAllExportCSV.Image = CType(resources.GetObject("swfsbAllExportCSV.Image"), System.Drawing.Image)
        Me.swfsbAllExportCSV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfsbAllExportCSV.Name = "swfsbAllExportCSV"
        Me.swfsbAllExportCSV.Size = New System.Drawing.Size(23, 22)
        Me.swfsbAllExportCSV.Text = "Export CSV"
        Me.swfsbAllExportCSV.ToolTipText = "Export CSV"
        '
        'swfpbProgress
        '
        Me.swfpbProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbProgress.Location = New System.Drawing.Point(12, 432)
        Me.swfpbProgress.Name = "swfpbProgress"
        Me.swfpbProgress.Size = New System.Drawing.Size(802, 12)
        Me.swfpbProgress.TabIndex = 70
        '
        'swflComment
        '
        Me.swflComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflComment.AutoSize = True
        Me.swflComment.Location = New System.Drawing.Point(12, 415)
        Me.swflComment.Name = "swflComment"
        Me.swflComment.Size = New System.Drawing.Size(39, 13)
        Me.swflComment.TabIndex = 71
        Me.swflComment.Text = "Label1"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(920, 65)
        Me.ElementHost1.TabIndex = 72
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.Title1
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(278, 164)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(133, 125)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 74
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(430, 195)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(71, 68)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 75
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(527, 164)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(115, 125)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 73
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'clResult
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(920, 456)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.swflComment)
        Me.Controls.Add(Me.swfpbProgress)
        Me.Controls.Add(Me.swfbClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "clResult"
        Me.Text = "Result"
        Me.TabControl1.ResumeLayout(False)
        Me.TPRebuild.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TPMapping.ResumeLayout(False)
        Me.TPAllOp.ResumeLayout(False)
        Me.TPAllOp.PerformLayout()
        Me.TPCheckout.ResumeLayout(False)
        Me.TPCheckout.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TPRollBack.ResumeLayout(False)
        Me.TPDuplicate.ResumeLayout(False)
        Me.TPDelete.ResumeLayout(False)
        Me.TPDelete.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.TPTask.ResumeLayout(False)
        Me.TPRevisions.ResumeLayout(False)
        Me.TPRevisions.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.TPState.ResumeLayout(False)
        Me.TPState.PerformLayout()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.TPSysHistory.ResumeLayout(False)
        Me.TPSizeOfProject.ResumeLayout(False)
        Me.TPRightsGroups.ResumeLayout(False)
        Me.TPRightsUsers.ResumeLayout(False)
        Me.TPTasks.ResumeLayout(False)
        Me.TPBomDelete.ResumeLayout(False)
        Me.TPEmptyFolders.ResumeLayout(False)
        Me.TPBomLatest.ResumeLayout(False)
        Me.TPCharProhibited.ResumeLayout(False)
        Me.TPDrw3D.ResumeLayout(False)
        Me.TP3Din3D.ResumeLayout(False)
        Me.TPBomBadStatus.ResumeLayout(False)
        Me.TPVerifyNames.ResumeLayout(False)
        Me.TPGoToState.ResumeLayout(False)
        Me.TPVariableValue.ResumeLayout(False)
        Me.TPDRWwithout3D.ResumeLayout(False)
        Me.TPRefOutVault.ResumeLayout(False)
        Me.TPCustomQuery.ResumeLayout(False)
        Me.TPCustomQuery.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
