namespace SmartCounterWeb.Controls.Forms
{
    partial class frmShowAutoCounters
    {
        private System.ComponentModel.IContainer components;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmShowAutoCounters));
            Syncfusion.WinForms.DataGrid.GridTextColumn gridTextColumn1 = new Syncfusion.WinForms.DataGrid.GridTextColumn();
            Syncfusion.WinForms.DataGrid.GridTextColumn gridTextColumn2 = new Syncfusion.WinForms.DataGrid.GridTextColumn();
            Syncfusion.WinForms.DataGrid.GridTextColumn gridTextColumn3 = new Syncfusion.WinForms.DataGrid.GridTextColumn();
            this.OK_Button = new System.Windows.Forms.Button();
            this.ImageList1 = new System.Windows.Forms.ImageList(this.components);
            this.ContextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.AddToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ModifyToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.swfpbLoading = new System.Windows.Forms.PictureBox();
            this.swffListCounterAuto = new BelsaZo.Legacy.UserPanel();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.swfnudPagingSize = new System.Windows.Forms.NumericUpDown();
            this.swftbSearch = new System.Windows.Forms.TextBox();
            this.swflPageSize = new System.Windows.Forms.Label();
            this.swfbSearch = new System.Windows.Forms.Button();
            this.sfDataPager1 = new Syncfusion.WinForms.DataPager.SfDataPager();
            this.sfDataGrid1 = new Syncfusion.WinForms.DataGrid.SfDataGrid();
            this.swftsIco = new System.Windows.Forms.ToolStrip();
            this.swftsAddAutoCounter = new System.Windows.Forms.ToolStripButton();
            this.swftsDelete = new System.Windows.Forms.ToolStripButton();
            this.ContextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.swfpbLoading)).BeginInit();
            this.swffListCounterAuto.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.swfnudPagingSize)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.sfDataGrid1)).BeginInit();
            this.swftsIco.SuspendLayout();
            this.SuspendLayout();
            // 
            // OK_Button
            // 
            this.OK_Button.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.OK_Button.Location = new System.Drawing.Point(453, 320);
            this.OK_Button.Name = "OK_Button";
            this.OK_Button.Size = new System.Drawing.Size(123, 26);
            this.OK_Button.TabIndex = 46;
            this.OK_Button.Text = "Fermer";
            this.OK_Button.Click += new System.EventHandler(this.OK_Button_Click);
            // 
            // ImageList1
            // 
            this.ImageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("ImageList1.ImageStream")));
            this.ImageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.ImageList1.Images.SetKeyName(0, "SmartCounter 16.png");
            // 
            // ContextMenuStrip1
            // 
            this.ContextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.AddToolStripMenuItem,
            this.ModifyToolStripMenuItem});
            this.ContextMenuStrip1.Name = "ContextMenuStrip1";
            this.ContextMenuStrip1.Size = new System.Drawing.Size(120, 48);
            // 
            // AddToolStripMenuItem
            // 
            this.AddToolStripMenuItem.Name = "AddToolStripMenuItem";
            this.AddToolStripMenuItem.Size = new System.Drawing.Size(119, 22);
            this.AddToolStripMenuItem.Text = "Ajouter";
            // 
            // ModifyToolStripMenuItem
            // 
            this.ModifyToolStripMenuItem.Name = "ModifyToolStripMenuItem";
            this.ModifyToolStripMenuItem.Size = new System.Drawing.Size(119, 22);
            this.ModifyToolStripMenuItem.Text = "Modifier";
            // 
            // swfpbLoading
            // 
            this.swfpbLoading.BackColor = System.Drawing.Color.Transparent;
            this.swfpbLoading.Image = ((System.Drawing.Image)(resources.GetObject("swfpbLoading.Image")));
            this.swfpbLoading.InitialImage = ((System.Drawing.Image)(resources.GetObject("swfpbLoading.InitialImage")));
            this.swfpbLoading.Location = new System.Drawing.Point(217, 101);
            this.swfpbLoading.Name = "swfpbLoading";
            this.swfpbLoading.Size = new System.Drawing.Size(109, 89);
            this.swfpbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.swfpbLoading.TabIndex = 50;
            this.swfpbLoading.TabStop = false;
            // 
            // swffListCounterAuto
            // 
            this.swffListCounterAuto.AlwaysRefresh = false;
            this.swffListCounterAuto.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swffListCounterAuto.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.swffListCounterAuto.BackColorTitle = System.Drawing.Color.Empty;
            this.swffListCounterAuto.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.swffListCounterAuto.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.swffListCounterAuto.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.swffListCounterAuto.BorderWidht = 1;
            this.swffListCounterAuto.CheckboxEnabled = false;
            this.swffListCounterAuto.CheckboxMargin = new System.Windows.Forms.Padding(3);
            this.swffListCounterAuto.ColorStyle = BelsaZo.Legacy.UserPanel.inColorStyle.Default;
            this.swffListCounterAuto.Controls.Add(this.tableLayoutPanel2);
            this.swffListCounterAuto.Controls.Add(this.sfDataPager1);
            this.swffListCounterAuto.Controls.Add(this.sfDataGrid1);
            this.swffListCounterAuto.Controls.Add(this.swftsIco);
            this.swffListCounterAuto.Expand = true;
            this.swffListCounterAuto.ExpandHight = 200;
            this.swffListCounterAuto.Location = new System.Drawing.Point(12, 12);
            this.swffListCounterAuto.Name = "swffListCounterAuto";
            this.swffListCounterAuto.PanelStyle = BelsaZo.Legacy.UserPanel.inBorderSyle.Rounded;
            this.swffListCounterAuto.ShowHighlight = false;
            this.swffListCounterAuto.Size = new System.Drawing.Size(564, 290);
            this.swffListCounterAuto.StepLine = 15;
            this.swffListCounterAuto.TabIndex = 49;
            this.swffListCounterAuto.Text = "Liste des compteurs automatique créés";
            this.swffListCounterAuto.Title = "Liste des compteurs automatique créés";
            this.swffListCounterAuto.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.swffListCounterAuto.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F);
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tableLayoutPanel2.ColumnCount = 5;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.Controls.Add(this.swfnudPagingSize, 4, 0);
            this.tableLayoutPanel2.Controls.Add(this.swftbSearch, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.swflPageSize, 3, 0);
            this.tableLayoutPanel2.Controls.Add(this.swfbSearch, 1, 0);
            this.tableLayoutPanel2.Location = new System.Drawing.Point(97, 35);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(464, 25);
            this.tableLayoutPanel2.TabIndex = 52;
            // 
            // swfnudPagingSize
            // 
            this.swfnudPagingSize.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.swfnudPagingSize.Location = new System.Drawing.Point(407, 3);
            this.swfnudPagingSize.Maximum = new decimal(new int[] {
            5000,
            0,
            0,
            0});
            this.swfnudPagingSize.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.swfnudPagingSize.Name = "swfnudPagingSize";
            this.swfnudPagingSize.Size = new System.Drawing.Size(54, 20);
            this.swfnudPagingSize.TabIndex = 52;
            this.swfnudPagingSize.Value = new decimal(new int[] {
            10,
            0,
            0,
            0});
            this.swfnudPagingSize.KeyDown += new System.Windows.Forms.KeyEventHandler(this.swfnudPagingSize_KeyDown);
            this.swfnudPagingSize.Leave += new System.EventHandler(this.swfnudPagingSize_Leave);
            // 
            // swftbSearch
            // 
            this.swftbSearch.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbSearch.Location = new System.Drawing.Point(3, 3);
            this.swftbSearch.Name = "swftbSearch";
            this.swftbSearch.Size = new System.Drawing.Size(243, 20);
            this.swftbSearch.TabIndex = 51;
            this.swftbSearch.KeyUp += new System.Windows.Forms.KeyEventHandler(this.swftbSearch_KeyUp);
            // 
            // swflPageSize
            // 
            this.swflPageSize.Anchor = System.Windows.Forms.AnchorStyles.Right;
            this.swflPageSize.AutoSize = true;
            this.swflPageSize.Location = new System.Drawing.Point(298, 6);
            this.swflPageSize.Name = "swflPageSize";
            this.swflPageSize.Size = new System.Drawing.Size(103, 13);
            this.swflPageSize.TabIndex = 53;
            this.swflPageSize.Text = "Compteur par page :";
            // 
            // swfbSearch
            // 
            this.swfbSearch.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.swfbSearch.FlatAppearance.BorderSize = 0;
            this.swfbSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.swfbSearch.ForeColor = System.Drawing.Color.Transparent;
            this.swfbSearch.Image = ((System.Drawing.Image)(resources.GetObject("swfbSearch.Image")));
            this.swfbSearch.Location = new System.Drawing.Point(252, 3);
            this.swfbSearch.Name = "swfbSearch";
            this.swfbSearch.Padding = new System.Windows.Forms.Padding(0, 0, 2, 0);
            this.swfbSearch.Size = new System.Drawing.Size(20, 19);
            this.swfbSearch.TabIndex = 51;
            this.swfbSearch.UseVisualStyleBackColor = true;
            this.swfbSearch.Click += new System.EventHandler(this.swfbSearch_Click);
            // 
            // sfDataPager1
            // 
            this.sfDataPager1.AccessibleName = "DataPager";
            this.sfDataPager1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.sfDataPager1.AutoEllipsisText = "";
            this.sfDataPager1.CanOverrideStyle = true;
            this.sfDataPager1.DataSource = this.sfDataGrid1.DataBindings;
            this.sfDataPager1.Location = new System.Drawing.Point(3, 250);
            this.sfDataPager1.Name = "sfDataPager1";
            this.sfDataPager1.PageCount = 1;
            this.sfDataPager1.SelectedPageIndex = -1;
            this.sfDataPager1.Size = new System.Drawing.Size(558, 36);
            this.sfDataPager1.TabIndex = 51;
            this.sfDataPager1.Text = "sfDataPager1";
            // 
            // sfDataGrid1
            // 
            this.sfDataGrid1.AccessibleName = "Table";
            this.sfDataGrid1.AllowSorting = false;
            this.sfDataGrid1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.sfDataGrid1.AutoExpandGroups = true;
            this.sfDataGrid1.AutoGenerateColumns = false;
            gridTextColumn1.AllowEditing = false;
            gridTextColumn1.AllowSorting = false;
            gridTextColumn1.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.AllCells;
            gridTextColumn1.HeaderText = "Column1";
            gridTextColumn1.MappingName = "Name";
            gridTextColumn1.NullDisplayText = "NullName";
            gridTextColumn2.AllowSorting = false;
            gridTextColumn2.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.AllCells;
            gridTextColumn2.HeaderText = "Column2";
            gridTextColumn2.MappingName = "Value";
            gridTextColumn2.NullDisplayText = "NullValue";
            gridTextColumn3.AllowEditing = false;
            gridTextColumn3.AllowSorting = false;
            gridTextColumn3.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.AllCells;
            gridTextColumn3.HeaderText = "Column3";
            gridTextColumn3.MappingName = "CreationDate";
            this.sfDataGrid1.Columns.Add(gridTextColumn1);
            this.sfDataGrid1.Columns.Add(gridTextColumn2);
            this.sfDataGrid1.Columns.Add(gridTextColumn3);
            this.sfDataGrid1.Location = new System.Drawing.Point(3, 63);
            this.sfDataGrid1.Name = "sfDataGrid1";
            this.sfDataGrid1.NotificationSubscriptionMode = Syncfusion.Data.NotificationSubscriptionMode.None;
            this.sfDataGrid1.Size = new System.Drawing.Size(558, 181);
            this.sfDataGrid1.Style.RowHeaderStyle.HorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Center;
            this.sfDataGrid1.TabIndex = 49;
            this.sfDataGrid1.Text = "sfDataGrid1";
            // 
            // swftsIco
            // 
            this.swftsIco.Dock = System.Windows.Forms.DockStyle.None;
            this.swftsIco.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.swftsAddAutoCounter,
            this.swftsDelete});
            this.swftsIco.Location = new System.Drawing.Point(13, 35);
            this.swftsIco.Name = "swftsIco";
            this.swftsIco.Size = new System.Drawing.Size(58, 25);
            this.swftsIco.TabIndex = 48;
            this.swftsIco.Text = "ToolStrip1";
            // 
            // swftsAddAutoCounter
            // 
            this.swftsAddAutoCounter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftsAddAutoCounter.Image = ((System.Drawing.Image)(resources.GetObject("swftsAddAutoCounter.Image")));
            this.swftsAddAutoCounter.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftsAddAutoCounter.Name = "swftsAddAutoCounter";
            this.swftsAddAutoCounter.Size = new System.Drawing.Size(23, 22);
            this.swftsAddAutoCounter.Text = "ToolStripButton1";
            this.swftsAddAutoCounter.ToolTipText = "Ajouter un compteur Auto";
            this.swftsAddAutoCounter.Click += new System.EventHandler(this.swftsAddAutoCounter_Click);
            // 
            // swftsDelete
            // 
            this.swftsDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftsDelete.Enabled = false;
            this.swftsDelete.Image = ((System.Drawing.Image)(resources.GetObject("swftsDelete.Image")));
            this.swftsDelete.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftsDelete.Name = "swftsDelete";
            this.swftsDelete.Size = new System.Drawing.Size(23, 22);
            this.swftsDelete.Text = "toolStripButton1";
            this.swftsDelete.ToolTipText = "Supprimer un compteur Auto";
            this.swftsDelete.Click += new System.EventHandler(this.swftsDelete_Click);
            // 
            // frmShowAutoCounters
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.ClientSize = new System.Drawing.Size(588, 358);
            this.Controls.Add(this.swfpbLoading);
            this.Controls.Add(this.swffListCounterAuto);
            this.Controls.Add(this.OK_Button);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(392, 303);
            this.Name = "frmShowAutoCounters";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Compteurs Auto";
            this.ContextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.swfpbLoading)).EndInit();
            this.swffListCounterAuto.ResumeLayout(false);
            this.swffListCounterAuto.PerformLayout();
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.swfnudPagingSize)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.sfDataGrid1)).EndInit();
            this.swftsIco.ResumeLayout(false);
            this.swftsIco.PerformLayout();
            this.ResumeLayout(false);
        }

        internal System.Windows.Forms.Button OK_Button;
        internal System.Windows.Forms.ImageList ImageList1;
        internal System.Windows.Forms.ContextMenuStrip ContextMenuStrip1;
        internal System.Windows.Forms.ToolStripMenuItem AddToolStripMenuItem;
        internal System.Windows.Forms.ToolStripMenuItem ModifyToolStripMenuItem;
        internal System.Windows.Forms.ToolStrip swftsIco;
        internal System.Windows.Forms.ToolStripButton swftsAddAutoCounter;
        private BelsaZo.Legacy.UserPanel swffListCounterAuto;
        private System.Windows.Forms.PictureBox swfpbLoading;
        private Syncfusion.WinForms.DataPager.SfDataPager sfDataPager1;
        private Syncfusion.WinForms.DataGrid.SfDataGrid sfDataGrid1;
        private System.Windows.Forms.ToolStripButton swftsDelete;
        private System.Windows.Forms.NumericUpDown swfnudPagingSize;
        private System.Windows.Forms.Label swflPageSize;
        private System.Windows.Forms.TextBox swftbSearch;
        private System.Windows.Forms.Button swfbSearch;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
    }
}
