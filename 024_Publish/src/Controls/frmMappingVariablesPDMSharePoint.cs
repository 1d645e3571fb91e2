/*
 * Edits an ordered list of mappings, each pairing a SharePoint field name with a PDM variable
 * expression, shown as two-column rows in a ListView. Rows are loaded by the three-argument
 * constructor and then added, edited, duplicated, reordered, deleted or copied and pasted through
 * buttons, the context menu and keys. The lower panel, made of the text box and the cfnPDMVariable
 * picker, is the shared staging area: selecting a row clears it, Modify or a double-click loads
 * the selected row into it, and Modify writes it back. Only swfbOk_Click reads the rows back, in
 * display order, into MappingVariablesArray.
 */
using EPDM.Interop.epdm;
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace Publish.Controls
{
    /// <summary>
    /// Permet mappage de variables entre PDM et SharePoint
    /// </summary>
    public partial class frmMappingVariablesPDMSharePoint : Form
    {
        /// <summary>
        /// Set only when OK is accepted: one tuple per row in display order, with Item1 as the
        /// SharePoint field and Item2 as the PDM variable text. It stays null if the dialog is
        /// cancelled.
        /// </summary>
        public Tuple<string, string>[] MappingVariablesArray;
        /// <summary>
        /// Supplies the translated texts through mcmyCAD.Traduction2 and the language index passed
        /// to the picker's loadData.
        /// </summary>
        private myPDMStandard2013.Standard standard;

        /// <summary>
        /// Holds a reference to the row last copied with Ctrl+C, not a snapshot. Later edits made
        /// to that row through Modify therefore show up in what Ctrl+V pastes.
        /// </summary>
        ListViewItem copyItem;

        /// <summary>
        /// Builds the dialog with an empty list; the three-argument constructor chains here first
        /// and then fills the rows.
        /// </summary>
        public frmMappingVariablesPDMSharePoint(IEdmVault11 edmVault, myPDMStandard2013.Standard standard)
        {
            InitializeComponent();

            this.standard = standard;

            // Cancel is wired here rather than in the designer; it closes with DialogResult.Cancel
            // and leaves MappingVariablesArray untouched.
            swfbCancel.Click += (sender, e) => { DialogResult = DialogResult.Cancel; Close(); };

            // Les deux colonnes ont la même largeur dans la liste
            swflvMappingVariables.Columns[0].Width = swflvMappingVariables.Width / 2;
            // Example: a list 518 px wide gets two columns of 259 px each, replacing the designer
            // widths of 257 and 280.
            swflvMappingVariables.Columns[1].Width = swflvMappingVariables.Width / 2;

            // The designer sets all these picker flags to false; they are turned on here before
            // loadData receives the vault and the language index.
            cfnPDMVariable.mcShowFirstSonVar = true;
            cfnPDMVariable.mcShowFixValue = true;
            cfnPDMVariable.mcShowPDMVar = true;
            cfnPDMVariable.mcShowPDMVarFolder = true;
            cfnPDMVariable.mcShowSysVar = true;
            cfnPDMVariable.mcShowListCounter = true;
            cfnPDMVariable.loadData(edmVault, (int)standard.iLanguage);
            cfnPDMVariable.TextValueWithIDCounter = "";

            // Both buttons start disabled; swftbChampSharePoint_TextChanged and the selection
            // handler enable them again.
            swfbAdd.Enabled = false;
            swfbModify.Enabled = false;

            Translate();

            // The list is still empty here, so both arrows start disabled. The Count checks
            // short-circuit before SelectedIndices[0] is read, which keeps an empty selection from
            // being indexed.
            swfbUp.Enabled = swflvMappingVariables.Items.Count > 0 && swflvMappingVariables.SelectedIndices.Count == 1 && swflvMappingVariables.SelectedIndices[0] != 0;
            swfbDown.Enabled = swflvMappingVariables.Items.Count > 0 && swflvMappingVariables.SelectedIndices.Count == 1 && swflvMappingVariables.SelectedIndices[0] != swflvMappingVariables.Items.Count - 1;
        }

        /// <summary>
        /// Replaces the designer captions with texts looked up by key; the context menu items keep
        /// their designer texts.
        /// </summary>
        private void Translate()
        {
            Text = standard.mcmyCAD.Traduction2("UcPublishOption.frmMappingVariablesPDMSharePoint", "", "", "", "", "", "");
            upMappingVariables.Text = standard.mcmyCAD.Traduction2("UcPublishOption.upMappingVariables", "", "", "", "", "", "");

            chChampSharePoint.Text = standard.mcmyCAD.Traduction2("UcPublishOption.chChampSharePoint", "", "", "", "", "", "");
            chPDMVariable.Text = standard.mcmyCAD.Traduction2("UcPublishOption.chPDMVariable", "", "", "", "", "", "");
            upAddModVariables.Text = standard.mcmyCAD.Traduction2("UcPublishOption.upAddModVariables", "", "", "", "", "", "");
            swflbChampSharePoint.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbChampSharePoint", "", "", "", "", "", "");
            swflbVariablePDM.Text = standard.mcmyCAD.Traduction2("UcPublishOption.MappingVariable.swflbVariablePDM", "", "", "", "", "", "");
            swfbModify.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbModify", "", "", "", "", "", "");
            swfbAdd.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbAdd", "", "", "", "", "", "");
            swfbOk.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbOk", "", "", "", "", "", "");
            swfbCancel.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbCancel", "", "", "", "", "", "");
        }

        /// <summary>
        /// Each tuple becomes one row, with Item1 as the row text and Item2 as the second-column
        /// sub-item. A null or empty array leaves the list empty.
        /// </summary>
        public frmMappingVariablesPDMSharePoint(IEdmVault11 edmVault, myPDMStandard2013.Standard standard, Tuple<string, string>[] _mappingVariablesArray) : this(edmVault, standard)
        {
            if (_mappingVariablesArray != null && _mappingVariablesArray.Length > 0)
            {
                foreach (Tuple<string, string> curItem in _mappingVariablesArray)
                {
                    ListViewItem lvi = new ListViewItem();
                    lvi.Text = curItem.Item1;
                    lvi.SubItems.Add(new ListViewItem.ListViewSubItem(lvi, curItem.Item2));
                    swflvMappingVariables.Items.Add(lvi);
                }
            }
        }

        #region Event

        /// <summary>
        /// Appends a row at the end even if the field name already exists, and the picker value may
        /// be empty. Clearing the text box afterwards fires TextChanged, which disables Add again
        /// until new text is typed.
        /// </summary>
        private void swfbAdd_Click(object sender, EventArgs e)
        {
            ListViewItem lvi = new ListViewItem();
            lvi.Text = swftbChampSharePoint.Text;
            lvi.SubItems.Add(new ListViewItem.ListViewSubItem(lvi, cfnPDMVariable.TextValueWithIDCounter));

            swflvMappingVariables.Items.Add(lvi);

            swftbChampSharePoint.Clear();
            cfnPDMVariable.TextValueWithIDCounter = "";

            swflvMappingVariables.Focus();
        }

        /// <summary>
        /// With a non-blank field name, overwrites the first selected row and clears the panel.
        /// With a blank name it loads the selected row instead. Because selecting a row clears the
        /// panel, a first click fills the fields and a second click saves them.
        /// </summary>
        private void swfbModify_Click(object sender, EventArgs e)
        {
            // Focus is on the button so we need to relocate it on the list
            swflvMappingVariables.Focus();

            if (swflvMappingVariables.SelectedItems.Count > 0)
            {
                if (!string.IsNullOrWhiteSpace(swftbChampSharePoint.Text))
                {
                    swflvMappingVariables.SelectedItems[0].Text = swftbChampSharePoint.Text;
                    swflvMappingVariables.SelectedItems[0].SubItems[1].Text = cfnPDMVariable.TextValueWithIDCounter;

                    swftbChampSharePoint.Clear();
                    cfnPDMVariable.TextValueWithIDCounter = "";

                    swflvMappingVariables.Focus();
                }
                else
                {
                    ModifySelectedMapping();
                }
            }
        }

        /// <summary>
        /// Unsaved panel content triggers a Yes/No prompt, and No keeps the dialog open. Whitespace
        /// in the text box counts as content because that test is IsNullOrEmpty.
        /// </summary>
        private void swfbOk_Click(object sender, EventArgs e)
        {
            if (!string.IsNullOrEmpty(swftbChampSharePoint.Text) || !string.IsNullOrWhiteSpace(cfnPDMVariable.TextValue))
            {
                string warningText = standard.mcmyCAD.Traduction2("Publish.MappingVariablesWarning", "", "", "", "", "", "");
                if (MessageBox.Show(this, warningText, "Publish", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                {
                    return;
                }
            }

            List<Tuple<string, string>> list = new List<Tuple<string, string>>();
            foreach (ListViewItem curLvi in swflvMappingVariables.Items)
            {
                list.Add(new Tuple<string, string>(curLvi.Text, curLvi.SubItems[1].Text));
            }

            MappingVariablesArray = list.ToArray();

            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// Modify depends only on having a selection, while Add needs non-whitespace text. For
        /// example, typing three spaces leaves Add disabled.
        /// </summary>
        private void swftbChampSharePoint_TextChanged(object sender, EventArgs e)
        {
            swfbModify.Enabled = swflvMappingVariables.SelectedIndices.Count > 0;
            swfbAdd.Enabled = !string.IsNullOrWhiteSpace(swftbChampSharePoint.Text);
        }

        /// <summary>
        /// newIndex is computed before Remove because removing the item changes SelectedIndices.
        /// Example: with four rows and index 2 selected, the row is removed and reinserted at 1.
        /// </summary>
        private void swfbUp_Click(object sender, EventArgs e)
        {
            if (swflvMappingVariables.SelectedIndices.Count > 0)
            {
                // Stops the top row from moving; removing rows below it does not shift the lower
                // target index.
                if (swflvMappingVariables.SelectedIndices[0] > 0)
                {
                    ListViewItem lvi = swflvMappingVariables.Items[swflvMappingVariables.SelectedIndices[0]];
                    int newIndex = swflvMappingVariables.SelectedIndices[0] - 1;
                    swflvMappingVariables.Items[lvi.Index].Remove();
                    swflvMappingVariables.Items.Insert(newIndex, lvi);

                    swflvMappingVariables.Focus();
                }
            }
        }

        /// <summary>
        /// Example: with rows A, B, C and B at index 1, newIndex is 2. Removing B leaves A, C, and
        /// inserting at 2 gives A, C, B. The guard excludes the last row.
        /// </summary>
        private void swfbDown_Click(object sender, EventArgs e)
        {
            if (swflvMappingVariables.SelectedIndices.Count > 0)
            {
                if (swflvMappingVariables.SelectedIndices[0] < swflvMappingVariables.Items.Count - 1)
                {
                    ListViewItem lvi = swflvMappingVariables.Items[swflvMappingVariables.SelectedIndices[0]];
                    int newIndex = swflvMappingVariables.SelectedIndices[0] + 1;
                    swflvMappingVariables.Items[lvi.Index].Remove();
                    swflvMappingVariables.Items.Insert(newIndex, lvi);

                    swflvMappingVariables.Focus();
                }
            }
        }

        private void supprimerToolStripMenuItem_Click(object sender, EventArgs e)
        {
            DeleteSelectedMapping();
        }

        private void dupliquerToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The clone goes at the end and is selected. Its texts equal the original's, so the
            // panel gets the same values whichever row SelectedItems[0] reports.
            if (swflvMappingVariables.SelectedItems.Count > 0)
            {
                //For Cloning the item use ListViewItem.Clone Method
                ListViewItem lvi = (ListViewItem)swflvMappingVariables.SelectedItems[0].Clone();

                //Add the copy at the end of the list
                swflvMappingVariables.Items.Add(lvi);
                lvi.Selected = true;

                swftbChampSharePoint.Text = swflvMappingVariables.SelectedItems[0].Text;
                cfnPDMVariable.TextValueWithIDCounter = swflvMappingVariables.SelectedItems[0].SubItems[1].Text;

                swflvMappingVariables.Focus();
            }
        }

        private void modifierToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ModifySelectedMapping();
        }

        /// <summary>
        /// Clears the panel on every selection change, so text typed but not yet applied is lost
        /// when another row is clicked. Example: with three rows and index 2 selected, Up is
        /// enabled and Down is disabled.
        /// </summary>
        private void swflvMappingVariables_SelectedIndexChanged(object sender, EventArgs e)
        {
            swftbChampSharePoint.Clear();
            cfnPDMVariable.TextValueWithIDCounter = "";

            swflvMappingVariables.Focus();

            swfbUp.Enabled = swflvMappingVariables.Items.Count > 0 && swflvMappingVariables.SelectedIndices.Count == 1 && swflvMappingVariables.SelectedIndices[0] != 0;
            swfbDown.Enabled = swflvMappingVariables.Items.Count > 0 && swflvMappingVariables.SelectedIndices.Count == 1 && swflvMappingVariables.SelectedIndices[0] != swflvMappingVariables.Items.Count - 1;

            swfbModify.Enabled = swflvMappingVariables.SelectedIndices.Count > 0;
        }

        /// <summary>
        /// Each key test is independent. Delete removes the selected row, Ctrl+C stores a reference
        /// to it, and Ctrl+V appends a clone of the stored row.
        /// </summary>
        private void swflvMappingVariables_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete)
            {
                DeleteSelectedMapping();
            }
            if (e.KeyCode == Keys.C && (e.Modifiers & Keys.Control) == Keys.Control)
            {
                CopySelectedMapping();
            }
            if (e.KeyCode == Keys.V && (e.Modifiers & Keys.Control) == Keys.Control)
            {
                PasteSelectedMapping();
            }
        }

        private void swflvMappingVariables_DoubleClick(object sender, EventArgs e)
        {
            ModifySelectedMapping();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Load the currently selected mapping from the list to the addmod panel
        /// </summary>
        private void ModifySelectedMapping()
        {
            // Does nothing without a selection. Setting the text box fires TextChanged, which
            // re-evaluates the Add and Modify buttons.
            swflvMappingVariables.Focus();
            if (swflvMappingVariables.SelectedItems.Count > 0)
            {
                swftbChampSharePoint.Text = swflvMappingVariables.SelectedItems[0].Text;
                cfnPDMVariable.TextValueWithIDCounter = swflvMappingVariables.SelectedItems[0].SubItems[1].Text;

                swflvMappingVariables.Focus();
            }
        }

        /// <summary>
        /// Delete the currently selected mapping from the list
        /// </summary>
        private void DeleteSelectedMapping()
        {
            // List not empty and a mapping is selected
            if (swflvMappingVariables.SelectedIndices.Count > 0)
            {
                // Removes only the first selected row, which is enough because the list is
                // single-select. The panel and copyItem are left as they are.
                int index = swflvMappingVariables.SelectedIndices[0];
                swflvMappingVariables.Items[index].Remove();

                swflvMappingVariables.Focus();
            }
        }

        /// <summary>
        /// Copy the selected mapping from the list to copyItem
        /// </summary>
        private void CopySelectedMapping()
        {
            if (swflvMappingVariables.SelectedIndices.Count > 0)
            {
                copyItem = swflvMappingVariables.SelectedItems[0];
            }
        }

        /// <summary>
        /// Paste copyItem to the list
        /// </summary>
        private void PasteSelectedMapping()
        {
            if (copyItem != null)
            {
                // Cloning gives each paste its own item. Adding copyItem itself would fail while
                // it still belongs to the list, since a ListViewItem can belong to only one list
                // at a time.
                ListViewItem pasteItem = (ListViewItem)copyItem.Clone();
                swflvMappingVariables.Items.Add(pasteItem);

                pasteItem.Selected = true;

                swflvMappingVariables.Focus();
            }
        }
        #endregion

        /// <summary>
        /// Each item is shown disabled, not hidden, when no row is selected at the moment the menu
        /// opens.
        /// </summary>
        private void swfcmsListViewMenuStrip_Opening(object sender, System.ComponentModel.CancelEventArgs e)
        {
            supprimerToolStripMenuItem.Enabled = swflvMappingVariables.SelectedItems.Count > 0;
            modifierToolStripMenuItem.Enabled = swflvMappingVariables.SelectedItems.Count > 0;
            duplicateToolStripMenuItem.Enabled = swflvMappingVariables.SelectedItems.Count > 0;
        }
    }
}
