Namespace CopyLink
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cuCopyLink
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

    'Requise par le Concepteur de composants Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur de composants Windows Form
    'Elle peut être modifiée à l'aide du Concepteur de composants Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cuCopyLink))
        Me.swfpbOptions = New System.Windows.Forms.PictureBox()
        Me.CopyLink_UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.CopyLink_swfcbMail = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CopyLink_UserPanel3 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.swflFolder = New System.Windows.Forms.Label()
        Me.CopyLink_swflExempleText = New System.Windows.Forms.Label()
        Me.CopyLink_swflText = New System.Windows.Forms.Label()
        Me.CopyLink_swflHtml = New System.Windows.Forms.Label()
        Me.CopyLink_swflExempleHtml = New System.Windows.Forms.Label()
        Me.CopyLink_swfllExplore = New System.Windows.Forms.LinkLabel()
        Me.CopyLink_swfllHistory = New System.Windows.Forms.LinkLabel()
        Me.CopyLink_swfllProperties = New System.Windows.Forms.LinkLabel()
        Me.CopyLink_swfllGet = New System.Windows.Forms.LinkLabel()
        Me.CopyLink_swfllDisplay = New System.Windows.Forms.LinkLabel()
        Me.CopyLink_swfllOpen = New System.Windows.Forms.LinkLabel()
        Me.swflHistory = New System.Windows.Forms.Label()
        Me.swflProperties = New System.Windows.Forms.Label()
        Me.swflGet = New System.Windows.Forms.Label()
        Me.swflDisplay = New System.Windows.Forms.Label()
        Me.swflName = New System.Windows.Forms.Label()
        Me.CopyLink_swfcbFolder = New System.Windows.Forms.CheckBox()
        Me.CopyLink_swfcbHistory = New System.Windows.Forms.CheckBox()
        Me.CopyLink_swfcbProperties = New System.Windows.Forms.CheckBox()
        Me.CopyLink_swfcbGet = New System.Windows.Forms.CheckBox()
        Me.CopyLink_swfcbAffichage = New System.Windows.Forms.CheckBox()
        Me.CopyLink_swfcbName = New System.Windows.Forms.CheckBox()
        Me.CopyLink_UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftxtNameMenuCopyLink = New System.Windows.Forms.TextBox()
        Me.CopyLink_swfcbActivate = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AdvancedLinksUserControl1 = New TorteLin.AdvancedLinksUserControl()
        CType(Me.swfpbOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CopyLink_UserPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.CopyLink_UserPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.CopyLink_UserPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfpbOptions
        '
        Me.swfpbOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfpbOptions.Image = CType(resources.GetObject("swfpbOptions.Image"), System.Drawing.Image)
        Me.swfpbOptions.Location = New System.Drawing.Point(710, 3)
        Me.swfpbOptions.Name = "swfpbOptions"
        Me.swfpbOptions.Size = New System.Drawing.Size(20, 20)
        Me.swfpbOptions.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbOptions.TabIndex = 72
        Me.swfpbOptions.TabStop = False
        Me.swfpbOptions.Tag = "CopyLink"
        '
        'CopyLink_UserPanel2
        '
        Me.CopyLink_UserPanel2.AlwaysRefresh = True
        Me.CopyLink_UserPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyLink_UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CopyLink_UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.CopyLink_UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CopyLink_UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.CopyLink_UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CopyLink_UserPanel2.BorderWidht = 1
        Me.CopyLink_UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.UseColorSolid
        Me.CopyLink_UserPanel2.Controls.Add(Me.CopyLink_swfcbMail)
        Me.CopyLink_UserPanel2.Controls.Add(Me.Panel1)
        Me.CopyLink_UserPanel2.Expand = True
        Me.CopyLink_UserPanel2.ExpandHight = 200
        Me.CopyLink_UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.CopyLink_UserPanel2.Location = New System.Drawing.Point(8, 64)
        Me.CopyLink_UserPanel2.Name = "CopyLink_UserPanel2"
        Me.CopyLink_UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.UseMicrosoftsStyleBoderGradiant
        Me.CopyLink_UserPanel2.ShowHighlight = True
        Me.CopyLink_UserPanel2.Size = New System.Drawing.Size(726, 272)
        Me.CopyLink_UserPanel2.StepLine = 15
        Me.CopyLink_UserPanel2.TabIndex = 6
        Me.CopyLink_UserPanel2.Text = "Liens à copier"
        Me.CopyLink_UserPanel2.Title = "Liens à copier"
        Me.CopyLink_UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.CopyLink_UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'CopyLink_swfcbMail
        '
        Me.CopyLink_swfcbMail.AutoSize = True
        Me.CopyLink_swfcbMail.Location = New System.Drawing.Point(20, 378)
        Me.CopyLink_swfcbMail.Name = "CopyLink_swfcbMail"
        Me.CopyLink_swfcbMail.Size = New System.Drawing.Size(101, 17)
        Me.CopyLink_swfcbMail.TabIndex = 9
        Me.CopyLink_swfcbMail.Text = "Envoyer un mail"
        Me.CopyLink_swfcbMail.UseVisualStyleBackColor = True
        Me.CopyLink_swfcbMail.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.CopyLink_UserPanel3)
        Me.Panel1.Controls.Add(Me.CopyLink_swfcbFolder)
        Me.Panel1.Controls.Add(Me.CopyLink_swfcbHistory)
        Me.Panel1.Controls.Add(Me.CopyLink_swfcbProperties)
        Me.Panel1.Controls.Add(Me.CopyLink_swfcbGet)
        Me.Panel1.Controls.Add(Me.CopyLink_swfcbAffichage)
        Me.Panel1.Controls.Add(Me.CopyLink_swfcbName)
        Me.Panel1.Location = New System.Drawing.Point(19, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(703, 240)
        Me.Panel1.TabIndex = 10
        '
        'CopyLink_UserPanel3
        '
        Me.CopyLink_UserPanel3.AlwaysRefresh = True
        Me.CopyLink_UserPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyLink_UserPanel3.AutoScroll = True
        Me.CopyLink_UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CopyLink_UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.CopyLink_UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CopyLink_UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.CopyLink_UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CopyLink_UserPanel3.BorderWidht = 1
        Me.CopyLink_UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.UseColorSolid
        Me.CopyLink_UserPanel3.Controls.Add(Me.Panel2)
        Me.CopyLink_UserPanel3.Expand = True
        Me.CopyLink_UserPanel3.ExpandHight = 200
        Me.CopyLink_UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.CopyLink_UserPanel3.Location = New System.Drawing.Point(3, 60)
        Me.CopyLink_UserPanel3.Name = "CopyLink_UserPanel3"
        Me.CopyLink_UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.UseMicrosoftsStyleBoder
        Me.CopyLink_UserPanel3.ShowHighlight = True
        Me.CopyLink_UserPanel3.Size = New System.Drawing.Size(731, 543)
        Me.CopyLink_UserPanel3.StepLine = 15
        Me.CopyLink_UserPanel3.TabIndex = 8
        Me.CopyLink_UserPanel3.Text = "Aperçu (exemple)"
        Me.CopyLink_UserPanel3.Title = "Aperçu (exemple)"
        Me.CopyLink_UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.CopyLink_UserPanel3.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.swflFolder)
        Me.Panel2.Controls.Add(Me.CopyLink_swflExempleText)
        Me.Panel2.Controls.Add(Me.CopyLink_swflText)
        Me.Panel2.Controls.Add(Me.CopyLink_swflHtml)
        Me.Panel2.Controls.Add(Me.CopyLink_swflExempleHtml)
        Me.Panel2.Controls.Add(Me.CopyLink_swfllExplore)
        Me.Panel2.Controls.Add(Me.CopyLink_swfllHistory)
        Me.Panel2.Controls.Add(Me.CopyLink_swfllProperties)
        Me.Panel2.Controls.Add(Me.CopyLink_swfllGet)
        Me.Panel2.Controls.Add(Me.CopyLink_swfllDisplay)
        Me.Panel2.Controls.Add(Me.CopyLink_swfllOpen)
        Me.Panel2.Controls.Add(Me.swflHistory)
        Me.Panel2.Controls.Add(Me.swflProperties)
        Me.Panel2.Controls.Add(Me.swflGet)
        Me.Panel2.Controls.Add(Me.swflDisplay)
        Me.Panel2.Controls.Add(Me.swflName)
        Me.Panel2.Location = New System.Drawing.Point(25, 27)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(686, 147)
        Me.Panel2.TabIndex = 9
        '
        'swflFolder
        '
        Me.swflFolder.AutoSize = True
        Me.swflFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.swflFolder.Location = New System.Drawing.Point(66, 226)
        Me.swflFolder.Name = "swflFolder"
        Me.swflFolder.Size = New System.Drawing.Size(39, 13)
        Me.swflFolder.TabIndex = 31
        Me.swflFolder.Text = "Label1"
        Me.swflFolder.Visible = False
        '
        'CopyLink_swflExempleText
        '
        Me.CopyLink_swflExempleText.AutoSize = True
        Me.CopyLink_swflExempleText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyLink_swflExempleText.Location = New System.Drawing.Point(14, 91)
        Me.CopyLink_swflExempleText.Name = "CopyLink_swflExempleText"
        Me.CopyLink_swflExempleText.Size = New System.Drawing.Size(93, 13)
        Me.CopyLink_swflExempleText.TabIndex = 30
        Me.CopyLink_swflExempleText.Text = "Exemple.SLDPRT"
        '
        'CopyLink_swflText
        '
        Me.CopyLink_swflText.AutoSize = True
        Me.CopyLink_swflText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyLink_swflText.Location = New System.Drawing.Point(3, 68)
        Me.CopyLink_swflText.Name = "CopyLink_swflText"
        Me.CopyLink_swflText.Size = New System.Drawing.Size(81, 13)
        Me.CopyLink_swflText.TabIndex = 29
        Me.CopyLink_swflText.Text = "Format texte:"
        '
        'CopyLink_swflHtml
        '
        Me.CopyLink_swflHtml.AutoSize = True
        Me.CopyLink_swflHtml.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyLink_swflHtml.Location = New System.Drawing.Point(3, 11)
        Me.CopyLink_swflHtml.Name = "CopyLink_swflHtml"
        Me.CopyLink_swflHtml.Size = New System.Drawing.Size(78, 13)
        Me.CopyLink_swflHtml.TabIndex = 28
        Me.CopyLink_swflHtml.Text = "Format Html:"
        '
        'CopyLink_swflExempleHtml
        '
        Me.CopyLink_swflExempleHtml.AutoSize = True
        Me.CopyLink_swflExempleHtml.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyLink_swflExempleHtml.Location = New System.Drawing.Point(14, 34)
        Me.CopyLink_swflExempleHtml.Name = "CopyLink_swflExempleHtml"
        Me.CopyLink_swflExempleHtml.Size = New System.Drawing.Size(93, 13)
        Me.CopyLink_swflExempleHtml.TabIndex = 27
        Me.CopyLink_swflExempleHtml.Text = "Exemple.SLDPRT"
        '
        'CopyLink_swfllExplore
        '
        Me.CopyLink_swfllExplore.AutoSize = True
        Me.CopyLink_swfllExplore.Location = New System.Drawing.Point(575, 34)
        Me.CopyLink_swfllExplore.Name = "CopyLink_swfllExplore"
        Me.CopyLink_swfllExplore.Size = New System.Drawing.Size(45, 13)
        Me.CopyLink_swfllExplore.TabIndex = 26
        Me.CopyLink_swfllExplore.TabStop = True
        Me.CopyLink_swfllExplore.Text = "Explorer"
        Me.CopyLink_swfllExplore.Visible = False
        '
        'CopyLink_swfllHistory
        '
        Me.CopyLink_swfllHistory.AutoSize = True
        Me.CopyLink_swfllHistory.Location = New System.Drawing.Point(484, 34)
        Me.CopyLink_swfllHistory.Name = "CopyLink_swfllHistory"
        Me.CopyLink_swfllHistory.Size = New System.Drawing.Size(54, 13)
        Me.CopyLink_swfllHistory.TabIndex = 25
        Me.CopyLink_swfllHistory.TabStop = True
        Me.CopyLink_swfllHistory.Text = "Historique"
        Me.CopyLink_swfllHistory.Visible = False
        '
        'CopyLink_swfllProperties
        '
        Me.CopyLink_swfllProperties.AutoSize = True
        Me.CopyLink_swfllProperties.Location = New System.Drawing.Point(394, 34)
        Me.CopyLink_swfllProperties.Name = "CopyLink_swfllProperties"
        Me.CopyLink_swfllProperties.Size = New System.Drawing.Size(54, 13)
        Me.CopyLink_swfllProperties.TabIndex = 24
        Me.CopyLink_swfllProperties.TabStop = True
        Me.CopyLink_swfllProperties.Text = "Propriétés"
        Me.CopyLink_swfllProperties.Visible = False
        '
        'CopyLink_swfllGet
        '
        Me.CopyLink_swfllGet.AutoSize = True
        Me.CopyLink_swfllGet.Location = New System.Drawing.Point(314, 34)
        Me.CopyLink_swfllGet.Name = "CopyLink_swfllGet"
        Me.CopyLink_swfllGet.Size = New System.Drawing.Size(41, 13)
        Me.CopyLink_swfllGet.TabIndex = 23
        Me.CopyLink_swfllGet.TabStop = True
        Me.CopyLink_swfllGet.Text = "Obtenir"
        Me.CopyLink_swfllGet.Visible = False
        '
        'CopyLink_swfllDisplay
        '
        Me.CopyLink_swfllDisplay.AutoSize = True
        Me.CopyLink_swfllDisplay.Location = New System.Drawing.Point(228, 34)
        Me.CopyLink_swfllDisplay.Name = "CopyLink_swfllDisplay"
        Me.CopyLink_swfllDisplay.Size = New System.Drawing.Size(43, 13)
        Me.CopyLink_swfllDisplay.TabIndex = 22
        Me.CopyLink_swfllDisplay.TabStop = True
        Me.CopyLink_swfllDisplay.Text = "Afficher"
        Me.CopyLink_swfllDisplay.Visible = False
        '
        'CopyLink_swfllOpen
        '
        Me.CopyLink_swfllOpen.AutoSize = True
        Me.CopyLink_swfllOpen.Location = New System.Drawing.Point(152, 34)
        Me.CopyLink_swfllOpen.Name = "CopyLink_swfllOpen"
        Me.CopyLink_swfllOpen.Size = New System.Drawing.Size(35, 13)
        Me.CopyLink_swfllOpen.TabIndex = 21
        Me.CopyLink_swfllOpen.TabStop = True
        Me.CopyLink_swfllOpen.Text = "Ouvrir"
        Me.CopyLink_swfllOpen.Visible = False
        '
        'swflHistory
        '
        Me.swflHistory.AutoSize = True
        Me.swflHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.swflHistory.Location = New System.Drawing.Point(66, 204)
        Me.swflHistory.Name = "swflHistory"
        Me.swflHistory.Size = New System.Drawing.Size(39, 13)
        Me.swflHistory.TabIndex = 20
        Me.swflHistory.Text = "Label1"
        Me.swflHistory.Visible = False
        '
        'swflProperties
        '
        Me.swflProperties.AutoSize = True
        Me.swflProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.swflProperties.Location = New System.Drawing.Point(66, 182)
        Me.swflProperties.Name = "swflProperties"
        Me.swflProperties.Size = New System.Drawing.Size(39, 13)
        Me.swflProperties.TabIndex = 19
        Me.swflProperties.Text = "Label1"
        Me.swflProperties.Visible = False
        '
        'swflGet
        '
        Me.swflGet.AutoSize = True
        Me.swflGet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.swflGet.Location = New System.Drawing.Point(66, 160)
        Me.swflGet.Name = "swflGet"
        Me.swflGet.Size = New System.Drawing.Size(39, 13)
        Me.swflGet.TabIndex = 18
        Me.swflGet.Text = "Label1"
        Me.swflGet.Visible = False
        '
        'swflDisplay
        '
        Me.swflDisplay.AutoSize = True
        Me.swflDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.swflDisplay.Location = New System.Drawing.Point(66, 137)
        Me.swflDisplay.Name = "swflDisplay"
        Me.swflDisplay.Size = New System.Drawing.Size(39, 13)
        Me.swflDisplay.TabIndex = 17
        Me.swflDisplay.Text = "Label1"
        Me.swflDisplay.Visible = False
        '
        'swflName
        '
        Me.swflName.AutoSize = True
        Me.swflName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.swflName.Location = New System.Drawing.Point(66, 113)
        Me.swflName.Name = "swflName"
        Me.swflName.Size = New System.Drawing.Size(39, 13)
        Me.swflName.TabIndex = 16
        Me.swflName.Text = "Label1"
        Me.swflName.Visible = False
        '
        'CopyLink_swfcbFolder
        '
        Me.CopyLink_swfcbFolder.AutoSize = True
        Me.CopyLink_swfcbFolder.Location = New System.Drawing.Point(538, 40)
        Me.CopyLink_swfcbFolder.Name = "CopyLink_swfcbFolder"
        Me.CopyLink_swfcbFolder.Size = New System.Drawing.Size(64, 17)
        Me.CopyLink_swfcbFolder.TabIndex = 7
        Me.CopyLink_swfcbFolder.Text = "Explorer"
        Me.CopyLink_swfcbFolder.UseVisualStyleBackColor = True
        '
        'CopyLink_swfcbHistory
        '
        Me.CopyLink_swfcbHistory.AutoSize = True
        Me.CopyLink_swfcbHistory.Location = New System.Drawing.Point(283, 40)
        Me.CopyLink_swfcbHistory.Name = "CopyLink_swfcbHistory"
        Me.CopyLink_swfcbHistory.Size = New System.Drawing.Size(73, 17)
        Me.CopyLink_swfcbHistory.TabIndex = 6
        Me.CopyLink_swfcbHistory.Text = "Historique"
        Me.CopyLink_swfcbHistory.UseVisualStyleBackColor = True
        '
        'CopyLink_swfcbProperties
        '
        Me.CopyLink_swfcbProperties.AutoSize = True
        Me.CopyLink_swfcbProperties.Location = New System.Drawing.Point(29, 39)
        Me.CopyLink_swfcbProperties.Name = "CopyLink_swfcbProperties"
        Me.CopyLink_swfcbProperties.Size = New System.Drawing.Size(119, 17)
        Me.CopyLink_swfcbProperties.TabIndex = 5
        Me.CopyLink_swfcbProperties.Text = "Propriétés du fichier"
        Me.CopyLink_swfcbProperties.UseVisualStyleBackColor = True
        '
        'CopyLink_swfcbGet
        '
        Me.CopyLink_swfcbGet.AutoSize = True
        Me.CopyLink_swfcbGet.Location = New System.Drawing.Point(538, 10)
        Me.CopyLink_swfcbGet.Name = "CopyLink_swfcbGet"
        Me.CopyLink_swfcbGet.Size = New System.Drawing.Size(108, 17)
        Me.CopyLink_swfcbGet.TabIndex = 4
        Me.CopyLink_swfcbGet.Text = "Obtenir la version"
        Me.CopyLink_swfcbGet.UseVisualStyleBackColor = True
        '
        'CopyLink_swfcbAffichage
        '
        Me.CopyLink_swfcbAffichage.AutoSize = True
        Me.CopyLink_swfcbAffichage.Location = New System.Drawing.Point(283, 10)
        Me.CopyLink_swfcbAffichage.Name = "CopyLink_swfcbAffichage"
        Me.CopyLink_swfcbAffichage.Size = New System.Drawing.Size(62, 17)
        Me.CopyLink_swfcbAffichage.TabIndex = 3
        Me.CopyLink_swfcbAffichage.Text = "Afficher"
        Me.CopyLink_swfcbAffichage.UseVisualStyleBackColor = True
        '
        'CopyLink_swfcbName
        '
        Me.CopyLink_swfcbName.AutoSize = True
        Me.CopyLink_swfcbName.Location = New System.Drawing.Point(29, 10)
        Me.CopyLink_swfcbName.Name = "CopyLink_swfcbName"
        Me.CopyLink_swfcbName.Size = New System.Drawing.Size(54, 17)
        Me.CopyLink_swfcbName.TabIndex = 2
        Me.CopyLink_swfcbName.Text = "Ouvrir"
        Me.CopyLink_swfcbName.UseVisualStyleBackColor = True
        '
        'CopyLink_UserPanel1
        '
        Me.CopyLink_UserPanel1.AlwaysRefresh = True
        Me.CopyLink_UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyLink_UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.CopyLink_UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.CopyLink_UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CopyLink_UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.CopyLink_UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CopyLink_UserPanel1.BorderWidht = 1
        Me.CopyLink_UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.UseColorSolid
        Me.CopyLink_UserPanel1.Controls.Add(Me.CopyLink_UserPanel2)
        Me.CopyLink_UserPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.CopyLink_UserPanel1.Controls.Add(Me.swfpbOptions)
        Me.CopyLink_UserPanel1.Expand = True
        Me.CopyLink_UserPanel1.ExpandHight = 200
        Me.CopyLink_UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.CopyLink_UserPanel1.Location = New System.Drawing.Point(3, 3)
        Me.CopyLink_UserPanel1.Name = "CopyLink_UserPanel1"
        Me.CopyLink_UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.UseNoBorder
        Me.CopyLink_UserPanel1.ShowHighlight = True
        Me.CopyLink_UserPanel1.Size = New System.Drawing.Size(737, 339)
        Me.CopyLink_UserPanel1.StepLine = 10
        Me.CopyLink_UserPanel1.TabIndex = 5
        Me.CopyLink_UserPanel1.Text = "Options"
        Me.CopyLink_UserPanel1.Title = "Options"
        Me.CopyLink_UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.CopyLink_UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swftxtNameMenuCopyLink, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CopyLink_swfcbActivate, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 29)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(725, 29)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'swftxtNameMenuCopyLink
        '
        Me.swftxtNameMenuCopyLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameMenuCopyLink.Location = New System.Drawing.Point(212, 4)
        Me.swftxtNameMenuCopyLink.Name = "swftxtNameMenuCopyLink"
        Me.swftxtNameMenuCopyLink.Size = New System.Drawing.Size(510, 20)
        Me.swftxtNameMenuCopyLink.TabIndex = 67
        '
        'CopyLink_swfcbActivate
        '
        Me.CopyLink_swfcbActivate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CopyLink_swfcbActivate.AutoSize = True
        Me.CopyLink_swfcbActivate.Location = New System.Drawing.Point(3, 6)
        Me.CopyLink_swfcbActivate.Name = "CopyLink_swfcbActivate"
        Me.CopyLink_swfcbActivate.Size = New System.Drawing.Size(203, 17)
        Me.CopyLink_swfcbActivate.TabIndex = 1
        Me.CopyLink_swfcbActivate.Text = "Activer l'outil dans le menu contextuel"
        Me.CopyLink_swfcbActivate.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CopyLink_UserPanel1, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(743, 345)
        Me.TableLayoutPanel2.TabIndex = 74
        '
        'AdvancedLinksUserControl1
        '
        Me.AdvancedLinksUserControl1.AfterChildViewApply = Nothing
        Me.AdvancedLinksUserControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdvancedLinksUserControl1.Configuration = Nothing
        Me.AdvancedLinksUserControl1.Id = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.AdvancedLinksUserControl1.ListViewColumns = Nothing
        Me.AdvancedLinksUserControl1.ListViewItems = CType(resources.GetObject("AdvancedLinksUserControl1.ListViewItems"), System.Collections.Generic.List(Of TorteLin.AdvancedLinkModel))
        Me.AdvancedLinksUserControl1.Location = New System.Drawing.Point(0, 350)
        Me.AdvancedLinksUserControl1.MinimumSize = New System.Drawing.Size(0, 200)
        Me.AdvancedLinksUserControl1.Name = "AdvancedLinksUserControl1"
        Me.AdvancedLinksUserControl1.OwnerView = Nothing
        Me.AdvancedLinksUserControl1.SelectedListViewItems = CType(resources.GetObject("AdvancedLinksUserControl1.SelectedListViewItems"), System.Collections.Generic.List(Of TorteLin.AdvancedLinkModel))
        Me.AdvancedLinksUserControl1.Size = New System.Drawing.Size(743, 200)
        Me.AdvancedLinksUserControl1.Standard = Nothing
        Me.AdvancedLinksUserControl1.TabIndex = 73
        Me.AdvancedLinksUserControl1.Vault = Nothing
        Me.AdvancedLinksUserControl1.VaultName = Nothing
        Me.AdvancedLinksUserControl1.ViewEnabled = True
        '
        'cuCopyLink
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.AdvancedLinksUserControl1)
        Me.MinimumSize = New System.Drawing.Size(0, 550)
        Me.Name = "cuCopyLink"
        Me.Size = New System.Drawing.Size(743, 550)
        CType(Me.swfpbOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CopyLink_UserPanel2.ResumeLayout(False)
        Me.CopyLink_UserPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.CopyLink_UserPanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.CopyLink_UserPanel1.ResumeLayout(False)
        Me.CopyLink_UserPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CopyLink_UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents CopyLink_swfcbActivate As System.Windows.Forms.CheckBox
    Friend WithEvents CopyLink_UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents CopyLink_swfcbFolder As System.Windows.Forms.CheckBox
    Friend WithEvents CopyLink_swfcbHistory As System.Windows.Forms.CheckBox
    Friend WithEvents CopyLink_swfcbProperties As System.Windows.Forms.CheckBox
    Friend WithEvents CopyLink_swfcbGet As System.Windows.Forms.CheckBox
    Friend WithEvents CopyLink_swfcbAffichage As System.Windows.Forms.CheckBox
    Friend WithEvents CopyLink_swfcbName As System.Windows.Forms.CheckBox
    Friend WithEvents CopyLink_UserPanel3 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents swftxtNameMenuCopyLink As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfpbOptions As System.Windows.Forms.PictureBox
    Friend WithEvents AdvancedLinksUserControl1 As TorteLin.AdvancedLinksUserControl
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents CopyLink_swfcbMail As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents swflFolder As Label
    Friend WithEvents CopyLink_swflExempleText As Label
    Friend WithEvents CopyLink_swflText As Label
    Friend WithEvents CopyLink_swflHtml As Label
    Friend WithEvents CopyLink_swflExempleHtml As Label
    Friend WithEvents CopyLink_swfllExplore As LinkLabel
    Friend WithEvents CopyLink_swfllHistory As LinkLabel
    Friend WithEvents CopyLink_swfllProperties As LinkLabel
    Friend WithEvents CopyLink_swfllGet As LinkLabel
    Friend WithEvents CopyLink_swfllDisplay As LinkLabel
    Friend WithEvents CopyLink_swfllOpen As LinkLabel
    Friend WithEvents swflHistory As Label
    Friend WithEvents swflProperties As Label
    Friend WithEvents swflGet As Label
    Friend WithEvents swflDisplay As Label
    Friend WithEvents swflName As Label
End Class
End Namespace
