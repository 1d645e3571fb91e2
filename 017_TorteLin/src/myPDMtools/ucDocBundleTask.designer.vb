Namespace myPDMtools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucDocBundleTask
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDocBundleTask))
        Me.ucDocBundle = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbBundleAddContextMenu = New System.Windows.Forms.CheckBox()
        Me.swftbBundle = New System.Windows.Forms.TextBox()
        Me.upProcess = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swflMapping = New System.Windows.Forms.Label()
        Me.DocBundleAnalyseFilesAndFolders = New System.Windows.Forms.RadioButton()
        Me.DocBundleAnalyseFilesAndDependencies = New System.Windows.Forms.RadioButton()
        Me.swfcbProcessType = New System.Windows.Forms.ComboBox()
        Me.upOtpionsTaskDocBundle = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbAddDocOnSectionIfAllIsTrue = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swflModele = New System.Windows.Forms.Label()
        Me.swflFavoris = New System.Windows.Forms.Label()
        Me.swfbFavoris = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfbBrowse = New System.Windows.Forms.Button()
        Me.swfbPathModel = New System.Windows.Forms.TextBox()
        Me.Help1 = New System.Windows.Forms.PictureBox()
        Me.Help2 = New System.Windows.Forms.PictureBox()
        Me.pOptionFilesAndDependencies = New System.Windows.Forms.Panel()
        Me.swfcbDrawFolder3D = New System.Windows.Forms.CheckBox()
        Me.swfcbAskUserConfig = New System.Windows.Forms.CheckBox()
        Me.swflAnalyseDraw = New System.Windows.Forms.Label()
        Me.swfcbDrawSameReferencedConfiguration = New System.Windows.Forms.CheckBox()
        Me.swfcbDrawNamed3D = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbConfigName = New System.Windows.Forms.TextBox()
        Me.swflConfiguration = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.swfbAddHeader = New System.Windows.Forms.CheckBox()
        Me.swfJokerDocBundle = New System.Windows.Forms.Label()
        Me.swfbAddWhereUsed = New System.Windows.Forms.CheckBox()
        Me.swftxtTypeWhereUsed = New System.Windows.Forms.TextBox()
        Me.pOptionsAddFilesAndFolders = New System.Windows.Forms.Panel()
        Me.lDocBundleInfoFiles = New System.Windows.Forms.Label()
        Me.swfcbDocBundleSubFolder = New System.Windows.Forms.CheckBox()
        Me.ucDocBundle.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.upProcess.SuspendLayout()
        Me.upOtpionsTaskDocBundle.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Help1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Help2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pOptionFilesAndDependencies.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pOptionsAddFilesAndFolders.SuspendLayout()
        Me.SuspendLayout()
        '
        'ucDocBundle
        '
        Me.ucDocBundle.AlwaysRefresh = True
        Me.ucDocBundle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucDocBundle.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ucDocBundle.BackColorTitle = System.Drawing.Color.Empty
        Me.ucDocBundle.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ucDocBundle.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.ucDocBundle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.ucDocBundle.BorderWidht = 1
        Me.ucDocBundle.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.ColorTitle1_Title2_RemplissageHorizontal
        Me.ucDocBundle.Controls.Add(Me.TableLayoutPanel1)
        Me.ucDocBundle.Controls.Add(Me.upProcess)
        Me.ucDocBundle.Expand = True
        Me.ucDocBundle.ExpandHight = 200
        Me.ucDocBundle.ForeColor = System.Drawing.Color.Black
        Me.ucDocBundle.Location = New System.Drawing.Point(0, 3)
        Me.ucDocBundle.Name = "ucDocBundle"
        Me.ucDocBundle.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Border_et_Title
        Me.ucDocBundle.ShowHighlight = True
        Me.ucDocBundle.Size = New System.Drawing.Size(590, 559)
        Me.ucDocBundle.StepLine = 15
        Me.ucDocBundle.TabIndex = 82
        Me.ucDocBundle.Text = "Options"
        Me.ucDocBundle.Title = "Options"
        Me.ucDocBundle.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.ucDocBundle.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbBundleAddContextMenu, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbBundle, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(13, 36)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(571, 27)
        Me.TableLayoutPanel1.TabIndex = 84
        '
        'swfcbBundleAddContextMenu
        '
        Me.swfcbBundleAddContextMenu.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbBundleAddContextMenu.AutoSize = True
        Me.swfcbBundleAddContextMenu.Location = New System.Drawing.Point(3, 5)
        Me.swfcbBundleAddContextMenu.Name = "swfcbBundleAddContextMenu"
        Me.swfcbBundleAddContextMenu.Size = New System.Drawing.Size(177, 17)
        Me.swfcbBundleAddContextMenu.TabIndex = 81
        Me.swfcbBundleAddContextMenu.Text = "Ajouter dans le menu contextuel"
        Me.swfcbBundleAddContextMenu.UseVisualStyleBackColor = True
        '
        'swftbBundle
        '
        Me.swftbBundle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbBundle.Location = New System.Drawing.Point(186, 3)
        Me.swftbBundle.Name = "swftbBundle"
        Me.swftbBundle.Size = New System.Drawing.Size(382, 20)
        Me.swftbBundle.TabIndex = 82
        '
        'upProcess
        '
        Me.upProcess.AlwaysRefresh = True
        Me.upProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upProcess.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upProcess.BackColorTitle = System.Drawing.Color.Empty
        Me.upProcess.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upProcess.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upProcess.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upProcess.BorderWidht = 1
        Me.upProcess.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.ColorTitle1_Title2_RemplissageHorizontal
        Me.upProcess.Controls.Add(Me.swflMapping)
        Me.upProcess.Controls.Add(Me.DocBundleAnalyseFilesAndFolders)
        Me.upProcess.Controls.Add(Me.DocBundleAnalyseFilesAndDependencies)
        Me.upProcess.Controls.Add(Me.swfcbProcessType)
        Me.upProcess.Controls.Add(Me.upOtpionsTaskDocBundle)
        Me.upProcess.Expand = True
        Me.upProcess.ExpandHight = 574
        Me.upProcess.ForeColor = System.Drawing.Color.Black
        Me.upProcess.Location = New System.Drawing.Point(3, 78)
        Me.upProcess.Name = "upProcess"
        Me.upProcess.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Border_et_Step_Line
        Me.upProcess.ShowHighlight = True
        Me.upProcess.Size = New System.Drawing.Size(584, 478)
        Me.upProcess.StepLine = 15
        Me.upProcess.TabIndex = 83
        Me.upProcess.Text = "Choix du traitement"
        Me.upProcess.Title = "Choix du traitement"
        Me.upProcess.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upProcess.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swflMapping
        '
        Me.swflMapping.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflMapping.Location = New System.Drawing.Point(26, 70)
        Me.swflMapping.Name = "swflMapping"
        Me.swflMapping.Size = New System.Drawing.Size(552, 32)
        Me.swflMapping.TabIndex = 53
        Me.swflMapping.Text = resources.GetString("swflMapping.Text")
        Me.swflMapping.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DocBundleAnalyseFilesAndFolders
        '
        Me.DocBundleAnalyseFilesAndFolders.AutoSize = True
        Me.DocBundleAnalyseFilesAndFolders.Location = New System.Drawing.Point(37, 53)
        Me.DocBundleAnalyseFilesAndFolders.Name = "DocBundleAnalyseFilesAndFolders"
        Me.DocBundleAnalyseFilesAndFolders.Size = New System.Drawing.Size(171, 17)
        Me.DocBundleAnalyseFilesAndFolders.TabIndex = 82
        Me.DocBundleAnalyseFilesAndFolders.TabStop = True
        Me.DocBundleAnalyseFilesAndFolders.Text = "Analyse des fichiers et dossiers"
        Me.DocBundleAnalyseFilesAndFolders.UseVisualStyleBackColor = True
        '
        'DocBundleAnalyseFilesAndDependencies
        '
        Me.DocBundleAnalyseFilesAndDependencies.AutoSize = True
        Me.DocBundleAnalyseFilesAndDependencies.Location = New System.Drawing.Point(37, 32)
        Me.DocBundleAnalyseFilesAndDependencies.Name = "DocBundleAnalyseFilesAndDependencies"
        Me.DocBundleAnalyseFilesAndDependencies.Size = New System.Drawing.Size(217, 17)
        Me.DocBundleAnalyseFilesAndDependencies.TabIndex = 82
        Me.DocBundleAnalyseFilesAndDependencies.TabStop = True
        Me.DocBundleAnalyseFilesAndDependencies.Text = "Analyse des fichiers et ses dépendences"
        Me.DocBundleAnalyseFilesAndDependencies.UseVisualStyleBackColor = True
        '
        'swfcbProcessType
        '
        Me.swfcbProcessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbProcessType.FormattingEnabled = True
        Me.swfcbProcessType.Location = New System.Drawing.Point(213, 4)
        Me.swfcbProcessType.Name = "swfcbProcessType"
        Me.swfcbProcessType.Size = New System.Drawing.Size(263, 21)
        Me.swfcbProcessType.TabIndex = 2
        '
        'upOtpionsTaskDocBundle
        '
        Me.upOtpionsTaskDocBundle.AlwaysRefresh = True
        Me.upOtpionsTaskDocBundle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upOtpionsTaskDocBundle.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upOtpionsTaskDocBundle.BackColorTitle = System.Drawing.Color.Empty
        Me.upOtpionsTaskDocBundle.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.upOtpionsTaskDocBundle.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.upOtpionsTaskDocBundle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.upOtpionsTaskDocBundle.BorderWidht = 1
        Me.upOtpionsTaskDocBundle.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.ColorTitle1_Title2_RemplissageHorizontal
        Me.upOtpionsTaskDocBundle.Controls.Add(Me.TableLayoutPanel4)
        Me.upOtpionsTaskDocBundle.Controls.Add(Me.TableLayoutPanel2)
        Me.upOtpionsTaskDocBundle.Controls.Add(Me.pOptionFilesAndDependencies)
        Me.upOtpionsTaskDocBundle.Controls.Add(Me.pOptionsAddFilesAndFolders)
        Me.upOtpionsTaskDocBundle.Expand = True
        Me.upOtpionsTaskDocBundle.ExpandHight = 200
        Me.upOtpionsTaskDocBundle.ForeColor = System.Drawing.Color.Black
        Me.upOtpionsTaskDocBundle.Location = New System.Drawing.Point(22, 105)
        Me.upOtpionsTaskDocBundle.Name = "upOtpionsTaskDocBundle"
        Me.upOtpionsTaskDocBundle.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Border_et_Background
        Me.upOtpionsTaskDocBundle.ShowHighlight = False
        Me.upOtpionsTaskDocBundle.Size = New System.Drawing.Size(559, 355)
        Me.upOtpionsTaskDocBundle.StepLine = 15
        Me.upOtpionsTaskDocBundle.TabIndex = 81
        Me.upOtpionsTaskDocBundle.Text = "Options"
        Me.upOtpionsTaskDocBundle.Title = "Options"
        Me.upOtpionsTaskDocBundle.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.upOtpionsTaskDocBundle.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.swfcbAddDocOnSectionIfAllIsTrue, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(23, 85)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(539, 30)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'swfcbAddDocOnSectionIfAllIsTrue
        '
        Me.swfcbAddDocOnSectionIfAllIsTrue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbAddDocOnSectionIfAllIsTrue.AutoSize = True
        Me.swfcbAddDocOnSectionIfAllIsTrue.Location = New System.Drawing.Point(3, 6)
        Me.swfcbAddDocOnSectionIfAllIsTrue.Name = "swfcbAddDocOnSectionIfAllIsTrue"
        Me.swfcbAddDocOnSectionIfAllIsTrue.Size = New System.Drawing.Size(446, 17)
        Me.swfcbAddDocOnSectionIfAllIsTrue.TabIndex = 82
        Me.swfcbAddDocOnSectionIfAllIsTrue.Text = "Ajouter les fichiers uniquement si toutes les conditions d'un même groupe sont res" &
    "pectées"
        Me.swfcbAddDocOnSectionIfAllIsTrue.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swflModele, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swflFavoris, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swfbFavoris, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Help1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Help2, 2, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(23, 24)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(536, 60)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'swflModele
        '
        Me.swflModele.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflModele.AutoSize = True
        Me.swflModele.Location = New System.Drawing.Point(3, 8)
        Me.swflModele.Name = "swflModele"
        Me.swflModele.Size = New System.Drawing.Size(98, 13)
        Me.swflModele.TabIndex = 0
        Me.swflModele.Text = "Modèle DocBundle"
        '
        'swflFavoris
        '
        Me.swflFavoris.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflFavoris.AutoSize = True
        Me.swflFavoris.Location = New System.Drawing.Point(3, 38)
        Me.swflFavoris.Name = "swflFavoris"
        Me.swflFavoris.Size = New System.Drawing.Size(211, 13)
        Me.swflFavoris.TabIndex = 1
        Me.swflFavoris.Text = "Favori de conditions d'ajout des documents"
        '
        'swfbFavoris
        '
        Me.swfbFavoris.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbFavoris.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfbFavoris.FormattingEnabled = True
        Me.swfbFavoris.Location = New System.Drawing.Point(220, 34)
        Me.swfbFavoris.Name = "swfbFavoris"
        Me.swfbFavoris.Size = New System.Drawing.Size(286, 21)
        Me.swfbFavoris.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.swfbBrowse)
        Me.Panel1.Controls.Add(Me.swfbPathModel)
        Me.Panel1.Location = New System.Drawing.Point(217, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(292, 30)
        Me.Panel1.TabIndex = 3
        '
        'swfbBrowse
        '
        Me.swfbBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbBrowse.Location = New System.Drawing.Point(253, 2)
        Me.swfbBrowse.Name = "swfbBrowse"
        Me.swfbBrowse.Size = New System.Drawing.Size(33, 26)
        Me.swfbBrowse.TabIndex = 1
        Me.swfbBrowse.Text = "..."
        Me.swfbBrowse.UseVisualStyleBackColor = True
        '
        'swfbPathModel
        '
        Me.swfbPathModel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPathModel.Location = New System.Drawing.Point(3, 6)
        Me.swfbPathModel.Name = "swfbPathModel"
        Me.swfbPathModel.ReadOnly = True
        Me.swfbPathModel.Size = New System.Drawing.Size(247, 20)
        Me.swfbPathModel.TabIndex = 0
        '
        'Help1
        '
        Me.Help1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Help1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Help1.Image = CType(resources.GetObject("Help1.Image"), System.Drawing.Image)
        Me.Help1.Location = New System.Drawing.Point(512, 5)
        Me.Help1.Name = "Help1"
        Me.Help1.Size = New System.Drawing.Size(20, 20)
        Me.Help1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Help1.TabIndex = 73
        Me.Help1.TabStop = False
        Me.Help1.Tag = "DocBundleTask1"
        '
        'Help2
        '
        Me.Help2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Help2.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Help2.Image = CType(resources.GetObject("Help2.Image"), System.Drawing.Image)
        Me.Help2.Location = New System.Drawing.Point(512, 35)
        Me.Help2.Name = "Help2"
        Me.Help2.Size = New System.Drawing.Size(20, 20)
        Me.Help2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Help2.TabIndex = 73
        Me.Help2.TabStop = False
        Me.Help2.Tag = "DocBundleTask2"
        '
        'pOptionFilesAndDependencies
        '
        Me.pOptionFilesAndDependencies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swfcbDrawFolder3D)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swfcbAskUserConfig)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swflAnalyseDraw)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swfcbDrawSameReferencedConfiguration)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swfcbDrawNamed3D)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.TableLayoutPanel3)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.Label22)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swfbAddHeader)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swfJokerDocBundle)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swfbAddWhereUsed)
        Me.pOptionFilesAndDependencies.Controls.Add(Me.swftxtTypeWhereUsed)
        Me.pOptionFilesAndDependencies.Location = New System.Drawing.Point(23, 114)
        Me.pOptionFilesAndDependencies.Name = "pOptionFilesAndDependencies"
        Me.pOptionFilesAndDependencies.Size = New System.Drawing.Size(535, 230)
        Me.pOptionFilesAndDependencies.TabIndex = 54
        '
        'swfcbDrawFolder3D
        '
        Me.swfcbDrawFolder3D.AutoSize = True
        Me.swfcbDrawFolder3D.Location = New System.Drawing.Point(20, 182)
        Me.swfcbDrawFolder3D.Name = "swfcbDrawFolder3D"
        Me.swfcbDrawFolder3D.Size = New System.Drawing.Size(373, 17)
        Me.swfcbDrawFolder3D.TabIndex = 61
        Me.swfcbDrawFolder3D.Text = "Prendre en compte uniquement les mises en plan dans le répertoire du 3D"
        Me.swfcbDrawFolder3D.UseVisualStyleBackColor = True
        '
        'swfcbAskUserConfig
        '
        Me.swfcbAskUserConfig.AutoSize = True
        Me.swfcbAskUserConfig.Location = New System.Drawing.Point(5, 32)
        Me.swfcbAskUserConfig.Name = "swfcbAskUserConfig"
        Me.swfcbAskUserConfig.Size = New System.Drawing.Size(342, 17)
        Me.swfcbAskUserConfig.TabIndex = 60
        Me.swfcbAskUserConfig.Text = "Autoriser l'utilisateur à modifier la configuration à prendre en compte"
        Me.swfcbAskUserConfig.UseVisualStyleBackColor = True
        '
        'swflAnalyseDraw
        '
        Me.swflAnalyseDraw.AutoSize = True
        Me.swflAnalyseDraw.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swflAnalyseDraw.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swflAnalyseDraw.Location = New System.Drawing.Point(3, 138)
        Me.swflAnalyseDraw.Name = "swflAnalyseDraw"
        Me.swflAnalyseDraw.Size = New System.Drawing.Size(190, 18)
        Me.swflAnalyseDraw.TabIndex = 57
        Me.swflAnalyseDraw.Text = "Analyse des mises en plan :"
        '
        'swfcbDrawSameReferencedConfiguration
        '
        Me.swfcbDrawSameReferencedConfiguration.AutoSize = True
        Me.swfcbDrawSameReferencedConfiguration.Location = New System.Drawing.Point(20, 202)
        Me.swfcbDrawSameReferencedConfiguration.Name = "swfcbDrawSameReferencedConfiguration"
        Me.swfcbDrawSameReferencedConfiguration.Size = New System.Drawing.Size(471, 17)
        Me.swfcbDrawSameReferencedConfiguration.TabIndex = 58
        Me.swfcbDrawSameReferencedConfiguration.Text = "Analyser uniquement les mises en plan qui référence la configuration utilisée dans" &
    " l'assemblage"
        Me.swfcbDrawSameReferencedConfiguration.UseVisualStyleBackColor = True
        '
        'swfcbDrawNamed3D
        '
        Me.swfcbDrawNamed3D.AutoSize = True
        Me.swfcbDrawNamed3D.Location = New System.Drawing.Point(20, 161)
        Me.swfcbDrawNamed3D.Name = "swfcbDrawNamed3D"
        Me.swfcbDrawNamed3D.Size = New System.Drawing.Size(396, 17)
        Me.swfcbDrawNamed3D.TabIndex = 59
        Me.swfcbDrawNamed3D.Text = "Prendre en compte uniquement les mises en plan nommée comme le fichier 3D"
        Me.swfcbDrawNamed3D.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbConfigName, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swflConfiguration, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(2, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(514, 26)
        Me.TableLayoutPanel3.TabIndex = 56
        '
        'swfcbConfigName
        '
        Me.swfcbConfigName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbConfigName.Location = New System.Drawing.Point(83, 3)
        Me.swfcbConfigName.Name = "swfcbConfigName"
        Me.swfcbConfigName.Size = New System.Drawing.Size(428, 20)
        Me.swfcbConfigName.TabIndex = 51
        Me.swfcbConfigName.Text = "@"
        '
        'swflConfiguration
        '
        Me.swflConfiguration.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflConfiguration.AutoSize = True
        Me.swflConfiguration.Location = New System.Drawing.Point(3, 6)
        Me.swflConfiguration.Name = "swflConfiguration"
        Me.swflConfiguration.Size = New System.Drawing.Size(74, 13)
        Me.swflConfiguration.TabIndex = 48
        Me.swflConfiguration.Text = "Configurations"
        '
        'Label22
        '
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.Location = New System.Drawing.Point(8, 191)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(516, 49)
        Me.Label22.TabIndex = 55
        Me.Label22.Text = "Dans ce mode vous pouvez utiliser :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
    "          - Une selection ou un changement d'état des fichiers" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
    "          - Traitement d'une liste défini dans un fichier CSV"
        '
        'swfbAddHeader
        '
        Me.swfbAddHeader.AutoSize = True
        Me.swfbAddHeader.Location = New System.Drawing.Point(6, 73)
        Me.swfbAddHeader.Name = "swfbAddHeader"
        Me.swfbAddHeader.Size = New System.Drawing.Size(197, 17)
        Me.swfbAddHeader.TabIndex = 51
        Me.swfbAddHeader.Text = "Prendre en compte le fichier de tête."
        Me.swfbAddHeader.UseVisualStyleBackColor = True
        '
        'swfJokerDocBundle
        '
        Me.swfJokerDocBundle.AutoSize = True
        Me.swfJokerDocBundle.Location = New System.Drawing.Point(37, 56)
        Me.swfJokerDocBundle.Name = "swfJokerDocBundle"
        Me.swfJokerDocBundle.Size = New System.Drawing.Size(473, 13)
        Me.swfJokerDocBundle.TabIndex = 52
        Me.swfJokerDocBundle.Text = "Vous pouvez utiliser le caractère joker * ou juste * pour récupérer la prémiere c" &
    "onfiguration aprés @"
        '
        'swfbAddWhereUsed
        '
        Me.swfbAddWhereUsed.AutoSize = True
        Me.swfbAddWhereUsed.Location = New System.Drawing.Point(6, 93)
        Me.swfbAddWhereUsed.Name = "swfbAddWhereUsed"
        Me.swfbAddWhereUsed.Size = New System.Drawing.Size(280, 17)
        Me.swfbAddWhereUsed.TabIndex = 49
        Me.swfbAddWhereUsed.Text = "Prendre en compte les fichiers ""utiliser dans"" de type :"
        Me.swfbAddWhereUsed.UseVisualStyleBackColor = True
        '
        'swftxtTypeWhereUsed
        '
        Me.swftxtTypeWhereUsed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtTypeWhereUsed.Enabled = False
        Me.swftxtTypeWhereUsed.Location = New System.Drawing.Point(5, 115)
        Me.swftxtTypeWhereUsed.Name = "swftxtTypeWhereUsed"
        Me.swftxtTypeWhereUsed.Size = New System.Drawing.Size(521, 20)
        Me.swftxtTypeWhereUsed.TabIndex = 50
        '
        'pOptionsAddFilesAndFolders
        '
        Me.pOptionsAddFilesAndFolders.Controls.Add(Me.lDocBundleInfoFiles)
        Me.pOptionsAddFilesAndFolders.Controls.Add(Me.swfcbDocBundleSubFolder)
        Me.pOptionsAddFilesAndFolders.Location = New System.Drawing.Point(23, 114)
        Me.pOptionsAddFilesAndFolders.Name = "pOptionsAddFilesAndFolders"
        Me.pOptionsAddFilesAndFolders.Size = New System.Drawing.Size(522, 165)
        Me.pOptionsAddFilesAndFolders.TabIndex = 55
        '
        'lDocBundleInfoFiles
        '
        Me.lDocBundleInfoFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lDocBundleInfoFiles.Location = New System.Drawing.Point(12, 46)
        Me.lDocBundleInfoFiles.Name = "lDocBundleInfoFiles"
        Me.lDocBundleInfoFiles.Size = New System.Drawing.Size(503, 64)
        Me.lDocBundleInfoFiles.TabIndex = 54
        Me.lDocBundleInfoFiles.Text = "Dans ce mode vous pouvez utiliser :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          - Une selection ou un changement d'état de fichie" &
    "rs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          - Traitement d'une liste défini dans un fichier CSV" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          -" &
    " Une sélection de dossiers"
        '
        'swfcbDocBundleSubFolder
        '
        Me.swfcbDocBundleSubFolder.AutoSize = True
        Me.swfcbDocBundleSubFolder.Location = New System.Drawing.Point(3, 14)
        Me.swfcbDocBundleSubFolder.Name = "swfcbDocBundleSubFolder"
        Me.swfcbDocBundleSubFolder.Size = New System.Drawing.Size(198, 17)
        Me.swfcbDocBundleSubFolder.TabIndex = 0
        Me.swfcbDocBundleSubFolder.Text = "Prendre en compte les sous-dossiers"
        Me.swfcbDocBundleSubFolder.UseVisualStyleBackColor = True
        '
        'ucDocBundleTask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ucDocBundle)
        Me.Name = "ucDocBundleTask"
        Me.Size = New System.Drawing.Size(592, 569)
        Me.ucDocBundle.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.upProcess.ResumeLayout(False)
        Me.upProcess.PerformLayout()
        Me.upOtpionsTaskDocBundle.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Help1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Help2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pOptionFilesAndDependencies.ResumeLayout(False)
        Me.pOptionFilesAndDependencies.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.pOptionsAddFilesAndFolders.ResumeLayout(False)
        Me.pOptionsAddFilesAndFolders.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ucDocBundle As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents swfcbBundleAddContextMenu As System.Windows.Forms.CheckBox
    Friend WithEvents swftbBundle As System.Windows.Forms.TextBox
    Friend WithEvents upProcess As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swflModele As System.Windows.Forms.Label
    Friend WithEvents swflFavoris As System.Windows.Forms.Label
    Friend WithEvents swfbFavoris As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents swfbBrowse As System.Windows.Forms.Button
    Friend WithEvents swfbPathModel As System.Windows.Forms.TextBox
    Friend WithEvents swfcbProcessType As System.Windows.Forms.ComboBox
    Friend WithEvents swfbAddHeader As System.Windows.Forms.CheckBox
    Friend WithEvents swftxtTypeWhereUsed As System.Windows.Forms.TextBox
    Friend WithEvents swfbAddWhereUsed As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbConfigName As System.Windows.Forms.TextBox
    Friend WithEvents swflConfiguration As System.Windows.Forms.Label
    Friend WithEvents swfJokerDocBundle As System.Windows.Forms.Label
    Friend WithEvents swflMapping As System.Windows.Forms.Label
    Friend WithEvents DocBundleAnalyseFilesAndFolders As System.Windows.Forms.RadioButton
    Friend WithEvents DocBundleAnalyseFilesAndDependencies As System.Windows.Forms.RadioButton
    Friend WithEvents upOtpionsTaskDocBundle As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents pOptionsAddFilesAndFolders As System.Windows.Forms.Panel
    Friend WithEvents lDocBundleInfoFiles As System.Windows.Forms.Label
    Friend WithEvents swfcbDocBundleSubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents pOptionFilesAndDependencies As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Help1 As PictureBox
    Friend WithEvents Help2 As PictureBox
    Friend WithEvents swflAnalyseDraw As Label
    Friend WithEvents swfcbDrawSameReferencedConfiguration As CheckBox
    Friend WithEvents swfcbDrawNamed3D As CheckBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Public WithEvents swfcbAddDocOnSectionIfAllIsTrue As CheckBox
    Friend WithEvents swfcbAskUserConfig As CheckBox
    Friend WithEvents swfcbDrawFolder3D As CheckBox
End Class
End Namespace
