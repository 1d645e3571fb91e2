/*
 * Edits one publish task's configuration in a WinForms control: the user picks SharePoint or
 * my3DViewer as the target, enters and tests credentials, then sets the folder, naming and
 * variable options. LoadData must run first and after the control has a Parent. It stores the
 * vault, Standard and host OK button, fills the controls from the serialized configuration, binds
 * them back to it, then runs the lock and resize helpers. The validation flags, the SharePoint
 * context and the access token are shared state that UserPanelLock, OkButtonLock and
 * TestButtonDesignChange read to enable panels and the OK button. StoreData serializes the edited
 * configuration back to a string.
 */
#region References

using CardActions;
using myPDMStandard2013;
using System.Windows.Forms;
using System.Collections.Generic;
using EPDM.Interop.epdm;
using System.IO;
using System.Runtime.InteropServices;
using System.Linq;
using System.Net;
using Publish.Client;
using System;
using System.Threading.Tasks;
using Microsoft.SharePoint.Client;

#endregion

namespace Publish.Controls
{
    using System.Drawing;

    public partial class ucPublishOptions : UserControl
    {
        //Members
        bool showPassword = false;
        /// <summary>
        /// Read from XMLVersion.xml in LoadData and false unless that file enables my3DViewer;
        /// M3DVLock, SaveFileURLLock and TestConnexionButtonLock use it to keep the my3DViewer
        /// inputs disabled.
        /// </summary>
        bool m3dvEnabled = false;
        /// <summary>
        /// Backing fields read directly by the lock helpers; they are assigned through the
        /// properties below so the test button's image and text follow each change.
        /// </summary>
        bool my3DViewerCredsValidated = false;
        bool sharepointCredsValidated = false;
        /// <summary>
        /// Set only after a SharePoint query has succeeded in TestSPConnexion, handed to
        /// SPFolderDialog, and cleared by ResetSPValidation.
        /// </summary>
        string accessToken = "";
        /// <summary>
        /// Non-null only while the SharePoint credentials are accepted; OkButtonLock, UserPanelLock
        /// and the folder button all treat null as "not connected".
        /// </summary>
        ClientContext context = null;
        /// <summary>
        /// Built in OnLoad, so the ShowPassword setter can only run after the control has loaded.
        /// </summary>
        Button swfbEyeM3DV;
        /// <summary>
        /// The host dialog's OK button passed to LoadData; OkButtonLock does nothing while it is
        /// null.
        /// </summary>
        Button okButton;
        /// <summary>
        /// Supplies translations and logging, so Translate, TestButtonDesignChange and the
        /// connection tests need LoadData to have run.
        /// </summary>
        Standard standard = null;
        IEdmVault5 edmVault = null;
        /// <summary>
        /// Holds the Configuration object that the bindings and TextChanged handlers write into and
        /// that StoreData serializes.
        /// </summary>
        PublishConfigurationManagement<PublishConfigData> TaskOptions = null;

        //Functions

        [DllImport("user32.dll", EntryPoint = "SendMessage")]
        static extern nint SendMessage(nint hWnd, int msg, nint wp, nint lp);

        /// <summary>
        /// The setter keeps the eye icon and the masking in step: index 1 and 0 match the
        /// eyeEnabled and eyeDisabled keys of swfilEyesIcon.
        /// </summary>
        internal bool ShowPassword
        {
            get { return showPassword; }
            set
            {
                showPassword = value;

                swfbEyeM3DV.ImageIndex = showPassword ? 1 : 0;
                // A PasswordChar of '\0' shows the text as typed; '*' masks it again.
                swftbM3DVPassword.PasswordChar = showPassword ? '\0' : '*';
            }
        }

        /// <summary>
        /// Besides updating the flag, this enables the button that opens the SharePoint URL, so
        /// that link only works after a successful test.
        /// </summary>
        private bool SharepointCredsValidated
        {
            get => sharepointCredsValidated;
            set
            {
                sharepointCredsValidated = value;
                swfbSharePointLink.Enabled = sharepointCredsValidated;
                TestButtonDesignChange();
            }
        }

        private bool My3DViewerCredsValidated
        {
            get => my3DViewerCredsValidated;
            set
            {
                my3DViewerCredsValidated = value;
                TestButtonDesignChange();
            }
        }

        /// <summary>
        /// The Syncfusion message box settings are static, so they apply to every MessageBoxAdv the
        /// process shows, not only this control's.
        /// </summary>
        public ucPublishOptions()
        {
            InitializeComponent();

            Syncfusion.Licensing.SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY");

            // Sets a theme for Syncfusion MessageBox
            Syncfusion.Windows.Forms.MessageBoxAdv.MessageBoxStyle = Syncfusion.Windows.Forms.MessageBoxAdv.Style.Metro;
            Syncfusion.Windows.Forms.MessageBoxAdv.CanResize = false; // Sets a sizing for Message box
            Syncfusion.Windows.Forms.MessageBoxAdv.Office2016Theme = Syncfusion.Windows.Forms.Office2016Theme.Colorful;
            // This second assignment replaces the Metro style set above, so Office2016 with the
            // Colorful theme is what MessageBoxAdv uses.
            Syncfusion.Windows.Forms.MessageBoxAdv.MessageBoxStyle = Syncfusion.Windows.Forms.MessageBoxAdv.Style.Office2016;
            this.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        }

        /// <summary>
        /// Adds the eye button inside the password box here rather than in the designer file, sized
        /// from the box's client area once it exists.
        /// </summary>
        protected override void OnLoad(EventArgs e)
        {
            swfbEyeM3DV = new Button();
            // The button is 25 pixels wide and two pixels taller than the client area, placed at
            // its right edge one pixel up so it covers the full inner height.
            swfbEyeM3DV.Size = new Size(25, swftbM3DVPassword.ClientSize.Height + 2);
            swfbEyeM3DV.Location = new Point(swftbM3DVPassword.ClientSize.Width - swfbEyeM3DV.Width, -1);
            swfbEyeM3DV.Cursor = Cursors.Default;
            swfbEyeM3DV.ImageList = swfilEyesIcon;
            swfbEyeM3DV.Text = "";
            swfbEyeM3DV.FlatStyle = FlatStyle.Flat;
            swfbEyeM3DV.FlatAppearance.BorderSize = 0;
            swfbEyeM3DV.BackColor = swftbM3DVPassword.BackColor;
            swfbEyeM3DV.ImageIndex = 0;
            // Pressing flips ShowPassword and releasing always sets it false; from the masked
            // state this shows the password only while the mouse is held down.
            swfbEyeM3DV.MouseDown += swfbEye_MouseDown;
            swfbEyeM3DV.MouseUp += swfbEye_MouseUp;

            // Being a child of the text box, the button moves and hides with it.
            swftbM3DVPassword.Controls.Add(swfbEyeM3DV);
            // Reading Handle creates the text box's native window if needed; the button width is
            // shifted into the high 16 bits of the last argument.
            SendMessage(swftbM3DVPassword.Handle, 0x00D3, (nint)2, swfbEyeM3DV.Width << 16);

            // Called after the button is added, so Load handlers of the base class already see it.
            base.OnLoad(e);
        }

        private void swfbEye_MouseDown(object sender, MouseEventArgs e)
        {
            ShowPassword = !ShowPassword;
        }

        private void swfbEye_MouseUp(object sender, MouseEventArgs e)
        {
            ShowPassword = false;
        }

        /// <summary>
        /// Must be called before StoreData and before any handler that reads standard or
        /// TaskOptions; it also sets the static PDMVault and Standard on PublishShared for other
        /// code to use.
        /// </summary>
        public void LoadData(string serializedSetting, IEdmVault5 edmVault, Standard myPDMStandard, string name, string general_VersionSWUsed, Button okButton)
        {
            this.edmVault = edmVault;
            // The cast throws InvalidCastException if the vault object is not an EdmVault5.
            PublishShared.PDMVault = (EdmVault5)edmVault;

            standard = myPDMStandard;
            PublishShared.Standard = myPDMStandard;

            this.okButton = okButton;

            var xmlVersionFile = PublishShared.GetXMLSettings("XMLVersion.xml");
            if (xmlVersionFile != null)
            {
                var xmlVaultNode = xmlVersionFile.SelectSingleNode("//Publish-my3DViewer[1]");

                // With no Publish-my3DViewer node the value falls back to "false"; bool.Parse
                // accepts only true or false in any case.
                m3dvEnabled = bool.Parse(xmlVaultNode?.Attributes["Enabled"].Value ?? "false");
            }

            //load variableList
            IEdmVariableMgr5 vault = (IEdmVariableMgr5)edmVault;
            IEdmPos5 pos = null;
            // The leading empty entry lets the combo box offer "no variable" as its first choice.
            List<string> variableList = new List<string>
            {
                ""
            };

            //Get first variable position
            pos = vault.GetFirstVariablePosition();

            //As long as var position is not null...
            while (!pos.IsNull)
            {
                //Get the variable
                IEdmVariable5 currentVar = vault.GetNextVariable(pos);
                //Add the variable to the list
                if (standard.mcPdm.isFreeVariable(currentVar)) { variableList.Add(currentVar.Name); }

            }

            // The combo box gets its items through a BindingSource over a copy of the list, so
            // later changes to variableList are not shown.
            BindingSource DSlistVar = new BindingSource();
            DSlistVar.DataSource = variableList.ToArray();

            swfcmbSaveFileURL.DataSource = DSlistVar;

            // A new manager is created on each call, so a second LoadData discards unsaved edits
            // and reloads from serializedSetting.
            TaskOptions = new PublishConfigurationManagement<PublishConfigData>();
            TaskOptions.LoadConfigurationFromConfigString(serializedSetting);

            // --- Task options - configuration : concat filename - source file name
            cfnSourceFileName.mcShowFirstSonVar = true;
            cfnSourceFileName.mcShowFixValue = true;
            cfnSourceFileName.mcShowPDMVar = true;
            cfnSourceFileName.mcShowPDMVarFolder = true;
            cfnSourceFileName.mcShowSysVar = true;
            cfnSourceFileName.mcShowListCounter = true;
            cfnSourceFileName.loadData((IEdmVault11)edmVault, (int)myPDMStandard.iLanguage);
            cfnSourceFileName.TextValueWithIDCounter = TaskOptions.Configuration.CfnSourceFileName;

            // --- Task options - configuration : concat filename - source file location
            cfnSourceFileLocation.mcShowFirstSonVar = true;
            cfnSourceFileLocation.mcShowFixValue = true;
            cfnSourceFileLocation.mcShowPDMVar = true;
            cfnSourceFileLocation.mcShowPDMVarFolder = true;
            cfnSourceFileLocation.mcShowSysVar = true;
            cfnSourceFileLocation.mcShowListCounter = true;
            cfnSourceFileLocation.loadData((IEdmVault11)edmVault, (int)myPDMStandard.iLanguage);
            cfnSourceFileLocation.TextValueWithIDCounter = TaskOptions.Configuration.CfnSourceFileLocation;

            // --- Task options - configuration : concat filename - SharePoint location
            cfnSharePointLocation.mcShowFirstSonVar = true;
            cfnSharePointLocation.mcShowFixValue = true;
            cfnSharePointLocation.mcShowPDMVar = true;
            cfnSharePointLocation.mcShowPDMVarFolder = true;
            cfnSharePointLocation.mcShowSysVar = true;
            cfnSharePointLocation.mcShowListCounter = true;
            cfnSharePointLocation.loadData((IEdmVault11)edmVault, (int)myPDMStandard.iLanguage);
            cfnSharePointLocation.TextValueWithIDCounter = TaskOptions.Configuration.CfnSharePointCustomLocation;

            // --- Clear data bindings before setting new ones
            swfcbFindFileBySourceFile.DataBindings.Clear();
            swfcbSaveFileURL.DataBindings.Clear();
            swftbAppId.DataBindings.Clear();
            swftbThumbprint.DataBindings.Clear();
            swftbTenantId.DataBindings.Clear();
            swfcmbSaveFileURL.DataBindings.Clear();
            swftbM3DVLogin.DataBindings.Clear();
            swftbM3DVPassword.DataBindings.Clear();

            // Each TextChanged handler is detached while the saved value is written, so filling
            // the box does not reset the SharePoint validation or mark my3DViewer credentials as
            // unchecked; it is reattached right after.
            swftbAppId.TextChanged -= swftbAppId_TextChanged;
            swftbAppId.Text = TaskOptions.Configuration.AppId;
            swftbAppId.TextChanged += swftbAppId_TextChanged;

            swftbThumbprint.TextChanged -= swftbThumbprint_TextChanged;
            swftbThumbprint.Text = TaskOptions.Configuration.CertificateThumbprint;
            swftbThumbprint.TextChanged += swftbThumbprint_TextChanged;

            swftbTenantId.TextChanged -= swftbTenantId_TextChanged;
            swftbTenantId.Text = TaskOptions.Configuration.TenantId;
            swftbTenantId.TextChanged += swftbTenantId_TextChanged;

            swftbSPUrl.TextChanged -= swftbSPUrl_TextChanged;
            swftbSPUrl.Text = TaskOptions.Configuration.SharePointURL;
            swftbSPUrl.TextChanged += swftbSPUrl_TextChanged;

            swftbM3DVLogin.TextChanged -= swftbM3DVLogin_TextChanged;
            swftbM3DVLogin.Text = TaskOptions.Configuration.LoginM3DV;
            swftbM3DVLogin.TextChanged += swftbM3DVLogin_TextChanged;

            swftbM3DVPassword.TextChanged -= swftbM3DVPassword_TextChanged;
            swftbM3DVPassword.Text = TaskOptions.Configuration.PasswordM3DV;
            swftbM3DVPassword.TextChanged += swftbM3DVPassword_TextChanged;

            // --- Add data bindings
            swfcbFindFileBySourceFile.DataBindings.Add(new Binding("Checked", TaskOptions.Configuration, "FindFileBySourceFile", false, DataSourceUpdateMode.OnPropertyChanged));
            swfcbSaveFileURL.DataBindings.Add(new Binding("Checked", TaskOptions.Configuration, "SaveFileURL", false, DataSourceUpdateMode.OnPropertyChanged));
            swftbAppId.DataBindings.Add(new Binding("Text", TaskOptions.Configuration, "AppId", false, DataSourceUpdateMode.OnPropertyChanged));
            swftbThumbprint.DataBindings.Add(new Binding("Text", TaskOptions.Configuration, "CertificateThumbprint", false, DataSourceUpdateMode.OnPropertyChanged));
            swftbTenantId.DataBindings.Add(new Binding("Text", TaskOptions.Configuration, "TenantId", false, DataSourceUpdateMode.OnPropertyChanged));
            swftbSPUrl.DataBindings.Add(new Binding("Text", TaskOptions.Configuration, "SharePointURL", false, DataSourceUpdateMode.OnPropertyChanged));
            swfcmbSaveFileURL.DataBindings.Add(new Binding("Text", TaskOptions.Configuration, "SaveFileURLVariableName", false, DataSourceUpdateMode.OnPropertyChanged));
            swftbM3DVLogin.DataBindings.Add(new Binding("Text", TaskOptions.Configuration, "LoginM3DV", false, DataSourceUpdateMode.OnPropertyChanged));
            swftbM3DVPassword.DataBindings.Add(new Binding("Text", TaskOptions.Configuration, "PasswordM3DV", false, DataSourceUpdateMode.OnPropertyChanged));

            // The root path box is not data-bound; setting Text fires
            // swftxbFolderRootPath_TextChanged, which copies it back and re-evaluates the OK
            // button.
            swftxbFolderRootPath.Text = TaskOptions.Configuration.RootSPFolderPath;

            swfttToolTip.SetToolTip(swftxbFolderRootPath, TaskOptions.Configuration.RootSPFolderPath);
            swfttToolTip.SetToolTip(cfnSharePointLocation, standard.mcmyCAD.Traduction2("UcPublishOption.swfttSharePointLocationToolTip", "") ?? "");
            swfttToolTip.SetToolTip(swflbPublicationSharePointLocation, standard.mcmyCAD.Traduction2("UcPublishOption.swfttSharePointLocationToolTip", "") ?? "");

            // Restores the saved flag through the property so the test button already shows the
            // validated state; the live check further down may overwrite it.
            My3DViewerCredsValidated = TaskOptions.Configuration.My3DViewerCredsValidated;

            // Every expand or collapse of these panels reruns UserPanelExpanded, which resizes the
            // host and re-applies visibility and translations.
            upCredentials.mcAfterExpandChange += (sender, expanded) => UserPanelExpanded();
            upTypePublication.mcAfterExpandChange += (sender, expanded) => UserPanelExpanded();
            upSaveFileURL.mcAfterExpandChange += (sender, expanded) => UserPanelExpanded();
            upCustomPathAndVariables.mcAfterExpandChange += (sender, expanded) => UserPanelExpanded();
            upFindFileBySourceFile.mcAfterExpandChange += (sender, expanded) => UserPanelExpanded();

            // The SharePoint radio is checked by default in the designer, so only my3DViewer needs
            // setting; checking it unchecks its sibling and fires
            // swfrbPublishToMy3DViewer_CheckedChanged.
            if (TaskOptions.Configuration.PublishType == PublishType.my3DViewer)
            {
                swfrbPublishToMy3DViewer.Checked = true;
            }

            // Lock helpers run before Translate and CredsPanelResize; CredsPanelResize sets the
            // Parent's size, so the control must already be placed in its host.
            M3DVLock();
            UserPanelLock();
            FindFileBySourceFileLock();
            SaveFileURLLock();

            // Translate control
            this.Translate();
            CredsPanelResize();
            OkButtonLock();
            TestConnexionButtonLock();

            // Try to connect to Sharepoint
            if (swfrbPublishToSharePoint.Checked && !string.IsNullOrWhiteSpace(swftbAppId.Text) && !string.IsNullOrWhiteSpace(swftbThumbprint.Text) && !string.IsNullOrWhiteSpace(swftbTenantId.Text) && !string.IsNullOrWhiteSpace(swftbSPUrl.Text))
            {
                TestSPConnexion(swftbAppId.Text, swftbThumbprint.Text, swftbSPUrl.Text, swftbTenantId.Text);
            }

            // Try to connect to My3DViewer
            if (swfrbPublishToMy3DViewer.Checked && !string.IsNullOrWhiteSpace(swftbM3DVLogin.Text) && !string.IsNullOrWhiteSpace(swftbM3DVPassword.Text))
            {
                // This check is synchronous; a null TokenResponse counts as not validated, and the
                // result replaces the flag restored from the configuration.
                My3DViewerCredsValidated = new M3DPClient(swftbM3DVLogin.Text, swftbM3DVPassword.Text).TokenResponse?.StatusCode == HttpStatusCode.OK;
                UserPanelLock();
                OkButtonLock();
            }
        }

        /// <summary>
        /// Turns the my3DViewer inputs and the save-URL group on or off from m3dvEnabled and the
        /// selected target. Trace: with m3dvEnabled false and SharePoint selected the save-URL
        /// controls stay enabled, with my3DViewer selected they are disabled. UserPanelLock, called
        /// after this in both callers, reassigns upSaveFileURL.Enabled, so its rule decides the
        /// panel itself.
        /// </summary>
        private void M3DVLock()
        {
            swftbM3DVLogin.Enabled = m3dvEnabled;
            swftbM3DVPassword.Enabled = m3dvEnabled;
            swfbTestConnexion.Enabled = m3dvEnabled && swfrbPublishToMy3DViewer.Checked;
            swflbM3DVCredentials.Enabled = m3dvEnabled;
            swflbLoginM3DV.Enabled = m3dvEnabled;
            swflbPasswordM3DV.Enabled = m3dvEnabled;

            upSaveFileURL.Enabled = swfrbPublishToMy3DViewer.Checked ? m3dvEnabled : true;
            swfcmbSaveFileURL.Enabled = swfrbPublishToMy3DViewer.Checked ? m3dvEnabled : true;
            swfcbSaveFileURL.Enabled = swfrbPublishToMy3DViewer.Checked ? m3dvEnabled : true;
            swflbVariablePDM.Enabled = swfrbPublishToMy3DViewer.Checked ? m3dvEnabled : true;

            // The red "operation disabled" label appears only when my3DViewer is not enabled.
            swflbM3DVLocked.Visible = !m3dvEnabled;
        }

        /// <summary>
        /// Only PublishType and the my3DViewer flag are copied here; the other fields were already
        /// written into the configuration by the bindings and handlers, then everything is
        /// serialized into the returned string.
        /// </summary>
        public string StoreData()
        {
            TaskOptions.Configuration.PublishType = swfrbPublishToSharePoint.Checked ? PublishType.SharePoint : PublishType.my3DViewer;
            // The backing field is read directly, so the flag saved is the one the last check or
            // text edit left.
            TaskOptions.Configuration.My3DViewerCredsValidated = my3DViewerCredsValidated;

            string serializedSetting = "";
            TaskOptions.SaveConfigurationToConfigString(ref serializedSetting);

            return serializedSetting;
        }

        /// <summary>
        /// Applies translated captions by key through standard.mcmyCAD; it is run from LoadData and
        /// again on every panel expand or collapse.
        /// </summary>
        private void Translate()
        {
            upActionOptions.Text = standard.mcmyCAD.Traduction2("UcPublishOption.upActionOptions", "");
            upTypePublication.Text = standard.mcmyCAD.Traduction2("UcPublishOption.upTypePublication", "");
            swfrbPublishToMy3DViewer.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfrbPublishToMy3DViewer", "");
            swfrbPublishToSharePoint.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfrbPublishToSharePoint", "");
            swflbMicrosoftCreds.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbMicrosoftCreds", "");
            swflbAppId.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbAppId", "");
            swflbThumbprint.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbThumbprint", "");
            swflbTenantId.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbTenantId", "");
            swflbSharePointURL.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbSharePointURL", "");
            upCustomPathAndVariables.Text = standard.mcmyCAD.Traduction2("UcPublishOption.upCustomPathAndVariables", "");
            swflbPublicationLocation.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbPublicationLocation", "");
            swflbPublicationSharePointLocation.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbPublicationSharePointLocation", "");
            swfbMappingVariablesPDMSharePoint.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbMappingVariablesPDMSharePoint", "");
            upSaveFileURL.Text = standard.mcmyCAD.Traduction2("UcPublishOption.upSaveFileURL", "");
            swflbVariablePDM.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbVariablePDM", "");
            upFindFileBySourceFile.Text = standard.mcmyCAD.Traduction2("UcPublishOption.upFindFileBySourceFile", "");
            swflbFileName.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbFileName", "");
            swflbSourceFileLocation.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbSourceFileLocation", "");
            swflbLoginM3DV.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbLoginM3DV", "");
            swflbPasswordM3DV.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbPasswordM3DV", "");
            swflbM3DVCredentials.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbM3DVCredentials", "");
            // The folder-creation info label reuses the same text key as the SharePoint location
            // tooltip.
            swflFolderCreationInfo.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfttSharePointLocationToolTip", "");
            upCredentials.Text = standard.mcmyCAD.Traduction2("UcPublishOption.upCredentials", "");
            swfbTestConnexion.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbTestConnexion.Test", "");
            swflbM3DVLocked.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbM3DVLocked", "");
        }

        /// <summary>
        /// The mapping is replaced only when the dialog returns OK; any other result keeps the
        /// current mapping.
        /// </summary>
        private void swfbMappingVariablesPDMSharePoint_Click(object sender, EventArgs e)
        {
            var frmMappingVariablesPDMSharePoint = new frmMappingVariablesPDMSharePoint((IEdmVault11)edmVault, standard, TaskOptions.Configuration.MappingVariables);
            if (frmMappingVariablesPDMSharePoint.ShowDialog(this) == DialogResult.OK)
            {
                TaskOptions.Configuration.MappingVariables = frmMappingVariablesPDMSharePoint.MappingVariablesArray;
            }
        }

        /// <summary>
        /// Does nothing until a SharePoint connection has succeeded, since the folder dialog needs
        /// the context and access token.
        /// </summary>
        private void swfbSelectSPFolder_Click(object sender, EventArgs e)
        {
            if (context == null)
            {
                return;
            }
            var folderDialog = new SPFolderDialog(accessToken, context, standard, TaskOptions.Configuration);
            // Copies the host form's TopMost setting so the dialog is not hidden behind a top-most
            // host; without a form it is false.
            folderDialog.TopMost = this.FindForm()?.TopMost ?? false;

            if (folderDialog.ShowDialog(this) == DialogResult.OK)
            {
                swftxbFolderRootPath.Text = folderDialog.SelectedPath;
                swfttToolTip.SetToolTip(swftxbFolderRootPath, folderDialog.SelectedPath);

                // The TextChanged handler already copied the text; this line keeps RootSPSite
                // derived from the same value, starting it as empty.
                TaskOptions.Configuration.RootSPFolderPath = swftxbFolderRootPath.Text;
                TaskOptions.Configuration.RootSPSite = "";
                if (!string.IsNullOrWhiteSpace(TaskOptions.Configuration.RootSPFolderPath))
                {
                    var pathSplit = TaskOptions.Configuration.RootSPFolderPath.Split(Path.AltDirectorySeparatorChar, ' ');
                    if (pathSplit.Count() >= 2)
                    {
                        string site = pathSplit[Array.IndexOf(pathSplit, "sites") + 1];
                        TaskOptions.Configuration.RootSPSite = site ?? "";
                    }
                }
                else
                {
                    TaskOptions.Configuration.RootSPSite = "";
                }
            }
        }

        private void swfcbFindFileBySourceFile_CheckedChanged(object sender, EventArgs e)
        {
            FindFileBySourceFileLock();
        }

        private void swfcbCustomPathAndVariables_CheckedChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Any edit to a SharePoint credential drops the current context and token, relocks the
        /// dependent panels and re-checks whether all four fields allow a test.
        /// </summary>
        private void swftbAppId_TextChanged(object sender, EventArgs e)
        {
            ResetSPValidation();
            UserPanelLock();
            TestConnexionButtonLock();
        }

        private void swftbThumbprint_TextChanged(object sender, EventArgs e)
        {
            ResetSPValidation();
            UserPanelLock();
            TestConnexionButtonLock();
        }

        private void swftbTenantId_TextChanged(object sender, EventArgs e)
        {
            ResetSPValidation();
            UserPanelLock();
            TestConnexionButtonLock();
        }

        private void swftbSPUrl_TextChanged(object sender, EventArgs e)
        {
            ResetSPValidation();
            UserPanelLock();
            TestConnexionButtonLock();
        }

        /// <summary>
        /// The concat-file-name controls are not data-bound, so each change is copied into the
        /// configuration by hand.
        /// </summary>
        private void cfnSourceFileName_ucConcatFileName_textChanged(object sender, EventArgs e)
        {
            TaskOptions.Configuration.CfnSourceFileName = cfnSourceFileName.TextValueWithIDCounter;
        }

        private void cfnSourceFileLocation_ucConcatFileName_textChanged(object sender, EventArgs e)
        {
            TaskOptions.Configuration.CfnSourceFileLocation = cfnSourceFileLocation.TextValueWithIDCounter;
        }
        
        private void cfnSharePointLocation_ucConcatFileName_textChanged(object sender, EventArgs e)
        {
            TaskOptions.Configuration.CfnSharePointCustomLocation = cfnSharePointLocation.TextValueWithIDCounter;
        }

        private void swfcbSaveFileURL_CheckedChanged(object sender, EventArgs e)
        {
            SaveFileURLLock();
        }

        private void swftxbFolderRootPath_TextChanged(object sender, EventArgs e)
        {
            swfttToolTip.SetToolTip(swftxbFolderRootPath, swftxbFolderRootPath.Text);

            TaskOptions.Configuration.RootSPFolderPath = swftxbFolderRootPath.Text;

            OkButtonLock();
        }

        /// <summary>
        /// Editing my3DViewer credentials always marks them as unchecked, so the OK button stays
        /// disabled until the next successful test.
        /// </summary>
        private void swftbM3DVLogin_TextChanged(object sender, EventArgs e)
        {
            My3DViewerCredsValidated = false;
            UserPanelLock();
            OkButtonLock();
            TestConnexionButtonLock();
        }

        private void swftbM3DVPassword_TextChanged(object sender, EventArgs e)
        {
            My3DViewerCredsValidated = false;
            UserPanelLock();
            OkButtonLock();
            TestConnexionButtonLock();
        }

        /// <summary>
        /// Only this radio has a handler, but because the two radios are exclusive it fires on
        /// every switch of target, so all locks, visibility and sizes are refreshed here.
        /// </summary>
        private void swfrbPublishToMy3DViewer_CheckedChanged(object sender, EventArgs e)
        {
            M3DVLock();
            UserPanelLock();
            FindFileBySourceFileLock();
            SaveFileURLLock();
            CredsPanelResize();
            OkButtonLock();
            TestConnexionButtonLock();
            TestButtonDesignChange();
        }

        private void FindFileBySourceFileLock()
        {
            cfnSourceFileLocation.Enabled = swfcbFindFileBySourceFile.Checked;
            cfnSourceFileName.Enabled = swfcbFindFileBySourceFile.Checked;
        }

        /// <summary>
        /// Trace: my3DViewer selected and validated enables OK; SharePoint selected needs both a
        /// live context and a non-blank root folder path, so a connected session with an empty path
        /// still leaves OK disabled.
        /// </summary>
        private void OkButtonLock()
        {
            if (okButton != null)
            {
                okButton.Enabled = ((swfrbPublishToMy3DViewer.Checked && my3DViewerCredsValidated)
                                      || (swfrbPublishToSharePoint.Checked && context != null && !string.IsNullOrWhiteSpace(swftxbFolderRootPath.Text)));
            }
        }

        /// <summary>
        /// For SharePoint the combo follows only its checkbox; for my3DViewer it also requires the
        /// feature to be enabled.
        /// </summary>
        private void SaveFileURLLock()
        {
            if (!swfrbPublishToMy3DViewer.Checked)
            {
                swfcmbSaveFileURL.Enabled = swfcbSaveFileURL.Checked;
                return;
            }

            swfcmbSaveFileURL.Enabled = swfcbSaveFileURL.Checked && m3dvEnabled;
        }

        /// <summary>
        /// Shows the credential group of the selected target and sizes the nested panels around it.
        /// With designer values and the default 3-pixel margins, SharePoint gives 3 + 30 + 3 + 135
        /// + 3 = 174 for swfpPublishType and 174 + 3 + 3 + (27 - 3) = 204 for upCredentials;
        /// my3DViewer gives 139 and 169.
        /// </summary>
        private void CredsPanelResize()
        {
            swfpSharePointCredentials.Visible = swfrbPublishToSharePoint.Checked;
            swfp3DViewerCreds.Visible = !swfrbPublishToSharePoint.Checked;
            upCustomPathAndVariables.Visible = swfrbPublishToSharePoint.Checked;
            upFindFileBySourceFile.Visible = swfrbPublishToSharePoint.Checked;

            Panel swfpVisibleCredsPanel = swfrbPublishToSharePoint.Checked ? swfpSharePointCredentials : swfp3DViewerCreds;

            swfpPublishType.Height = swftlpPublishType.Margin.Top + swftlpPublishType.Size.Height + swftlpPublishType.Margin.Bottom + swfpVisibleCredsPanel.Height + swfpVisibleCredsPanel.Margin.Bottom;
            upCredentials.Height = swfpPublishType.Height + swfpPublishType.Margin.Top + swfpPublishType.Margin.Bottom + (upCredentials.Location.Y - swftlpPublishType.Location.Y);
            // Saving the height as ExpandHight makes a later expand restore this size rather than
            // the designer's 200.
            upCredentials.ExpandHight = upCredentials.Height;

            upCredentials.AllControlLocalize(false);
            // The outer panel is resized both before and after upSaveFileURL is moved to sit right
            // under the credentials panel.
            ResizeTypePublishPanel();

            Point locationUpSaveFileURL = upSaveFileURL.Location;
            locationUpSaveFileURL.Y = upCredentials.Location.Y + upCredentials.Height + upCredentials.Margin.Bottom;

            upSaveFileURL.Location = locationUpSaveFileURL;

            ResizeTypePublishPanel();
        }

        /// <summary>
        /// Sums the visible panel heights, adding the path and source-file panels only for
        /// SharePoint, and fixes the Parent to 700 wide and that total plus 250 high. Setting
        /// minimum and maximum to the same size stops the user from resizing; e.g. a total of 600
        /// gives 700 x 850. Parent must not be null.
        /// </summary>
        private void ResizeTypePublishPanel()
        {
            int totalCollapsibleHeight = upCredentials.Location.Y + upCredentials.Height + upCredentials.Margin.Bottom;
            totalCollapsibleHeight += upSaveFileURL.Height + upSaveFileURL.Margin.Bottom;

            if (swfrbPublishToSharePoint.Checked)
            {
                totalCollapsibleHeight += upCustomPathAndVariables.Height + upCustomPathAndVariables.Margin.Bottom;
                totalCollapsibleHeight += upFindFileBySourceFile.Height + upFindFileBySourceFile.Margin.Bottom;
            }

            int totalHeight = upTypePublication.Location.Y + upTypePublication.Margin.Top + totalCollapsibleHeight + upTypePublication.Margin.Bottom;

            Parent.MinimumSize = new Size(700, totalHeight + 250);
            Parent.MaximumSize = new Size(700, totalHeight + 250);
            Parent.Size = new Size(700, totalHeight + 250);

            upCredentials.AllControlLocalize(false);
        }

        /// <summary>
        /// The path and source-file panels need a live SharePoint context, while the save-URL panel
        /// needs the validation flag of whichever target is selected.
        /// </summary>
        private void UserPanelLock()
        {
            upFindFileBySourceFile.Enabled = swfrbPublishToSharePoint.Checked && context != null;
            upCustomPathAndVariables.Enabled = swfrbPublishToSharePoint.Checked && context != null;
            upSaveFileURL.Enabled = (swfrbPublishToSharePoint.Checked && sharepointCredsValidated)
                || (swfrbPublishToMy3DViewer.Checked && my3DViewerCredsValidated);
        }

        /// <summary>
        /// Runs after any panel expands or collapses; it resizes the host and re-applies which
        /// credential and option panels are visible.
        /// </summary>
        private void UserPanelExpanded()
        {
            ResizeTypePublishPanel();

            swfpSharePointCredentials.Visible = swfrbPublishToSharePoint.Checked;
            swfp3DViewerCreds.Visible = swfrbPublishToMy3DViewer.Checked;
            upCustomPathAndVariables.Visible = swfrbPublishToSharePoint.Checked;
            upFindFileBySourceFile.Visible = swfrbPublishToSharePoint.Checked;

            // Necessary to avoid standard translation not taken into account
            Translate();
        }

        /// <summary>
        /// For SharePoint the test button needs all four fields non-blank; for my3DViewer it needs
        /// login and password plus the feature enabled.
        /// </summary>
        private void TestConnexionButtonLock()
        {
            if (swfrbPublishToSharePoint.Checked)
            {
                swfbTestConnexion.Enabled = !string.IsNullOrWhiteSpace(swftbAppId.Text) && !string.IsNullOrWhiteSpace(swftbThumbprint.Text) && !string.IsNullOrWhiteSpace(swftbTenantId.Text) && !string.IsNullOrWhiteSpace(swftbSPUrl.Text);
                return;
            }

            swfbTestConnexion.Enabled = !string.IsNullOrWhiteSpace(swftbM3DVLogin.Text) && !string.IsNullOrWhiteSpace(swftbM3DVPassword.Text) && m3dvEnabled;
        }

        /// <summary>
        /// When the selected target is validated the button shows the Valid image and the "Modify"
        /// caption, otherwise no image and the "Test" caption.
        /// </summary>
        private void TestButtonDesignChange()
        {
            if ((swfrbPublishToSharePoint.Checked && sharepointCredsValidated) || (swfrbPublishToMy3DViewer.Checked && my3DViewerCredsValidated))
            {
                swfbTestConnexion.Image = Properties.Resources.Valid;
                swfbTestConnexion.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbTestConnexion.Modify", "");
                return;
            }

            swfbTestConnexion.Image = null;
            swfbTestConnexion.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbTestConnexion.Test", "");
        }

        /// <summary>
        /// Goes through the property so the link button is disabled and the test button caption
        /// resets too.
        /// </summary>
        private void ResetSPValidation()
        {
            context = null;
            accessToken = "";
            SharepointCredsValidated = false;
        }

        /// <summary>
        /// Gets a token asynchronously, then checks it with a real query. The continuation is
        /// scheduled on the synchronization context of the calling thread, so this must be called
        /// from the UI thread for the control updates inside it.
        /// </summary>
        private void TestSPConnexion(string appId, string thumbprint, string SPUrl, string tenantId)
        {
            PublishShared.GetAccessToken(appId, thumbprint, SPUrl, tenantId).ContinueWith(accessToken =>
            {
                try
                {
                    // Reading Result rethrows a failed token task as an AggregateException, which
                    // the catch below handles with its InnerException. The URL is read from the
                    // text box when the continuation runs, not from the SPUrl argument.
                    context = PublishShared.GetSharePointContextWithToken(accessToken.Result, swftbSPUrl.Text, "");

                    // Testing an operation with sharepoint that needs credentials, without it the test is missing
                    var web = context.Site;
                    context.Load(web);
                    context.ExecuteQuery();

                    // The token is kept only after the query has succeeded, so a failure leaves
                    // accessToken empty.
                    this.accessToken = accessToken.Result;

                    SharepointCredsValidated = true;
                    // On success the credentials panel collapses and the host is resized to the
                    // shorter layout.
                    upCredentials.Expand = false;
                    upCredentials.AllControlLocalize(false);
                    ResizeTypePublishPanel();

                    var message = standard.mcmyCAD.Traduction2("Publish.ucPublishOption.SuccessConnectionSharepoint");
                    standard.mcmyCAD.myCAD_WriteInLog(message);

                    UserPanelLock();
                    OkButtonLock();
                }
                catch (Exception ex)
                {
                    // Any failure, from the token or the query, drops the context and relocks the
                    // panels and OK button before the message is shown.
                    ResetSPValidation();
                    UserPanelLock();
                    OkButtonLock();
                    var message = standard.mcmyCAD.Traduction2("Publish.ucPublishOption.ErrorConnectionSharepoint", ex.Message);
                    standard.mcmyCAD.myCAD_WriteErrInLog(ex);

                    // When there is an inner exception, as with a failed token task, its message
                    // is shown as details in the Syncfusion box; otherwise a plain MessageBox is
                    // used.
                    if (ex.InnerException != null)
                    {
                        standard.mcmyCAD.myCAD_WriteErrInLog(ex.InnerException);
                        Syncfusion.Windows.Forms.MessageBoxAdv.Show(ParentForm, message, "Publish", new[] { "Ok" }, MessageBoxIcon.Warning, ex.InnerException.Message);
                    }
                    else
                    {
                        MessageBox.Show(ParentForm, message, "Publish", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                }
            }, TaskScheduler.FromCurrentSynchronizationContext());
        }

        /// <summary>
        /// The button has two roles: while the credentials panel is collapsed a click only expands
        /// it, and a click on the expanded panel runs the test for the selected target.
        /// </summary>
        private void swfbTestConnexion_Click(object sender, EventArgs e)
        {
            if (!upCredentials.Expand)
            {
                upCredentials.Expand = true;
                upCredentials.AllControlLocalize(false);
                ResizeTypePublishPanel();
            }
            else
            {
                if (swfrbPublishToSharePoint.Checked)
                {
                    TestSPConnexion(swftbAppId.Text, swftbThumbprint.Text, swftbSPUrl.Text, swftbTenantId.Text);
                    return;
                }

                // The my3DViewer test is synchronous; the token response's status code picks one
                // of four outcomes.
                var TokenResponse = new M3DPClient(swftbM3DVLogin.Text, swftbM3DVPassword.Text).TokenResponse;

                if (TokenResponse?.StatusCode == HttpStatusCode.OK)
                {
                    var message = standard.mcmyCAD.Traduction2("UcPublishOption.my3DViewer.SuccessConnectionMy3DViewer");
                    standard.mcmyCAD.myCAD_WriteInLog(message);

                    My3DViewerCredsValidated = true;
                    upCredentials.Expand = false;
                    upCredentials.AllControlLocalize(false);
                    ResizeTypePublishPanel();

                    UserPanelLock();
                    OkButtonLock();
                }
                else if (TokenResponse?.StatusCode == HttpStatusCode.Unauthorized)
                {
                    var message = standard.mcmyCAD.Traduction2("UcPublishOption.my3DViewer.ErrorConnectionMy3DViewerUnauthorized");
                    MessageBox.Show(ParentForm, message, "Publish", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
                else if (TokenResponse != null)
                {
                    var message = standard.mcmyCAD.Traduction2("UcPublishOption.my3DViewer.ErrorConnectionMy3DViewerUnknown", TokenResponse.StatusDescription, TokenResponse.StatusCode.ToString());
                    MessageBox.Show(ParentForm, message, "Publish", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else // if TokenResponse == null
                {
                    var message = standard.mcmyCAD.Traduction2("ublish.ErrorMsgBasicException");
                    MessageBox.Show(ParentForm, message, "Publish", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        /// <summary>
        /// Return the site along with the name of the last element in the path.
        /// Example with "https://contoso.sharepoint.com/sites/siteName/folder/subFolder/fileName.ext": "siteName/.../fileName.ext"
        /// Example with "https://contoso.sharepoint.com/sites/siteName": "siteName/.../siteName"
        /// </summary>
        /// <param name="sitePath"></param>
        /// <returns></returns>
        private string ShortenSitePath(string sitePath)
        {
            string shortenSitePath = "";
            if (string.IsNullOrWhiteSpace(sitePath))
            {
                return shortenSitePath;
            }

            // Splits on '/' and spaces like swfbSelectSPFolder_Click, so a space in the last
            // segment shortens it further: ".../sites/Eng/Shared Documents" returns
            // "Eng/.../Documents".
            var pathSplit = sitePath.Split(Path.AltDirectorySeparatorChar, ' ');
            if (pathSplit.Count() >= 2)
            {
                string website = pathSplit[Array.IndexOf(pathSplit, "sites") + 1];
                string lastElement = pathSplit.Last();
                shortenSitePath = $"{website ?? ""}/.../{lastElement}";
            }

            return shortenSitePath;
        }

        private void swfbSharePointLink_Click(object sender, EventArgs e)
        {
            // Starts the default handler for the URL text; the button is enabled only after the
            // SharePoint credentials were accepted.
            System.Diagnostics.Process.Start(swftbSPUrl.Text);
        }
    }
}
