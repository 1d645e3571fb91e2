Imports DocPublication_2014.DocPublication.DocPublicationTaskConfigData

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swfAddRules
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swfAddRules))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfbOk = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.CmsListViewMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.upOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbUsed3DPastToReference = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbOverwirteType = New System.Windows.Forms.ComboBox()
        Me.swflTypeExist = New System.Windows.Forms.Label()
        Me.swflCommentCheckIn = New System.Windows.Forms.Label()
        Me.swfucCommentCheckin = New myPDMStandard2013.ucConcatFileName()
        Me.swfcbAddPastToReference = New System.Windows.Forms.CheckBox()
        Me.UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfucCommonName = New myPDMStandard2013.ucConcatFileName()
        Me.swfbNameSubFolder = New System.Windows.Forms.TextBox()
        Me.swflNameSubFolder = New System.Windows.Forms.Label()
        Me.swflRenameFile = New System.Windows.Forms.Label()
        Me.swfcbSuffixeType = New System.Windows.Forms.ComboBox()
        Me.swflIDPDF = New System.Windows.Forms.Label()
        Me.swupOptionsVar = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.ListViewVar = New System.Windows.Forms.ListView()
        Me.ColumnHeaderDEST = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderSRC = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swftsbAddVar = New System.Windows.Forms.ToolStripButton()
        Me.swftsbDeleteVar = New System.Windows.Forms.ToolStripButton()
        Me.swfupNameFolder = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflReplaceSpecialChar = New System.Windows.Forms.Label()
        Me.swftxtReplaceSpecialChar = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflExtension = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfbAddField = New System.Windows.Forms.Button()
        Me.swfcbTypeExport = New System.Windows.Forms.ComboBox()
        Me.swflPDFFolder = New System.Windows.Forms.Label()
        Me.swflTypeExport = New System.Windows.Forms.Label()
        Me.swflTypeSource = New System.Windows.Forms.Label()
        Me.swflPDFFileName = New System.Windows.Forms.Label()
        Me.swfcbTypeSource = New System.Windows.Forms.ComboBox()
        Me.ucfFileName = New myPDMStandard2013.ucConcatFileName()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SwfbGenerateLocation = New System.Windows.Forms.Button()
        Me.ucfFolder = New myPDMStandard2013.ucConcatFileName()
        Me.swfcbFormatExtension = New System.Windows.Forms.ComboBox()
        Me.CmsListViewMenu.SuspendLayout()
        Me.upOptions.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.UserPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.swupOptionsVar.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.swfupNameFolder.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Var.png")
        '
        'swfbOk
        '
        Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOk.Location = New System.Drawing.Point(532, 678)
        Me.swfbOk.Name = "swfbOk"
        Me.swfbOk.Size = New System.Drawing.Size(88, 26)
        Me.swfbOk.TabIndex = 100
        Me.swfbOk.Text = "Ok"
        Me.swfbOk.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(626, 678)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 99
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'CmsListViewMenu
        '
        Me.CmsListViewMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiModify, Me.tsmiRemove, Me.CopierToolStripMenuItem, Me.CollerToolStripMenuItem})
        Me.CmsListViewMenu.Name = "CmsListViewMenu"
        Me.CmsListViewMenu.Size = New System.Drawing.Size(130, 92)
        '
        'tsmiModify
        '
        Me.tsmiModify.Image = CType(resources.GetObject("tsmiModify.Image"), System.Drawing.Image)
        Me.tsmiModify.Name = "tsmiModify"
        Me.tsmiModify.Size = New System.Drawing.Size(129, 22)
        Me.tsmiModify.Text = "Modifier"
        '
        'tsmiRemove
        '
        Me.tsmiRemove.Image = CType(resources.GetObject("tsmiRemove.Image"), System.Drawing.Image)
        Me.tsmiRemove.Name = "tsmiRemove"
        Me.tsmiRemove.Size = New System.Drawing.Size(129, 22)
        Me.tsmiRemove.Text = "Supprimer"
        '
        'CopierToolStripMenuItem
        '
        Me.CopierToolStripMenuItem.Image = CType(resources.GetObject("CopierToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopierToolStripMenuItem.Name = "CopierToolStripMenuItem"
        Me.CopierToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.CopierToolStripMenuItem.Text = "Copier"
        '
        'CollerToolStripMenuItem
        '
        Me.CollerToolStripMenuItem.Image = CType(resources.GetObject("CollerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CollerToolStripMenuItem.Name = "CollerToolStripMenuItem"
        Me.CollerToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.CollerToolStripMenuItem.Text = "Coller"
        '
        'upOptions
        '
        Me.upOptions.AlwaysRefresh = True
        Me.upOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.upOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upOptions.BorderWidht = 1
        Me.upOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.upOptions.Controls.Add(Me.swfcbUsed3DPastToReference)
        Me.upOptions.Controls.Add(Me.TableLayoutPanel3)
        Me.upOptions.Controls.Add(Me.swfcbAddPastToReference)
        Me.upOptions.Controls.Add(Me.UserPanel3)
        Me.upOptions.Expand = True
        Me.upOptions.ExpandHight = 200
        Me.upOptions.ForeColor = System.Drawing.Color.Black
        Me.upOptions.Location = New System.Drawing.Point(11, 245)
        Me.upOptions.Name = "upOptions"
        Me.upOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.PanelLine_Bar_Down
        Me.upOptions.ShowHighlight = True
        Me.upOptions.Size = New System.Drawing.Size(701, 246)
        Me.upOptions.StepLine = 5
        Me.upOptions.TabIndex = 96
        Me.upOptions.Text = "Options"
        Me.upOptions.Title = "Options"
        Me.upOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upOptions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbUsed3DPastToReference
        '
        Me.swfcbUsed3DPastToReference.AutoSize = True
        Me.swfcbUsed3DPastToReference.Location = New System.Drawing.Point(38, 50)
        Me.swfcbUsed3DPastToReference.Name = "swfcbUsed3DPastToReference"
        Me.swfcbUsed3DPastToReference.Size = New System.Drawing.Size(487, 17)
        Me.swfcbUsed3DPastToReference.TabIndex = 102
        Me.swfcbUsed3DPastToReference.Text = "Pour l'export de mise en plan, créer une référence vers le/les 3D référencés vers " & _
            "le fichier d'export"
        Me.swfcbUsed3DPastToReference.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbOverwirteType, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.swflTypeExist, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.swflCommentCheckIn, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swfucCommentCheckin, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(11, 73)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(685, 57)
        Me.TableLayoutPanel3.TabIndex = 101
        '
        'swfcbOverwirteType
        '
        Me.swfcbOverwirteType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbOverwirteType.FormattingEnabled = True
        Me.swfcbOverwirteType.Location = New System.Drawing.Point(182, 32)
        Me.swfcbOverwirteType.Name = "swfcbOverwirteType"
        Me.swfcbOverwirteType.Size = New System.Drawing.Size(236, 21)
        Me.swfcbOverwirteType.TabIndex = 100
        '
        'swflTypeExist
        '
        Me.swflTypeExist.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflTypeExist.AutoSize = True
        Me.swflTypeExist.Location = New System.Drawing.Point(3, 36)
        Me.swflTypeExist.Name = "swflTypeExist"
        Me.swflTypeExist.Size = New System.Drawing.Size(173, 13)
        Me.swflTypeExist.TabIndex = 99
        Me.swflTypeExist.Text = "Remplacement des fichiers existant"
        '
        'swflCommentCheckIn
        '
        Me.swflCommentCheckIn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflCommentCheckIn.AutoSize = True
        Me.swflCommentCheckIn.Location = New System.Drawing.Point(3, 8)
        Me.swflCommentCheckIn.Name = "swflCommentCheckIn"
        Me.swflCommentCheckIn.Size = New System.Drawing.Size(126, 13)
        Me.swflCommentCheckIn.TabIndex = 99
        Me.swflCommentCheckIn.Text = "Commentaire d'archivage"
        '
        'swfucCommentCheckin
        '
        Me.swfucCommentCheckin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfucCommentCheckin.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.NotChecked
        Me.swfucCommentCheckin.Location = New System.Drawing.Point(182, 3)
        Me.swfucCommentCheckin.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.swfucCommentCheckin.mcShowFirstSonVar = False
        Me.swfucCommentCheckin.mcShowFixValue = False
        Me.swfucCommentCheckin.mcShowListCounter = False
        Me.swfucCommentCheckin.mcShowPDMVar = False
        Me.swfucCommentCheckin.mcShowPDMVarFolder = False
        Me.swfucCommentCheckin.mcShowSysVar = False
        Me.swfucCommentCheckin.MinimumSize = New System.Drawing.Size(0, 28)
        Me.swfucCommentCheckin.Name = "swfucCommentCheckin"
        Me.swfucCommentCheckin.ShowAddNewFileExtension = False
        Me.swfucCommentCheckin.ShowConfiguration = False
        Me.swfucCommentCheckin.ShowLayer = False
        Me.swfucCommentCheckin.Size = New System.Drawing.Size(500, 28)
        Me.swfucCommentCheckin.TabIndex = 106
        Me.swfucCommentCheckin.Tag = "No translation"
        Me.swfucCommentCheckin.TextValue = ""
        Me.swfucCommentCheckin.TextValueWithIDCounter = ""
        '
        'swfcbAddPastToReference
        '
        Me.swfcbAddPastToReference.AutoSize = True
        Me.swfcbAddPastToReference.Location = New System.Drawing.Point(15, 29)
        Me.swfcbAddPastToReference.Name = "swfcbAddPastToReference"
        Me.swfcbAddPastToReference.Size = New System.Drawing.Size(335, 17)
        Me.swfcbAddPastToReference.TabIndex = 91
        Me.swfcbAddPastToReference.Text = "Créer une référence du fichier de destination vers le fichier source"
        Me.swfcbAddPastToReference.UseVisualStyleBackColor = True
        '
        'UserPanel3
        '
        Me.UserPanel3.AlwaysRefresh = True
        Me.UserPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel3.BorderWidht = 1
        Me.UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.UserPanel3.Controls.Add(Me.TableLayoutPanel4)
        Me.UserPanel3.Expand = True
        Me.UserPanel3.ExpandHight = 200
        Me.UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.UserPanel3.Location = New System.Drawing.Point(11, 132)
        Me.UserPanel3.Name = "UserPanel3"
        Me.UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.NoBorder
        Me.UserPanel3.ShowHighlight = True
        Me.UserPanel3.Size = New System.Drawing.Size(684, 109)
        Me.UserPanel3.StepLine = 15
        Me.UserPanel3.TabIndex = 97
        Me.UserPanel3.Text = "Options"
        Me.UserPanel3.Title = "Options"
        Me.UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel3.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.swfucCommonName, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.swfbNameSubFolder, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.swflNameSubFolder, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.swflRenameFile, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.swfcbSuffixeType, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.swflIDPDF, 0, 2)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(21, 24)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(657, 82)
        Me.TableLayoutPanel4.TabIndex = 102
        '
        'swfucCommonName
        '
        Me.swfucCommonName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfucCommonName.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.NotChecked
        Me.swfucCommonName.Location = New System.Drawing.Point(184, 53)
        Me.swfucCommonName.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.swfucCommonName.mcShowFirstSonVar = False
        Me.swfucCommonName.mcShowFixValue = False
        Me.swfucCommonName.mcShowListCounter = False
        Me.swfucCommonName.mcShowPDMVar = False
        Me.swfucCommonName.mcShowPDMVarFolder = False
        Me.swfucCommonName.mcShowSysVar = False
        Me.swfucCommonName.MinimumSize = New System.Drawing.Size(0, 28)
        Me.swfucCommonName.Name = "swfucCommonName"
        Me.swfucCommonName.ShowAddNewFileExtension = False
        Me.swfucCommonName.ShowConfiguration = False
        Me.swfucCommonName.ShowLayer = False
        Me.swfucCommonName.Size = New System.Drawing.Size(470, 28)
        Me.swfucCommonName.TabIndex = 106
        Me.swfucCommonName.Tag = "No translation"
        Me.swfucCommonName.TextValue = ""
        Me.swfucCommonName.TextValueWithIDCounter = ""
        '
        'swfbNameSubFolder
        '
        Me.swfbNameSubFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbNameSubFolder.Location = New System.Drawing.Point(184, 3)
        Me.swfbNameSubFolder.Name = "swfbNameSubFolder"
        Me.swfbNameSubFolder.Size = New System.Drawing.Size(470, 20)
        Me.swfbNameSubFolder.TabIndex = 104
        Me.swfbNameSubFolder.Text = "Old"
        '
        'swflNameSubFolder
        '
        Me.swflNameSubFolder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflNameSubFolder.AutoSize = True
        Me.swflNameSubFolder.Location = New System.Drawing.Point(3, 6)
        Me.swflNameSubFolder.Name = "swflNameSubFolder"
        Me.swflNameSubFolder.Size = New System.Drawing.Size(105, 13)
        Me.swflNameSubFolder.TabIndex = 103
        Me.swflNameSubFolder.Text = "Nom du sous-dossier"
        '
        'swflRenameFile
        '
        Me.swflRenameFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflRenameFile.AutoSize = True
        Me.swflRenameFile.Location = New System.Drawing.Point(3, 31)
        Me.swflRenameFile.Name = "swflRenameFile"
        Me.swflRenameFile.Size = New System.Drawing.Size(175, 13)
        Me.swflRenameFile.TabIndex = 99
        Me.swflRenameFile.Text = "Ajouter un suffixe au fichier deplacé"
        '
        'swfcbSuffixeType
        '
        Me.swfcbSuffixeType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbSuffixeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbSuffixeType.FormattingEnabled = True
        Me.swfcbSuffixeType.Location = New System.Drawing.Point(184, 28)
        Me.swfcbSuffixeType.Name = "swfcbSuffixeType"
        Me.swfcbSuffixeType.Size = New System.Drawing.Size(470, 21)
        Me.swfcbSuffixeType.TabIndex = 100
        '
        'swflIDPDF
        '
        Me.swflIDPDF.AutoSize = True
        Me.swflIDPDF.Location = New System.Drawing.Point(3, 60)
        Me.swflIDPDF.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.swflIDPDF.Name = "swflIDPDF"
        Me.swflIDPDF.Size = New System.Drawing.Size(75, 13)
        Me.swflIDPDF.TabIndex = 105
        Me.swflIDPDF.Text = "Nom commun "
        '
        'swupOptionsVar
        '
        Me.swupOptionsVar.AlwaysRefresh = True
        Me.swupOptionsVar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swupOptionsVar.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupOptionsVar.BackColorTitle = System.Drawing.Color.Empty
        Me.swupOptionsVar.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swupOptionsVar.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swupOptionsVar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swupOptionsVar.BorderWidht = 1
        Me.swupOptionsVar.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.swupOptionsVar.Controls.Add(Me.ListViewVar)
        Me.swupOptionsVar.Controls.Add(Me.ToolStrip1)
        Me.swupOptionsVar.Expand = True
        Me.swupOptionsVar.ExpandHight = 200
        Me.swupOptionsVar.ForeColor = System.Drawing.Color.Black
        Me.swupOptionsVar.Location = New System.Drawing.Point(11, 497)
        Me.swupOptionsVar.Name = "swupOptionsVar"
        Me.swupOptionsVar.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.PanelLine_Bar_Down
        Me.swupOptionsVar.ShowHighlight = True
        Me.swupOptionsVar.Size = New System.Drawing.Size(702, 175)
        Me.swupOptionsVar.StepLine = 5
        Me.swupOptionsVar.TabIndex = 95
        Me.swupOptionsVar.Text = "Variables à mettre à jour dans la carte de données"
        Me.swupOptionsVar.Title = "Variables à mettre à jour dans la carte de données"
        Me.swupOptionsVar.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swupOptionsVar.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'ListViewVar
        '
        Me.ListViewVar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewVar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderDEST, Me.ColumnHeaderSRC})
        Me.ListViewVar.ContextMenuStrip = Me.CmsListViewMenu
        Me.ListViewVar.FullRowSelect = True
        Me.ListViewVar.HideSelection = False
        Me.ListViewVar.Location = New System.Drawing.Point(5, 51)
        Me.ListViewVar.Name = "ListViewVar"
        Me.ListViewVar.Size = New System.Drawing.Size(690, 121)
        Me.ListViewVar.SmallImageList = Me.ImageList1
        Me.ListViewVar.TabIndex = 0
        Me.ListViewVar.UseCompatibleStateImageBehavior = False
        Me.ListViewVar.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderDEST
        '
        Me.ColumnHeaderDEST.Text = "Nom Variable"
        Me.ColumnHeaderDEST.Width = 161
        '
        'ColumnHeaderSRC
        '
        Me.ColumnHeaderSRC.Text = "Valeur"
        Me.ColumnHeaderSRC.Width = 440
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbAddVar, Me.swftsbDeleteVar})
        Me.ToolStrip1.Location = New System.Drawing.Point(5, 27)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(58, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swftsbAddVar
        '
        Me.swftsbAddVar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAddVar.Image = CType(resources.GetObject("swftsbAddVar.Image"), System.Drawing.Image)
        Me.swftsbAddVar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAddVar.Name = "swftsbAddVar"
        Me.swftsbAddVar.Size = New System.Drawing.Size(23, 22)
        Me.swftsbAddVar.Text = "ToolStripButton1"
        '
        'swftsbDeleteVar
        '
        Me.swftsbDeleteVar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbDeleteVar.Image = CType(resources.GetObject("swftsbDeleteVar.Image"), System.Drawing.Image)
        Me.swftsbDeleteVar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbDeleteVar.Name = "swftsbDeleteVar"
        Me.swftsbDeleteVar.Size = New System.Drawing.Size(23, 22)
        Me.swftsbDeleteVar.Text = "ToolStripButton2"
        '
        'swfupNameFolder
        '
        Me.swfupNameFolder.AlwaysRefresh = True
        Me.swfupNameFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupNameFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupNameFolder.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupNameFolder.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupNameFolder.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupNameFolder.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupNameFolder.BorderWidht = 1
        Me.swfupNameFolder.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.swfupNameFolder.Controls.Add(Me.TableLayoutPanel2)
        Me.swfupNameFolder.Controls.Add(Me.TableLayoutPanel1)
        Me.swfupNameFolder.Expand = True
        Me.swfupNameFolder.ExpandHight = 200
        Me.swfupNameFolder.ForeColor = System.Drawing.Color.Black
        Me.swfupNameFolder.Location = New System.Drawing.Point(12, 12)
        Me.swfupNameFolder.Name = "swfupNameFolder"
        Me.swfupNameFolder.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.PanelLine_Bar_Down
        Me.swfupNameFolder.ShowHighlight = True
        Me.swfupNameFolder.Size = New System.Drawing.Size(702, 227)
        Me.swfupNameFolder.StepLine = 5
        Me.swfupNameFolder.TabIndex = 96
        Me.swfupNameFolder.Text = "Nom et emplacement des fichier d'export"
        Me.swfupNameFolder.Title = "Nom et emplacement des fichier d'export"
        Me.swfupNameFolder.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupNameFolder.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swflReplaceSpecialChar, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtReplaceSpecialChar, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(5, 190)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(690, 32)
        Me.TableLayoutPanel2.TabIndex = 100
        '
        'swflReplaceSpecialChar
        '
        Me.swflReplaceSpecialChar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflReplaceSpecialChar.AutoSize = True
        Me.swflReplaceSpecialChar.Location = New System.Drawing.Point(3, 9)
        Me.swflReplaceSpecialChar.Name = "swflReplaceSpecialChar"
        Me.swflReplaceSpecialChar.Size = New System.Drawing.Size(252, 13)
        Me.swflReplaceSpecialChar.TabIndex = 99
        Me.swflReplaceSpecialChar.Text = "Remplacer les caractères spéciaux par le caractère:"
        '
        'swftxtReplaceSpecialChar
        '
        Me.swftxtReplaceSpecialChar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swftxtReplaceSpecialChar.Location = New System.Drawing.Point(261, 6)
        Me.swftxtReplaceSpecialChar.Name = "swftxtReplaceSpecialChar"
        Me.swftxtReplaceSpecialChar.Size = New System.Drawing.Size(100, 20)
        Me.swftxtReplaceSpecialChar.TabIndex = 100
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swflExtension, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swflPDFFolder, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swflTypeExport, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swflTypeSource, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swflPDFFileName, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbTypeSource, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ucfFileName, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbFormatExtension, 1, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 38)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(689, 150)
        Me.TableLayoutPanel1.TabIndex = 95
        '
        'swflExtension
        '
        Me.swflExtension.AutoSize = True
        Me.swflExtension.Location = New System.Drawing.Point(3, 128)
        Me.swflExtension.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.swflExtension.Name = "swflExtension"
        Me.swflExtension.Size = New System.Drawing.Size(74, 13)
        Me.swflExtension.TabIndex = 103
        Me.swflExtension.Text = "Emplacement:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.swfbAddField)
        Me.Panel1.Controls.Add(Me.swfcbTypeExport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(86, 30)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(603, 30)
        Me.Panel1.TabIndex = 101
        '
        'swfbAddField
        '
        Me.swfbAddField.Image = CType(resources.GetObject("swfbAddField.Image"), System.Drawing.Image)
        Me.swfbAddField.Location = New System.Drawing.Point(280, 2)
        Me.swfbAddField.Name = "swfbAddField"
        Me.swfbAddField.Size = New System.Drawing.Size(33, 26)
        Me.swfbAddField.TabIndex = 100
        Me.swfbAddField.UseVisualStyleBackColor = True
        '
        'swfcbTypeExport
        '
        Me.swfcbTypeExport.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbTypeExport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTypeExport.FormattingEnabled = True
        Me.swfcbTypeExport.Location = New System.Drawing.Point(3, 5)
        Me.swfcbTypeExport.Name = "swfcbTypeExport"
        Me.swfcbTypeExport.Size = New System.Drawing.Size(271, 21)
        Me.swfcbTypeExport.TabIndex = 98
        '
        'swflPDFFolder
        '
        Me.swflPDFFolder.AutoSize = True
        Me.swflPDFFolder.Location = New System.Drawing.Point(3, 98)
        Me.swflPDFFolder.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.swflPDFFolder.Name = "swflPDFFolder"
        Me.swflPDFFolder.Size = New System.Drawing.Size(74, 13)
        Me.swflPDFFolder.TabIndex = 96
        Me.swflPDFFolder.Text = "Emplacement:"
        '
        'swflTypeExport
        '
        Me.swflTypeExport.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflTypeExport.AutoSize = True
        Me.swflTypeExport.Location = New System.Drawing.Point(3, 38)
        Me.swflTypeExport.Name = "swflTypeExport"
        Me.swflTypeExport.Size = New System.Drawing.Size(74, 13)
        Me.swflTypeExport.TabIndex = 34
        Me.swflTypeExport.Text = "Type d'export:"
        '
        'swflTypeSource
        '
        Me.swflTypeSource.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflTypeSource.AutoSize = True
        Me.swflTypeSource.Location = New System.Drawing.Point(3, 8)
        Me.swflTypeSource.Name = "swflTypeSource"
        Me.swflTypeSource.Size = New System.Drawing.Size(80, 13)
        Me.swflTypeSource.TabIndex = 32
        Me.swflTypeSource.Text = "Type de fichier:"
        '
        'swflPDFFileName
        '
        Me.swflPDFFileName.AutoSize = True
        Me.swflPDFFileName.Location = New System.Drawing.Point(3, 68)
        Me.swflPDFFileName.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.swflPDFFileName.Name = "swflPDFFileName"
        Me.swflPDFFileName.Size = New System.Drawing.Size(32, 13)
        Me.swflPDFFileName.TabIndex = 95
        Me.swflPDFFileName.Text = "Nom:"
        '
        'swfcbTypeSource
        '
        Me.swfcbTypeSource.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbTypeSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTypeSource.FormattingEnabled = True
        Me.swfcbTypeSource.Location = New System.Drawing.Point(89, 4)
        Me.swfcbTypeSource.Name = "swfcbTypeSource"
        Me.swfcbTypeSource.Size = New System.Drawing.Size(271, 21)
        Me.swfcbTypeSource.TabIndex = 97
        '
        'ucfFileName
        '
        Me.ucfFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucfFileName.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.NotChecked
        Me.ucfFileName.Location = New System.Drawing.Point(89, 63)
        Me.ucfFileName.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.ucfFileName.mcShowFirstSonVar = False
        Me.ucfFileName.mcShowFixValue = False
        Me.ucfFileName.mcShowListCounter = False
        Me.ucfFileName.mcShowPDMVar = False
        Me.ucfFileName.mcShowPDMVarFolder = False
        Me.ucfFileName.mcShowSysVar = False
        Me.ucfFileName.MinimumSize = New System.Drawing.Size(0, 28)
        Me.ucfFileName.Name = "ucfFileName"
        Me.ucfFileName.ShowAddNewFileExtension = True
        Me.ucfFileName.ShowConfiguration = True
        Me.ucfFileName.ShowLayer = True
        Me.ucfFileName.Size = New System.Drawing.Size(597, 28)
        Me.ucfFileName.TabIndex = 93
        Me.ucfFileName.Tag = "No translation"
        Me.ucfFileName.TextValue = ""
        Me.ucfFileName.TextValueWithIDCounter = ""
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.SwfbGenerateLocation)
        Me.Panel2.Controls.Add(Me.ucfFolder)
        Me.Panel2.Location = New System.Drawing.Point(86, 90)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(603, 30)
        Me.Panel2.TabIndex = 102
        '
        'SwfbGenerateLocation
        '
        Me.SwfbGenerateLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SwfbGenerateLocation.Location = New System.Drawing.Point(564, 4)
        Me.SwfbGenerateLocation.Name = "SwfbGenerateLocation"
        Me.SwfbGenerateLocation.Size = New System.Drawing.Size(33, 26)
        Me.SwfbGenerateLocation.TabIndex = 95
        Me.SwfbGenerateLocation.Tag = "No translation"
        Me.SwfbGenerateLocation.Text = "..."
        Me.SwfbGenerateLocation.UseVisualStyleBackColor = True
        '
        'ucfFolder
        '
        Me.ucfFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucfFolder.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.NotChecked
        Me.ucfFolder.Location = New System.Drawing.Point(3, 5)
        Me.ucfFolder.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.ucfFolder.mcShowFirstSonVar = False
        Me.ucfFolder.mcShowFixValue = False
        Me.ucfFolder.mcShowListCounter = False
        Me.ucfFolder.mcShowPDMVar = False
        Me.ucfFolder.mcShowPDMVarFolder = False
        Me.ucfFolder.mcShowSysVar = False
        Me.ucfFolder.MinimumSize = New System.Drawing.Size(0, 28)
        Me.ucfFolder.Name = "ucfFolder"
        Me.ucfFolder.ShowAddNewFileExtension = True
        Me.ucfFolder.ShowConfiguration = True
        Me.ucfFolder.ShowLayer = False
        Me.ucfFolder.Size = New System.Drawing.Size(562, 29)
        Me.ucfFolder.TabIndex = 94
        Me.ucfFolder.Tag = "No translation"
        Me.ucfFolder.TextValue = ""
        Me.ucfFolder.TextValueWithIDCounter = ""
        '
        'swfcbFormatExtension
        '
        Me.swfcbFormatExtension.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbFormatExtension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatExtension.FormattingEnabled = True
        Me.swfcbFormatExtension.Location = New System.Drawing.Point(89, 124)
        Me.swfcbFormatExtension.Name = "swfcbFormatExtension"
        Me.swfcbFormatExtension.Size = New System.Drawing.Size(271, 21)
        Me.swfcbFormatExtension.TabIndex = 104
        '
        'swfAddRules
        '
        Me.AcceptButton = Me.swfbOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(725, 716)
        Me.Controls.Add(Me.swfbOk)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.upOptions)
        Me.Controls.Add(Me.swupOptionsVar)
        Me.Controls.Add(Me.swfupNameFolder)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(741, 1900)
        Me.MinimumSize = New System.Drawing.Size(513, 658)
        Me.Name = "swfAddRules"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "Auto"
        Me.Text = "Ajout d'une régle de nommage"
        Me.CmsListViewMenu.ResumeLayout(False)
        Me.upOptions.ResumeLayout(False)
        Me.upOptions.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.UserPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.swupOptionsVar.ResumeLayout(False)
        Me.swupOptionsVar.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.swfupNameFolder.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfcbAddPastToReference As CheckBox
    Friend WithEvents ucfFileName As myPDMStandard2013.ucConcatFileName
    Friend WithEvents ucfFolder As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swupOptionsVar As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents ListViewVar As ListView
    Friend WithEvents ColumnHeaderSRC As ColumnHeader
    Friend WithEvents ColumnHeaderDEST As ColumnHeader
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents swftsbAddVar As ToolStripButton
    Friend WithEvents swftsbDeleteVar As ToolStripButton
    Friend WithEvents swfupNameFolder As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents swflReplaceSpecialChar As Label
    Friend WithEvents swftxtReplaceSpecialChar As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swfcbTypeExport As ComboBox
    Friend WithEvents swflPDFFolder As Label
    Friend WithEvents swflTypeExport As Label
    Friend WithEvents swflTypeSource As Label
    Friend WithEvents swflPDFFileName As Label
    Friend WithEvents swfcbTypeSource As ComboBox
    Friend WithEvents upOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents swfcbOverwirteType As ComboBox
    Friend WithEvents swflTypeExist As Label
    Friend WithEvents UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents swfbNameSubFolder As TextBox
    Friend WithEvents swflNameSubFolder As Label
    Friend WithEvents swflRenameFile As Label
    Friend WithEvents swfcbSuffixeType As ComboBox
    Friend WithEvents swflIDPDF As Label
    Friend WithEvents swfucCommonName As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swfbOk As Button
    Friend WithEvents swfbCancel As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Panel1 As Panel
    Friend WithEvents swflCommentCheckIn As Label
    Friend WithEvents swfucCommentCheckin As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swfbAddField As Button
    Friend WithEvents CmsListViewMenu As ContextMenuStrip
    Friend WithEvents tsmiModify As ToolStripMenuItem
    Friend WithEvents tsmiRemove As ToolStripMenuItem
    Friend WithEvents CopierToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CollerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents swfcbUsed3DPastToReference As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents SwfbGenerateLocation As Button
    Friend WithEvents swflExtension As Label
    Friend WithEvents swfcbFormatExtension As ComboBox
End Class
