namespace PDMOutsourcing.Controls
{
    partial class UcOutsourcingOptions
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.ListViewItem listViewItem1 = new System.Windows.Forms.ListViewItem("");
            this.swfcmsConditions = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ajouterToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.modifierToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.copierToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.effacerToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.upPDMOutsourcingOptions = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.swftlpFolderZipFilePath = new System.Windows.Forms.TableLayoutPanel();
            this.cfnFolderZipFilePath = new myPDMStandard2013.ucConcatFileName();
            this.swflFolderZipFilePath = new System.Windows.Forms.Label();
            this.swfbFolderSelectPath = new System.Windows.Forms.Button();
            this.swfcbUserEditParamRight = new System.Windows.Forms.CheckBox();
            this.upExternalisationOption = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.upExportProjectTitle = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.upAddCondition = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.swflbConditionInfo = new System.Windows.Forms.Label();
            this.swflvConditions = new System.Windows.Forms.ListView();
            this.swftlpToolsContainer = new System.Windows.Forms.TableLayoutPanel();
            this.swftsExportConditionToolStrip = new System.Windows.Forms.ToolStrip();
            this.swftsbAddConditions = new System.Windows.Forms.ToolStripButton();
            this.swftsbEditConditions = new System.Windows.Forms.ToolStripButton();
            this.swftsbRemoveConditions = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.swflFileFiltered = new System.Windows.Forms.Label();
            this.swfcbFilterFiles = new System.Windows.Forms.CheckBox();
            this.swftlpFolderZipFilePathName = new System.Windows.Forms.TableLayoutPanel();
            this.cfnFolderZipFileName = new myPDMStandard2013.ucConcatFileName();
            this.swflFolderZipFileName = new System.Windows.Forms.Label();
            this.swftbContextualMenuPath = new System.Windows.Forms.TextBox();
            this.swfcbCompressExportedFiles = new System.Windows.Forms.CheckBox();
            this.swfcbActivateToolsInContextMenu = new System.Windows.Forms.CheckBox();
            this.swfcmsConditions.SuspendLayout();
            this.upPDMOutsourcingOptions.SuspendLayout();
            this.swftlpFolderZipFilePath.SuspendLayout();
            this.upExternalisationOption.SuspendLayout();
            this.upExportProjectTitle.SuspendLayout();
            this.upAddCondition.SuspendLayout();
            this.swftlpToolsContainer.SuspendLayout();
            this.swftsExportConditionToolStrip.SuspendLayout();
            this.swftlpFolderZipFilePathName.SuspendLayout();
            this.SuspendLayout();
            // 
            // swfcmsConditions
            // 
            this.swfcmsConditions.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ajouterToolStripMenuItem,
            this.modifierToolStripMenuItem,
            this.copierToolStripMenuItem,
            this.effacerToolStripMenuItem});
            this.swfcmsConditions.Name = "swfcmsConditions";
            this.swfcmsConditions.Size = new System.Drawing.Size(120, 92);
            this.swfcmsConditions.Opening += new System.ComponentModel.CancelEventHandler(this.SwfcmsConditions_Opening);
            // 
            // ajouterToolStripMenuItem
            // 
            this.ajouterToolStripMenuItem.Image = global::PDMOutsourcing.Properties.Resources.Add1;
            this.ajouterToolStripMenuItem.Name = "ajouterToolStripMenuItem";
            this.ajouterToolStripMenuItem.Size = new System.Drawing.Size(119, 22);
            this.ajouterToolStripMenuItem.Text = "Ajouter";
            this.ajouterToolStripMenuItem.Click += new System.EventHandler(this.AjouterToolStripMenuItem_Click);
            // 
            // modifierToolStripMenuItem
            // 
            this.modifierToolStripMenuItem.Image = global::PDMOutsourcing.Properties.Resources.Modify;
            this.modifierToolStripMenuItem.Name = "modifierToolStripMenuItem";
            this.modifierToolStripMenuItem.Size = new System.Drawing.Size(119, 22);
            this.modifierToolStripMenuItem.Text = "Modifier";
            this.modifierToolStripMenuItem.Click += new System.EventHandler(this.ModifierToolStripMenuItem_Click);
            // 
            // copierToolStripMenuItem
            // 
            this.copierToolStripMenuItem.Image = global::PDMOutsourcing.Properties.Resources.Copy;
            this.copierToolStripMenuItem.Name = "copierToolStripMenuItem";
            this.copierToolStripMenuItem.Size = new System.Drawing.Size(119, 22);
            this.copierToolStripMenuItem.Text = "Copier";
            this.copierToolStripMenuItem.Click += new System.EventHandler(this.CopierToolStripMenuItem_Click);
            // 
            // effacerToolStripMenuItem
            // 
            this.effacerToolStripMenuItem.Image = global::PDMOutsourcing.Properties.Resources.Delete;
            this.effacerToolStripMenuItem.Name = "effacerToolStripMenuItem";
            this.effacerToolStripMenuItem.Size = new System.Drawing.Size(119, 22);
            this.effacerToolStripMenuItem.Text = "Effacer";
            this.effacerToolStripMenuItem.Click += new System.EventHandler(this.EffacerToolStripMenuItem_Click);
            // 
            // upPDMOutsourcingOptions
            // 
            this.upPDMOutsourcingOptions.AlwaysRefresh = true;
            this.upPDMOutsourcingOptions.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upPDMOutsourcingOptions.BackColor = System.Drawing.Color.FromArgb(252, 252, 252);
            this.upPDMOutsourcingOptions.BackColorTitle = System.Drawing.Color.Empty;
            this.upPDMOutsourcingOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(255, 255, 255);
            this.upPDMOutsourcingOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(220, 220, 220);
            this.upPDMOutsourcingOptions.BorderColor = System.Drawing.Color.FromArgb(100, 95, 90);
            this.upPDMOutsourcingOptions.BorderWidht = 1;
            this.upPDMOutsourcingOptions.ColorStyle = (myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)0;
            this.upPDMOutsourcingOptions.Controls.Add(this.swftlpFolderZipFilePath);
            this.upPDMOutsourcingOptions.Controls.Add(this.swfcbUserEditParamRight);
            this.upPDMOutsourcingOptions.Controls.Add(this.upExternalisationOption);
            this.upPDMOutsourcingOptions.Controls.Add(this.swftlpFolderZipFilePathName);
            this.upPDMOutsourcingOptions.Controls.Add(this.swftbContextualMenuPath);
            this.upPDMOutsourcingOptions.Controls.Add(this.swfcbCompressExportedFiles);
            this.upPDMOutsourcingOptions.Controls.Add(this.swfcbActivateToolsInContextMenu);
            this.upPDMOutsourcingOptions.Expand = true;
            this.upPDMOutsourcingOptions.ExpandHight = 200;
            this.upPDMOutsourcingOptions.ForeColor = System.Drawing.Color.Black;
            this.upPDMOutsourcingOptions.Location = new System.Drawing.Point(3, 3);
            this.upPDMOutsourcingOptions.Name = "upPDMOutsourcingOptions";
            this.upPDMOutsourcingOptions.PanelStyle = (myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)2;
            this.upPDMOutsourcingOptions.ShowHighlight = true;
            this.upPDMOutsourcingOptions.Size = new System.Drawing.Size(626, 422);
            this.upPDMOutsourcingOptions.StepLine = 15;
            this.upPDMOutsourcingOptions.TabIndex = 5;
            this.upPDMOutsourcingOptions.Text = "PDMOutsourcing";
            this.upPDMOutsourcingOptions.Title = "PDMOutsourcing";
            this.upPDMOutsourcingOptions.TitleColor = System.Drawing.Color.FromArgb(90, 90, 90);
            this.upPDMOutsourcingOptions.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F, System.Drawing.FontStyle.Bold);
            // 
            // swftlpFolderZipFilePath
            // 
            this.swftlpFolderZipFilePath.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftlpFolderZipFilePath.ColumnCount = 3;
            this.swftlpFolderZipFilePath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpFolderZipFilePath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpFolderZipFilePath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50F));
            this.swftlpFolderZipFilePath.Controls.Add(this.cfnFolderZipFilePath, 1, 0);
            this.swftlpFolderZipFilePath.Controls.Add(this.swflFolderZipFilePath, 0, 0);
            this.swftlpFolderZipFilePath.Controls.Add(this.swfbFolderSelectPath, 2, 0);
            this.swftlpFolderZipFilePath.Location = new System.Drawing.Point(20, 118);
            this.swftlpFolderZipFilePath.Name = "swftlpFolderZipFilePath";
            this.swftlpFolderZipFilePath.RowCount = 1;
            this.swftlpFolderZipFilePath.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpFolderZipFilePath.Size = new System.Drawing.Size(594, 32);
            this.swftlpFolderZipFilePath.TabIndex = 13;
            // 
            // cfnFolderZipFilePath
            // 
            this.cfnFolderZipFilePath.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnFolderZipFilePath.CheckedDefaut = (myPDMStandard2013.ucConcatFileName.enCheckedDefaut)0;
            this.cfnFolderZipFilePath.Location = new System.Drawing.Point(86, 3);
            this.cfnFolderZipFilePath.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnFolderZipFilePath.mcShowFirstSonVar = false;
            this.cfnFolderZipFilePath.mcShowFixValue = false;
            this.cfnFolderZipFilePath.mcShowListCounter = false;
            this.cfnFolderZipFilePath.mcShowPDMVar = false;
            this.cfnFolderZipFilePath.mcShowPDMVarFolder = false;
            this.cfnFolderZipFilePath.mcShowSysVar = false;
            this.cfnFolderZipFilePath.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnFolderZipFilePath.Name = "cfnFolderZipFilePath";
            this.cfnFolderZipFilePath.ShowAddNewFileExtension = false;
            this.cfnFolderZipFilePath.ShowConfiguration = false;
            this.cfnFolderZipFilePath.ShowLayer = false;
            this.cfnFolderZipFilePath.Size = new System.Drawing.Size(455, 28);
            this.cfnFolderZipFilePath.TabIndex = 14;
            this.cfnFolderZipFilePath.TextValue = "";
            this.cfnFolderZipFilePath.TextValueWithIDCounter = "";
            this.cfnFolderZipFilePath.ucConcatFileName_textChanged += new myPDMStandard2013.ucConcatFileName.ucConcatFileName_textChangedEventHandler(this.CfnFolderZipFilePath_ucConcatFileName_textChanged);
            // 
            // swflFolderZipFilePath
            // 
            this.swflFolderZipFilePath.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflFolderZipFilePath.AutoSize = true;
            this.swflFolderZipFilePath.Location = new System.Drawing.Point(3, 9);
            this.swflFolderZipFilePath.Name = "swflFolderZipFilePath";
            this.swflFolderZipFilePath.Size = new System.Drawing.Size(77, 13);
            this.swflFolderZipFilePath.TabIndex = 4;
            this.swflFolderZipFilePath.Text = "Emplacement :";
            // 
            // swfbFolderSelectPath
            // 
            this.swfbFolderSelectPath.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.swfbFolderSelectPath.Location = new System.Drawing.Point(555, 2);
            this.swfbFolderSelectPath.Margin = new System.Windows.Forms.Padding(3, 2, 3, 4);
            this.swfbFolderSelectPath.Name = "swfbFolderSelectPath";
            this.swfbFolderSelectPath.Size = new System.Drawing.Size(28, 26);
            this.swfbFolderSelectPath.TabIndex = 15;
            this.swfbFolderSelectPath.Text = "...";
            this.swfbFolderSelectPath.UseVisualStyleBackColor = true;
            this.swfbFolderSelectPath.Click += new System.EventHandler(this.SwfbFolderSelectPath_Click);
            // 
            // swfcbUserEditParamRight
            // 
            this.swfcbUserEditParamRight.Location = new System.Drawing.Point(20, 156);
            this.swfcbUserEditParamRight.Name = "swfcbUserEditParamRight";
            this.swfcbUserEditParamRight.Size = new System.Drawing.Size(331, 17);
            this.swfcbUserEditParamRight.TabIndex = 11;
            this.swfcbUserEditParamRight.Text = "Permettre à l'utilisateur de modifier les paramètres d'Export/Import";
            this.swfcbUserEditParamRight.UseVisualStyleBackColor = true;
            // 
            // upExternalisationOption
            // 
            this.upExternalisationOption.AlwaysRefresh = true;
            this.upExternalisationOption.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upExternalisationOption.BackColor = System.Drawing.Color.FromArgb(252, 252, 252);
            this.upExternalisationOption.BackColorTitle = System.Drawing.Color.Empty;
            this.upExternalisationOption.BackColorTitle1 = System.Drawing.Color.FromArgb(255, 255, 255);
            this.upExternalisationOption.BackColorTitle2 = System.Drawing.Color.FromArgb(220, 220, 220);
            this.upExternalisationOption.BorderColor = System.Drawing.Color.FromArgb(100, 95, 90);
            this.upExternalisationOption.BorderWidht = 1;
            this.upExternalisationOption.ColorStyle = (myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)0;
            this.upExternalisationOption.Controls.Add(this.upExportProjectTitle);
            this.upExternalisationOption.Expand = true;
            this.upExternalisationOption.ExpandHight = 200;
            this.upExternalisationOption.ForeColor = System.Drawing.Color.Black;
            this.upExternalisationOption.Location = new System.Drawing.Point(20, 179);
            this.upExternalisationOption.Name = "upExternalisationOption";
            this.upExternalisationOption.PanelStyle = (myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)4;
            this.upExternalisationOption.ShowHighlight = true;
            this.upExternalisationOption.Size = new System.Drawing.Size(603, 242);
            this.upExternalisationOption.StepLine = 15;
            this.upExternalisationOption.TabIndex = 4;
            this.upExternalisationOption.Text = "Options d'externalisation";
            this.upExternalisationOption.Title = "Options d'externalisation";
            this.upExternalisationOption.TitleColor = System.Drawing.Color.FromArgb(90, 90, 90);
            this.upExternalisationOption.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F, System.Drawing.FontStyle.Bold);
            // 
            // upExportProjectTitle
            // 
            this.upExportProjectTitle.AlwaysRefresh = true;
            this.upExportProjectTitle.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upExportProjectTitle.BackColor = System.Drawing.Color.FromArgb(252, 252, 252);
            this.upExportProjectTitle.BackColorTitle = System.Drawing.Color.Empty;
            this.upExportProjectTitle.BackColorTitle1 = System.Drawing.Color.FromArgb(255, 255, 255);
            this.upExportProjectTitle.BackColorTitle2 = System.Drawing.Color.FromArgb(220, 220, 220);
            this.upExportProjectTitle.BorderColor = System.Drawing.Color.FromArgb(100, 95, 90);
            this.upExportProjectTitle.BorderWidht = 1;
            this.upExportProjectTitle.ColorStyle = (myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)0;
            this.upExportProjectTitle.Controls.Add(this.upAddCondition);
            this.upExportProjectTitle.Controls.Add(this.swflFileFiltered);
            this.upExportProjectTitle.Controls.Add(this.swfcbFilterFiles);
            this.upExportProjectTitle.Expand = true;
            this.upExportProjectTitle.ExpandHight = 200;
            this.upExportProjectTitle.ForeColor = System.Drawing.Color.Black;
            this.upExportProjectTitle.Location = new System.Drawing.Point(26, 26);
            this.upExportProjectTitle.Name = "upExportProjectTitle";
            this.upExportProjectTitle.PanelStyle = (myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)3;
            this.upExportProjectTitle.ShowHighlight = true;
            this.upExportProjectTitle.Size = new System.Drawing.Size(574, 213);
            this.upExportProjectTitle.StepLine = 15;
            this.upExportProjectTitle.TabIndex = 5;
            this.upExportProjectTitle.Text = "Export de Projet";
            this.upExportProjectTitle.Title = "Export de Projet";
            this.upExportProjectTitle.TitleColor = System.Drawing.Color.FromArgb(90, 90, 90);
            this.upExportProjectTitle.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F, System.Drawing.FontStyle.Bold);
            this.upExportProjectTitle.Paint += new System.Windows.Forms.PaintEventHandler(this.upExportProjectTitle_Paint);
            // 
            // upAddCondition
            // 
            this.upAddCondition.AlwaysRefresh = true;
            this.upAddCondition.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upAddCondition.BackColor = System.Drawing.Color.FromArgb(252, 252, 252);
            this.upAddCondition.BackColorTitle = System.Drawing.Color.Empty;
            this.upAddCondition.BackColorTitle1 = System.Drawing.Color.FromArgb(255, 255, 255);
            this.upAddCondition.BackColorTitle2 = System.Drawing.Color.FromArgb(220, 220, 220);
            this.upAddCondition.BorderColor = System.Drawing.Color.FromArgb(100, 95, 90);
            this.upAddCondition.BorderWidht = 1;
            this.upAddCondition.ColorStyle = (myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)0;
            this.upAddCondition.Controls.Add(this.swflbConditionInfo);
            this.upAddCondition.Controls.Add(this.swflvConditions);
            this.upAddCondition.Controls.Add(this.swftlpToolsContainer);
            this.upAddCondition.Expand = true;
            this.upAddCondition.ExpandHight = 200;
            this.upAddCondition.ForeColor = System.Drawing.Color.Black;
            this.upAddCondition.Location = new System.Drawing.Point(33, 76);
            this.upAddCondition.MinimumSize = new System.Drawing.Size(0, 110);
            this.upAddCondition.Name = "upAddCondition";
            this.upAddCondition.PanelStyle = (myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)2;
            this.upAddCondition.ShowHighlight = true;
            this.upAddCondition.Size = new System.Drawing.Size(538, 134);
            this.upAddCondition.StepLine = 15;
            this.upAddCondition.TabIndex = 14;
            this.upAddCondition.Text = "Ajouter des conditions";
            this.upAddCondition.Title = "Ajouter des conditions";
            this.upAddCondition.TitleColor = System.Drawing.Color.FromArgb(90, 90, 90);
            this.upAddCondition.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F, System.Drawing.FontStyle.Bold);
            // 
            // swflbConditionInfo
            // 
            this.swflbConditionInfo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.swflbConditionInfo.Location = new System.Drawing.Point(13, 114);
            this.swflbConditionInfo.Name = "swflbConditionInfo";
            this.swflbConditionInfo.Size = new System.Drawing.Size(387, 13);
            this.swflbConditionInfo.TabIndex = 15;
            this.swflbConditionInfo.Text = "Les fichiers seront exportés en lecture seule et non pris en compte lors de l'import";
            // 
            // swflvConditions
            // 
            this.swflvConditions.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swflvConditions.ContextMenuStrip = this.swfcmsConditions;
            this.swflvConditions.FullRowSelect = true;
            this.swflvConditions.HideSelection = false;
            this.swflvConditions.Items.AddRange(new System.Windows.Forms.ListViewItem[] {
            listViewItem1});
            this.swflvConditions.Location = new System.Drawing.Point(16, 59);
            this.swflvConditions.MinimumSize = new System.Drawing.Size(4, 24);
            this.swflvConditions.Name = "swflvConditions";
            this.swflvConditions.Size = new System.Drawing.Size(508, 53);
            this.swflvConditions.TabIndex = 1;
            this.swflvConditions.UseCompatibleStateImageBehavior = false;
            this.swflvConditions.View = System.Windows.Forms.View.Details;
            this.swflvConditions.SelectedIndexChanged += new System.EventHandler(this.SwflvConditions_SelectedIndexChanged);
            this.swflvConditions.KeyDown += new System.Windows.Forms.KeyEventHandler(this.swflvConditions_KeyDown);
            this.swflvConditions.MouseClick += new System.Windows.Forms.MouseEventHandler(this.SwflvConditions_MouseClick);
            this.swflvConditions.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.SwflvConditions_MouseDoubleClick);
            // 
            // swftlpToolsContainer
            // 
            this.swftlpToolsContainer.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftlpToolsContainer.ColumnCount = 1;
            this.swftlpToolsContainer.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.swftlpToolsContainer.Controls.Add(this.swftsExportConditionToolStrip, 0, 0);
            this.swftlpToolsContainer.Location = new System.Drawing.Point(16, 31);
            this.swftlpToolsContainer.Name = "swftlpToolsContainer";
            this.swftlpToolsContainer.RowCount = 1;
            this.swftlpToolsContainer.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.swftlpToolsContainer.Size = new System.Drawing.Size(508, 27);
            this.swftlpToolsContainer.TabIndex = 0;
            // 
            // swftsExportConditionToolStrip
            // 
            this.swftsExportConditionToolStrip.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftsExportConditionToolStrip.Dock = System.Windows.Forms.DockStyle.None;
            this.swftsExportConditionToolStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.swftsbAddConditions,
            this.swftsbEditConditions,
            this.swftsbRemoveConditions,
            this.toolStripSeparator1});
            this.swftsExportConditionToolStrip.Location = new System.Drawing.Point(0, 0);
            this.swftsExportConditionToolStrip.Name = "swftsExportConditionToolStrip";
            this.swftsExportConditionToolStrip.Size = new System.Drawing.Size(508, 25);
            this.swftsExportConditionToolStrip.TabIndex = 0;
            this.swftsExportConditionToolStrip.Text = "toolStrip1";
            // 
            // swftsbAddConditions
            // 
            this.swftsbAddConditions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftsbAddConditions.Image = global::PDMOutsourcing.Properties.Resources.Add1;
            this.swftsbAddConditions.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftsbAddConditions.Name = "swftsbAddConditions";
            this.swftsbAddConditions.Size = new System.Drawing.Size(23, 22);
            this.swftsbAddConditions.Text = "toolStripButton1";
            this.swftsbAddConditions.ToolTipText = "Add Condition";
            this.swftsbAddConditions.Click += new System.EventHandler(this.SwftsbAddConditions_Click);
            // 
            // swftsbEditConditions
            // 
            this.swftsbEditConditions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftsbEditConditions.Enabled = false;
            this.swftsbEditConditions.Image = global::PDMOutsourcing.Properties.Resources.Modify;
            this.swftsbEditConditions.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftsbEditConditions.Name = "swftsbEditConditions";
            this.swftsbEditConditions.Size = new System.Drawing.Size(23, 22);
            this.swftsbEditConditions.Text = "toolStripButton2";
            this.swftsbEditConditions.ToolTipText = "Edit Condition";
            this.swftsbEditConditions.Click += new System.EventHandler(this.SwftsbEditConditions_Click);
            // 
            // swftsbRemoveConditions
            // 
            this.swftsbRemoveConditions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftsbRemoveConditions.Enabled = false;
            this.swftsbRemoveConditions.Image = global::PDMOutsourcing.Properties.Resources.Delete;
            this.swftsbRemoveConditions.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftsbRemoveConditions.Name = "swftsbRemoveConditions";
            this.swftsbRemoveConditions.Size = new System.Drawing.Size(23, 22);
            this.swftsbRemoveConditions.Text = "toolStripButton3";
            this.swftsbRemoveConditions.ToolTipText = "Delete Condition";
            this.swftsbRemoveConditions.Click += new System.EventHandler(this.SwftsbRemoveConditions_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // swflFileFiltered
            // 
            this.swflFileFiltered.Location = new System.Drawing.Point(30, 50);
            this.swflFileFiltered.Name = "swflFileFiltered";
            this.swflFileFiltered.Size = new System.Drawing.Size(145, 13);
            this.swflFileFiltered.TabIndex = 13;
            this.swflFileFiltered.Text = "Fichiers non pris en compte : ";
            // 
            // swfcbFilterFiles
            // 
            this.swfcbFilterFiles.Location = new System.Drawing.Point(33, 30);
            this.swfcbFilterFiles.Name = "swfcbFilterFiles";
            this.swfcbFilterFiles.Size = new System.Drawing.Size(426, 17);
            this.swfcbFilterFiles.TabIndex = 12;
            this.swfcbFilterFiles.Text = "Ne pas prendre en compte certains fichiers pour l'export/import d'un projet externalisé";
            this.swfcbFilterFiles.UseVisualStyleBackColor = true;
            this.swfcbFilterFiles.CheckedChanged += new System.EventHandler(this.SwfcbFilterFiles_CheckedChanged);
            // 
            // swftlpFolderZipFilePathName
            // 
            this.swftlpFolderZipFilePathName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftlpFolderZipFilePathName.ColumnCount = 2;
            this.swftlpFolderZipFilePathName.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpFolderZipFilePathName.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpFolderZipFilePathName.Controls.Add(this.cfnFolderZipFileName, 1, 0);
            this.swftlpFolderZipFilePathName.Controls.Add(this.swflFolderZipFileName, 0, 0);
            this.swftlpFolderZipFilePathName.Location = new System.Drawing.Point(20, 81);
            this.swftlpFolderZipFilePathName.Name = "swftlpFolderZipFilePathName";
            this.swftlpFolderZipFilePathName.RowCount = 1;
            this.swftlpFolderZipFilePathName.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.swftlpFolderZipFilePathName.Size = new System.Drawing.Size(594, 30);
            this.swftlpFolderZipFilePathName.TabIndex = 10;
            // 
            // cfnFolderZipFileName
            // 
            this.cfnFolderZipFileName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnFolderZipFileName.CheckedDefaut = (myPDMStandard2013.ucConcatFileName.enCheckedDefaut)0;
            this.cfnFolderZipFileName.Location = new System.Drawing.Point(172, 3);
            this.cfnFolderZipFileName.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnFolderZipFileName.mcShowFirstSonVar = false;
            this.cfnFolderZipFileName.mcShowFixValue = false;
            this.cfnFolderZipFileName.mcShowListCounter = false;
            this.cfnFolderZipFileName.mcShowPDMVar = false;
            this.cfnFolderZipFileName.mcShowPDMVarFolder = false;
            this.cfnFolderZipFileName.mcShowSysVar = false;
            this.cfnFolderZipFileName.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnFolderZipFileName.Name = "cfnFolderZipFileName";
            this.cfnFolderZipFileName.ShowAddNewFileExtension = false;
            this.cfnFolderZipFileName.ShowConfiguration = false;
            this.cfnFolderZipFileName.ShowLayer = false;
            this.cfnFolderZipFileName.Size = new System.Drawing.Size(419, 28);
            this.cfnFolderZipFileName.TabIndex = 6;
            this.cfnFolderZipFileName.TextValue = "";
            this.cfnFolderZipFileName.TextValueWithIDCounter = "";
            this.cfnFolderZipFileName.ucConcatFileName_textChanged += new myPDMStandard2013.ucConcatFileName.ucConcatFileName_textChangedEventHandler(this.CfnFolderZipFileName_ucConcatFileName_textChanged);
            // 
            // swflFolderZipFileName
            // 
            this.swflFolderZipFileName.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflFolderZipFileName.AutoSize = true;
            this.swflFolderZipFileName.Location = new System.Drawing.Point(3, 8);
            this.swflFolderZipFileName.Name = "swflFolderZipFileName";
            this.swflFolderZipFileName.Size = new System.Drawing.Size(163, 13);
            this.swflFolderZipFileName.TabIndex = 4;
            this.swflFolderZipFileName.Text = "Nom du dossier ou du fichier zip :";
            // 
            // swftbContextualMenuPath
            // 
            this.swftbContextualMenuPath.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbContextualMenuPath.Location = new System.Drawing.Point(265, 33);
            this.swftbContextualMenuPath.Name = "swftbContextualMenuPath";
            this.swftbContextualMenuPath.Size = new System.Drawing.Size(349, 20);
            this.swftbContextualMenuPath.TabIndex = 3;
            // 
            // swfcbCompressExportedFiles
            // 
            this.swfcbCompressExportedFiles.Location = new System.Drawing.Point(20, 58);
            this.swfcbCompressExportedFiles.Name = "swfcbCompressExportedFiles";
            this.swfcbCompressExportedFiles.Size = new System.Drawing.Size(176, 17);
            this.swfcbCompressExportedFiles.TabIndex = 1;
            this.swfcbCompressExportedFiles.Text = "Compresser les fichiers exportés";
            this.swfcbCompressExportedFiles.UseVisualStyleBackColor = true;
            // 
            // swfcbActivateToolsInContextMenu
            // 
            this.swfcbActivateToolsInContextMenu.Location = new System.Drawing.Point(20, 35);
            this.swfcbActivateToolsInContextMenu.Name = "swfcbActivateToolsInContextMenu";
            this.swfcbActivateToolsInContextMenu.Size = new System.Drawing.Size(239, 17);
            this.swfcbActivateToolsInContextMenu.TabIndex = 0;
            this.swfcbActivateToolsInContextMenu.Text = "Activer l'outil dans le menu contextuel PDM : ";
            this.swfcbActivateToolsInContextMenu.UseVisualStyleBackColor = true;
            this.swfcbActivateToolsInContextMenu.CheckedChanged += new System.EventHandler(this.swfcbActivateToolsInContextMenu_CheckedChanged);
            // 
            // UcOutsourcingOptions
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.upPDMOutsourcingOptions);
            this.Name = "UcOutsourcingOptions";
            this.Size = new System.Drawing.Size(632, 428);
            this.Tag = "No translation";
            this.Load += new System.EventHandler(this.UcOutsourcingOptions_Load);
            this.swfcmsConditions.ResumeLayout(false);
            this.upPDMOutsourcingOptions.ResumeLayout(false);
            this.upPDMOutsourcingOptions.PerformLayout();
            this.swftlpFolderZipFilePath.ResumeLayout(false);
            this.swftlpFolderZipFilePath.PerformLayout();
            this.upExternalisationOption.ResumeLayout(false);
            this.upExportProjectTitle.ResumeLayout(false);
            this.upAddCondition.ResumeLayout(false);
            this.swftlpToolsContainer.ResumeLayout(false);
            this.swftlpToolsContainer.PerformLayout();
            this.swftsExportConditionToolStrip.ResumeLayout(false);
            this.swftsExportConditionToolStrip.PerformLayout();
            this.swftlpFolderZipFilePathName.ResumeLayout(false);
            this.swftlpFolderZipFilePathName.PerformLayout();
            this.ResumeLayout(false);

        }

        internal myPDMStandard2013.myPDMPanel.UserPanel upExternalisationOption;
        internal myPDMStandard2013.myPDMPanel.UserPanel upPDMOutsourcingOptions;
        private System.Windows.Forms.CheckBox swfcbUserEditParamRight;
        private System.Windows.Forms.TableLayoutPanel swftlpFolderZipFilePathName;
        private myPDMStandard2013.ucConcatFileName cfnFolderZipFileName;
        private System.Windows.Forms.Label swflFolderZipFilePath;
        private System.Windows.Forms.Label swflFolderZipFileName;
        private System.Windows.Forms.TextBox swftbContextualMenuPath;
        private System.Windows.Forms.CheckBox swfcbCompressExportedFiles;
        private System.Windows.Forms.CheckBox swfcbActivateToolsInContextMenu;
        internal myPDMStandard2013.myPDMPanel.UserPanel upExportProjectTitle;
        private System.Windows.Forms.Label swflFileFiltered;
        private System.Windows.Forms.CheckBox swfcbFilterFiles;
        internal myPDMStandard2013.myPDMPanel.UserPanel upAddCondition;
        private System.Windows.Forms.TableLayoutPanel swftlpToolsContainer;
        private System.Windows.Forms.ToolStrip swftsExportConditionToolStrip;
        private System.Windows.Forms.ToolStripButton swftsbAddConditions;
        private System.Windows.Forms.ToolStripButton swftsbEditConditions;
        private System.Windows.Forms.ToolStripButton swftsbRemoveConditions;
        private System.Windows.Forms.TableLayoutPanel swftlpFolderZipFilePath;
        private myPDMStandard2013.ucConcatFileName cfnFolderZipFilePath;
        private System.Windows.Forms.Button swfbFolderSelectPath;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ContextMenuStrip swfcmsConditions;
        private System.Windows.Forms.ToolStripMenuItem ajouterToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem modifierToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem copierToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem effacerToolStripMenuItem;
        private System.Windows.Forms.ListView swflvConditions;
        private System.Windows.Forms.Label swflbConditionInfo;
    }
}
