namespace Publish.Controls
{
    partial class SPCreateFolder
    {
        private System.ComponentModel.IContainer components = null;

        private System.Windows.Forms.Button swfbCancel;
        private System.Windows.Forms.Button swfbOk;
        private System.Windows.Forms.Label swflFolderName;
        private System.Windows.Forms.TextBox swftbFolderName;
        private System.Windows.Forms.Label swflbFolderPath;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SPCreateFolder));
            this.swfbCancel = new System.Windows.Forms.Button();
            this.swfbOk = new System.Windows.Forms.Button();
            this.swflFolderName = new System.Windows.Forms.Label();
            this.swftbFolderName = new System.Windows.Forms.TextBox();
            this.swflbFolderPath = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // swfbCancel
            // 
            this.swfbCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.swfbCancel.Location = new System.Drawing.Point(284, 73);
            this.swfbCancel.Name = "swfbCancel";
            this.swfbCancel.Size = new System.Drawing.Size(88, 26);
            this.swfbCancel.TabIndex = 0;
            this.swfbCancel.Text = "Cancel";
            this.swfbCancel.UseVisualStyleBackColor = true;
            // 
            // swfbOk
            // 
            this.swfbOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.swfbOk.Location = new System.Drawing.Point(190, 73);
            this.swfbOk.Name = "swfbOk";
            this.swfbOk.Size = new System.Drawing.Size(88, 26);
            this.swfbOk.TabIndex = 1;
            this.swfbOk.Text = "OK";
            this.swfbOk.UseVisualStyleBackColor = true;
            this.swfbOk.Click += new System.EventHandler(this.swfbOk_Click);
            // 
            // swflFolderName
            // 
            this.swflFolderName.AutoSize = true;
            this.swflFolderName.Location = new System.Drawing.Point(9, 19);
            this.swflFolderName.Name = "swflFolderName";
            this.swflFolderName.Size = new System.Drawing.Size(86, 13);
            this.swflFolderName.TabIndex = 2;
            this.swflFolderName.Text = "Nom du dossier: ";
            // 
            // swftbFolderName
            // 
            this.swftbFolderName.Location = new System.Drawing.Point(101, 16);
            this.swftbFolderName.Name = "swftbFolderName";
            this.swftbFolderName.Size = new System.Drawing.Size(271, 20);
            this.swftbFolderName.TabIndex = 4;
            this.swftbFolderName.TextChanged += new System.EventHandler(this.swftbFolderName_TextChanged);
            // 
            // swflbFolderPath
            // 
            this.swflbFolderPath.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.swflbFolderPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.swflbFolderPath.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.swflbFolderPath.Location = new System.Drawing.Point(7, 39);
            this.swflbFolderPath.Name = "swflbFolderPath";
            this.swflbFolderPath.Size = new System.Drawing.Size(365, 31);
            this.swflbFolderPath.TabIndex = 5;
            this.swflbFolderPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // SPCreateFolder
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(384, 111);
            this.Controls.Add(this.swflbFolderPath);
            this.Controls.Add(this.swftbFolderName);
            this.Controls.Add(this.swflFolderName);
            this.Controls.Add(this.swfbOk);
            this.Controls.Add(this.swfbCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(400, 150);
            this.Name = "SPCreateFolder";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Créer un nouveau dossier";
            this.Shown += new System.EventHandler(this.SPCreateFolder_Shown);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
