using System.Windows.Forms;

namespace SmartCounterWeb.Controls.Forms
{
    partial class frmProperty
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        internal Button swfbApply;
        internal Button swfbCancel;
        private BelsaZo.Legacy.UserPanel swfupFields;

        internal ComboBox swfcbRefPDMFolderProperty;
        internal RadioButton swfrbRefPDMFolderProperty;

        internal ComboBox swfcbRefDocProperty;
        internal RadioButton swfrbRefDocProperty;

        internal ComboBox swfcbProperty;
        internal RadioButton swfrbProperty;

        internal TextBox swftbValue;
        internal RadioButton swfrbValue;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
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
            this.swfbApply = new System.Windows.Forms.Button();
            this.swfbCancel = new System.Windows.Forms.Button();
            this.swfupFields = new BelsaZo.Legacy.UserPanel();
            this.swfcbRefPDMFolderProperty = new System.Windows.Forms.ComboBox();
            this.swfrbRefPDMFolderProperty = new System.Windows.Forms.RadioButton();
            this.swfcbRefDocProperty = new System.Windows.Forms.ComboBox();
            this.swfrbRefDocProperty = new System.Windows.Forms.RadioButton();
            this.swfcbProperty = new System.Windows.Forms.ComboBox();
            this.swfrbProperty = new System.Windows.Forms.RadioButton();
            this.swftbValue = new System.Windows.Forms.TextBox();
            this.swfrbValue = new System.Windows.Forms.RadioButton();
            this.swfupFields.SuspendLayout();
            this.SuspendLayout();
            // 
            // swfbApply
            // 
            this.swfbApply.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbApply.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.swfbApply.Location = new System.Drawing.Point(104, 256);
            this.swfbApply.Name = "swfbApply";
            this.swfbApply.Size = new System.Drawing.Size(90, 27);
            this.swfbApply.TabIndex = 44;
            this.swfbApply.Text = "Ok";
            this.swfbApply.Click += new System.EventHandler(this.swfbApply_Click);
            // 
            // swfbCancel
            // 
            this.swfbCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.swfbCancel.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.swfbCancel.Location = new System.Drawing.Point(200, 256);
            this.swfbCancel.Name = "swfbCancel";
            this.swfbCancel.Size = new System.Drawing.Size(94, 27);
            this.swfbCancel.TabIndex = 45;
            this.swfbCancel.Text = "Annuler";
            this.swfbCancel.Click += new System.EventHandler(this.swfbCancel_Click);
            // 
            // swfupFields
            // 
            this.swfupFields.AlwaysRefresh = false;
            this.swfupFields.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfupFields.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.swfupFields.BackColorTitle = System.Drawing.Color.Empty;
            this.swfupFields.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.swfupFields.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(200)))), ((int)(((byte)(200)))), ((int)(((byte)(200)))));
            this.swfupFields.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(150)))), ((int)(((byte)(140)))), ((int)(((byte)(130)))));
            this.swfupFields.BorderWidht = 1;
            this.swfupFields.CheckboxEnabled = false;
            this.swfupFields.CheckboxMargin = new System.Windows.Forms.Padding(3);
            this.swfupFields.ColorStyle = BelsaZo.Legacy.UserPanel.inColorStyle.Standard;
            this.swfupFields.Controls.Add(this.swfcbRefPDMFolderProperty);
            this.swfupFields.Controls.Add(this.swfrbRefPDMFolderProperty);
            this.swfupFields.Controls.Add(this.swfcbRefDocProperty);
            this.swfupFields.Controls.Add(this.swfrbRefDocProperty);
            this.swfupFields.Controls.Add(this.swfcbProperty);
            this.swfupFields.Controls.Add(this.swfrbProperty);
            this.swfupFields.Controls.Add(this.swftbValue);
            this.swfupFields.Controls.Add(this.swfrbValue);
            this.swfupFields.Expand = true;
            this.swfupFields.ExpandHight = 423;
            this.swfupFields.Location = new System.Drawing.Point(3, 3);
            this.swfupFields.Name = "swfupFields";
            this.swfupFields.PanelStyle = BelsaZo.Legacy.UserPanel.inBorderSyle.Title;
            this.swfupFields.ShowHighlight = false;
            this.swfupFields.Size = new System.Drawing.Size(299, 247);
            this.swfupFields.StepLine = 15;
            this.swfupFields.TabIndex = 54;
            this.swfupFields.Text = "Type de champ";
            this.swfupFields.Title = "Type de champ";
            this.swfupFields.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(30)))), ((int)(((byte)(30)))), ((int)(((byte)(30)))));
            this.swfupFields.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F);
            // 
            // swfcbRefPDMFolderProperty
            // 
            this.swfcbRefPDMFolderProperty.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfcbRefPDMFolderProperty.Enabled = false;
            this.swfcbRefPDMFolderProperty.FormattingEnabled = true;
            this.swfcbRefPDMFolderProperty.Location = new System.Drawing.Point(51, 214);
            this.swfcbRefPDMFolderProperty.Name = "swfcbRefPDMFolderProperty";
            this.swfcbRefPDMFolderProperty.Size = new System.Drawing.Size(233, 21);
            this.swfcbRefPDMFolderProperty.TabIndex = 50;
            // 
            // swfrbRefPDMFolderProperty
            // 
            this.swfrbRefPDMFolderProperty.AutoSize = true;
            this.swfrbRefPDMFolderProperty.BackColor = System.Drawing.Color.Transparent;
            this.swfrbRefPDMFolderProperty.Location = new System.Drawing.Point(28, 194);
            this.swfrbRefPDMFolderProperty.Name = "swfrbRefPDMFolderProperty";
            this.swfrbRefPDMFolderProperty.Size = new System.Drawing.Size(230, 17);
            this.swfrbRefPDMFolderProperty.TabIndex = 48;
            this.swfrbRefPDMFolderProperty.Text = "Valeur d\'un attribut ePDM du dossier parent";
            this.swfrbRefPDMFolderProperty.UseVisualStyleBackColor = false;
            this.swfrbRefPDMFolderProperty.CheckedChanged += new System.EventHandler(this.swfrbRefPDMFolderProperty_CheckedChanged);
            // 
            // swfcbRefDocProperty
            // 
            this.swfcbRefDocProperty.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfcbRefDocProperty.Enabled = false;
            this.swfcbRefDocProperty.FormattingEnabled = true;
            this.swfcbRefDocProperty.Location = new System.Drawing.Point(51, 160);
            this.swfcbRefDocProperty.Name = "swfcbRefDocProperty";
            this.swfcbRefDocProperty.Size = new System.Drawing.Size(233, 21);
            this.swfcbRefDocProperty.TabIndex = 51;
            // 
            // swfrbRefDocProperty
            // 
            this.swfrbRefDocProperty.AutoSize = true;
            this.swfrbRefDocProperty.BackColor = System.Drawing.Color.Transparent;
            this.swfrbRefDocProperty.Location = new System.Drawing.Point(28, 140);
            this.swfrbRefDocProperty.Name = "swfrbRefDocProperty";
            this.swfrbRefDocProperty.Size = new System.Drawing.Size(146, 17);
            this.swfrbRefDocProperty.TabIndex = 49;
            this.swfrbRefDocProperty.Text = "Valeur d\'un attribut ePDM";
            this.swfrbRefDocProperty.UseVisualStyleBackColor = false;
            this.swfrbRefDocProperty.CheckedChanged += new System.EventHandler(this.swfrbRefDocProperty_CheckedChanged);
            // 
            // swfcbProperty
            // 
            this.swfcbProperty.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfcbProperty.Enabled = false;
            this.swfcbProperty.FormattingEnabled = true;
            this.swfcbProperty.Location = new System.Drawing.Point(51, 111);
            this.swfcbProperty.Name = "swfcbProperty";
            this.swfcbProperty.Size = new System.Drawing.Size(233, 21);
            this.swfcbProperty.TabIndex = 47;
            // 
            // swfrbProperty
            // 
            this.swfrbProperty.AutoSize = true;
            this.swfrbProperty.BackColor = System.Drawing.Color.Transparent;
            this.swfrbProperty.Location = new System.Drawing.Point(28, 91);
            this.swfrbProperty.Name = "swfrbProperty";
            this.swfrbProperty.Size = new System.Drawing.Size(185, 17);
            this.swfrbProperty.TabIndex = 46;
            this.swfrbProperty.Text = "Valeur d\'une propriété SolidWorks";
            this.swfrbProperty.UseVisualStyleBackColor = false;
            this.swfrbProperty.CheckedChanged += new System.EventHandler(this.swfrbProperty_CheckedChanged);
            // 
            // swftbValue
            // 
            this.swftbValue.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbValue.Location = new System.Drawing.Point(51, 61);
            this.swftbValue.Name = "swftbValue";
            this.swftbValue.Size = new System.Drawing.Size(232, 20);
            this.swftbValue.TabIndex = 45;
            // 
            // swfrbValue
            // 
            this.swfrbValue.AutoSize = true;
            this.swfrbValue.Checked = true;
            this.swfrbValue.Location = new System.Drawing.Point(28, 41);
            this.swfrbValue.Name = "swfrbValue";
            this.swfrbValue.Size = new System.Drawing.Size(74, 17);
            this.swfrbValue.TabIndex = 44;
            this.swfrbValue.TabStop = true;
            this.swfrbValue.Text = "Valeur fixe";
            this.swfrbValue.CheckedChanged += new System.EventHandler(this.swfrbValue_CheckedChanged);
            // 
            // frmProperty
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(306, 287);
            this.Controls.Add(this.swfupFields);
            this.Controls.Add(this.swfbApply);
            this.Controls.Add(this.swfbCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximumSize = new System.Drawing.Size(800, 530);
            this.MinimumSize = new System.Drawing.Size(272, 200);
            this.Name = "frmProperty";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Ajout d\'un champ";
            this.Load += new System.EventHandler(this.frmProperty_Load);
            this.swfupFields.ResumeLayout(false);
            this.swfupFields.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
