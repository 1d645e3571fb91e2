namespace SmartCounterWeb.Controls.UserControls
{
    partial class ucAdvancedCounter
    {
        private System.Windows.Forms.BindingSource bindingSource;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucAdvancedCounter));
            this.swflvHightCounter = new System.Windows.Forms.ListView();
            this.swfchPosition = new System.Windows.Forms.ColumnHeader();
            this.swfchType = new System.Windows.Forms.ColumnHeader();
            this.swfchValue = new System.Windows.Forms.ColumnHeader();
            this.swfchStartValue = new System.Windows.Forms.ColumnHeader();
            this.swfchStepValue = new System.Windows.Forms.ColumnHeader();
            this.swfchEndValue = new System.Windows.Forms.ColumnHeader();
            this.toolStrip2 = new System.Windows.Forms.ToolStrip();
            this.swftsbAdd = new System.Windows.Forms.ToolStripButton();
            this.swftsAddText = new System.Windows.Forms.ToolStripButton();
            this.swfftsbDelete = new System.Windows.Forms.ToolStripButton();
            this.swfftsbUp = new System.Windows.Forms.ToolStripButton();
            this.swfftsbDown = new System.Windows.Forms.ToolStripButton();
            this.toolStrip2.SuspendLayout();
            this.SuspendLayout();
            // 
            // swflvHightCounter
            // 
            this.swflvHightCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swflvHightCounter.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.swfchPosition,
            this.swfchType,
            this.swfchValue,
            this.swfchStartValue,
            this.swfchStepValue,
            this.swfchEndValue});
            this.swflvHightCounter.FullRowSelect = true;
            this.swflvHightCounter.HideSelection = false;
            this.swflvHightCounter.Location = new System.Drawing.Point(3, 28);
            this.swflvHightCounter.Name = "swflvHightCounter";
            this.swflvHightCounter.Size = new System.Drawing.Size(552, 164);
            this.swflvHightCounter.TabIndex = 15;
            this.swflvHightCounter.UseCompatibleStateImageBehavior = false;
            this.swflvHightCounter.View = System.Windows.Forms.View.Details;
            this.swflvHightCounter.KeyDown += new System.Windows.Forms.KeyEventHandler(this.swflvHightCounter_KeyDown);
            // 
            // swfchPosition
            // 
            this.swfchPosition.Text = "Position";
            // 
            // swfchType
            // 
            this.swfchType.Text = "Type";
            this.swfchType.Width = 103;
            // 
            // swfchValue
            // 
            this.swfchValue.Text = "Valeur";
            this.swfchValue.Width = 88;
            // 
            // swfchStartValue
            // 
            this.swfchStartValue.Text = "Valeur de début";
            this.swfchStartValue.Width = 134;
            // 
            // swfchStepValue
            // 
            this.swfchStepValue.Text = "Pas";
            // 
            // swfchEndValue
            // 
            this.swfchEndValue.Text = "Valeur de fin";
            this.swfchEndValue.Width = 93;
            // 
            // toolStrip2
            // 
            this.toolStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.swftsbAdd,
            this.swftsAddText,
            this.swfftsbDelete,
            this.swfftsbUp,
            this.swfftsbDown});
            this.toolStrip2.Location = new System.Drawing.Point(0, 0);
            this.toolStrip2.Name = "toolStrip2";
            this.toolStrip2.Size = new System.Drawing.Size(558, 25);
            this.toolStrip2.TabIndex = 14;
            this.toolStrip2.Text = "toolStrip2";
            // 
            // swftsbAdd
            // 
            this.swftsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftsbAdd.Image = ((System.Drawing.Image)(resources.GetObject("swftsbAdd.Image")));
            this.swftsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftsbAdd.Name = "swftsbAdd";
            this.swftsbAdd.Size = new System.Drawing.Size(23, 22);
            this.swftsbAdd.Text = "Ajouter un compteur";
            this.swftsbAdd.Click += new System.EventHandler(this.swftsbAdd_Click);
            // 
            // swftsAddText
            // 
            this.swftsAddText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftsAddText.Image = ((System.Drawing.Image)(resources.GetObject("swftsAddText.Image")));
            this.swftsAddText.ImageAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.swftsAddText.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftsAddText.Name = "swftsAddText";
            this.swftsAddText.Size = new System.Drawing.Size(23, 22);
            this.swftsAddText.Text = "Ajouter du texte";
            this.swftsAddText.Click += new System.EventHandler(this.swftsAddText_Click);
            // 
            // swfftsbDelete
            // 
            this.swfftsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swfftsbDelete.Image = ((System.Drawing.Image)(resources.GetObject("swfftsbDelete.Image")));
            this.swfftsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swfftsbDelete.Name = "swfftsbDelete";
            this.swfftsbDelete.Size = new System.Drawing.Size(23, 22);
            this.swfftsbDelete.Text = "Supprimer la selection";
            this.swfftsbDelete.Click += new System.EventHandler(this.swfftsbDelete_Click);
            // 
            // swfftsbUp
            // 
            this.swfftsbUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swfftsbUp.Image = ((System.Drawing.Image)(resources.GetObject("swfftsbUp.Image")));
            this.swfftsbUp.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swfftsbUp.Name = "swfftsbUp";
            this.swfftsbUp.Size = new System.Drawing.Size(23, 22);
            this.swfftsbUp.Text = "Monter";
            this.swfftsbUp.Click += new System.EventHandler(this.swfftsbUp_Click);
            // 
            // swfftsbDown
            // 
            this.swfftsbDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swfftsbDown.Image = ((System.Drawing.Image)(resources.GetObject("swfftsbDown.Image")));
            this.swfftsbDown.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swfftsbDown.Name = "swfftsbDown";
            this.swfftsbDown.Size = new System.Drawing.Size(23, 22);
            this.swfftsbDown.Text = "Descendre";
            this.swfftsbDown.Click += new System.EventHandler(this.swfftsbDown_Click);
            // 
            // ucAdvancedCounter
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.swflvHightCounter);
            this.Controls.Add(this.toolStrip2);
            this.Name = "ucAdvancedCounter";
            this.Size = new System.Drawing.Size(558, 195);
            this.toolStrip2.ResumeLayout(false);
            this.toolStrip2.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal System.Windows.Forms.ListView swflvHightCounter;
        internal System.Windows.Forms.ColumnHeader swfchPosition;
        internal System.Windows.Forms.ColumnHeader swfchType;
        internal System.Windows.Forms.ColumnHeader swfchValue;
        internal System.Windows.Forms.ColumnHeader swfchStartValue;
        internal System.Windows.Forms.ColumnHeader swfchStepValue;
        internal System.Windows.Forms.ColumnHeader swfchEndValue;
        internal System.Windows.Forms.ToolStrip toolStrip2;
        internal System.Windows.Forms.ToolStripButton swftsbAdd;
        internal System.Windows.Forms.ToolStripButton swftsAddText;
        internal System.Windows.Forms.ToolStripButton swfftsbDelete;
        internal System.Windows.Forms.ToolStripButton swfftsbUp;
        internal System.Windows.Forms.ToolStripButton swfftsbDown;
    }
}
