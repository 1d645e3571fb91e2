/*
 * Lets the user pick a SharePoint folder in a modal dialog. When the dialog is shown, it disables
 * its controls and searches for all sites, adding one root node per site that points at the root
 * folder of the site's "Documents" library. Child folders are fetched the first time a node
 * expands. Each node keeps its server-relative folder URL in Tag and its site URL in TagObject,
 * and later loads use these to open a context on that site. Selecting a node copies its Tag into
 * SelectedPath for the caller, and the create-folder button walks the tree down to the folders it
 * created.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.SharePoint.Client;
using Microsoft.SharePoint.Client.Search.Query;
using myPDMStandard2013;
using Syncfusion.Licensing;
using Syncfusion.Windows.Forms;
using Syncfusion.Windows.Forms.Tools;
using Syncfusion.WinForms.Themes;
using static Microsoft.SharePoint.Client.Web;

namespace Publish.Controls
{
    public class SPFolderDialog : Form
    {
        /// <summary>
        /// Token passed to PublishShared.GetSharePointContextWithToken each time GetSPFolders or
        /// GetAllSPSites opens a per-site context.
        /// </summary>
        private string accessToken = "";
        /// <summary>
        /// Caller's context, used for the site search and as the source of the credentials copied
        /// onto per-site contexts.
        /// </summary>
        private ClientContext context;
        private Standard standard;
        /// <summary>
        /// Server-relative URL of the chosen folder, which the caller reads after an OK close. It
        /// stays empty until a node with a Tag is selected.
        /// </summary>
        public string SelectedPath = "";
        private PublishConfigData publishData;

        private IContainer components;
        private Label swflbSelectFolder;
        private Label swflbSelectedFolder;
        private Button swfbCreateNewFolder;
        private TableLayoutPanel tableLayoutPanel1;
        private Button swfbCancel;
        private Button swfbOk;
        public TreeViewAdv sfwTreeView;
        private ImageList swfilTreeViewImages;
        private PictureBox swfpbLoading;
        private Panel swfpTreePanel;

        public SPFolderDialog(string accessToken,
            ClientContext clientContext,
            Standard standard,
            PublishConfigData publishData)
        {
            // Registration and the theme assembly load run before InitializeComponent creates the
            // Syncfusion tree.
            SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY");
            SkinManager.LoadAssembly(typeof(Office2019Theme).Assembly);
            InitializeComponent();
            context = clientContext;
            this.standard = standard;
            this.publishData = publishData;
            this.accessToken = accessToken;

            // Both buttons only set DialogResult and close, so the caller relies on DialogResult
            // to know whether SelectedPath is a real choice.
            swfbCancel.Click += delegate
            {
                DialogResult = DialogResult.Cancel;
                Close();
            };

            swfbOk.Click += delegate
            {
                DialogResult = DialogResult.OK;
                Close();
            };


            sfwTreeView.ThemeStyle.TreeNodeAdvStyle.Height = 13;
            sfwTreeView.ThemeStyle.TreeNodeAdvStyle.Font = new Font(sfwTreeView.ThemeStyle.TreeNodeAdvStyle.Font.FontFamily,
                11, FontStyle.Regular);


            sfwTreeView.ThemeName = "Office2019Colorful";
            sfwTreeView.CanOverrideStyle = false;
            sfwTreeView.ShowLines = false;
            sfwTreeView.GutterSpace = 5;
            // LoadOnDemand lets nodes with no children yet still be expanded, so BeforeExpand can
            // fill them in.
            sfwTreeView.LoadOnDemand = true;

            swfpTreePanel.Controls.Add(sfwTreeView);
            swfpTreePanel.Controls.Add(swfpbLoading);
            sfwTreeView.Dock = DockStyle.Fill;
            swfpbLoading.Anchor = AnchorStyles.None;


            Translate();

            // The tree is still empty at this point, because sites load in Shown, so OK starts
            // disabled.
            swfbOk.Enabled = sfwTreeView.SelectedNode != null;
        }

        private void Translate()
        {
            Text = standard.mcmyCAD.Traduction2("UcPublishOption.SPFolderDialog", "", "", "", "", "", "");
            swflbSelectFolder.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swflbSelectFolder", "", "", "", "", "", "");
            swfbCreateNewFolder.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbCreateNewFolder", "", "", "", "", "", "");
            swfbCancel.Text = standard.mcmyCAD.Traduction2("UcPublishOption.swfbCancel", "", "", "", "", "", "");

        }

        /// <summary>
        /// Error nodes from GetSPFolders have no Tag. Selecting one enables OK but leaves
        /// SelectedPath and the label at the previous choice.
        /// </summary>
        private void sfwTreeView_AfterSelect(object sender, EventArgs e)
        {
            swfbOk.Enabled = sfwTreeView.SelectedNode != null;
            if (sfwTreeView.SelectedNode.Tag == null)
                return;
            SelectedPath = sfwTreeView.SelectedNode.Tag.ToString();
            swflbSelectedFolder.Text = sfwTreeView.SelectedNode.Name.ToString();
        }


        /// <summary>
        /// Opens a context on the site URL in node.TagObject, loads the direct subfolders of
        /// node.Tag, and appends one child per subfolder. It returns false if either tag is
        /// missing, or if a query throws, in which case it adds an error child showing the message
        /// with image index 2. Otherwise it returns true, even when no child was added.
        /// </summary>
        private bool GetSPFolders(TreeNodeAdv node)
        {
            if (node.Tag == null || string.IsNullOrEmpty(node.Tag.ToString()))
                return false;

            if (node.TagObject == null || string.IsNullOrEmpty(node.TagObject.ToString()))
                return false;
            using (ClientContext absoluteContext = PublishShared.GetSharePointContextWithToken(accessToken, node.TagObject.ToString())){
                Folder folder1;
                try
                {
                // The per-site context also takes over the caller context's credentials.
                absoluteContext.Credentials = context.Credentials;

                Microsoft.SharePoint.Client.Web web = absoluteContext.Web;
                // The first round trip loads only the web's ServerRelativeUrl. The second loads
                // the target folder together with its Folders collection, which the loop below
                // enumerates.
                absoluteContext.Load(web,
                wb => wb.ServerRelativeUrl);
                absoluteContext.ExecuteQuery();
                    folder1 = web.GetFolderByServerRelativeUrl(node.Tag.ToString());
                    absoluteContext.Load(folder1);
                    absoluteContext.Load(folder1.Folders);
                    absoluteContext.ExecuteQuery();
                }
				catch (Exception e)
				{
                    TreeNodeAdv tn = new TreeNodeAdv
                    {
                        Text = "Erreur : " + e.Message,
                        Name = "Erreur : " + e.Message,
                        LeftImageIndices = new[] { 2 }
                    };
                    node.Nodes.Add(tn);
                    return false;
                }
                foreach (Folder folder in folder1.Folders)
                {
                    // "Forms" folders are skipped, and names already present as children are
                    // matched case-insensitively, so a repeat call only appends new folders. For
                    // example, an existing child "Plans" blocks a server folder "plans".
                    if (folder.Name == "Forms")
                        continue;
                    if (((TreeNodeAdv[])node.Nodes.ToArray(typeof(TreeNodeAdv))).FirstOrDefault(k => k.Name.ToLower() == folder.Name.ToLower()) != null)
                        continue;
                    TreeNodeAdv tn = new TreeNodeAdv
                    {
                        Text = folder.Name,
                        Name = folder.Name,
                        Tag = folder.ServerRelativeUrl,
                        LeftImageIndices = new[] { 0 },
                        TagObject = node.TagObject.ToString(),

                    };
                    node.Nodes.Add(tn);
                }
                return true;
            }
        }

        /// <summary>
        /// Runs a search for contentclass STS_Site and loads the root folder of each result's
        /// "Documents" list as a bold root node. A site whose library fails to load is skipped
        /// silently, while a failure of the search itself shows a translated error box. Called from
        /// Shown on the UI thread, so the code after each await resumes there and can add nodes.
        /// </summary>
        private async Task GetAllSPSites()
        {
            var keywordQuery = new KeywordQuery(context)
            {
                QueryText =" contentclass:\"STS_Site\""
            };

            var searchExecutor = new SearchExecutor(context);

            try
            {
            // The results are filled only by the following ExecuteQueryAsync round trip, so
            // results.Value is read after it.
            var results = searchExecutor.ExecuteQuery(keywordQuery);
            await context.ExecuteQueryAsync();


            ResultTableCollection resultsTable = results.Value;
            // Only the first result table is read.
            foreach (var site in resultsTable[0].ResultRows)
            {
                Uri tmpUri = new Uri(site["Path"].ToString());
                string sitePath = tmpUri.AbsolutePath;
                        // Each site gets its own token-based context, opened from the row's Path
                        // and disposed after its single query.
                        using (ClientContext currentSiteContext =
                            PublishShared.GetSharePointContextWithToken(accessToken, site["Path"].ToString()))
                        {
                            try
                            {
                                var rootDocumentFolder =
                                    currentSiteContext.Web.Lists.GetByTitle("Documents").RootFolder;
                                currentSiteContext.Load(rootDocumentFolder, wb => wb.ServerRelativeUrl, k => k.Name);
                                await currentSiteContext.ExecuteQueryAsync();

                                TreeNodeAdv nd = new TreeNodeAdv
                                {
                                    Text = site["Title"].ToString(),
                                    Name = site["Title"].ToString(),
                                    Tag = rootDocumentFolder.ServerRelativeUrl,
                                    TagObject = site["Path"].ToString(),
                                    LeftImageIndices = new[] { 1 }
                                };

                                nd.NodeStyle.Height = 25;
                                nd.NodeStyle.Font = new Font(nd.NodeStyle.Font.FontFamily, 12,
                                    FontStyle.Bold);

                                sfwTreeView.Nodes.Add(nd);
                            }
                            catch (Exception)
                            {
                                continue;
                            }

                        }
            }
            }
			catch (Exception e)
			{
				MessageBox.Show( standard.mcmyCAD.Traduction2("UcPublishOption.SPFolderDialogErrorRetrievingFolder", e.Message, "", "", "", "", ""), "Publish", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
        }



        /// <summary>
        /// ExpandedOnce limits loading to the first expansion; later expansions show the nodes
        /// already in the tree. The result of GetSPFolders is ignored here.
        /// </summary>
        private void sfwTreeView_BeforeExpand(object sender, TreeViewAdvCancelableNodeEventArgs e)
        {
            if (e.Node.ExpandedOnce)
                return;
            GetSPFolders(e.Node);
        }

        private void swfbCreateNewFolder_Click(object sender, EventArgs e)
        {
            if (sfwTreeView.SelectedNode == null)
            {
                MessageBox.Show(standard.mcmyCAD.Traduction2("UcPublishOption.SPFolderDialogSelectSiteOrFolder", "", "", "", "", "", ""),
                    "Publish", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            // SPCreateFolder receives the tree itself and reports back the starting node and the
            // folders it created, in order.
            SPCreateFolder cf = new SPCreateFolder(accessToken, context, sfwTreeView, standard)
            {
                StartPosition = FormStartPosition.CenterParent
            };
            cf.ShowDialog(this);
            if (cf.Successful)
			{
                TreeNodeAdv rootNode = cf.RootNode;
                // BeforeExpand is detached while nodes are expanded in code, so only the explicit
                // GetSPFolders call below loads children. At each level, the created folder is
                // found among the reloaded children by case-insensitive name and becomes the next
                // level.
                sfwTreeView.BeforeExpand -= sfwTreeView_BeforeExpand;
                rootNode.Expanded = true;
                foreach (Folder folder in cf.FoldersCreated)
				{
                    GetSPFolders(rootNode);
                    TreeNodeAdv nextNode = ((TreeNodeAdv[])rootNode.Nodes.ToArray(typeof(TreeNodeAdv))).FirstOrDefault(k => k.Name.ToLower() == folder.Name.ToLower());
                    // If a created folder is not found after reloading, the walk stops and the
                    // deepest node reached is selected.
                    if (nextNode == null)
                        break;
                    rootNode = nextNode;
                    rootNode.Expanded = true;
                }

                // The handler is reattached before selection, so later manual expansions load on
                // demand again.
                sfwTreeView.BeforeExpand += sfwTreeView_BeforeExpand;
                sfwTreeView.SelectedNode = rootNode;
                sfwTreeView.Focus();
            }
		}

        /// <summary>
        /// Controls stay disabled while sites load. ContinueWith with
        /// FromCurrentSynchronizationContext re-enables them on the UI thread whether the task
        /// completed or faulted.
        /// </summary>
        private void SPFolderDialog_Shown(object sender, EventArgs e)
        {
            swfbOk.Enabled = false;
            sfwTreeView.Enabled = false;
            swfbCreateNewFolder.Enabled = false;
            swfpbLoading.Visible = true;
            swfpbLoading.BringToFront();
            GetAllSPSites().ContinueWith((t) =>
            {
                swfbOk.Enabled = sfwTreeView.SelectedNode != null;
                sfwTreeView.Enabled = true;
                swfbCreateNewFolder.Enabled = true;
                swfpbLoading.Visible = false;
            }, TaskScheduler.FromCurrentSynchronizationContext());
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The image list indices used by the nodes are 0 for folder, 1 for site and 2 for error.
        /// The buttons sit in a four-column table whose stretching second column pushes OK and
        /// Cancel to the right.
        /// </summary>
        private void InitializeComponent()
        {
            components = new Container();
            TreeNodeAdvStyleInfo treeNodeAdvStyleInfo1 = new TreeNodeAdvStyleInfo();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(SPFolderDialog));
            sfwTreeView = new TreeViewAdv();
            swfilTreeViewImages = new ImageList(components);
            swflbSelectFolder = new Label();
            swflbSelectedFolder = new Label();
            swfbCreateNewFolder = new Button();
            tableLayoutPanel1 = new TableLayoutPanel();
            swfbCancel = new Button();
            swfbOk = new Button();
            swfpbLoading = new PictureBox();
            swfpTreePanel = new Panel();
            ((ISupportInitialize)sfwTreeView).BeginInit();
            tableLayoutPanel1.SuspendLayout();
            ((ISupportInitialize)swfpbLoading).BeginInit();
            swfpTreePanel.SuspendLayout();
            SuspendLayout();
            // 
            // sfwTreeView
            // 
            treeNodeAdvStyleInfo1.CheckBoxTickThickness = 1;
            treeNodeAdvStyleInfo1.CheckColor = Color.FromArgb(109, 109, 109);
            treeNodeAdvStyleInfo1.EnsureDefaultOptionedChild = true;
            treeNodeAdvStyleInfo1.IntermediateCheckColor = Color.FromArgb(109, 109, 109);
            treeNodeAdvStyleInfo1.OptionButtonColor = Color.FromArgb(109, 109, 109);
            treeNodeAdvStyleInfo1.SelectedOptionButtonColor = Color.FromArgb(210, 210, 210);
            sfwTreeView.BaseStylePairs.AddRange(new StyleNamePair[] {
                new StyleNamePair("Standard", treeNodeAdvStyleInfo1)});
            sfwTreeView.BeforeTouchSize = new Size(360, 371);
            sfwTreeView.BorderStyle = BorderStyle.FixedSingle;
            sfwTreeView.Dock = DockStyle.Fill;
            sfwTreeView.HelpTextControl.BaseThemeName = null;
            sfwTreeView.HelpTextControl.Location = new Point(0, 0);
            sfwTreeView.HelpTextControl.Name = "";
            sfwTreeView.HelpTextControl.Size = new Size(392, 112);
            sfwTreeView.HelpTextControl.TabIndex = 0;
            sfwTreeView.HelpTextControl.Visible = true;
            sfwTreeView.InactiveSelectedNodeForeColor = SystemColors.ControlText;
            sfwTreeView.LeftImageList = swfilTreeViewImages;
            sfwTreeView.LoadOnDemand = true;
            sfwTreeView.Location = new Point(0, 0);
            sfwTreeView.MetroColor = Color.FromArgb(22, 165, 220);
            sfwTreeView.Name = "sfwTreeView";
            sfwTreeView.SelectedNodeForeColor = SystemColors.HighlightText;
            sfwTreeView.Size = new Size(360, 371);
            sfwTreeView.TabIndex = 0;
            sfwTreeView.Text = "TreeView";
            sfwTreeView.ThemeStyle.TreeNodeAdvStyle.CheckBoxTickThickness = 0;
            sfwTreeView.ThemeStyle.TreeNodeAdvStyle.EnsureDefaultOptionedChild = true;
            sfwTreeView.ToolTipControl.BaseThemeName = null;
            sfwTreeView.ToolTipControl.Location = new Point(0, 0);
            sfwTreeView.ToolTipControl.Name = "";
            sfwTreeView.ToolTipControl.Size = new Size(392, 112);
            sfwTreeView.ToolTipControl.TabIndex = 0;
            sfwTreeView.ToolTipControl.Visible = true;
            sfwTreeView.AfterSelect += new EventHandler(sfwTreeView_AfterSelect);
            sfwTreeView.BeforeExpand += new TreeViewAdvCancelableNodeEventHandler(sfwTreeView_BeforeExpand);
            // 
            // swfilTreeViewImages
            // 
            swfilTreeViewImages.ImageStream = (ImageListStreamer)resources.GetObject("swfilTreeViewImages.ImageStream");
            swfilTreeViewImages.TransparentColor = Color.Transparent;
            swfilTreeViewImages.Images.SetKeyName(0, "Folder SharePoint.ico");
            swfilTreeViewImages.Images.SetKeyName(1, "SharePoint_64x64.png");
            swfilTreeViewImages.Images.SetKeyName(2, "Stop 16.png");
            // 
            // swflbSelectFolder
            // 
            swflbSelectFolder.AutoSize = true;
            swflbSelectFolder.Location = new Point(12, 9);
            swflbSelectFolder.Name = "swflbSelectFolder";
            swflbSelectFolder.Size = new Size(252, 13);
            swflbSelectFolder.TabIndex = 1;
            swflbSelectFolder.Text = "Sélection du dossier de destination dans SharePoint";
            // 
            // swflbSelectedFolder
            // 
            swflbSelectedFolder.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            swflbSelectedFolder.BorderStyle = BorderStyle.FixedSingle;
            swflbSelectedFolder.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, 0);
            swflbSelectedFolder.Location = new Point(15, 411);
            swflbSelectedFolder.Name = "swflbSelectedFolder";
            swflbSelectedFolder.Size = new Size(360, 24);
            swflbSelectedFolder.TabIndex = 2;
            swflbSelectedFolder.Text = "Sysaza";
            swflbSelectedFolder.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // swfbCreateNewFolder
            // 
            swfbCreateNewFolder.Anchor = AnchorStyles.None;
            swfbCreateNewFolder.FlatStyle = FlatStyle.System;
            swfbCreateNewFolder.Location = new Point(3, 6);
            swfbCreateNewFolder.Name = "swfbCreateNewFolder";
            swfbCreateNewFolder.Size = new Size(148, 26);
            swfbCreateNewFolder.TabIndex = 3;
            swfbCreateNewFolder.Text = "Créer un nouveau dossier";
            swfbCreateNewFolder.UseVisualStyleBackColor = true;
            swfbCreateNewFolder.Click += new EventHandler(swfbCreateNewFolder_Click);
            // 
            // tableLayoutPanel1
            // 
            tableLayoutPanel1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            tableLayoutPanel1.ColumnCount = 4;
            tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle());
            tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle());
            tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle());
            tableLayoutPanel1.Controls.Add(swfbCancel, 3, 0);
            tableLayoutPanel1.Controls.Add(swfbOk, 2, 0);
            tableLayoutPanel1.Controls.Add(swfbCreateNewFolder, 0, 0);
            tableLayoutPanel1.Location = new Point(12, 438);
            tableLayoutPanel1.Name = "tableLayoutPanel1";
            tableLayoutPanel1.RowCount = 1;
            tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            tableLayoutPanel1.Size = new Size(366, 38);
            tableLayoutPanel1.TabIndex = 4;
            // 
            // swfbCancel
            // 
            swfbCancel.Anchor = AnchorStyles.None;
            swfbCancel.FlatStyle = FlatStyle.System;
            swfbCancel.Location = new Point(275, 6);
            swfbCancel.Name = "swfbCancel";
            swfbCancel.Size = new Size(88, 26);
            swfbCancel.TabIndex = 6;
            swfbCancel.Text = "Cancel";
            swfbCancel.UseVisualStyleBackColor = true;
            // 
            // swfbOk
            // 
            swfbOk.Anchor = AnchorStyles.None;
            swfbOk.FlatStyle = FlatStyle.System;
            swfbOk.Location = new Point(181, 6);
            swfbOk.Name = "swfbOk";
            swfbOk.Size = new Size(88, 26);
            swfbOk.TabIndex = 5;
            swfbOk.Text = "OK";
            swfbOk.UseVisualStyleBackColor = true;
            // 
            // swfpbLoading
            // 
            swfpbLoading.BackColor = Color.White;
            swfpbLoading.Image = (Image)resources.GetObject("swfpbLoading.Image");
            swfpbLoading.InitialImage = (Image)resources.GetObject("swfpbLoading.InitialImage");
            swfpbLoading.Location = new Point(146, 151);
            swfpbLoading.Name = "swfpbLoading";
            swfpbLoading.Size = new Size(54, 48);
            swfpbLoading.SizeMode = PictureBoxSizeMode.CenterImage;
            swfpbLoading.TabIndex = 5;
            swfpbLoading.TabStop = false;
            swfpbLoading.UseWaitCursor = true;
            // 
            // swfpTreePanel
            // 
            swfpTreePanel.Controls.Add(swfpbLoading);
            swfpTreePanel.Controls.Add(sfwTreeView);
            swfpTreePanel.Location = new Point(15, 37);
            swfpTreePanel.Name = "swfpTreePanel";
            swfpTreePanel.Size = new Size(360, 371);
            swfpTreePanel.TabIndex = 6;
            // 
            // SPFolderDialog
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(384, 481);
            Controls.Add(swfpTreePanel);
            Controls.Add(tableLayoutPanel1);
            Controls.Add(swflbSelectedFolder);
            Controls.Add(swflbSelectFolder);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            Icon = (Icon)resources.GetObject("$this.Icon");
            MaximizeBox = false;
            MinimizeBox = false;
            MinimumSize = new Size(400, 520);
            Name = "SPFolderDialog";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Sélectionner le dossier";
            Shown += new EventHandler(SPFolderDialog_Shown);
            ((ISupportInitialize)sfwTreeView).EndInit();
            tableLayoutPanel1.ResumeLayout(false);
            ((ISupportInitialize)swfpbLoading).EndInit();
            swfpTreePanel.ResumeLayout(false);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
