#region Using Directives

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

#if NETFRAMEWORK4
#endif

using myPDMStandard2013.myPDMPanel;
using DragToPDM.Properties;

#endregion

namespace DragToPDM.Controls
{
	partial class UcDragToPDMSetupPage
	{
		/// <summary>
		/// Designer variable used to keep track of non-visual components.
		/// </summary>
		private System.ComponentModel.IContainer components;
		
		/// <summary>
		/// Disposes resources used by the form.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing) {
				if (components != null) {
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}
		
		/// <summary>
		/// This method is required for Windows Forms designer support.
		/// Do not change the method contents inside the source code editor. The Forms designer might
		/// not be able to load this method if it was changed manually.
		/// </summary>
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UcDragToPDMSetupPage));
            this.ContextMenu_Rules = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ContextMenuItem_Add = new System.Windows.Forms.ToolStripMenuItem();
            this.ContextMenuItem_Modify = new System.Windows.Forms.ToolStripMenuItem();
            this.ContextMenuItem_Copy = new System.Windows.Forms.ToolStripMenuItem();
            this.ContextMenuItem_Delete = new System.Windows.Forms.ToolStripMenuItem();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.UserPanel_Rules = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.TableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.ToolStrip_Menu = new System.Windows.Forms.ToolStrip();
            this.ToolStripButton_Add = new System.Windows.Forms.ToolStripButton();
            this.ToolStripButton_Modify = new System.Windows.Forms.ToolStripButton();
            this.ToolStripButton_Delete = new System.Windows.Forms.ToolStripButton();
            this.DataGridView_Rules = new System.Windows.Forms.DataGridView();
            this.nameDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.descriptionDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pathDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dTPRuleBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.Button_Down = new System.Windows.Forms.Button();
            this.Button_Up = new System.Windows.Forms.Button();
            this.UserPanel_Settings = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.TableLayoutPanel10 = new System.Windows.Forms.TableLayoutPanel();
            this.TextBox_ContextMenu = new System.Windows.Forms.TextBox();
            this.CheckBox_ActivateContextMenu = new System.Windows.Forms.CheckBox();
            this.CheckBox_AutoStart = new System.Windows.Forms.CheckBox();
            this.CheckBox_Checkin = new System.Windows.Forms.CheckBox();
            this.swfOptionsSW = new System.Windows.Forms.Button();
            this.ContextMenu_Rules.SuspendLayout();
            this.TableLayoutPanel1.SuspendLayout();
            this.UserPanel_Rules.SuspendLayout();
            this.TableLayoutPanel2.SuspendLayout();
            this.ToolStrip_Menu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DataGridView_Rules)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dTPRuleBindingSource)).BeginInit();
            this.UserPanel_Settings.SuspendLayout();
            this.TableLayoutPanel10.SuspendLayout();
            this.SuspendLayout();
            // 
            // ContextMenu_Rules
            // 
            this.ContextMenu_Rules.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ContextMenuItem_Add,
            this.ContextMenuItem_Modify,
            this.ContextMenuItem_Copy,
            this.ContextMenuItem_Delete});
            this.ContextMenu_Rules.Name = "ContextMenu_Rules";
            this.ContextMenu_Rules.Size = new System.Drawing.Size(113, 92);
            // 
            // ContextMenuItem_Add
            // 
            this.ContextMenuItem_Add.Image = global::DragToPDM.Properties.Resources.Add_Rule;
            this.ContextMenuItem_Add.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.ContextMenuItem_Add.Name = "ContextMenuItem_Add";
            this.ContextMenuItem_Add.Size = new System.Drawing.Size(112, 22);
            this.ContextMenuItem_Add.Text = "Add";
            this.ContextMenuItem_Add.Click += new System.EventHandler(this.Rule_Add_Click);
            // 
            // ContextMenuItem_Modify
            // 
            this.ContextMenuItem_Modify.Enabled = false;
            this.ContextMenuItem_Modify.Image = global::DragToPDM.Properties.Resources.Modify_Rule;
            this.ContextMenuItem_Modify.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.ContextMenuItem_Modify.Name = "ContextMenuItem_Modify";
            this.ContextMenuItem_Modify.Size = new System.Drawing.Size(112, 22);
            this.ContextMenuItem_Modify.Text = "Modify";
            this.ContextMenuItem_Modify.Click += new System.EventHandler(this.Rule_Modify_Click);
            // 
            // ContextMenuItem_Copy
            // 
            this.ContextMenuItem_Copy.Enabled = false;
            this.ContextMenuItem_Copy.Image = global::DragToPDM.Properties.Resources.Add_Rule;
            this.ContextMenuItem_Copy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.ContextMenuItem_Copy.Name = "ContextMenuItem_Copy";
            this.ContextMenuItem_Copy.Size = new System.Drawing.Size(112, 22);
            this.ContextMenuItem_Copy.Text = "Copy";
            this.ContextMenuItem_Copy.Click += new System.EventHandler(this.ContextMenuItem_Copy_Click);
            // 
            // ContextMenuItem_Delete
            // 
            this.ContextMenuItem_Delete.Enabled = false;
            this.ContextMenuItem_Delete.Image = global::DragToPDM.Properties.Resources.Exit;
            this.ContextMenuItem_Delete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.ContextMenuItem_Delete.Name = "ContextMenuItem_Delete";
            this.ContextMenuItem_Delete.Size = new System.Drawing.Size(112, 22);
            this.ContextMenuItem_Delete.Text = "Delete";
            this.ContextMenuItem_Delete.Click += new System.EventHandler(this.Rule_Delete_Click);
            // 
            // TableLayoutPanel1
            // 
            this.TableLayoutPanel1.ColumnCount = 1;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel1.Controls.Add(this.UserPanel_Rules, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.UserPanel_Settings, 0, 1);
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 2;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 130F));
            this.TableLayoutPanel1.Size = new System.Drawing.Size(489, 440);
            this.TableLayoutPanel1.TabIndex = 2;
            // 
            // UserPanel_Rules
            // 
            this.UserPanel_Rules.AlwaysRefresh = true;
            this.UserPanel_Rules.BackColorTitle = System.Drawing.Color.Empty;
            this.UserPanel_Rules.BackColorTitle1 = System.Drawing.Color.Empty;
            this.UserPanel_Rules.BackColorTitle2 = System.Drawing.Color.Empty;
            this.UserPanel_Rules.BorderColor = System.Drawing.Color.Empty;
            this.UserPanel_Rules.BorderWidht = 1;
            this.UserPanel_Rules.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle._2007Style;
            this.UserPanel_Rules.Controls.Add(this.TableLayoutPanel2);
            this.UserPanel_Rules.Dock = System.Windows.Forms.DockStyle.Fill;
            this.UserPanel_Rules.Expand = true;
            this.UserPanel_Rules.ExpandHight = 200;
            this.UserPanel_Rules.Location = new System.Drawing.Point(3, 3);
            this.UserPanel_Rules.Name = "UserPanel_Rules";
            this.UserPanel_Rules.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle._2007Style;
            this.UserPanel_Rules.ShowHighlight = false;
            this.UserPanel_Rules.Size = new System.Drawing.Size(483, 304);
            this.UserPanel_Rules.StepLine = 15;
            this.UserPanel_Rules.TabIndex = 0;
            this.UserPanel_Rules.Text = "Add Rules";
            this.UserPanel_Rules.Title = "Add Rules";
            this.UserPanel_Rules.TitleColor = System.Drawing.Color.Empty;
            this.UserPanel_Rules.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F, System.Drawing.FontStyle.Bold);
            // 
            // TableLayoutPanel2
            // 
            this.TableLayoutPanel2.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel2.ColumnCount = 2;
            this.TableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.TableLayoutPanel2.Controls.Add(this.ToolStrip_Menu, 0, 0);
            this.TableLayoutPanel2.Controls.Add(this.DataGridView_Rules, 0, 1);
            this.TableLayoutPanel2.Controls.Add(this.Button_Down, 1, 3);
            this.TableLayoutPanel2.Controls.Add(this.Button_Up, 1, 2);
            this.TableLayoutPanel2.Location = new System.Drawing.Point(7, 32);
            this.TableLayoutPanel2.Margin = new System.Windows.Forms.Padding(10);
            this.TableLayoutPanel2.Name = "TableLayoutPanel2";
            this.TableLayoutPanel2.RowCount = 4;
            this.TableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25F));
            this.TableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65F));
            this.TableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65F));
            this.TableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel2.Size = new System.Drawing.Size(466, 265);
            this.TableLayoutPanel2.TabIndex = 8;
            // 
            // ToolStrip_Menu
            // 
            this.ToolStrip_Menu.Dock = System.Windows.Forms.DockStyle.None;
            this.ToolStrip_Menu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripButton_Add,
            this.ToolStripButton_Modify,
            this.ToolStripButton_Delete});
            this.ToolStrip_Menu.Location = new System.Drawing.Point(0, 0);
            this.ToolStrip_Menu.Name = "ToolStrip_Menu";
            this.ToolStrip_Menu.Size = new System.Drawing.Size(81, 25);
            this.ToolStrip_Menu.TabIndex = 2;
            // 
            // ToolStripButton_Add
            // 
            this.ToolStripButton_Add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButton_Add.Image = global::DragToPDM.Properties.Resources.Add_Rule;
            this.ToolStripButton_Add.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.ToolStripButton_Add.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButton_Add.Name = "ToolStripButton_Add";
            this.ToolStripButton_Add.Size = new System.Drawing.Size(23, 22);
            this.ToolStripButton_Add.Click += new System.EventHandler(this.Rule_Add_Click);
            // 
            // ToolStripButton_Modify
            // 
            this.ToolStripButton_Modify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButton_Modify.Enabled = false;
            this.ToolStripButton_Modify.Image = global::DragToPDM.Properties.Resources.Modify_Rule;
            this.ToolStripButton_Modify.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.ToolStripButton_Modify.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButton_Modify.Name = "ToolStripButton_Modify";
            this.ToolStripButton_Modify.Size = new System.Drawing.Size(23, 22);
            this.ToolStripButton_Modify.Click += new System.EventHandler(this.Rule_Modify_Click);
            // 
            // ToolStripButton_Delete
            // 
            this.ToolStripButton_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ToolStripButton_Delete.Enabled = false;
            this.ToolStripButton_Delete.Image = global::DragToPDM.Properties.Resources.Exit;
            this.ToolStripButton_Delete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.ToolStripButton_Delete.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ToolStripButton_Delete.Name = "ToolStripButton_Delete";
            this.ToolStripButton_Delete.Size = new System.Drawing.Size(23, 22);
            this.ToolStripButton_Delete.Click += new System.EventHandler(this.Rule_Delete_Click);
            // 
            // DataGridView_Rules
            // 
            this.DataGridView_Rules.AllowUserToAddRows = false;
            this.DataGridView_Rules.AllowUserToDeleteRows = false;
            this.DataGridView_Rules.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.DataGridView_Rules.AutoGenerateColumns = false;
            this.DataGridView_Rules.BackgroundColor = System.Drawing.SystemColors.Window;
            this.DataGridView_Rules.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single;
            this.DataGridView_Rules.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.nameDataGridViewTextBoxColumn,
            this.descriptionDataGridViewTextBoxColumn,
            this.pathDataGridViewTextBoxColumn});
            this.DataGridView_Rules.ContextMenuStrip = this.ContextMenu_Rules;
            this.DataGridView_Rules.DataSource = this.dTPRuleBindingSource;
            this.DataGridView_Rules.Location = new System.Drawing.Point(3, 28);
            this.DataGridView_Rules.Name = "DataGridView_Rules";
            this.DataGridView_Rules.ReadOnly = true;
            this.DataGridView_Rules.RowHeadersVisible = false;
            this.TableLayoutPanel2.SetRowSpan(this.DataGridView_Rules, 3);
            this.DataGridView_Rules.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.DataGridView_Rules.Size = new System.Drawing.Size(430, 234);
            this.DataGridView_Rules.TabIndex = 8;
            this.DataGridView_Rules.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.DataGridView_Rules_CellContentClick);
            this.DataGridView_Rules.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.DataGridView_Rules_CellDoubleClick);
            this.DataGridView_Rules.SelectionChanged += new System.EventHandler(this.DataGridView_Rules_SelectionChanged);
            this.DataGridView_Rules.KeyDown += new System.Windows.Forms.KeyEventHandler(this.DataGridView_Rules_KeyDown);
            this.DataGridView_Rules.MouseDown += new System.Windows.Forms.MouseEventHandler(this.DataGridView_Rules_MouseDown);
            // 
            // nameDataGridViewTextBoxColumn
            // 
            this.nameDataGridViewTextBoxColumn.DataPropertyName = "Name";
            this.nameDataGridViewTextBoxColumn.HeaderText = "Name";
            this.nameDataGridViewTextBoxColumn.Name = "nameDataGridViewTextBoxColumn";
            this.nameDataGridViewTextBoxColumn.ReadOnly = true;
            // 
            // descriptionDataGridViewTextBoxColumn
            // 
            this.descriptionDataGridViewTextBoxColumn.DataPropertyName = "Description";
            this.descriptionDataGridViewTextBoxColumn.HeaderText = "Description";
            this.descriptionDataGridViewTextBoxColumn.Name = "descriptionDataGridViewTextBoxColumn";
            this.descriptionDataGridViewTextBoxColumn.ReadOnly = true;
            this.descriptionDataGridViewTextBoxColumn.Width = 138;
            // 
            // pathDataGridViewTextBoxColumn
            // 
            this.pathDataGridViewTextBoxColumn.DataPropertyName = "Path";
            this.pathDataGridViewTextBoxColumn.HeaderText = "Path";
            this.pathDataGridViewTextBoxColumn.Name = "pathDataGridViewTextBoxColumn";
            this.pathDataGridViewTextBoxColumn.ReadOnly = true;
            // 
            // dTPRuleBindingSource
            // 
            this.dTPRuleBindingSource.DataSource = typeof(DragToPDM.Models.DTPRule);
            // 
            // Button_Down
            // 
            this.Button_Down.Image = global::DragToPDM.Properties.Resources.Down;
            this.Button_Down.Location = new System.Drawing.Point(436, 160);
            this.Button_Down.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
            this.Button_Down.Name = "Button_Down";
            this.Button_Down.Size = new System.Drawing.Size(30, 45);
            this.Button_Down.TabIndex = 7;
            this.Button_Down.UseVisualStyleBackColor = true;
            this.Button_Down.Click += new System.EventHandler(this.Button_Down_Click);
            // 
            // Button_Up
            // 
            this.Button_Up.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.Button_Up.Image = global::DragToPDM.Properties.Resources.Up;
            this.Button_Up.Location = new System.Drawing.Point(436, 105);
            this.Button_Up.Margin = new System.Windows.Forms.Padding(0, 3, 0, 5);
            this.Button_Up.Name = "Button_Up";
            this.Button_Up.Size = new System.Drawing.Size(30, 45);
            this.Button_Up.TabIndex = 6;
            this.Button_Up.UseVisualStyleBackColor = true;
            this.Button_Up.Click += new System.EventHandler(this.Button_Up_Click);
            // 
            // UserPanel_Settings
            // 
            this.UserPanel_Settings.AlwaysRefresh = true;
            this.UserPanel_Settings.BackColorTitle = System.Drawing.Color.Empty;
            this.UserPanel_Settings.BackColorTitle1 = System.Drawing.Color.Empty;
            this.UserPanel_Settings.BackColorTitle2 = System.Drawing.Color.Empty;
            this.UserPanel_Settings.BorderColor = System.Drawing.Color.Empty;
            this.UserPanel_Settings.BorderWidht = 1;
            this.UserPanel_Settings.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle._2007Style;
            this.UserPanel_Settings.Controls.Add(this.TableLayoutPanel10);
            this.UserPanel_Settings.Dock = System.Windows.Forms.DockStyle.Fill;
            this.UserPanel_Settings.Expand = true;
            this.UserPanel_Settings.ExpandHight = 200;
            this.UserPanel_Settings.Location = new System.Drawing.Point(3, 313);
            this.UserPanel_Settings.Name = "UserPanel_Settings";
            this.UserPanel_Settings.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle._2007Style;
            this.UserPanel_Settings.ShowHighlight = false;
            this.UserPanel_Settings.Size = new System.Drawing.Size(483, 124);
            this.UserPanel_Settings.StepLine = 15;
            this.UserPanel_Settings.TabIndex = 1;
            this.UserPanel_Settings.Text = "Settings";
            this.UserPanel_Settings.Title = "Settings";
            this.UserPanel_Settings.TitleColor = System.Drawing.Color.Empty;
            this.UserPanel_Settings.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F, System.Drawing.FontStyle.Bold);
            // 
            // TableLayoutPanel10
            // 
            this.TableLayoutPanel10.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.TableLayoutPanel10.ColumnCount = 2;
            this.TableLayoutPanel10.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel10.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel10.Controls.Add(this.TextBox_ContextMenu, 1, 0);
            this.TableLayoutPanel10.Controls.Add(this.CheckBox_ActivateContextMenu, 0, 0);
            this.TableLayoutPanel10.Controls.Add(this.CheckBox_AutoStart, 0, 1);
            this.TableLayoutPanel10.Controls.Add(this.CheckBox_Checkin, 0, 2);
            this.TableLayoutPanel10.Controls.Add(this.swfOptionsSW, 1, 2);
            this.TableLayoutPanel10.Location = new System.Drawing.Point(7, 32);
            this.TableLayoutPanel10.Name = "TableLayoutPanel10";
            this.TableLayoutPanel10.RowCount = 4;
            this.TableLayoutPanel10.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F));
            this.TableLayoutPanel10.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26F));
            this.TableLayoutPanel10.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.TableLayoutPanel10.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel10.Size = new System.Drawing.Size(473, 89);
            this.TableLayoutPanel10.TabIndex = 9;
            // 
            // TextBox_ContextMenu
            // 
            this.TextBox_ContextMenu.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.TextBox_ContextMenu.Enabled = false;
            this.TextBox_ContextMenu.Location = new System.Drawing.Point(220, 3);
            this.TextBox_ContextMenu.Name = "TextBox_ContextMenu";
            this.TextBox_ContextMenu.Size = new System.Drawing.Size(250, 20);
            this.TextBox_ContextMenu.TabIndex = 67;
            // 
            // CheckBox_ActivateContextMenu
            // 
            this.CheckBox_ActivateContextMenu.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.CheckBox_ActivateContextMenu.AutoSize = true;
            this.CheckBox_ActivateContextMenu.Location = new System.Drawing.Point(3, 4);
            this.CheckBox_ActivateContextMenu.Name = "CheckBox_ActivateContextMenu";
            this.CheckBox_ActivateContextMenu.Size = new System.Drawing.Size(211, 17);
            this.CheckBox_ActivateContextMenu.TabIndex = 1;
            this.CheckBox_ActivateContextMenu.Text = "Activate the tool in PDM context menu:";
            this.CheckBox_ActivateContextMenu.UseVisualStyleBackColor = true;
            this.CheckBox_ActivateContextMenu.CheckedChanged += new System.EventHandler(this.CheckBox_ActivateContextMenu_CheckedChanged);
            // 
            // CheckBox_AutoStart
            // 
            this.CheckBox_AutoStart.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.CheckBox_AutoStart.AutoSize = true;
            this.TableLayoutPanel10.SetColumnSpan(this.CheckBox_AutoStart, 2);
            this.CheckBox_AutoStart.Location = new System.Drawing.Point(3, 30);
            this.CheckBox_AutoStart.Name = "CheckBox_AutoStart";
            this.CheckBox_AutoStart.Size = new System.Drawing.Size(296, 17);
            this.CheckBox_AutoStart.TabIndex = 68;
            this.CheckBox_AutoStart.Text = "Automatically launch DragToPDM when connect to PDM";
            this.CheckBox_AutoStart.UseVisualStyleBackColor = true;

            // 
            // CheckBox_Checkin
            // 
            this.CheckBox_Checkin.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.CheckBox_Checkin.AutoSize = true;
            this.CheckBox_Checkin.Location = new System.Drawing.Point(3, 58);
            this.CheckBox_Checkin.Name = "CheckBox_Checkin";
            this.CheckBox_Checkin.Size = new System.Drawing.Size(117, 17);
            this.CheckBox_Checkin.TabIndex = 69;
            this.CheckBox_Checkin.Text = "Archiver les fichiers";
            this.CheckBox_Checkin.UseVisualStyleBackColor = true;
            this.CheckBox_Checkin.CheckedChanged += new System.EventHandler(this.CheckBox_Checkin_CheckedChanged);
            // 
            // swfOptionsSW
            // 
            this.swfOptionsSW.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swfOptionsSW.Image = ((System.Drawing.Image)(resources.GetObject("swfOptionsSW.Image")));
            this.swfOptionsSW.Location = new System.Drawing.Point(220, 55);
            this.swfOptionsSW.Name = "swfOptionsSW";
            this.swfOptionsSW.Size = new System.Drawing.Size(33, 24);
            this.swfOptionsSW.TabIndex = 70;
            this.swfOptionsSW.UseVisualStyleBackColor = true;
            this.swfOptionsSW.Click += new System.EventHandler(this.swfOptionsSW_Click);
            // 
            // UcDragToPDMSetupPage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.TableLayoutPanel1);
            this.MinimumSize = new System.Drawing.Size(400, 305);
            this.Name = "UcDragToPDMSetupPage";
            this.Size = new System.Drawing.Size(489, 440);
            this.ContextMenu_Rules.ResumeLayout(false);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.UserPanel_Rules.ResumeLayout(false);
            this.TableLayoutPanel2.ResumeLayout(false);
            this.TableLayoutPanel2.PerformLayout();
            this.ToolStrip_Menu.ResumeLayout(false);
            this.ToolStrip_Menu.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DataGridView_Rules)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dTPRuleBindingSource)).EndInit();
            this.UserPanel_Settings.ResumeLayout(false);
            this.TableLayoutPanel10.ResumeLayout(false);
            this.TableLayoutPanel10.PerformLayout();
            this.ResumeLayout(false);

		}
		internal System.Windows.Forms.Button Button_Up;
		internal System.Windows.Forms.ToolStripMenuItem ContextMenuItem_Modify;
		internal System.Windows.Forms.ToolStripMenuItem ContextMenuItem_Add;
		internal System.Windows.Forms.Button Button_Down;
        internal System.Windows.Forms.ToolStripButton ToolStripButton_Delete;
		internal System.Windows.Forms.ToolStripButton ToolStripButton_Modify;
		internal System.Windows.Forms.ToolStripButton ToolStripButton_Add;
		internal System.Windows.Forms.TextBox TextBox_ContextMenu;
		internal System.Windows.Forms.CheckBox CheckBox_AutoStart;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel10;
        internal UserPanel UserPanel_Settings;
		internal System.Windows.Forms.ContextMenuStrip ContextMenu_Rules;
		internal System.Windows.Forms.ToolStripMenuItem ContextMenuItem_Delete;
        internal System.Windows.Forms.ToolStrip ToolStrip_Menu;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel2;
		internal UserPanel UserPanel_Rules;
        private System.Windows.Forms.DataGridView DataGridView_Rules;
        private System.Windows.Forms.BindingSource dTPRuleBindingSource;
        private System.Windows.Forms.DataGridViewTextBoxColumn nameDataGridViewTextBoxColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn descriptionDataGridViewTextBoxColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn pathDataGridViewTextBoxColumn;
        private System.Windows.Forms.CheckBox CheckBox_ActivateContextMenu;
        private System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
		internal System.Windows.Forms.ToolStripMenuItem ContextMenuItem_Copy;
        private System.Windows.Forms.CheckBox CheckBox_Checkin;
        internal System.Windows.Forms.Button swfOptionsSW;
    }
}
