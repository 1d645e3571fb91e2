namespace DragToPDM.Windows
{
    partial class RuleSettings
    {
        /// <summary>
        /// Erforderliche Designervariable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Verwendete Ressourcen bereinigen.
        /// </summary>
        /// <param name="disposing">True, wenn verwaltete Ressourcen gelöscht werden sollen; andernfalls False.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Vom Windows Form-Designer generierter Code

        /// <summary>
        /// Erforderliche Methode für die Designerunterstützung.
        /// Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(RuleSettings));
            this.TabControl_Types = new System.Windows.Forms.TabControl();
            this.TabPage_Always = new System.Windows.Forms.TabPage();
            this.TabPage_FileType = new System.Windows.Forms.TabPage();
            this.TableLayoutPanel_FileType = new System.Windows.Forms.TableLayoutPanel();
            this.TextBox_FT_Types = new System.Windows.Forms.TextBox();
            this.TabPage_SWProperties = new System.Windows.Forms.TabPage();
            this.TableLayoutPanel_SWProperties = new System.Windows.Forms.TableLayoutPanel();
            this.TextBox_SWP_Name = new System.Windows.Forms.TextBox();
            this.ComboBox_SWP_Condition = new System.Windows.Forms.ComboBox();
            this.TextBox_SWP_Value = new System.Windows.Forms.TextBox();
            this.Button_SWP_Configuration = new System.Windows.Forms.Button();
            this.TabPage_OProperties = new System.Windows.Forms.TabPage();
            this.TableLayoutPanel_OProperties = new System.Windows.Forms.TableLayoutPanel();
            this.ComboBox_O_Name = new System.Windows.Forms.ComboBox();
            this.ComboBox_O_Condition = new System.Windows.Forms.ComboBox();
            this.TextBox_O_Value = new System.Windows.Forms.TextBox();
            this.TabPage_FileName = new System.Windows.Forms.TabPage();
            this.TableLayoutPanel_FileName = new System.Windows.Forms.TableLayoutPanel();
            this.TextBox_FN = new System.Windows.Forms.TextBox();
            this.TabPage_FilePath = new System.Windows.Forms.TabPage();
            this.TableLayoutPanel_FilePath = new System.Windows.Forms.TableLayoutPanel();
            this.TextBox_FP = new System.Windows.Forms.TextBox();
            this.Button_Cancel = new System.Windows.Forms.Button();
            this.Button_Submit = new System.Windows.Forms.Button();
            this.TableLayoutPanel_Rule = new System.Windows.Forms.TableLayoutPanel();
            this.myPDMUserPanel_RuleFolder = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.TableLayoutPanelRule_Folder = new System.Windows.Forms.TableLayoutPanel();
            this.TableLayoutPanel_RuleFolderPath = new System.Windows.Forms.TableLayoutPanel();
            this.Label_Path = new System.Windows.Forms.Label();
            this.Button_Search = new System.Windows.Forms.Button();
            this.Label_VaultSlash = new System.Windows.Forms.Label();
            this.ucConcatFileName = new myPDMStandard2013.ucConcatFileName();
            this.PictureBox_VaultLogo = new System.Windows.Forms.PictureBox();
            this.CheckBox_AskUser = new System.Windows.Forms.CheckBox();
            this.myPDMUserPanel_RuleDefinition = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.TableLayoutPanel_RuleDefinition = new System.Windows.Forms.TableLayoutPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.Label_Type = new System.Windows.Forms.Label();
            this.ComboBox_Type = new System.Windows.Forms.ComboBox();
            this.Linfo = new System.Windows.Forms.Label();
            this.TableLayoutPanel_RuleProperties = new System.Windows.Forms.TableLayoutPanel();
            this.TextBox_Description = new System.Windows.Forms.TextBox();
            this.Label_Name = new System.Windows.Forms.Label();
            this.Label_Description = new System.Windows.Forms.Label();
            this.TextBox_Name = new System.Windows.Forms.TextBox();
            this.myPDMUserPanel_Rule = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.TabControl_Types.SuspendLayout();
            this.TabPage_FileType.SuspendLayout();
            this.TableLayoutPanel_FileType.SuspendLayout();
            this.TabPage_SWProperties.SuspendLayout();
            this.TableLayoutPanel_SWProperties.SuspendLayout();
            this.TabPage_OProperties.SuspendLayout();
            this.TableLayoutPanel_OProperties.SuspendLayout();
            this.TabPage_FileName.SuspendLayout();
            this.TableLayoutPanel_FileName.SuspendLayout();
            this.TabPage_FilePath.SuspendLayout();
            this.TableLayoutPanel_FilePath.SuspendLayout();
            this.TableLayoutPanel_Rule.SuspendLayout();
            this.myPDMUserPanel_RuleFolder.SuspendLayout();
            this.TableLayoutPanelRule_Folder.SuspendLayout();
            this.TableLayoutPanel_RuleFolderPath.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox_VaultLogo)).BeginInit();
            this.myPDMUserPanel_RuleDefinition.SuspendLayout();
            this.TableLayoutPanel_RuleDefinition.SuspendLayout();
            this.TableLayoutPanel_RuleProperties.SuspendLayout();
            this.myPDMUserPanel_Rule.SuspendLayout();
            this.SuspendLayout();
            // 
            // TabControl_Types
            // 
            this.TabControl_Types.Appearance = System.Windows.Forms.TabAppearance.FlatButtons;
            this.TabControl_Types.Controls.Add(this.TabPage_FileType);
            this.TabControl_Types.Controls.Add(this.TabPage_SWProperties);
            this.TabControl_Types.Controls.Add(this.TabPage_OProperties);
            this.TabControl_Types.Controls.Add(this.TabPage_FileName);
            this.TabControl_Types.Controls.Add(this.TabPage_FilePath);
            this.TabControl_Types.Controls.Add(this.TabPage_Always);
            this.TabControl_Types.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TabControl_Types.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed;
            this.TabControl_Types.ItemSize = new System.Drawing.Size(0, 1);
            this.TabControl_Types.Location = new System.Drawing.Point(41, 26);
            this.TabControl_Types.Margin = new System.Windows.Forms.Padding(0);
            this.TabControl_Types.Name = "TabControl_Types";
            this.TabControl_Types.SelectedIndex = 0;
            this.TabControl_Types.Size = new System.Drawing.Size(544, 39);
            this.TabControl_Types.SizeMode = System.Windows.Forms.TabSizeMode.Fixed;
            this.TabControl_Types.TabIndex = 2;
            // 
            // TabPage_Always
            // 
            this.TabPage_Always.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.TabPage_Always.Location = new System.Drawing.Point(4, 5);
            this.TabPage_Always.Margin = new System.Windows.Forms.Padding(0);
            this.TabPage_Always.Name = "TabPage_Always";
            this.TabPage_Always.Size = new System.Drawing.Size(536, 30);
            this.TabPage_Always.TabIndex = 5;
            this.TabPage_Always.Text = "Always";
            // 
            // TabPage_FileType
            // 
            this.TabPage_FileType.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.TabPage_FileType.Controls.Add(this.TableLayoutPanel_FileType);
            this.TabPage_FileType.Location = new System.Drawing.Point(4, 5);
            this.TabPage_FileType.Margin = new System.Windows.Forms.Padding(0);
            this.TabPage_FileType.Name = "TabPage_FileType";
            this.TabPage_FileType.Size = new System.Drawing.Size(536, 30);
            this.TabPage_FileType.TabIndex = 0;
            this.TabPage_FileType.Text = "FileType";
            // 
            // TableLayoutPanel_FileType
            // 
            this.TableLayoutPanel_FileType.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel_FileType.ColumnCount = 1;
            this.TableLayoutPanel_FileType.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 531F));
            this.TableLayoutPanel_FileType.Controls.Add(this.TextBox_FT_Types, 0, 0);
            this.TableLayoutPanel_FileType.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel_FileType.Margin = new System.Windows.Forms.Padding(0);
            this.TableLayoutPanel_FileType.Name = "TableLayoutPanel_FileType";
            this.TableLayoutPanel_FileType.RowCount = 1;
            this.TableLayoutPanel_FileType.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_FileType.Size = new System.Drawing.Size(531, 30);
            this.TableLayoutPanel_FileType.TabIndex = 0;
            // 
            // TextBox_FT_Types
            // 
            this.TextBox_FT_Types.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.TextBox_FT_Types.Location = new System.Drawing.Point(3, 5);
            this.TextBox_FT_Types.Name = "TextBox_FT_Types";
            this.TextBox_FT_Types.Size = new System.Drawing.Size(525, 20);
            this.TextBox_FT_Types.TabIndex = 5;
            // 
            // TabPage_SWProperties
            // 
            this.TabPage_SWProperties.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.TabPage_SWProperties.Controls.Add(this.TableLayoutPanel_SWProperties);
            this.TabPage_SWProperties.Location = new System.Drawing.Point(4, 5);
            this.TabPage_SWProperties.Margin = new System.Windows.Forms.Padding(0);
            this.TabPage_SWProperties.Name = "TabPage_SWProperties";
            this.TabPage_SWProperties.Size = new System.Drawing.Size(536, 30);
            this.TabPage_SWProperties.TabIndex = 1;
            this.TabPage_SWProperties.Text = "SWProperties";
            // 
            // TableLayoutPanel_SWProperties
            // 
            this.TableLayoutPanel_SWProperties.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel_SWProperties.ColumnCount = 4;
            this.TableLayoutPanel_SWProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.TableLayoutPanel_SWProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel_SWProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.TableLayoutPanel_SWProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32F));
            this.TableLayoutPanel_SWProperties.Controls.Add(this.TextBox_SWP_Name, 0, 0);
            this.TableLayoutPanel_SWProperties.Controls.Add(this.ComboBox_SWP_Condition, 1, 0);
            this.TableLayoutPanel_SWProperties.Controls.Add(this.TextBox_SWP_Value, 2, 0);
            this.TableLayoutPanel_SWProperties.Controls.Add(this.Button_SWP_Configuration, 3, 0);
            this.TableLayoutPanel_SWProperties.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel_SWProperties.Margin = new System.Windows.Forms.Padding(0);
            this.TableLayoutPanel_SWProperties.Name = "TableLayoutPanel_SWProperties";
            this.TableLayoutPanel_SWProperties.RowCount = 1;
            this.TableLayoutPanel_SWProperties.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_SWProperties.Size = new System.Drawing.Size(536, 30);
            this.TableLayoutPanel_SWProperties.TabIndex = 1;
            // 
            // TextBox_SWP_Name
            // 
            this.TextBox_SWP_Name.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.TextBox_SWP_Name.Location = new System.Drawing.Point(3, 5);
            this.TextBox_SWP_Name.Name = "TextBox_SWP_Name";
            this.TextBox_SWP_Name.Size = new System.Drawing.Size(198, 20);
            this.TextBox_SWP_Name.TabIndex = 9;
            // 
            // ComboBox_SWP_Condition
            // 
            this.ComboBox_SWP_Condition.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.ComboBox_SWP_Condition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ComboBox_SWP_Condition.FormattingEnabled = true;
            this.ComboBox_SWP_Condition.Location = new System.Drawing.Point(207, 4);
            this.ComboBox_SWP_Condition.Name = "ComboBox_SWP_Condition";
            this.ComboBox_SWP_Condition.Size = new System.Drawing.Size(90, 21);
            this.ComboBox_SWP_Condition.TabIndex = 10;
            this.ComboBox_SWP_Condition.SelectedValueChanged += new System.EventHandler(this.ComboBox_SWP_Condition_SelectedValueChanged);
            // 
            // TextBox_SWP_Value
            // 
            this.TextBox_SWP_Value.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.TextBox_SWP_Value.Location = new System.Drawing.Point(303, 5);
            this.TextBox_SWP_Value.Name = "TextBox_SWP_Value";
            this.TextBox_SWP_Value.Size = new System.Drawing.Size(198, 20);
            this.TextBox_SWP_Value.TabIndex = 11;
            // 
            // Button_SWP_Configuration
            // 
            this.Button_SWP_Configuration.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.Button_SWP_Configuration.Image = global::DragToPDM.Properties.Resources.Settings;
            this.Button_SWP_Configuration.Location = new System.Drawing.Point(508, 3);
            this.Button_SWP_Configuration.Name = "Button_SWP_Configuration";
            this.Button_SWP_Configuration.Size = new System.Drawing.Size(24, 24);
            this.Button_SWP_Configuration.TabIndex = 12;
            this.Button_SWP_Configuration.UseVisualStyleBackColor = true;
            this.Button_SWP_Configuration.Click += new System.EventHandler(this.Button_SWP_Configuration_Click);
            // 
            // TabPage_OProperties
            // 
            this.TabPage_OProperties.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.TabPage_OProperties.Controls.Add(this.TableLayoutPanel_OProperties);
            this.TabPage_OProperties.Location = new System.Drawing.Point(4, 5);
            this.TabPage_OProperties.Margin = new System.Windows.Forms.Padding(0);
            this.TabPage_OProperties.Name = "TabPage_OProperties";
            this.TabPage_OProperties.Size = new System.Drawing.Size(536, 30);
            this.TabPage_OProperties.TabIndex = 2;
            this.TabPage_OProperties.Text = "OProperties";
            // 
            // TableLayoutPanel_OProperties
            // 
            this.TableLayoutPanel_OProperties.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel_OProperties.ColumnCount = 3;
            this.TableLayoutPanel_OProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 178F));
            this.TableLayoutPanel_OProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel_OProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 230F));
            this.TableLayoutPanel_OProperties.Controls.Add(this.ComboBox_O_Name, 0, 0);
            this.TableLayoutPanel_OProperties.Controls.Add(this.ComboBox_O_Condition, 1, 0);
            this.TableLayoutPanel_OProperties.Controls.Add(this.TextBox_O_Value, 2, 0);
            this.TableLayoutPanel_OProperties.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel_OProperties.Margin = new System.Windows.Forms.Padding(0);
            this.TableLayoutPanel_OProperties.Name = "TableLayoutPanel_OProperties";
            this.TableLayoutPanel_OProperties.RowCount = 1;
            this.TableLayoutPanel_OProperties.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_OProperties.Size = new System.Drawing.Size(531, 30);
            this.TableLayoutPanel_OProperties.TabIndex = 1;
            // 
            // ComboBox_O_Name
            // 
            this.ComboBox_O_Name.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.ComboBox_O_Name.FormattingEnabled = true;
            this.ComboBox_O_Name.Location = new System.Drawing.Point(3, 4);
            this.ComboBox_O_Name.Name = "ComboBox_O_Name";
            this.ComboBox_O_Name.Size = new System.Drawing.Size(172, 21);
            this.ComboBox_O_Name.TabIndex = 6;
            // 
            // ComboBox_O_Condition
            // 
            this.ComboBox_O_Condition.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.ComboBox_O_Condition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ComboBox_O_Condition.FormattingEnabled = true;
            this.ComboBox_O_Condition.Location = new System.Drawing.Point(181, 4);
            this.ComboBox_O_Condition.Name = "ComboBox_O_Condition";
            this.ComboBox_O_Condition.Size = new System.Drawing.Size(117, 21);
            this.ComboBox_O_Condition.TabIndex = 7;
            // 
            // TextBox_O_Value
            // 
            this.TextBox_O_Value.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.TextBox_O_Value.Location = new System.Drawing.Point(304, 5);
            this.TextBox_O_Value.Name = "TextBox_O_Value";
            this.TextBox_O_Value.Size = new System.Drawing.Size(224, 20);
            this.TextBox_O_Value.TabIndex = 8;
            // 
            // TabPage_FileName
            // 
            this.TabPage_FileName.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.TabPage_FileName.Controls.Add(this.TableLayoutPanel_FileName);
            this.TabPage_FileName.Location = new System.Drawing.Point(4, 5);
            this.TabPage_FileName.Margin = new System.Windows.Forms.Padding(0);
            this.TabPage_FileName.Name = "TabPage_FileName";
            this.TabPage_FileName.Size = new System.Drawing.Size(536, 30);
            this.TabPage_FileName.TabIndex = 3;
            this.TabPage_FileName.Text = "FileName";
            // 
            // TableLayoutPanel_FileName
            // 
            this.TableLayoutPanel_FileName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel_FileName.ColumnCount = 1;
            this.TableLayoutPanel_FileName.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 531F));
            this.TableLayoutPanel_FileName.Controls.Add(this.TextBox_FN, 0, 0);
            this.TableLayoutPanel_FileName.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel_FileName.Margin = new System.Windows.Forms.Padding(0);
            this.TableLayoutPanel_FileName.Name = "TableLayoutPanel_FileName";
            this.TableLayoutPanel_FileName.RowCount = 1;
            this.TableLayoutPanel_FileName.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_FileName.Size = new System.Drawing.Size(531, 30);
            this.TableLayoutPanel_FileName.TabIndex = 1;
            // 
            // TextBox_FN
            // 
            this.TextBox_FN.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.TextBox_FN.Location = new System.Drawing.Point(3, 5);
            this.TextBox_FN.Name = "TextBox_FN";
            this.TextBox_FN.Size = new System.Drawing.Size(525, 20);
            this.TextBox_FN.TabIndex = 3;
            // 
            // TabPage_FilePath
            // 
            this.TabPage_FilePath.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.TabPage_FilePath.Controls.Add(this.TableLayoutPanel_FilePath);
            this.TabPage_FilePath.Location = new System.Drawing.Point(4, 5);
            this.TabPage_FilePath.Margin = new System.Windows.Forms.Padding(0);
            this.TabPage_FilePath.Name = "TabPage_FilePath";
            this.TabPage_FilePath.Size = new System.Drawing.Size(536, 30);
            this.TabPage_FilePath.TabIndex = 4;
            this.TabPage_FilePath.Text = "FilePath";
            // 
            // TableLayoutPanel_FilePath
            // 
            this.TableLayoutPanel_FilePath.ColumnCount = 1;
            this.TableLayoutPanel_FilePath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 531F));
            this.TableLayoutPanel_FilePath.Controls.Add(this.TextBox_FP, 0, 0);
            this.TableLayoutPanel_FilePath.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel_FilePath.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel_FilePath.Margin = new System.Windows.Forms.Padding(0);
            this.TableLayoutPanel_FilePath.Name = "TableLayoutPanel_FilePath";
            this.TableLayoutPanel_FilePath.RowCount = 1;
            this.TableLayoutPanel_FilePath.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_FilePath.Size = new System.Drawing.Size(536, 30);
            this.TableLayoutPanel_FilePath.TabIndex = 1;
            // 
            // TextBox_FP
            // 
            this.TextBox_FP.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.TextBox_FP.Location = new System.Drawing.Point(3, 5);
            this.TextBox_FP.Name = "TextBox_FP";
            this.TextBox_FP.Size = new System.Drawing.Size(530, 20);
            this.TextBox_FP.TabIndex = 4;
            // 
            // Button_Cancel
            // 
            this.Button_Cancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.Button_Cancel.Location = new System.Drawing.Point(546, 330);
            this.Button_Cancel.Name = "Button_Cancel";
            this.Button_Cancel.Size = new System.Drawing.Size(88, 26);
            this.Button_Cancel.TabIndex = 17;
            this.Button_Cancel.Text = "Cancel";
            this.Button_Cancel.UseVisualStyleBackColor = true;
            // 
            // Button_Submit
            // 
            this.Button_Submit.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.Button_Submit.Location = new System.Drawing.Point(452, 330);
            this.Button_Submit.Name = "Button_Submit";
            this.Button_Submit.Size = new System.Drawing.Size(88, 26);
            this.Button_Submit.TabIndex = 16;
            this.Button_Submit.Text = "Add";
            this.Button_Submit.UseVisualStyleBackColor = true;
            this.Button_Submit.Click += new System.EventHandler(this.Button_Submit_Click);
            // 
            // TableLayoutPanel_Rule
            // 
            this.TableLayoutPanel_Rule.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel_Rule.ColumnCount = 1;
            this.TableLayoutPanel_Rule.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_Rule.Controls.Add(this.myPDMUserPanel_RuleFolder, 0, 2);
            this.TableLayoutPanel_Rule.Controls.Add(this.myPDMUserPanel_RuleDefinition, 0, 1);
            this.TableLayoutPanel_Rule.Location = new System.Drawing.Point(3, 88);
            this.TableLayoutPanel_Rule.Name = "TableLayoutPanel_Rule";
            this.TableLayoutPanel_Rule.RowCount = 3;
            this.TableLayoutPanel_Rule.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0F));
            this.TableLayoutPanel_Rule.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100F));
            this.TableLayoutPanel_Rule.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90F));
            this.TableLayoutPanel_Rule.Size = new System.Drawing.Size(622, 224);
            this.TableLayoutPanel_Rule.TabIndex = 7;
            // 
            // myPDMUserPanel_RuleFolder
            // 
            this.myPDMUserPanel_RuleFolder.AlwaysRefresh = false;
            this.myPDMUserPanel_RuleFolder.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.myPDMUserPanel_RuleFolder.BackColorTitle = System.Drawing.Color.Empty;
            this.myPDMUserPanel_RuleFolder.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.myPDMUserPanel_RuleFolder.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.myPDMUserPanel_RuleFolder.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.myPDMUserPanel_RuleFolder.BorderWidht = 1;
            this.myPDMUserPanel_RuleFolder.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office;
            this.myPDMUserPanel_RuleFolder.Controls.Add(this.TableLayoutPanelRule_Folder);
            this.myPDMUserPanel_RuleFolder.Dock = System.Windows.Forms.DockStyle.Fill;
            this.myPDMUserPanel_RuleFolder.Expand = true;
            this.myPDMUserPanel_RuleFolder.ExpandHight = 200;
            this.myPDMUserPanel_RuleFolder.Location = new System.Drawing.Point(0, 110);
            this.myPDMUserPanel_RuleFolder.Margin = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.myPDMUserPanel_RuleFolder.Name = "myPDMUserPanel_RuleFolder";
            this.myPDMUserPanel_RuleFolder.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard;
            this.myPDMUserPanel_RuleFolder.ShowHighlight = false;
            this.myPDMUserPanel_RuleFolder.Size = new System.Drawing.Size(622, 114);
            this.myPDMUserPanel_RuleFolder.StepLine = 15;
            this.myPDMUserPanel_RuleFolder.TabIndex = 2;
            this.myPDMUserPanel_RuleFolder.Text = "Destination folder";
            this.myPDMUserPanel_RuleFolder.Title = "Destination folder";
            this.myPDMUserPanel_RuleFolder.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.myPDMUserPanel_RuleFolder.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // TableLayoutPanelRule_Folder
            // 
            this.TableLayoutPanelRule_Folder.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanelRule_Folder.ColumnCount = 2;
            this.TableLayoutPanelRule_Folder.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.TableLayoutPanelRule_Folder.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanelRule_Folder.Controls.Add(this.TableLayoutPanel_RuleFolderPath, 1, 0);
            this.TableLayoutPanelRule_Folder.Controls.Add(this.PictureBox_VaultLogo, 0, 0);
            this.TableLayoutPanelRule_Folder.Controls.Add(this.CheckBox_AskUser, 0, 1);
            this.TableLayoutPanelRule_Folder.Location = new System.Drawing.Point(27, 33);
            this.TableLayoutPanelRule_Folder.Name = "TableLayoutPanelRule_Folder";
            this.TableLayoutPanelRule_Folder.RowCount = 2;
            this.TableLayoutPanelRule_Folder.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34F));
            this.TableLayoutPanelRule_Folder.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23F));
            this.TableLayoutPanelRule_Folder.Size = new System.Drawing.Size(592, 57);
            this.TableLayoutPanelRule_Folder.TabIndex = 6;
            // 
            // TableLayoutPanel_RuleFolderPath
            // 
            this.TableLayoutPanel_RuleFolderPath.ColumnCount = 5;
            this.TableLayoutPanel_RuleFolderPath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel_RuleFolderPath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
            this.TableLayoutPanel_RuleFolderPath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_RuleFolderPath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33F));
            this.TableLayoutPanel_RuleFolderPath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36F));
            this.TableLayoutPanel_RuleFolderPath.Controls.Add(this.Label_Path, 0, 0);
            this.TableLayoutPanel_RuleFolderPath.Controls.Add(this.Button_Search, 4, 0);
            this.TableLayoutPanel_RuleFolderPath.Controls.Add(this.Label_VaultSlash, 1, 0);
            this.TableLayoutPanel_RuleFolderPath.Controls.Add(this.ucConcatFileName, 2, 0);
            this.TableLayoutPanel_RuleFolderPath.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel_RuleFolderPath.Location = new System.Drawing.Point(30, 0);
            this.TableLayoutPanel_RuleFolderPath.Margin = new System.Windows.Forms.Padding(0);
            this.TableLayoutPanel_RuleFolderPath.Name = "TableLayoutPanel_RuleFolderPath";
            this.TableLayoutPanel_RuleFolderPath.RowCount = 1;
            this.TableLayoutPanel_RuleFolderPath.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_RuleFolderPath.Size = new System.Drawing.Size(562, 34);
            this.TableLayoutPanel_RuleFolderPath.TabIndex = 5;
            // 
            // Label_Path
            // 
            this.Label_Path.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.Label_Path.AutoSize = true;
            this.Label_Path.Location = new System.Drawing.Point(3, 10);
            this.Label_Path.Name = "Label_Path";
            this.Label_Path.Size = new System.Drawing.Size(29, 13);
            this.Label_Path.TabIndex = 1;
            this.Label_Path.Text = "Path";
            // 
            // Button_Search
            // 
            this.Button_Search.Location = new System.Drawing.Point(529, 2);
            this.Button_Search.Margin = new System.Windows.Forms.Padding(3, 2, 3, 3);
            this.Button_Search.Name = "Button_Search";
            this.Button_Search.Size = new System.Drawing.Size(30, 26);
            this.Button_Search.TabIndex = 14;
            this.Button_Search.Text = "...";
            this.Button_Search.UseVisualStyleBackColor = true;
            this.Button_Search.Click += new System.EventHandler(this.Button_Search_Click);
            // 
            // Label_VaultSlash
            // 
            this.Label_VaultSlash.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.Label_VaultSlash.AutoSize = true;
            this.Label_VaultSlash.Location = new System.Drawing.Point(38, 10);
            this.Label_VaultSlash.Name = "Label_VaultSlash";
            this.Label_VaultSlash.Size = new System.Drawing.Size(10, 13);
            this.Label_VaultSlash.TabIndex = 6;
            this.Label_VaultSlash.Text = "\\";
            // 
            // ucConcatFileName
            // 
            this.ucConcatFileName.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.None;
            this.TableLayoutPanel_RuleFolderPath.SetColumnSpan(this.ucConcatFileName, 2);
            this.ucConcatFileName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucConcatFileName.Location = new System.Drawing.Point(54, 3);
            this.ucConcatFileName.MaximumSize = new System.Drawing.Size(20000, 30);
            this.ucConcatFileName.mcShowFirstSonVar = false;
            this.ucConcatFileName.mcShowFixValue = false;
            this.ucConcatFileName.mcShowListCounter = false;
            this.ucConcatFileName.mcShowPDMVar = false;
            this.ucConcatFileName.mcShowPDMVarFolder = false;
            this.ucConcatFileName.mcShowSysVar = false;
            this.ucConcatFileName.MinimumSize = new System.Drawing.Size(0, 28);
            this.ucConcatFileName.Name = "ucConcatFileName";
            this.ucConcatFileName.ShowAddNewFileExtension = false;
            this.ucConcatFileName.ShowConfiguration = false;
            this.ucConcatFileName.ShowLayer = false;
            this.ucConcatFileName.Size = new System.Drawing.Size(469, 28);
            this.ucConcatFileName.TabIndex = 15;
            this.ucConcatFileName.TextValue = "";
            this.ucConcatFileName.TextValueWithIDCounter = "";
            // 
            // PictureBox_VaultLogo
            // 
            this.PictureBox_VaultLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.PictureBox_VaultLogo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PictureBox_VaultLogo.Image = ((System.Drawing.Image)(resources.GetObject("PictureBox_VaultLogo.Image")));
            this.PictureBox_VaultLogo.Location = new System.Drawing.Point(3, 3);
            this.PictureBox_VaultLogo.Name = "PictureBox_VaultLogo";
            this.PictureBox_VaultLogo.Size = new System.Drawing.Size(24, 28);
            this.PictureBox_VaultLogo.TabIndex = 5;
            this.PictureBox_VaultLogo.TabStop = false;
            // 
            // CheckBox_AskUser
            // 
            this.CheckBox_AskUser.AutoSize = true;
            this.TableLayoutPanelRule_Folder.SetColumnSpan(this.CheckBox_AskUser, 2);
            this.CheckBox_AskUser.Location = new System.Drawing.Point(3, 37);
            this.CheckBox_AskUser.Name = "CheckBox_AskUser";
            this.CheckBox_AskUser.Size = new System.Drawing.Size(67, 17);
            this.CheckBox_AskUser.TabIndex = 15;
            this.CheckBox_AskUser.Text = "Ask user";
            this.CheckBox_AskUser.UseVisualStyleBackColor = true;
            // 
            // myPDMUserPanel_RuleDefinition
            // 
            this.myPDMUserPanel_RuleDefinition.AlwaysRefresh = false;
            this.myPDMUserPanel_RuleDefinition.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.myPDMUserPanel_RuleDefinition.BackColorTitle = System.Drawing.Color.Empty;
            this.myPDMUserPanel_RuleDefinition.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.myPDMUserPanel_RuleDefinition.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.myPDMUserPanel_RuleDefinition.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.myPDMUserPanel_RuleDefinition.BorderWidht = 1;
            this.myPDMUserPanel_RuleDefinition.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office;
            this.myPDMUserPanel_RuleDefinition.Controls.Add(this.TableLayoutPanel_RuleDefinition);
            this.myPDMUserPanel_RuleDefinition.Dock = System.Windows.Forms.DockStyle.Fill;
            this.myPDMUserPanel_RuleDefinition.Expand = true;
            this.myPDMUserPanel_RuleDefinition.ExpandHight = 200;
            this.myPDMUserPanel_RuleDefinition.Location = new System.Drawing.Point(0, 10);
            this.myPDMUserPanel_RuleDefinition.Margin = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.myPDMUserPanel_RuleDefinition.Name = "myPDMUserPanel_RuleDefinition";
            this.myPDMUserPanel_RuleDefinition.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Standard;
            this.myPDMUserPanel_RuleDefinition.ShowHighlight = false;
            this.myPDMUserPanel_RuleDefinition.Size = new System.Drawing.Size(622, 90);
            this.myPDMUserPanel_RuleDefinition.StepLine = 15;
            this.myPDMUserPanel_RuleDefinition.TabIndex = 1;
            this.myPDMUserPanel_RuleDefinition.Text = "Rule Definition";
            this.myPDMUserPanel_RuleDefinition.Title = "Rule Definition";
            this.myPDMUserPanel_RuleDefinition.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.myPDMUserPanel_RuleDefinition.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // TableLayoutPanel_RuleDefinition
            // 
            this.TableLayoutPanel_RuleDefinition.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel_RuleDefinition.ColumnCount = 3;
            this.TableLayoutPanel_RuleDefinition.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel_RuleDefinition.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_RuleDefinition.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4F));
            this.TableLayoutPanel_RuleDefinition.Controls.Add(this.label2, 2, 0);
            this.TableLayoutPanel_RuleDefinition.Controls.Add(this.TabControl_Types, 1, 1);
            this.TableLayoutPanel_RuleDefinition.Controls.Add(this.Label_Type, 0, 0);
            this.TableLayoutPanel_RuleDefinition.Controls.Add(this.ComboBox_Type, 1, 0);
            this.TableLayoutPanel_RuleDefinition.Controls.Add(this.Linfo, 0, 1);
            this.TableLayoutPanel_RuleDefinition.Location = new System.Drawing.Point(27, 27);
            this.TableLayoutPanel_RuleDefinition.Name = "TableLayoutPanel_RuleDefinition";
            this.TableLayoutPanel_RuleDefinition.RowCount = 2;
            this.TableLayoutPanel_RuleDefinition.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F));
            this.TableLayoutPanel_RuleDefinition.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.TableLayoutPanel_RuleDefinition.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.TableLayoutPanel_RuleDefinition.Size = new System.Drawing.Size(589, 65);
            this.TableLayoutPanel_RuleDefinition.TabIndex = 0;
            // 
            // label2
            // 
            this.label2.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(588, 6);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(1, 13);
            this.label2.TabIndex = 6;
            this.label2.Text = "Type";
            // 
            // Label_Type
            // 
            this.Label_Type.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.Label_Type.AutoSize = true;
            this.Label_Type.Location = new System.Drawing.Point(3, 6);
            this.Label_Type.Name = "Label_Type";
            this.Label_Type.Size = new System.Drawing.Size(31, 13);
            this.Label_Type.TabIndex = 0;
            this.Label_Type.Text = "Type";
            // 
            // ComboBox_Type
            // 
            this.ComboBox_Type.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.ComboBox_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ComboBox_Type.FormattingEnabled = true;
            this.ComboBox_Type.Location = new System.Drawing.Point(47, 3);
            this.ComboBox_Type.Margin = new System.Windows.Forms.Padding(6, 3, 6, 3);
            this.ComboBox_Type.Name = "ComboBox_Type";
            this.ComboBox_Type.Size = new System.Drawing.Size(532, 21);
            this.ComboBox_Type.TabIndex = 2;
            this.ComboBox_Type.SelectedIndexChanged += new System.EventHandler(this.ComboBox_Type_SelectedIndexChanged);
            // 
            // Linfo
            // 
            this.Linfo.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.Linfo.AutoSize = true;
            this.Linfo.Location = new System.Drawing.Point(3, 39);
            this.Linfo.Name = "Linfo";
            this.Linfo.Size = new System.Drawing.Size(35, 13);
            this.Linfo.TabIndex = 7;
            this.Linfo.Text = "label3";
            // 
            // TableLayoutPanel_RuleProperties
            // 
            this.TableLayoutPanel_RuleProperties.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel_RuleProperties.ColumnCount = 2;
            this.TableLayoutPanel_RuleProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel_RuleProperties.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel_RuleProperties.Controls.Add(this.TextBox_Description, 1, 1);
            this.TableLayoutPanel_RuleProperties.Controls.Add(this.Label_Name, 0, 0);
            this.TableLayoutPanel_RuleProperties.Controls.Add(this.Label_Description, 0, 1);
            this.TableLayoutPanel_RuleProperties.Controls.Add(this.TextBox_Name, 1, 0);
            this.TableLayoutPanel_RuleProperties.Location = new System.Drawing.Point(6, 33);
            this.TableLayoutPanel_RuleProperties.Name = "TableLayoutPanel_RuleProperties";
            this.TableLayoutPanel_RuleProperties.RowCount = 2;
            this.TableLayoutPanel_RuleProperties.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F));
            this.TableLayoutPanel_RuleProperties.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F));
            this.TableLayoutPanel_RuleProperties.Size = new System.Drawing.Size(616, 55);
            this.TableLayoutPanel_RuleProperties.TabIndex = 0;
            // 
            // TextBox_Description
            // 
            this.TextBox_Description.BackColor = System.Drawing.SystemColors.Window;
            this.TextBox_Description.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TextBox_Description.Location = new System.Drawing.Point(69, 29);
            this.TextBox_Description.Name = "TextBox_Description";
            this.TextBox_Description.Size = new System.Drawing.Size(544, 20);
            this.TextBox_Description.TabIndex = 1;
            // 
            // Label_Name
            // 
            this.Label_Name.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.Label_Name.AutoSize = true;
            this.Label_Name.Location = new System.Drawing.Point(3, 6);
            this.Label_Name.Name = "Label_Name";
            this.Label_Name.Size = new System.Drawing.Size(35, 13);
            this.Label_Name.TabIndex = 1;
            this.Label_Name.Text = "Name";
            // 
            // Label_Description
            // 
            this.Label_Description.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.Label_Description.AutoSize = true;
            this.Label_Description.Location = new System.Drawing.Point(3, 34);
            this.Label_Description.Name = "Label_Description";
            this.Label_Description.Size = new System.Drawing.Size(60, 13);
            this.Label_Description.TabIndex = 0;
            this.Label_Description.Text = "Description";
            // 
            // TextBox_Name
            // 
            this.TextBox_Name.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TextBox_Name.Location = new System.Drawing.Point(69, 3);
            this.TextBox_Name.Name = "TextBox_Name";
            this.TextBox_Name.Size = new System.Drawing.Size(544, 20);
            this.TextBox_Name.TabIndex = 0;
            // 
            // myPDMUserPanel_Rule
            // 
            this.myPDMUserPanel_Rule.AlwaysRefresh = false;
            this.myPDMUserPanel_Rule.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.myPDMUserPanel_Rule.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.myPDMUserPanel_Rule.BackColorTitle = System.Drawing.Color.Empty;
            this.myPDMUserPanel_Rule.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.myPDMUserPanel_Rule.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.myPDMUserPanel_Rule.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.myPDMUserPanel_Rule.BorderWidht = 1;
            this.myPDMUserPanel_Rule.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office;
            this.myPDMUserPanel_Rule.Controls.Add(this.TableLayoutPanel_RuleProperties);
            this.myPDMUserPanel_Rule.Controls.Add(this.TableLayoutPanel_Rule);
            this.myPDMUserPanel_Rule.Expand = true;
            this.myPDMUserPanel_Rule.ExpandHight = 200;
            this.myPDMUserPanel_Rule.Location = new System.Drawing.Point(9, 9);
            this.myPDMUserPanel_Rule.Name = "myPDMUserPanel_Rule";
            this.myPDMUserPanel_Rule.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Flat;
            this.myPDMUserPanel_Rule.ShowHighlight = false;
            this.myPDMUserPanel_Rule.Size = new System.Drawing.Size(631, 315);
            this.myPDMUserPanel_Rule.StepLine = 15;
            this.myPDMUserPanel_Rule.TabIndex = 4;
            this.myPDMUserPanel_Rule.Text = "Rule";
            this.myPDMUserPanel_Rule.Title = "Rule";
            this.myPDMUserPanel_Rule.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.myPDMUserPanel_Rule.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F);
            // 
            // RuleSettings
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(646, 368);
            this.Controls.Add(this.Button_Cancel);
            this.Controls.Add(this.Button_Submit);
            this.Controls.Add(this.myPDMUserPanel_Rule);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(600, 392);
            this.Name = "RuleSettings";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "RuleSettings";
            this.Load += new System.EventHandler(this.RuleSettings_Load);
            this.TabControl_Types.ResumeLayout(false);
            this.TabPage_FileType.ResumeLayout(false);
            this.TableLayoutPanel_FileType.ResumeLayout(false);
            this.TableLayoutPanel_FileType.PerformLayout();
            this.TabPage_SWProperties.ResumeLayout(false);
            this.TableLayoutPanel_SWProperties.ResumeLayout(false);
            this.TableLayoutPanel_SWProperties.PerformLayout();
            this.TabPage_OProperties.ResumeLayout(false);
            this.TableLayoutPanel_OProperties.ResumeLayout(false);
            this.TableLayoutPanel_OProperties.PerformLayout();
            this.TabPage_FileName.ResumeLayout(false);
            this.TableLayoutPanel_FileName.ResumeLayout(false);
            this.TableLayoutPanel_FileName.PerformLayout();
            this.TabPage_FilePath.ResumeLayout(false);
            this.TableLayoutPanel_FilePath.ResumeLayout(false);
            this.TableLayoutPanel_FilePath.PerformLayout();
            this.TableLayoutPanel_Rule.ResumeLayout(false);
            this.myPDMUserPanel_RuleFolder.ResumeLayout(false);
            this.TableLayoutPanelRule_Folder.ResumeLayout(false);
            this.TableLayoutPanelRule_Folder.PerformLayout();
            this.TableLayoutPanel_RuleFolderPath.ResumeLayout(false);
            this.TableLayoutPanel_RuleFolderPath.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox_VaultLogo)).EndInit();
            this.myPDMUserPanel_RuleDefinition.ResumeLayout(false);
            this.TableLayoutPanel_RuleDefinition.ResumeLayout(false);
            this.TableLayoutPanel_RuleDefinition.PerformLayout();
            this.TableLayoutPanel_RuleProperties.ResumeLayout(false);
            this.TableLayoutPanel_RuleProperties.PerformLayout();
            this.myPDMUserPanel_Rule.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        internal System.Windows.Forms.TabControl TabControl_Types;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_RuleDefinition;
        internal System.Windows.Forms.Label Label_Type;
        internal System.Windows.Forms.ComboBox ComboBox_Type;
        internal System.Windows.Forms.TabPage TabPage_Always;
        internal System.Windows.Forms.TabPage TabPage_FileType;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_FileType;
        internal System.Windows.Forms.TextBox TextBox_FT_Types;
        internal System.Windows.Forms.TabPage TabPage_SWProperties;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_SWProperties;
        internal System.Windows.Forms.TextBox TextBox_SWP_Name;
        internal System.Windows.Forms.Button Button_SWP_Configuration;
        internal System.Windows.Forms.TextBox TextBox_SWP_Value;
        internal System.Windows.Forms.ComboBox ComboBox_SWP_Condition;
        internal System.Windows.Forms.TabPage TabPage_OProperties;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_OProperties;
        internal System.Windows.Forms.ComboBox ComboBox_O_Condition;
        internal System.Windows.Forms.TextBox TextBox_O_Value;
        internal System.Windows.Forms.TabPage TabPage_FileName;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_FileName;
        internal System.Windows.Forms.TextBox TextBox_FN;
        internal System.Windows.Forms.TabPage TabPage_FilePath;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_FilePath;
        internal System.Windows.Forms.TextBox TextBox_FP;
        internal System.Windows.Forms.Button Button_Cancel;
        internal System.Windows.Forms.Button Button_Submit;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_Rule;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_RuleProperties;
        internal System.Windows.Forms.TextBox TextBox_Description;
        internal System.Windows.Forms.Label Label_Name;
        internal System.Windows.Forms.Label Label_Description;
        internal System.Windows.Forms.TextBox TextBox_Name;
        internal myPDMStandard2013.myPDMPanel.UserPanel myPDMUserPanel_RuleFolder;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelRule_Folder;
        internal System.Windows.Forms.Label Label_Path;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel_RuleFolderPath;
        internal System.Windows.Forms.Button Button_Search;
        internal System.Windows.Forms.PictureBox PictureBox_VaultLogo;
        internal System.Windows.Forms.Label Label_VaultSlash;
        internal System.Windows.Forms.CheckBox CheckBox_AskUser;
        internal myPDMStandard2013.myPDMPanel.UserPanel myPDMUserPanel_RuleDefinition;
        internal myPDMStandard2013.myPDMPanel.UserPanel myPDMUserPanel_Rule;
        private System.Windows.Forms.ComboBox ComboBox_O_Name;
        private myPDMStandard2013.ucConcatFileName ucConcatFileName;
        internal System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label Linfo;
    }
}
