<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cuOptions
    Inherits System.Windows.Forms.UserControl

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cuOptions))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.swfcmsMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddMachine = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmAddFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModifyMachine = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.swffbdPath = New System.Windows.Forms.FolderBrowserDialog()
        Me.CacheRefresh_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpbOptions = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflPath = New System.Windows.Forms.Label()
        Me.swftbComment = New System.Windows.Forms.TextBox()
        Me.swflComment = New System.Windows.Forms.Label()
        Me.swflLogin = New System.Windows.Forms.Label()
        Me.swflPwd = New System.Windows.Forms.Label()
        Me.swftbPwd = New System.Windows.Forms.TextBox()
        Me.swftbLogin = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swftbPath = New System.Windows.Forms.TextBox()
        Me.swfbPath = New System.Windows.Forms.Button()
        Me.UserPanelCacheRefresh = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.CacheRefreshcbConnectAuto = New System.Windows.Forms.CheckBox()
        Me.CacheRefreshLabel2 = New System.Windows.Forms.Label()
        Me.CacheRefreshLabel1 = New System.Windows.Forms.Label()
        Me.swflvUsers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.swftsAddMachine = New System.Windows.Forms.ToolStripButton()
        Me.swftsAddFolder = New System.Windows.Forms.ToolStripButton()
        Me.swftsModify = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsCopy = New System.Windows.Forms.ToolStripButton()
        Me.swftsPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbCallapse = New System.Windows.Forms.ToolStripButton()
        Me.swftsbExpand = New System.Windows.Forms.ToolStripButton()
        Me.swftvMachine = New System.Windows.Forms.TreeView()
        Me.swfcmsMenu1.SuspendLayout()
        Me.CacheRefresh_UserPanel1.SuspendLayout()
        CType(Me.swfpbOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.UserPanelCacheRefresh.SuspendLayout()
        Me.swftsIco.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "ClearCache.png")
        Me.ImageList.Images.SetKeyName(1, "Obtenir.png")
        Me.ImageList.Images.SetKeyName(2, "CheckIn.png")
        Me.ImageList.Images.SetKeyName(3, "Computer.png")
        Me.ImageList.Images.SetKeyName(4, "Folder PDM.png")
        Me.ImageList.Images.SetKeyName(5, "PDM.png")
        Me.ImageList.Images.SetKeyName(6, "Modify .png")
        Me.ImageList.Images.SetKeyName(7, "Folder PDM-Delete.png")
        Me.ImageList.Images.SetKeyName(8, "Archiver_garder_extrait.png")
        Me.ImageList.Images.SetKeyName(9, "User.png")
        Me.ImageList.Images.SetKeyName(10, "Corbeille.png")
        '
        'swfcmsMenu1
        '
        Me.swfcmsMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddMachine, Me.swftsmAddFolder, Me.ToolStripSeparator2, Me.ModifyMachine, Me.DeleteFolder, Me.ToolStripSeparator1, Me.swftsmCopy, Me.swftsmPaste})
        Me.swfcmsMenu1.Name = "swfcmsMenu1"
        Me.swfcmsMenu1.Size = New System.Drawing.Size(186, 148)
        '
        'AddMachine
        '
        Me.AddMachine.Image = CType(resources.GetObject("AddMachine.Image"), System.Drawing.Image)
        Me.AddMachine.Name = "AddMachine"
        Me.AddMachine.Size = New System.Drawing.Size(185, 22)
        Me.AddMachine.Text = "Ajouter une machine"
        '
        'swftsmAddFolder
        '
        Me.swftsmAddFolder.Image = CType(resources.GetObject("swftsmAddFolder.Image"), System.Drawing.Image)
        Me.swftsmAddFolder.Name = "swftsmAddFolder"
        Me.swftsmAddFolder.Size = New System.Drawing.Size(185, 22)
        Me.swftsmAddFolder.Text = "Ajouter un dossier"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(182, 6)
        '
        'ModifyMachine
        '
        Me.ModifyMachine.Image = CType(resources.GetObject("ModifyMachine.Image"), System.Drawing.Image)
        Me.ModifyMachine.Name = "ModifyMachine"
        Me.ModifyMachine.Size = New System.Drawing.Size(185, 22)
        Me.ModifyMachine.Text = "Modifier la machine"
        '
        'DeleteFolder
        '
        Me.DeleteFolder.Image = CType(resources.GetObject("DeleteFolder.Image"), System.Drawing.Image)
        Me.DeleteFolder.Name = "DeleteFolder"
        Me.DeleteFolder.Size = New System.Drawing.Size(185, 22)
        Me.DeleteFolder.Text = "Supprimer"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(182, 6)
        '
        'swftsmCopy
        '
        Me.swftsmCopy.Image = CType(resources.GetObject("swftsmCopy.Image"), System.Drawing.Image)
        Me.swftsmCopy.Name = "swftsmCopy"
        Me.swftsmCopy.Size = New System.Drawing.Size(185, 22)
        Me.swftsmCopy.Text = "Copier"
        '
        'swftsmPaste
        '
        Me.swftsmPaste.Image = CType(resources.GetObject("swftsmPaste.Image"), System.Drawing.Image)
        Me.swftsmPaste.Name = "swftsmPaste"
        Me.swftsmPaste.Size = New System.Drawing.Size(185, 22)
        Me.swftsmPaste.Text = "Coller"
        '
        'swffbdPath
        '
        Me.swffbdPath.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'CacheRefresh_UserPanel1
        '
        Me.CacheRefresh_UserPanel1.AlwaysRefresh = True
        Me.CacheRefresh_UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CacheRefresh_UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CacheRefresh_UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.CacheRefresh_UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CacheRefresh_UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.CacheRefresh_UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CacheRefresh_UserPanel1.BorderWidht = 1
        Me.CacheRefresh_UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.CacheRefresh_UserPanel1.Controls.Add(Me.swfpbOptions)
        Me.CacheRefresh_UserPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.CacheRefresh_UserPanel1.Expand = True
        Me.CacheRefresh_UserPanel1.ExpandHight = 200
        Me.CacheRefresh_UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.CacheRefresh_UserPanel1.Location = New System.Drawing.Point(0, 2)
        Me.CacheRefresh_UserPanel1.Name = "CacheRefresh_UserPanel1"
        Me.CacheRefresh_UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Line1
        Me.CacheRefresh_UserPanel1.ShowHighlight = True
        Me.CacheRefresh_UserPanel1.Size = New System.Drawing.Size(545, 151)
        Me.CacheRefresh_UserPanel1.StepLine = 15
        Me.CacheRefresh_UserPanel1.TabIndex = 0
        Me.CacheRefresh_UserPanel1.Text = "Paramètre du compte Admin"
        Me.CacheRefresh_UserPanel1.Title = "Paramètre du compte Admin"
        Me.CacheRefresh_UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.CacheRefresh_UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfpbOptions
        '
        Me.swfpbOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbOptions.BackColor = System.Drawing.Color.Transparent
        Me.swfpbOptions.Image = CType(resources.GetObject("swfpbOptions.Image"), System.Drawing.Image)
        Me.swfpbOptions.Location = New System.Drawing.Point(522, 3)
        Me.swfpbOptions.Name = "swfpbOptions"
        Me.swfpbOptions.Size = New System.Drawing.Size(20, 20)
        Me.swfpbOptions.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbOptions.TabIndex = 72
        Me.swfpbOptions.TabStop = False
        Me.swfpbOptions.Tag = "CacheRefresh"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swflPath, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbComment, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swflComment, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swflLogin, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swflPwd, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbPwd, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbLogin, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 39)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(523, 100)
        Me.TableLayoutPanel1.TabIndex = 22
        '
        'swflPath
        '
        Me.swflPath.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflPath.AutoSize = True
        Me.swflPath.Location = New System.Drawing.Point(3, 6)
        Me.swflPath.Name = "swflPath"
        Me.swflPath.Size = New System.Drawing.Size(147, 13)
        Me.swflPath.TabIndex = 18
        Me.swflPath.Text = "Emplacement du programme :"
        '
        'swftbComment
        '
        Me.swftbComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbComment.Location = New System.Drawing.Point(156, 78)
        Me.swftbComment.Name = "swftbComment"
        Me.swftbComment.Size = New System.Drawing.Size(364, 20)
        Me.swftbComment.TabIndex = 20
        '
        'swflComment
        '
        Me.swflComment.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflComment.AutoSize = True
        Me.swflComment.Location = New System.Drawing.Point(3, 81)
        Me.swflComment.Name = "swflComment"
        Me.swflComment.Size = New System.Drawing.Size(137, 13)
        Me.swflComment.TabIndex = 21
        Me.swflComment.Text = "Commentaire à l'archivage :"
        '
        'swflLogin
        '
        Me.swflLogin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflLogin.AutoSize = True
        Me.swflLogin.Location = New System.Drawing.Point(3, 31)
        Me.swflLogin.Name = "swflLogin"
        Me.swflLogin.Size = New System.Drawing.Size(39, 13)
        Me.swflLogin.TabIndex = 14
        Me.swflLogin.Text = "Login :"
        '
        'swflPwd
        '
        Me.swflPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflPwd.AutoSize = True
        Me.swflPwd.Location = New System.Drawing.Point(3, 56)
        Me.swflPwd.Name = "swflPwd"
        Me.swflPwd.Size = New System.Drawing.Size(77, 13)
        Me.swflPwd.TabIndex = 15
        Me.swflPwd.Text = "Mot de passe :"
        '
        'swftbPwd
        '
        Me.swftbPwd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPwd.Location = New System.Drawing.Point(156, 53)
        Me.swftbPwd.Name = "swftbPwd"
        Me.swftbPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.swftbPwd.Size = New System.Drawing.Size(364, 20)
        Me.swftbPwd.TabIndex = 2
        '
        'swftbLogin
        '
        Me.swftbLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbLogin.Location = New System.Drawing.Point(156, 28)
        Me.swftbLogin.Name = "swftbLogin"
        Me.swftbLogin.Size = New System.Drawing.Size(364, 20)
        Me.swftbLogin.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.swftbPath)
        Me.Panel1.Controls.Add(Me.swfbPath)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(153, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(370, 25)
        Me.Panel1.TabIndex = 22
        '
        'swftbPath
        '
        Me.swftbPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPath.Location = New System.Drawing.Point(3, 3)
        Me.swftbPath.Name = "swftbPath"
        Me.swftbPath.Size = New System.Drawing.Size(323, 20)
        Me.swftbPath.TabIndex = 0
        '
        'swfbPath
        '
        Me.swfbPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPath.Location = New System.Drawing.Point(332, 0)
        Me.swfbPath.Name = "swfbPath"
        Me.swfbPath.Size = New System.Drawing.Size(30, 26)
        Me.swfbPath.TabIndex = 19
        Me.swfbPath.Text = "..."
        Me.swfbPath.UseVisualStyleBackColor = True
        '
        'UserPanelCacheRefresh
        '
        Me.UserPanelCacheRefresh.AlwaysRefresh = True
        Me.UserPanelCacheRefresh.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanelCacheRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanelCacheRefresh.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelCacheRefresh.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanelCacheRefresh.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanelCacheRefresh.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanelCacheRefresh.BorderWidht = 1
        Me.UserPanelCacheRefresh.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.UserPanelCacheRefresh.Controls.Add(Me.CacheRefreshcbConnectAuto)
        Me.UserPanelCacheRefresh.Controls.Add(Me.CacheRefreshLabel2)
        Me.UserPanelCacheRefresh.Controls.Add(Me.CacheRefreshLabel1)
        Me.UserPanelCacheRefresh.Controls.Add(Me.swflvUsers)
        Me.UserPanelCacheRefresh.Controls.Add(Me.swftsIco)
        Me.UserPanelCacheRefresh.Controls.Add(Me.swftvMachine)
        Me.UserPanelCacheRefresh.Expand = True
        Me.UserPanelCacheRefresh.ExpandHight = 200
        Me.UserPanelCacheRefresh.ForeColor = System.Drawing.Color.Black
        Me.UserPanelCacheRefresh.Location = New System.Drawing.Point(0, 160)
        Me.UserPanelCacheRefresh.Name = "UserPanelCacheRefresh"
        Me.UserPanelCacheRefresh.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Line1
        Me.UserPanelCacheRefresh.ShowHighlight = True
        Me.UserPanelCacheRefresh.Size = New System.Drawing.Size(545, 405)
        Me.UserPanelCacheRefresh.StepLine = 15
        Me.UserPanelCacheRefresh.TabIndex = 1
        Me.UserPanelCacheRefresh.Text = "Gestion CacheRefresh"
        Me.UserPanelCacheRefresh.Title = "Gestion CacheRefresh"
        Me.UserPanelCacheRefresh.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanelCacheRefresh.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'CacheRefreshcbConnectAuto
        '
        Me.CacheRefreshcbConnectAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CacheRefreshcbConnectAuto.AutoSize = True
        Me.CacheRefreshcbConnectAuto.Location = New System.Drawing.Point(16, 379)
        Me.CacheRefreshcbConnectAuto.Name = "CacheRefreshcbConnectAuto"
        Me.CacheRefreshcbConnectAuto.Size = New System.Drawing.Size(475, 17)
        Me.CacheRefreshcbConnectAuto.TabIndex = 24
        Me.CacheRefreshcbConnectAuto.Text = "Connection automatique PDM : Lancer un explorer pour connecter automatiquement l'" &
    "utilisateur"
        Me.CacheRefreshcbConnectAuto.UseVisualStyleBackColor = True
        '
        'CacheRefreshLabel2
        '
        Me.CacheRefreshLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CacheRefreshLabel2.AutoSize = True
        Me.CacheRefreshLabel2.Location = New System.Drawing.Point(13, 356)
        Me.CacheRefreshLabel2.Name = "CacheRefreshLabel2"
        Me.CacheRefreshLabel2.Size = New System.Drawing.Size(494, 13)
        Me.CacheRefreshLabel2.TabIndex = 23
        Me.CacheRefreshLabel2.Text = "CacheRefresh utilise la connexion local si elle est ouverte sinon elle utilise les" &
    " mots de passe renseignés"
        '
        'CacheRefreshLabel1
        '
        Me.CacheRefreshLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CacheRefreshLabel1.AutoSize = True
        Me.CacheRefreshLabel1.Location = New System.Drawing.Point(10, 237)
        Me.CacheRefreshLabel1.Name = "CacheRefreshLabel1"
        Me.CacheRefreshLabel1.Size = New System.Drawing.Size(223, 13)
        Me.CacheRefreshLabel1.TabIndex = 22
        Me.CacheRefreshLabel1.Text = "Renseignement les mots de passe utilisateurs:"
        '
        'swflvUsers
        '
        Me.swflvUsers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.swflvUsers.FullRowSelect = True
        Me.swflvUsers.HideSelection = False
        Me.swflvUsers.Location = New System.Drawing.Point(10, 253)
        Me.swflvUsers.MultiSelect = False
        Me.swflvUsers.Name = "swflvUsers"
        Me.swflvUsers.Size = New System.Drawing.Size(523, 100)
        Me.swflvUsers.SmallImageList = Me.ImageList
        Me.swflvUsers.TabIndex = 4
        Me.swflvUsers.UseCompatibleStateImageBehavior = False
        Me.swflvUsers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Utilisateurs"
        Me.ColumnHeader1.Width = 250
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Mots de passe"
        Me.ColumnHeader2.Width = 230
        '
        'swftsIco
        '
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsAddMachine, Me.swftsAddFolder, Me.swftsModify, Me.ToolStripSeparator4, Me.swftsDelete, Me.ToolStripSeparator6, Me.swftsCopy, Me.swftsPaste, Me.ToolStripSeparator5, Me.swftsbCallapse, Me.swftsbExpand})
        Me.swftsIco.Location = New System.Drawing.Point(13, 30)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(245, 25)
        Me.swftsIco.TabIndex = 1
        Me.swftsIco.Text = "ToolStrip1"
        '
        'swftsAddMachine
        '
        Me.swftsAddMachine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddMachine.Image = CType(resources.GetObject("swftsAddMachine.Image"), System.Drawing.Image)
        Me.swftsAddMachine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddMachine.Name = "swftsAddMachine"
        Me.swftsAddMachine.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddMachine.Text = "ToolStripButton1"
        Me.swftsAddMachine.ToolTipText = "Ajouter Machine"
        '
        'swftsAddFolder
        '
        Me.swftsAddFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddFolder.Enabled = False
        Me.swftsAddFolder.Image = CType(resources.GetObject("swftsAddFolder.Image"), System.Drawing.Image)
        Me.swftsAddFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddFolder.Name = "swftsAddFolder"
        Me.swftsAddFolder.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddFolder.Text = "Ajouter un Dossier"
        '
        'swftsModify
        '
        Me.swftsModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsModify.Enabled = False
        Me.swftsModify.Image = CType(resources.GetObject("swftsModify.Image"), System.Drawing.Image)
        Me.swftsModify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsModify.Name = "swftsModify"
        Me.swftsModify.Size = New System.Drawing.Size(23, 22)
        Me.swftsModify.Text = "Modifier"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'swftsDelete
        '
        Me.swftsDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsDelete.Enabled = False
        Me.swftsDelete.Image = CType(resources.GetObject("swftsDelete.Image"), System.Drawing.Image)
        Me.swftsDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsDelete.Name = "swftsDelete"
        Me.swftsDelete.Size = New System.Drawing.Size(23, 22)
        Me.swftsDelete.Text = "Supprimer"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'swftsCopy
        '
        Me.swftsCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsCopy.Enabled = False
        Me.swftsCopy.Image = CType(resources.GetObject("swftsCopy.Image"), System.Drawing.Image)
        Me.swftsCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsCopy.Name = "swftsCopy"
        Me.swftsCopy.Size = New System.Drawing.Size(23, 22)
        Me.swftsCopy.Text = "Copier"
        '
        'swftsPaste
        '
        Me.swftsPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsPaste.Enabled = False
        Me.swftsPaste.Image = CType(resources.GetObject("swftsPaste.Image"), System.Drawing.Image)
        Me.swftsPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsPaste.Name = "swftsPaste"
        Me.swftsPaste.Size = New System.Drawing.Size(23, 22)
        Me.swftsPaste.Text = "Coller"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'swftsbCallapse
        '
        Me.swftsbCallapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbCallapse.Image = CType(resources.GetObject("swftsbCallapse.Image"), System.Drawing.Image)
        Me.swftsbCallapse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbCallapse.Name = "swftsbCallapse"
        Me.swftsbCallapse.Size = New System.Drawing.Size(23, 22)
        Me.swftsbCallapse.Text = "Réduire tout"
        '
        'swftsbExpand
        '
        Me.swftsbExpand.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbExpand.Image = CType(resources.GetObject("swftsbExpand.Image"), System.Drawing.Image)
        Me.swftsbExpand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbExpand.Name = "swftsbExpand"
        Me.swftsbExpand.Size = New System.Drawing.Size(23, 22)
        Me.swftsbExpand.Text = "Développer tout"
        '
        'swftvMachine
        '
        Me.swftvMachine.AllowDrop = True
        Me.swftvMachine.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftvMachine.ContextMenuStrip = Me.swfcmsMenu1
        Me.swftvMachine.ImageIndex = 3
        Me.swftvMachine.ImageList = Me.ImageList
        Me.swftvMachine.ItemHeight = 17
        Me.swftvMachine.Location = New System.Drawing.Point(10, 59)
        Me.swftvMachine.Name = "swftvMachine"
        Me.swftvMachine.SelectedImageIndex = 0
        Me.swftvMachine.Size = New System.Drawing.Size(523, 175)
        Me.swftvMachine.TabIndex = 3
        '
        'cuOptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.CacheRefresh_UserPanel1)
        Me.Controls.Add(Me.UserPanelCacheRefresh)
        Me.MinimumSize = New System.Drawing.Size(340, 360)
        Me.Name = "cuOptions"
        Me.Size = New System.Drawing.Size(545, 565)
        Me.swfcmsMenu1.ResumeLayout(False)
        Me.CacheRefresh_UserPanel1.ResumeLayout(False)
        Me.CacheRefresh_UserPanel1.PerformLayout()
        CType(Me.swfpbOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.UserPanelCacheRefresh.ResumeLayout(False)
        Me.UserPanelCacheRefresh.PerformLayout()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CacheRefresh_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftvMachine As System.Windows.Forms.TreeView
    Friend WithEvents swfcmsMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddMachine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmAddFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserPanelCacheRefresh As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbLogin As System.Windows.Forms.TextBox
    Friend WithEvents swflLogin As System.Windows.Forms.Label
    Friend WithEvents swflPwd As System.Windows.Forms.Label
    Friend WithEvents swftbPwd As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsIco As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsAddMachine As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsAddFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftbPath As System.Windows.Forms.TextBox
    Friend WithEvents swffbdPath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents swflPath As System.Windows.Forms.Label
    Friend WithEvents swfbPath As System.Windows.Forms.Button
    Friend WithEvents ModifyMachine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents swflComment As System.Windows.Forms.Label
    Friend WithEvents swftbComment As System.Windows.Forms.TextBox
    Friend WithEvents swflvUsers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CacheRefreshLabel1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsbCallapse As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbExpand As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents swfpbOptions As System.Windows.Forms.PictureBox
    Friend WithEvents CacheRefreshLabel2 As System.Windows.Forms.Label
    Friend WithEvents CacheRefreshcbConnectAuto As System.Windows.Forms.CheckBox
End Class
