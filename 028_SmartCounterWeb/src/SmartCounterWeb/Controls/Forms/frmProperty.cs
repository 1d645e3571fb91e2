/*
 * Builds one field value for the caller from four mutually exclusive sources chosen by radio
 * buttons: fixed text, a SolidWorks custom property, an ePDM variable, or an ePDM variable of the
 * parent folder. When a logged-in vault is passed in, the constructor fills both ePDM combo boxes
 * with the vault's variable names. The Load event fills the SolidWorks combo from a properties.txt
 * file whose folder is found in the registry. On OK the choice is encoded into the public Value
 * field, which the caller reads after the dialog closes with DialogResult.OK.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Windows.Forms;
using EPDM.Interop.epdm;
using Microsoft.Win32;
using NLog;
using BelsaZo;

namespace SmartCounterWeb.Controls.Forms
{
    public partial class frmProperty : Form
    {
        private static readonly Logger Logger = LogManager.GetCurrentClassLogger();
        /// <summary>
        /// Result read by the caller; it stays empty if the dialog is cancelled or no source radio
        /// button is checked.
        /// </summary>
        public string Value = "";
        public string Version = "";
        private List<string> stPropertiesPDM = new List<string>();

        public frmProperty(IEdmVault5 edmVault5 = null)
        {
            InitializeComponent();

            // Without a vault or a login, the parent-folder option is disabled and the variable
            // list stays empty, so both ePDM combos end up with no items.
            if (edmVault5 != null && edmVault5.IsLoggedIn)
            {
                var edmVarMgr = (IEdmVariableMgr5)edmVault5;
                IEdmPos5 mpos = edmVarMgr.GetFirstVariablePosition();
                // GetNextVariable advances mpos, so the loop ends once the position becomes null
                // after the last variable.
                while (!mpos.IsNull)
                {
                    var variable = edmVarMgr.GetNextVariable(mpos);
                    this.stPropertiesPDM.Add(variable.Name);
                }
            }
            else
            {
                this.swfrbRefPDMFolderProperty.Enabled = false;
                this.swfcbRefPDMFolderProperty.Enabled = false;
            }

            this.swfcbRefDocProperty.Items.AddRange(this.stPropertiesPDM.ToArray());
            this.swfcbRefPDMFolderProperty.Items.AddRange(this.stPropertiesPDM.ToArray());

        }

        private void frmProperty_Load(object sender, EventArgs e)
        {
            this.FillPropertiesList();
        }

        private void FillPropertiesList()
        {
            try
            {
                this.swfcbProperty.Items.Clear();
                var propFilePathName = this.GetPropertiesPathName();
                if (File.Exists(propFilePathName))
                {
                    using (StreamReader streamReader = new StreamReader(propFilePathName))
                    {
                        var content = streamReader.ReadToEnd();
                        // Splitting with StringSplitOptions.None keeps empty entries, so a file
                        // that ends with a newline yields an empty last item in the combo.
                        this.swfcbProperty.Items.AddRange(content.Split(new string[] { Environment.NewLine }, StringSplitOptions.None));
                        streamReader.Close();
                    }
                }

            }
            catch (Exception ex)
            {
                // Read failures are only logged, which leaves the SolidWorks combo empty.
                Logger.Error(ex);
            }
        }

        /// <summary>
        /// Returns the full path of properties.txt in the folder taken from the SolidWorks registry
        /// setting. It returns an empty string when no checked version has a folder, when the file
        /// is missing, or when anything throws.
        /// </summary>
        public string GetPropertiesPathName()
        {
            var propFolder = "";
            var propFilePathName = "";
            var oldestVersion = "2017";
            try
            {
                Logger.Info("Checking registry keys to fill properties.");
                var nbVersion = int.Parse(Shared.Version) - int.Parse(oldestVersion);
                // Scans from Shared.Version down to 2017 inclusive and stops at the first version
                // with a non-blank folder value. For example, Version "2020" gives nbVersion 3 and
                // checks 2020, 2019, 2018 and 2017; a version below 2017 makes nbVersion negative,
                // so nothing is checked.
                for (int i = 0; i <= nbVersion; i++)
                {
                    var checkedVersion = (int.Parse(Shared.Version) - i).ToString();
                    Logger.Info("Checking solidworks version : {0}", checkedVersion);
                    var regkey = @"HKEY_CURRENT_USER\Software\SolidWorks\SolidWorks " + checkedVersion + @"\ExtReferences";
                    Logger.Debug("Reg Key checked : {0}", regkey);
                    propFolder = (string)Registry.GetValue(regkey, "Custom Property Folders", "");

                    if (!string.IsNullOrWhiteSpace(propFolder))
                    {
                        Logger.Info("Properties found for version : {0}", checkedVersion);
                        break;
                    }
                    else
                    {
                        Logger.Info("No properties found for version : {0}", checkedVersion);
                    }
                }
                if (string.IsNullOrWhiteSpace(propFolder))
                {
                    Logger.Info("No properties found for all versions checked.");
                    return "";
                }
                propFilePathName = Path.Combine(propFolder, "properties.txt");
                return File.Exists(propFilePathName) ? propFilePathName : "";
            }
            catch (Exception ex)
            {
                Logger.Error(ex);
                return "";
            }
        }

        private void swfbCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void swfbApply_Click(object sender, EventArgs e)
        {
            // The first checked radio button decides the encoding: SolidWorks property Material
            // becomes <SW:Material>, and the two ePDM options use the EPDM and EPDMF prefixes.
            // Combo text is used as typed, even when it is empty.
            if (this.swfrbValue.Checked) {
                this.Value = this.swftbValue.Text;
            }else if (this.swfrbProperty.Checked)
            {                
                this.Value = "<SW:" + this.swfcbProperty.Text + ">";
            }
            else if (this.swfrbRefDocProperty.Checked)
            {                
                this.Value = "<EPDM:" + this.swfcbRefDocProperty.Text + ">";
            }
            else if (this.swfrbRefPDMFolderProperty.Checked)
            {               
                this.Value = "<EPDMF:" + this.swfcbRefPDMFolderProperty.Text + ">";
            }

            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        /// <summary>
        /// Disables all four inputs; each CheckedChanged handler calls it first and then re-enables
        /// only the input that belongs to its own radio button.
        /// </summary>
        private void EnableControls()
        {
            this.swftbValue.Enabled = false;
            this.swfcbProperty.Enabled = false;
            this.swfcbRefDocProperty.Enabled = false;
            this.swfcbRefPDMFolderProperty.Enabled = false;
        }

        private void swfrbValue_CheckedChanged(object sender, EventArgs e)
        {
            this.EnableControls();
            this.swftbValue.Enabled = true;
        }

        private void swfrbProperty_CheckedChanged(object sender, EventArgs e)
        {
            this.EnableControls();
            this.swfcbProperty.Enabled = true;
        }

        private void swfrbRefDocProperty_CheckedChanged(object sender, EventArgs e)
        {
            this.EnableControls();
            this.swfcbRefDocProperty.Enabled = true;
        }

        private void swfrbRefPDMFolderProperty_CheckedChanged(object sender, EventArgs e)
        {
            this.EnableControls();
            this.swfcbRefPDMFolderProperty.Enabled = true;
        }
    }
}
