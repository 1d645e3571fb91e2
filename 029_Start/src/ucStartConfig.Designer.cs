namespace Start
{
    partial class ucStartConfig
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.upStart = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.upLinkPath = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.swfrbLink = new System.Windows.Forms.RadioButton();
            this.swftlpLinkPath = new System.Windows.Forms.TableLayoutPanel();
            this.cfnLinkPath = new myPDMStandard2013.ucConcatFileName();
            this.swflLinkPath = new System.Windows.Forms.Label();
            this.swfbLinkPathDialogButton = new System.Windows.Forms.Button();
            this.upExecutePath = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.swfrbExecute = new System.Windows.Forms.RadioButton();
            this.swftlpExecutePath = new System.Windows.Forms.TableLayoutPanel();
            this.cfnExecuteArguments = new myPDMStandard2013.ucConcatFileName();
            this.swflArguments = new System.Windows.Forms.Label();
            this.swflExecutePath = new System.Windows.Forms.Label();
            this.cfnExecutePath = new myPDMStandard2013.ucConcatFileName();
            this.swfbExecutePathDialogButton = new System.Windows.Forms.Button();
            this.upStart.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.upLinkPath.SuspendLayout();
            this.swftlpLinkPath.SuspendLayout();
            this.upExecutePath.SuspendLayout();
            this.swftlpExecutePath.SuspendLayout();
            this.SuspendLayout();
            // 
            // upStart
            // 
            this.upStart.AlwaysRefresh = true;
            this.upStart.AutoSize = true;
            this.upStart.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.upStart.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upStart.BackColorTitle = System.Drawing.Color.Empty;
            this.upStart.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.upStart.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.upStart.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.upStart.BorderWidht = 1;
            this.upStart.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.StyleStandard;
            this.upStart.Controls.Add(this.tableLayoutPanel2);
            this.upStart.Dock = System.Windows.Forms.DockStyle.Fill;
            this.upStart.Expand = true;
            this.upStart.ExpandHight = 200;
            this.upStart.Location = new System.Drawing.Point(0, 0);
            this.upStart.Name = "upStart";
            this.upStart.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.StyleSky;
            this.upStart.ShowHighlight = false;
            this.upStart.Size = new System.Drawing.Size(589, 138);
            this.upStart.StepLine = 15;
            this.upStart.TabIndex = 4;
            this.upStart.Tag = "Auto";
            this.upStart.Text = "Start";
            this.upStart.Title = "Start";
            this.upStart.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.upStart.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F);
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.AutoSize = true;
            this.tableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel2.ColumnCount = 1;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Controls.Add(this.upLinkPath, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.upExecutePath, 0, 1);
            this.tableLayoutPanel2.Location = new System.Drawing.Point(3, 32);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 2;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel2.Size = new System.Drawing.Size(583, 103);
            this.tableLayoutPanel2.TabIndex = 7;
            // 
            // upLinkPath
            // 
            this.upLinkPath.AlwaysRefresh = true;
            this.upLinkPath.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upLinkPath.BackColorTitle = System.Drawing.Color.Empty;
            this.upLinkPath.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.upLinkPath.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.upLinkPath.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.upLinkPath.BorderWidht = 1;
            this.upLinkPath.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.StyleStandard;
            this.upLinkPath.Controls.Add(this.swfrbLink);
            this.upLinkPath.Controls.Add(this.swftlpLinkPath);
            this.upLinkPath.Expand = true;
            this.upLinkPath.ExpandHight = 65;
            this.upLinkPath.Location = new System.Drawing.Point(3, 3);
            this.upLinkPath.Name = "upLinkPath";
            this.upLinkPath.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.StyleSilver;
            this.upLinkPath.ShowHighlight = false;
            this.upLinkPath.Size = new System.Drawing.Size(577, 65);
            this.upLinkPath.StepLine = 15;
            this.upLinkPath.TabIndex = 5;
            this.upLinkPath.Text = "     Liens";
            this.upLinkPath.Title = "     Liens";
            this.upLinkPath.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.upLinkPath.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F);
            this.upLinkPath.MouseClick += new System.Windows.Forms.MouseEventHandler(this.upLinkPath_MouseClick);
            // 
            // swfrbLink
            // 
            this.swfrbLink.AutoSize = true;
            this.swfrbLink.Checked = true;
            this.swfrbLink.Location = new System.Drawing.Point(29, 6);
            this.swfrbLink.Name = "swfrbLink";
            this.swfrbLink.Size = new System.Drawing.Size(14, 13);
            this.swfrbLink.TabIndex = 4;
            this.swfrbLink.TabStop = true;
            this.swfrbLink.UseVisualStyleBackColor = true;
            this.swfrbLink.CheckedChanged += new System.EventHandler(this.swfrbLink_CheckedChanged);
            // 
            // swftlpLinkPath
            // 
            this.swftlpLinkPath.ColumnCount = 3;
            this.swftlpLinkPath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpLinkPath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpLinkPath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36F));
            this.swftlpLinkPath.Controls.Add(this.swflLinkPath, 0, 0);
            this.swftlpLinkPath.Controls.Add(this.cfnLinkPath, 1, 0);
            this.swftlpLinkPath.Controls.Add(this.swfbLinkPathDialogButton, 2, 0);
            this.swftlpLinkPath.Location = new System.Drawing.Point(29, 25);
            this.swftlpLinkPath.Name = "swftlpLinkPath";
            this.swftlpLinkPath.RowCount = 1;
            this.swftlpLinkPath.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.swftlpLinkPath.Size = new System.Drawing.Size(545, 37);
            this.swftlpLinkPath.TabIndex = 3;
            // 
            // cfnLinkPath
            // 
            this.cfnLinkPath.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnLinkPath.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.AllFile;
            this.cfnLinkPath.Location = new System.Drawing.Point(86, 4);
            this.cfnLinkPath.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnLinkPath.mcShowFirstSonVar = false;
            this.cfnLinkPath.mcShowFixValue = false;
            this.cfnLinkPath.mcShowListCounter = false;
            this.cfnLinkPath.mcShowPDMVar = false;
            this.cfnLinkPath.mcShowPDMVarFolder = false;
            this.cfnLinkPath.mcShowSysVar = false;
            this.cfnLinkPath.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnLinkPath.Name = "cfnLinkPath";
            this.cfnLinkPath.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this.cfnLinkPath.ShowAddNewFileExtension = false;
            this.cfnLinkPath.ShowConfiguration = false;
            this.cfnLinkPath.ShowLayer = false;
            this.cfnLinkPath.Size = new System.Drawing.Size(420, 28);
            this.cfnLinkPath.TabIndex = 5;
            this.cfnLinkPath.TextValue = "";
            this.cfnLinkPath.TextValueWithIDCounter = "";
            this.cfnLinkPath.ucConcatFileName_textChanged += new myPDMStandard2013.ucConcatFileName.ucConcatFileName_textChangedEventHandler(this.cfnLinkPath_ucConcatFileName_textChanged);
            // 
            // swflLinkPath
            // 
            this.swflLinkPath.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflLinkPath.AutoSize = true;
            this.swflLinkPath.Location = new System.Drawing.Point(3, 12);
            this.swflLinkPath.Name = "swflLinkPath";
            this.swflLinkPath.Size = new System.Drawing.Size(77, 13);
            this.swflLinkPath.TabIndex = 2;
            this.swflLinkPath.Text = "Emplacement :";
            // 
            // swfbLinkPathDialogButton
            // 
            this.swfbLinkPathDialogButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbLinkPathDialogButton.Location = new System.Drawing.Point(512, 5);
            this.swfbLinkPathDialogButton.Name = "swfbLinkPathDialogButton";
            this.swfbLinkPathDialogButton.Size = new System.Drawing.Size(30, 26);
            this.swfbLinkPathDialogButton.TabIndex = 3;
            this.swfbLinkPathDialogButton.Text = "...";
            this.swfbLinkPathDialogButton.UseVisualStyleBackColor = true;
            this.swfbLinkPathDialogButton.Click += new System.EventHandler(this.swfbLinkPathDialogButton_Click);
            // 
            // upExecutePath
            // 
            this.upExecutePath.AlwaysRefresh = true;
            this.upExecutePath.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upExecutePath.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upExecutePath.BackColorTitle = System.Drawing.Color.Empty;
            this.upExecutePath.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.upExecutePath.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.upExecutePath.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.upExecutePath.BorderWidht = 1;
            this.upExecutePath.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.StyleStandard;
            this.upExecutePath.Controls.Add(this.swfrbExecute);
            this.upExecutePath.Controls.Add(this.swftlpExecutePath);
            this.upExecutePath.Expand = false;
            this.upExecutePath.ExpandHight = 100;
            this.upExecutePath.Location = new System.Drawing.Point(3, 74);
            this.upExecutePath.Name = "upExecutePath";
            this.upExecutePath.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.StyleSilver;
            this.upExecutePath.ShowHighlight = false;
            this.upExecutePath.Size = new System.Drawing.Size(577, 26);
            this.upExecutePath.StepLine = 15;
            this.upExecutePath.TabIndex = 6;
            this.upExecutePath.Text = "     Executer un programme";
            this.upExecutePath.Title = "     Executer un programme";
            this.upExecutePath.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.upExecutePath.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F);
            this.upExecutePath.MouseClick += new System.Windows.Forms.MouseEventHandler(this.upExecutePath_MouseClick);
            // 
            // swfrbExecute
            // 
            this.swfrbExecute.AutoSize = true;
            this.swfrbExecute.Location = new System.Drawing.Point(29, 7);
            this.swfrbExecute.Name = "swfrbExecute";
            this.swfrbExecute.Size = new System.Drawing.Size(14, 13);
            this.swfrbExecute.TabIndex = 5;
            this.swfrbExecute.TabStop = true;
            this.swfrbExecute.UseVisualStyleBackColor = true;
            this.swfrbExecute.CheckedChanged += new System.EventHandler(this.swfrbExecute_CheckedChanged);
            // 
            // swftlpExecutePath
            // 
            this.swftlpExecutePath.AutoSize = true;
            this.swftlpExecutePath.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.swftlpExecutePath.ColumnCount = 3;
            this.swftlpExecutePath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpExecutePath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpExecutePath.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36F));
            this.swftlpExecutePath.Controls.Add(this.cfnExecuteArguments, 1, 1);
            this.swftlpExecutePath.Controls.Add(this.swflArguments, 0, 1);
            this.swftlpExecutePath.Controls.Add(this.swflExecutePath, 0, 0);
            this.swftlpExecutePath.Controls.Add(this.cfnExecutePath, 1, 0);
            this.swftlpExecutePath.Controls.Add(this.swfbExecutePathDialogButton, 2, 0);
            this.swftlpExecutePath.Location = new System.Drawing.Point(29, 26);
            this.swftlpExecutePath.Name = "swftlpExecutePath";
            this.swftlpExecutePath.RowCount = 2;
            this.swftlpExecutePath.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.swftlpExecutePath.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.swftlpExecutePath.Size = new System.Drawing.Size(545, 68);
            this.swftlpExecutePath.TabIndex = 4;
            // 
            // cfnExecuteArguments
            // 
            this.cfnExecuteArguments.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnExecuteArguments.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.AllFile;
            this.cfnExecuteArguments.Location = new System.Drawing.Point(86, 37);
            this.cfnExecuteArguments.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnExecuteArguments.mcShowFirstSonVar = false;
            this.cfnExecuteArguments.mcShowFixValue = false;
            this.cfnExecuteArguments.mcShowListCounter = false;
            this.cfnExecuteArguments.mcShowPDMVar = false;
            this.cfnExecuteArguments.mcShowPDMVarFolder = false;
            this.cfnExecuteArguments.mcShowSysVar = false;
            this.cfnExecuteArguments.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnExecuteArguments.Name = "cfnExecuteArguments";
            this.cfnExecuteArguments.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this.cfnExecuteArguments.ShowAddNewFileExtension = false;
            this.cfnExecuteArguments.ShowConfiguration = false;
            this.cfnExecuteArguments.ShowLayer = false;
            this.cfnExecuteArguments.Size = new System.Drawing.Size(420, 28);
            this.cfnExecuteArguments.TabIndex = 5;
            this.cfnExecuteArguments.TextValue = "";
            this.cfnExecuteArguments.TextValueWithIDCounter = "";
            this.cfnExecuteArguments.ucConcatFileName_textChanged += new myPDMStandard2013.ucConcatFileName.ucConcatFileName_textChangedEventHandler(this.cfnExecuteArguments_ucConcatFileName_textChanged);
            // 
            // swflArguments
            // 
            this.swflArguments.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflArguments.AutoSize = true;
            this.swflArguments.Location = new System.Drawing.Point(3, 44);
            this.swflArguments.Name = "swflArguments";
            this.swflArguments.Size = new System.Drawing.Size(58, 13);
            this.swflArguments.TabIndex = 5;
            this.swflArguments.Text = "Argument :";
            // 
            // swflExecutePath
            // 
            this.swflExecutePath.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflExecutePath.AutoSize = true;
            this.swflExecutePath.Location = new System.Drawing.Point(3, 10);
            this.swflExecutePath.Name = "swflExecutePath";
            this.swflExecutePath.Size = new System.Drawing.Size(77, 13);
            this.swflExecutePath.TabIndex = 2;
            this.swflExecutePath.Text = "Emplacement :";
            // 
            // cfnExecutePath
            // 
            this.cfnExecutePath.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnExecutePath.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.AllFile;
            this.cfnExecutePath.Location = new System.Drawing.Point(86, 3);
            this.cfnExecutePath.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnExecutePath.mcShowFirstSonVar = false;
            this.cfnExecutePath.mcShowFixValue = false;
            this.cfnExecutePath.mcShowListCounter = false;
            this.cfnExecutePath.mcShowPDMVar = false;
            this.cfnExecutePath.mcShowPDMVarFolder = false;
            this.cfnExecutePath.mcShowSysVar = false;
            this.cfnExecutePath.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnExecutePath.Name = "cfnExecutePath";
            this.cfnExecutePath.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
            this.cfnExecutePath.ShowAddNewFileExtension = false;
            this.cfnExecutePath.ShowConfiguration = false;
            this.cfnExecutePath.ShowLayer = false;
            this.cfnExecutePath.Size = new System.Drawing.Size(420, 28);
            this.cfnExecutePath.TabIndex = 1;
            this.cfnExecutePath.TextValue = "";
            this.cfnExecutePath.TextValueWithIDCounter = "";
            this.cfnExecutePath.ucConcatFileName_textChanged += new myPDMStandard2013.ucConcatFileName.ucConcatFileName_textChangedEventHandler(this.cfnExecutePath_ucConcatFileName_textChanged);
            // 
            // swfbExecutePathDialogButton
            // 
            this.swfbExecutePathDialogButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbExecutePathDialogButton.Location = new System.Drawing.Point(512, 4);
            this.swfbExecutePathDialogButton.Name = "swfbExecutePathDialogButton";
            this.swfbExecutePathDialogButton.Size = new System.Drawing.Size(30, 25);
            this.swfbExecutePathDialogButton.TabIndex = 3;
            this.swfbExecutePathDialogButton.Text = "...";
            this.swfbExecutePathDialogButton.UseVisualStyleBackColor = true;
            this.swfbExecutePathDialogButton.Click += new System.EventHandler(this.swfbExecutePathDialogButton_Click);
            // 
            // ucStartConfig
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.upStart);
            this.Name = "ucStartConfig";
            this.Size = new System.Drawing.Size(589, 138);
            this.upStart.ResumeLayout(false);
            this.upStart.PerformLayout();
            this.tableLayoutPanel2.ResumeLayout(false);
            this.upLinkPath.ResumeLayout(false);
            this.upLinkPath.PerformLayout();
            this.swftlpLinkPath.ResumeLayout(false);
            this.swftlpLinkPath.PerformLayout();
            this.upExecutePath.ResumeLayout(false);
            this.upExecutePath.PerformLayout();
            this.swftlpExecutePath.ResumeLayout(false);
            this.swftlpExecutePath.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private myPDMStandard2013.myPDMPanel.UserPanel upLinkPath;
        private myPDMStandard2013.myPDMPanel.UserPanel upStart;
        private System.Windows.Forms.TableLayoutPanel swftlpLinkPath;
        private System.Windows.Forms.Label swflLinkPath;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.Button swfbLinkPathDialogButton;
        private myPDMStandard2013.myPDMPanel.UserPanel upExecutePath;
        private System.Windows.Forms.TableLayoutPanel swftlpExecutePath;
        private System.Windows.Forms.Label swflExecutePath;
        private System.Windows.Forms.Button swfbExecutePathDialogButton;
        private System.Windows.Forms.Label swflArguments;
        private System.Windows.Forms.RadioButton swfrbLink;
        private System.Windows.Forms.RadioButton swfrbExecute;
        private myPDMStandard2013.ucConcatFileName cfnLinkPath;
        private myPDMStandard2013.ucConcatFileName cfnExecutePath;
        private myPDMStandard2013.ucConcatFileName cfnExecuteArguments;
    }
}
