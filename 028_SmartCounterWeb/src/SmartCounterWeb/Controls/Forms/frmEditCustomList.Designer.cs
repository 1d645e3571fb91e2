namespace SmartCounterWeb.Controls.Forms
{
    partial class frmEditCustomList
    {
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        internal System.Windows.Forms.Button OK_Button;
        internal System.Windows.Forms.Button Cancel_Button;

        internal System.Windows.Forms.ToolStrip ToolStrip1;
        internal System.Windows.Forms.ToolStripButton swftdbImport;
        internal System.Windows.Forms.ToolStripButton swftdbSeparator;
        internal System.Windows.Forms.TextBox swftbList;

        internal System.Windows.Forms.OpenFileDialog OpenFileDialog;

        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmEditCustomList));
            TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            OK_Button = new System.Windows.Forms.Button();
            Cancel_Button = new System.Windows.Forms.Button();
            ToolStrip1 = new System.Windows.Forms.ToolStrip();
            swftdbImport = new System.Windows.Forms.ToolStripButton();
            swftdbSeparator = new System.Windows.Forms.ToolStripButton();
            swftbList = new System.Windows.Forms.TextBox();
            OpenFileDialog = new System.Windows.Forms.OpenFileDialog();
            TableLayoutPanel1.SuspendLayout();
            ToolStrip1.SuspendLayout();
            SuspendLayout();
            // 
            // TableLayoutPanel1
            // 
            TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            TableLayoutPanel1.ColumnCount = 2;
            TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            TableLayoutPanel1.Controls.Add(OK_Button, 0, 0);
            TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0);
            TableLayoutPanel1.Location = new System.Drawing.Point(195, 267);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            TableLayoutPanel1.RowCount = 1;
            TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            TableLayoutPanel1.Size = new System.Drawing.Size(216, 38);
            TableLayoutPanel1.TabIndex = 32;
            // 
            // OK_Button
            // 
            OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None;
            OK_Button.Location = new System.Drawing.Point(3, 6);
            OK_Button.Name = "OK_Button";
            OK_Button.Size = new System.Drawing.Size(102, 26);
            OK_Button.TabIndex = 0;
            OK_Button.Text = "OK";
            OK_Button.Click += OK_Button_Click;
            // 
            // Cancel_Button
            // 
            Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None;
            Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            Cancel_Button.Location = new System.Drawing.Point(111, 6);
            Cancel_Button.Name = "Cancel_Button";
            Cancel_Button.Size = new System.Drawing.Size(102, 26);
            Cancel_Button.TabIndex = 1;
            Cancel_Button.Text = "Annuler";
            Cancel_Button.Click += Cancel_Button_Click;
            // 
            // ToolStrip1
            // 
            ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { swftdbImport, swftdbSeparator });
            ToolStrip1.Location = new System.Drawing.Point(0, 0);
            ToolStrip1.Name = "ToolStrip1";
            ToolStrip1.Size = new System.Drawing.Size(422, 25);
            ToolStrip1.TabIndex = 34;
            ToolStrip1.Text = "ToolStrip1";
            // 
            // swftdbImport
            // 
            swftdbImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            swftdbImport.Image = (System.Drawing.Image)resources.GetObject("swftdbImport.Image");
            swftdbImport.ImageTransparentColor = System.Drawing.Color.Magenta;
            swftdbImport.Name = "swftdbImport";
            swftdbImport.Size = new System.Drawing.Size(23, 22);
            swftdbImport.Text = "Importer depuis un fichier texte";
            swftdbImport.Click += swftdbImport_Click;
            // 
            // swftdbSeparator
            // 
            swftdbSeparator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            swftdbSeparator.Image = (System.Drawing.Image)resources.GetObject("swftdbSeparator.Image");
            swftdbSeparator.ImageTransparentColor = System.Drawing.Color.Magenta;
            swftdbSeparator.Name = "swftdbSeparator";
            swftdbSeparator.Size = new System.Drawing.Size(23, 22);
            swftdbSeparator.Text = "Séparateur";
            swftdbSeparator.Click += swftdbSeparator_Click;
            // 
            // swftbList
            // 
            swftbList.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            swftbList.Location = new System.Drawing.Point(12, 29);
            swftbList.Multiline = true;
            swftbList.Name = "swftbList";
            swftbList.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            swftbList.Size = new System.Drawing.Size(399, 232);
            swftbList.TabIndex = 33;
            // 
            // OpenFileDialog
            // 
            OpenFileDialog.FileName = "OpenFileDialog1";
            // 
            // frmEditCustomList
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(422, 307);
            Controls.Add(TableLayoutPanel1);
            Controls.Add(ToolStrip1);
            Controls.Add(swftbList);
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            Name = "frmEditCustomList";
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "Edition de la liste personalisée";
            TableLayoutPanel1.ResumeLayout(false);
            ToolStrip1.ResumeLayout(false);
            ToolStrip1.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }

        #endregion
    }
}
