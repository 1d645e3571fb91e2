namespace SmartCounterWeb.Controls.UserControls
{
    partial class ucMain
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

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucMain));
            this.upCounter = new BelsaZo.Legacy.UserPanel();
            this.swfpCounters = new System.Windows.Forms.Panel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.upSimpleCounter = new BelsaZo.Legacy.UserPanel();
            this.ucSimpleCounter = new ucSimpleCounter();
            this.swfrbSimpleCounter = new System.Windows.Forms.RadioButton();
            this.upAdvancedCounter = new BelsaZo.Legacy.UserPanel();
            this.ucAdvancedCounter = new ucAdvancedCounter();
            this.swfrbAdvancedCounter = new System.Windows.Forms.RadioButton();
            this.upAutoCounter = new BelsaZo.Legacy.UserPanel();
            this.swftlpAutoCounter = new System.Windows.Forms.TableLayoutPanel();
            this.swfbBrowseAutoCounter = new System.Windows.Forms.Button();
            this.swflIDCounter = new System.Windows.Forms.Label();
            this.swfbBrowseIDCounter = new System.Windows.Forms.Button();
            this.panel1 = new System.Windows.Forms.Panel();
            this.swftlpCounterCommands = new System.Windows.Forms.TableLayoutPanel();
            this.rdSbAddCounter = new SmartCounterWeb.Utils.Controls.SplitButton();
            this.swfcmsAddCounterMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.swftsmiAddCounter = new System.Windows.Forms.ToolStripMenuItem();
            this.swftsmiAddSharedCounter = new System.Windows.Forms.ToolStripMenuItem();
            this.swfcbCountersList = new System.Windows.Forms.ComboBox();
            this.swfbDeleteCounter = new System.Windows.Forms.Button();
            this.swfbRenameCounter = new System.Windows.Forms.Button();
            this.swftlpShareCounter = new System.Windows.Forms.TableLayoutPanel();
            this.swfckbShareCounter = new System.Windows.Forms.CheckBox();
            this.rdtbEyesSharedCounter = new SmartCounterWeb.Utils.Controls.TextBoxEye();
            this.swfbRefreshSharedCounter = new System.Windows.Forms.Button();
            this.swfbShareCounter = new System.Windows.Forms.Button();
            this.swflSharedCounterMessage = new System.Windows.Forms.Label();
            this.swftbAutoCounter = new System.Windows.Forms.TextBox();
            this.swfbSettingButton = new System.Windows.Forms.Button();
            this.swfpbLoading = new System.Windows.Forms.PictureBox();
            this.swfttMain = new System.Windows.Forms.ToolTip(this.components);
            this.upCounter.SuspendLayout();
            this.swfpCounters.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.upSimpleCounter.SuspendLayout();
            this.upAdvancedCounter.SuspendLayout();
            this.upAutoCounter.SuspendLayout();
            this.swftlpAutoCounter.SuspendLayout();
            this.swftlpCounterCommands.SuspendLayout();
            this.swfcmsAddCounterMenuStrip.SuspendLayout();
            this.swftlpShareCounter.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.swfpbLoading)).BeginInit();
            this.SuspendLayout();
            // 
            // upCounter
            // 
            this.upCounter.AlwaysRefresh = true;
            this.upCounter.BackColor = System.Drawing.SystemColors.Control;
            this.upCounter.BackColorTitle = System.Drawing.Color.Empty;
            this.upCounter.BackColorTitle1 = System.Drawing.Color.FromArgb(230, 230, 230);
            this.upCounter.BackColorTitle2 = System.Drawing.Color.FromArgb(200, 200, 200);
            this.upCounter.BorderColor = System.Drawing.Color.FromArgb(100, 95, 90);
            this.upCounter.BorderWidht = 1;
            this.upCounter.CheckboxEnabled = false;
            this.upCounter.CheckboxMargin = new System.Windows.Forms.Padding(3);
            this.upCounter.ColorStyle = BelsaZo.Legacy.UserPanel.inColorStyle.Default;
            this.upCounter.Controls.Add(this.swfpCounters);
            this.upCounter.Controls.Add(this.panel1);
            this.upCounter.Controls.Add(this.swftlpCounterCommands);
            this.upCounter.Controls.Add(this.swftlpShareCounter);
            this.upCounter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.upCounter.Expand = true;
            this.upCounter.ExpandHight = 200;
            this.upCounter.Location = new System.Drawing.Point(0, 0);
            this.upCounter.Name = "upCounter";
            this.upCounter.PanelStyle = BelsaZo.Legacy.UserPanel.inBorderSyle.Rounded;
            this.upCounter.ShowHighlight = false;
            this.upCounter.Size = new System.Drawing.Size(791, 731);
            this.upCounter.StepLine = 15;
            this.upCounter.TabIndex = 3;
            this.upCounter.Text = "Définition des compteurs";
            this.upCounter.Title = "Définition des compteurs";
            this.upCounter.TitleColor = System.Drawing.Color.FromArgb(60, 60, 60);
            this.upCounter.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F, System.Drawing.FontStyle.Bold);
            // 
            // swfpCounters
            // 
            this.swfpCounters.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfpCounters.AutoScroll = true;
            this.swfpCounters.Controls.Add(this.tableLayoutPanel1);
            this.swfpCounters.Controls.Add(this.upAutoCounter);
            this.swfpCounters.Location = new System.Drawing.Point(3, 105);
            this.swfpCounters.Name = "swfpCounters";
            this.swfpCounters.Size = new System.Drawing.Size(785, 623);
            this.swfpCounters.TabIndex = 3;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control;
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.upSimpleCounter, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.upAdvancedCounter, 0, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 70);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.Size = new System.Drawing.Size(785, 536);
            this.tableLayoutPanel1.TabIndex = 3;
            // 
            // upSimpleCounter
            // 
            this.upSimpleCounter.AlwaysRefresh = true;
            this.upSimpleCounter.BackColor = System.Drawing.SystemColors.Control;
            this.upSimpleCounter.BackColorTitle = System.Drawing.Color.Empty;
            this.upSimpleCounter.BackColorTitle1 = System.Drawing.Color.FromArgb(230, 230, 230);
            this.upSimpleCounter.BackColorTitle2 = System.Drawing.Color.FromArgb(200, 200, 200);
            this.upSimpleCounter.BorderColor = System.Drawing.Color.Empty;
            this.upSimpleCounter.BorderWidht = 1;
            this.upSimpleCounter.CheckboxEnabled = false;
            this.upSimpleCounter.CheckboxMargin = new System.Windows.Forms.Padding(3);
            this.upSimpleCounter.ColorStyle = BelsaZo.Legacy.UserPanel.inColorStyle.Default;
            this.upSimpleCounter.Controls.Add(this.ucSimpleCounter);
            this.upSimpleCounter.Controls.Add(this.swfrbSimpleCounter);
            this.upSimpleCounter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.upSimpleCounter.Expand = true;
            this.upSimpleCounter.ExpandHight = 330;
            this.upSimpleCounter.Location = new System.Drawing.Point(3, 3);
            this.upSimpleCounter.Name = "upSimpleCounter";
            this.upSimpleCounter.PanelStyle = BelsaZo.Legacy.UserPanel.inBorderSyle.TitleOnly;
            this.upSimpleCounter.ShowHighlight = false;
            this.upSimpleCounter.Size = new System.Drawing.Size(779, 330);
            this.upSimpleCounter.StepLine = 5;
            this.upSimpleCounter.TabIndex = 9;
            this.upSimpleCounter.Tag = "AUTO";
            this.upSimpleCounter.Text = "    Compteur simple";
            this.upSimpleCounter.Title = "    Compteur simple";
            this.upSimpleCounter.TitleColor = System.Drawing.Color.Black;
            this.upSimpleCounter.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))));
            // 
            // ucSimpleCounter
            // 
            this.ucSimpleCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.ucSimpleCounter.BackColor = System.Drawing.SystemColors.Control;
            this.ucSimpleCounter.Location = new System.Drawing.Point(21, 25);
            this.ucSimpleCounter.Name = "ucSimpleCounter";
            this.ucSimpleCounter.Size = new System.Drawing.Size(743, 302);
            this.ucSimpleCounter.TabIndex = 2;
            // 
            // swfrbSimpleCounter
            // 
            this.swfrbSimpleCounter.AutoSize = true;
            this.swfrbSimpleCounter.Checked = true;
            this.swfrbSimpleCounter.Location = new System.Drawing.Point(27, 6);
            this.swfrbSimpleCounter.Name = "swfrbSimpleCounter";
            this.swfrbSimpleCounter.Size = new System.Drawing.Size(14, 13);
            this.swfrbSimpleCounter.TabIndex = 1;
            this.swfrbSimpleCounter.TabStop = true;
            this.swfrbSimpleCounter.UseVisualStyleBackColor = true;
            this.swfrbSimpleCounter.CheckedChanged += new System.EventHandler(this.swfrbSimpleCounter_CheckedChanged);
            // 
            // upAdvancedCounter
            // 
            this.upAdvancedCounter.AlwaysRefresh = true;
            this.upAdvancedCounter.BackColor = System.Drawing.SystemColors.Control;
            this.upAdvancedCounter.BackColorTitle = System.Drawing.Color.Empty;
            this.upAdvancedCounter.BackColorTitle1 = System.Drawing.Color.FromArgb(230, 230, 230);
            this.upAdvancedCounter.BackColorTitle2 = System.Drawing.Color.FromArgb(200, 200, 200);
            this.upAdvancedCounter.BorderColor = System.Drawing.Color.Empty;
            this.upAdvancedCounter.BorderWidht = 1;
            this.upAdvancedCounter.CheckboxEnabled = false;
            this.upAdvancedCounter.CheckboxMargin = new System.Windows.Forms.Padding(3, 3, 10, 3);
            this.upAdvancedCounter.ColorStyle = BelsaZo.Legacy.UserPanel.inColorStyle.Default;
            this.upAdvancedCounter.Controls.Add(this.ucAdvancedCounter);
            this.upAdvancedCounter.Controls.Add(this.swfrbAdvancedCounter);
            this.upAdvancedCounter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.upAdvancedCounter.Expand = true;
            this.upAdvancedCounter.ExpandHight = 200;
            this.upAdvancedCounter.Location = new System.Drawing.Point(3, 339);
            this.upAdvancedCounter.Margin = new System.Windows.Forms.Padding(3, 3, 3, 5);
            this.upAdvancedCounter.Name = "upAdvancedCounter";
            this.upAdvancedCounter.PanelStyle = BelsaZo.Legacy.UserPanel.inBorderSyle.TitleOnly;
            this.upAdvancedCounter.ShowHighlight = false;
            this.upAdvancedCounter.Size = new System.Drawing.Size(779, 192);
            this.upAdvancedCounter.StepLine = 10;
            this.upAdvancedCounter.TabIndex = 10;
            this.upAdvancedCounter.Tag = "AUTO";
            this.upAdvancedCounter.Text = "    Compteur cumulatif";
            this.upAdvancedCounter.Title = "    Compteur cumulatif";
            this.upAdvancedCounter.TitleColor = System.Drawing.Color.Black;
            this.upAdvancedCounter.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))));
            // 
            // ucAdvancedCounter
            // 
            this.ucAdvancedCounter.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.ucAdvancedCounter.Location = new System.Drawing.Point(27, 25);
            this.ucAdvancedCounter.Name = "ucAdvancedCounter";
            this.ucAdvancedCounter.Size = new System.Drawing.Size(740, 139);
            this.ucAdvancedCounter.TabIndex = 3;
            // 
            // swfrbAdvancedCounter
            // 
            this.swfrbAdvancedCounter.AutoSize = true;
            this.swfrbAdvancedCounter.Location = new System.Drawing.Point(27, 6);
            this.swfrbAdvancedCounter.Name = "swfrbAdvancedCounter";
            this.swfrbAdvancedCounter.Size = new System.Drawing.Size(14, 13);
            this.swfrbAdvancedCounter.TabIndex = 2;
            this.swfrbAdvancedCounter.TabStop = true;
            this.swfrbAdvancedCounter.UseVisualStyleBackColor = true;
            this.swfrbAdvancedCounter.CheckedChanged += new System.EventHandler(this.swfrbAdvancedCounter_CheckedChanged);
            // 
            // upAutoCounter
            // 
            this.upAutoCounter.AlwaysRefresh = true;
            this.upAutoCounter.AutoSize = true;
            this.upAutoCounter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.upAutoCounter.BackColor = System.Drawing.SystemColors.Control;
            this.upAutoCounter.BackColorTitle = System.Drawing.Color.Empty;
            this.upAutoCounter.BackColorTitle1 = System.Drawing.Color.FromArgb(230, 230, 230);
            this.upAutoCounter.BackColorTitle2 = System.Drawing.Color.FromArgb(200, 200, 200);
            this.upAutoCounter.BorderColor = System.Drawing.Color.Empty;
            this.upAutoCounter.BorderWidht = 1;
            this.upAutoCounter.CheckboxEnabled = true;
            this.upAutoCounter.CheckboxMargin = new System.Windows.Forms.Padding(3, 3, 10, 3);
            this.upAutoCounter.ColorStyle = BelsaZo.Legacy.UserPanel.inColorStyle.Default;
            this.upAutoCounter.Controls.Add(this.swftlpAutoCounter);
            this.upAutoCounter.Dock = System.Windows.Forms.DockStyle.Top;
            this.upAutoCounter.Expand = true;
            this.upAutoCounter.ExpandHight = 70;
            this.upAutoCounter.Location = new System.Drawing.Point(0, 0);
            this.upAutoCounter.Name = "upAutoCounter";
            this.upAutoCounter.PanelStyle = BelsaZo.Legacy.UserPanel.inBorderSyle.TitleOnly;
            this.upAutoCounter.ShowHighlight = false;
            this.upAutoCounter.Size = new System.Drawing.Size(785, 70);
            this.upAutoCounter.StepLine = 15;
            this.upAutoCounter.TabIndex = 8;
            this.upAutoCounter.Text = "Compteur automatique";
            this.upAutoCounter.Title = "Compteur automatique";
            this.upAutoCounter.TitleColor = System.Drawing.Color.White;
            this.upAutoCounter.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))));
            // 
            // swftlpAutoCounter
            // 
            this.swftlpAutoCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftlpAutoCounter.ColumnCount = 4;
            this.swftlpAutoCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpAutoCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpAutoCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36F));
            this.swftlpAutoCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36F));
            this.swftlpAutoCounter.Controls.Add(this.swfbBrowseAutoCounter, 3, 0);
            this.swftlpAutoCounter.Controls.Add(this.swflIDCounter, 0, 0);
            this.swftlpAutoCounter.Controls.Add(this.swfbBrowseIDCounter, 2, 0);
            this.swftlpAutoCounter.Controls.Add(this.swftbAutoCounter, 1, 0);
            this.swftlpAutoCounter.Location = new System.Drawing.Point(24, 27);
            this.swftlpAutoCounter.Name = "swftlpAutoCounter";
            this.swftlpAutoCounter.RowCount = 1;
            this.swftlpAutoCounter.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpAutoCounter.Size = new System.Drawing.Size(749, 40);
            this.swftlpAutoCounter.TabIndex = 1;
            // 
            // swfbBrowseAutoCounter
            // 
            this.swfbBrowseAutoCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbBrowseAutoCounter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("swfbBrowseAutoCounter.BackgroundImage")));
            this.swfbBrowseAutoCounter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.swfbBrowseAutoCounter.Location = new System.Drawing.Point(716, 8);
            this.swfbBrowseAutoCounter.Name = "swfbBrowseAutoCounter";
            this.swfbBrowseAutoCounter.Size = new System.Drawing.Size(30, 24);
            this.swfbBrowseAutoCounter.TabIndex = 3;
            this.swfbBrowseAutoCounter.UseVisualStyleBackColor = true;
            this.swfbBrowseAutoCounter.Click += new System.EventHandler(this.swfbBrowseAutoCounter_Click);
            // 
            // swflIDCounter
            // 
            this.swflIDCounter.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflIDCounter.AutoSize = true;
            this.swflIDCounter.Location = new System.Drawing.Point(3, 13);
            this.swflIDCounter.Name = "swflIDCounter";
            this.swflIDCounter.Size = new System.Drawing.Size(83, 13);
            this.swflIDCounter.TabIndex = 0;
            this.swflIDCounter.Text = "ID du compteur:";
            // 
            // swfbBrowseIDCounter
            // 
            this.swfbBrowseIDCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbBrowseIDCounter.Location = new System.Drawing.Point(680, 8);
            this.swfbBrowseIDCounter.Name = "swfbBrowseIDCounter";
            this.swfbBrowseIDCounter.Size = new System.Drawing.Size(30, 24);
            this.swfbBrowseIDCounter.TabIndex = 2;
            this.swfbBrowseIDCounter.Text = "...";
            this.swfbBrowseIDCounter.UseVisualStyleBackColor = true;
            this.swfbBrowseIDCounter.Click += new System.EventHandler(this.swfbBrowseIDCounter_Click);
            // 
            // panel1
            // 
            this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panel1.BackColor = System.Drawing.SystemColors.ControlLight;
            this.panel1.Location = new System.Drawing.Point(6, 101);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(782, 3);
            this.panel1.TabIndex = 12;
            // 
            // swftlpCounterCommands
            // 
            this.swftlpCounterCommands.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftlpCounterCommands.ColumnCount = 4;
            this.swftlpCounterCommands.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpCounterCommands.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36F));
            this.swftlpCounterCommands.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36F));
            this.swftlpCounterCommands.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpCounterCommands.Controls.Add(this.rdSbAddCounter, 3, 0);
            this.swftlpCounterCommands.Controls.Add(this.swfcbCountersList, 0, 0);
            this.swftlpCounterCommands.Controls.Add(this.swfbDeleteCounter, 1, 0);
            this.swftlpCounterCommands.Controls.Add(this.swfbRenameCounter, 2, 0);
            this.swftlpCounterCommands.Location = new System.Drawing.Point(3, 29);
            this.swftlpCounterCommands.Name = "swftlpCounterCommands";
            this.swftlpCounterCommands.RowCount = 1;
            this.swftlpCounterCommands.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.swftlpCounterCommands.Size = new System.Drawing.Size(785, 30);
            this.swftlpCounterCommands.TabIndex = 5;
            // 
            // rdSbAddCounter
            // 
            this.rdSbAddCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.rdSbAddCounter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("rdSbAddCounter.BackgroundImage")));
            this.rdSbAddCounter.ContextMenuStrip = this.swfcmsAddCounterMenuStrip;
            this.rdSbAddCounter.Image = ((System.Drawing.Image)(resources.GetObject("rdSbAddCounter.Image")));
            this.rdSbAddCounter.Location = new System.Drawing.Point(740, 3);
            this.rdSbAddCounter.Name = "rdSbAddCounter";
            this.rdSbAddCounter.Size = new System.Drawing.Size(42, 24);
            this.rdSbAddCounter.TabIndex = 40;
            this.rdSbAddCounter.UseVisualStyleBackColor = true;
            this.rdSbAddCounter.Click += new System.EventHandler(this.rdSbAddCounter_Click);
            // 
            // swfcmsAddCounterMenuStrip
            // 
            this.swfcmsAddCounterMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.swftsmiAddCounter,
            this.swftsmiAddSharedCounter});
            this.swfcmsAddCounterMenuStrip.Name = "swfcmsAddCounterMenuStrip";
            this.swfcmsAddCounterMenuStrip.Size = new System.Drawing.Size(229, 48);
            // 
            // swftsmiAddCounter
            // 
            this.swftsmiAddCounter.Image = ((System.Drawing.Image)(resources.GetObject("swftsmiAddCounter.Image")));
            this.swftsmiAddCounter.Name = "swftsmiAddCounter";
            this.swftsmiAddCounter.Size = new System.Drawing.Size(228, 22);
            this.swftsmiAddCounter.Text = "Ajouter un compteur";
            // 
            // swftsmiAddSharedCounter
            // 
            this.swftsmiAddSharedCounter.Image = ((System.Drawing.Image)(resources.GetObject("swftsmiAddSharedCounter.Image")));
            this.swftsmiAddSharedCounter.Name = "swftsmiAddSharedCounter";
            this.swftsmiAddSharedCounter.Size = new System.Drawing.Size(228, 22);
            this.swftsmiAddSharedCounter.Text = "Ajouter un compteur partagé";
            // 
            // swfcbCountersList
            // 
            this.swfcbCountersList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfcbCountersList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.swfcbCountersList.FormattingEnabled = true;
            this.swfcbCountersList.Location = new System.Drawing.Point(3, 4);
            this.swfcbCountersList.Name = "swfcbCountersList";
            this.swfcbCountersList.Size = new System.Drawing.Size(659, 21);
            this.swfcbCountersList.TabIndex = 4;
            // 
            // swfbDeleteCounter
            // 
            this.swfbDeleteCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbDeleteCounter.Image = ((System.Drawing.Image)(resources.GetObject("swfbDeleteCounter.Image")));
            this.swfbDeleteCounter.Location = new System.Drawing.Point(668, 3);
            this.swfbDeleteCounter.Name = "swfbDeleteCounter";
            this.swfbDeleteCounter.Size = new System.Drawing.Size(30, 24);
            this.swfbDeleteCounter.TabIndex = 6;
            this.swfbDeleteCounter.UseVisualStyleBackColor = true;
            this.swfbDeleteCounter.Click += new System.EventHandler(this.swfbDeleteCounter_Click);
            // 
            // swfbRenameCounter
            // 
            this.swfbRenameCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbRenameCounter.Image = ((System.Drawing.Image)(resources.GetObject("swfbRenameCounter.Image")));
            this.swfbRenameCounter.Location = new System.Drawing.Point(704, 3);
            this.swfbRenameCounter.Name = "swfbRenameCounter";
            this.swfbRenameCounter.Size = new System.Drawing.Size(30, 24);
            this.swfbRenameCounter.TabIndex = 7;
            this.swfbRenameCounter.UseVisualStyleBackColor = true;
            this.swfbRenameCounter.Click += new System.EventHandler(this.swfbRenameCounter_Click);
            // 
            // swftlpShareCounter
            // 
            this.swftlpShareCounter.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftlpShareCounter.ColumnCount = 5;
            this.swftlpShareCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpShareCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpShareCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32F));
            this.swftlpShareCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32F));
            this.swftlpShareCounter.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.swftlpShareCounter.Controls.Add(this.rdtbEyesSharedCounter, 1, 0);
            this.swftlpShareCounter.Controls.Add(this.swfckbShareCounter, 0, 0);
            this.swftlpShareCounter.Controls.Add(this.swfbRefreshSharedCounter, 3, 0);
            this.swftlpShareCounter.Controls.Add(this.swfbShareCounter, 2, 0);
            this.swftlpShareCounter.Controls.Add(this.swflSharedCounterMessage, 4, 0);
            this.swftlpShareCounter.Location = new System.Drawing.Point(6, 60);
            this.swftlpShareCounter.Name = "swftlpShareCounter";
            this.swftlpShareCounter.RowCount = 1;
            this.swftlpShareCounter.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpShareCounter.Size = new System.Drawing.Size(779, 39);
            this.swftlpShareCounter.TabIndex = 7;
            // 
            // swfckbShareCounter
            // 
            this.swfckbShareCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfckbShareCounter.AutoCheck = false;
            this.swfckbShareCounter.AutoSize = true;
            this.swfckbShareCounter.Location = new System.Drawing.Point(3, 11);
            this.swfckbShareCounter.Name = "swfckbShareCounter";
            this.swfckbShareCounter.Size = new System.Drawing.Size(208, 17);
            this.swfckbShareCounter.TabIndex = 6;
            this.swfckbShareCounter.Text = "Partager le compteur à des partenaires";
            this.swfckbShareCounter.UseVisualStyleBackColor = true;
            this.swfckbShareCounter.CheckedChanged += new System.EventHandler(this.swfckbShareCounter_CheckedChanged);
            this.swfckbShareCounter.Click += new System.EventHandler(this.swfckbShareCounter_Click);
            // 
            // rdtbEyesSharedCounter
            // 
            this.rdtbEyesSharedCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.rdtbEyesSharedCounter.Location = new System.Drawing.Point(217, 9);
            this.rdtbEyesSharedCounter.Name = "rdtbEyesSharedCounter";
            this.rdtbEyesSharedCounter.PasswordChar = '*';
            this.rdtbEyesSharedCounter.ReadOnly = true;
            this.rdtbEyesSharedCounter.ShowPassword = false;
            this.rdtbEyesSharedCounter.Size = new System.Drawing.Size(137, 20);
            this.rdtbEyesSharedCounter.TabIndex = 14;
            this.rdtbEyesSharedCounter.ToggleEnabled = false;
            // 
            // swfbRefreshSharedCounter
            // 
            this.swfbRefreshSharedCounter.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.swfbRefreshSharedCounter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("swfbRefreshSharedCounter.BackgroundImage")));
            this.swfbRefreshSharedCounter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.swfbRefreshSharedCounter.ForeColor = System.Drawing.Color.Transparent;
            this.swfbRefreshSharedCounter.Location = new System.Drawing.Point(392, 6);
            this.swfbRefreshSharedCounter.Name = "swfbRefreshSharedCounter";
            this.swfbRefreshSharedCounter.Size = new System.Drawing.Size(26, 26);
            this.swfbRefreshSharedCounter.TabIndex = 13;
            this.swfbRefreshSharedCounter.UseVisualStyleBackColor = true;
            this.swfbRefreshSharedCounter.Click += new System.EventHandler(this.swfbRefreshSharedCounter_Click);
            // 
            // swfbShareCounter
            // 
            this.swfbShareCounter.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.swfbShareCounter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("swfbShareCounter.BackgroundImage")));
            this.swfbShareCounter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.swfbShareCounter.ForeColor = System.Drawing.Color.Transparent;
            this.swfbShareCounter.Location = new System.Drawing.Point(360, 6);
            this.swfbShareCounter.Name = "swfbShareCounter";
            this.swfbShareCounter.Size = new System.Drawing.Size(26, 26);
            this.swfbShareCounter.TabIndex = 7;
            this.swfbShareCounter.UseVisualStyleBackColor = true;
            this.swfbShareCounter.Click += new System.EventHandler(this.swfbShareCounter_Click);
            // 
            // swflSharedCounterMessage
            // 
            this.swflSharedCounterMessage.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swflSharedCounterMessage.AutoSize = true;
            this.swflSharedCounterMessage.ForeColor = System.Drawing.Color.LimeGreen;
            this.swflSharedCounterMessage.Location = new System.Drawing.Point(424, 13);
            this.swflSharedCounterMessage.Name = "swflSharedCounterMessage";
            this.swflSharedCounterMessage.Size = new System.Drawing.Size(352, 13);
            this.swflSharedCounterMessage.TabIndex = 15;
            this.swflSharedCounterMessage.Text = "Le code de partage à été copié dans le press-papier";
            // 
            // swftbAutoCounter
            // 
            this.swftbAutoCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbAutoCounter.Location = new System.Drawing.Point(92, 10);
            this.swftbAutoCounter.Name = "swftbAutoCounter";
            this.swftbAutoCounter.Size = new System.Drawing.Size(582, 20);
            this.swftbAutoCounter.TabIndex = 1;
            // 
            // swfbSettingButton
            // 
            this.swfbSettingButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbSettingButton.Image = ((System.Drawing.Image)(resources.GetObject("swfbSettingButton.Image")));
            this.swfbSettingButton.Location = new System.Drawing.Point(756, 1);
            this.swfbSettingButton.Name = "swfbSettingButton";
            this.swfbSettingButton.Size = new System.Drawing.Size(22, 22);
            this.swfbSettingButton.TabIndex = 3;
            this.swfbSettingButton.UseVisualStyleBackColor = true;
            // 
            // swfpbLoading
            // 
            this.swfpbLoading.BackColor = System.Drawing.Color.Transparent;
            this.swfpbLoading.Image = ((System.Drawing.Image)(resources.GetObject("swfpbLoading.Image")));
            this.swfpbLoading.InitialImage = ((System.Drawing.Image)(resources.GetObject("swfpbLoading.InitialImage")));
            this.swfpbLoading.Location = new System.Drawing.Point(347, 319);
            this.swfpbLoading.Name = "swfpbLoading";
            this.swfpbLoading.Size = new System.Drawing.Size(109, 89);
            this.swfpbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.swfpbLoading.TabIndex = 4;
            this.swfpbLoading.TabStop = false;
            // 
            // ucMain
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.AutoSize = true;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.swfbSettingButton);
            this.Controls.Add(this.swfpbLoading);
            this.Controls.Add(this.upCounter);
            this.Name = "ucMain";
            this.Size = new System.Drawing.Size(791, 731);
            this.Load += new System.EventHandler(this.ucMain_Load);
            this.upCounter.ResumeLayout(false);
            this.swfpCounters.ResumeLayout(false);
            this.swfpCounters.PerformLayout();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.upSimpleCounter.ResumeLayout(false);
            this.upSimpleCounter.PerformLayout();
            this.upAdvancedCounter.ResumeLayout(false);
            this.upAdvancedCounter.PerformLayout();
            this.upAutoCounter.ResumeLayout(false);
            this.swftlpAutoCounter.ResumeLayout(false);
            this.swftlpAutoCounter.PerformLayout();
            this.swftlpCounterCommands.ResumeLayout(false);
            this.swfcmsAddCounterMenuStrip.ResumeLayout(false);
            this.swftlpShareCounter.ResumeLayout(false);
            this.swftlpShareCounter.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.swfpbLoading)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private BelsaZo.Legacy.UserPanel upCounter;
        private System.Windows.Forms.TableLayoutPanel swftlpCounterCommands;
        private System.Windows.Forms.Button swfbRenameCounter;
        private System.Windows.Forms.Button swfbDeleteCounter;
        private System.Windows.Forms.ComboBox swfcbCountersList;
        private System.Windows.Forms.ContextMenuStrip swfcmsAddCounterMenuStrip;
        private System.Windows.Forms.ToolStripMenuItem swftsmiAddCounter;
        private System.Windows.Forms.ToolStripMenuItem swftsmiAddSharedCounter;
        private System.Windows.Forms.TableLayoutPanel swftlpShareCounter;
        private System.Windows.Forms.Button swfbShareCounter;
        private System.Windows.Forms.CheckBox swfckbShareCounter;
        private BelsaZo.Legacy.UserPanel upAutoCounter;
        private System.Windows.Forms.TableLayoutPanel swftlpAutoCounter;
        private System.Windows.Forms.Button swfbBrowseAutoCounter;
        private System.Windows.Forms.Label swflIDCounter;
        private System.Windows.Forms.TextBox swftbAutoCounter;
        private System.Windows.Forms.Button swfbBrowseIDCounter;
        private SmartCounterWeb.Utils.Controls.SplitButton rdSbAddCounter;
        public System.Windows.Forms.Button swfbSettingButton;
        private System.Windows.Forms.Button swfbRefreshSharedCounter;
        private SmartCounterWeb.Utils.Controls.TextBoxEye rdtbEyesSharedCounter;
        private System.Windows.Forms.PictureBox swfpbLoading;
        private System.Windows.Forms.Label swflSharedCounterMessage;
        private System.Windows.Forms.ToolTip swfttMain;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private BelsaZo.Legacy.UserPanel upSimpleCounter;
        private ucSimpleCounter ucSimpleCounter;
        private System.Windows.Forms.RadioButton swfrbSimpleCounter;
        private BelsaZo.Legacy.UserPanel upAdvancedCounter;
        private ucAdvancedCounter ucAdvancedCounter;
        private System.Windows.Forms.RadioButton swfrbAdvancedCounter;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel swfpCounters;
    }
}
