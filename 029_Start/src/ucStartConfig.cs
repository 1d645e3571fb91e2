/*
 * Edits a start setting that either opens a link location or runs a program with arguments, stored
 * in a StartModel built from serialized data. LoadData has to run before any handler fires,
 * because the handlers write into startModel.StartSaveLoad.Configuration without a null check.
 * Each of the three ucConcatFileName editors copies its TextValueWithIDCounter into the
 * configuration whenever its text changes. The two radio buttons keep the start type and the
 * expanded panel in step, and StoreData returns the model's serialized form.
 */
using myPDMStandard2013.myPDMPanel;
using System;
using System.Windows.Forms;

namespace Start
{
    public partial class ucStartConfig : UserControl
    {
        /// <summary>
        /// Created by LoadData and null until then; every handler below reads and writes its
        /// Configuration.
        /// </summary>
        StartModel startModel;

        public ucStartConfig()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Builds the model and sets up the three editors the same way: it turns on their variable
        /// menus except the list counter, binds them to the vault and the language, and then fills
        /// them from the saved configuration.
        /// </summary>
        public void LoadData(string serializedData, EPDM.Interop.epdm.EdmVault5 vault, myPDMStandard2013.Standard standard)
        {
            startModel = new StartModel(serializedData, vault, standard);

            cfnLinkPath.mcShowFirstSonVar = true;
            cfnLinkPath.mcShowFixValue = true;
            cfnLinkPath.mcShowPDMVar = true;
            cfnLinkPath.mcShowPDMVarFolder = true;
            cfnLinkPath.mcShowSysVar = true;
            cfnLinkPath.mcShowListCounter = false;
            cfnLinkPath.loadData((EPDM.Interop.epdm.IEdmVault11)vault, (int)standard.iLanguage);
            cfnLinkPath.TextValueWithIDCounter = startModel.StartSaveLoad.Configuration.LinkPathCFN;

            cfnExecutePath.mcShowFirstSonVar = true;
            cfnExecutePath.mcShowFixValue = true;
            cfnExecutePath.mcShowPDMVar = true;
            cfnExecutePath.mcShowPDMVarFolder = true;
            cfnExecutePath.mcShowSysVar = true;
            cfnExecutePath.mcShowListCounter = false;
            cfnExecutePath.loadData((EPDM.Interop.epdm.IEdmVault11)vault, (int)standard.iLanguage);
            cfnExecutePath.TextValueWithIDCounter = startModel.StartSaveLoad.Configuration.ExecutePathCFN;

            cfnExecuteArguments.mcShowFirstSonVar = true;
            cfnExecuteArguments.mcShowFixValue = true;
            cfnExecuteArguments.mcShowPDMVar = true;
            cfnExecuteArguments.mcShowPDMVarFolder = true;
            cfnExecuteArguments.mcShowSysVar = true;
            cfnExecuteArguments.mcShowListCounter = false;
            cfnExecuteArguments.loadData((EPDM.Interop.epdm.IEdmVault11)vault, (int)standard.iLanguage);
            cfnExecuteArguments.TextValueWithIDCounter = startModel.StartSaveLoad.Configuration.ArgsCFN;

            // swfrbLink starts checked in the designer, so only the Execute case needs a change
            // here. Checking swfrbExecute runs its CheckedChanged handler, which collapses the
            // link panel and sets the start type.
            if (startModel.StartSaveLoad.Configuration.eStartType == eStartType.Execute)
            {
                swfrbExecute.Checked = true;
            }

            // Applies the translated texts to this control through the shared standard object.
            standard.mcmyCAD.TraductionsForm(this, this, null);
        }

        /// <summary>
        /// Serializes the model, which already holds every edit the handlers copied into its
        /// configuration.
        /// </summary>
        public string StoreData()
        {
            return startModel.SaveDatas();
        }

        /// <summary>
        /// Only a non-blank folder replaces the link path. Cancelling the dialog leaves the current
        /// value unchanged.
        /// </summary>
        private void swfbLinkPathDialogButton_Click(object sender, EventArgs e)
        {
            using (var folderBrowser = new FolderBrowserDialog())
            {
                if (folderBrowser.ShowDialog() == DialogResult.OK && !string.IsNullOrWhiteSpace(folderBrowser.SelectedPath))
                {
                    cfnLinkPath.TextValueWithIDCounter = folderBrowser.SelectedPath;
                }
            }
        }

        /// <summary>
        /// Only a non-blank chosen file replaces the program path. The finally block disposes of
        /// the dialog even if showing it throws.
        /// </summary>
        private void swfbExecutePathDialogButton_Click(object sender, EventArgs e)
        {
            OpenFileDialog swfOPFilesDialog = new OpenFileDialog()
            {
                Title = Shared.Standard.mcmyCAD.Traduction2("Start.Msg.SelectFile", ""),
                CheckFileExists = true,
                CheckPathExists = true,
                RestoreDirectory = true,
                ReadOnlyChecked = true,
                ShowReadOnly = true,
                Multiselect = false
            };

            try
            {
                if (swfOPFilesDialog.ShowDialog() == DialogResult.OK && !string.IsNullOrWhiteSpace(swfOPFilesDialog.FileName))
                {
                    cfnExecutePath.TextValueWithIDCounter = swfOPFilesDialog.FileName;
                }
            }
            finally
            {
                swfOPFilesDialog?.Dispose();
            }
        }

        /// <summary>
        /// The two radio buttons sit in different panels, so WinForms does not uncheck one when the
        /// other is checked, and this handler does it by hand. Both handlers are detached first so
        /// that changing the other button does not re-enter them, and they are attached again at
        /// the end. Only the transition to checked does anything.
        /// </summary>
        private void swfrbLink_CheckedChanged(object sender, EventArgs e)
        {
            if (swfrbLink.Checked)
            {
                this.swfrbLink.CheckedChanged -= new EventHandler(this.swfrbLink_CheckedChanged);
                this.swfrbExecute.CheckedChanged -= new EventHandler(this.swfrbExecute_CheckedChanged);

                swfrbLink.Checked = true;
                upLinkPath.Expand = true;

                swfrbExecute.Checked = false;
                upExecutePath.Expand = false;

                startModel.StartSaveLoad.Configuration.eStartType = eStartType.Link;

                this.swfrbLink.CheckedChanged += new EventHandler(this.swfrbLink_CheckedChanged);
                this.swfrbExecute.CheckedChanged += new EventHandler(this.swfrbExecute_CheckedChanged);
            }
        }

        /// <summary>
        /// Mirror of swfrbLink_CheckedChanged for the execute mode: it expands the execute panel,
        /// collapses the link panel and records eStartType.Execute.
        /// </summary>
        private void swfrbExecute_CheckedChanged(object sender, EventArgs e)
        {
            if (swfrbExecute.Checked)
            {
                this.swfrbLink.CheckedChanged -= new EventHandler(this.swfrbLink_CheckedChanged);
                this.swfrbExecute.CheckedChanged -= new EventHandler(this.swfrbExecute_CheckedChanged);

                swfrbLink.Checked = false;
                upLinkPath.Expand = false;

                swfrbExecute.Checked = true;
                upExecutePath.Expand = true;

                startModel.StartSaveLoad.Configuration.eStartType = eStartType.Execute;

                this.swfrbLink.CheckedChanged += new EventHandler(this.swfrbLink_CheckedChanged);
                this.swfrbExecute.CheckedChanged += new EventHandler(this.swfrbExecute_CheckedChanged);
            }
        }

        private void cfnLinkPath_ucConcatFileName_textChanged(object sender, EventArgs e)
        {
            startModel.StartSaveLoad.Configuration.LinkPathCFN = cfnLinkPath.TextValueWithIDCounter;
        }

        private void cfnExecuteArguments_ucConcatFileName_textChanged(object sender, EventArgs e)
        {
            startModel.StartSaveLoad.Configuration.ArgsCFN = cfnExecuteArguments.TextValueWithIDCounter;
        }

        private void cfnExecutePath_ucConcatFileName_textChanged(object sender, EventArgs e)
        {
            startModel.StartSaveLoad.Configuration.ExecutePathCFN = cfnExecutePath.TextValueWithIDCounter;
        }

        /// <summary>
        /// Reassigning Expand to its own value passes each panel's current state through its setter
        /// again once the control is shown.
        /// </summary>
        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);

            if (this.Visible && !this.Disposing)
            {
                upLinkPath.Expand = upLinkPath.Expand;
                upExecutePath.Expand = upExecutePath.Expand;
            }
        }

        /// <summary>
        /// A click on either panel checks that panel's radio button, whose CheckedChanged handler
        /// then switches the mode.
        /// </summary>
        private void upLinkPath_MouseClick(object sender, MouseEventArgs e)
        {
            swfrbLink.Checked = true;
        }

        private void upExecutePath_MouseClick(object sender, MouseEventArgs e)
        {
            swfrbExecute.Checked = true;
        }
    }
}
