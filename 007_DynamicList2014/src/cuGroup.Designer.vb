<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cuGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cuGroup))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsbNameAddins = New System.Windows.Forms.ToolStripMenuItem()
        Me.AffichageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DétailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrandesIcônesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PetitesIcônesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.swftsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DynamicList_UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.DynamicList_swfcbOnlyActiveConfig = New System.Windows.Forms.CheckBox()
        Me.DynamicList_UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.DynamicList_Label6 = New System.Windows.Forms.Label()
        Me.DynamicList_Label4 = New System.Windows.Forms.Label()
        Me.DynamicList_Label2 = New System.Windows.Forms.Label()
        Me.DynamicList_Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftxtExampleDynamicL = New System.Windows.Forms.TextBox()
        Me.DynamicList_Label5 = New System.Windows.Forms.Label()
        Me.DynamicList_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpbHelp = New System.Windows.Forms.PictureBox()
        Me.BtnDownItem = New System.Windows.Forms.Button()
        Me.btnUpItem = New System.Windows.Forms.Button()
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.swftsAddGroup = New System.Windows.Forms.ToolStripButton()
        Me.swftsModifyGroup = New System.Windows.Forms.ToolStripButton()
        Me.swftsDeleteGroup = New System.Windows.Forms.ToolStripButton()
        Me.swftsOpen = New System.Windows.Forms.ToolStripButton()
        Me.swflvGroup = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.DynamicList_UserPanel3.SuspendLayout()
        Me.DynamicList_UserPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.DynamicList_UserPanel1.SuspendLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swftsIco.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsmAdd, Me.swftsmModify, Me.swftsmOpen, Me.ToolStripSeparator2, Me.swftsmDelete, Me.ToolStripSeparator3, Me.swftsbNameAddins, Me.AffichageToolStripMenuItem, Me.ToolStripSeparator1, Me.swftsmCopy, Me.swftsmPaste})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(238, 198)
        '
        'swftsmAdd
        '
        Me.swftsmAdd.Image = CType(resources.GetObject("swftsmAdd.Image"), System.Drawing.Image)
        Me.swftsmAdd.Name = "swftsmAdd"
        Me.swftsmAdd.Size = New System.Drawing.Size(237, 22)
        Me.swftsmAdd.Text = "Ajouter"
        '
        'swftsmModify
        '
        Me.swftsmModify.Enabled = False
        Me.swftsmModify.Image = CType(resources.GetObject("swftsmModify.Image"), System.Drawing.Image)
        Me.swftsmModify.Name = "swftsmModify"
        Me.swftsmModify.Size = New System.Drawing.Size(237, 22)
        Me.swftsmModify.Text = "Modifier"
        '
        'swftsmOpen
        '
        Me.swftsmOpen.Enabled = False
        Me.swftsmOpen.Image = CType(resources.GetObject("swftsmOpen.Image"), System.Drawing.Image)
        Me.swftsmOpen.Name = "swftsmOpen"
        Me.swftsmOpen.Size = New System.Drawing.Size(237, 22)
        Me.swftsmOpen.Text = "Aperçu"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(234, 6)
        '
        'swftsmDelete
        '
        Me.swftsmDelete.Enabled = False
        Me.swftsmDelete.Image = CType(resources.GetObject("swftsmDelete.Image"), System.Drawing.Image)
        Me.swftsmDelete.Name = "swftsmDelete"
        Me.swftsmDelete.Size = New System.Drawing.Size(237, 22)
        Me.swftsmDelete.Text = "Supprimer"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(234, 6)
        '
        'swftsbNameAddins
        '
        Me.swftsbNameAddins.Enabled = False
        Me.swftsbNameAddins.Name = "swftsbNameAddins"
        Me.swftsbNameAddins.Size = New System.Drawing.Size(237, 22)
        Me.swftsbNameAddins.Text = "Copier le nom du complément"
        '
        'AffichageToolStripMenuItem
        '
        Me.AffichageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DétailToolStripMenuItem, Me.GrandesIcônesToolStripMenuItem, Me.PetitesIcônesToolStripMenuItem, Me.ListeToolStripMenuItem})
        Me.AffichageToolStripMenuItem.Name = "AffichageToolStripMenuItem"
        Me.AffichageToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.AffichageToolStripMenuItem.Text = "Affichage"
        Me.AffichageToolStripMenuItem.Visible = False
        '
        'DétailToolStripMenuItem
        '
        Me.DétailToolStripMenuItem.Name = "DétailToolStripMenuItem"
        Me.DétailToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.DétailToolStripMenuItem.Text = "Détails"
        '
        'GrandesIcônesToolStripMenuItem
        '
        Me.GrandesIcônesToolStripMenuItem.Name = "GrandesIcônesToolStripMenuItem"
        Me.GrandesIcônesToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.GrandesIcônesToolStripMenuItem.Text = "Grandes icônes"
        '
        'PetitesIcônesToolStripMenuItem
        '
        Me.PetitesIcônesToolStripMenuItem.Name = "PetitesIcônesToolStripMenuItem"
        Me.PetitesIcônesToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PetitesIcônesToolStripMenuItem.Text = "Petites icônes"
        '
        'ListeToolStripMenuItem
        '
        Me.ListeToolStripMenuItem.Name = "ListeToolStripMenuItem"
        Me.ListeToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ListeToolStripMenuItem.Text = "Liste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(234, 6)
        '
        'swftsmCopy
        '
        Me.swftsmCopy.Enabled = False
        Me.swftsmCopy.Image = CType(resources.GetObject("swftsmCopy.Image"), System.Drawing.Image)
        Me.swftsmCopy.Name = "swftsmCopy"
        Me.swftsmCopy.Size = New System.Drawing.Size(237, 22)
        Me.swftsmCopy.Text = "Copier"
        '
        'swftsmPaste
        '
        Me.swftsmPaste.Enabled = False
        Me.swftsmPaste.Image = CType(resources.GetObject("swftsmPaste.Image"), System.Drawing.Image)
        Me.swftsmPaste.Name = "swftsmPaste"
        Me.swftsmPaste.Size = New System.Drawing.Size(237, 22)
        Me.swftsmPaste.Text = "Coller"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "liste_large.png")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "liste.png")
        Me.ImageList1.Images.SetKeyName(1, "Add.png")
        Me.ImageList1.Images.SetKeyName(2, "Modify .png")
        Me.ImageList1.Images.SetKeyName(3, "Delete.png")
        Me.ImageList1.Images.SetKeyName(4, "Open.png")
        '
        'DynamicList_UserPanel3
        '
        Me.DynamicList_UserPanel3.AlwaysRefresh = True
        Me.DynamicList_UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DynamicList_UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DynamicList_UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.DynamicList_UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DynamicList_UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.DynamicList_UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.DynamicList_UserPanel3.BorderWidht = 1
        Me.DynamicList_UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.color
        Me.DynamicList_UserPanel3.Controls.Add(Me.DynamicList_swfcbOnlyActiveConfig)
        Me.DynamicList_UserPanel3.Expand = True
        Me.DynamicList_UserPanel3.ExpandHight = 200
        Me.DynamicList_UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.DynamicList_UserPanel3.Location = New System.Drawing.Point(0, 280)
        Me.DynamicList_UserPanel3.Name = "DynamicList_UserPanel3"
        Me.DynamicList_UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RoundedRectangle
        Me.DynamicList_UserPanel3.ShowHighlight = True
        Me.DynamicList_UserPanel3.Size = New System.Drawing.Size(743, 61)
        Me.DynamicList_UserPanel3.StepLine = 15
        Me.DynamicList_UserPanel3.TabIndex = 3
        Me.DynamicList_UserPanel3.Text = "Option de mise à jour"
        Me.DynamicList_UserPanel3.Title = "Option de mise à jour"
        Me.DynamicList_UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.DynamicList_UserPanel3.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'DynamicList_swfcbOnlyActiveConfig
        '
        Me.DynamicList_swfcbOnlyActiveConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DynamicList_swfcbOnlyActiveConfig.AutoSize = True
        Me.DynamicList_swfcbOnlyActiveConfig.Location = New System.Drawing.Point(20, 36)
        Me.DynamicList_swfcbOnlyActiveConfig.Name = "DynamicList_swfcbOnlyActiveConfig"
        Me.DynamicList_swfcbOnlyActiveConfig.Size = New System.Drawing.Size(306, 17)
        Me.DynamicList_swfcbOnlyActiveConfig.TabIndex = 94
        Me.DynamicList_swfcbOnlyActiveConfig.Text = "Mettre à jour uniquement la configuration active des fichiers"
        Me.DynamicList_swfcbOnlyActiveConfig.UseVisualStyleBackColor = True
        '
        'DynamicList_UserPanel2
        '
        Me.DynamicList_UserPanel2.AlwaysRefresh = True
        Me.DynamicList_UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DynamicList_UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DynamicList_UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.DynamicList_UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DynamicList_UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.DynamicList_UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.DynamicList_UserPanel2.BorderWidht = 1
        Me.DynamicList_UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.color
        Me.DynamicList_UserPanel2.Controls.Add(Me.DynamicList_Label6)
        Me.DynamicList_UserPanel2.Controls.Add(Me.DynamicList_Label4)
        Me.DynamicList_UserPanel2.Controls.Add(Me.DynamicList_Label2)
        Me.DynamicList_UserPanel2.Controls.Add(Me.DynamicList_Label1)
        Me.DynamicList_UserPanel2.Controls.Add(Me.TableLayoutPanel1)
        Me.DynamicList_UserPanel2.Expand = True
        Me.DynamicList_UserPanel2.ExpandHight = 200
        Me.DynamicList_UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.DynamicList_UserPanel2.Location = New System.Drawing.Point(0, 347)
        Me.DynamicList_UserPanel2.Name = "DynamicList_UserPanel2"
        Me.DynamicList_UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RoundedRectangle
        Me.DynamicList_UserPanel2.ShowHighlight = True
        Me.DynamicList_UserPanel2.Size = New System.Drawing.Size(743, 146)
        Me.DynamicList_UserPanel2.StepLine = 15
        Me.DynamicList_UserPanel2.TabIndex = 2
        Me.DynamicList_UserPanel2.Text = "Informations"
        Me.DynamicList_UserPanel2.Title = "Informations"
        Me.DynamicList_UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.DynamicList_UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'DynamicList_Label6
        '
        Me.DynamicList_Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DynamicList_Label6.AutoSize = True
        Me.DynamicList_Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DynamicList_Label6.Location = New System.Drawing.Point(53, 97)
        Me.DynamicList_Label6.Name = "DynamicList_Label6"
        Me.DynamicList_Label6.Size = New System.Drawing.Size(226, 13)
        Me.DynamicList_Label6.TabIndex = 5
        Me.DynamicList_Label6.Text = "- Type de commande -> exécuter complément."
        '
        'DynamicList_Label4
        '
        Me.DynamicList_Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DynamicList_Label4.AutoSize = True
        Me.DynamicList_Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DynamicList_Label4.Location = New System.Drawing.Point(53, 77)
        Me.DynamicList_Label4.Name = "DynamicList_Label4"
        Me.DynamicList_Label4.Size = New System.Drawing.Size(114, 13)
        Me.DynamicList_Label4.TabIndex = 3
        Me.DynamicList_Label4.Text = "- Création d'un bouton."
        '
        'DynamicList_Label2
        '
        Me.DynamicList_Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DynamicList_Label2.AutoSize = True
        Me.DynamicList_Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DynamicList_Label2.Location = New System.Drawing.Point(18, 53)
        Me.DynamicList_Label2.Name = "DynamicList_Label2"
        Me.DynamicList_Label2.Size = New System.Drawing.Size(297, 13)
        Me.DynamicList_Label2.TabIndex = 1
        Me.DynamicList_Label2.Text = "- L'exécution de l'outil se fait par bouton sur la carte de fichier:"
        '
        'DynamicList_Label1
        '
        Me.DynamicList_Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DynamicList_Label1.AutoSize = True
        Me.DynamicList_Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DynamicList_Label1.Location = New System.Drawing.Point(18, 36)
        Me.DynamicList_Label1.Name = "DynamicList_Label1"
        Me.DynamicList_Label1.Size = New System.Drawing.Size(283, 13)
        Me.DynamicList_Label1.TabIndex = 0
        Me.DynamicList_Label1.Text = "- L'ajout et la gestion des groupes de liste ce fait ci dessus."
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swftxtExampleDynamicL, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DynamicList_Label5, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(51, 112)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(689, 25)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'swftxtExampleDynamicL
        '
        Me.swftxtExampleDynamicL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtExampleDynamicL.Location = New System.Drawing.Point(185, 3)
        Me.swftxtExampleDynamicL.Name = "swftxtExampleDynamicL"
        Me.swftxtExampleDynamicL.ReadOnly = True
        Me.swftxtExampleDynamicL.Size = New System.Drawing.Size(501, 20)
        Me.swftxtExampleDynamicL.TabIndex = 6
        Me.swftxtExampleDynamicL.Text = "myPDMtools.DynamicList.<Nom du groupe>"
        Me.swftxtExampleDynamicL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DynamicList_Label5
        '
        Me.DynamicList_Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DynamicList_Label5.AutoSize = True
        Me.DynamicList_Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DynamicList_Label5.Location = New System.Drawing.Point(3, 6)
        Me.DynamicList_Label5.Name = "DynamicList_Label5"
        Me.DynamicList_Label5.Size = New System.Drawing.Size(176, 13)
        Me.DynamicList_Label5.TabIndex = 4
        Me.DynamicList_Label5.Text = "- Dans le nom du complément saisir:"
        '
        'DynamicList_UserPanel1
        '
        Me.DynamicList_UserPanel1.AlwaysRefresh = True
        Me.DynamicList_UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DynamicList_UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.DynamicList_UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.DynamicList_UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DynamicList_UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.DynamicList_UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.DynamicList_UserPanel1.BorderWidht = 1
        Me.DynamicList_UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.color
        Me.DynamicList_UserPanel1.Controls.Add(Me.swfpbHelp)
        Me.DynamicList_UserPanel1.Controls.Add(Me.BtnDownItem)
        Me.DynamicList_UserPanel1.Controls.Add(Me.btnUpItem)
        Me.DynamicList_UserPanel1.Controls.Add(Me.swftsIco)
        Me.DynamicList_UserPanel1.Controls.Add(Me.swflvGroup)
        Me.DynamicList_UserPanel1.Expand = True
        Me.DynamicList_UserPanel1.ExpandHight = 200
        Me.DynamicList_UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.DynamicList_UserPanel1.Location = New System.Drawing.Point(0, 2)
        Me.DynamicList_UserPanel1.Name = "DynamicList_UserPanel1"
        Me.DynamicList_UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RoundedRectangle
        Me.DynamicList_UserPanel1.ShowHighlight = True
        Me.DynamicList_UserPanel1.Size = New System.Drawing.Size(743, 271)
        Me.DynamicList_UserPanel1.StepLine = 15
        Me.DynamicList_UserPanel1.TabIndex = 1
        Me.DynamicList_UserPanel1.Text = "Définition des groupes de listes"
        Me.DynamicList_UserPanel1.Title = "Définition des groupes de listes"
        Me.DynamicList_UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.DynamicList_UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfpbHelp
        '
        Me.swfpbHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbHelp.BackColor = System.Drawing.Color.Transparent
        Me.swfpbHelp.Image = CType(resources.GetObject("swfpbHelp.Image"), System.Drawing.Image)
        Me.swfpbHelp.Location = New System.Drawing.Point(720, 3)
        Me.swfpbHelp.Name = "swfpbHelp"
        Me.swfpbHelp.Size = New System.Drawing.Size(20, 20)
        Me.swfpbHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbHelp.TabIndex = 94
        Me.swfpbHelp.TabStop = False
        Me.swfpbHelp.Tag = "DynamicList"
        '
        'BtnDownItem
        '
        Me.BtnDownItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnDownItem.Font = New System.Drawing.Font("Wingdings", 14.25!)
        Me.BtnDownItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.BtnDownItem.Location = New System.Drawing.Point(697, 138)
        Me.BtnDownItem.Name = "BtnDownItem"
        Me.BtnDownItem.Size = New System.Drawing.Size(31, 45)
        Me.BtnDownItem.TabIndex = 93
        Me.BtnDownItem.Text = "ê"
        Me.BtnDownItem.UseVisualStyleBackColor = True
        '
        'btnUpItem
        '
        Me.btnUpItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnUpItem.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnUpItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnUpItem.Location = New System.Drawing.Point(697, 87)
        Me.btnUpItem.Name = "btnUpItem"
        Me.btnUpItem.Size = New System.Drawing.Size(31, 45)
        Me.btnUpItem.TabIndex = 92
        Me.btnUpItem.Text = "é"
        Me.btnUpItem.UseVisualStyleBackColor = True
        '
        'swftsIco
        '
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsAddGroup, Me.swftsModifyGroup, Me.swftsDeleteGroup, Me.swftsOpen})
        Me.swftsIco.Location = New System.Drawing.Point(18, 31)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(104, 25)
        Me.swftsIco.TabIndex = 2
        Me.swftsIco.Text = "ToolStrip1"
        '
        'swftsAddGroup
        '
        Me.swftsAddGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAddGroup.Image = CType(resources.GetObject("swftsAddGroup.Image"), System.Drawing.Image)
        Me.swftsAddGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAddGroup.Name = "swftsAddGroup"
        Me.swftsAddGroup.Size = New System.Drawing.Size(23, 22)
        Me.swftsAddGroup.Text = "ToolStripButton1"
        Me.swftsAddGroup.ToolTipText = "Ajouter un groupe"
        '
        'swftsModifyGroup
        '
        Me.swftsModifyGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsModifyGroup.Enabled = False
        Me.swftsModifyGroup.Image = CType(resources.GetObject("swftsModifyGroup.Image"), System.Drawing.Image)
        Me.swftsModifyGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsModifyGroup.Name = "swftsModifyGroup"
        Me.swftsModifyGroup.Size = New System.Drawing.Size(23, 22)
        Me.swftsModifyGroup.Text = "ToolStripButton1"
        Me.swftsModifyGroup.ToolTipText = "Modifier"
        '
        'swftsDeleteGroup
        '
        Me.swftsDeleteGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsDeleteGroup.Enabled = False
        Me.swftsDeleteGroup.Image = CType(resources.GetObject("swftsDeleteGroup.Image"), System.Drawing.Image)
        Me.swftsDeleteGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsDeleteGroup.Name = "swftsDeleteGroup"
        Me.swftsDeleteGroup.Size = New System.Drawing.Size(23, 22)
        Me.swftsDeleteGroup.Text = "ToolStripButton1"
        Me.swftsDeleteGroup.ToolTipText = "Supprimer"
        '
        'swftsOpen
        '
        Me.swftsOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsOpen.Enabled = False
        Me.swftsOpen.Image = CType(resources.GetObject("swftsOpen.Image"), System.Drawing.Image)
        Me.swftsOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsOpen.Name = "swftsOpen"
        Me.swftsOpen.Size = New System.Drawing.Size(23, 22)
        Me.swftsOpen.Text = "ToolStripButton1"
        Me.swftsOpen.ToolTipText = "Aperçu"
        '
        'swflvGroup
        '
        Me.swflvGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvGroup.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.swflvGroup.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvGroup.FullRowSelect = True
        Me.swflvGroup.HideSelection = False
        Me.swflvGroup.LargeImageList = Me.ImageList2
        Me.swflvGroup.Location = New System.Drawing.Point(18, 59)
        Me.swflvGroup.MultiSelect = False
        Me.swflvGroup.Name = "swflvGroup"
        Me.swflvGroup.Size = New System.Drawing.Size(673, 195)
        Me.swflvGroup.SmallImageList = Me.ImageList1
        Me.swflvGroup.TabIndex = 0
        Me.swflvGroup.UseCompatibleStateImageBehavior = False
        Me.swflvGroup.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Groupe"
        Me.ColumnHeader1.Width = 117
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Libellé"
        Me.ColumnHeader2.Width = 127
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 147
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Type"
        Me.ColumnHeader4.Width = 88
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Chemins / Chaîne de connexion"
        Me.ColumnHeader5.Width = 0
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Requête OleDB"
        Me.ColumnHeader6.Width = 0
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Variables"
        Me.ColumnHeader7.Width = 0
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Editable"
        Me.ColumnHeader8.Width = 0
        '
        'cuGroup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.DynamicList_UserPanel3)
        Me.Controls.Add(Me.DynamicList_UserPanel2)
        Me.Controls.Add(Me.DynamicList_UserPanel1)
        Me.Name = "cuGroup"
        Me.Size = New System.Drawing.Size(743, 497)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.DynamicList_UserPanel3.ResumeLayout(False)
        Me.DynamicList_UserPanel3.PerformLayout()
        Me.DynamicList_UserPanel2.ResumeLayout(False)
        Me.DynamicList_UserPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.DynamicList_UserPanel1.ResumeLayout(False)
        Me.DynamicList_UserPanel1.PerformLayout()
        CType(Me.swfpbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DynamicList_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflvGroup As System.Windows.Forms.ListView
    Friend WithEvents swftsIco As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsAddGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsModifyGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsDeleteGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents swftsmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents swftsOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents AffichageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DétailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrandesIcônesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PetitesIcônesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DynamicList_UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents DynamicList_Label2 As System.Windows.Forms.Label
    Friend WithEvents DynamicList_Label1 As System.Windows.Forms.Label
    Friend WithEvents DynamicList_Label5 As System.Windows.Forms.Label
    Friend WithEvents DynamicList_Label4 As System.Windows.Forms.Label
    Friend WithEvents DynamicList_Label6 As System.Windows.Forms.Label
    Friend WithEvents swftxtExampleDynamicL As System.Windows.Forms.TextBox
    Friend WithEvents btnUpItem As System.Windows.Forms.Button
    Friend WithEvents BtnDownItem As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DynamicList_swfcbOnlyActiveConfig As System.Windows.Forms.CheckBox
    Friend WithEvents DynamicList_UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swftsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsbNameAddins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfpbHelp As System.Windows.Forms.PictureBox

End Class
