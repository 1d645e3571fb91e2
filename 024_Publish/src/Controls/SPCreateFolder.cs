/*
 * Lets the user create a folder, or a path of folders, beneath the folder selected in a SharePoint
 * tree view. The constructor keeps the selected node, whose Tag text is the parent folder's
 * server-relative URL and whose TagObject text is handed to the token-based context helper, and
 * shows a preview path. On OK, a fresh context loads the parent folder and its subfolders, rejects
 * a name already present, and asks PublishShared to create the folders. Callers read Successful,
 * FoldersCreated, RootNode and ErrMsg after the form closes.
 */
#region Imports

using System;
using System.Windows.Forms;
using Syncfusion.Windows.Forms.Tools;
using Microsoft.SharePoint.Client;
using myPDMStandard2013;
using myPDMSWManager;
using System.Linq;

#endregion

namespace Publish.Controls
{
    public partial class SPCreateFolder : Form
    {
        #region Declarations

        ClientContext context;
        TreeNodeAdv node;
        Standard standard;

        /// <summary>
        /// Results for the caller; Successful stays false when the dialog is cancelled or OK
        /// returns early.
        /// </summary>
        public Folder[] FoldersCreated;
        public bool Successful;
        public TreeNodeAdv RootNode;

        string accessToken = "";

        public string ErrMsg = "";
        
        #endregion

        public SPCreateFolder(string accessToken, ClientContext clientContext, TreeViewAdv treeView, Standard standard)
        {
            InitializeComponent();

            this.standard = standard;

            this.accessToken = accessToken;

            context = clientContext;
            
            // Later edits re-evaluate this in the TextChanged handler.
            swfbOk.Enabled = !String.IsNullOrEmpty(swftbFolderName.Text);

            node = treeView.SelectedNode;

            // Preview path, e.g. Tag "/sites/a/Docs" with text "New" shows "/sites/a/Docs/New".
            swflbFolderPath.Text = node.Tag.ToString() + "/" + swftbFolderName.Text;
            
            swfbCancel.Click += (sender, e) => this.Close();

            Translate();
        }

        #region Methods

        private void Translate()
        {
            Text = standard.mcmyCAD.Traduction2("UcPublishOption.SPCreateFolder", "", "", "", "", "", "");//TRANSLATE
            swflFolderName.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflFolderName", "", "", "", "", "", "");//TRANSLATE
            swfbCancel.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbCancel", "", "", "", "", "", "");//TRANSLATE
        }
        
        private void swfbOk_Click(object sender, EventArgs e)
        {
            if (node == null)
                return;

            if (node.Tag == null || String.IsNullOrEmpty(node.Tag.ToString()))
                return;

            if (node.TagObject == null || String.IsNullOrEmpty(node.TagObject.ToString()))
                return;

            // A separate context is opened for the node's site and disposed when the click ends,
            // so the context passed in is only a source of credentials.
            using (ClientContext spclientContext = PublishShared.GetSharePointContextWithToken(accessToken, node.TagObject.ToString(), ""))
            {
                spclientContext.Credentials = context.Credentials;

                var web = spclientContext.Web;
                Folder parentFolder;
            
                try
                {
                    // Loading happens inside the try because an unreachable site or a missing
                    // folder fails only at ExecuteQuery; the error text is passed to the
                    // translation as its first argument.
                    spclientContext.Load(web, wb => wb.ServerRelativeUrl);

                    // The first round trip fails fast if the site cannot be reached before any
                    // folder lookup is attempted.
                    spclientContext.ExecuteQuery();

                    parentFolder = web.GetFolderByServerRelativeUrl(node.Tag.ToString());
                    spclientContext.Load(parentFolder);
                    // Loading the subfolder collection is required for the duplicate check below,
                    // which enumerates it locally.
                    spclientContext.Load(parentFolder.Folders);
                    spclientContext.ExecuteQuery();
                }
                catch (Exception ex1)
                {
                    MessageBox.Show(standard.mcmyCAD.Traduction2("UcPublishOption.SPCreateFolderErrorMsg", ex1.Message, "", "", "", "", ""), //TRANSLATE
                        "Publish", MessageBoxButtons.OK, MessageBoxIcon.Error);

                    return;
                }

                // Names are lowered on both sides, so "Reports" is refused when "reports" already
                // exists.
                if (parentFolder.Folders.FirstOrDefault(f => f.Name.ToLower() == swftbFolderName.Text.ToLower()) is object)
                {
                    MessageBox.Show(standard.mcmyCAD.Traduction2("UcPublishOption.SPCreateFolderFolderAlreadyExistMsg", "", "", "", "", "", ""),//TRANSLATE
                        "Publish", MessageBoxButtons.OK, MessageBoxIcon.Warning);

                    return;
                }
            
                // The typed text is treated as a path, so the helper may create several nested
                // folders and return them all.
                Successful = PublishShared.CreateSPFoldersFromPath(standard, spclientContext, parentFolder, swftbFolderName.Text, out FoldersCreated, out ErrMsg);

                if (!Successful)
                {
                    MessageBox.Show(ErrMsg, "Publish", MessageBoxButtons.OK, MessageBoxIcon.Error);

                    return;
                }

                // Set only on success, telling the caller which node the new folders belong under.
                RootNode = node;

                Close();
            }
        }
        
        private void swftbFolderName_TextChanged(object sender, EventArgs e)
        {
            swfbOk.Enabled = !string.IsNullOrWhiteSpace(swftbFolderName.Text);

            if (node == null)
                return;

            swflbFolderPath.Text = node.Tag.ToString() + "/" + swftbFolderName.Text;
        }

        private void SPCreateFolder_Shown(object sender, EventArgs e)
        {
            // Focus is requested on Shown because the text box cannot take focus before the form
            // is visible.
            swftbFolderName.Focus();
        }

        #endregion
    }
}
