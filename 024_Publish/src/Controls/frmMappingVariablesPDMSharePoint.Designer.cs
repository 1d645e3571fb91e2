namespace Publish.Controls
{
    partial class frmMappingVariablesPDMSharePoint
    {
        /// <summary>
        /// Variable nécessaire au concepteur.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Nettoyage des ressources utilisées.
        /// </summary>
        /// <param name="disposing">true si les ressources managées doivent être supprimées ; sinon, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Code généré par le Concepteur Windows Form

        /// <summary>
        /// Méthode requise pour la prise en charge du concepteur - ne modifiez pas 
        /// le contenu de cette méthode avec l'éditeur de code.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMappingVariablesPDMSharePoint));
            swfcmsListViewMenuStrip = new System.Windows.Forms.ContextMenuStrip(components);
            modifierToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            supprimerToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            duplicateToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            swfbCancel = new System.Windows.Forms.Button();
            swfbOk = new System.Windows.Forms.Button();
            upMappingVariables = new myPDMStandard2013.myPDMPanel.UserPanel();
            swfbDown = new System.Windows.Forms.Button();
            swfbUp = new System.Windows.Forms.Button();
            swflvMappingVariables = new System.Windows.Forms.ListView();
            chChampSharePoint = new System.Windows.Forms.ColumnHeader();
            chPDMVariable = new System.Windows.Forms.ColumnHeader();
            upAddModVariables = new myPDMStandard2013.myPDMPanel.UserPanel();
            swfbAdd = new System.Windows.Forms.Button();
            swfbModify = new System.Windows.Forms.Button();
            swftlpAddModVariables = new System.Windows.Forms.TableLayoutPanel();
            swflbVariablePDM = new System.Windows.Forms.Label();
            swflbChampSharePoint = new System.Windows.Forms.Label();
            swftbChampSharePoint = new System.Windows.Forms.TextBox();
            cfnPDMVariable = new myPDMStandard2013.ucConcatFileName();
            swfcmsListViewMenuStrip.SuspendLayout();
            upMappingVariables.SuspendLayout();
            upAddModVariables.SuspendLayout();
            swftlpAddModVariables.SuspendLayout();
            SuspendLayout();
            // 
            // swfcmsListViewMenuStrip
            // 
            swfcmsListViewMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { modifierToolStripMenuItem, supprimerToolStripMenuItem, duplicateToolStripMenuItem });
            swfcmsListViewMenuStrip.Name = "swfcmsListViewMenuStrip";
            swfcmsListViewMenuStrip.Size = new System.Drawing.Size(130, 70);
            swfcmsListViewMenuStrip.Opening += swfcmsListViewMenuStrip_Opening;
            // 
            // modifierToolStripMenuItem
            // 
            modifierToolStripMenuItem.Image = (System.Drawing.Image)resources.GetObject("modifierToolStripMenuItem.Image");
            modifierToolStripMenuItem.Name = "modifierToolStripMenuItem";
            modifierToolStripMenuItem.Size = new System.Drawing.Size(129, 22);
            modifierToolStripMenuItem.Text = "Modifier";
            modifierToolStripMenuItem.Click += modifierToolStripMenuItem_Click;
            // 
            // supprimerToolStripMenuItem
            // 
            supprimerToolStripMenuItem.Image = (System.Drawing.Image)resources.GetObject("supprimerToolStripMenuItem.Image");
            supprimerToolStripMenuItem.Name = "supprimerToolStripMenuItem";
            supprimerToolStripMenuItem.Size = new System.Drawing.Size(129, 22);
            supprimerToolStripMenuItem.Text = "Supprimer";
            supprimerToolStripMenuItem.Click += supprimerToolStripMenuItem_Click;
            // 
            // duplicateToolStripMenuItem
            // 
            duplicateToolStripMenuItem.Image = (System.Drawing.Image)resources.GetObject("duplicateToolStripMenuItem.Image");
            duplicateToolStripMenuItem.Name = "duplicateToolStripMenuItem";
            duplicateToolStripMenuItem.Size = new System.Drawing.Size(129, 22);
            duplicateToolStripMenuItem.Text = "Dupliquer";
            duplicateToolStripMenuItem.Click += dupliquerToolStripMenuItem_Click;
            // 
            // swfbCancel
            // 
            swfbCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            swfbCancel.Location = new System.Drawing.Point(493, 472);
            swfbCancel.Name = "swfbCancel";
            swfbCancel.Size = new System.Drawing.Size(88, 26);
            swfbCancel.TabIndex = 95;
            swfbCancel.Text = "Annuler";
            swfbCancel.UseVisualStyleBackColor = true;
            // 
            // swfbOk
            // 
            swfbOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            swfbOk.Location = new System.Drawing.Point(399, 472);
            swfbOk.Name = "swfbOk";
            swfbOk.Size = new System.Drawing.Size(88, 26);
            swfbOk.TabIndex = 96;
            swfbOk.Text = "Ok";
            swfbOk.UseVisualStyleBackColor = true;
            swfbOk.Click += swfbOk_Click;
            // 
            // upMappingVariables
            // 
            upMappingVariables.AlwaysRefresh = true;
            upMappingVariables.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            upMappingVariables.BackColor = System.Drawing.Color.FromArgb(252, 252, 252);
            upMappingVariables.BackColorTitle = System.Drawing.Color.Empty;
            upMappingVariables.BackColorTitle1 = System.Drawing.Color.FromArgb(230, 230, 230);
            upMappingVariables.BackColorTitle2 = System.Drawing.Color.FromArgb(200, 200, 200);
            upMappingVariables.BorderColor = System.Drawing.Color.FromArgb(150, 140, 130);
            upMappingVariables.BorderWidht = 1;
            upMappingVariables.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Flat;
            upMappingVariables.Controls.Add(swfbDown);
            upMappingVariables.Controls.Add(swfbUp);
            upMappingVariables.Controls.Add(swflvMappingVariables);
            upMappingVariables.Controls.Add(upAddModVariables);
            upMappingVariables.Expand = true;
            upMappingVariables.ExpandHight = 200;
            upMappingVariables.ForeColor = System.Drawing.Color.Black;
            upMappingVariables.Location = new System.Drawing.Point(12, 12);
            upMappingVariables.Name = "upMappingVariables";
            upMappingVariables.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Double;
            upMappingVariables.ShowHighlight = false;
            upMappingVariables.Size = new System.Drawing.Size(575, 454);
            upMappingVariables.StepLine = 15;
            upMappingVariables.TabIndex = 94;
            upMappingVariables.Text = "Mappage des variables";
            upMappingVariables.Title = "Mappage des variables";
            upMappingVariables.TitleColor = System.Drawing.Color.FromArgb(30, 30, 30);
            upMappingVariables.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F);
            // 
            // swfbDown
            // 
            swfbDown.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            swfbDown.Image = (System.Drawing.Image)resources.GetObject("swfbDown.Image");
            swfbDown.Location = new System.Drawing.Point(527, 152);
            swfbDown.Name = "swfbDown";
            swfbDown.Size = new System.Drawing.Size(42, 69);
            swfbDown.TabIndex = 95;
            swfbDown.UseVisualStyleBackColor = true;
            swfbDown.Click += swfbDown_Click;
            // 
            // swfbUp
            // 
            swfbUp.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            swfbUp.Image = (System.Drawing.Image)resources.GetObject("swfbUp.Image");
            swfbUp.Location = new System.Drawing.Point(527, 77);
            swfbUp.Name = "swfbUp";
            swfbUp.Size = new System.Drawing.Size(42, 69);
            swfbUp.TabIndex = 94;
            swfbUp.UseVisualStyleBackColor = true;
            swfbUp.Click += swfbUp_Click;
            // 
            // swflvMappingVariables
            // 
            swflvMappingVariables.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            swflvMappingVariables.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] { chChampSharePoint, chPDMVariable });
            swflvMappingVariables.ContextMenuStrip = swfcmsListViewMenuStrip;
            swflvMappingVariables.FullRowSelect = true;
            swflvMappingVariables.HideSelection = false;
            swflvMappingVariables.Location = new System.Drawing.Point(3, 33);
            swflvMappingVariables.MultiSelect = false;
            swflvMappingVariables.Name = "swflvMappingVariables";
            swflvMappingVariables.Size = new System.Drawing.Size(518, 270);
            swflvMappingVariables.TabIndex = 93;
            swflvMappingVariables.UseCompatibleStateImageBehavior = false;
            swflvMappingVariables.View = System.Windows.Forms.View.Details;
            swflvMappingVariables.SelectedIndexChanged += swflvMappingVariables_SelectedIndexChanged;
            swflvMappingVariables.DoubleClick += swflvMappingVariables_DoubleClick;
            swflvMappingVariables.KeyDown += swflvMappingVariables_KeyDown;
            // 
            // chChampSharePoint
            // 
            chChampSharePoint.Text = "Champ SharePoint";
            chChampSharePoint.Width = 257;
            // 
            // chPDMVariable
            // 
            chPDMVariable.Text = "Variable PDM";
            chPDMVariable.Width = 280;
            // 
            // upAddModVariables
            // 
            upAddModVariables.AlwaysRefresh = true;
            upAddModVariables.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            upAddModVariables.BackColor = System.Drawing.Color.FromArgb(252, 252, 252);
            upAddModVariables.BackColorTitle = System.Drawing.Color.Empty;
            upAddModVariables.BackColorTitle1 = System.Drawing.Color.FromArgb(230, 230, 230);
            upAddModVariables.BackColorTitle2 = System.Drawing.Color.FromArgb(200, 200, 200);
            upAddModVariables.BorderColor = System.Drawing.Color.FromArgb(150, 140, 130);
            upAddModVariables.BorderWidht = 1;
            upAddModVariables.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Flat;
            upAddModVariables.Controls.Add(swfbAdd);
            upAddModVariables.Controls.Add(swfbModify);
            upAddModVariables.Controls.Add(swftlpAddModVariables);
            upAddModVariables.Expand = true;
            upAddModVariables.ExpandHight = 200;
            upAddModVariables.ForeColor = System.Drawing.Color.Black;
            upAddModVariables.Location = new System.Drawing.Point(3, 309);
            upAddModVariables.Name = "upAddModVariables";
            upAddModVariables.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Triple;
            upAddModVariables.ShowHighlight = false;
            upAddModVariables.Size = new System.Drawing.Size(569, 142);
            upAddModVariables.StepLine = 15;
            upAddModVariables.TabIndex = 92;
            upAddModVariables.Text = "Ajout/Modification de variable";
            upAddModVariables.Title = "Ajout/Modification de variable";
            upAddModVariables.TitleColor = System.Drawing.Color.FromArgb(30, 30, 30);
            upAddModVariables.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // swfbAdd
            // 
            swfbAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            swfbAdd.Location = new System.Drawing.Point(430, 108);
            swfbAdd.Name = "swfbAdd";
            swfbAdd.Size = new System.Drawing.Size(88, 26);
            swfbAdd.TabIndex = 4;
            swfbAdd.Text = "Ajouter";
            swfbAdd.UseVisualStyleBackColor = true;
            swfbAdd.Click += swfbAdd_Click;
            // 
            // swfbModify
            // 
            swfbModify.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            swfbModify.Location = new System.Drawing.Point(336, 108);
            swfbModify.Name = "swfbModify";
            swfbModify.Size = new System.Drawing.Size(88, 26);
            swfbModify.TabIndex = 3;
            swfbModify.Text = "Modifier";
            swfbModify.UseVisualStyleBackColor = true;
            swfbModify.Click += swfbModify_Click;
            // 
            // swftlpAddModVariables
            // 
            swftlpAddModVariables.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            swftlpAddModVariables.ColumnCount = 2;
            swftlpAddModVariables.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            swftlpAddModVariables.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            swftlpAddModVariables.Controls.Add(swflbVariablePDM, 0, 1);
            swftlpAddModVariables.Controls.Add(swflbChampSharePoint, 0, 0);
            swftlpAddModVariables.Controls.Add(swftbChampSharePoint, 1, 0);
            swftlpAddModVariables.Controls.Add(cfnPDMVariable, 1, 1);
            swftlpAddModVariables.Location = new System.Drawing.Point(35, 32);
            swftlpAddModVariables.Name = "swftlpAddModVariables";
            swftlpAddModVariables.RowCount = 2;
            swftlpAddModVariables.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            swftlpAddModVariables.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            swftlpAddModVariables.Size = new System.Drawing.Size(483, 66);
            swftlpAddModVariables.TabIndex = 2;
            // 
            // swflbVariablePDM
            // 
            swflbVariablePDM.Anchor = System.Windows.Forms.AnchorStyles.Left;
            swflbVariablePDM.AutoSize = true;
            swflbVariablePDM.Location = new System.Drawing.Point(3, 43);
            swflbVariablePDM.Name = "swflbVariablePDM";
            swflbVariablePDM.Size = new System.Drawing.Size(78, 13);
            swflbVariablePDM.TabIndex = 2;
            swflbVariablePDM.Text = "Variable PDM :";
            // 
            // swflbChampSharePoint
            // 
            swflbChampSharePoint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            swflbChampSharePoint.AutoSize = true;
            swflbChampSharePoint.Location = new System.Drawing.Point(3, 10);
            swflbChampSharePoint.Name = "swflbChampSharePoint";
            swflbChampSharePoint.Size = new System.Drawing.Size(101, 13);
            swflbChampSharePoint.TabIndex = 1;
            swflbChampSharePoint.Text = "Champ SharePoint :";
            // 
            // swftbChampSharePoint
            // 
            swftbChampSharePoint.Anchor = System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            swftbChampSharePoint.Location = new System.Drawing.Point(110, 6);
            swftbChampSharePoint.Name = "swftbChampSharePoint";
            swftbChampSharePoint.Size = new System.Drawing.Size(370, 20);
            swftbChampSharePoint.TabIndex = 0;
            swftbChampSharePoint.TextChanged += swftbChampSharePoint_TextChanged;
            // 
            // cfnPDMVariable
            // 
            cfnPDMVariable.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            cfnPDMVariable.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.NoChecked;
            cfnPDMVariable.Location = new System.Drawing.Point(110, 36);
            cfnPDMVariable.MaximumSize = new System.Drawing.Size(20000, 30);
            cfnPDMVariable.mcShowFirstSonVar = false;
            cfnPDMVariable.mcShowFixValue = false;
            cfnPDMVariable.mcShowListCounter = false;
            cfnPDMVariable.mcShowPDMVar = false;
            cfnPDMVariable.mcShowPDMVarFolder = false;
            cfnPDMVariable.mcShowSysVar = false;
            cfnPDMVariable.MinimumSize = new System.Drawing.Size(0, 28);
            cfnPDMVariable.Name = "cfnPDMVariable";
            cfnPDMVariable.ShowAddNewFileExtension = false;
            cfnPDMVariable.ShowConfiguration = false;
            cfnPDMVariable.ShowLayer = false;
            cfnPDMVariable.Size = new System.Drawing.Size(370, 28);
            cfnPDMVariable.TabIndex = 3;
            cfnPDMVariable.TextValue = "";
            cfnPDMVariable.TextValueWithIDCounter = "";
            // 
            // frmMappingVariablesPDMSharePoint
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(599, 505);
            Controls.Add(swfbOk);
            Controls.Add(swfbCancel);
            Controls.Add(upMappingVariables);
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            MinimumSize = new System.Drawing.Size(387, 544);
            Name = "frmMappingVariablesPDMSharePoint";
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Tag = "";
            Text = "Définition du mappage des variables";
            swfcmsListViewMenuStrip.ResumeLayout(false);
            upMappingVariables.ResumeLayout(false);
            upAddModVariables.ResumeLayout(false);
            swftlpAddModVariables.ResumeLayout(false);
            swftlpAddModVariables.PerformLayout();
            ResumeLayout(false);
        }

        #endregion

        internal myPDMStandard2013.myPDMPanel.UserPanel upMappingVariables;
        private System.Windows.Forms.Button swfbDown;
        private System.Windows.Forms.Button swfbUp;
        private System.Windows.Forms.ListView swflvMappingVariables;
        private System.Windows.Forms.ColumnHeader chChampSharePoint;
        private System.Windows.Forms.ColumnHeader chPDMVariable;
        internal myPDMStandard2013.myPDMPanel.UserPanel upAddModVariables;
        private System.Windows.Forms.Button swfbAdd;
        private System.Windows.Forms.Button swfbModify;
        private System.Windows.Forms.TableLayoutPanel swftlpAddModVariables;
        private System.Windows.Forms.Label swflbVariablePDM;
        private System.Windows.Forms.Label swflbChampSharePoint;
        private System.Windows.Forms.TextBox swftbChampSharePoint;
        private myPDMStandard2013.ucConcatFileName cfnPDMVariable;
        private System.Windows.Forms.Button swfbCancel;
        private System.Windows.Forms.Button swfbOk;
        private System.Windows.Forms.ContextMenuStrip swfcmsListViewMenuStrip;
        private System.Windows.Forms.ToolStripMenuItem supprimerToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem duplicateToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem modifierToolStripMenuItem;
    }
}
