/*
 * Loads the DragToPDM options from a configuration object into check boxes, a text box and a rule
 * grid, lets the user edit the rule list, and writes everything back into the configuration.
 * LoadData has to run first: it sets the vault, builds _rules, binds the grid to it and sets load.
 * The grid reaches _rules through dTPRuleBindingSource, which wraps a BindingSource over the list.
 * Add, copy, delete and move all go through that binding source, so they change the list that
 * StoreData turns back into a string with ToString. Exceptions in each operation are written to
 * the log and not rethrown.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.Windows.Forms;
using EPDM.Interop.epdm;
using myPDMStandard2013;
using myPDMStandard2013.myPDMtools;
using DragToPDM.Properties;
using DragToPDM.Models;
using DragToPDM.Windows;
using System.Linq;
#endregion

namespace DragToPDM.Controls
{
	public partial class UcDragToPDMSetupPage : UserControl
    {
        /// <summary>
        /// Vault set by LoadData. The rule dialogs receive it, and StoreData uses it to load and
        /// save the options.
        /// </summary>
        private IEdmVault15 _oVault15;
		/// <summary>
		/// Stays false until LoadData completes without an exception. While it is false, ticking
		/// CheckBox_Checkin only enables the options button and does not open the dialog, so
		/// restoring the saved state during loading shows no window.
		/// </summary>
		private bool load;
		/// <summary>
		/// Rule list parsed from the stored string. It is the underlying list of the grid's
		/// binding.
		/// </summary>
		private DTPRules _rules;

        #region Form

        public UcDragToPDMSetupPage()
		{
			InitializeComponent();
		}
		
		/// <summary>
		/// Fills the page from the configuration and then binds the rules. The order matters:
		/// translation happens before the values are set, and load is set last so the check-box
		/// handlers know loading is over.
		/// </summary>
		public void LoadData(IEdmVault15 edmVault15, myPDMtools_SaveLoadOptions<TaskConfigData> myPdMtoolsSaveLoadOptions)
		{
			try 
			{
                // The language is set first so that both translation passes below use it.
                _SharedDragToPDM.Language = myPdMtoolsSaveLoadOptions.Configuration.General_Language;
                _SharedDragToPDM.Standard.mcmyCAD.TraductionsForm(this, this, null);

                // Runs after the form-wide translation so that these keyed texts replace whatever
                // that pass set.
                Translate();

				_oVault15 = edmVault15;
				
                // Setting Checked fires CheckBox_ActivateContextMenu_CheckedChanged, which enables
                // the text box and may fill in a default path. The next line then replaces that
                // text with the stored one.
                CheckBox_ActivateContextMenu.Checked = myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ActivateContextMenu;
				TextBox_ContextMenu.Text = myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_TextContextMenu;
				CheckBox_AutoStart.Checked = myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_AutoStart;
                // Fires CheckBox_Checkin_CheckedChanged while load is still false, so the call
                // only enables or disables swfOptionsSW.
                CheckBox_Checkin.Checked = myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_Checkin;
                // Tag carries the check-in option string. The options dialog reads it and replaces
                // it, and StoreData saves it.
                CheckBox_Checkin.Tag = myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_CheckinOptions;

                // A stored name-column width of zero means no widths were saved. Only this width
                // is tested; the other two are used as stored.
                if (myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ColNameWidth != 0)
                {
                	nameDataGridViewTextBoxColumn.Width = myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ColNameWidth;
                	descriptionDataGridViewTextBoxColumn.Width = myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ColDescriptionWidth;
                	pathDataGridViewTextBoxColumn.Width = myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ColPathWidth;
                } else
                {
					// Splits the grid width into three equal columns. For example, a width of 430
					// gives 430 / 3 = 143 in integer division, minus 1 = 142 per column.
					nameDataGridViewTextBoxColumn.Width = DataGridView_Rules.Width / 3 - 1;
                	descriptionDataGridViewTextBoxColumn.Width = DataGridView_Rules.Width / 3 - 1;
                	pathDataGridViewTextBoxColumn.Width = DataGridView_Rules.Width / 3 - 1;
                }
                
				_rules = new DTPRules(myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_Rules);

                dTPRuleBindingSource.DataSource = new BindingSource(_rules, null);

                // Down is enabled only when there are two or more rules. With one rule there is
                // nothing below it to swap with.
                if (_rules.Count > 1)
                {
                    Button_Down.Enabled = true;
                }

                load = true;
			} catch (Exception ex) 
			{
				// After a failure the handlers and StoreData still get a list, but the grid stays
				// bound to whatever it had before.
				_rules = new DTPRules("");
				_SharedDragToPDM.Standard.ralreTia_WriteInLog("Error on Loading Data: " + ex.Message, false, null);
			}
		}
		
        /// <summary>
        /// Fetches each visible text by its own key. The context menu items are reached by
        /// position, so indexes 0 to 3 must stay in the Add, Modify, Copy, Delete order used in
        /// InitializeComponent.
        /// </summary>
        private void Translate()
        {
            UserPanel_Rules.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.UserPanel_Rules.Text", "", "", "", "", "", "");
            UserPanel_Settings.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.UserPanel_Settings.Text", "", "", "", "", "", "");

            CheckBox_ActivateContextMenu.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.CheckBox_ActivateContextMenu.Text", "", "", "", "", "", "");
            CheckBox_AutoStart.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.CheckBox_AutoStart.Text", "", "", "", "", "", "");
            CheckBox_Checkin.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.CheckBox_Checkin.Text", "", "", "", "", "", "");

            ContextMenu_Rules.Items[0].Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.ToolStripButton_Add.ToolTipText", "", "", "", "", "", "");
            ContextMenu_Rules.Items[1].Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.ToolStripButton_Modify.ToolTipText", "", "", "", "", "", "");
            ContextMenu_Rules.Items[2].Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.ToolStripButton_Copy.ToolTipText", "", "", "", "", "", "");
            ContextMenu_Rules.Items[3].Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.ToolStripButton_Delete.ToolTipText", "", "", "", "", "", "");

            ToolStripButton_Add.ToolTipText = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.ToolStripButton_Add.ToolTipText", "", "", "", "", "", "");
            ToolStripButton_Modify.ToolTipText = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.ToolStripButton_Modify.ToolTipText", "", "", "", "", "", "");
            ToolStripButton_Delete.ToolTipText = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.ToolStripButton_Delete.ToolTipText", "", "", "", "", "", "");

            nameDataGridViewTextBoxColumn.HeaderText = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.nameDataGridViewTextBoxColumn.HeaderText", "", "", "", "", "", "");
            descriptionDataGridViewTextBoxColumn.HeaderText = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.descriptionDataGridViewTextBoxColumn.HeaderText", "", "", "", "", "", "");
            pathDataGridViewTextBoxColumn.HeaderText = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("ucDragToPDMSetupPage.pathDataGridViewTextBoxColumn.HeaderText", "", "", "", "", "", "");
        }

		/// <summary>
		/// Copies the control values into the configuration. With save true, the ref argument is
		/// first replaced by a fresh copy loaded from the vault. Fields this page does not set
		/// therefore keep their vault values, and the caller ends up holding the reloaded object.
		/// With save false, only the caller's object is filled in.
		/// </summary>
		public void StoreData(ref myPDMtools_SaveLoadOptions<TaskConfigData> myPdMtoolsSaveLoadOptions, bool save)
		{
			try 
			{
                if (save)
                {
                    myPdMtoolsSaveLoadOptions = OptionsmPDMtools.LoadmyPDMtoolsOptions(_oVault15, Convert.ToInt32(myPDMtools_Enumeration.myTools.DragToPDM));
                }

                myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ActivateContextMenu = CheckBox_ActivateContextMenu.Checked;
				myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_TextContextMenu = TextBox_ContextMenu.Text;
                myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_AutoStart = CheckBox_AutoStart.Checked;
                myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ColNameWidth = nameDataGridViewTextBoxColumn.Width;
                myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ColDescriptionWidth = descriptionDataGridViewTextBoxColumn.Width;
                myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_ColPathWidth = pathDataGridViewTextBoxColumn.Width;
				
				// The rule list goes back as one string, the same form LoadData passes to the
				// DTPRules constructor.
				myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_Rules = _rules.ToString();

                myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_Checkin = CheckBox_Checkin.Checked;
                myPdMtoolsSaveLoadOptions.Configuration.DragToPDM_CheckinOptions = (string)CheckBox_Checkin.Tag;
				if (save)
                {
                    // The configuration is serialized to a string and stored in the vault under
                    // the DragToPDM tool number.
                    string oString = "";
                    myPdMtoolsSaveLoadOptions.SaveConfigurationToConfigString(ref oString);
					OptionsmPDMtools.SavemyPDMtoolsOptions(_oVault15, Convert.ToInt32(myPDMtools_Enumeration.myTools.DragToPDM), oString);
				}
			} catch (Exception e)
			{
				_SharedDragToPDM.Standard.ralreTia_WriteInLog("Error on Saving data:" + e.Message, false, null);
			}
		}
		
        #endregion
        #region Rules

        /// <summary>
        /// The toolbar button and the context menu item share this handler, and likewise for Modify
        /// and Delete.
        /// </summary>
        void Rule_Add_Click(object sender, EventArgs e)
		{
			addrule();
			
		}
		
		void Rule_Modify_Click(object sender, EventArgs e)
		{
            modifyrule();
		}
		
		void Rule_Delete_Click(object sender, EventArgs e)
		{
            deleterule();
		}
		
		/// <summary>
		/// A fresh rule is edited in the dialog. It is added to the grid only when the dialog
		/// returns OK.
		/// </summary>
		void addrule()
		{
			try
			{
				DTPRule rule = new DTPRule();
				RuleSettings m = new RuleSettings(_oVault15, RuleSettings.RuleSetting.Add, rule);
				if (m.ShowDialog() == DialogResult.OK)
				{
					string testname = rule.Name;
					int i = 1;
					// Numbers the name until it is unique. For example, if "Parts" and "Parts (1)"
					// both exist, the loop tries "Parts (1)" and then settles on "Parts (2)". The
					// new rule is not in the list yet, so it cannot match itself.
					while (_rules.Exists(x => x.Name == rule.Name))
					{
						rule.Name = testname + " (" + (i++) + ")";
					}
					
					dTPRuleBindingSource.Add(rule);
				}

				DataGridView_Rules.Refresh();

			} catch (Exception ex)
			{
				_SharedDragToPDM.Standard.ralreTia_WriteInLog("Error on Adding Rule: " + ex.Message, false, null);
			}
		}
		
		/// <summary>
		/// Hands the bound rule object of the first selected row to the dialog, then repeats the
		/// name-uniqueness step.
		/// </summary>
		void modifyrule()
		{
			try
			{
                if (DataGridView_Rules.SelectedRows[0] == null)
                {
                    return;
                }

				DTPRule rule = DataGridView_Rules.SelectedRows[0].DataBoundItem as DTPRule;
				RuleSettings m = new RuleSettings(_oVault15, RuleSettings.RuleSetting.Modify, rule);
				if (m.ShowDialog() == DialogResult.OK)
				{
					string testname = rule.Name;
					int i = 1;
					// The x != rule test excludes the edited rule itself. Without it, the rule's
					// own name would always match and it would receive a suffix on every edit.
					while (_rules.Exists(x => x.Name == rule.Name && x != rule))
					{
						rule.Name = testname + " (" + (i++) + ")";
					}
				}
				
				DataGridView_Rules.Refresh();

			} catch (Exception ex)
			{
				_SharedDragToPDM.Standard.ralreTia_WriteInLog("Error on Modifying Rule: " + ex.Message, false, null);
			}
		}
		
		/// <summary>
		/// Appends a new DTPRule built from the first selected rule at the end of the list.
		/// </summary>
		void copyrule()
		{
			try
			{
				if (DataGridView_Rules.SelectedRows[0] != null)
				{
					dTPRuleBindingSource.Add(new DTPRule(DataGridView_Rules.SelectedRows[0].DataBoundItem as DTPRule));
				}
				
				DataGridView_Rules.Refresh();

			} catch (Exception ex)
			{
				_SharedDragToPDM.Standard.ralreTia_WriteInLog("Error on Deleting Rule: " + ex.Message, false, null);
			}
		}
		
		/// <summary>
		/// Removes the bound rule of every selected row. The Delete key and both Delete entries
		/// lead here.
		/// </summary>
		void deleterule()
		{
			try
			{				
				foreach (DataGridViewRow item in DataGridView_Rules.SelectedRows)
				{
					dTPRuleBindingSource.Remove(item.DataBoundItem as DTPRule);
				}
				
				DataGridView_Rules.Refresh();

			} catch (Exception ex)
			{
				_SharedDragToPDM.Standard.ralreTia_WriteInLog("Error on Deleting Rule: " + ex.Message, false, null);
			}
		}
		
		/// <summary>
		/// Modify and Copy act only on the first selected row, so they are turned off when several
		/// rows are selected; Delete handles any number. Up and Down follow the first selected row.
		/// For example, with 3 rules and row 2 selected, Up is enabled and Down is disabled.
		/// </summary>
		void DataGridView_Rules_SelectionChanged(object sender, EventArgs e)
		{
			if (DataGridView_Rules.SelectedRows.Count > 1)
			{
				ToolStripButton_Modify.Enabled = false;
				ToolStripButton_Delete.Enabled = true;

                ContextMenuItem_Modify.Enabled = false;
                ContextMenuItem_Copy.Enabled = false;
                ContextMenuItem_Delete.Enabled = true;
            } else if (DataGridView_Rules.SelectedRows.Count == 1)
			{
				ToolStripButton_Modify.Enabled = true;
				ToolStripButton_Delete.Enabled = true;

                ContextMenuItem_Modify.Enabled = true;
                ContextMenuItem_Copy.Enabled = true;
                ContextMenuItem_Delete.Enabled = true;
            } else
			{
				ToolStripButton_Modify.Enabled = false;
				ToolStripButton_Delete.Enabled = false;

                ContextMenuItem_Modify.Enabled = false;
                ContextMenuItem_Copy.Enabled = false;
                ContextMenuItem_Delete.Enabled = false;
            }

            if (DataGridView_Rules.SelectedRows.Count == 0)
            {
                return;
            }

            if (DataGridView_Rules.SelectedRows[0].Index == 0)
			{
				Button_Up.Enabled = false;
			} else
			{
				Button_Up.Enabled = true;
			}
			
			if (DataGridView_Rules.SelectedRows[0].Index == DataGridView_Rules.RowCount - 1)
			{
				Button_Down.Enabled = false;
			} else
			{
				Button_Down.Enabled = true;
			}
		}
		
		/// <summary>
		/// With one selected row the offset is -1, so row 2 moves to index 1. Down always passes
		/// +1.
		/// </summary>
		void Button_Up_Click(object sender, EventArgs e)
		{
            MoveItem(-DataGridView_Rules.SelectedRows.Count);
		}
		
		void Button_Down_Click(object sender, EventArgs e)
		{
            MoveItem(1);
		}

        /// <summary>
        /// Moves each selected rule by removing it and inserting it at its row index plus
        /// direction. The moved rules are collected so they can be reselected after the grid's
        /// selection is cleared.
        /// </summary>
        private void MoveItem(int direction)
        {
            try
            {
                DTPRules rulestomove = new DTPRules("");

                foreach (DataGridViewRow row in DataGridView_Rules.SelectedRows)
                {
                    rulestomove.Add(row.DataBoundItem as DTPRule);

                    // Checking if the new row index is valid
                    int newIndex = row.Index + direction;
                    // A target outside 0..Count-1 returns at once. No later row is moved, and the
                    // selection is not restored.
                    if (newIndex < 0 || newIndex >= dTPRuleBindingSource.Count) return;

                    DTPRule rule = row.DataBoundItem as DTPRule;
                    if (rule == null) return;

                    dTPRuleBindingSource.RemoveAt(row.Index); // Remove from old position 
                    dTPRuleBindingSource.Insert(newIndex, rule); // Insert in new position
                }

                DataGridView_Rules.ClearSelection();

                // Re-select previously selected rows
                foreach (DataGridViewRow row in DataGridView_Rules.Rows)
                {
                    // Reselection matches rows by their bound rule through Contains, not by their
                    // old row positions.
                    if (rulestomove.Contains(row.DataBoundItem as DTPRule))
                    {
                        row.Selected = true;
                    }
                }

                DataGridView_Rules.Refresh();
            } catch (Exception ex)
            {
                _SharedDragToPDM.Standard.ralreTia_WriteInLog("Error on Moving Item:" + ex.Message, false, null);
            } finally
            {
                GC.Collect();
            }
        }
        #endregion

        /// <summary>
        /// The text box can be edited only while the option is ticked. Ticking it with an empty box
        /// fills in a default menu path.
        /// </summary>
        private void CheckBox_ActivateContextMenu_CheckedChanged(object sender, EventArgs e)
        {
            TextBox_ContextMenu.Enabled = CheckBox_ActivateContextMenu.Checked;

            if (CheckBox_ActivateContextMenu.Checked && string.IsNullOrEmpty(TextBox_ContextMenu.Text))
            {
                TextBox_ContextMenu.Text = "myPDMtools\\DragToPDM";
            }
        }

        private void DataGridView_Rules_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            modifyrule();
		}
		
		/// <summary>
		/// A right-click selects the row under the pointer so the context menu acts on that row.
		/// With several rows selected this is skipped so the multi-selection survives for Delete.
		/// HitTest gives a negative RowIndex over headers or empty space.
		/// </summary>
		void DataGridView_Rules_MouseDown(object sender, MouseEventArgs e)
		{
			if (DataGridView_Rules.SelectedRows.Count > 1)
			{
				return;
			}
			
			if (e.Button == MouseButtons.Right)
			{
				DataGridView.HitTestInfo HTI = DataGridView_Rules.HitTest(e.X, e.Y);
				
				if (HTI.RowIndex >= 0)
				{
					DataGridView_Rules.ClearSelection();
					DataGridView_Rules.Rows[HTI.RowIndex].Selected = true;
				}
			}
		}
		
		void ContextMenuItem_Copy_Click(object sender, EventArgs e)
		{
			copyrule();
		}

        private void DataGridView_Rules_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyData == Keys.Delete)
            {
                deleterule();
            }
        }

        /// <summary>
        /// Opens the check-in options dialog with the current Tag string. Only OK replaces Tag, so
        /// Cancel keeps the previous options. The title reuses the check box's text key.
        /// </summary>
        private void swfOptionsSW_Click(object sender, EventArgs e)
        {
            DragToPDM.Windows.CheckIn f = new DragToPDM.Windows.CheckIn();
            f.LoadData((string)CheckBox_Checkin.Tag,_SharedDragToPDM.Language);
            f.Button_Submit.Text =_SharedDragToPDM.Standard.mcmyCAD.Traduction("SettingsForm.Btn_Save.Text", "", "", "", "", "");
            f.Button_Cancel.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction("PropertiesSettings.Button_Cancel.Text", "", "", "", "", "");
            f.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction("ucDragToPDMSetupPage.CheckBox_Checkin.Text", "", "", "", "", "");

            if (f.ShowDialog(this) == DialogResult.OK)
            {
                CheckBox_Checkin.Tag = f.StoreData();
            }
        }

        /// <summary>
        /// Ticking the box by hand after loading opens the options dialog at once. Unticking only
        /// disables the options button and leaves Tag unchanged.
        /// </summary>
        private void CheckBox_Checkin_CheckedChanged(object sender, EventArgs e)
        {
            if(load && ((CheckBox)sender).Checked)
            {
                swfOptionsSW_Click(null, null);
            }
            swfOptionsSW.Enabled = ((CheckBox)sender).Checked;
        }

        private void DataGridView_Rules_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {

        }
    }
}
