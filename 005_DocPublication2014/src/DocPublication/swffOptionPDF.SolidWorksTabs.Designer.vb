Namespace DocPublication
Partial Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffOptionPDF))
        Me.swftvSettings.SelectedImageIndex = 14
        Me.swftvSettings.Size = New System.Drawing.Size(228, 584)
        Me.swftvSettings.TabIndex = 0
        '
        'swfilIcones16x16
        '
        Me.swfilIcones16x16.ImageStream = CType(resources.GetObject("swfilIcones16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIcones16x16.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIcones16x16.Images.SetKeyName(0, "Temoin rouge.png")
        Me.swfilIcones16x16.Images.SetKeyName(1, "Temoin vert.png")
        Me.swfilIcones16x16.Images.SetKeyName(2, "")
        Me.swfilIcones16x16.Images.SetKeyName(3, "")
        Me.swfilIcones16x16.Images.SetKeyName(4, "")
        Me.swfilIcones16x16.Images.SetKeyName(5, "")
        Me.swfilIcones16x16.Images.SetKeyName(6, "")
        Me.swfilIcones16x16.Images.SetKeyName(7, "")
        Me.swfilIcones16x16.Images.SetKeyName(8, "")
        Me.swfilIcones16x16.Images.SetKeyName(9, "")
        Me.swfilIcones16x16.Images.SetKeyName(10, "")
        Me.swfilIcones16x16.Images.SetKeyName(11, "SolidWorks.gif")
        Me.swfilIcones16x16.Images.SetKeyName(12, "Key0.png")
        Me.swfilIcones16x16.Images.SetKeyName(13, "Key1.png")
        Me.swfilIcones16x16.Images.SetKeyName(14, "Settings.png")
        Me.swfilIcones16x16.Images.SetKeyName(15, "eDrawings.png")
        Me.swfilIcones16x16.Images.SetKeyName(16, "PDF.gif")
        Me.swfilIcones16x16.Images.SetKeyName(17, "DrawingDXF.png")
        Me.swfilIcones16x16.Images.SetKeyName(18, "TolDXF.gif")
        Me.swfilIcones16x16.Images.SetKeyName(19, "Tampon.png")
        Me.swfilIcones16x16.Images.SetKeyName(20, "Part-2017-16.png")
        Me.swfilIcones16x16.Images.SetKeyName(21, "Layer.png")
        '
        'swftpSettings
        '
        Me.swftpSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftpSettings.Controls.Add(Me.TabPage7)
        Me.swftpSettings.Controls.Add(Me.TabPage5)
        Me.swftpSettings.Controls.Add(Me.TabPage6)
        Me.swftpSettings.Controls.Add(Me.TabPage9)
        Me.swftpSettings.Controls.Add(Me.TabPage10)
        Me.swftpSettings.Controls.Add(Me.TabPage11)
        Me.swftpSettings.Controls.Add(Me.TabPage8)
        Me.swftpSettings.Controls.Add(Me.TabPage12)
        Me.swftpSettings.Location = New System.Drawing.Point(-2, 4)
        Me.swftpSettings.Name = "swftpSettings"
        Me.swftpSettings.SelectedIndex = 0
        Me.swftpSettings.Size = New System.Drawing.Size(840, 581)
        Me.swftpSettings.TabIndex = 28
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.swgfbGeneral)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(832, 555)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Général"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'swgfbGeneral
        '
        Me.swgfbGeneral.AlwaysRefresh = True
        Me.swgfbGeneral.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swgfbGeneral.BackColorTitle = System.Drawing.Color.Empty
        Me.swgfbGeneral.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swgfbGeneral.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swgfbGeneral.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swgfbGeneral.BorderWidht = 1
        Me.swgfbGeneral.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.inStandard
        Me.swgfbGeneral.Controls.Add(Me.swfcbOpenFullScreen)
        Me.swgfbGeneral.Controls.Add(Me.swfcbForceConversionRef)
        Me.swgfbGeneral.Controls.Add(Me.Warning)
        Me.swgfbGeneral.Controls.Add(Me.swfcbRebuild)
        Me.swgfbGeneral.Controls.Add(Me.TableLayoutPanel6)
        Me.swgfbGeneral.Controls.Add(Me.TableLayoutPanel5)
        Me.swgfbGeneral.Controls.Add(Me.TableLayoutPanel2)
        Me.swgfbGeneral.Controls.Add(Me.TableLayoutPanel1)
        Me.swgfbGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swgfbGeneral.Expand = True
        Me.swgfbGeneral.ExpandHight = 266
        Me.swgfbGeneral.ForeColor = System.Drawing.Color.Black
        Me.swgfbGeneral.Location = New System.Drawing.Point(0, 0)
        Me.swgfbGeneral.Name = "swgfbGeneral"
        Me.swgfbGeneral.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BasStyle
        Me.swgfbGeneral.ShowHighlight = False
        Me.swgfbGeneral.Size = New System.Drawing.Size(832, 555)
        Me.swgfbGeneral.StepLine = 10
        Me.swgfbGeneral.TabIndex = 8
        Me.swgfbGeneral.Text = "Général"
        Me.swgfbGeneral.Title = "Général"
        Me.swgfbGeneral.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swgfbGeneral.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbOpenFullScreen
        '
        Me.swfcbOpenFullScreen.AutoSize = True
        Me.swfcbOpenFullScreen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbOpenFullScreen.Location = New System.Drawing.Point(16, 162)
        Me.swfcbOpenFullScreen.Name = "swfcbOpenFullScreen"
        Me.swfcbOpenFullScreen.Size = New System.Drawing.Size(206, 18)
        Me.swfcbOpenFullScreen.TabIndex = 35
        Me.swfcbOpenFullScreen.Text = "Ouvrir SOLIDWORKS en plein ecran"
        '
        'swfcbOpenDrawingDetailing
        '
        Me.swfcbOpenDrawingDetailing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbOpenDrawingDetailing.AutoSize = True
        Me.swfcbOpenDrawingDetailing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbOpenDrawingDetailing.Location = New System.Drawing.Point(3, 82)
        Me.swfcbOpenDrawingDetailing.Name = "swfcbOpenDrawingDetailing"
        Me.swfcbOpenDrawingDetailing.Size = New System.Drawing.Size(232, 18)
        Me.swfcbOpenDrawingDetailing.TabIndex = 34
        Me.swfcbOpenDrawingDetailing.Text = "Ouvrir les mises en plan en mode habillage"
        '
        'swfcbForceConversionRef
        '
        Me.swfcbForceConversionRef.AutoSize = True
        Me.swfcbForceConversionRef.Checked = True
        Me.swfcbForceConversionRef.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbForceConversionRef.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbForceConversionRef.Location = New System.Drawing.Point(16, 203)
        Me.swfcbForceConversionRef.Name = "swfcbForceConversionRef"
        Me.swfcbForceConversionRef.Size = New System.Drawing.Size(464, 18)
        Me.swfcbForceConversionRef.TabIndex = 33
        Me.swfcbForceConversionRef.Text = "Forcer la conversion même si toutes les références ne peuvent pas être récupérées" &
    " en local"
        '
        'Warning
        '
        Me.Warning.AutoSize = True
        Me.Warning.Location = New System.Drawing.Point(33, 145)
        Me.Warning.Name = "Warning"
        Me.Warning.Size = New System.Drawing.Size(422, 13)
        Me.Warning.TabIndex = 32
        Me.Warning.Text = "Attention si le délais d'analyse est trop court il y a un risque d'échec pour les " &
    "gros fichiers"
        '
        'swfcbRebuild
        '
        Me.swfcbRebuild.AutoSize = True
        Me.swfcbRebuild.Checked = True
        Me.swfcbRebuild.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbRebuild.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbRebuild.Location = New System.Drawing.Point(16, 182)
        Me.swfcbRebuild.Name = "swfcbRebuild"
        Me.swfcbRebuild.Size = New System.Drawing.Size(322, 18)
        Me.swfcbRebuild.TabIndex = 31
        Me.swfcbRebuild.Text = "Reconstruction du document SolidWorks à chaque ouverture"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbOrientation, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.swfbDocumentColor, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.swfbZoomAll, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.swfcbDocumentColor, 0, 1)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(13, 37)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(813, 54)
        Me.TableLayoutPanel6.TabIndex = 30
        '
        'swfcbOrientation
        '
        Me.swfcbOrientation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbOrientation.FormattingEnabled = True
        Me.swfcbOrientation.Location = New System.Drawing.Point(268, 3)
        Me.swfcbOrientation.Name = "swfcbOrientation"
        Me.swfcbOrientation.Size = New System.Drawing.Size(282, 21)
        Me.swfcbOrientation.TabIndex = 21
        '
        'swfbDocumentColor
        '
        Me.swfbDocumentColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.swfbDocumentColor.Enabled = False
        Me.swfbDocumentColor.Location = New System.Drawing.Point(268, 28)
        Me.swfbDocumentColor.Name = "swfbDocumentColor"
        Me.swfbDocumentColor.Size = New System.Drawing.Size(39, 23)
        Me.swfbDocumentColor.TabIndex = 18
        Me.swfbDocumentColor.UseVisualStyleBackColor = False
        '
        'swfbZoomAll
        '
        Me.swfbZoomAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfbZoomAll.AutoSize = True
        Me.swfbZoomAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbZoomAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbZoomAll.Location = New System.Drawing.Point(3, 3)
        Me.swfbZoomAll.Name = "swfbZoomAll"
        Me.swfbZoomAll.Size = New System.Drawing.Size(259, 18)
        Me.swfbZoomAll.TabIndex = 5
        Me.swfbZoomAll.Text = "Faire un zoom plein écran sur chaque document"
        '
        'swfcbDocumentColor
        '
        Me.swfcbDocumentColor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbDocumentColor.AutoSize = True
        Me.swfcbDocumentColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbDocumentColor.Location = New System.Drawing.Point(3, 30)
        Me.swfcbDocumentColor.Name = "swfcbDocumentColor"
        Me.swfcbDocumentColor.Size = New System.Drawing.Size(193, 18)
        Me.swfcbDocumentColor.TabIndex = 17
        Me.swfcbDocumentColor.Text = "Modifier la couleur des documents"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.swfcbAnalyseBlock, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.swfupDuringCheck, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(13, 115)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(813, 26)
        Me.TableLayoutPanel5.TabIndex = 29
        '
        'swfcbAnalyseBlock
        '
        Me.swfcbAnalyseBlock.AutoSize = True
        Me.swfcbAnalyseBlock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbAnalyseBlock.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfcbAnalyseBlock.Location = New System.Drawing.Point(3, 3)
        Me.swfcbAnalyseBlock.Name = "swfcbAnalyseBlock"
        Me.swfcbAnalyseBlock.Size = New System.Drawing.Size(311, 18)
        Me.swfcbAnalyseBlock.TabIndex = 2
        Me.swfcbAnalyseBlock.Text = "Analyser le blocage de SolidWorks et forcer le redémarrage"
        '
        'swfupDuringCheck
        '
        Me.swfupDuringCheck.Enabled = False
        Me.swfupDuringCheck.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.swfupDuringCheck.Location = New System.Drawing.Point(320, 3)
        Me.swfupDuringCheck.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.swfupDuringCheck.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.swfupDuringCheck.Name = "swfupDuringCheck"
        Me.swfupDuringCheck.Size = New System.Drawing.Size(44, 20)
        Me.swfupDuringCheck.TabIndex = 3
        Me.swfupDuringCheck.Value = New Decimal(New Integer() {29, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(370, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Seconde"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.swflVersionSW, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbOpenDrawingDetailing, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.swfbVersionSW, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.swflSeparator, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swflIDNameMulti, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtSeparateurSheet, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbIdSheetConfig, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel9, 1, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(13, 227)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(816, 107)
        Me.TableLayoutPanel2.TabIndex = 28
        '
        'swflVersionSW
        '
        Me.swflVersionSW.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflVersionSW.AutoSize = True
        Me.swflVersionSW.Location = New System.Drawing.Point(3, 57)
        Me.swflVersionSW.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.swflVersionSW.Name = "swflVersionSW"
        Me.swflVersionSW.Size = New System.Drawing.Size(114, 13)
        Me.swflVersionSW.TabIndex = 4
        Me.swflVersionSW.Text = "Version de SolidWorks"
        '
        'swfbVersionSW
        '
        Me.swfbVersionSW.Enabled = False
        Me.swfbVersionSW.FormattingEnabled = True
        Me.swfbVersionSW.Location = New System.Drawing.Point(247, 53)
        Me.swfbVersionSW.Name = "swfbVersionSW"
        Me.swfbVersionSW.Size = New System.Drawing.Size(303, 21)
        Me.swfbVersionSW.TabIndex = 5
        '
        'swflSeparator
        '
        Me.swflSeparator.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflSeparator.AutoSize = True
        Me.swflSeparator.Location = New System.Drawing.Point(3, 31)
        Me.swflSeparator.Name = "swflSeparator"
        Me.swflSeparator.Size = New System.Drawing.Size(238, 13)
        Me.swflSeparator.TabIndex = 25
        Me.swflSeparator.Text = "Séparateur en cas de multi-feuille/configuration : "
        '
        'swflIDNameMulti
        '
        Me.swflIDNameMulti.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflIDNameMulti.AutoSize = True
        Me.swflIDNameMulti.Location = New System.Drawing.Point(3, 6)
        Me.swflIDNameMulti.Name = "swflIDNameMulti"
        Me.swflIDNameMulti.Size = New System.Drawing.Size(163, 13)
        Me.swflIDNameMulti.TabIndex = 27
        Me.swflIDNameMulti.Text = "Identifiant en cas de multi feuille: "
        '
        'swftxtSeparateurSheet
        '
        Me.swftxtSeparateurSheet.Location = New System.Drawing.Point(247, 28)
        Me.swftxtSeparateurSheet.Name = "swftxtSeparateurSheet"
        Me.swftxtSeparateurSheet.Size = New System.Drawing.Size(66, 20)
        Me.swftxtSeparateurSheet.TabIndex = 26
        Me.swftxtSeparateurSheet.Text = "-"
        '
        'swfcbIdSheetConfig
        '
        Me.swfcbIdSheetConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbIdSheetConfig.FormattingEnabled = True
        Me.swfcbIdSheetConfig.Location = New System.Drawing.Point(247, 3)
        Me.swfcbIdSheetConfig.Name = "swfcbIdSheetConfig"
        Me.swfcbIdSheetConfig.Size = New System.Drawing.Size(303, 21)
        Me.swfcbIdSheetConfig.TabIndex = 28
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.LabelMo, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbUseTempo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfnudTempo, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfnudTempoMo, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(13, 90)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(816, 26)
        Me.TableLayoutPanel1.TabIndex = 27
        '
        'LabelMo
        '
        Me.LabelMo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelMo.AutoSize = True
        Me.LabelMo.Location = New System.Drawing.Point(528, 6)
        Me.LabelMo.Name = "LabelMo"
        Me.LabelMo.Size = New System.Drawing.Size(22, 13)
        Me.LabelMo.TabIndex = 6
        Me.LabelMo.Text = "Mo"
        '
        'swfcbUseTempo
        '
        Me.swfcbUseTempo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfcbUseTempo.AutoSize = True
        Me.swfcbUseTempo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbUseTempo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfcbUseTempo.Location = New System.Drawing.Point(3, 4)
        Me.swfcbUseTempo.Name = "swfcbUseTempo"
        Me.swfcbUseTempo.Size = New System.Drawing.Size(272, 18)
        Me.swfcbUseTempo.TabIndex = 2
        Me.swfcbUseTempo.Text = "Utiliser une temporisation apres ouverture d'un plan"
        '
        'swfnudTempo
        '
        Me.swfnudTempo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfnudTempo.Enabled = False
        Me.swfnudTempo.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.swfnudTempo.Location = New System.Drawing.Point(281, 3)
        Me.swfnudTempo.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.swfnudTempo.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.swfnudTempo.Name = "swfnudTempo"
        Me.swfnudTempo.Size = New System.Drawing.Size(44, 20)
        Me.swfnudTempo.TabIndex = 3
        Me.swfnudTempo.Value = New Decimal(New Integer() {29, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(331, 8)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(141, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "secondes, pour les fichiers >"
        '
        'swfnudTempoMo
        '
        Me.swfnudTempoMo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfnudTempoMo.Enabled = False
        Me.swfnudTempoMo.Location = New System.Drawing.Point(478, 3)
        Me.swfnudTempoMo.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.swfnudTempoMo.Name = "swfnudTempoMo"
        Me.swfnudTempoMo.Size = New System.Drawing.Size(44, 20)
        Me.swfnudTempoMo.TabIndex = 5
        Me.swfnudTempoMo.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage5.Controls.Add(Me.swgfbExport01)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(832, 555)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "eDrawing"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'swgfbExport01
        '
        Me.swgfbExport01.AlwaysRefresh = True
        Me.swgfbExport01.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swgfbExport01.BackColorTitle = System.Drawing.Color.Empty
        Me.swgfbExport01.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swgfbExport01.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swgfbExport01.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swgfbExport01.BorderWidht = 1
        Me.swgfbExport01.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.inStandard
        Me.swgfbExport01.Controls.Add(Me.swfcbeDrawingsAllSheets)
        Me.swgfbExport01.Controls.Add(Me.swfcbeDrawingsAllConfigurations)
        Me.swgfbExport01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swgfbExport01.Expand = True
        Me.swgfbExport01.ExpandHight = 200
        Me.swgfbExport01.ForeColor = System.Drawing.Color.Black
        Me.swgfbExport01.Location = New System.Drawing.Point(0, 0)
        Me.swgfbExport01.Name = "swgfbExport01"
        Me.swgfbExport01.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BasStyle
        Me.swgfbExport01.ShowHighlight = True
        Me.swgfbExport01.Size = New System.Drawing.Size(832, 555)
        Me.swgfbExport01.StepLine = 15
        Me.swgfbExport01.TabIndex = 21
        Me.swgfbExport01.Text = "Export - eDrawing"
        Me.swgfbExport01.Title = "Export - eDrawing"
        Me.swgfbExport01.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swgfbExport01.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbeDrawingsAllSheets
        '
        Me.swfcbeDrawingsAllSheets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbeDrawingsAllSheets.AutoSize = True
        Me.swfcbeDrawingsAllSheets.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbeDrawingsAllSheets.Location = New System.Drawing.Point(13, 36)
        Me.swfcbeDrawingsAllSheets.Name = "swfcbeDrawingsAllSheets"
        Me.swfcbeDrawingsAllSheets.Size = New System.Drawing.Size(266, 18)
        Me.swfcbeDrawingsAllSheets.TabIndex = 19
        Me.swfcbeDrawingsAllSheets.Text = "Enregistrer tous les feuillets pour les mises en plan"
        '
        'swfcbeDrawingsAllConfigurations
        '
        Me.swfcbeDrawingsAllConfigurations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbeDrawingsAllConfigurations.AutoSize = True
        Me.swfcbeDrawingsAllConfigurations.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbeDrawingsAllConfigurations.Location = New System.Drawing.Point(13, 60)
        Me.swfcbeDrawingsAllConfigurations.Name = "swfcbeDrawingsAllConfigurations"
        Me.swfcbeDrawingsAllConfigurations.Size = New System.Drawing.Size(274, 18)
        Me.swfcbeDrawingsAllConfigurations.TabIndex = 20
        Me.swfcbeDrawingsAllConfigurations.Text = "Enregistrer toutes les configurations des documents"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage6.Controls.Add(Me.swgfbExport02)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(832, 555)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "PDF"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'swgfbExport02
        '
        Me.swgfbExport02.AlwaysRefresh = True
        Me.swgfbExport02.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swgfbExport02.BackColorTitle = System.Drawing.Color.Empty
        Me.swgfbExport02.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swgfbExport02.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swgfbExport02.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swgfbExport02.BorderWidht = 1
        Me.swgfbExport02.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.inStandard
        Me.swgfbExport02.Controls.Add(Me.TableLayoutPanel3)
        Me.swgfbExport02.Controls.Add(Me.swfcbPDF3D)
        Me.swgfbExport02.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swgfbExport02.Expand = True
        Me.swgfbExport02.ExpandHight = 200
        Me.swgfbExport02.ForeColor = System.Drawing.Color.Black
        Me.swgfbExport02.Location = New System.Drawing.Point(0, 0)
        Me.swgfbExport02.Name = "swgfbExport02"
        Me.swgfbExport02.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BasStyle
        Me.swgfbExport02.ShowHighlight = True
        Me.swgfbExport02.Size = New System.Drawing.Size(832, 555)
        Me.swgfbExport02.StepLine = 15
        Me.swgfbExport02.TabIndex = 22
        Me.swgfbExport02.Text = "Export - PDF"
        Me.swgfbExport02.Title = "Export - PDF"
        Me.swgfbExport02.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swgfbExport02.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.swflJoker1, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.swflNameSheetPDF, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label51, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbExportPDF, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.swftxtNameSheetPDF, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.swflJoker3, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.swftxtNameSheetTIF, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.swflNameSheetTIF, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3TIF, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbExportTIF, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.swftxtNameSheetJPG, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.swfcbExportJPGTif, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.swflNameSheetJPG, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.swflJoker2, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label511, 0, 3)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 70)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 8
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(817, 183)
        Me.TableLayoutPanel3.TabIndex = 24
        '
        'swflJoker1
        '
        Me.swflJoker1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflJoker1.AutoSize = True
        Me.swflJoker1.Location = New System.Drawing.Point(728, 31)
        Me.swflJoker1.Name = "swflJoker1"
        Me.swflJoker1.Size = New System.Drawing.Size(86, 13)
        Me.swflJoker1.TabIndex = 30
        Me.swflJoker1.Text = "Caractère joker *"
        '
        'swflNameSheetPDF
        '
        Me.swflNameSheetPDF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflNameSheetPDF.AutoSize = True
        Me.swflNameSheetPDF.Location = New System.Drawing.Point(3, 31)
        Me.swflNameSheetPDF.Name = "swflNameSheetPDF"
        Me.swflNameSheetPDF.Size = New System.Drawing.Size(150, 13)
        Me.swflNameSheetPDF.TabIndex = 24
        Me.swflNameSheetPDF.Text = "Nom de la feuille (separateur ;)"
        '
        'Label51
        '
        Me.Label51.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(3, 6)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(183, 13)
        Me.Label51.TabIndex = 23
        Me.Label51.Text = "Mise en plan à feuille multiple en PDF"
        '
        'swfcbExportPDF
        '
        Me.swfcbExportPDF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbExportPDF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExportPDF.FormattingEnabled = True
        Me.swfcbExportPDF.Location = New System.Drawing.Point(217, 3)
        Me.swfcbExportPDF.Name = "swfcbExportPDF"
        Me.swfcbExportPDF.Size = New System.Drawing.Size(505, 21)
        Me.swfcbExportPDF.TabIndex = 22
        '
        'swftxtNameSheetPDF
        '
        Me.swftxtNameSheetPDF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameSheetPDF.Location = New System.Drawing.Point(217, 28)
        Me.swftxtNameSheetPDF.Name = "swftxtNameSheetPDF"
        Me.swftxtNameSheetPDF.Size = New System.Drawing.Size(505, 20)
        Me.swftxtNameSheetPDF.TabIndex = 26
        '
        'swflJoker3
        '
        Me.swflJoker3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflJoker3.AutoSize = True
        Me.swflJoker3.Location = New System.Drawing.Point(728, 162)
        Me.swflJoker3.Name = "swflJoker3"
        Me.swflJoker3.Size = New System.Drawing.Size(86, 13)
        Me.swflJoker3.TabIndex = 31
        Me.swflJoker3.Text = "Caractère joker *"
        '
        'swftxtNameSheetTIF
        '
        Me.swftxtNameSheetTIF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameSheetTIF.Location = New System.Drawing.Point(217, 158)
        Me.swftxtNameSheetTIF.Name = "swftxtNameSheetTIF"
        Me.swftxtNameSheetTIF.Size = New System.Drawing.Size(505, 20)
        Me.swftxtNameSheetTIF.TabIndex = 30
        '
        'swflNameSheetTIF
        '
        Me.swflNameSheetTIF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflNameSheetTIF.AutoSize = True
        Me.swflNameSheetTIF.Location = New System.Drawing.Point(3, 162)
        Me.swflNameSheetTIF.Name = "swflNameSheetTIF"
        Me.swflNameSheetTIF.Size = New System.Drawing.Size(150, 13)
        Me.swflNameSheetTIF.TabIndex = 29
        Me.swflNameSheetTIF.Text = "Nom de la feuille (separateur ;)"
        '
        'Label3TIF
        '
        Me.Label3TIF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3TIF.AutoSize = True
        Me.Label3TIF.Location = New System.Drawing.Point(3, 136)
        Me.Label3TIF.Name = "Label3TIF"
        Me.Label3TIF.Size = New System.Drawing.Size(178, 13)
        Me.Label3TIF.TabIndex = 28
        Me.Label3TIF.Text = "Mise en plan à feuille multiple en TIF"
        '
        'swfcbExportTIF
        '
        Me.swfcbExportTIF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbExportTIF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExportTIF.FormattingEnabled = True
        Me.swfcbExportTIF.Location = New System.Drawing.Point(217, 133)
        Me.swfcbExportTIF.Name = "swfcbExportTIF"
        Me.swfcbExportTIF.Size = New System.Drawing.Size(505, 21)
        Me.swfcbExportTIF.TabIndex = 27
        '
        'swftxtNameSheetJPG
        '
        Me.swftxtNameSheetJPG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameSheetJPG.Location = New System.Drawing.Point(217, 93)
        Me.swftxtNameSheetJPG.Name = "swftxtNameSheetJPG"
        Me.swftxtNameSheetJPG.Size = New System.Drawing.Size(505, 20)
        Me.swftxtNameSheetJPG.TabIndex = 26
        '
        'swfcbExportJPGTif
        '
        Me.swfcbExportJPGTif.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbExportJPGTif.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExportJPGTif.FormattingEnabled = True
        Me.swfcbExportJPGTif.Location = New System.Drawing.Point(217, 68)
        Me.swfcbExportJPGTif.Name = "swfcbExportJPGTif"
        Me.swfcbExportJPGTif.Size = New System.Drawing.Size(505, 21)
        Me.swfcbExportJPGTif.TabIndex = 22
        '
        'swflNameSheetJPG
        '
        Me.swflNameSheetJPG.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflNameSheetJPG.AutoSize = True
        Me.swflNameSheetJPG.Location = New System.Drawing.Point(3, 96)
        Me.swflNameSheetJPG.Name = "swflNameSheetJPG"
        Me.swflNameSheetJPG.Size = New System.Drawing.Size(150, 13)
        Me.swflNameSheetJPG.TabIndex = 25
        Me.swflNameSheetJPG.Text = "Nom de la feuille (separateur ;)"
        '
        'swflJoker2
        '
        Me.swflJoker2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflJoker2.AutoSize = True
        Me.swflJoker2.Location = New System.Drawing.Point(728, 96)
        Me.swflJoker2.Name = "swflJoker2"
        Me.swflJoker2.Size = New System.Drawing.Size(86, 13)
        Me.swflJoker2.TabIndex = 30
        Me.swflJoker2.Text = "Caractère joker *"
        '
        'Label511
        '
        Me.Label511.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label511.AutoSize = True
        Me.Label511.Location = New System.Drawing.Point(3, 71)
        Me.Label511.Name = "Label511"
        Me.Label511.Size = New System.Drawing.Size(208, 13)
        Me.Label511.TabIndex = 23
        Me.Label511.Text = "Mise en plan à feuille multiple en JPG,PNG"
        '
        'swfcbPDF3D
        '
        Me.swfcbPDF3D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbPDF3D.AutoSize = True
        Me.swfcbPDF3D.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfcbPDF3D.Location = New System.Drawing.Point(12, 37)
        Me.swfcbPDF3D.Name = "swfcbPDF3D"
        Me.swfcbPDF3D.Size = New System.Drawing.Size(274, 18)
        Me.swfcbPDF3D.TabIndex = 17
        Me.swfcbPDF3D.Text = "Pour les exports PDF, enregistrer au format PDF 3D"
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage9.Controls.Add(Me.swgfbExport03)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(832, 555)
        Me.TabPage9.TabIndex = 3
        Me.TabPage9.Text = "DXF de mise en plan"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'swgfbExport03
        '
        Me.swgfbExport03.AlwaysRefresh = True
        Me.swgfbExport03.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swgfbExport03.BackColorTitle = System.Drawing.Color.Empty
        Me.swgfbExport03.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swgfbExport03.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swgfbExport03.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swgfbExport03.BorderWidht = 1
        Me.swgfbExport03.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.inStandard
        Me.swgfbExport03.Controls.Add(Me.TableLayoutPanel4)
        Me.swgfbExport03.Controls.Add(Me.swfcbMapColors)
        Me.swgfbExport03.Controls.Add(Me.swfgbMapColors)
        Me.swgfbExport03.Controls.Add(Me.swfcbExpandBloc)
        Me.swgfbExport03.Controls.Add(Me.swfcbColorNote)
        Me.swgfbExport03.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swgfbExport03.Expand = True
        Me.swgfbExport03.ExpandHight = 200
        Me.swgfbExport03.ForeColor = System.Drawing.Color.Black
        Me.swgfbExport03.Location = New System.Drawing.Point(0, 0)
        Me.swgfbExport03.Name = "swgfbExport03"
        Me.swgfbExport03.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BasStyle
        Me.swgfbExport03.ShowHighlight = True
        Me.swgfbExport03.Size = New System.Drawing.Size(832, 555)
        Me.swgfbExport03.StepLine = 15
        Me.swgfbExport03.TabIndex = 22
        Me.swgfbExport03.Text = "Export - DXF de mise en plan"
        Me.swgfbExport03.Title = "Export - DXF de mise en plan"
        Me.swgfbExport03.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swgfbExport03.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.swflJoker0, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.swflNameSheetDXF, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.swftxtNameSheetDXF, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.swfcbExportDXF, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(11, 267)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(809, 53)
        Me.TableLayoutPanel4.TabIndex = 25
        '
        'swflJoker0
        '
        Me.swflJoker0.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflJoker0.AutoSize = True
        Me.swflJoker0.Location = New System.Drawing.Point(720, 32)
        Me.swflJoker0.Name = "swflJoker0"
        Me.swflJoker0.Size = New System.Drawing.Size(86, 13)
        Me.swflJoker0.TabIndex = 31
        Me.swflJoker0.Text = "Caractère joker *"
        '
        'swflNameSheetDXF
        '
        Me.swflNameSheetDXF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflNameSheetDXF.AutoSize = True
        Me.swflNameSheetDXF.Location = New System.Drawing.Point(3, 32)
        Me.swflNameSheetDXF.Name = "swflNameSheetDXF"
        Me.swflNameSheetDXF.Size = New System.Drawing.Size(150, 13)
        Me.swflNameSheetDXF.TabIndex = 24
        Me.swflNameSheetDXF.Text = "Nom de la feuille (separateur ;)"
        '
        'swftxtNameSheetDXF
        '
        Me.swftxtNameSheetDXF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNameSheetDXF.Location = New System.Drawing.Point(183, 28)
        Me.swftxtNameSheetDXF.Name = "swftxtNameSheetDXF"
        Me.swftxtNameSheetDXF.Size = New System.Drawing.Size(531, 20)
        Me.swftxtNameSheetDXF.TabIndex = 26
        '
        'swfcbExportDXF
        '
        Me.swfcbExportDXF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbExportDXF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExportDXF.FormattingEnabled = True
        Me.swfcbExportDXF.Location = New System.Drawing.Point(183, 3)
        Me.swfcbExportDXF.Name = "swfcbExportDXF"
        Me.swfcbExportDXF.Size = New System.Drawing.Size(531, 21)
        Me.swfcbExportDXF.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(174, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Mise en plan à feuille multiple (DXF)"
        '
        'swfcbMapColors
        '
        Me.swfcbMapColors.AutoSize = True
        Me.swfcbMapColors.Location = New System.Drawing.Point(20, 36)
        Me.swfcbMapColors.Name = "swfcbMapColors"
        Me.swfcbMapColors.Size = New System.Drawing.Size(156, 17)
        Me.swfcbMapColors.TabIndex = 11
        Me.swfcbMapColors.Text = "Conversion de couleur DXF"
        Me.swfcbMapColors.UseVisualStyleBackColor = True
        '
        'swfgbMapColors
        '
        Me.swfgbMapColors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfgbMapColors.Controls.Add(Me.swfbRemoveColorMap)
        Me.swfgbMapColors.Controls.Add(Me.swfbAddColorMap)
        Me.swfgbMapColors.Controls.Add(Me.swflvMapColors)
        Me.swfgbMapColors.Enabled = False
        Me.swfgbMapColors.Location = New System.Drawing.Point(11, 41)
        Me.swfgbMapColors.Name = "swfgbMapColors"
        Me.swfgbMapColors.Size = New System.Drawing.Size(809, 174)
        Me.swfgbMapColors.TabIndex = 12
        Me.swfgbMapColors.TabStop = False
        '
        'swfbRemoveColorMap
        '
        Me.swfbRemoveColorMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbRemoveColorMap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbRemoveColorMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfbRemoveColorMap.Location = New System.Drawing.Point(775, 46)
        Me.swfbRemoveColorMap.Name = "swfbRemoveColorMap"
        Me.swfbRemoveColorMap.Size = New System.Drawing.Size(27, 24)
        Me.swfbRemoveColorMap.TabIndex = 12
        Me.swfbRemoveColorMap.Tag = "No translation"
        Me.swfbRemoveColorMap.Text = "-"
        Me.swfbRemoveColorMap.UseVisualStyleBackColor = True
        '
        'swfbAddColorMap
        '
        Me.swfbAddColorMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAddColorMap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbAddColorMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfbAddColorMap.Location = New System.Drawing.Point(775, 19)
        Me.swfbAddColorMap.Name = "swfbAddColorMap"
        Me.swfbAddColorMap.Size = New System.Drawing.Size(27, 24)
        Me.swfbAddColorMap.TabIndex = 11
        Me.swfbAddColorMap.Tag = "No translation"
        Me.swfbAddColorMap.Text = "+"
        Me.swfbAddColorMap.UseVisualStyleBackColor = True
        '
        'swflvMapColors
        '
        Me.swflvMapColors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvMapColors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chInitialColor, Me.chFinalColor})
        Me.swflvMapColors.FullRowSelect = True
        Me.swflvMapColors.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.swflvMapColors.HideSelection = False
        Me.swflvMapColors.Location = New System.Drawing.Point(6, 19)
        Me.swflvMapColors.Name = "swflvMapColors"
        Me.swflvMapColors.Size = New System.Drawing.Size(763, 149)
        Me.swflvMapColors.TabIndex = 10
        Me.swflvMapColors.UseCompatibleStateImageBehavior = False
        Me.swflvMapColors.View = System.Windows.Forms.View.Details
        '
        'chInitialColor
        '
        Me.chInitialColor.Text = "Couleur initiale"
        Me.chInitialColor.Width = 123
        '
        'chFinalColor
        '
        Me.chFinalColor.Text = "Couleur finale"
        Me.chFinalColor.Width = 120
        '
        'swfcbExpandBloc
        '
        Me.swfcbExpandBloc.AutoSize = True
        Me.swfcbExpandBloc.Location = New System.Drawing.Point(11, 221)
        Me.swfcbExpandBloc.Name = "swfcbExpandBloc"
        Me.swfcbExpandBloc.Size = New System.Drawing.Size(103, 17)
        Me.swfcbExpandBloc.TabIndex = 8
        Me.swfcbExpandBloc.Text = "Eclater les blocs"
        Me.swfcbExpandBloc.UseVisualStyleBackColor = True
        '
        'swfcbColorNote
        '
        Me.swfcbColorNote.AutoSize = True
        Me.swfcbColorNote.Location = New System.Drawing.Point(11, 244)
        Me.swfcbColorNote.Name = "swfcbColorNote"
        Me.swfcbColorNote.Size = New System.Drawing.Size(161, 17)
        Me.swfcbColorNote.TabIndex = 9
        Me.swfcbColorNote.Text = "Couleur des notes autonome"
        Me.swfcbColorNote.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TabPage10.Controls.Add(Me.swgfbExport04)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(832, 555)
        Me.TabPage10.TabIndex = 4
        Me.TabPage10.Text = "DXF pièce de tôlerie"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'swgfbExport04
        '
        Me.swgfbExport04.AlwaysRefresh = True
        Me.swgfbExport04.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swgfbExport04.BackColorTitle = System.Drawing.Color.Empty
        Me.swgfbExport04.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swgfbExport04.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swgfbExport04.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swgfbExport04.BorderWidht = 1
        Me.swgfbExport04.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.inStandard
        Me.swgfbExport04.Controls.Add(Me.swfcbSheetMetalPart)
        Me.swgfbExport04.Controls.Add(Me.GroupBox1)
        Me.swgfbExport04.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swgfbExport04.Expand = True
        Me.swgfbExport04.ExpandHight = 200
        Me.swgfbExport04.ForeColor = System.Drawing.Color.Black
        Me.swgfbExport04.Location = New System.Drawing.Point(0, 0)
        Me.swgfbExport04.Name = "swgfbExport04"
        Me.swgfbExport04.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BasStyle
        Me.swgfbExport04.ShowHighlight = True
        Me.swgfbExport04.Size = New System.Drawing.Size(832, 555)
        Me.swgfbExport04.StepLine = 15
        Me.swgfbExport04.TabIndex = 25
        Me.swgfbExport04.Text = "Export - DXF de tôlerie"
        Me.swgfbExport04.Title = "Export - DXF de tôlerie"
        Me.swgfbExport04.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swgfbExport04.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbSheetMetalPart
        '
        Me.swfcbSheetMetalPart.AutoSize = True
        Me.swfcbSheetMetalPart.Checked = True
        Me.swfcbSheetMetalPart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbSheetMetalPart.Location = New System.Drawing.Point(12, 37)
        Me.swfcbSheetMetalPart.Name = "swfcbSheetMetalPart"
        Me.swfcbSheetMetalPart.Size = New System.Drawing.Size(327, 17)
        Me.swfcbSheetMetalPart.TabIndex = 23
        Me.swfcbSheetMetalPart.Text = "Pour les pièces de tôlerie, exporter les corps dans un seul fichier"
        Me.swfcbSheetMetalPart.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.swfcbDXFExportEntity07)
        Me.GroupBox1.Controls.Add(Me.swfcbDXFExportEntity06)
        Me.GroupBox1.Controls.Add(Me.swfcbDXFExportEntity05)
        Me.GroupBox1.Controls.Add(Me.swfcbDXFExportEntity04)
        Me.GroupBox1.Controls.Add(Me.swfcbDXFExportEntity03)
        Me.GroupBox1.Controls.Add(Me.swfcbDXFExportEntity02)
        Me.GroupBox1.Controls.Add(Me.swfcbDXFExportEntity01)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 73)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(222, 211)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Entités à exporter"
        '
        'swfcbDXFExportEntity07
        '
        Me.swfcbDXFExportEntity07.AutoSize = True
        Me.swfcbDXFExportEntity07.Location = New System.Drawing.Point(18, 166)
        Me.swfcbDXFExportEntity07.Name = "swfcbDXFExportEntity07"
        Me.swfcbDXFExportEntity07.Size = New System.Drawing.Size(126, 17)
        Me.swfcbDXFExportEntity07.TabIndex = 30
        Me.swfcbDXFExportEntity07.Text = "Cube de visualisation"
        Me.swfcbDXFExportEntity07.UseVisualStyleBackColor = True
        '
        'swfcbDXFExportEntity06
        '
        Me.swfcbDXFExportEntity06.AutoSize = True
        Me.swfcbDXFExportEntity06.Location = New System.Drawing.Point(18, 143)
        Me.swfcbDXFExportEntity06.Name = "swfcbDXFExportEntity06"
        Me.swfcbDXFExportEntity06.Size = New System.Drawing.Size(96, 17)
        Me.swfcbDXFExportEntity06.TabIndex = 29
        Me.swfcbDXFExportEntity06.Text = "Outils de forme"
        Me.swfcbDXFExportEntity06.UseVisualStyleBackColor = True
        '
        'swfcbDXFExportEntity05
        '
        Me.swfcbDXFExportEntity05.AutoSize = True
        Me.swfcbDXFExportEntity05.Location = New System.Drawing.Point(18, 120)
        Me.swfcbDXFExportEntity05.Name = "swfcbDXFExportEntity05"
        Me.swfcbDXFExportEntity05.Size = New System.Drawing.Size(142, 17)
        Me.swfcbDXFExportEntity05.TabIndex = 28
        Me.swfcbDXFExportEntity05.Text = "Fonction de bibliothèque"
        Me.swfcbDXFExportEntity05.UseVisualStyleBackColor = True
        '
        'swfcbDXFExportEntity04
        '
        Me.swfcbDXFExportEntity04.AutoSize = True
        Me.swfcbDXFExportEntity04.Location = New System.Drawing.Point(18, 97)
        Me.swfcbDXFExportEntity04.Name = "swfcbDXFExportEntity04"
        Me.swfcbDXFExportEntity04.Size = New System.Drawing.Size(68, 17)
        Me.swfcbDXFExportEntity04.TabIndex = 27
        Me.swfcbDXFExportEntity04.Text = "Esquisse"
        Me.swfcbDXFExportEntity04.UseVisualStyleBackColor = True
        '
        'swfcbDXFExportEntity03
        '
        Me.swfcbDXFExportEntity03.AutoSize = True
        Me.swfcbDXFExportEntity03.Location = New System.Drawing.Point(18, 74)
        Me.swfcbDXFExportEntity03.Name = "swfcbDXFExportEntity03"
        Me.swfcbDXFExportEntity03.Size = New System.Drawing.Size(103, 17)
        Me.swfcbDXFExportEntity03.TabIndex = 26
        Me.swfcbDXFExportEntity03.Text = "Lignes de pliage"
        Me.swfcbDXFExportEntity03.UseVisualStyleBackColor = True
        '
        'swfcbDXFExportEntity02
        '
        Me.swfcbDXFExportEntity02.AutoSize = True
        Me.swfcbDXFExportEntity02.Location = New System.Drawing.Point(18, 51)
        Me.swfcbDXFExportEntity02.Name = "swfcbDXFExportEntity02"
        Me.swfcbDXFExportEntity02.Size = New System.Drawing.Size(94, 17)
        Me.swfcbDXFExportEntity02.TabIndex = 25
        Me.swfcbDXFExportEntity02.Text = "Arêtes cachés"
        Me.swfcbDXFExportEntity02.UseVisualStyleBackColor = True
        '
        'swfcbDXFExportEntity01
        '
        Me.swfcbDXFExportEntity01.AutoSize = True
        Me.swfcbDXFExportEntity01.Checked = True
        Me.swfcbDXFExportEntity01.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbDXFExportEntity01.Location = New System.Drawing.Point(18, 28)
        Me.swfcbDXFExportEntity01.Name = "swfcbDXFExportEntity01"
        Me.swfcbDXFExportEntity01.Size = New System.Drawing.Size(74, 17)
        Me.swfcbDXFExportEntity01.TabIndex = 24
        Me.swfcbDXFExportEntity01.Text = "Géométrie"
        Me.swfcbDXFExportEntity01.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.UserPanel6)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(832, 555)
        Me.TabPage11.TabIndex = 8
        Me.TabPage11.Text = "Tampon"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'UserPanel6
        '
        Me.UserPanel6.AlwaysRefresh = True
        Me.UserPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel6.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel6.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel6.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel6.BorderWidht = 1
        Me.UserPanel6.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.inStandard
        Me.UserPanel6.Controls.Add(Me.Panel4)
        Me.UserPanel6.Controls.Add(Me.swfcbInsertImage)
        Me.UserPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel6.Expand = True
        Me.UserPanel6.ExpandHight = 266
        Me.UserPanel6.ForeColor = System.Drawing.Color.Black
        Me.UserPanel6.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel6.Name = "UserPanel6"
        Me.UserPanel6.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BasStyle
        Me.UserPanel6.ShowHighlight = False
        Me.UserPanel6.Size = New System.Drawing.Size(832, 555)
        Me.UserPanel6.StepLine = 10
        Me.UserPanel6.TabIndex = 9
        Me.UserPanel6.Text = "Tampon"
        Me.UserPanel6.Title = "Tampon"
        Me.UserPanel6.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel6.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
    End Sub

End Class
End Namespace
