Namespace myPDMtools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucOptionTools
    Inherits System.Windows.Forms.UserControl

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucOptionTools))
        Me.swfilIcons16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.Title1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.ucDocPublicationOptions = New DocPublication_2014.DocPublication.ucDocPublicationOptions()
        Me.swfpPDMRebuild = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ucDocPrintOptions = New DocPrinter.DocPrint.ucDocPrintOptions()
        Me.ucOptionRevisionTable = New RevisionTable_2014.RevisionTable.ucOptionRevisionTable()
        Me.swfupDocPublicationAddFile = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbAddVersion = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfbList = New System.Windows.Forms.ComboBox()
        Me.swfbAddList = New System.Windows.Forms.Button()
        Me.swfbClearList = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ckbMenu = New System.Windows.Forms.CheckBox()
        Me.txtCmdMenu = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.swfupPDMReport = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.swflvTaskRapports = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PdMmessageTaskUc = New myPDMStandard2013.PDMmessageTaskUc()
        Me.UcTaskPDMReport1 = New PDMReport.ucTaskPDMReport()
        Me.UcTaskaction1 = New TorteLin.TaskActions.ucTaskaction()
        Me.ucDocBundle = New TorteLin.myPDMtools.ucDocBundleTask()
        Me.swfcbShowList = New System.Windows.Forms.Button()
        Me.swbSettingList = New System.Windows.Forms.Button()
        Me.swfpPDMRebuild.SuspendLayout()
        Me.swfupDocPublicationAddFile.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swfupPDMReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfilIcons16x16
        '
        Me.swfilIcons16x16.ImageStream = CType(resources.GetObject("swfilIcons16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIcons16x16.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIcons16x16.Images.SetKeyName(0, "Part-2017.png")
        Me.swfilIcons16x16.Images.SetKeyName(1, "Assembly-2017.png")
        Me.swfilIcons16x16.Images.SetKeyName(2, "Drawing.png")
        Me.swfilIcons16x16.Images.SetKeyName(3, "office.png")
        Me.swfilIcons16x16.Images.SetKeyName(4, "DWG.png")
        Me.swfilIcons16x16.Images.SetKeyName(5, "DXF.png")
        Me.swfilIcons16x16.Images.SetKeyName(6, "File.png")
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(604, 65)
        Me.ElementHost1.TabIndex = 82
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.Title1
        '
        'ucDocPublicationOptions
        '
        Me.ucDocPublicationOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucDocPublicationOptions.AutoScroll = True
        Me.ucDocPublicationOptions.DocBundle = False
        Me.ucDocPublicationOptions.Location = New System.Drawing.Point(0, 65)
        Me.ucDocPublicationOptions.Name = "ucDocPublicationOptions"
        Me.ucDocPublicationOptions.PathAddins = Nothing
        Me.ucDocPublicationOptions.Size = New System.Drawing.Size(598, 532)
        Me.ucDocPublicationOptions.TabIndex = 4
        Me.ucDocPublicationOptions.TaskAction = False
        '
        'swfpPDMRebuild
        '
        Me.swfpPDMRebuild.AlwaysRefresh = True
        Me.swfpPDMRebuild.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpPDMRebuild.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfpPDMRebuild.BackColorTitle = System.Drawing.Color.Empty
        Me.swfpPDMRebuild.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfpPDMRebuild.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfpPDMRebuild.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfpPDMRebuild.BorderWidht = 1
        Me.swfpPDMRebuild.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Gradient
        Me.swfpPDMRebuild.Controls.Add(Me.Label4)
        Me.swfpPDMRebuild.Controls.Add(Me.Label3)
        Me.swfpPDMRebuild.Controls.Add(Me.Label1)
        Me.swfpPDMRebuild.Controls.Add(Me.Label2)
        Me.swfpPDMRebuild.Expand = True
        Me.swfpPDMRebuild.ExpandHight = 200
        Me.swfpPDMRebuild.ForeColor = System.Drawing.Color.Black
        Me.swfpPDMRebuild.Location = New System.Drawing.Point(6, 65)
        Me.swfpPDMRebuild.Name = "swfpPDMRebuild"
        Me.swfpPDMRebuild.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Solid
        Me.swfpPDMRebuild.ShowHighlight = True
        Me.swfpPDMRebuild.Size = New System.Drawing.Size(590, 173)
        Me.swfpPDMRebuild.StepLine = 15
        Me.swfpPDMRebuild.TabIndex = 3
        Me.swfpPDMRebuild.Text = "Information"
        Me.swfpPDMRebuild.Title = "Information"
        Me.swfpPDMRebuild.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfpPDMRebuild.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(331, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Les menus de PDMRebuild s'active dans les options de myPDMtools"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(480, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "L'ajout et la gestion des documents à reconstruire se fait avec les menus dans l'" &
    "explorateur Windows"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(498, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "La tache PDMRebuild est une tache planifiée, sont exécution se paramétrer dans la " &
    "page ""Planification"""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(571, 30)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Si vous ne voyez pas cette page : valider la tâche en cliquant sur ""Ok"" et relanc" &
    "er la tâche pour voir apparaitre la page ""Planification"""
        '
        'ucDocPrintOptions
        '
        Me.ucDocPrintOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucDocPrintOptions.AutoScroll = True
        Me.ucDocPrintOptions.Location = New System.Drawing.Point(4, 65)
        Me.ucDocPrintOptions.Name = "ucDocPrintOptions"
        Me.ucDocPrintOptions.Size = New System.Drawing.Size(594, 503)
        Me.ucDocPrintOptions.TabIndex = 5
        '
        'ucOptionRevisionTable
        '
        Me.ucOptionRevisionTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucOptionRevisionTable.Location = New System.Drawing.Point(7, 62)
        Me.ucOptionRevisionTable.Name = "ucOptionRevisionTable"
        Me.ucOptionRevisionTable.Size = New System.Drawing.Size(594, 525)
        Me.ucOptionRevisionTable.TabIndex = 2
        Me.ucOptionRevisionTable.TaskAction = False
        Me.ucOptionRevisionTable.Visible = False
        '
        'swfupDocPublicationAddFile
        '
        Me.swfupDocPublicationAddFile.AlwaysRefresh = True
        Me.swfupDocPublicationAddFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupDocPublicationAddFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupDocPublicationAddFile.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupDocPublicationAddFile.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupDocPublicationAddFile.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupDocPublicationAddFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupDocPublicationAddFile.BorderWidht = 1
        Me.swfupDocPublicationAddFile.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Gradient
        Me.swfupDocPublicationAddFile.Controls.Add(Me.swfcbAddVersion)
        Me.swfupDocPublicationAddFile.Controls.Add(Me.TableLayoutPanel2)
        Me.swfupDocPublicationAddFile.Controls.Add(Me.TableLayoutPanel1)
        Me.swfupDocPublicationAddFile.Controls.Add(Me.Label8)
        Me.swfupDocPublicationAddFile.Controls.Add(Me.Label5)
        Me.swfupDocPublicationAddFile.Expand = True
        Me.swfupDocPublicationAddFile.ExpandHight = 200
        Me.swfupDocPublicationAddFile.ForeColor = System.Drawing.Color.Black
        Me.swfupDocPublicationAddFile.Location = New System.Drawing.Point(3, 67)
        Me.swfupDocPublicationAddFile.Name = "swfupDocPublicationAddFile"
        Me.swfupDocPublicationAddFile.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Solid
        Me.swfupDocPublicationAddFile.ShowHighlight = True
        Me.swfupDocPublicationAddFile.Size = New System.Drawing.Size(592, 511)
        Me.swfupDocPublicationAddFile.StepLine = 15
        Me.swfupDocPublicationAddFile.TabIndex = 3
        Me.swfupDocPublicationAddFile.Text = "Choix de la liste de planification"
        Me.swfupDocPublicationAddFile.Title = "Choix de la liste de planification"
        Me.swfupDocPublicationAddFile.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupDocPublicationAddFile.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.swfupDocPublicationAddFile.Visible = False
        '
        'swfcbAddVersion
        '
        Me.swfcbAddVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbAddVersion.AutoSize = True
        Me.swfcbAddVersion.Location = New System.Drawing.Point(22, 152)
        Me.swfcbAddVersion.Name = "swfcbAddVersion"
        Me.swfcbAddVersion.Size = New System.Drawing.Size(350, 17)
        Me.swfcbAddVersion.TabIndex = 83
        Me.swfcbAddVersion.Text = "Prendre en compte la version dans la gestion des doublons de fichier"
        Me.swfcbAddVersion.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swbSettingList, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbShowList, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfbList, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfbAddList, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfbClearList, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(19, 83)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(545, 30)
        Me.TableLayoutPanel2.TabIndex = 84
        '
        'swfbList
        '
        Me.swfbList.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfbList.FormattingEnabled = True
        Me.swfbList.Location = New System.Drawing.Point(91, 4)
        Me.swfbList.Name = "swfbList"
        Me.swfbList.Size = New System.Drawing.Size(291, 21)
        Me.swfbList.TabIndex = 2
        '
        'swfbAddList
        '
        Me.swfbAddList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbAddList.Image = CType(resources.GetObject("swfbAddList.Image"), System.Drawing.Image)
        Me.swfbAddList.Location = New System.Drawing.Point(429, 3)
        Me.swfbAddList.Name = "swfbAddList"
        Me.swfbAddList.Size = New System.Drawing.Size(31, 24)
        Me.swfbAddList.TabIndex = 4
        Me.swfbAddList.UseVisualStyleBackColor = True
        '
        'swfbClearList
        '
        Me.swfbClearList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfbClearList.Image = CType(resources.GetObject("swfbClearList.Image"), System.Drawing.Image)
        Me.swfbClearList.Location = New System.Drawing.Point(389, 3)
        Me.swfbClearList.Name = "swfbClearList"
        Me.swfbClearList.Size = New System.Drawing.Size(31, 24)
        Me.swfbClearList.TabIndex = 4
        Me.swfbClearList.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Nom de la liste :"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ckbMenu, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCmdMenu, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(19, 116)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(546, 35)
        Me.TableLayoutPanel1.TabIndex = 83
        '
        'ckbMenu
        '
        Me.ckbMenu.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ckbMenu.AutoSize = True
        Me.ckbMenu.Location = New System.Drawing.Point(3, 6)
        Me.ckbMenu.Name = "ckbMenu"
        Me.ckbMenu.Size = New System.Drawing.Size(177, 17)
        Me.ckbMenu.TabIndex = 81
        Me.ckbMenu.Text = "Ajouter dans le menu contextuel"
        Me.ckbMenu.UseVisualStyleBackColor = True
        '
        'txtCmdMenu
        '
        Me.txtCmdMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCmdMenu.Location = New System.Drawing.Point(186, 5)
        Me.txtCmdMenu.Name = "txtCmdMenu"
        Me.txtCmdMenu.Size = New System.Drawing.Size(357, 20)
        Me.txtCmdMenu.TabIndex = 82
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 38)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(508, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "La tache DocPublication-Ajout de fichier est une tache qui permet d'ajouter des f" &
    "ichiers à traiter à une liste." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(532, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Cette liste sera traitée lors de l'execution d'une  tache DocPublication en mode p" &
    "lanification qui utilise cette liste."
        '
        'swfupPDMReport
        '
        Me.swfupPDMReport.AlwaysRefresh = True
        Me.swfupPDMReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupPDMReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPDMReport.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPDMReport.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupPDMReport.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupPDMReport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupPDMReport.BorderWidht = 1
        Me.swfupPDMReport.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Gradient
        Me.swfupPDMReport.Controls.Add(Me.Label12)
        Me.swfupPDMReport.Controls.Add(Me.swflvTaskRapports)
        Me.swfupPDMReport.Expand = True
        Me.swfupPDMReport.ExpandHight = 200
        Me.swfupPDMReport.ForeColor = System.Drawing.Color.Black
        Me.swfupPDMReport.Location = New System.Drawing.Point(7, 65)
        Me.swfupPDMReport.Name = "swfupPDMReport"
        Me.swfupPDMReport.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Solid
        Me.swfupPDMReport.ShowHighlight = True
        Me.swfupPDMReport.Size = New System.Drawing.Size(591, 521)
        Me.swfupPDMReport.StepLine = 15
        Me.swfupPDMReport.TabIndex = 6
        Me.swfupPDMReport.Text = "Rapports planifiés"
        Me.swfupPDMReport.Title = "Rapports planifiés"
        Me.swfupPDMReport.TitleColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupPDMReport.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(134, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Liste des rapports planifiés:"
        '
        'swflvTaskRapports
        '
        Me.swflvTaskRapports.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvTaskRapports.CheckBoxes = True
        Me.swflvTaskRapports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.swflvTaskRapports.Enabled = False
        Me.swflvTaskRapports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvTaskRapports.HideSelection = False
        Me.swflvTaskRapports.Location = New System.Drawing.Point(18, 63)
        Me.swflvTaskRapports.Name = "swflvTaskRapports"
        Me.swflvTaskRapports.ShowGroups = False
        Me.swflvTaskRapports.Size = New System.Drawing.Size(546, 444)
        Me.swflvTaskRapports.TabIndex = 1
        Me.swflvTaskRapports.UseCompatibleStateImageBehavior = False
        Me.swflvTaskRapports.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Noms"
        Me.ColumnHeader1.Width = 550
        '
        'PdMmessageTaskUc
        '
        Me.PdMmessageTaskUc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PdMmessageTaskUc.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PdMmessageTaskUc.Id = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.PdMmessageTaskUc.Location = New System.Drawing.Point(4, 67)
        Me.PdMmessageTaskUc.Name = "PdMmessageTaskUc"
        Me.PdMmessageTaskUc.OwnerView = Nothing
        Me.PdMmessageTaskUc.Size = New System.Drawing.Size(591, 168)
        Me.PdMmessageTaskUc.TabIndex = 86
        Me.PdMmessageTaskUc.ViewEnabled = False
        '
        'UcTaskPDMReport1
        '
        Me.UcTaskPDMReport1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTaskPDMReport1.AutoScroll = True
        Me.UcTaskPDMReport1.BackColor = System.Drawing.SystemColors.Window
        Me.UcTaskPDMReport1.Location = New System.Drawing.Point(5, 69)
        Me.UcTaskPDMReport1.Name = "UcTaskPDMReport1"
        Me.UcTaskPDMReport1.Size = New System.Drawing.Size(596, 528)
        Me.UcTaskPDMReport1.TabIndex = 5
        '
        'UcTaskaction1
        '
        Me.UcTaskaction1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTaskaction1.AutoScroll = True
        Me.UcTaskaction1.Location = New System.Drawing.Point(8, 65)
        Me.UcTaskaction1.Name = "UcTaskaction1"
        Me.UcTaskaction1.Size = New System.Drawing.Size(590, 532)
        Me.UcTaskaction1.TabIndex = 83
        '
        'ucDocBundle
        '
        Me.ucDocBundle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucDocBundle.Location = New System.Drawing.Point(8, 68)
        Me.ucDocBundle.Name = "ucDocBundle"
        Me.ucDocBundle.Size = New System.Drawing.Size(590, 529)
        Me.ucDocBundle.TabIndex = 87
        '
        'swfcbShowList
        '
        Me.swfcbShowList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfcbShowList.Image = CType(resources.GetObject("swfcbShowList.Image"), System.Drawing.Image)
        Me.swfcbShowList.Location = New System.Drawing.Point(509, 3)
        Me.swfcbShowList.Name = "swfcbShowList"
        Me.swfcbShowList.Size = New System.Drawing.Size(31, 24)
        Me.swfcbShowList.TabIndex = 86
        Me.swfcbShowList.UseVisualStyleBackColor = True
        '
        'swbSettingList
        '
        Me.swbSettingList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swbSettingList.Image = CType(resources.GetObject("swbSettingList.Image"), System.Drawing.Image)
        Me.swbSettingList.Location = New System.Drawing.Point(469, 3)
        Me.swbSettingList.Name = "swbSettingList"
        Me.swbSettingList.Size = New System.Drawing.Size(31, 24)
        Me.swbSettingList.TabIndex = 85
        Me.swbSettingList.UseVisualStyleBackColor = True
        '
        'ucOptionTools
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.swfupDocPublicationAddFile)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.swfpPDMRebuild)
        Me.Controls.Add(Me.UcTaskPDMReport1)
        Me.Controls.Add(Me.UcTaskaction1)
        Me.Controls.Add(Me.swfupPDMReport)
        Me.Controls.Add(Me.ucDocPrintOptions)
        Me.Controls.Add(Me.ucOptionRevisionTable)
        Me.Controls.Add(Me.ucDocBundle)
        Me.Controls.Add(Me.PdMmessageTaskUc)
        Me.Controls.Add(Me.ucDocPublicationOptions)
        Me.Name = "ucOptionTools"
        Me.Size = New System.Drawing.Size(604, 600)
        Me.swfpPDMRebuild.ResumeLayout(False)
        Me.swfpPDMRebuild.PerformLayout()
        Me.swfupDocPublicationAddFile.ResumeLayout(False)
        Me.swfupDocPublicationAddFile.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.swfupPDMReport.ResumeLayout(False)
        Me.swfupPDMReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ucOptionRevisionTable As RevisionTable_2014.RevisionTable.ucOptionRevisionTable
    Friend WithEvents swfpPDMRebuild As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ucDocPublicationOptions As DocPublication_2014.DocPublication.ucDocPublicationOptions
    Friend WithEvents swfupDocPublicationAddFile As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbAddList As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents swfbList As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents swfilIcons16x16 As ImageList
    Friend WithEvents txtCmdMenu As TextBox
    Public WithEvents ckbMenu As CheckBox
    Friend WithEvents swfbClearList As Button
    Friend WithEvents ucDocPrintOptions As DocPrinter.DocPrint.ucDocPrintOptions
    Friend WithEvents swfupPDMReport As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflvTaskRapports As ListView
    Friend WithEvents Label12 As Label
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ElementHost1 As Integration.ElementHost
    Friend Title1 As RD.Controls.RdWpfTitle.UserControlTitle
    Friend WithEvents UcTaskaction1 As TaskActions.ucTaskaction
    Friend WithEvents PdMmessageTaskUc As myPDMStandard2013.PDMmessageTaskUc
    Friend WithEvents ucDocBundle As ucDocBundleTask
    Friend WithEvents UcTaskPDMReport1 As PDMReport.ucTaskPDMReport
    Public WithEvents swfcbAddVersion As CheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swbSettingList As Button
    Friend WithEvents swfcbShowList As Button
End Class
End Namespace
