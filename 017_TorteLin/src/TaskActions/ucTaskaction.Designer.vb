Namespace TaskActions
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTaskaction
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTaskaction))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfUpTaskActionsOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbPDMTaskActions_ContextMenu = New System.Windows.Forms.CheckBox()
        Me.upContextMenu = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfaddSubFolder = New System.Windows.Forms.CheckBox()
        Me.swfcbAddSelectFolder = New System.Windows.Forms.CheckBox()
        Me.swflTaskActionMenuName = New System.Windows.Forms.Label()
        Me.swftbPDMTaskActions_ContextMenuName = New System.Windows.Forms.TextBox()
        Me.swfcbReplaceVersion = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflComment = New System.Windows.Forms.Label()
        Me.swftbCommentCheckIn = New System.Windows.Forms.TextBox()
        Me.swfUpTaskActions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.BtnDownItem = New System.Windows.Forms.Button()
        Me.btnUpItem = New System.Windows.Forms.Button()
        Me.swftsActions = New System.Windows.Forms.ToolStrip()
        Me.tsbLoadFavoris = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveFavoris = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbTaskProperties = New System.Windows.Forms.ToolStripButton()
        Me.tsbTaskPropertiesFree = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbRename = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDocPublication = New System.Windows.Forms.ToolStripButton()
        Me.tsbStrampPDF = New System.Windows.Forms.ToolStripButton()
        Me.tsbRevisionTable = New System.Windows.Forms.ToolStripButton()
        Me.tsbPDMRebuild = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbIntegration = New System.Windows.Forms.ToolStripButton()
        Me.tsbDrawingTranslate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbTaskPDM = New System.Windows.Forms.ToolStripButton()
        Me.tsbTaskCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbPublish = New System.Windows.Forms.ToolStripButton()
        Me.swflvActions = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.swfUpTaskActionsOptions.SuspendLayout()
        Me.upContextMenu.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swfUpTaskActions.SuspendLayout()
        Me.swftsActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmModify, Me.tsmDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(130, 48)
        '
        'tsmModify
        '
        Me.tsmModify.Image = CType(resources.GetObject("tsmModify.Image"), System.Drawing.Image)
        Me.tsmModify.Name = "tsmModify"
        Me.tsmModify.Size = New System.Drawing.Size(129, 22)
        Me.tsmModify.Text = "Modifier"
        '
        'tsmDelete
        '
        Me.tsmDelete.Image = CType(resources.GetObject("tsmDelete.Image"), System.Drawing.Image)
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.Size = New System.Drawing.Size(129, 22)
        Me.tsmDelete.Text = "Supprimer"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "CheckOut.png")
        Me.ImageList1.Images.SetKeyName(1, "CheckIn.png")
        Me.ImageList1.Images.SetKeyName(2, "Var2.png")
        Me.ImageList1.Images.SetKeyName(3, "rename.png")
        Me.ImageList1.Images.SetKeyName(4, "BatchConverter.png")
        Me.ImageList1.Images.SetKeyName(5, "Columns2.png")
        Me.ImageList1.Images.SetKeyName(6, "VarFree.png")
        Me.ImageList1.Images.SetKeyName(7, "Integration.png")
        Me.ImageList1.Images.SetKeyName(8, "2020-04-08_082033.png")
        Me.ImageList1.Images.SetKeyName(9, "PDMRebuild 16.png")
        Me.ImageList1.Images.SetKeyName(10, "iconfinder_stamp_16.png")
        Me.ImageList1.Images.SetKeyName(11, "TaskPDM.png")
        Me.ImageList1.Images.SetKeyName(12, "Copy.png")
        Me.ImageList1.Images.SetKeyName(13, "publish_24x24.bmp")
        '
        'swfUpTaskActionsOptions
        '
        Me.swfUpTaskActionsOptions.AlwaysRefresh = True
        Me.swfUpTaskActionsOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfUpTaskActionsOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfUpTaskActionsOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfUpTaskActionsOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfUpTaskActionsOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfUpTaskActionsOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfUpTaskActionsOptions.BorderWidht = 1
        Me.swfUpTaskActionsOptions.ColorStyle = New myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle()
        Me.swfUpTaskActionsOptions.Controls.Add(Me.swfcbPDMTaskActions_ContextMenu)
        Me.swfUpTaskActionsOptions.Controls.Add(Me.upContextMenu)
        Me.swfUpTaskActionsOptions.Controls.Add(Me.swfcbReplaceVersion)
        Me.swfUpTaskActionsOptions.Controls.Add(Me.TableLayoutPanel1)
        Me.swfUpTaskActionsOptions.Expand = True
        Me.swfUpTaskActionsOptions.ExpandHight = 200
        Me.swfUpTaskActionsOptions.ForeColor = System.Drawing.Color.Black
        Me.swfUpTaskActionsOptions.Location = New System.Drawing.Point(0, 268)
        Me.swfUpTaskActionsOptions.Name = "swfUpTaskActionsOptions"
        Me.swfUpTaskActionsOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Round
        Me.swfUpTaskActionsOptions.ShowHighlight = True
        Me.swfUpTaskActionsOptions.Size = New System.Drawing.Size(531, 181)
        Me.swfUpTaskActionsOptions.StepLine = 15
        Me.swfUpTaskActionsOptions.TabIndex = 97
        Me.swfUpTaskActionsOptions.Text = "Option"
        Me.swfUpTaskActionsOptions.Title = "Option"
        Me.swfUpTaskActionsOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfUpTaskActionsOptions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfcbPDMTaskActions_ContextMenu
        '
        Me.swfcbPDMTaskActions_ContextMenu.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbPDMTaskActions_ContextMenu.AutoSize = True
        Me.swfcbPDMTaskActions_ContextMenu.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfcbPDMTaskActions_ContextMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfcbPDMTaskActions_ContextMenu.Location = New System.Drawing.Point(33, 31)
        Me.swfcbPDMTaskActions_ContextMenu.Name = "swfcbPDMTaskActions_ContextMenu"
        Me.swfcbPDMTaskActions_ContextMenu.Size = New System.Drawing.Size(273, 20)
        Me.swfcbPDMTaskActions_ContextMenu.TabIndex = 81
        Me.swfcbPDMTaskActions_ContextMenu.Text = "Ajouter dans le menu contextuel"
        Me.swfcbPDMTaskActions_ContextMenu.UseVisualStyleBackColor = True
        '
        'upContextMenu
        '
        Me.upContextMenu.AlwaysRefresh = True
        Me.upContextMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upContextMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upContextMenu.BackColorTitle = System.Drawing.Color.Empty
        Me.upContextMenu.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upContextMenu.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upContextMenu.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upContextMenu.BorderWidht = 1
        Me.upContextMenu.ColorStyle = New myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle()
        Me.upContextMenu.Controls.Add(Me.TableLayoutPanel2)
        Me.upContextMenu.Expand = True
        Me.upContextMenu.ExpandHight = 200
        Me.upContextMenu.ForeColor = System.Drawing.Color.Black
        Me.upContextMenu.Location = New System.Drawing.Point(3, 26)
        Me.upContextMenu.Name = "upContextMenu"
        Me.upContextMenu.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Square
        Me.upContextMenu.ShowHighlight = True
        Me.upContextMenu.Size = New System.Drawing.Size(523, 95)
        Me.upContextMenu.StepLine = 15
        Me.upContextMenu.TabIndex = 98
        Me.upContextMenu.Title = ""
        Me.upContextMenu.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upContextMenu.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swfaddSubFolder, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbAddSelectFolder, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swflTaskActionMenuName, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbPDMTaskActions_ContextMenuName, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(27, 31)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(493, 61)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'swfaddSubFolder
        '
        Me.swfaddSubFolder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfaddSubFolder.AutoSize = True
        Me.swfaddSubFolder.Location = New System.Drawing.Point(183, 37)
        Me.swfaddSubFolder.Name = "swfaddSubFolder"
        Me.swfaddSubFolder.Size = New System.Drawing.Size(193, 17)
        Me.swfaddSubFolder.TabIndex = 87
        Me.swfaddSubFolder.Text = "Prendre en compte les sous-dossier"
        Me.swfaddSubFolder.UseVisualStyleBackColor = True
        '
        'swfcbAddSelectFolder
        '
        Me.swfcbAddSelectFolder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbAddSelectFolder.AutoSize = True
        Me.swfcbAddSelectFolder.Location = New System.Drawing.Point(3, 37)
        Me.swfcbAddSelectFolder.Name = "swfcbAddSelectFolder"
        Me.swfcbAddSelectFolder.Size = New System.Drawing.Size(174, 17)
        Me.swfcbAddSelectFolder.TabIndex = 86
        Me.swfcbAddSelectFolder.Text = "Autoriser la selection de dossier"
        Me.swfcbAddSelectFolder.UseVisualStyleBackColor = True
        '
        'swflTaskActionMenuName
        '
        Me.swflTaskActionMenuName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflTaskActionMenuName.AutoSize = True
        Me.swflTaskActionMenuName.Location = New System.Drawing.Point(3, 8)
        Me.swflTaskActionMenuName.Name = "swflTaskActionMenuName"
        Me.swflTaskActionMenuName.Size = New System.Drawing.Size(79, 13)
        Me.swflTaskActionMenuName.TabIndex = 85
        Me.swflTaskActionMenuName.Text = "Nom du menu :"
        '
        'swftbPDMTaskActions_ContextMenuName
        '
        Me.swftbPDMTaskActions_ContextMenuName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbPDMTaskActions_ContextMenuName.Location = New System.Drawing.Point(183, 5)
        Me.swftbPDMTaskActions_ContextMenuName.Name = "swftbPDMTaskActions_ContextMenuName"
        Me.swftbPDMTaskActions_ContextMenuName.Size = New System.Drawing.Size(307, 20)
        Me.swftbPDMTaskActions_ContextMenuName.TabIndex = 82
        '
        'swfcbReplaceVersion
        '
        Me.swfcbReplaceVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbReplaceVersion.AutoSize = True
        Me.swfcbReplaceVersion.Location = New System.Drawing.Point(9, 126)
        Me.swfcbReplaceVersion.Name = "swfcbReplaceVersion"
        Me.swfcbReplaceVersion.Size = New System.Drawing.Size(334, 17)
        Me.swfcbReplaceVersion.TabIndex = 84
        Me.swfcbReplaceVersion.Text = "Remplacer la version la plus récente du fichier lors de l'archivage."
        Me.swfcbReplaceVersion.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swflComment, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbCommentCheckIn, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 147)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(515, 31)
        Me.TableLayoutPanel1.TabIndex = 83
        '
        'swflComment
        '
        Me.swflComment.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflComment.AutoSize = True
        Me.swflComment.Location = New System.Drawing.Point(3, 9)
        Me.swflComment.Name = "swflComment"
        Me.swflComment.Size = New System.Drawing.Size(132, 13)
        Me.swflComment.TabIndex = 84
        Me.swflComment.Text = "Commentaire d'archivage :"
        '
        'swftbCommentCheckIn
        '
        Me.swftbCommentCheckIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbCommentCheckIn.Location = New System.Drawing.Point(141, 5)
        Me.swftbCommentCheckIn.Name = "swftbCommentCheckIn"
        Me.swftbCommentCheckIn.Size = New System.Drawing.Size(371, 20)
        Me.swftbCommentCheckIn.TabIndex = 83
        '
        'swfUpTaskActions
        '
        Me.swfUpTaskActions.AlwaysRefresh = True
        Me.swfUpTaskActions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfUpTaskActions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfUpTaskActions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfUpTaskActions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfUpTaskActions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfUpTaskActions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfUpTaskActions.BorderWidht = 1
        Me.swfUpTaskActions.ColorStyle = New myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle()
        Me.swfUpTaskActions.Controls.Add(Me.BtnDownItem)
        Me.swfUpTaskActions.Controls.Add(Me.btnUpItem)
        Me.swfUpTaskActions.Controls.Add(Me.swftsActions)
        Me.swfUpTaskActions.Controls.Add(Me.swflvActions)
        Me.swfUpTaskActions.Expand = True
        Me.swfUpTaskActions.ExpandHight = 200
        Me.swfUpTaskActions.ForeColor = System.Drawing.Color.Black
        Me.swfUpTaskActions.Location = New System.Drawing.Point(0, 0)
        Me.swfUpTaskActions.Name = "swfUpTaskActions"
        Me.swfUpTaskActions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Round
        Me.swfUpTaskActions.ShowHighlight = True
        Me.swfUpTaskActions.Size = New System.Drawing.Size(531, 262)
        Me.swfUpTaskActions.StepLine = 15
        Me.swfUpTaskActions.TabIndex = 96
        Me.swfUpTaskActions.Text = "Choix des actions"
        Me.swfUpTaskActions.Title = "Choix des actions"
        Me.swfUpTaskActions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfUpTaskActions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'BtnDownItem
        '
        Me.BtnDownItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnDownItem.Font = New System.Drawing.Font("Wingdings", 14.25!)
        Me.BtnDownItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.BtnDownItem.Location = New System.Drawing.Point(495, 166)
        Me.BtnDownItem.Name = "BtnDownItem"
        Me.BtnDownItem.Size = New System.Drawing.Size(31, 45)
        Me.BtnDownItem.TabIndex = 97
        Me.BtnDownItem.Tag = "No translation"
        Me.BtnDownItem.Text = "ê"
        Me.BtnDownItem.UseVisualStyleBackColor = True
        '
        'btnUpItem
        '
        Me.btnUpItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnUpItem.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnUpItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.btnUpItem.Location = New System.Drawing.Point(495, 99)
        Me.btnUpItem.Name = "btnUpItem"
        Me.btnUpItem.Size = New System.Drawing.Size(31, 45)
        Me.btnUpItem.TabIndex = 96
        Me.btnUpItem.Tag = "No translation"
        Me.btnUpItem.Text = "é"
        Me.btnUpItem.UseVisualStyleBackColor = True
        '
        'swftsActions
        '
        Me.swftsActions.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbLoadFavoris, Me.tsbSaveFavoris, Me.ToolStripSeparator5, Me.tsbTaskProperties, Me.tsbTaskPropertiesFree, Me.ToolStripSeparator3, Me.tsbRename, Me.ToolStripSeparator2, Me.tsbDocPublication, Me.tsbStrampPDF, Me.tsbRevisionTable, Me.tsbPDMRebuild, Me.ToolStripSeparator1, Me.swftsbIntegration, Me.tsbDrawingTranslate, Me.ToolStripSeparator4, Me.tsbTaskPDM, Me.tsbTaskCopy, Me.tsbPublish})
        Me.swftsActions.Location = New System.Drawing.Point(3, 35)
        Me.swftsActions.Name = "swftsActions"
        Me.swftsActions.Size = New System.Drawing.Size(364, 25)
        Me.swftsActions.TabIndex = 1
        Me.swftsActions.Text = "ToolStrip1"
        '
        'tsbLoadFavoris
        '
        Me.tsbLoadFavoris.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLoadFavoris.Image = CType(resources.GetObject("tsbLoadFavoris.Image"), System.Drawing.Image)
        Me.tsbLoadFavoris.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLoadFavoris.Name = "tsbLoadFavoris"
        Me.tsbLoadFavoris.Size = New System.Drawing.Size(23, 22)
        Me.tsbLoadFavoris.Text = "ToolStripButton2"
        '
        'tsbSaveFavoris
        '
        Me.tsbSaveFavoris.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveFavoris.Image = CType(resources.GetObject("tsbSaveFavoris.Image"), System.Drawing.Image)
        Me.tsbSaveFavoris.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveFavoris.Name = "tsbSaveFavoris"
        Me.tsbSaveFavoris.Size = New System.Drawing.Size(23, 22)
        Me.tsbSaveFavoris.Text = "ToolStripButton1"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tsbTaskProperties
        '
        Me.tsbTaskProperties.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTaskProperties.Image = CType(resources.GetObject("tsbTaskProperties.Image"), System.Drawing.Image)
        Me.tsbTaskProperties.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTaskProperties.Name = "tsbTaskProperties"
        Me.tsbTaskProperties.Size = New System.Drawing.Size(23, 22)
        Me.tsbTaskProperties.Text = "ToolStripButton1"
        Me.tsbTaskProperties.ToolTipText = "Ajouter une action 'TaskProperties'"
        '
        'tsbTaskPropertiesFree
        '
        Me.tsbTaskPropertiesFree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTaskPropertiesFree.Image = CType(resources.GetObject("tsbTaskPropertiesFree.Image"), System.Drawing.Image)
        Me.tsbTaskPropertiesFree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTaskPropertiesFree.Name = "tsbTaskPropertiesFree"
        Me.tsbTaskPropertiesFree.Size = New System.Drawing.Size(23, 22)
        Me.tsbTaskPropertiesFree.Text = "ToolStripButton1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbRename
        '
        Me.tsbRename.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRename.Image = CType(resources.GetObject("tsbRename.Image"), System.Drawing.Image)
        Me.tsbRename.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRename.Name = "tsbRename"
        Me.tsbRename.Size = New System.Drawing.Size(23, 22)
        Me.tsbRename.Text = "ToolStripButton1"
        Me.tsbRename.ToolTipText = "Ajouter une action 'Renommer'"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbDocPublication
        '
        Me.tsbDocPublication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocPublication.Image = CType(resources.GetObject("tsbDocPublication.Image"), System.Drawing.Image)
        Me.tsbDocPublication.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDocPublication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocPublication.Name = "tsbDocPublication"
        Me.tsbDocPublication.Size = New System.Drawing.Size(23, 22)
        Me.tsbDocPublication.Text = "ToolStripButton1"
        Me.tsbDocPublication.ToolTipText = "Ajouter une action 'DocPublication'"
        '
        'tsbStrampPDF
        '
        Me.tsbStrampPDF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbStrampPDF.Image = CType(resources.GetObject("tsbStrampPDF.Image"), System.Drawing.Image)
        Me.tsbStrampPDF.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbStrampPDF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStrampPDF.Name = "tsbStrampPDF"
        Me.tsbStrampPDF.Size = New System.Drawing.Size(23, 22)
        Me.tsbStrampPDF.Text = "ToolStripButton1"
        '
        'tsbRevisionTable
        '
        Me.tsbRevisionTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRevisionTable.Image = CType(resources.GetObject("tsbRevisionTable.Image"), System.Drawing.Image)
        Me.tsbRevisionTable.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbRevisionTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRevisionTable.Name = "tsbRevisionTable"
        Me.tsbRevisionTable.Size = New System.Drawing.Size(23, 22)
        Me.tsbRevisionTable.Text = "ToolStripButton2"
        Me.tsbRevisionTable.ToolTipText = "Ajouter une action 'RevisionTable'"
        '
        'tsbPDMRebuild
        '
        Me.tsbPDMRebuild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPDMRebuild.Image = CType(resources.GetObject("tsbPDMRebuild.Image"), System.Drawing.Image)
        Me.tsbPDMRebuild.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPDMRebuild.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPDMRebuild.Name = "tsbPDMRebuild"
        Me.tsbPDMRebuild.Size = New System.Drawing.Size(23, 22)
        Me.tsbPDMRebuild.Text = "PDMRebuild"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'swftsbIntegration
        '
        Me.swftsbIntegration.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbIntegration.Image = CType(resources.GetObject("swftsbIntegration.Image"), System.Drawing.Image)
        Me.swftsbIntegration.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbIntegration.Name = "swftsbIntegration"
        Me.swftsbIntegration.Size = New System.Drawing.Size(23, 22)
        Me.swftsbIntegration.Text = "Integration"
        '
        'tsbDrawingTranslate
        '
        Me.tsbDrawingTranslate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDrawingTranslate.Image = CType(resources.GetObject("tsbDrawingTranslate.Image"), System.Drawing.Image)
        Me.tsbDrawingTranslate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDrawingTranslate.Name = "tsbDrawingTranslate"
        Me.tsbDrawingTranslate.Size = New System.Drawing.Size(23, 22)
        Me.tsbDrawingTranslate.Text = "DrawingTranslate"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbTaskPDM
        '
        Me.tsbTaskPDM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTaskPDM.Image = CType(resources.GetObject("tsbTaskPDM.Image"), System.Drawing.Image)
        Me.tsbTaskPDM.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTaskPDM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTaskPDM.Name = "tsbTaskPDM"
        Me.tsbTaskPDM.Size = New System.Drawing.Size(23, 22)
        Me.tsbTaskPDM.Text = "ToolStripButton1"
        '
        'tsbTaskCopy
        '
        Me.tsbTaskCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTaskCopy.Image = CType(resources.GetObject("tsbTaskCopy.Image"), System.Drawing.Image)
        Me.tsbTaskCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTaskCopy.Name = "tsbTaskCopy"
        Me.tsbTaskCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsbTaskCopy.Text = "ToolStripButton1"
        '
        'tsbPublish
        '
        Me.tsbPublish.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPublish.ForeColor = System.Drawing.Color.Transparent
        Me.tsbPublish.Image = CType(resources.GetObject("tsbPublish.Image"), System.Drawing.Image)
        Me.tsbPublish.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPublish.Name = "tsbPublish"
        Me.tsbPublish.Size = New System.Drawing.Size(23, 22)
        '
        'swflvActions
        '
        Me.swflvActions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvActions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.swflvActions.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvActions.FullRowSelect = True
        Me.swflvActions.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvActions.HideSelection = False
        Me.swflvActions.Location = New System.Drawing.Point(13, 68)
        Me.swflvActions.Name = "swflvActions"
        Me.swflvActions.ShowGroups = False
        Me.swflvActions.Size = New System.Drawing.Size(476, 191)
        Me.swflvActions.SmallImageList = Me.ImageList1
        Me.swflvActions.TabIndex = 95
        Me.swflvActions.UseCompatibleStateImageBehavior = False
        Me.swflvActions.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Actions"
        Me.ColumnHeader1.Width = 186
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Info"
        Me.ColumnHeader2.Width = 250
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ucTaskaction
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.swfUpTaskActionsOptions)
        Me.Controls.Add(Me.swfUpTaskActions)
        Me.Name = "ucTaskaction"
        Me.Size = New System.Drawing.Size(531, 449)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.swfUpTaskActionsOptions.ResumeLayout(False)
        Me.swfUpTaskActionsOptions.PerformLayout()
        Me.upContextMenu.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.swfUpTaskActions.ResumeLayout(False)
        Me.swfUpTaskActions.PerformLayout()
        Me.swftsActions.ResumeLayout(False)
        Me.swftsActions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swftsActions As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbTaskProperties As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRename As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tsmModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbDocPublication As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRevisionTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfUpTaskActions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents BtnDownItem As System.Windows.Forms.Button
    Friend WithEvents btnUpItem As System.Windows.Forms.Button
    Friend WithEvents swflvActions As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfUpTaskActionsOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbPDMTaskActions_ContextMenuName As System.Windows.Forms.TextBox
    Public WithEvents swfcbPDMTaskActions_ContextMenu As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents swfcbReplaceVersion As System.Windows.Forms.CheckBox
    Friend WithEvents swftbCommentCheckIn As System.Windows.Forms.TextBox
    Friend WithEvents swflComment As System.Windows.Forms.Label
    Friend WithEvents tsbTaskPropertiesFree As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbIntegration As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbDrawingTranslate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPDMRebuild As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbStrampPDF As System.Windows.Forms.ToolStripButton
    Friend WithEvents upContextMenu As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents swfaddSubFolder As System.Windows.Forms.CheckBox
    Public WithEvents swfcbAddSelectFolder As System.Windows.Forms.CheckBox
    Friend WithEvents swflTaskActionMenuName As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbTaskPDM As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbTaskCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPublish As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLoadFavoris As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveFavoris As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
End Namespace
