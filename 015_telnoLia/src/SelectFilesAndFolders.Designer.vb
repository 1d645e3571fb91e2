Partial Class SelectFilesAndFolders
    Inherits System.Windows.Forms.UserControl

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectFilesAndFolders))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Dossiers", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Pièces SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Assemblage SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Plans SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Divers", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Favoris", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup7 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Pièces PDM SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup8 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Assemblage PDM SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup9 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Plans PDM SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup10 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Projets PDM SolidWorks", System.Windows.Forms.HorizontalAlignment.Left)
        Me.swftbActiveDoc = New System.Windows.Forms.Button()
        Me.swfcbRecursivity = New System.Windows.Forms.CheckBox()
        Me.swfcbEnlarge = New System.Windows.Forms.CheckBox()
        Me.swfbPathFiles = New System.Windows.Forms.Button()
        Me.swfbTypeFiles = New System.Windows.Forms.Button()
        Me.swfbPathFolder = New System.Windows.Forms.Button()
        Me.swfcmsDocumentList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSaveList = New System.Windows.Forms.ToolStripMenuItem()
        Me.miCreateFavorite = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.miOpenList = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAddFavori = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAddCSVFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.miRecentsFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile09 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miFile10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.miDeleteSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.miManageColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSeparato3 = New System.Windows.Forms.ToolStripSeparator()
        Me.miOpenInSolidWorks = New System.Windows.Forms.ToolStripMenuItem()
        Me.miShowList = New System.Windows.Forms.ToolStripMenuItem()
        Me.miDissolve = New System.Windows.Forms.ToolStripMenuItem()
        Me.miShowExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.miProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.miOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfliIcons32 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfliIcons16 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfofdAddFile = New System.Windows.Forms.OpenFileDialog()
        Me.swfttToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.swfsfdSaveFiles = New System.Windows.Forms.SaveFileDialog()
        Me.swfpbPreview = New System.Windows.Forms.PictureBox()
        Me.swfppPoint = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swftsTools = New System.Windows.Forms.ToolStrip()
        Me.tsbShowFiles = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiListReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiListLargeIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiListLittleIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiListListIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiListGroups = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbDissolve = New System.Windows.Forms.ToolStripButton()
        Me.tsbOptions = New System.Windows.Forms.ToolStripButton()
        Me.clName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clPath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clVersionEpdm = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clExtractBy = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clView = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swflvFiles = New System.Windows.Forms.ListView()
        Me.swfcmsDocumentList.SuspendLayout()
        CType(Me.swfpbPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfppPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.swftsTools.SuspendLayout()
        Me.SuspendLayout()
        '
        'swftbActiveDoc
        '
        Me.swftbActiveDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbActiveDoc.Image = CType(resources.GetObject("swftbActiveDoc.Image"), System.Drawing.Image)
        Me.swftbActiveDoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swftbActiveDoc.Location = New System.Drawing.Point(830, 37)
        Me.swftbActiveDoc.Name = "swftbActiveDoc"
        Me.swftbActiveDoc.Size = New System.Drawing.Size(32, 28)
        Me.swftbActiveDoc.TabIndex = 60
        Me.swftbActiveDoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.swftbActiveDoc.UseVisualStyleBackColor = True
        Me.swftbActiveDoc.Visible = False
        '
        'swfcbRecursivity
        '
        Me.swfcbRecursivity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbRecursivity.Location = New System.Drawing.Point(795, 72)
        Me.swfcbRecursivity.Name = "swfcbRecursivity"
        Me.swfcbRecursivity.Size = New System.Drawing.Size(104, 20)
        Me.swfcbRecursivity.TabIndex = 58
        Me.swfcbRecursivity.Text = "Sous dossiers"
        '
        'swfcbEnlarge
        '
        Me.swfcbEnlarge.Appearance = System.Windows.Forms.Appearance.Button
        Me.swfcbEnlarge.Checked = True
        Me.swfcbEnlarge.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbEnlarge.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.swfcbEnlarge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfcbEnlarge.Location = New System.Drawing.Point(6, 5)
        Me.swfcbEnlarge.Margin = New System.Windows.Forms.Padding(0)
        Me.swfcbEnlarge.MaximumSize = New System.Drawing.Size(28, 28)
        Me.swfcbEnlarge.Name = "swfcbEnlarge"
        Me.swfcbEnlarge.Size = New System.Drawing.Size(27, 26)
        Me.swfcbEnlarge.TabIndex = 48
        Me.swfcbEnlarge.Text = "ì"
        Me.swfcbEnlarge.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.swfcbEnlarge.UseVisualStyleBackColor = True
        '
        'swfbPathFiles
        '
        Me.swfbPathFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPathFiles.Image = CType(resources.GetObject("swfbPathFiles.Image"), System.Drawing.Image)
        Me.swfbPathFiles.Location = New System.Drawing.Point(795, 37)
        Me.swfbPathFiles.Name = "swfbPathFiles"
        Me.swfbPathFiles.Size = New System.Drawing.Size(32, 28)
        Me.swfbPathFiles.TabIndex = 57
        Me.swfbPathFiles.UseVisualStyleBackColor = True
        '
        'swfbTypeFiles
        '
        Me.swfbTypeFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbTypeFiles.Image = CType(resources.GetObject("swfbTypeFiles.Image"), System.Drawing.Image)
        Me.swfbTypeFiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbTypeFiles.Location = New System.Drawing.Point(830, 5)
        Me.swfbTypeFiles.Name = "swfbTypeFiles"
        Me.swfbTypeFiles.Size = New System.Drawing.Size(69, 28)
        Me.swfbTypeFiles.TabIndex = 54
        Me.swfbTypeFiles.Text = "Filtres"
        Me.swfbTypeFiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.swfbTypeFiles.UseVisualStyleBackColor = True
        '
        'swfbPathFolder
        '
        Me.swfbPathFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPathFolder.Image = CType(resources.GetObject("swfbPathFolder.Image"), System.Drawing.Image)
        Me.swfbPathFolder.Location = New System.Drawing.Point(795, 5)
        Me.swfbPathFolder.Name = "swfbPathFolder"
        Me.swfbPathFolder.Size = New System.Drawing.Size(32, 28)
        Me.swfbPathFolder.TabIndex = 44
        Me.swfbPathFolder.UseVisualStyleBackColor = True
        '
        'swfcmsDocumentList
        '
        Me.swfcmsDocumentList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miPreview, Me.miSaveList, Me.miCreateFavorite, Me.miSeparator1, Me.miOpenList, Me.miAddFavori, Me.miAddCSVFile, Me.miRecentsFiles, Me.miSeparator2, Me.miDeleteSelection, Me.miManageColumns, Me.miSeparato3, Me.miOpenInSolidWorks, Me.miShowList, Me.miDissolve, Me.miShowExplorer, Me.ToolStripSeparator3, Me.miProperties, Me.ToolStripSeparator2, Me.miOptions})
        Me.swfcmsDocumentList.Name = "swfcmsDocumentList"
        Me.swfcmsDocumentList.Size = New System.Drawing.Size(356, 424)
        '
        'miPreview
        '
        Me.miPreview.Name = "miPreview"
        Me.miPreview.Size = New System.Drawing.Size(355, 26)
        Me.miPreview.Text = "Aperçu"
        '
        'miSaveList
        '
        Me.miSaveList.Image = CType(resources.GetObject("miSaveList.Image"), System.Drawing.Image)
        Me.miSaveList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.miSaveList.Name = "miSaveList"
        Me.miSaveList.Size = New System.Drawing.Size(355, 26)
        Me.miSaveList.Text = "Enregistrer la liste"
        '
        'miCreateFavorite
        '
        Me.miCreateFavorite.Image = CType(resources.GetObject("miCreateFavorite.Image"), System.Drawing.Image)
        Me.miCreateFavorite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.miCreateFavorite.Name = "miCreateFavorite"
        Me.miCreateFavorite.Size = New System.Drawing.Size(355, 26)
        Me.miCreateFavorite.Text = "Créer un favori"
        '
        'miSeparator1
        '
        Me.miSeparator1.Name = "miSeparator1"
        Me.miSeparator1.Size = New System.Drawing.Size(352, 6)
        '
        'miOpenList
        '
        Me.miOpenList.Image = CType(resources.GetObject("miOpenList.Image"), System.Drawing.Image)
        Me.miOpenList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.miOpenList.Name = "miOpenList"
        Me.miOpenList.Size = New System.Drawing.Size(355, 26)
        Me.miOpenList.Text = "Ouvrir une liste sauvegardée"
        '
        'miAddFavori
        '
        Me.miAddFavori.Image = CType(resources.GetObject("miAddFavori.Image"), System.Drawing.Image)
        Me.miAddFavori.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.miAddFavori.Name = "miAddFavori"
        Me.miAddFavori.Size = New System.Drawing.Size(355, 26)
        Me.miAddFavori.Text = "Ajouter un favori"
        '
        'miAddCSVFile
        '
        Me.miAddCSVFile.Image = CType(resources.GetObject("miAddCSVFile.Image"), System.Drawing.Image)
        Me.miAddCSVFile.Name = "miAddCSVFile"
        Me.miAddCSVFile.Size = New System.Drawing.Size(355, 26)
        Me.miAddCSVFile.Text = "Ajouter un fichier CSV contenant une liste de fichiers"
        '
        'miRecentsFiles
        '
        Me.miRecentsFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miFile01, Me.miFile02, Me.miFile03, Me.miFile04, Me.miFile05, Me.miFile06, Me.miFile07, Me.miFile08, Me.miFile09, Me.miFile10})
        Me.miRecentsFiles.Image = CType(resources.GetObject("miRecentsFiles.Image"), System.Drawing.Image)
        Me.miRecentsFiles.Name = "miRecentsFiles"
        Me.miRecentsFiles.Size = New System.Drawing.Size(355, 26)
        Me.miRecentsFiles.Text = "Fichiers récents"
        '
        'miFile01
        '
        Me.miFile01.Name = "miFile01"
        Me.miFile01.Size = New System.Drawing.Size(104, 22)
        Me.miFile01.Text = "File01"
        Me.miFile01.Visible = False
        '
        'miFile02
        '
        Me.miFile02.Name = "miFile02"
        Me.miFile02.Size = New System.Drawing.Size(104, 22)
        Me.miFile02.Text = "File02"
        Me.miFile02.Visible = False
        '
        'miFile03
        '
        Me.miFile03.Name = "miFile03"
        Me.miFile03.Size = New System.Drawing.Size(104, 22)
        Me.miFile03.Text = "File03"
        Me.miFile03.Visible = False
        '
        'miFile04
        '
        Me.miFile04.Name = "miFile04"
        Me.miFile04.Size = New System.Drawing.Size(104, 22)
        Me.miFile04.Text = "File04"
        Me.miFile04.Visible = False
        '
        'miFile05
        '
        Me.miFile05.Name = "miFile05"
        Me.miFile05.Size = New System.Drawing.Size(104, 22)
        Me.miFile05.Text = "File05"
        Me.miFile05.Visible = False
        '
        'miFile06
        '
        Me.miFile06.Name = "miFile06"
        Me.miFile06.Size = New System.Drawing.Size(104, 22)
        Me.miFile06.Text = "File06"
        Me.miFile06.Visible = False
        '
        'miFile07
        '
        Me.miFile07.Name = "miFile07"
        Me.miFile07.Size = New System.Drawing.Size(104, 22)
        Me.miFile07.Text = "File07"
        Me.miFile07.Visible = False
        '
        'miFile08
        '
        Me.miFile08.Name = "miFile08"
        Me.miFile08.Size = New System.Drawing.Size(104, 22)
        Me.miFile08.Text = "File08"
        Me.miFile08.Visible = False
        '
        'miFile09
        '
        Me.miFile09.Name = "miFile09"
        Me.miFile09.Size = New System.Drawing.Size(104, 22)
        Me.miFile09.Text = "File09"
        Me.miFile09.Visible = False
        '
        'miFile10
        '
        Me.miFile10.Name = "miFile10"
        Me.miFile10.Size = New System.Drawing.Size(104, 22)
        Me.miFile10.Text = "File10"
        Me.miFile10.Visible = False
        '
        'miSeparator2
        '
        Me.miSeparator2.Name = "miSeparator2"
        Me.miSeparator2.Size = New System.Drawing.Size(352, 6)
        '
        'miDeleteSelection
        '
        Me.miDeleteSelection.Image = CType(resources.GetObject("miDeleteSelection.Image"), System.Drawing.Image)
        Me.miDeleteSelection.Name = "miDeleteSelection"
        Me.miDeleteSelection.Size = New System.Drawing.Size(355, 26)
        Me.miDeleteSelection.Text = "Supprimer les élements selectionnés"
        '
        'miManageColumns
        '
        Me.miManageColumns.Image = CType(resources.GetObject("miManageColumns.Image"), System.Drawing.Image)
        Me.miManageColumns.Name = "miManageColumns"
        Me.miManageColumns.Size = New System.Drawing.Size(355, 26)
        Me.miManageColumns.Text = "Modifier les colonnes"
        '
        'miSeparato3
        '
        Me.miSeparato3.Name = "miSeparato3"
        Me.miSeparato3.Size = New System.Drawing.Size(352, 6)
        '
        'miOpenInSolidWorks
        '
        Me.miOpenInSolidWorks.Image = CType(resources.GetObject("miOpenInSolidWorks.Image"), System.Drawing.Image)
        Me.miOpenInSolidWorks.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.miOpenInSolidWorks.Name = "miOpenInSolidWorks"
        Me.miOpenInSolidWorks.Size = New System.Drawing.Size(355, 26)
        Me.miOpenInSolidWorks.Text = "Ouvrir le document"
        '
        'miShowList
        '
        Me.miShowList.Image = CType(resources.GetObject("miShowList.Image"), System.Drawing.Image)
        Me.miShowList.Name = "miShowList"
        Me.miShowList.Size = New System.Drawing.Size(355, 26)
        Me.miShowList.Text = "Visualiser la liste complete des fichiers"
        '
        'miDissolve
        '
        Me.miDissolve.Image = CType(resources.GetObject("miDissolve.Image"), System.Drawing.Image)
        Me.miDissolve.Name = "miDissolve"
        Me.miDissolve.Size = New System.Drawing.Size(355, 26)
        Me.miDissolve.Text = "Dissoudre le favori ou dossier"
        '
        'miShowExplorer
        '
        Me.miShowExplorer.Image = CType(resources.GetObject("miShowExplorer.Image"), System.Drawing.Image)
        Me.miShowExplorer.Name = "miShowExplorer"
        Me.miShowExplorer.Size = New System.Drawing.Size(355, 26)
        Me.miShowExplorer.Text = "Ouvrir un explorateur"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(352, 6)
        '
        'miProperties
        '
        Me.miProperties.Image = CType(resources.GetObject("miProperties.Image"), System.Drawing.Image)
        Me.miProperties.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.miProperties.Name = "miProperties"
        Me.miProperties.Size = New System.Drawing.Size(355, 26)
        Me.miProperties.Text = "Propriétés"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(352, 6)
        '
        'miOptions
        '
        Me.miOptions.Image = CType(resources.GetObject("miOptions.Image"), System.Drawing.Image)
        Me.miOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.miOptions.Name = "miOptions"
        Me.miOptions.Size = New System.Drawing.Size(355, 26)
        Me.miOptions.Text = "Options"
        '
        'swfliIcons32
        '
        Me.swfliIcons32.ImageStream = CType(resources.GetObject("swfliIcons32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfliIcons32.TransparentColor = System.Drawing.Color.Transparent
        Me.swfliIcons32.Images.SetKeyName(0, "Folder.png")
        Me.swfliIcons32.Images.SetKeyName(1, "Drawing-2017-32.png")
        Me.swfliIcons32.Images.SetKeyName(2, "Assembly-2017-32.png")
        Me.swfliIcons32.Images.SetKeyName(3, "Part-2017-32.png")
        Me.swfliIcons32.Images.SetKeyName(4, "PDM-32.png")
        Me.swfliIcons32.Images.SetKeyName(5, "Capture_Favorite.ico")
        Me.swfliIcons32.Images.SetKeyName(6, "Capture_PDM_Part.ico")
        Me.swfliIcons32.Images.SetKeyName(7, "Capture_PDM_Assembly.ico")
        Me.swfliIcons32.Images.SetKeyName(8, "Capture_PDM_Drawing.ico")
        Me.swfliIcons32.Images.SetKeyName(9, "part RO 32.ico")
        Me.swfliIcons32.Images.SetKeyName(10, "Assembly RO 32.ico")
        Me.swfliIcons32.Images.SetKeyName(11, "Drawing RO 32.ico")
        Me.swfliIcons32.Images.SetKeyName(12, "CSV 32x32.png")
        Me.swfliIcons32.Images.SetKeyName(13, "Epdm Folder 32.png")
        Me.swfliIcons32.Images.SetKeyName(14, "Epdm-PRT 32.png")
        Me.swfliIcons32.Images.SetKeyName(15, "Epdm-ASM 32.png")
        Me.swfliIcons32.Images.SetKeyName(16, "Epdm-DRW 32.png")
        '
        'swfliIcons16
        '
        Me.swfliIcons16.ImageStream = CType(resources.GetObject("swfliIcons16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfliIcons16.TransparentColor = System.Drawing.Color.Transparent
        Me.swfliIcons16.Images.SetKeyName(0, "Epdm Folder.png")
        Me.swfliIcons16.Images.SetKeyName(1, "Part-2017-16.png")
        Me.swfliIcons16.Images.SetKeyName(2, "Assembly-2017-16.png")
        Me.swfliIcons16.Images.SetKeyName(3, "Drawing-2017-16.png")
        Me.swfliIcons16.Images.SetKeyName(4, "PDM.png")
        Me.swfliIcons16.Images.SetKeyName(5, "Capture_Favorite.ico")
        Me.swfliIcons16.Images.SetKeyName(6, "PartProjet2.png")
        Me.swfliIcons16.Images.SetKeyName(7, "ASMProjet2.png")
        Me.swfliIcons16.Images.SetKeyName(8, "DRWProjet2.png")
        Me.swfliIcons16.Images.SetKeyName(9, "Divers.png")
        Me.swfliIcons16.Images.SetKeyName(10, "Assembly RO 16.ico")
        Me.swfliIcons16.Images.SetKeyName(11, "Drawing RO 16.ico")
        Me.swfliIcons16.Images.SetKeyName(12, "CSV.png")
        Me.swfliIcons16.Images.SetKeyName(13, "Capture_Folder.ico")
        Me.swfliIcons16.Images.SetKeyName(14, "Epdm-PRT.png")
        Me.swfliIcons16.Images.SetKeyName(15, "Epdm-ASM.png")
        Me.swfliIcons16.Images.SetKeyName(16, "Epdm-DRW.png")
        Me.swfliIcons16.Images.SetKeyName(17, "ConfigInactive.gif")
        Me.swfliIcons16.Images.SetKeyName(18, "ConfigActive.gif")
        Me.swfliIcons16.Images.SetKeyName(19, "part RO 16.ico")
        Me.swfliIcons16.Images.SetKeyName(20, "Excel.png")
        Me.swfliIcons16.Images.SetKeyName(21, "jpg.png")
        Me.swfliIcons16.Images.SetKeyName(22, "pdf.png")
        Me.swfliIcons16.Images.SetKeyName(23, "txt.png")
        Me.swfliIcons16.Images.SetKeyName(24, "xml.png")
        Me.swfliIcons16.Images.SetKeyName(25, "word-icon.gif")
        '
        'swfpbPreview
        '
        Me.swfpbPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbPreview.Location = New System.Drawing.Point(792, 128)
        Me.swfpbPreview.Name = "swfpbPreview"
        Me.swfpbPreview.Size = New System.Drawing.Size(107, 96)
        Me.swfpbPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.swfpbPreview.TabIndex = 61
        Me.swfpbPreview.TabStop = False
        '
        'swfppPoint
        '
        Me.swfppPoint.Image = CType(resources.GetObject("swfppPoint.Image"), System.Drawing.Image)
        Me.swfppPoint.Location = New System.Drawing.Point(7, 109)
        Me.swfppPoint.Name = "swfppPoint"
        Me.swfppPoint.Size = New System.Drawing.Size(16, 16)
        Me.swfppPoint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfppPoint.TabIndex = 63
        Me.swfppPoint.TabStop = False
        Me.swfppPoint.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(789, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Pas de Sélection"
        '
        'swftsTools
        '
        Me.swftsTools.BackColor = System.Drawing.Color.Transparent
        Me.swftsTools.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsTools.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbShowFiles, Me.tsbDissolve, Me.tsbOptions})
        Me.swftsTools.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.swftsTools.Location = New System.Drawing.Point(4, 31)
        Me.swftsTools.Name = "swftsTools"
        Me.swftsTools.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.swftsTools.Size = New System.Drawing.Size(32, 86)
        Me.swftsTools.TabIndex = 65
        '
        'tsbShowFiles
        '
        Me.tsbShowFiles.AutoSize = False
        Me.tsbShowFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiListReport, Me.ToolStripSeparator4, Me.tsmiListLargeIcon, Me.tsmiListLittleIcon, Me.tsmiListListIcon, Me.ToolStripSeparator5, Me.tsmiListGroups})
        Me.tsbShowFiles.Image = CType(resources.GetObject("tsbShowFiles.Image"), System.Drawing.Image)
        Me.tsbShowFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbShowFiles.Name = "tsbShowFiles"
        Me.tsbShowFiles.Size = New System.Drawing.Size(31, 22)
        '
        'tsmiListReport
        '
        Me.tsmiListReport.Image = CType(resources.GetObject("tsmiListReport.Image"), System.Drawing.Image)
        Me.tsmiListReport.Name = "tsmiListReport"
        Me.tsmiListReport.Size = New System.Drawing.Size(157, 22)
        Me.tsmiListReport.Text = "Détail"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(154, 6)
        '
        'tsmiListLargeIcon
        '
        Me.tsmiListLargeIcon.Name = "tsmiListLargeIcon"
        Me.tsmiListLargeIcon.Size = New System.Drawing.Size(157, 22)
        Me.tsmiListLargeIcon.Text = "Grands icones"
        '
        'tsmiListLittleIcon
        '
        Me.tsmiListLittleIcon.Name = "tsmiListLittleIcon"
        Me.tsmiListLittleIcon.Size = New System.Drawing.Size(157, 22)
        Me.tsmiListLittleIcon.Text = "Petits icones"
        '
        'tsmiListListIcon
        '
        Me.tsmiListListIcon.Name = "tsmiListListIcon"
        Me.tsmiListListIcon.Size = New System.Drawing.Size(157, 22)
        Me.tsmiListListIcon.Text = "Liste"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(154, 6)
        '
        'tsmiListGroups
        '
        Me.tsmiListGroups.CheckOnClick = True
        Me.tsmiListGroups.Name = "tsmiListGroups"
        Me.tsmiListGroups.Size = New System.Drawing.Size(157, 22)
        Me.tsmiListGroups.Text = "Voir les groupes"
        '
        'tsbDissolve
        '
        Me.tsbDissolve.AutoSize = False
        Me.tsbDissolve.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDissolve.Image = CType(resources.GetObject("tsbDissolve.Image"), System.Drawing.Image)
        Me.tsbDissolve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDissolve.Name = "tsbDissolve"
        Me.tsbDissolve.Size = New System.Drawing.Size(31, 22)
        '
        'tsbOptions
        '
        Me.tsbOptions.AutoSize = False
        Me.tsbOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOptions.Image = CType(resources.GetObject("tsbOptions.Image"), System.Drawing.Image)
        Me.tsbOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOptions.Name = "tsbOptions"
        Me.tsbOptions.Size = New System.Drawing.Size(31, 22)
        '
        'clName
        '
        Me.clName.Text = "Nom"
        Me.clName.Width = 154
        '
        'clPath
        '
        Me.clPath.Text = "Chemin"
        Me.clPath.Width = 258
        '
        'clVersion
        '
        Me.clVersion.Text = "Version"
        Me.clVersion.Width = 105
        '
        'clVersionEpdm
        '
        Me.clVersionEpdm.Text = "Version Edpm"
        Me.clVersionEpdm.Width = 100
        '
        'clExtractBy
        '
        Me.clExtractBy.Text = "ExtractBy"
        Me.clExtractBy.Width = 200
        '
        'clView
        '
        Me.clView.Text = "View"
        Me.clView.Width = 150
        '
        'swflvFiles
        '
        Me.swflvFiles.AllowColumnReorder = True
        Me.swflvFiles.AllowDrop = True
        Me.swflvFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvFiles.BackColor = System.Drawing.SystemColors.Window
        Me.swflvFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clName, Me.clPath, Me.clVersion, Me.clVersionEpdm, Me.clExtractBy, Me.clView})
        Me.swflvFiles.ContextMenuStrip = Me.swfcmsDocumentList
        Me.swflvFiles.FullRowSelect = True
        ListViewGroup1.Header = "Dossiers"
        ListViewGroup1.Name = "Group_Folders"
        ListViewGroup2.Header = "Pièces SolidWorks"
        ListViewGroup2.Name = "Group_Parts"
        ListViewGroup3.Header = "Assemblage SolidWorks"
        ListViewGroup3.Name = "Group_Assemblies"
        ListViewGroup4.Header = "Plans SolidWorks"
        ListViewGroup4.Name = "Group_Drawings"
        ListViewGroup5.Header = "Divers"
        ListViewGroup5.Name = "Group_Divers"
        ListViewGroup6.Header = "Favoris"
        ListViewGroup6.Name = "Group_Favorites"
        ListViewGroup7.Header = "Pièces PDM SolidWorks"
        ListViewGroup7.Name = "Group_PDMParts"
        ListViewGroup8.Header = "Assemblage PDM SolidWorks"
        ListViewGroup8.Name = "Group_PDMAssemblies"
        ListViewGroup9.Header = "Plans PDM SolidWorks"
        ListViewGroup9.Name = "Group_PDMDrawings"
        ListViewGroup10.Header = "Projets PDM SolidWorks"
        ListViewGroup10.Name = "Group_PDMProjects"
        Me.swflvFiles.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5, ListViewGroup6, ListViewGroup7, ListViewGroup8, ListViewGroup9, ListViewGroup10})
        Me.swflvFiles.LargeImageList = Me.swfliIcons32
        Me.swflvFiles.Location = New System.Drawing.Point(39, 6)
        Me.swflvFiles.Name = "swflvFiles"
        Me.swflvFiles.ShowGroups = False
        Me.swflvFiles.Size = New System.Drawing.Size(745, 219)
        Me.swflvFiles.SmallImageList = Me.swfliIcons16
        Me.swflvFiles.TabIndex = 66
        Me.swflvFiles.UseCompatibleStateImageBehavior = False
        Me.swflvFiles.View = System.Windows.Forms.View.Details
        '
        'SelectFilesAndFolders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.swflvFiles)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.swftbActiveDoc)
        Me.Controls.Add(Me.swfpbPreview)
        Me.Controls.Add(Me.swftsTools)
        Me.Controls.Add(Me.swfcbRecursivity)
        Me.Controls.Add(Me.swfbPathFolder)
        Me.Controls.Add(Me.swfppPoint)
        Me.Controls.Add(Me.swfcbEnlarge)
        Me.Controls.Add(Me.swfbTypeFiles)
        Me.Controls.Add(Me.swfbPathFiles)
        Me.Name = "SelectFilesAndFolders"
        Me.Size = New System.Drawing.Size(905, 234)
        Me.Tag = "No translation"
        Me.swfcmsDocumentList.ResumeLayout(False)
        CType(Me.swfpbPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfppPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.swftsTools.ResumeLayout(False)
        Me.swftsTools.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub 'InitializeComponent()

End Class
