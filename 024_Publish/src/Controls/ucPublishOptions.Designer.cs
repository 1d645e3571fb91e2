namespace Publish.Controls
{
    partial class ucPublishOptions
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucPublishOptions));
            this.swfilEyesIcon = new System.Windows.Forms.ImageList(this.components);
            this.swfttToolTip = new System.Windows.Forms.ToolTip(this.components);
            this.upActionOptions = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.upTypePublication = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.upCredentials = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.swfbTestConnexion = new System.Windows.Forms.Button();
            this.swfpPublishType = new System.Windows.Forms.Panel();
            this.swfp3DViewerCreds = new System.Windows.Forms.Panel();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.swflbPasswordM3DV = new System.Windows.Forms.Label();
            this.swftbM3DVPassword = new System.Windows.Forms.TextBox();
            this.swftbM3DVLogin = new System.Windows.Forms.TextBox();
            this.swflbLoginM3DV = new System.Windows.Forms.Label();
            this.swflbM3DVLocked = new System.Windows.Forms.Label();
            this.swflbM3DVCredentials = new System.Windows.Forms.Label();
            this.swftlpPublishType = new System.Windows.Forms.TableLayoutPanel();
            this.swfrbPublishToSharePoint = new System.Windows.Forms.RadioButton();
            this.swfrbPublishToMy3DViewer = new System.Windows.Forms.RadioButton();
            this.swfpSharePointCredentials = new System.Windows.Forms.Panel();
            this.swftlpSPCredentials = new System.Windows.Forms.TableLayoutPanel();
            this.swfbSharePointLink = new System.Windows.Forms.Button();
            this.swftbTenantId = new System.Windows.Forms.TextBox();
            this.swflbTenantId = new System.Windows.Forms.Label();
            this.swflbAppId = new System.Windows.Forms.Label();
            this.swflbThumbprint = new System.Windows.Forms.Label();
            this.swftbAppId = new System.Windows.Forms.TextBox();
            this.swftbThumbprint = new System.Windows.Forms.TextBox();
            this.swflbSharePointURL = new System.Windows.Forms.Label();
            this.swftbSPUrl = new System.Windows.Forms.TextBox();
            this.swflbMicrosoftCreds = new System.Windows.Forms.Label();
            this.upSaveFileURL = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.swflbVariablePDM = new System.Windows.Forms.Label();
            this.swfcmbSaveFileURL = new System.Windows.Forms.ComboBox();
            this.swfcbSaveFileURL = new System.Windows.Forms.CheckBox();
            this.upFindFileBySourceFile = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.cfnSourceFileLocation = new myPDMStandard2013.ucConcatFileName();
            this.swflbSourceFileLocation = new System.Windows.Forms.Label();
            this.cfnSourceFileName = new myPDMStandard2013.ucConcatFileName();
            this.swflbFileName = new System.Windows.Forms.Label();
            this.swfcbFindFileBySourceFile = new System.Windows.Forms.CheckBox();
            this.upCustomPathAndVariables = new myPDMStandard2013.myPDMPanel.UserPanel();
            this.swflFolderCreationInfo = new System.Windows.Forms.Label();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.swftxbFolderRootPath = new System.Windows.Forms.TextBox();
            this.swflbPublicationLocation = new System.Windows.Forms.Label();
            this.swfbSelectSPFolder = new System.Windows.Forms.Button();
            this.swfbMappingVariablesPDMSharePoint = new System.Windows.Forms.Button();
            this.cfnSharePointLocation = new myPDMStandard2013.ucConcatFileName();
            this.swflbPublicationSharePointLocation = new System.Windows.Forms.Label();
            this.upActionOptions.SuspendLayout();
            this.upTypePublication.SuspendLayout();
            this.upCredentials.SuspendLayout();
            this.swfpPublishType.SuspendLayout();
            this.swfp3DViewerCreds.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.swftlpPublishType.SuspendLayout();
            this.swfpSharePointCredentials.SuspendLayout();
            this.swftlpSPCredentials.SuspendLayout();
            this.upSaveFileURL.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.upFindFileBySourceFile.SuspendLayout();
            this.upCustomPathAndVariables.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // swfilEyesIcon
            // 
            this.swfilEyesIcon.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("swfilEyesIcon.ImageStream")));
            this.swfilEyesIcon.TransparentColor = System.Drawing.Color.Transparent;
            this.swfilEyesIcon.Images.SetKeyName(0, "eyeDisabled.png");
            this.swfilEyesIcon.Images.SetKeyName(1, "eyeEnabled.png");
            // 
            // upActionOptions
            // 
            this.upActionOptions.AlwaysRefresh = true;
            this.upActionOptions.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upActionOptions.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upActionOptions.BackColorTitle = System.Drawing.Color.Empty;
            this.upActionOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.upActionOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.upActionOptions.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(100)))), ((int)(((byte)(95)))), ((int)(((byte)(90)))));
            this.upActionOptions.BorderWidht = 1;
            this.upActionOptions.ColorStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)(0));
            this.upActionOptions.Controls.Add(this.upTypePublication);
            this.upActionOptions.Expand = true;
            this.upActionOptions.ExpandHight = 200;
            this.upActionOptions.Location = new System.Drawing.Point(3, 3);
            this.upActionOptions.Name = "upActionOptions";
            this.upActionOptions.PanelStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)(2));
            this.upActionOptions.ShowHighlight = false;
            this.upActionOptions.Size = new System.Drawing.Size(592, 669);
            this.upActionOptions.StepLine = 0;
            this.upActionOptions.TabIndex = 93;
            this.upActionOptions.Tag = "Auto";
            this.upActionOptions.Text = "Options de l'action";
            this.upActionOptions.Title = "Options de l'action";
            this.upActionOptions.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(60)))), ((int)(((byte)(60)))), ((int)(((byte)(60)))));
            this.upActionOptions.TitleFont = new System.Drawing.Font("MS Reference Sans Serif", 11F, System.Drawing.FontStyle.Bold);
            // 
            // upTypePublication
            // 
            this.upTypePublication.AlwaysRefresh = true;
            this.upTypePublication.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upTypePublication.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upTypePublication.BackColorTitle = System.Drawing.Color.Empty;
            this.upTypePublication.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.upTypePublication.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.upTypePublication.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(100)))), ((int)(((byte)(95)))), ((int)(((byte)(90)))));
            this.upTypePublication.BorderWidht = 1;
            this.upTypePublication.ColorStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)(0));
            this.upTypePublication.Controls.Add(this.upCredentials);
            this.upTypePublication.Controls.Add(this.upSaveFileURL);
            this.upTypePublication.Controls.Add(this.upFindFileBySourceFile);
            this.upTypePublication.Controls.Add(this.upCustomPathAndVariables);
            this.upTypePublication.Expand = true;
            this.upTypePublication.ExpandHight = 200;
            this.upTypePublication.ForeColor = System.Drawing.Color.Black;
            this.upTypePublication.Location = new System.Drawing.Point(3, 27);
            this.upTypePublication.Name = "upTypePublication";
            this.upTypePublication.PanelStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)(3));
            this.upTypePublication.ShowHighlight = false;
            this.upTypePublication.Size = new System.Drawing.Size(586, 639);
            this.upTypePublication.StepLine = 0;
            this.upTypePublication.TabIndex = 92;
            this.upTypePublication.Tag = "Auto";
            this.upTypePublication.Text = "Type de publication";
            this.upTypePublication.Title = "Type de publication";
            this.upTypePublication.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(60)))), ((int)(((byte)(120)))), ((int)(((byte)(160)))));
            this.upTypePublication.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // upCredentials
            // 
            this.upCredentials.AlwaysRefresh = true;
            this.upCredentials.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upCredentials.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upCredentials.BackColorTitle = System.Drawing.Color.Empty;
            this.upCredentials.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.upCredentials.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.upCredentials.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(100)))), ((int)(((byte)(95)))), ((int)(((byte)(90)))));
            this.upCredentials.BorderWidht = 1;
            this.upCredentials.ColorStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)(0));
            this.upCredentials.Controls.Add(this.swfbTestConnexion);
            this.upCredentials.Controls.Add(this.swfpPublishType);
            this.upCredentials.Expand = true;
            this.upCredentials.ExpandHight = 200;
            this.upCredentials.ForeColor = System.Drawing.Color.Black;
            this.upCredentials.Location = new System.Drawing.Point(28, 27);
            this.upCredentials.Name = "upCredentials";
            this.upCredentials.PanelStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)(3));
            this.upCredentials.ShowHighlight = false;
            this.upCredentials.Size = new System.Drawing.Size(555, 210);
            this.upCredentials.StepLine = 0;
            this.upCredentials.TabIndex = 99;
            this.upCredentials.Tag = "";
            this.upCredentials.Text = "Information de connexion";
            this.upCredentials.Title = "Information de connexion";
            this.upCredentials.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(60)))), ((int)(((byte)(120)))), ((int)(((byte)(160)))));
            this.upCredentials.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // swfbTestConnexion
            // 
            this.swfbTestConnexion.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbTestConnexion.AutoSize = true;
            this.swfbTestConnexion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.swfbTestConnexion.Location = new System.Drawing.Point(426, 3);
            this.swfbTestConnexion.Name = "swfbTestConnexion";
            this.swfbTestConnexion.Size = new System.Drawing.Size(126, 23);
            this.swfbTestConnexion.TabIndex = 100;
            this.swfbTestConnexion.Text = "Verifier la connexion";
            this.swfbTestConnexion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.swfbTestConnexion.UseVisualStyleBackColor = true;
            this.swfbTestConnexion.Click += new System.EventHandler(this.swfbTestConnexion_Click);
            // 
            // swfpPublishType
            // 
            this.swfpPublishType.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfpPublishType.Controls.Add(this.swfp3DViewerCreds);
            this.swfpPublishType.Controls.Add(this.swftlpPublishType);
            this.swfpPublishType.Controls.Add(this.swfpSharePointCredentials);
            this.swfpPublishType.Location = new System.Drawing.Point(25, 29);
            this.swfpPublishType.Name = "swfpPublishType";
            this.swfpPublishType.Size = new System.Drawing.Size(527, 177);
            this.swfpPublishType.TabIndex = 97;
            // 
            // swfp3DViewerCreds
            // 
            this.swfp3DViewerCreds.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfp3DViewerCreds.Controls.Add(this.tableLayoutPanel3);
            this.swfp3DViewerCreds.Controls.Add(this.swflbM3DVLocked);
            this.swfp3DViewerCreds.Controls.Add(this.swflbM3DVCredentials);
            this.swfp3DViewerCreds.Location = new System.Drawing.Point(3, 36);
            this.swfp3DViewerCreds.Name = "swfp3DViewerCreds";
            this.swfp3DViewerCreds.Size = new System.Drawing.Size(518, 100);
            this.swfp3DViewerCreds.TabIndex = 101;
            this.swfp3DViewerCreds.Visible = false;
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tableLayoutPanel3.ColumnCount = 2;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel3.Controls.Add(this.swflbPasswordM3DV, 0, 1);
            this.tableLayoutPanel3.Controls.Add(this.swftbM3DVPassword, 1, 1);
            this.tableLayoutPanel3.Controls.Add(this.swftbM3DVLogin, 1, 0);
            this.tableLayoutPanel3.Controls.Add(this.swflbLoginM3DV, 0, 0);
            this.tableLayoutPanel3.Location = new System.Drawing.Point(18, 21);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 2;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(497, 73);
            this.tableLayoutPanel3.TabIndex = 101;
            // 
            // swflbPasswordM3DV
            // 
            this.swflbPasswordM3DV.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflbPasswordM3DV.AutoSize = true;
            this.swflbPasswordM3DV.Location = new System.Drawing.Point(3, 48);
            this.swflbPasswordM3DV.Name = "swflbPasswordM3DV";
            this.swflbPasswordM3DV.Size = new System.Drawing.Size(59, 13);
            this.swflbPasswordM3DV.TabIndex = 1;
            this.swflbPasswordM3DV.Text = "Password :";
            // 
            // swftbM3DVPassword
            // 
            this.swftbM3DVPassword.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbM3DVPassword.Location = new System.Drawing.Point(68, 44);
            this.swftbM3DVPassword.Name = "swftbM3DVPassword";
            this.swftbM3DVPassword.PasswordChar = '*';
            this.swftbM3DVPassword.Size = new System.Drawing.Size(426, 20);
            this.swftbM3DVPassword.TabIndex = 101;
            this.swftbM3DVPassword.TextChanged += new System.EventHandler(this.swftbM3DVPassword_TextChanged);
            // 
            // swftbM3DVLogin
            // 
            this.swftbM3DVLogin.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbM3DVLogin.Location = new System.Drawing.Point(68, 8);
            this.swftbM3DVLogin.Name = "swftbM3DVLogin";
            this.swftbM3DVLogin.Size = new System.Drawing.Size(426, 20);
            this.swftbM3DVLogin.TabIndex = 2;
            this.swftbM3DVLogin.TextChanged += new System.EventHandler(this.swftbM3DVLogin_TextChanged);
            // 
            // swflbLoginM3DV
            // 
            this.swflbLoginM3DV.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflbLoginM3DV.AutoSize = true;
            this.swflbLoginM3DV.Location = new System.Drawing.Point(3, 11);
            this.swflbLoginM3DV.Name = "swflbLoginM3DV";
            this.swflbLoginM3DV.Size = new System.Drawing.Size(39, 13);
            this.swflbLoginM3DV.TabIndex = 0;
            this.swflbLoginM3DV.Text = "Login :";
            // 
            // swflbM3DVLocked
            // 
            this.swflbM3DVLocked.AutoSize = true;
            this.swflbM3DVLocked.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.swflbM3DVLocked.ForeColor = System.Drawing.Color.Red;
            this.swflbM3DVLocked.Location = new System.Drawing.Point(164, 6);
            this.swflbM3DVLocked.Name = "swflbM3DVLocked";
            this.swflbM3DVLocked.Size = new System.Drawing.Size(330, 13);
            this.swflbM3DVLocked.TabIndex = 100;
            this.swflbM3DVLocked.Text = "L'opération est désactivée, veuillez contacter le support.\r\n";
            this.swflbM3DVLocked.Visible = false;
            // 
            // swflbM3DVCredentials
            // 
            this.swflbM3DVCredentials.AutoSize = true;
            this.swflbM3DVCredentials.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.swflbM3DVCredentials.Location = new System.Drawing.Point(15, 3);
            this.swflbM3DVCredentials.Name = "swflbM3DVCredentials";
            this.swflbM3DVCredentials.Size = new System.Drawing.Size(152, 15);
            this.swflbM3DVCredentials.TabIndex = 97;
            this.swflbM3DVCredentials.Text = "Identifiant velsaLin:";
            // 
            // swftlpPublishType
            // 
            this.swftlpPublishType.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftlpPublishType.ColumnCount = 2;
            this.swftlpPublishType.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.swftlpPublishType.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.swftlpPublishType.Controls.Add(this.swfrbPublishToSharePoint, 0, 0);
            this.swftlpPublishType.Controls.Add(this.swfrbPublishToMy3DViewer, 1, 0);
            this.swftlpPublishType.Location = new System.Drawing.Point(5, 3);
            this.swftlpPublishType.Name = "swftlpPublishType";
            this.swftlpPublishType.RowCount = 1;
            this.swftlpPublishType.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.swftlpPublishType.Size = new System.Drawing.Size(519, 30);
            this.swftlpPublishType.TabIndex = 101;
            // 
            // swfrbPublishToSharePoint
            // 
            this.swfrbPublishToSharePoint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swfrbPublishToSharePoint.AutoSize = true;
            this.swfrbPublishToSharePoint.Checked = true;
            this.swfrbPublishToSharePoint.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.5F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.swfrbPublishToSharePoint.Location = new System.Drawing.Point(3, 5);
            this.swfrbPublishToSharePoint.Name = "swfrbPublishToSharePoint";
            this.swfrbPublishToSharePoint.Size = new System.Drawing.Size(165, 20);
            this.swfrbPublishToSharePoint.TabIndex = 96;
            this.swfrbPublishToSharePoint.TabStop = true;
            this.swfrbPublishToSharePoint.Text = "Publier vers SharePoint";
            this.swfrbPublishToSharePoint.UseVisualStyleBackColor = true;
            // 
            // swfrbPublishToMy3DViewer
            // 
            this.swfrbPublishToMy3DViewer.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swfrbPublishToMy3DViewer.AutoSize = true;
            this.swfrbPublishToMy3DViewer.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.5F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.swfrbPublishToMy3DViewer.Location = new System.Drawing.Point(262, 5);
            this.swfrbPublishToMy3DViewer.Name = "swfrbPublishToMy3DViewer";
            this.swfrbPublishToMy3DViewer.Size = new System.Drawing.Size(175, 20);
            this.swfrbPublishToMy3DViewer.TabIndex = 95;
            this.swfrbPublishToMy3DViewer.Text = "Publier vers my3DViewer";
            this.swfrbPublishToMy3DViewer.UseVisualStyleBackColor = true;
            this.swfrbPublishToMy3DViewer.Visible = false;
            this.swfrbPublishToMy3DViewer.CheckedChanged += new System.EventHandler(this.swfrbPublishToMy3DViewer_CheckedChanged);
            // 
            // swfpSharePointCredentials
            // 
            this.swfpSharePointCredentials.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfpSharePointCredentials.Controls.Add(this.swftlpSPCredentials);
            this.swfpSharePointCredentials.Controls.Add(this.swflbMicrosoftCreds);
            this.swfpSharePointCredentials.Location = new System.Drawing.Point(3, 39);
            this.swfpSharePointCredentials.Name = "swfpSharePointCredentials";
            this.swfpSharePointCredentials.Size = new System.Drawing.Size(521, 135);
            this.swfpSharePointCredentials.TabIndex = 100;
            // 
            // swftlpSPCredentials
            // 
            this.swftlpSPCredentials.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swftlpSPCredentials.ColumnCount = 3;
            this.swftlpSPCredentials.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.swftlpSPCredentials.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.swftlpSPCredentials.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35F));
            this.swftlpSPCredentials.Controls.Add(this.swfbSharePointLink, 2, 3);
            this.swftlpSPCredentials.Controls.Add(this.swftbTenantId, 1, 2);
            this.swftlpSPCredentials.Controls.Add(this.swflbTenantId, 0, 2);
            this.swftlpSPCredentials.Controls.Add(this.swflbAppId, 0, 0);
            this.swftlpSPCredentials.Controls.Add(this.swflbThumbprint, 0, 1);
            this.swftlpSPCredentials.Controls.Add(this.swftbAppId, 1, 0);
            this.swftlpSPCredentials.Controls.Add(this.swftbThumbprint, 1, 1);
            this.swftlpSPCredentials.Controls.Add(this.swflbSharePointURL, 0, 3);
            this.swftlpSPCredentials.Controls.Add(this.swftbSPUrl, 1, 3);
            this.swftlpSPCredentials.Location = new System.Drawing.Point(18, 19);
            this.swftlpSPCredentials.Name = "swftlpSPCredentials";
            this.swftlpSPCredentials.RowCount = 4;
            this.swftlpSPCredentials.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.swftlpSPCredentials.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.swftlpSPCredentials.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.swftlpSPCredentials.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32F));
            this.swftlpSPCredentials.Size = new System.Drawing.Size(500, 110);
            this.swftlpSPCredentials.TabIndex = 98;
            // 
            // swfbSharePointLink
            // 
            this.swfbSharePointLink.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbSharePointLink.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("swfbSharePointLink.BackgroundImage")));
            this.swfbSharePointLink.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.swfbSharePointLink.Location = new System.Drawing.Point(468, 81);
            this.swfbSharePointLink.Name = "swfbSharePointLink";
            this.swfbSharePointLink.Size = new System.Drawing.Size(29, 26);
            this.swfbSharePointLink.TabIndex = 101;
            this.swfbSharePointLink.UseVisualStyleBackColor = true;
            this.swfbSharePointLink.Click += new System.EventHandler(this.swfbSharePointLink_Click);
            // 
            // swftbTenantId
            // 
            this.swftbTenantId.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbTenantId.Location = new System.Drawing.Point(96, 55);
            this.swftbTenantId.Name = "swftbTenantId";
            this.swftbTenantId.Size = new System.Drawing.Size(366, 20);
            this.swftbTenantId.TabIndex = 101;
            this.swftbTenantId.TextChanged += new System.EventHandler(this.swftbTenantId_TextChanged);
            // 
            // swflbTenantId
            // 
            this.swflbTenantId.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflbTenantId.AutoSize = true;
            this.swflbTenantId.Location = new System.Drawing.Point(3, 58);
            this.swflbTenantId.Name = "swflbTenantId";
            this.swflbTenantId.Size = new System.Drawing.Size(56, 13);
            this.swflbTenantId.TabIndex = 4;
            this.swflbTenantId.Text = "Tenant Id:";
            // 
            // swflbAppId
            // 
            this.swflbAppId.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflbAppId.AutoSize = true;
            this.swflbAppId.Location = new System.Drawing.Point(3, 6);
            this.swflbAppId.Name = "swflbAppId";
            this.swflbAppId.Size = new System.Drawing.Size(41, 13);
            this.swflbAppId.TabIndex = 0;
            this.swflbAppId.Text = "App Id:";
            // 
            // swflbThumbprint
            // 
            this.swflbThumbprint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflbThumbprint.AutoSize = true;
            this.swflbThumbprint.Location = new System.Drawing.Point(3, 32);
            this.swflbThumbprint.Name = "swflbThumbprint";
            this.swflbThumbprint.Size = new System.Drawing.Size(63, 13);
            this.swflbThumbprint.TabIndex = 1;
            this.swflbThumbprint.Text = "Thumbprint:";
            // 
            // swftbAppId
            // 
            this.swftbAppId.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbAppId.Location = new System.Drawing.Point(96, 3);
            this.swftbAppId.Name = "swftbAppId";
            this.swftbAppId.Size = new System.Drawing.Size(366, 20);
            this.swftbAppId.TabIndex = 2;
            this.swftbAppId.TextChanged += new System.EventHandler(this.swftbAppId_TextChanged);
            // 
            // swftbThumbprint
            // 
            this.swftbThumbprint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbThumbprint.Location = new System.Drawing.Point(96, 29);
            this.swftbThumbprint.Name = "swftbThumbprint";
            this.swftbThumbprint.Size = new System.Drawing.Size(366, 20);
            this.swftbThumbprint.TabIndex = 100;
            this.swftbThumbprint.TextChanged += new System.EventHandler(this.swftbThumbprint_TextChanged);
            // 
            // swflbSharePointURL
            // 
            this.swflbSharePointURL.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflbSharePointURL.AutoSize = true;
            this.swflbSharePointURL.Location = new System.Drawing.Point(3, 87);
            this.swflbSharePointURL.Name = "swflbSharePointURL";
            this.swflbSharePointURL.Size = new System.Drawing.Size(87, 13);
            this.swflbSharePointURL.TabIndex = 102;
            this.swflbSharePointURL.Text = "SharePoint URL:";
            // 
            // swftbSPUrl
            // 
            this.swftbSPUrl.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftbSPUrl.Location = new System.Drawing.Point(96, 84);
            this.swftbSPUrl.Name = "swftbSPUrl";
            this.swftbSPUrl.Size = new System.Drawing.Size(366, 20);
            this.swftbSPUrl.TabIndex = 103;
            this.swftbSPUrl.TextChanged += new System.EventHandler(this.swftbSPUrl_TextChanged);
            // 
            // swflbMicrosoftCreds
            // 
            this.swflbMicrosoftCreds.AutoSize = true;
            this.swflbMicrosoftCreds.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.swflbMicrosoftCreds.Location = new System.Drawing.Point(15, 1);
            this.swflbMicrosoftCreds.Name = "swflbMicrosoftCreds";
            this.swflbMicrosoftCreds.Size = new System.Drawing.Size(113, 15);
            this.swflbMicrosoftCreds.TabIndex = 97;
            this.swflbMicrosoftCreds.Text = "Identifiant Microsoft";
            // 
            // upSaveFileURL
            // 
            this.upSaveFileURL.AlwaysRefresh = true;
            this.upSaveFileURL.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upSaveFileURL.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upSaveFileURL.BackColorTitle = System.Drawing.Color.Empty;
            this.upSaveFileURL.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.upSaveFileURL.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.upSaveFileURL.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(100)))), ((int)(((byte)(95)))), ((int)(((byte)(90)))));
            this.upSaveFileURL.BorderWidht = 1;
            this.upSaveFileURL.ColorStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)(0));
            this.upSaveFileURL.Controls.Add(this.tableLayoutPanel1);
            this.upSaveFileURL.Controls.Add(this.swfcbSaveFileURL);
            this.upSaveFileURL.Expand = true;
            this.upSaveFileURL.ExpandHight = 200;
            this.upSaveFileURL.ForeColor = System.Drawing.Color.Black;
            this.upSaveFileURL.Location = new System.Drawing.Point(28, 243);
            this.upSaveFileURL.Name = "upSaveFileURL";
            this.upSaveFileURL.PanelStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)(3));
            this.upSaveFileURL.ShowHighlight = false;
            this.upSaveFileURL.Size = new System.Drawing.Size(555, 70);
            this.upSaveFileURL.StepLine = 0;
            this.upSaveFileURL.TabIndex = 98;
            this.upSaveFileURL.Tag = "";
            this.upSaveFileURL.Text = "     Sauvegarder le lien du dossier dans une variable";
            this.upSaveFileURL.Title = "     Sauvegarder le lien du dossier dans une variable";
            this.upSaveFileURL.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(60)))), ((int)(((byte)(120)))), ((int)(((byte)(160)))));
            this.upSaveFileURL.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.swflbVariablePDM, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.swfcmbSaveFileURL, 1, 0);
            this.tableLayoutPanel1.Location = new System.Drawing.Point(25, 26);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(527, 37);
            this.tableLayoutPanel1.TabIndex = 100;
            // 
            // swflbVariablePDM
            // 
            this.swflbVariablePDM.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflbVariablePDM.AutoSize = true;
            this.swflbVariablePDM.Location = new System.Drawing.Point(3, 12);
            this.swflbVariablePDM.Name = "swflbVariablePDM";
            this.swflbVariablePDM.Size = new System.Drawing.Size(78, 13);
            this.swflbVariablePDM.TabIndex = 98;
            this.swflbVariablePDM.Text = "Variable PDM :";
            // 
            // swfcmbSaveFileURL
            // 
            this.swfcmbSaveFileURL.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfcmbSaveFileURL.FormattingEnabled = true;
            this.swfcmbSaveFileURL.Location = new System.Drawing.Point(87, 8);
            this.swfcmbSaveFileURL.Name = "swfcmbSaveFileURL";
            this.swfcmbSaveFileURL.Size = new System.Drawing.Size(437, 21);
            this.swfcmbSaveFileURL.TabIndex = 99;
            // 
            // swfcbSaveFileURL
            // 
            this.swfcbSaveFileURL.AutoSize = true;
            this.swfcbSaveFileURL.Location = new System.Drawing.Point(29, 6);
            this.swfcbSaveFileURL.Name = "swfcbSaveFileURL";
            this.swfcbSaveFileURL.Size = new System.Drawing.Size(15, 14);
            this.swfcbSaveFileURL.TabIndex = 0;
            this.swfcbSaveFileURL.UseVisualStyleBackColor = true;
            this.swfcbSaveFileURL.CheckedChanged += new System.EventHandler(this.swfcbSaveFileURL_CheckedChanged);
            // 
            // upFindFileBySourceFile
            // 
            this.upFindFileBySourceFile.AlwaysRefresh = true;
            this.upFindFileBySourceFile.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upFindFileBySourceFile.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upFindFileBySourceFile.BackColorTitle = System.Drawing.Color.Empty;
            this.upFindFileBySourceFile.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.upFindFileBySourceFile.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.upFindFileBySourceFile.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(100)))), ((int)(((byte)(95)))), ((int)(((byte)(90)))));
            this.upFindFileBySourceFile.BorderWidht = 1;
            this.upFindFileBySourceFile.ColorStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)(0));
            this.upFindFileBySourceFile.Controls.Add(this.cfnSourceFileLocation);
            this.upFindFileBySourceFile.Controls.Add(this.swflbSourceFileLocation);
            this.upFindFileBySourceFile.Controls.Add(this.cfnSourceFileName);
            this.upFindFileBySourceFile.Controls.Add(this.swflbFileName);
            this.upFindFileBySourceFile.Controls.Add(this.swfcbFindFileBySourceFile);
            this.upFindFileBySourceFile.Expand = true;
            this.upFindFileBySourceFile.ExpandHight = 200;
            this.upFindFileBySourceFile.ForeColor = System.Drawing.Color.Black;
            this.upFindFileBySourceFile.Location = new System.Drawing.Point(28, 494);
            this.upFindFileBySourceFile.Name = "upFindFileBySourceFile";
            this.upFindFileBySourceFile.PanelStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)(3));
            this.upFindFileBySourceFile.ShowHighlight = false;
            this.upFindFileBySourceFile.Size = new System.Drawing.Size(555, 142);
            this.upFindFileBySourceFile.StepLine = 0;
            this.upFindFileBySourceFile.TabIndex = 94;
            this.upFindFileBySourceFile.Tag = "";
            this.upFindFileBySourceFile.Text = "     Trouver le fichier à importer à partir du fichier source";
            this.upFindFileBySourceFile.Title = "     Trouver le fichier à importer à partir du fichier source";
            this.upFindFileBySourceFile.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(60)))), ((int)(((byte)(120)))), ((int)(((byte)(160)))));
            this.upFindFileBySourceFile.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // cfnSourceFileLocation
            // 
            this.cfnSourceFileLocation.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnSourceFileLocation.CheckedDefaut = ((myPDMStandard2013.ucConcatFileName.enCheckedDefaut)(0));
            this.cfnSourceFileLocation.Location = new System.Drawing.Point(29, 98);
            this.cfnSourceFileLocation.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnSourceFileLocation.mcShowFirstSonVar = false;
            this.cfnSourceFileLocation.mcShowFixValue = false;
            this.cfnSourceFileLocation.mcShowListCounter = false;
            this.cfnSourceFileLocation.mcShowPDMVar = false;
            this.cfnSourceFileLocation.mcShowPDMVarFolder = false;
            this.cfnSourceFileLocation.mcShowSysVar = false;
            this.cfnSourceFileLocation.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnSourceFileLocation.Name = "cfnSourceFileLocation";
            this.cfnSourceFileLocation.ShowAddNewFileExtension = false;
            this.cfnSourceFileLocation.ShowConfiguration = false;
            this.cfnSourceFileLocation.ShowLayer = false;
            this.cfnSourceFileLocation.Size = new System.Drawing.Size(523, 30);
            this.cfnSourceFileLocation.TabIndex = 101;
            this.cfnSourceFileLocation.TextValue = "";
            this.cfnSourceFileLocation.TextValueWithIDCounter = "";
            this.cfnSourceFileLocation.ucConcatFileName_textChanged += new myPDMStandard2013.ucConcatFileName.ucConcatFileName_textChangedEventHandler(this.cfnSourceFileLocation_ucConcatFileName_textChanged);
            // 
            // swflbSourceFileLocation
            // 
            this.swflbSourceFileLocation.AutoSize = true;
            this.swflbSourceFileLocation.Location = new System.Drawing.Point(26, 82);
            this.swflbSourceFileLocation.Name = "swflbSourceFileLocation";
            this.swflbSourceFileLocation.Size = new System.Drawing.Size(77, 13);
            this.swflbSourceFileLocation.TabIndex = 100;
            this.swflbSourceFileLocation.Text = "Emplacement :";
            // 
            // cfnSourceFileName
            // 
            this.cfnSourceFileName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnSourceFileName.CheckedDefaut = ((myPDMStandard2013.ucConcatFileName.enCheckedDefaut)(0));
            this.cfnSourceFileName.Location = new System.Drawing.Point(29, 49);
            this.cfnSourceFileName.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnSourceFileName.mcShowFirstSonVar = false;
            this.cfnSourceFileName.mcShowFixValue = false;
            this.cfnSourceFileName.mcShowListCounter = false;
            this.cfnSourceFileName.mcShowPDMVar = false;
            this.cfnSourceFileName.mcShowPDMVarFolder = false;
            this.cfnSourceFileName.mcShowSysVar = false;
            this.cfnSourceFileName.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnSourceFileName.Name = "cfnSourceFileName";
            this.cfnSourceFileName.ShowAddNewFileExtension = false;
            this.cfnSourceFileName.ShowConfiguration = false;
            this.cfnSourceFileName.ShowLayer = false;
            this.cfnSourceFileName.Size = new System.Drawing.Size(523, 30);
            this.cfnSourceFileName.TabIndex = 99;
            this.cfnSourceFileName.TextValue = "";
            this.cfnSourceFileName.TextValueWithIDCounter = "";
            this.cfnSourceFileName.ucConcatFileName_textChanged += new myPDMStandard2013.ucConcatFileName.ucConcatFileName_textChangedEventHandler(this.cfnSourceFileName_ucConcatFileName_textChanged);
            // 
            // swflbFileName
            // 
            this.swflbFileName.AutoSize = true;
            this.swflbFileName.Location = new System.Drawing.Point(26, 33);
            this.swflbFileName.Name = "swflbFileName";
            this.swflbFileName.Size = new System.Drawing.Size(35, 13);
            this.swflbFileName.TabIndex = 98;
            this.swflbFileName.Text = "Nom :";
            // 
            // swfcbFindFileBySourceFile
            // 
            this.swfcbFindFileBySourceFile.AutoSize = true;
            this.swfcbFindFileBySourceFile.Location = new System.Drawing.Point(29, 6);
            this.swfcbFindFileBySourceFile.Name = "swfcbFindFileBySourceFile";
            this.swfcbFindFileBySourceFile.Size = new System.Drawing.Size(15, 14);
            this.swfcbFindFileBySourceFile.TabIndex = 0;
            this.swfcbFindFileBySourceFile.UseVisualStyleBackColor = true;
            this.swfcbFindFileBySourceFile.CheckedChanged += new System.EventHandler(this.swfcbFindFileBySourceFile_CheckedChanged);
            // 
            // upCustomPathAndVariables
            // 
            this.upCustomPathAndVariables.AlwaysRefresh = true;
            this.upCustomPathAndVariables.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.upCustomPathAndVariables.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(252)))), ((int)(((byte)(252)))), ((int)(((byte)(252)))));
            this.upCustomPathAndVariables.BackColorTitle = System.Drawing.Color.Empty;
            this.upCustomPathAndVariables.BackColorTitle1 = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.upCustomPathAndVariables.BackColorTitle2 = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.upCustomPathAndVariables.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(100)))), ((int)(((byte)(95)))), ((int)(((byte)(90)))));
            this.upCustomPathAndVariables.BorderWidht = 1;
            this.upCustomPathAndVariables.ColorStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle)(0));
            this.upCustomPathAndVariables.Controls.Add(this.swflFolderCreationInfo);
            this.upCustomPathAndVariables.Controls.Add(this.tableLayoutPanel2);
            this.upCustomPathAndVariables.Controls.Add(this.swfbMappingVariablesPDMSharePoint);
            this.upCustomPathAndVariables.Controls.Add(this.cfnSharePointLocation);
            this.upCustomPathAndVariables.Controls.Add(this.swflbPublicationSharePointLocation);
            this.upCustomPathAndVariables.Expand = true;
            this.upCustomPathAndVariables.ExpandHight = 200;
            this.upCustomPathAndVariables.ForeColor = System.Drawing.Color.Black;
            this.upCustomPathAndVariables.Location = new System.Drawing.Point(28, 319);
            this.upCustomPathAndVariables.Name = "upCustomPathAndVariables";
            this.upCustomPathAndVariables.PanelStyle = ((myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle)(3));
            this.upCustomPathAndVariables.ShowHighlight = false;
            this.upCustomPathAndVariables.Size = new System.Drawing.Size(555, 169);
            this.upCustomPathAndVariables.StepLine = 0;
            this.upCustomPathAndVariables.TabIndex = 93;
            this.upCustomPathAndVariables.Tag = "";
            this.upCustomPathAndVariables.Text = "Personnaliser l'emplacement, le nom et les variables";
            this.upCustomPathAndVariables.Title = "Personnaliser l'emplacement, le nom et les variables";
            this.upCustomPathAndVariables.TitleColor = System.Drawing.Color.FromArgb(((int)(((byte)(60)))), ((int)(((byte)(120)))), ((int)(((byte)(160)))));
            this.upCustomPathAndVariables.TitleFont = new System.Drawing.Font("Microsoft Sans Serif", 11F);
            // 
            // swflFolderCreationInfo
            // 
            this.swflFolderCreationInfo.Location = new System.Drawing.Point(28, 114);
            this.swflFolderCreationInfo.Name = "swflFolderCreationInfo";
            this.swflFolderCreationInfo.Size = new System.Drawing.Size(527, 26);
            this.swflFolderCreationInfo.TabIndex = 110;
            this.swflFolderCreationInfo.Text = "Il est possible de créer des dossiers à partir de l'emplacement racine en utilisant le caractère \"/\". (ex: mon_dossier/mon_fichier)\r\n";
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tableLayoutPanel2.ColumnCount = 3;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40F));
            this.tableLayoutPanel2.Controls.Add(this.swftxbFolderRootPath, 1, 0);
            this.tableLayoutPanel2.Controls.Add(this.swflbPublicationLocation, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.swfbSelectSPFolder, 2, 0);
            this.tableLayoutPanel2.Location = new System.Drawing.Point(25, 26);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(527, 41);
            this.tableLayoutPanel2.TabIndex = 109;
            // 
            // swftxbFolderRootPath
            // 
            this.swftxbFolderRootPath.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swftxbFolderRootPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.swftxbFolderRootPath.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F);
            this.swftxbFolderRootPath.Location = new System.Drawing.Point(252, 9);
            this.swftxbFolderRootPath.Name = "swftxbFolderRootPath";
            this.swftxbFolderRootPath.Size = new System.Drawing.Size(232, 22);
            this.swftxbFolderRootPath.TabIndex = 111;
            this.swftxbFolderRootPath.TextChanged += new System.EventHandler(this.swftxbFolderRootPath_TextChanged);
            // 
            // swflbPublicationLocation
            // 
            this.swflbPublicationLocation.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.swflbPublicationLocation.AutoSize = true;
            this.swflbPublicationLocation.Location = new System.Drawing.Point(3, 14);
            this.swflbPublicationLocation.Name = "swflbPublicationLocation";
            this.swflbPublicationLocation.Size = new System.Drawing.Size(243, 13);
            this.swflbPublicationLocation.TabIndex = 101;
            this.swflbPublicationLocation.Text = "Sélectionner l'emplacement racine de publication :";
            // 
            // swfbSelectSPFolder
            // 
            this.swfbSelectSPFolder.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbSelectSPFolder.FlatAppearance.BorderSize = 0;
            this.swfbSelectSPFolder.Image = ((System.Drawing.Image)(resources.GetObject("swfbSelectSPFolder.Image")));
            this.swfbSelectSPFolder.Location = new System.Drawing.Point(490, 3);
            this.swfbSelectSPFolder.Name = "swfbSelectSPFolder";
            this.swfbSelectSPFolder.Size = new System.Drawing.Size(34, 34);
            this.swfbSelectSPFolder.TabIndex = 107;
            this.swfbSelectSPFolder.UseVisualStyleBackColor = true;
            this.swfbSelectSPFolder.Click += new System.EventHandler(this.swfbSelectSPFolder_Click);
            // 
            // swfbMappingVariablesPDMSharePoint
            // 
            this.swfbMappingVariablesPDMSharePoint.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.swfbMappingVariablesPDMSharePoint.Location = new System.Drawing.Point(29, 143);
            this.swfbMappingVariablesPDMSharePoint.Name = "swfbMappingVariablesPDMSharePoint";
            this.swfbMappingVariablesPDMSharePoint.Size = new System.Drawing.Size(523, 23);
            this.swfbMappingVariablesPDMSharePoint.TabIndex = 105;
            this.swfbMappingVariablesPDMSharePoint.Text = "Mappage des variables PDM/SharePoint ";
            this.swfbMappingVariablesPDMSharePoint.UseVisualStyleBackColor = true;
            this.swfbMappingVariablesPDMSharePoint.Click += new System.EventHandler(this.swfbMappingVariablesPDMSharePoint_Click);
            // 
            // cfnSharePointLocation
            // 
            this.cfnSharePointLocation.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cfnSharePointLocation.CheckedDefaut = ((myPDMStandard2013.ucConcatFileName.enCheckedDefaut)(0));
            this.cfnSharePointLocation.Location = new System.Drawing.Point(29, 86);
            this.cfnSharePointLocation.MaximumSize = new System.Drawing.Size(20000, 30);
            this.cfnSharePointLocation.mcShowFirstSonVar = false;
            this.cfnSharePointLocation.mcShowFixValue = false;
            this.cfnSharePointLocation.mcShowListCounter = false;
            this.cfnSharePointLocation.mcShowPDMVar = false;
            this.cfnSharePointLocation.mcShowPDMVarFolder = false;
            this.cfnSharePointLocation.mcShowSysVar = false;
            this.cfnSharePointLocation.MinimumSize = new System.Drawing.Size(0, 28);
            this.cfnSharePointLocation.Name = "cfnSharePointLocation";
            this.cfnSharePointLocation.ShowAddNewFileExtension = false;
            this.cfnSharePointLocation.ShowConfiguration = false;
            this.cfnSharePointLocation.ShowLayer = false;
            this.cfnSharePointLocation.Size = new System.Drawing.Size(523, 30);
            this.cfnSharePointLocation.TabIndex = 103;
            this.cfnSharePointLocation.TextValue = "";
            this.cfnSharePointLocation.TextValueWithIDCounter = "";
            this.cfnSharePointLocation.ucConcatFileName_textChanged += new myPDMStandard2013.ucConcatFileName.ucConcatFileName_textChangedEventHandler(this.cfnSharePointLocation_ucConcatFileName_textChanged);
            // 
            // swflbPublicationSharePointLocation
            // 
            this.swflbPublicationSharePointLocation.Location = new System.Drawing.Point(28, 70);
            this.swflbPublicationSharePointLocation.Name = "swflbPublicationSharePointLocation";
            this.swflbPublicationSharePointLocation.Size = new System.Drawing.Size(527, 13);
            this.swflbPublicationSharePointLocation.TabIndex = 102;
            this.swflbPublicationSharePointLocation.Text = "Personalisez le nom et l'emplacement:\r\n\r\n";
            // 
            // ucPublishOptions
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.upActionOptions);
            this.Name = "ucPublishOptions";
            this.Size = new System.Drawing.Size(598, 675);
            this.Tag = "";
            this.upActionOptions.ResumeLayout(false);
            this.upTypePublication.ResumeLayout(false);
            this.upCredentials.ResumeLayout(false);
            this.upCredentials.PerformLayout();
            this.swfpPublishType.ResumeLayout(false);
            this.swfp3DViewerCreds.ResumeLayout(false);
            this.swfp3DViewerCreds.PerformLayout();
            this.tableLayoutPanel3.ResumeLayout(false);
            this.tableLayoutPanel3.PerformLayout();
            this.swftlpPublishType.ResumeLayout(false);
            this.swftlpPublishType.PerformLayout();
            this.swfpSharePointCredentials.ResumeLayout(false);
            this.swfpSharePointCredentials.PerformLayout();
            this.swftlpSPCredentials.ResumeLayout(false);
            this.swftlpSPCredentials.PerformLayout();
            this.upSaveFileURL.ResumeLayout(false);
            this.upSaveFileURL.PerformLayout();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.upFindFileBySourceFile.ResumeLayout(false);
            this.upFindFileBySourceFile.PerformLayout();
            this.upCustomPathAndVariables.ResumeLayout(false);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        internal myPDMStandard2013.myPDMPanel.UserPanel upActionOptions;
        internal myPDMStandard2013.myPDMPanel.UserPanel upTypePublication;
        private System.Windows.Forms.Panel swfpPublishType;
        private System.Windows.Forms.TableLayoutPanel swftlpSPCredentials;
        private System.Windows.Forms.Label swflbAppId;
        private System.Windows.Forms.Label swflbThumbprint;
        private System.Windows.Forms.TextBox swftbAppId;
        private System.Windows.Forms.Label swflbMicrosoftCreds;
        private System.Windows.Forms.RadioButton swfrbPublishToMy3DViewer;
        private System.Windows.Forms.RadioButton swfrbPublishToSharePoint;
        internal myPDMStandard2013.myPDMPanel.UserPanel upFindFileBySourceFile;
        private System.Windows.Forms.CheckBox swfcbFindFileBySourceFile;
        internal myPDMStandard2013.myPDMPanel.UserPanel upCustomPathAndVariables;
        private System.Windows.Forms.Label swflbSourceFileLocation;
        private System.Windows.Forms.Label swflbFileName;
        private System.Windows.Forms.Button swfbMappingVariablesPDMSharePoint;
        private System.Windows.Forms.Label swflbPublicationSharePointLocation;
        private System.Windows.Forms.Label swflbPublicationLocation;
        private System.Windows.Forms.TextBox swftbTenantId;
        private System.Windows.Forms.Label swflbTenantId;
        private System.Windows.Forms.Button swfbSelectSPFolder;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.TextBox swftbThumbprint;
        private System.Windows.Forms.ImageList swfilEyesIcon;
        internal myPDMStandard2013.myPDMPanel.UserPanel upSaveFileURL;
        private System.Windows.Forms.ComboBox swfcmbSaveFileURL;
        private System.Windows.Forms.Label swflbVariablePDM;
        private System.Windows.Forms.CheckBox swfcbSaveFileURL;
        private System.Windows.Forms.Panel swfpSharePointCredentials;
        private System.Windows.Forms.Panel swfp3DViewerCreds;
        private System.Windows.Forms.Label swflbLoginM3DV;
        private System.Windows.Forms.Label swflbPasswordM3DV;
        private System.Windows.Forms.TextBox swftbM3DVLogin;
        private System.Windows.Forms.TextBox swftbM3DVPassword;
        private System.Windows.Forms.Label swflbM3DVCredentials;
        private System.Windows.Forms.TableLayoutPanel swftlpPublishType;
        private System.Windows.Forms.ToolTip swfttToolTip;
        private System.Windows.Forms.Label swflbM3DVLocked;
        private System.Windows.Forms.Label swflbSharePointURL;
        private System.Windows.Forms.TextBox swftbSPUrl;
        private System.Windows.Forms.Label swflFolderCreationInfo;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        internal myPDMStandard2013.myPDMPanel.UserPanel upCredentials;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.Button swfbTestConnexion;
        private System.Windows.Forms.Button swfbSharePointLink;
        private System.Windows.Forms.TextBox swftxbFolderRootPath;
        private myPDMStandard2013.ucConcatFileName cfnSourceFileLocation;
        private myPDMStandard2013.ucConcatFileName cfnSourceFileName;
        private myPDMStandard2013.ucConcatFileName cfnSharePointLocation;
    }
}
