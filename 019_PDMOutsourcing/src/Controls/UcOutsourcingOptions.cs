/*
 * Lets the user edit the outsourcing options shown in the PDM tool settings, working on the
 * configuration held in Shared.Options rather than on a local copy. LoadData must run first: it
 * stores the vault and log settings in Shared, translates the captions, rebuilds
 * Shared.Options.Configuration from the stored option string, binds the checkboxes to it and fills
 * the condition list. The condition handlers then change Shared.Options.Configuration.Conditions
 * and rebuild the list view from it. SaveOption serializes that same configuration back into the
 * caller's options object and into Shared.DictionnaryOfOptions, together with the context-menu
 * settings read straight from their controls.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using myPDMStandard2013.FolderSelect;
using myPDMStandard2013.myPDMtools;
using PDMOutsourcing.Objects;

namespace PDMOutsourcing.Controls
{
    public partial class UcOutsourcingOptions : UserControl
    {
        /// <summary>
        /// Only builds the designer layout; no data is shown until LoadData is called.
        /// </summary>
        public UcOutsourcingOptions()
        {
            InitializeComponent();
        }
        /// <summary>
        /// Rebuilds the list view from Shared.Options.Configuration.Conditions, so the list always
        /// mirrors that collection. Edit and remove are disabled because clearing the items also
        /// clears the selection. Each row's three cells match the three columns added in LoadData,
        /// and Tag holds the Condition itself so that the handlers can look it up in the
        /// collection.
        /// </summary>
        private void PopulateConditionListView()
        {
            swflvConditions.BeginUpdate();
            swftsbEditConditions.Enabled = false;
            swftsbRemoveConditions.Enabled = false;
            swflvConditions.Items.Clear();
            foreach (Condition condition in Shared.Options.Configuration.Conditions)
            {
                ListViewItem listViewItem = new ListViewItem(condition.ConditionName);
                listViewItem.SubItems.Add(condition.ConditionDescription);
                listViewItem.SubItems.Add(new ConditionTypeComboBoxItem(condition.ConditionType).TranslatedName);
                listViewItem.Tag = condition;

                swflvConditions.Items.Add(listViewItem);
            }

            swflvConditions.EndUpdate();
        }
        /// <summary>
        /// A condition is appended only when the dialog returns OK; a cancelled dialog changes
        /// nothing. The caller has to repopulate the list afterwards.
        /// </summary>
        private void AddCondition()
        {
            using (FrmCondition frmCondition = new FrmCondition())
            {
                if (frmCondition.ShowDialog(this) == DialogResult.OK)
                {
                    Shared.Options.Configuration.Conditions.Add(frmCondition.ReturnCondition);
                    Shared.Standard.myCAD_WriteInLog("Ajout condition : " + Shared.LogObject("Condition", frmCondition.ReturnCondition));
                }
            }
        }

        /// <summary>
        /// Removes the condition from the shared collection and logs it; it does not refresh the
        /// list view.
        /// </summary>
        private void DeleteCondition(Condition conditionToRemove)
        {
            Shared.Options.Configuration.Conditions.Remove(conditionToRemove);
            Shared.Standard.myCAD_WriteInLog("Suppression condition : " + Shared.LogObject("Condition", conditionToRemove));
        }

        /// <summary>
        /// The condition returned by the dialog replaces the original at the same index, so the
        /// order of the conditions is kept. Nothing is changed unless the dialog returns OK.
        /// </summary>
        private void EditCondition(Condition conditionToEdit)
        {
            using (FrmCondition frmCondition = new FrmCondition(conditionToEdit))
            {
                if (frmCondition.ShowDialog(this) == DialogResult.OK)
                {
                    int pos = Shared.Options.Configuration.Conditions.IndexOf(conditionToEdit);
                    Shared.Options.Configuration.Conditions[pos] = frmCondition.ReturnCondition;
                    Shared.Standard.myCAD_WriteInLog("Modification condition : " + Shared.LogObject("Condition", conditionToEdit));
                    Shared.Standard.myCAD_WriteInLog("Condition modifiée : " + Shared.LogObject("Condition", conditionToEdit));
                }
            }
        }

        /// <summary>
        /// Appends a deep copy, so later edits to the copy leave the original untouched. The copy
        /// is added at the end of the list, not next to its source.
        /// </summary>
        private void DuplicateCondition(Condition conditionToDuplicate)
        {
            Shared.Options.Configuration.Conditions.Add(Shared.CreateDeepCopy(conditionToDuplicate));
            Shared.Standard.myCAD_WriteInLog("Duplication condition : " + Shared.LogObject("Condition", conditionToDuplicate));
        }
        
        /// <summary>
        /// The ref options object receives the context-menu flag and name taken from the controls,
        /// plus the serialized configuration string.
        /// </summary>
        public void SaveOption(ref myPDMtools_SaveLoadOptions<TaskConfigData> myPdMtoolsSaveLoadOptions)
        {

            myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_Activate = swfcbActivateToolsInContextMenu.Checked;
            myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_ActivateName = swftbContextualMenuPath.Text;

            // A blank menu path overrides the checkbox. For example, a text of "   " saves
            // Activate as false and the name as the default "myPDMtools\PDMOutsourcing".
            if (string.IsNullOrWhiteSpace(swftbContextualMenuPath.Text))
            {
                myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_Activate = false;
                myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_ActivateName = "myPDMtools\\PDMOutsourcing";
            }

            string valueString="";

            // The checkbox bindings use OnPropertyChanged, so the configuration already holds the
            // current checkbox values when it is serialized here.
            Shared.Options.SaveConfigurationToConfigString(ref valueString);

            myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_Options = valueString;

            // The same string is stored under the key "Outsourcing_OptionValueString" so that
            // other parts of the tool can read it.
            Shared.DictionnaryOfOptions.SetValue("Outsourcing_OptionValueString", valueString);

            Shared.Standard.myCAD_WriteInLog("UcOutsourcingOptions Sérialisation de l'objet dans : " + "Outsourcing_OptionValueString");
            Shared.Standard.myCAD_WriteInLog("Chaine de sérialisation de l'objet : " + valueString);
        }

        /// <summary>
        /// Does no work at run time; in the designer it returns early.
        /// </summary>
        private void UcOutsourcingOptions_Load(object sender, EventArgs e)
        {
            if (DesignMode)
            {
                return;
            }
        }
        
        /// <summary>
        /// The Shared fields are set and Translate runs before the try block, so a failure there is
        /// not caught by the handlers below.
        /// </summary>
        public void LoadData(EPDM.Interop.epdm.EdmVault5 vault5, myPDMtools_SaveLoadOptions<TaskConfigData> myPdMtoolsSaveLoadOptions)
        {
            Shared.PDMVault = vault5;
            Shared.Language = myPdMtoolsSaveLoadOptions.Configuration.General_Language;
            Shared.PathLog = myPdMtoolsSaveLoadOptions.Configuration.General_Pathlog;
            Shared.DayLog = myPdMtoolsSaveLoadOptions.Configuration.General_DayLogKeep;
            this.Translate();

            try
            {
                // Replaces Shared.Options.Configuration, so the bindings below must be created
                // after this call to point at the new object.
                Shared.Options.LoadConfigurationFromConfigString(myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_Options);

                // The old bindings are cleared first because adding a second binding to the same
                // property throws, which would break a repeated call to LoadData.
                swfcbCompressExportedFiles.DataBindings.Clear();
                swfcbUserEditParamRight.DataBindings.Clear();
                swfcbFilterFiles.DataBindings.Clear();
                cfnFolderZipFileName.DataBindings.Clear();
                cfnFolderZipFilePath.DataBindings.Clear();
                swfcbActivateToolsInContextMenu.Checked = myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_Activate;
                swftbContextualMenuPath.Text = myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_ActivateName;

                // An empty stored name is treated like a blank one in SaveOption: the tool is
                // deactivated and the default path is written into both the passed configuration
                // and the controls.
                if (string.IsNullOrEmpty(myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_ActivateName))
                {
                    myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_Activate = false;
                    myPdMtoolsSaveLoadOptions.Configuration.PDMOutsourcing_ActivateName = "myPDMtools\\PDMOutsourcing";

                    swfcbActivateToolsInContextMenu.Checked = false;
                    swftbContextualMenuPath.Text = "myPDMtools\\PDMOutsourcing";
                }

                // These bindings write each checkbox change straight into the configuration. The
                // activate checkbox and the menu path textbox are not bound; SaveOption reads them
                // directly.
                swfcbCompressExportedFiles.DataBindings.Add(new Binding("Checked", Shared.Options.Configuration, "IsFileCompressedOnExport", false, DataSourceUpdateMode.OnPropertyChanged));
                swfcbUserEditParamRight.DataBindings.Add(new Binding("Checked", Shared.Options.Configuration, "UserEditParamRight", false, DataSourceUpdateMode.OnPropertyChanged));
                swfcbFilterFiles.DataBindings.Add(new Binding("Checked", Shared.Options.Configuration, "FilterFiles", false, DataSourceUpdateMode.OnPropertyChanged));


                // All the variable menus are turned on before loadData so that the control can
                // offer every kind of variable. The stored value is assigned after loadData, and
                // from then on the textChanged handlers copy edits back into the configuration.
                cfnFolderZipFileName.mcShowFirstSonVar = true;
                cfnFolderZipFileName.mcShowFixValue = true;
                cfnFolderZipFileName.mcShowPDMVar = true;
                cfnFolderZipFileName.mcShowPDMVarFolder = true;
                cfnFolderZipFileName.mcShowSysVar = true;
                cfnFolderZipFileName.mcShowListCounter = true;
                cfnFolderZipFileName.loadData((EPDM.Interop.epdm.IEdmVault11)Shared.PDMVault, (int)Shared.Standard.iLanguage);
                cfnFolderZipFileName.TextValueWithIDCounter = Shared.Options.Configuration.CfnFolderZipFileName;

                cfnFolderZipFilePath.mcShowFirstSonVar = true;
                cfnFolderZipFilePath.mcShowFixValue = true;
                cfnFolderZipFilePath.mcShowPDMVar = true;
                cfnFolderZipFilePath.mcShowPDMVarFolder = true;
                cfnFolderZipFilePath.mcShowSysVar = true;
                cfnFolderZipFilePath.mcShowListCounter = true;
                cfnFolderZipFilePath.loadData((EPDM.Interop.epdm.IEdmVault11)Shared.PDMVault, (int)Shared.Standard.iLanguage);
                cfnFolderZipFilePath.TextValueWithIDCounter = Shared.Options.Configuration.CfnFolderZipFilePath;

                // Three 150-pixel columns with translated headers, in the same order as the cells
                // that PopulateConditionListView adds.
                swflvConditions.Columns.Add(new ColumnHeader { Text = Shared.Standard.mcmyCAD.Traduction2("ucOptionSwflvConditionsColumnName", "", "", "", "", "", ""), Width = 150 });
                swflvConditions.Columns.Add(new ColumnHeader { Text = Shared.Standard.mcmyCAD.Traduction2("ucOptionSwflvConditionsColumnDescription", "", "", "", "", "", ""), Width = 150 });
                swflvConditions.Columns.Add(new ColumnHeader { Text = Shared.Standard.mcmyCAD.Traduction2("ucOptionSwflvConditionsColumnType", "", "", "", "", "", ""), Width = 150 });

                // Sets the initial enabled state. The same rules are applied later by the
                // CheckedChanged and SelectedIndexChanged handlers.
                swftsbEditConditions.Enabled = false;
                swftsbRemoveConditions.Enabled = false;
                upAddCondition.Enabled = swfcbFilterFiles.Checked;
                swftbContextualMenuPath.Enabled = swfcbActivateToolsInContextMenu.Checked;

                PopulateConditionListView();
            }
            catch (COMException ex)
            {
                // PDM interop errors show the translated message together with the COM error text;
                // other exceptions show only a generic message. Both are logged.
                MessageBox.Show(Shared.Standard.mcmyCAD.Traduction2("errPDMMsg", "", "", "", "", "", "") + " " + ex.Message, "PDMOutsourcing", MessageBoxButtons.OK, MessageBoxIcon.Error);
                Shared.Standard.myCAD_WriteErrInLog(ex);
            }
            catch (Exception ex)
            {
                MessageBox.Show(Shared.Standard.mcmyCAD.Traduction2("errMsgBasicException", "", "", "", "", "", ""), "PDMOutsourcing", MessageBoxButtons.OK, MessageBoxIcon.Error);
                Shared.Standard.myCAD_WriteErrInLog(ex);
            }
        }
        /// <summary>
        /// Replaces the designer captions with translations looked up by key. The externalisation
        /// panel gets its Title set, while the other panels get Text. Refresh repaints the control
        /// with the new captions.
        /// </summary>
        private void Translate()
        {
            swfcbActivateToolsInContextMenu.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swfcbActivateToolsInContextMenu.Text", "", "", "", "", "", "");
            swfcbCompressExportedFiles.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swfcbCompressExportedFiles.Text", "", "", "", "", "", "");
            swflFolderZipFileName.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swflFolderZipFileName.Text", "", "", "", "", "", "");
            swflFolderZipFilePath.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swflFolderZipFilePath.Text", "", "", "", "", "", "");
            upExportProjectTitle.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.upExportProjectTitle.Text", "", "", "", "", "", "");
            upExternalisationOption.Title = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.upExternalisationOption.Text", "", "", "", "", "", "");
            swfcbFilterFiles.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swfcbFilterFiles.Text", "", "", "", "", "", "");
            swflFileFiltered.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swflFileFiltered.Text", "", "", "", "", "", "");
            upAddCondition.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.upAddCondition.Text", "", "", "", "", "", "");
            swfcbUserEditParamRight.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swfcbUserEditParamRight.Text", "", "", "", "", "", "");
            swflbConditionInfo.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swflbConditionInfo.Text", "", "", "", "", "", "");
            ajouterToolStripMenuItem.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swfcmsConditions.ajouterToolStripMenuItem.Text", "", "", "", "", "", "");
            copierToolStripMenuItem.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swfcmsConditions.copierToolStripMenuItem.Text", "", "", "", "", "", "");
            effacerToolStripMenuItem.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swfcmsConditions.effacerToolStripMenuItem.Text", "", "", "", "", "", "");
            modifierToolStripMenuItem.Text = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swfcmsConditions.modifierToolStripMenuItem.Text", "", "", "", "", "", "");
            swftsbAddConditions.ToolTipText = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swftsExportConditionToolStrip.swftsbAddConditions.ToolTipText", "", "", "", "", "", "");
            swftsbEditConditions.ToolTipText = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swftsExportConditionToolStrip.swftsbEditConditions.ToolTipText", "", "", "", "", "", "");
            swftsbRemoveConditions.ToolTipText = Shared.Standard.mcmyCAD.Traduction2("ucOutsourcingOptions.swftsExportConditionToolStrip.swftsbRemoveConditions.ToolTipText", "", "", "", "", "", "");
            this.Refresh();
        }
        /// <summary>
        /// Every condition action ends by rebuilding the list, which also resets the selection and
        /// the toolbar buttons.
        /// </summary>
        private void AjouterToolStripMenuItem_Click(object sender, EventArgs e)
        {
            AddCondition();
            PopulateConditionListView();
        }

        /// <summary>
        /// Only the first selected condition is edited, even when several are selected.
        /// </summary>
        private void ModifierToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (swflvConditions.SelectedItems.Count > 0)
            {
                EditCondition((Condition)swflvConditions.SelectedItems[0].Tag);
            }

            PopulateConditionListView();
        }

        /// <summary>
        /// The Tag objects are removed from the shared collection while the loop runs. The list
        /// view items themselves stay in place until the list is rebuilt, so the loop over the
        /// selection is not disturbed.
        /// </summary>
        private void EffacerToolStripMenuItem_Click(object sender, EventArgs e)
        {
            foreach (ListViewItem lvi in swflvConditions.SelectedItems)
            {
                DeleteCondition((Condition)lvi.Tag);
            }

            PopulateConditionListView();
        }

        /// <summary>
        /// Each selected condition is copied once, and the copies go to the end of the list.
        /// </summary>
        private void CopierToolStripMenuItem_Click(object sender, EventArgs e)
        {
            foreach (ListViewItem lvi in swflvConditions.SelectedItems)
            {
                DuplicateCondition((Condition)lvi.Tag);
            }

            PopulateConditionListView();
        }

        /// <summary>
        /// Keeps the configuration in step with the control, so SaveOption serializes the latest
        /// text.
        /// </summary>
        private void CfnFolderZipFileName_ucConcatFileName_textChanged(object sender, EventArgs e)
        {
            Shared.Options.Configuration.CfnFolderZipFileName = cfnFolderZipFileName.TextValueWithIDCounter;
        }
        private void CfnFolderZipFilePath_ucConcatFileName_textChanged(object sender, EventArgs e)
        {
            Shared.Options.Configuration.CfnFolderZipFilePath = cfnFolderZipFilePath.TextValueWithIDCounter;
        }

        /// <summary>
        /// The dialog opens at the vault root. A trailing separator is added to the chosen folder,
        /// so "C:\Vault\Projets" becomes "C:\Vault\Projets\". Choosing an empty path, or
        /// cancelling, leaves the field unchanged.
        /// </summary>
        private void SwfbFolderSelectPath_Click(object sender, EventArgs e)
        {
            FolderSelectDialog folderDialog = Shared.Standard.mcControl.OpenFolderDialog();

            folderDialog.InitialDirectory = Shared.PDMVault.RootFolderPath;

            if (folderDialog.ShowDialog(Handle) == DialogResult.OK)
            {
                if (!string.IsNullOrWhiteSpace(folderDialog.SelectedPath))
                {
                    cfnFolderZipFilePath.TextValueWithIDCounter = folderDialog.SelectedPath + Path.DirectorySeparatorChar;
                }
            }
        }

        private void SwftsbAddConditions_Click(object sender, EventArgs e)
        {
            AddCondition();
            PopulateConditionListView();
        }

        private void SwftsbEditConditions_Click(object sender, EventArgs e)
        {
            if (swflvConditions.SelectedItems.Count > 0)
            {
                EditCondition((Condition)swflvConditions.SelectedItems[0].Tag);
            }

            PopulateConditionListView();
        }

        private void SwftsbRemoveConditions_Click(object sender, EventArgs e)
        {
            foreach (ListViewItem lvi in swflvConditions.SelectedItems)
            {
                DeleteCondition((Condition)lvi.Tag);
            }

            PopulateConditionListView();
        }

        /// <summary>
        /// The menu is shown only when the right-click falls on the focused item, so a click on
        /// empty space does not open it.
        /// </summary>
        private void SwflvConditions_MouseClick(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                ListViewItem lvi = swflvConditions.FocusedItem;

                if (lvi != null)
                {
                    if (lvi.Bounds.Contains(e.Location))
                    {
                        swfcmsConditions.Show(Cursor.Position);
                    }
                }
            }
        }

        /// <summary>
        /// The loop starts at index 1, so the first item (add) stays enabled. Modify, copy and
        /// delete are enabled only while at least one condition is selected.
        /// </summary>
        private void SwfcmsConditions_Opening(object sender, CancelEventArgs e)
        {
            for (int i = 1; i < swfcmsConditions.Items.Count; i++)
            {
                if (swflvConditions.SelectedItems.Count <= 0)
                {
                    swfcmsConditions.Items[i].Enabled = false;
                    continue;
                }

                swfcmsConditions.Items[i].Enabled = true;
            }
        }

        /// <summary>
        /// Editing needs exactly one selected condition; removing works on any number of selected
        /// conditions.
        /// </summary>
        private void SwflvConditions_SelectedIndexChanged(object sender, EventArgs e)
        {
            swftsbEditConditions.Enabled = swflvConditions.SelectedItems.Count == 1;
            swftsbRemoveConditions.Enabled = swflvConditions.SelectedItems.Count > 0;
        }
        
        /// <summary>
        /// A double-click edits the first selected condition and rebuilds the list even if nothing
        /// was selected.
        /// </summary>
        private void SwflvConditions_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            if (swflvConditions.SelectedItems.Count > 0)
            {
                EditCondition((Condition)swflvConditions.SelectedItems[0].Tag);
            }

            PopulateConditionListView();
        }

        /// <summary>
        /// The condition panel can be used only while file filtering is turned on.
        /// </summary>
        private void SwfcbFilterFiles_CheckedChanged(object sender, EventArgs e)
        {
            upAddCondition.Enabled = swfcbFilterFiles.Checked;
        }
        private void swfcbCompressExportedFiles_CheckedChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// The menu path can be edited only while the tool is enabled in the context menu.
        /// </summary>
        private void swfcbActivateToolsInContextMenu_CheckedChanged(object sender, EventArgs e)
        {
            swftbContextualMenuPath.Enabled = swfcbActivateToolsInContextMenu.Checked;
        }

        private void upExportProjectTitle_Paint(object sender, PaintEventArgs e)
        {

        }

        /// <summary>
        /// The Delete key removes every selected condition, the same as the delete menu item and
        /// the delete toolbar button.
        /// </summary>
        private void swflvConditions_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete)
            {
                foreach (ListViewItem lvi in swflvConditions.SelectedItems)
                {
                    DeleteCondition((Condition)lvi.Tag);
                }

                PopulateConditionListView();
            }
        }
    }
}
