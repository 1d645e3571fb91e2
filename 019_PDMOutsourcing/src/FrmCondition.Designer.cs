namespace PDMOutsourcing
{
    partial class FrmCondition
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmCondition));
            this.swfbCancel = new System.Windows.Forms.Button();
            this.swfbAddCondition = new System.Windows.Forms.Button();
            this.swfepConditionName = new System.Windows.Forms.ErrorProvider(this.components);
            this.swfepVariableProperty = new System.Windows.Forms.ErrorProvider(this.components);
            this.upCondition = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.tlpNameAndDescription = new System.Windows.Forms.TableLayoutPanel();
            this.swftbConditionName = new System.Windows.Forms.TextBox();
            this.swftbConditionDescription = new System.Windows.Forms.TextBox();
            this.swflConditionName = new System.Windows.Forms.Label();
            this.swflConditionDescription = new System.Windows.Forms.Label();
            this.upConditionRules = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.swfpEmplacementPanel = new System.Windows.Forms.Panel();
            this.swfcbWithSubFolder = new System.Windows.Forms.CheckBox();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.swflPathDirectorySeparator = new System.Windows.Forms.Label();
            this.swflVaultName = new System.Windows.Forms.Label();
            this.swftbEmplacementFolderName = new System.Windows.Forms.TextBox();
            this.swfbEmplacementFolder = new System.Windows.Forms.Button();
            this.swfpVariablePanel = new System.Windows.Forms.Panel();
            this.tlpIf = new System.Windows.Forms.TableLayoutPanel();
            this.cfnPropertyVariableName = new myPDMStandard2013.ucConcatFileName();
            this.swflIf = new System.Windows.Forms.Label();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.cfnConditionPropertyValue = new myPDMStandard2013.ucConcatFileName();
            this.swfcbConditionPropertyRule = new System.Windows.Forms.ComboBox();
            this.tlpConditionType = new System.Windows.Forms.TableLayoutPanel();
            this.swfcbConditionType = new System.Windows.Forms.ComboBox();
            this.swflType = new System.Windows.Forms.Label();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.swfepConditionName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.swfepVariableProperty)).BeginInit();
            this.upCondition.SuspendLayout();
            this.tlpNameAndDescription.SuspendLayout();
            this.upConditionRules.SuspendLayout();
            this.swfpEmplacementPanel.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.swfpVariablePanel.SuspendLayout();
            this.tlpIf.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.tlpConditionType.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // swfbCancel
            // 
            this.swfbCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbCancel.Location = new System.Drawing.Point(604, 273);
            this.swfbCancel.Name = "swfbCancel";
            this.swfbCancel.Size = new System.Drawing.Size(88, 26);
            this.swfbCancel.TabIndex = 1;
            this.swfbCancel.Text = "Annuler";
            this.swfbCancel.UseVisualStyleBackColor = true;
            this.swfbCancel.Click += new System.EventHandler(this.SwfbCancel_Click);
            // 
            // swfbAddCondition
            // 
            this.swfbAddCondition.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbAddCondition.Location = new System.Drawing.Point(510, 273);
            this.swfbAddCondition.Name = "swfbAddCondition";
            this.swfbAddCondition.Size = new System.Drawing.Size(88, 26);
            this.swfbAddCondition.TabIndex = 2;
            this.swfbAddCondition.Text = "Ajouter";
            this.swfbAddCondition.UseVisualStyleBackColor = true;
            this.swfbAddCondition.Click += new System.EventHandler(this.SwfbAddCondition_Click);
            // 
            // swfepConditionName
            // 
            this.swfepConditionName.ContainerControl = this;
            // 
            // swfepVariableProperty
            // 
            this.swfepVariableProperty.ContainerControl = this;
            // 
            // upCondition
            // 
            this.upCondition.AlwaysRefresh = false;
            this.upCondition.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upCondition.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upCondition.BackColorTitle = System.Drawing.Color.Empty;
            this.upCondition.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.upCondition.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.upCondition.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.upCondition.BorderWidht = 1;
            this.upCondition.ColorStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)(0));
            this.upCondition.Controls.Add(this.tlpNameAndDescription);
            this.upCondition.Controls.Add(this.upConditionRules);
            this.upCondition.Expand = true;
            this.upCondition.ExpandHight = 200;
            this.upCondition.Location = new System.Drawing.Point(12, 12);
            this.upCondition.Name = "upCondition";
            this.upCondition.PanelStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)(2));
            this.upCondition.ShowHighlight = false;
            this.upCondition.Size = new System.Drawing.Size(680, 255);
            this.upCondition.StepLine = 15;
            this.upCondition.TabIndex = 0;
            this.upCondition.Text = "Règle";
            this.upCondition.Title = "Règle";
            this.upCondition.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.upCondition.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F);
            // 
            // tlpNameAndDescription
            // 
            this.tlpNameAndDescription.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tlpNameAndDescription.ColumnCount = 3;
            this.tlpNameAndDescription.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpNameAndDescription.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpNameAndDescription.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tlpNameAndDescription.Controls.Add(this.swftbConditionName, 1, 0);
            this.tlpNameAndDescription.Controls.Add(this.swftbConditionDescription, 1, 1);
            this.tlpNameAndDescription.Controls.Add(this.swflConditionName, 0, 0);
            this.tlpNameAndDescription.Controls.Add(this.swflConditionDescription, 0, 1);
            this.tlpNameAndDescription.Location = new System.Drawing.Point(6, 31);
            this.tlpNameAndDescription.Name = "tlpNameAndDescription";
            this.tlpNameAndDescription.RowCount = 2;
            this.tlpNameAndDescription.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tlpNameAndDescription.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tlpNameAndDescription.Size = new System.Drawing.Size(671, 58);
            this.tlpNameAndDescription.TabIndex = 1;
            // 
            // swftbConditionName
            // 
            this.swftbConditionName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbConditionName.Location = new System.Drawing.Point(69, 4);
            this.swftbConditionName.Name = "swftbConditionName";
            this.swftbConditionName.Size = new System.Drawing.Size(579, 20);
            this.swftbConditionName.TabIndex = 0;
            // 
            // swftbConditionDescription
            // 
            this.swftbConditionDescription.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbConditionDescription.Location = new System.Drawing.Point(69, 33);
            this.swftbConditionDescription.Name = "swftbConditionDescription";
            this.swftbConditionDescription.Size = new System.Drawing.Size(579, 20);
            this.swftbConditionDescription.TabIndex = 1;
            // 
            // swflConditionName
            // 
            this.swflConditionName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swflConditionName.AutoSize = true;
            this.swflConditionName.Location = new System.Drawing.Point(3, 8);
            this.swflConditionName.Name = "swflConditionName";
            this.swflConditionName.Size = new System.Drawing.Size(60, 13);
            this.swflConditionName.TabIndex = 2;
            this.swflConditionName.Text = "Nom";
            // 
            // swflConditionDescription
            // 
            this.swflConditionDescription.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swflConditionDescription.AutoSize = true;
            this.swflConditionDescription.Location = new System.Drawing.Point(3, 37);
            this.swflConditionDescription.Name = "swflConditionDescription";
            this.swflConditionDescription.Size = new System.Drawing.Size(60, 13);
            this.swflConditionDescription.TabIndex = 3;
            this.swflConditionDescription.Text = "Description";
            // 
            // upConditionRules
            // 
            this.upConditionRules.AlwaysRefresh = false;
            this.upConditionRules.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upConditionRules.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upConditionRules.BackColorTitle = System.Drawing.Color.Empty;
            this.upConditionRules.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.upConditionRules.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.upConditionRules.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.upConditionRules.BorderWidht = 1;
            this.upConditionRules.ColorStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)(0));
            this.upConditionRules.Controls.Add(this.swfpEmplacementPanel);
            this.upConditionRules.Controls.Add(this.swfpVariablePanel);
            this.upConditionRules.Controls.Add(this.tlpConditionType);
            this.upConditionRules.Expand = true;
            this.upConditionRules.ExpandHight = 200;
            this.upConditionRules.Location = new System.Drawing.Point(6, 95);
            this.upConditionRules.Name = "upConditionRules";
            this.upConditionRules.PanelStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)(3));
            this.upConditionRules.ShowHighlight = false;
            this.upConditionRules.Size = new System.Drawing.Size(672, 157);
            this.upConditionRules.StepLine = 15;
            this.upConditionRules.TabIndex = 0;
            this.upConditionRules.Text = "Définition des règles";
            this.upConditionRules.Title = "Définition des règles";
            this.upConditionRules.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.upConditionRules.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // swfpEmplacementPanel
            // 
            this.swfpEmplacementPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfpEmplacementPanel.Controls.Add(this.swfcbWithSubFolder);
            this.swfpEmplacementPanel.Controls.Add(this.tableLayoutPanel2);
            this.swfpEmplacementPanel.Location = new System.Drawing.Point(20, 69);
            this.swfpEmplacementPanel.Name = "swfpEmplacementPanel";
            this.swfpEmplacementPanel.Size = new System.Drawing.Size(652, 74);
            this.swfpEmplacementPanel.TabIndex = 4;
            // 
            // swfcbWithSubFolder
            // 
            this.swfcbWithSubFolder.AutoSize = true;
            this.swfcbWithSubFolder.Location = new System.Drawing.Point(3, 50);
            this.swfcbWithSubFolder.Name = "swfcbWithSubFolder";
            this.swfcbWithSubFolder.Size = new System.Drawing.Size(133, 17);
            this.swfcbWithSubFolder.TabIndex = 1;
            this.swfcbWithSubFolder.Text = "Avec les sous dossiers";
            this.swfcbWithSubFolder.UseVisualStyleBackColor = true;
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tableLayoutPanel2.ColumnCount = 5;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.Controls.Add(this.swflPathDirectorySeparator, 2, 0);
            this.tableLayoutPanel2.Controls.Add(this.swflVaultName, 1, 0);
            this.tableLayoutPanel2.Controls.Add(this.pictureBox1, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.swftbEmplacementFolderName, 3, 0);
            this.tableLayoutPanel2.Controls.Add(this.swfbEmplacementFolder, 4, 0);
            this.tableLayoutPanel2.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(647, 41);
            this.tableLayoutPanel2.TabIndex = 0;
            // 
            // swflPathDirectorySeparator
            // 
            this.swflPathDirectorySeparator.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swflPathDirectorySeparator.AutoSize = true;
            this.swflPathDirectorySeparator.Location = new System.Drawing.Point(106, 14);
            this.swflPathDirectorySeparator.Name = "swflPathDirectorySeparator";
            this.swflPathDirectorySeparator.Size = new System.Drawing.Size(12, 13);
            this.swflPathDirectorySeparator.TabIndex = 1;
            this.swflPathDirectorySeparator.Text = "\\";
            // 
            // swflVaultName
            // 
            this.swflVaultName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swflVaultName.AutoSize = true;
            this.swflVaultName.Location = new System.Drawing.Point(41, 14);
            this.swflVaultName.Name = "swflVaultName";
            this.swflVaultName.Size = new System.Drawing.Size(59, 13);
            this.swflVaultName.TabIndex = 0;
            this.swflVaultName.Text = "VaultName";
            // 
            // swftbEmplacementFolderName
            // 
            this.swftbEmplacementFolderName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbEmplacementFolderName.Enabled = false;
            this.swftbEmplacementFolderName.Location = new System.Drawing.Point(124, 10);
            this.swftbEmplacementFolderName.Name = "swftbEmplacementFolderName";
            this.swftbEmplacementFolderName.Size = new System.Drawing.Size(486, 20);
            this.swftbEmplacementFolderName.TabIndex = 2;
            // 
            // swfbEmplacementFolder
            // 
            this.swfbEmplacementFolder.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.swfbEmplacementFolder.Location = new System.Drawing.Point(616, 6);
            this.swfbEmplacementFolder.Name = "swfbEmplacementFolder";
            this.swfbEmplacementFolder.Size = new System.Drawing.Size(28, 28);
            this.swfbEmplacementFolder.TabIndex = 3;
            this.swfbEmplacementFolder.Text = "...";
            this.swfbEmplacementFolder.UseVisualStyleBackColor = true;
            this.swfbEmplacementFolder.Click += new System.EventHandler(this.SwfbEmplacementFolder_Click);
            // 
            // swfpVariablePanel
            // 
            this.swfpVariablePanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfpVariablePanel.Controls.Add(this.tlpIf);
            this.swfpVariablePanel.Controls.Add(this.tableLayoutPanel1);
            this.swfpVariablePanel.Location = new System.Drawing.Point(20, 69);
            this.swfpVariablePanel.Name = "swfpVariablePanel";
            this.swfpVariablePanel.Size = new System.Drawing.Size(652, 80);
            this.swfpVariablePanel.TabIndex = 3;
            this.swfpVariablePanel.Visible = false;
            // 
            // tlpIf
            // 
            this.tlpIf.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tlpIf.ColumnCount = 3;
            this.tlpIf.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpIf.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpIf.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tlpIf.Controls.Add(this.cfnPropertyVariableName, 1, 0);
            this.tlpIf.Controls.Add(this.swflIf, 0, 0);
            this.tlpIf.Location = new System.Drawing.Point(6, 3);
            this.tlpIf.Name = "tlpIf";
            this.tlpIf.RowCount = 1;
            this.tlpIf.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpIf.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32F));
            this.tlpIf.Size = new System.Drawing.Size(643, 32);
            this.tlpIf.TabIndex = 1;
            // 
            // cfnPropertyVariableName
            // 
            this.cfnPropertyVariableName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnPropertyVariableName.CheckedDefaut = ((myPDMStandard2013.ucConcatFileName.enCheckedDefaut)(0));
            this.cfnPropertyVariableName.Location = new System.Drawing.Point(25, 3);
            this.cfnPropertyVariableName.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnPropertyVariableName.mcShowFirstSonVar = false;
            this.cfnPropertyVariableName.mcShowFixValue = false;
            this.cfnPropertyVariableName.mcShowListCounter = false;
            this.cfnPropertyVariableName.mcShowPDMVar = false;
            this.cfnPropertyVariableName.mcShowPDMVarFolder = false;
            this.cfnPropertyVariableName.mcShowSysVar = false;
            this.cfnPropertyVariableName.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnPropertyVariableName.Name = "cfnPropertyVariableName";
            this.cfnPropertyVariableName.ShowAddNewFileExtension = false;
            this.cfnPropertyVariableName.ShowConfiguration = false;
            this.cfnPropertyVariableName.ShowLayer = false;
            this.cfnPropertyVariableName.Size = new System.Drawing.Size(595, 28);
            this.cfnPropertyVariableName.TabIndex = 4;
            this.cfnPropertyVariableName.TextValue = "";
            this.cfnPropertyVariableName.TextValueWithIDCounter = "";
            // 
            // swflIf
            // 
            this.swflIf.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swflIf.AutoSize = true;
            this.swflIf.Location = new System.Drawing.Point(3, 9);
            this.swflIf.Name = "swflIf";
            this.swflIf.Size = new System.Drawing.Size(16, 13);
            this.swflIf.TabIndex = 0;
            this.swflIf.Text = "Si";
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tableLayoutPanel1.ColumnCount = 3;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.33334F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68F));
            this.tableLayoutPanel1.Controls.Add(this.cfnConditionPropertyValue, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.swfcbConditionPropertyRule, 0, 0);
            this.tableLayoutPanel1.Location = new System.Drawing.Point(6, 41);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(643, 32);
            this.tableLayoutPanel1.TabIndex = 2;
            // 
            // cfnConditionPropertyValue
            // 
            this.cfnConditionPropertyValue.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnConditionPropertyValue.CheckedDefaut = ((myPDMStandard2013.ucConcatFileName.enCheckedDefaut)(0));
            this.cfnConditionPropertyValue.Location = new System.Drawing.Point(98, 3);
            this.cfnConditionPropertyValue.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnConditionPropertyValue.mcShowFirstSonVar = false;
            this.cfnConditionPropertyValue.mcShowFixValue = false;
            this.cfnConditionPropertyValue.mcShowListCounter = false;
            this.cfnConditionPropertyValue.mcShowPDMVar = false;
            this.cfnConditionPropertyValue.mcShowPDMVarFolder = false;
            this.cfnConditionPropertyValue.mcShowSysVar = false;
            this.cfnConditionPropertyValue.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnConditionPropertyValue.Name = "cfnConditionPropertyValue";
            this.cfnConditionPropertyValue.ShowAddNewFileExtension = false;
            this.cfnConditionPropertyValue.ShowConfiguration = false;
            this.cfnConditionPropertyValue.ShowLayer = false;
            this.cfnConditionPropertyValue.Size = new System.Drawing.Size(473, 28);
            this.cfnConditionPropertyValue.TabIndex = 5;
            this.cfnConditionPropertyValue.TextValue = "";
            this.cfnConditionPropertyValue.TextValueWithIDCounter = "";
            // 
            // swfcbConditionPropertyRule
            // 
            this.swfcbConditionPropertyRule.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfcbConditionPropertyRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.swfcbConditionPropertyRule.FormattingEnabled = true;
            this.swfcbConditionPropertyRule.Location = new System.Drawing.Point(3, 5);
            this.swfcbConditionPropertyRule.Name = "swfcbConditionPropertyRule";
            this.swfcbConditionPropertyRule.Size = new System.Drawing.Size(89, 21);
            this.swfcbConditionPropertyRule.TabIndex = 3;
            // 
            // tlpConditionType
            // 
            this.tlpConditionType.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tlpConditionType.ColumnCount = 2;
            this.tlpConditionType.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpConditionType.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpConditionType.Controls.Add(this.swfcbConditionType, 1, 0);
            this.tlpConditionType.Controls.Add(this.swflType, 0, 0);
            this.tlpConditionType.Location = new System.Drawing.Point(26, 31);
            this.tlpConditionType.Name = "tlpConditionType";
            this.tlpConditionType.RowCount = 1;
            this.tlpConditionType.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpConditionType.Size = new System.Drawing.Size(643, 32);
            this.tlpConditionType.TabIndex = 0;
            // 
            // swfcbConditionType
            // 
            this.swfcbConditionType.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfcbConditionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.swfcbConditionType.FormattingEnabled = true;
            this.swfcbConditionType.Location = new System.Drawing.Point(40, 5);
            this.swfcbConditionType.Name = "swfcbConditionType";
            this.swfcbConditionType.Size = new System.Drawing.Size(600, 21);
            this.swfcbConditionType.TabIndex = 1;
            this.swfcbConditionType.SelectedValueChanged += new System.EventHandler(this.SwfcbConditionType_SelectedValueChanged);
            // 
            // swflType
            // 
            this.swflType.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swflType.AutoSize = true;
            this.swflType.Location = new System.Drawing.Point(3, 9);
            this.swflType.Name = "swflType";
            this.swflType.Size = new System.Drawing.Size(31, 13);
            this.swflType.TabIndex = 0;
            this.swflType.Text = "Type";
            // 
            // pictureBox1
            // 
            this.pictureBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.pictureBox1.Image = global::PDMOutsourcing.Properties.Resources.pdmVault_32x32;
            this.pictureBox1.Location = new System.Drawing.Point(3, 4);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(32, 32);
            this.pictureBox1.TabIndex = 1;
            this.pictureBox1.TabStop = false;
            // 
            // FrmCondition
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.ClientSize = new System.Drawing.Size(704, 307);
            this.Controls.Add(this.swfbAddCondition);
            this.Controls.Add(this.swfbCancel);
            this.Controls.Add(this.upCondition);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(720, 330);
            this.Name = "FrmCondition";
            this.Text = "Ajouter une condition";
            this.Load += new System.EventHandler(this.FrmCondition_Load);
            ((System.ComponentModel.ISupportInitialize)(this.swfepConditionName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.swfepVariableProperty)).EndInit();
            this.upCondition.ResumeLayout(false);
            this.tlpNameAndDescription.ResumeLayout(false);
            this.tlpNameAndDescription.PerformLayout();
            this.upConditionRules.ResumeLayout(false);
            this.swfpEmplacementPanel.ResumeLayout(false);
            this.swfpEmplacementPanel.PerformLayout();
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.swfpVariablePanel.ResumeLayout(false);
            this.tlpIf.ResumeLayout(false);
            this.tlpIf.PerformLayout();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tlpConditionType.ResumeLayout(false);
            this.tlpConditionType.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);

        }

        private myPDMStandard2013.myPDMPanel.UserPanel upCondition;
        private System.Windows.Forms.TableLayoutPanel tlpNameAndDescription;
        private System.Windows.Forms.TextBox swftbConditionName;
        private System.Windows.Forms.TextBox swftbConditionDescription;
        private System.Windows.Forms.Label swflConditionName;
        private System.Windows.Forms.Label swflConditionDescription;
        private myPDMStandard2013.myPDMPanel.UserPanel upConditionRules;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.ComboBox swfcbConditionPropertyRule;
        private System.Windows.Forms.TableLayoutPanel tlpIf;
        private System.Windows.Forms.Label swflIf;
        private System.Windows.Forms.TableLayoutPanel tlpConditionType;
        private System.Windows.Forms.ComboBox swfcbConditionType;
        private System.Windows.Forms.Label swflType;
        private System.Windows.Forms.Button swfbCancel;
        private System.Windows.Forms.Button swfbAddCondition;
        private System.Windows.Forms.Panel swfpEmplacementPanel;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.Panel swfpVariablePanel;
        private myPDMStandard2013.ucConcatFileName cfnPropertyVariableName;
        private myPDMStandard2013.ucConcatFileName cfnConditionPropertyValue;
        private System.Windows.Forms.CheckBox swfcbWithSubFolder;
        private System.Windows.Forms.Label swflPathDirectorySeparator;
        private System.Windows.Forms.Label swflVaultName;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.TextBox swftbEmplacementFolderName;
        private System.Windows.Forms.Button swfbEmplacementFolder;
        private System.Windows.Forms.ErrorProvider swfepConditionName;
        private System.Windows.Forms.ErrorProvider swfepVariableProperty;
    }
}
