/*
 * Lets the user define a condition, either on a PDM variable (a variable, a comparison rule and a
 * value) or on a vault folder location (a folder and whether subfolders count), and returns it
 * through ReturnCondition. The parameterless constructor binds the type and rule combo boxes and
 * prepares both variable pickers. The overload then pre-fills the controls from an existing
 * condition. Choosing a type switches which input panel is visible. On add, the inputs are
 * validated, a location is resolved to a vault folder by path, and a new Condition is built,
 * logged and returned with DialogResult.OK. Cancel closes with DialogResult.Cancel without setting
 * ReturnCondition.
 */
using EPDM.Interop.epdm;
using myPDMStandard2013;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace PDMOutsourcing
{
    public partial class FrmCondition : Form
    {
        /// <summary>
        /// Assigned only in SwfbAddCondition_Click after validation succeeds, so callers should
        /// read it only when the dialog result is OK.
        /// </summary>
        public Objects.Condition ReturnCondition { get; set; }
        /// <summary>
        /// Backing lists for the two combo boxes. Each item exposes an enum Value and a
        /// TranslatedName that is shown to the user.
        /// </summary>
        List<Objects.ConditionTypeComboBoxItem> cbTypeItems;
        List<Objects.ConditionRuleComboBoxItem> cbRuleItems;

        public FrmCondition()
        {
            InitializeComponent();

            // The lists must exist before they are bound as DataSource just below.
            InitializeCbItemList();

            // With ValueMember set to "Value", SelectedValue returns the enum itself, which the
            // casts to eConditionType and eConditionRule elsewhere depend on.
            swfcbConditionType.ValueMember = "Value";
            swfcbConditionType.DisplayMember = "TranslatedName";
            swfcbConditionType.DataSource = cbTypeItems;

            swfcbConditionPropertyRule.ValueMember = "Value";
            swfcbConditionPropertyRule.DisplayMember = "TranslatedName";
            swfcbConditionPropertyRule.DataSource = cbRuleItems;

            // Chooses which kinds of variables the value picker offers (list counters are
            // excluded), then loads them from the shared vault in the current language.
            cfnConditionPropertyValue.mcShowFirstSonVar = true;
            cfnConditionPropertyValue.mcShowFixValue = true;
            cfnConditionPropertyValue.mcShowPDMVar = true;
            cfnConditionPropertyValue.mcShowPDMVarFolder = true;
            cfnConditionPropertyValue.mcShowSysVar = true;
            cfnConditionPropertyValue.mcShowListCounter = false;
            cfnConditionPropertyValue.loadData((IEdmVault11)Shared.PDMVault, (int)Shared.Standard.iLanguage);

            // The variable-name picker gets the same options and data as the value picker.
            cfnPropertyVariableName.mcShowFirstSonVar = true;
            cfnPropertyVariableName.mcShowFixValue = true;
            cfnPropertyVariableName.mcShowPDMVar = true;
            cfnPropertyVariableName.mcShowPDMVarFolder = true;
            cfnPropertyVariableName.mcShowSysVar = true;
            cfnPropertyVariableName.mcShowListCounter = false;
            cfnPropertyVariableName.loadData((IEdmVault11)Shared.PDMVault, (int)Shared.Standard.iLanguage);

            // translate label
            Shared.Standard.mcmyCAD.TraductionsForm(this, this, null);
        }

        /// <summary>
        /// Chains to the parameterless constructor so the combo boxes are already bound when
        /// SelectedValue is assigned here.
        /// </summary>
        public FrmCondition(Objects.Condition condition) : this()
        {
            swftbConditionName.Text = condition.ConditionName;
            swftbConditionDescription.Text = condition.ConditionDescription;
            swfcbConditionType.SelectedValue = condition.ConditionType;
            // Restores only the fields that belong to the stored type. The other panel's controls
            // keep their defaults.
            switch (condition.ConditionType)
            {
                case Objects.eConditionType.VARIABLE:
                    cfnPropertyVariableName.TextValueWithIDCounter = condition.ConditionVariable;
                    swfcbConditionPropertyRule.SelectedValue = condition.ConditionRule;
                    cfnConditionPropertyValue.TextValueWithIDCounter = condition.ConditionValue;
                    break;
                case Objects.eConditionType.LOCATION:
                    // Folder ID 1 is shown as an empty relative path, matching
                    // SwfbEmplacementFolder_Click. On add, Path.Combine(root, "") resolves back to
                    // the root folder.
                    if (condition.ConditionFolderId == 1)
                    {
                        swftbEmplacementFolderName.Text = "";
                    }
                    else
                    {
                        // The folder is looked up by its stored ID. If it no longer exists, the
                        // stored name goes into the error message and the text box stays
                        // unchanged.
                        IEdmFolder5 conditionFolder = (IEdmFolder5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_Folder, condition.ConditionFolderId);

                        if (conditionFolder == null)
                        {
                            string msg = Shared.Standard.mcmyCAD.Traduction2("formConditionErrPDMFolder", condition.ConditionFolderName, "", "", "", "", "");

                            MessageBox.Show(msg, "PDMOutsourcing", MessageBoxButtons.OK, MessageBoxIcon.Error);
                            Shared.Standard.myCAD_WriteInLog(msg);
                        }
                        else
                        {
                            string conditionFolderPath = conditionFolder.LocalPath;
                            // Removes the vault root plus its separator to display a
                            // vault-relative path. For example, with root C:\Vault, the path
                            // C:\Vault\Parts\A becomes Parts\A.
                            string currentValue = Shared.PDMVault.RootFolderPath + Path.DirectorySeparatorChar;
                            int index = conditionFolderPath.IndexOf(currentValue);
                            swftbEmplacementFolderName.Text = conditionFolderPath.Remove(index, currentValue.Length);
                        }
                    }

                    // The subfolder flag is restored even when the folder lookup failed.
                    swfcbWithSubFolder.Checked = condition.ConditionWithSubFolder;
                    break;
            }
        }

        private void InitializeCbItemList()
        {
            cbTypeItems = new List<Objects.ConditionTypeComboBoxItem>
            {
                new Objects.ConditionTypeComboBoxItem(Objects.eConditionType.VARIABLE),
                new Objects.ConditionTypeComboBoxItem(Objects.eConditionType.LOCATION),
            };

            cbRuleItems = new List<Objects.ConditionRuleComboBoxItem>
            {
                new Objects.ConditionRuleComboBoxItem(Objects.eConditionRule.EQUALS),
                new Objects.ConditionRuleComboBoxItem(Objects.eConditionRule.NOT_EQUALS),
                new Objects.ConditionRuleComboBoxItem(Objects.eConditionRule.CONTAINS),
                new Objects.ConditionRuleComboBoxItem(Objects.eConditionRule.NOT_CONTAINS),
            };
        }

        private void SwfbAddCondition_Click(object sender, EventArgs e)
        {
            // Errors are shown next to the fields by the error providers, and the dialog stays
            // open.
            if (!IsConditionValid()) { return; }

            IEdmFolder5 conditionFolder = null;

            if ((Objects.eConditionType)swfcbConditionType.SelectedValue == Objects.eConditionType.LOCATION)
            {
                string rootFolderPath = Shared.PDMVault.RootFolderPath;
                string folderName = swftbEmplacementFolderName.Text;
                // Rebuilds an absolute path from the relative text. For example, "Parts\A" becomes
                // C:\Vault\Parts\A, and empty text yields the root itself.
                string conditionFolderPath = System.IO.Path.Combine(rootFolderPath, folderName);

                // Resolving the folder here means the stored ID and name come from the vault and
                // not from the typed text. A path that is not a vault folder stops the add.
                conditionFolder = Shared.PDMVault.GetFolderFromPath(conditionFolderPath);

                if (conditionFolder == null)
                {
                    string msg = Shared.Standard.mcmyCAD.Traduction2("formConditionErrPDMFolder", folderName, "", "", "", "", "");

                    MessageBox.Show(msg, "PDMOutsourcing", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    Shared.Standard.myCAD_WriteInLog(msg);
                    return;
                }
            }

            Objects.Condition condition = new Objects.Condition
            {
                ConditionName = swftbConditionName.Text,
                ConditionDescription = swftbConditionDescription.Text,
                ConditionType = (Objects.eConditionType)swfcbConditionType.SelectedValue,
            };

            // Only the fields of the selected type are filled, so a LOCATION condition carries no
            // variable, rule or value, and the reverse.
            switch (condition.ConditionType)
            {
                case Objects.eConditionType.VARIABLE:
                    condition.ConditionVariable = cfnPropertyVariableName.TextValueWithIDCounter;
                    condition.ConditionRule = (Objects.eConditionRule)swfcbConditionPropertyRule.SelectedValue;
                    condition.ConditionValue = cfnConditionPropertyValue.TextValueWithIDCounter;
                    break;
                case Objects.eConditionType.LOCATION:
                    // conditionFolder cannot be null here, because the LOCATION branch above
                    // returns when the lookup fails.
                    condition.ConditionFolderName = conditionFolder.Name;
                    condition.ConditionFolderId = conditionFolder.ID;
                    condition.ConditionWithSubFolder = swfcbWithSubFolder.Checked;
                    break;
            }

            ReturnCondition = condition;

            // Records the finished condition in the log before the dialog closes.
            Shared.Standard.myCAD_WriteInLog(Shared.LogObject("Condition", ReturnCondition));

            // Setting DialogResult is what lets a ShowDialog caller tell a confirmed condition
            // from a cancelled one.
            DialogResult = DialogResult.OK;
            Close();
        }

        private void SwfbCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void FrmCondition_Load(object sender, EventArgs e)
        {
            // The title is translated at load time, after TraductionsForm has run in the
            // constructor.
            this.Text = Shared.Standard.mcmyCAD.Traduction2("formConditionAddCondition", "", "", "", "", "", "");

            // Centres the dialog over its owner. For example, owner X=100 and width 800 with
            // dialog width 400 gives X = 100 + 400 - 200 = 300.
            if (this.Owner != null)
            {
                this.Location = new Point(this.Owner.Location.X + this.Owner.Width / 2 - this.Width / 2,
                                              this.Owner.Location.Y + this.Owner.Height / 2 - this.Height / 2);
            }

            swflVaultName.Text = Shared.PDMVault.Name;
        }

        private void SwfcbConditionType_SelectedValueChanged(object sender, EventArgs e)
        {
            // Guards against having no selected item, since the cast below would fail on null.
            if (swfcbConditionType.SelectedValue == null) { return; }

            // Exactly one of the two panels is shown for a known type. Any other value hides both.
            switch ((Objects.eConditionType)swfcbConditionType.SelectedValue)
            {
                case Objects.eConditionType.VARIABLE:
                    swfpVariablePanel.Show();
                    swfpEmplacementPanel.Hide();
                    break;
                case Objects.eConditionType.LOCATION:
                    swfpEmplacementPanel.Show();
                    swfpVariablePanel.Hide();
                    break;
                default:
                    swfpVariablePanel.Hide();
                    swfpEmplacementPanel.Hide();
                    break;
            }
        }

        private void SwfbEmplacementFolder_Click(object sender, EventArgs e)
        {
            IEdmFolder5 varCurrentFolder;
            string folderPath;

            // Opens the vault's folder browser parented to this window. A null result leaves the
            // current text unchanged.
            varCurrentFolder = Shared.PDMVault.BrowseForFolder(this.Handle.ToInt32(), Shared.Standard.mcmyCAD.Traduction2("formConditionSelectFolderCondition", "", "", "", "", "", ""));
            if (varCurrentFolder == null) { return; }

            folderPath = varCurrentFolder.LocalPath;


            // The root folder (ID 1) is stored as empty text, which the add handler turns back
            // into the root path.
            if (varCurrentFolder.ID == 1)
            {
                swftbEmplacementFolderName.Text = "";
            }
            else
            {
                // Same root-stripping as in the editing constructor, producing the relative path
                // the add handler expects.
                string currentValue = Shared.PDMVault.RootFolderPath + Path.DirectorySeparatorChar;
                int index = folderPath.IndexOf(currentValue);
                swftbEmplacementFolderName.Text = folderPath.Remove(index, currentValue.Length);
            }

        }

        private bool IsConditionValid()
        {
            bool isValid = true;

            // Clears earlier errors first, so fields the user has corrected stop showing a
            // message.
            swfepConditionName.SetError(swftbConditionName, string.Empty);
            swfepVariableProperty.SetError(cfnPropertyVariableName, string.Empty);

            if (string.IsNullOrEmpty(swftbConditionName.Text))
            {
                string msg = Shared.Standard.mcmyCAD.Traduction2("formConditionErrNameRequired", "", "", "", "", "", "");
                swfepConditionName.SetError(swftbConditionName, msg);
                isValid = false;
            }

            // A variable name is required only for VARIABLE conditions. Location validity is
            // checked later, in the add handler, by resolving the folder. Both checks always run,
            // so several errors can appear at once.
            if ((Objects.eConditionType)swfcbConditionType.SelectedValue == Objects.eConditionType.VARIABLE &&
                string.IsNullOrEmpty(cfnPropertyVariableName.TextValue))
            {
                string msg = Shared.Standard.mcmyCAD.Traduction2("formConditionErrPropertyRequired", "", "", "", "", "", "");
                swfepVariableProperty.SetError(cfnPropertyVariableName, msg);
                isValid = false;
            }

            // False if either check failed. The caller then aborts without building a condition.
            return isValid;
        }

    }
}
