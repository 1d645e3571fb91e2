/*
 * Edits one DTPRule object in place, which the caller supplies and then reads back. The
 * constructor hides the tab strip, translates the form and picks Add or Modify captions. On load,
 * the condition combo boxes are filled from enum dictionaries and the text fields are data-bound
 * to the rule. The rule type combo then switches which tab page shows the matching inputs. On
 * submit, the combo selections and a cleaned path are copied into the rule, and the dialog closes
 * with OK only if a name was entered. Bound fields write into the rule as they are edited, so
 * Cancel does not restore earlier values.
 */
using DragToPDM.Helper;
using DragToPDM.Models;
using static DragToPDM.Models.Conditions;
using EPDM.Interop.epdm;
using myPDMStandard2013;
using System;
using System.ComponentModel.Design;
using System.Drawing;
using System.Windows.Forms;

namespace DragToPDM.Windows
{
    public partial class RuleSettings : Form
    {
        /// <summary>
        /// Chooses which translated title and submit-button caption the constructor applies.
        /// </summary>
        public enum RuleSetting
        {
            Add,
            Modify
        }
        readonly IEdmVault15 _vault15;
        readonly DTPRule _rule;
        RuleSetting usedSetting;
        /// <summary>
        /// Counts clicks on the develop panel. Once it passes 15, the office property list is
        /// reloaded with O_Properties(true).
        /// </summary>
        int _devclick;

        public RuleSettings(IEdmVault15 vault15, RuleSetting setting, DTPRule rule)
        {
            InitializeComponent();
            // Every tab page sits at the same bounds (4,5,536,30). Clipping the control to that
            // rectangle hides the one-pixel tab strip, so the pages act as a panel switched only
            // through ComboBox_Type.
            TabControl_Types.Region = new Region(new RectangleF(TabPage_Always.Left, TabPage_Always.Top, TabPage_Always.Width, TabPage_Always.Height));
            _vault15 = vault15;
            _rule = rule;
            // Translation runs first so that the mode-specific captions set below replace the
            // generic translated texts.
            _SharedDragToPDM.Standard.mcmyCAD.TraductionsForm(this, this, null);
            usedSetting = setting;
            switch (setting)
            {
                case RuleSetting.Add:
                    this.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.RuleSettings.TextAdd","","","","","","");
                    Button_Submit.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.Button_Submit.TextAdd","","","","","","");
                    break;
                case RuleSetting.Modify:
                     this.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.RuleSettings.TextModify","","","","","","");
                    Button_Submit.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.Button_Submit.TextModify","","","","","","");
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Sealing the override means the assignment to Text in the constructor cannot reach a
        /// derived override.
        /// </summary>
        public override sealed string Text
        {
            get { return base.Text; }
            set { base.Text = value; }
        }

        private void RuleSettings_Load(object sender, EventArgs e)
        {
            try
            {
                // Shows the vault name to the left of the backslash label, in front of the
                // vault-relative path.
                Label_Path.Text = _vault15.Name;
                // The enum dictionary's keys are display texts and its values are enum numbers.
                // That is why SelectedValue is always set with Convert.ToInt32 below.
                var x_RuleType = new BindingSource(EnumHelper.GetEnumAsDictionary(typeof(E_RuleType),_SharedDragToPDM.Standard), null);
                ComboBox_Type.ValueMember = "Value";
                ComboBox_Type.DisplayMember = "Key";
                ComboBox_Type.DataSource = x_RuleType;

                TextBox_Name.DataBindings.Add(new Binding("Text", _rule, "Name"));
                TextBox_Description.DataBindings.Add(new Binding("Text", _rule, "Description"));
                // Setting SelectedValue raises SelectedIndexChanged, which selects the matching
                // tab page and minimum size for the stored rule type.
                ComboBox_Type.SelectedValue = Convert.ToInt32(_rule.RuleType);
                CheckBox_AskUser.DataBindings.Add(new Binding("Checked", _rule, "AskUser"));

                // The path box is read-only here; only Button_Search_Click puts a new folder into
                // it.
                ucConcatFileName.Enabled = false;
                ucConcatFileName.TextValue = _rule.Path;

                //PathFileType
                TextBox_FT_Types.DataBindings.Add(new Binding("Text", _rule, "FT_Value"));

                //SWP
                var x_SWCondition = new BindingSource(EnumHelper.GetEnumAsDictionary(typeof(E_SWCondition), _SharedDragToPDM.Standard), null);
                ComboBox_SWP_Condition.ValueMember = "Value";
                ComboBox_SWP_Condition.DisplayMember = "Key";
                ComboBox_SWP_Condition.DataSource = x_SWCondition;
                TextBox_SWP_Name.DataBindings.Add(new Binding("Text", _rule, "SWP_Name"));    
                ComboBox_SWP_Condition.SelectedValue = Convert.ToInt32(_rule.SWP_Condition);
                TextBox_SWP_Value.DataBindings.Add(new Binding("Text", _rule, "SWP_Value"));

                //OFFP
                var x_LIBCondition = new BindingSource(EnumHelper.GetEnumAsDictionary(typeof(E_OCondition),_SharedDragToPDM.Standard), null);
                ComboBox_O_Condition.ValueMember = "Value";
                ComboBox_O_Condition.DisplayMember = "Key";
                ComboBox_O_Condition.DataSource = x_LIBCondition;
                // Lists the office property names; the entry's Value is what gets stored in
                // O_Name.
                ComboBox_O_Name.DataSource = new BindingSource(OfficeProperties.O_Properties(false), null);
                ComboBox_O_Name.ValueMember = "Value";
                ComboBox_O_Name.DisplayMember = "Key";
                // With no stored name, the first list entry stays selected.
                if (!String.IsNullOrEmpty(_rule.O_Name))
                {
                    ComboBox_O_Name.SelectedValue = _rule.O_Name;
                }
                ComboBox_O_Condition.SelectedValue = Convert.ToInt32(_rule.O_Condition);
                TextBox_O_Value.DataBindings.Add(new Binding("Text", _rule, "O_Value"));

                //Path FN
                TextBox_FN.DataBindings.Add(new Binding("Text", _rule, "FN_Value"));
                //Path FP
                TextBox_FP.DataBindings.Add(new Binding("Text", _rule, "FP_Value"));
            }
            catch (Exception ex)
            {
                // Any failure is only logged, and the dialog still opens with whatever was bound
                // before the error.
                _SharedDragToPDM.Standard.myCAD_WriteInLog("Error in Loading:" + ex.Message);
            }
        }

        private void Button_Submit_Click(object sender, EventArgs e)
        {
            try
            {
                //converting
                _rule.RuleType = (E_RuleType)ComboBox_Type.SelectedValue;
                // The combo selections are not data-bound, so they are cast back to their enums
                // and copied into the rule here.
                _rule.SWP_Condition = (E_SWCondition)ComboBox_SWP_Condition.SelectedValue;
                _rule.O_Condition = (E_OCondition)ComboBox_O_Condition.SelectedValue;
                // Turns each of < > : " / ? * into an underscore but keeps backslashes as folder
                // separators. For example, "Parts/A?" becomes "Parts_A_".
                _rule.Path = ucConcatFileName.TextValueWithIDCounter.Replace("<", "_").Replace(">", "_").Replace(":", "_").Replace("\"", "_").Replace("/", "_").Replace("?", "_").Replace("*", "_");
                _rule.O_Name = ComboBox_O_Name.SelectedValue.ToString();

                // The rule fields above are already written even when the name is empty. In that
                // case the dialog stays open and shows a message.
                if(!String.IsNullOrEmpty(TextBox_Name.Text))
                {
                    DialogResult = DialogResult.OK;
                    Close();
                }
                else
                    MessageBox.Show(_SharedDragToPDM.Standard.mcmyCAD.Traduction2("ChooseName","","","","","",""));
            }
            catch (Exception ex)
            {
                _SharedDragToPDM.Standard.myCAD_WriteInLog("Error on Saving" + ex.Message);
            }
        }

        private void ComboBox_Type_SelectedIndexChanged(object sender, EventArgs e)
        {
            object selectedValue = ComboBox_Type.SelectedValue;
            // Values that are not int, such as null while the list is empty, leave the current
            // page unchanged.
            if (selectedValue is int)
            {
                switch ((int)selectedValue)
                {
                    case (int)E_RuleType.Always:
                        Linfo.Text = "";
                        TabControl_Types.SelectedTab = TabPage_Always;
                        // Always has no condition inputs, so it uses the designer minimum of 392.
                        // Every other type asks for 422, giving 30 pixels more.
                        SetMinimumsize(600,392);
                        break;
                    case (int)E_RuleType.FileType:
                        Linfo.Text = "";
                        Linfo.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.Extension.Text","","","","","","");
                        TabControl_Types.SelectedTab = TabPage_FileType;
                        SetMinimumsize(600, 422);
                        break;
                    case (int)E_RuleType.SwProperties:
                        Linfo.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.SW.Text","","","","","","");
                        TabControl_Types.SelectedTab = TabPage_SWProperties;
                        SetMinimumsize(600, 422);
                        break;
                     case (int)E_RuleType.OProperties:
                        // Office properties reuse the translated hint text of the SolidWorks
                        // property type.
                        Linfo.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.SW.Text","","","","","","");
                        TabControl_Types.SelectedTab = TabPage_OProperties;
                        SetMinimumsize(600, 422);
                        break;
                    case (int)E_RuleType.FileName:
                        Linfo.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.FileName.Text","","","","","","");
                        TabControl_Types.SelectedTab = TabPage_FileName;
                        SetMinimumsize(600, 422);
                        break;
                    case (int)E_RuleType.FilePath:
                         Linfo.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction2("RuleSettings.Path.Text","","","","","","");
                        TabControl_Types.SelectedTab = TabPage_FilePath;
                        SetMinimumsize(600, 422);
                        break;
                    default:
                        break;
                }
            }

        }
        private void SetMinimumsize(int x , int y)
        {
            this.MinimumSize = new Size(x, y);
        }

        private void ComboBox_SWP_Condition_SelectedValueChanged(object sender, EventArgs e)
        {
            var x_Combo = (ComboBox)sender;
            // Returns early on null, which the combo can report while it has no selection.
            if (x_Combo.SelectedValue == null) return;
            // Exist and Doesnotexist test only for presence, so no comparison value is needed and
            // its box is hidden.
            if ((E_SWCondition)x_Combo.SelectedValue == E_SWCondition.Exist ||
                (E_SWCondition)x_Combo.SelectedValue == E_SWCondition.Doesnotexist)
                TextBox_SWP_Value.Visible = false;
            else
                TextBox_SWP_Value.Visible = true;
        }
        
        private void Button_SWP_Configuration_Click(object sender, EventArgs e)
        {
            // Opens a modal dialog that receives the same rule instance.
            var cps = new PropertiesSettings(_rule,_SharedDragToPDM.Standard);
            cps.ShowDialog();
        }

        private void Button_Search_Click(object sender, EventArgs e)
        {
            try
            {
                // Opens the vault folder browser as a child of this window, rooted at the vault
                // root. It returns null when the user cancels.
                var x_VaultFolder = _vault15.BrowseForFolder2(Handle.ToInt32(),_SharedDragToPDM.Standard.mcmyCAD.Traduction2("SelectFolderToUse","","","","","",""), _vault15.RootFolder, 0);
                if (x_VaultFolder == null) return;

                // Strips the root path and any leading backslashes. For example, root "C:\Vault"
                // with local path "C:\Vault\Parts\A" gives "Parts\A".
                ucConcatFileName.TextValue = x_VaultFolder.LocalPath.Replace(_vault15.RootFolderPath, "").TrimStart('\\');
                // Submit later overwrites this value with the cleaned TextValueWithIDCounter.
                _rule.Path = ucConcatFileName.TextValue;
            }
            catch (Exception ex)
            {
                _SharedDragToPDM.Standard.myCAD_WriteInLog("Error on Searich Folder: " + ex.Message);
            }



        }

        /// <summary>
        /// From the 16th click on, each further click rebuilds the name list from
        /// O_Properties(true).
        /// </summary>
        private void Panel_Develop_Click(object sender, EventArgs e)
        {
            _devclick++;
            if (_devclick > 15)
            {
                ComboBox_O_Name.DataSource = new BindingSource(OfficeProperties.O_Properties(true), null);
                ComboBox_O_Name.ValueMember = "Value";
                ComboBox_O_Name.DisplayMember = "Key";
            }
        }

        /// <summary>
        /// A double-click adds one more to the same counter.
        /// </summary>
        private void Panel_Develop_DoubleClick(object sender, EventArgs e)
        {
            _devclick++;
        }

        private void label1_Click(object sender, EventArgs e)
        {

        }

        private void Panel_Develop_Paint(object sender, PaintEventArgs e)
        {

        }
    }
}
