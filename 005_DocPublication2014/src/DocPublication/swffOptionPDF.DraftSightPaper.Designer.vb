Namespace DocPublication
Partial Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffOptionPDF))
        Me.swfcbDraftModel.Size = New System.Drawing.Size(190, 17)
        Me.swfcbDraftModel.TabIndex = 60
        Me.swfcbDraftModel.Text = "Ne pas exporter la feuille ""Modèle"""
        Me.swfcbDraftModel.UseVisualStyleBackColor = True
        '
        'upOptionDraftSight
        '
        Me.upOptionDraftSight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upOptionDraftSight.Controls.Add(Me.TableLayoutPanel15)
        Me.upOptionDraftSight.Controls.Add(Me.tlpDraftSight)
        Me.upOptionDraftSight.Location = New System.Drawing.Point(6, 113)
        Me.upOptionDraftSight.Margin = New System.Windows.Forms.Padding(0)
        Me.upOptionDraftSight.Name = "upOptionDraftSight"
        Me.upOptionDraftSight.Size = New System.Drawing.Size(631, 140)
        Me.upOptionDraftSight.TabIndex = 104
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 8
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.swftxtMarginD, 7, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.swftxtMarginG, 5, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.swftxtMarginB, 3, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.swflMaginH, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.swflMaginB, 2, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.swflMaginG, 4, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.swflMaginD, 6, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.swftxtMarginH, 1, 0)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 108)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(622, 25)
        Me.TableLayoutPanel15.TabIndex = 107
        '
        'swftxtMarginD
        '
        Me.swftxtMarginD.DecimalPlaces = 4
        Me.swftxtMarginD.Location = New System.Drawing.Point(530, 3)
        Me.swftxtMarginD.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.swftxtMarginD.Name = "swftxtMarginD"
        Me.swftxtMarginD.Size = New System.Drawing.Size(88, 20)
        Me.swftxtMarginD.TabIndex = 12
        '
        'swftxtMarginG
        '
        Me.swftxtMarginG.DecimalPlaces = 4
        Me.swftxtMarginG.Location = New System.Drawing.Point(380, 3)
        Me.swftxtMarginG.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.swftxtMarginG.Name = "swftxtMarginG"
        Me.swftxtMarginG.Size = New System.Drawing.Size(88, 20)
        Me.swftxtMarginG.TabIndex = 11
        '
        'swftxtMarginB
        '
        Me.swftxtMarginB.DecimalPlaces = 4
        Me.swftxtMarginB.Location = New System.Drawing.Point(220, 3)
        Me.swftxtMarginB.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.swftxtMarginB.Name = "swftxtMarginB"
        Me.swftxtMarginB.Size = New System.Drawing.Size(88, 20)
        Me.swftxtMarginB.TabIndex = 10
        '
        'swflMaginH
        '
        Me.swflMaginH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflMaginH.AutoSize = True
        Me.swflMaginH.Location = New System.Drawing.Point(3, 6)
        Me.swflMaginH.Name = "swflMaginH"
        Me.swflMaginH.Size = New System.Drawing.Size(71, 13)
        Me.swflMaginH.TabIndex = 1
        Me.swflMaginH.Text = "Marges Haut:"
        '
        'swflMaginB
        '
        Me.swflMaginB.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflMaginB.AutoSize = True
        Me.swflMaginB.Location = New System.Drawing.Point(186, 6)
        Me.swflMaginB.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.swflMaginB.Name = "swflMaginB"
        Me.swflMaginB.Size = New System.Drawing.Size(28, 13)
        Me.swflMaginB.TabIndex = 2
        Me.swflMaginB.Text = "Bas:"
        '
        'swflMaginG
        '
        Me.swflMaginG.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflMaginG.AutoSize = True
        Me.swflMaginG.Location = New System.Drawing.Point(326, 6)
        Me.swflMaginG.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.swflMaginG.Name = "swflMaginG"
        Me.swflMaginG.Size = New System.Drawing.Size(48, 13)
        Me.swflMaginG.TabIndex = 7
        Me.swflMaginG.Text = "Gauche:"
        '
        'swflMaginD
        '
        Me.swflMaginD.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflMaginD.AutoSize = True
        Me.swflMaginD.Location = New System.Drawing.Point(486, 6)
        Me.swflMaginD.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.swflMaginD.Name = "swflMaginD"
        Me.swflMaginD.Size = New System.Drawing.Size(38, 13)
        Me.swflMaginD.TabIndex = 8
        Me.swflMaginD.Text = "Droite:"
        '
        'swftxtMarginH
        '
        Me.swftxtMarginH.DecimalPlaces = 4
        Me.swftxtMarginH.Location = New System.Drawing.Point(80, 3)
        Me.swftxtMarginH.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.swftxtMarginH.Name = "swftxtMarginH"
        Me.swftxtMarginH.Size = New System.Drawing.Size(88, 20)
        Me.swftxtMarginH.TabIndex = 9
        '
        'tlpDraftSight
        '
        Me.tlpDraftSight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpDraftSight.ColumnCount = 2
        Me.tlpDraftSight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDraftSight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDraftSight.Controls.Add(Me.swfbTamponParam, 1, 1)
        Me.tlpDraftSight.Controls.Add(Me.swfcbDraftUseStyle, 0, 2)
        Me.tlpDraftSight.Controls.Add(Me.swfcbDraftPPP, 0, 3)
        Me.tlpDraftSight.Controls.Add(Me.swfcbLayerStyleName, 1, 2)
        Me.tlpDraftSight.Controls.Add(Me.swftxtDraftPPP, 1, 3)
        Me.tlpDraftSight.Controls.Add(Me.swfcbDraftUseLayerPDF, 0, 4)
        Me.tlpDraftSight.Controls.Add(Me.swfAddTamponLayout, 0, 1)
        Me.tlpDraftSight.Controls.Add(Me.swfcbMonochome, 0, 0)
        Me.tlpDraftSight.Location = New System.Drawing.Point(0, 1)
        Me.tlpDraftSight.Name = "tlpDraftSight"
        Me.tlpDraftSight.RowCount = 5
        Me.tlpDraftSight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.tlpDraftSight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpDraftSight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpDraftSight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpDraftSight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpDraftSight.Size = New System.Drawing.Size(633, 107)
        Me.tlpDraftSight.TabIndex = 106
        '
        'swfbTamponParam
        '
        Me.swfbTamponParam.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfbTamponParam.Image = CType(resources.GetObject("swfbTamponParam.Image"), System.Drawing.Image)
        Me.swfbTamponParam.Location = New System.Drawing.Point(239, 1)
        Me.swfbTamponParam.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.swfbTamponParam.Name = "swfbTamponParam"
        Me.swfbTamponParam.Size = New System.Drawing.Size(33, 24)
        Me.swfbTamponParam.TabIndex = 65
        Me.swfbTamponParam.UseVisualStyleBackColor = True
        '
        'swfcbDraftUseStyle
        '
        Me.swfcbDraftUseStyle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbDraftUseStyle.AutoSize = True
        Me.swfcbDraftUseStyle.Location = New System.Drawing.Point(3, 30)
        Me.swfcbDraftUseStyle.Name = "swfcbDraftUseStyle"
        Me.swfcbDraftUseStyle.Size = New System.Drawing.Size(196, 17)
        Me.swfcbDraftUseStyle.TabIndex = 107
        Me.swfcbDraftUseStyle.Text = "Utiliser la table de style d'impression:"
        Me.swfcbDraftUseStyle.UseVisualStyleBackColor = True
        '
        'swfcbDraftPPP
        '
        Me.swfcbDraftPPP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbDraftPPP.AutoSize = True
        Me.swfcbDraftPPP.Location = New System.Drawing.Point(3, 56)
        Me.swfcbDraftPPP.Name = "swfcbDraftPPP"
        Me.swfcbDraftPPP.Size = New System.Drawing.Size(230, 17)
        Me.swfcbDraftPPP.TabIndex = 107
        Me.swfcbDraftPPP.Text = "Personnaliser la résolution de bitmap   PPP:"
        Me.swfcbDraftPPP.UseVisualStyleBackColor = True
        '
        'swfcbLayerStyleName
        '
        Me.swfcbLayerStyleName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbLayerStyleName.FormattingEnabled = True
        Me.swfcbLayerStyleName.Items.AddRange(New Object() {"default.ctb", "fill Patterns.ctb", "Grayscale.ctb", "Screening 100%.ctb", "Screening 25%.ctb", "Screening 50%.ctb", "Screening 75%.ctb", "monochrome.ctb"})
        Me.swfcbLayerStyleName.Location = New System.Drawing.Point(239, 29)
        Me.swfcbLayerStyleName.Name = "swfcbLayerStyleName"
        Me.swfcbLayerStyleName.Size = New System.Drawing.Size(391, 21)
        Me.swfcbLayerStyleName.TabIndex = 103
        '
        'swftxtDraftPPP
        '
        Me.swftxtDraftPPP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swftxtDraftPPP.Location = New System.Drawing.Point(239, 55)
        Me.swftxtDraftPPP.Name = "swftxtDraftPPP"
        Me.swftxtDraftPPP.Size = New System.Drawing.Size(100, 20)
        Me.swftxtDraftPPP.TabIndex = 108
        '
        'swfcbDraftUseLayerPDF
        '
        Me.swfcbDraftUseLayerPDF.AutoSize = True
        Me.swfcbDraftUseLayerPDF.Location = New System.Drawing.Point(3, 84)
        Me.swfcbDraftUseLayerPDF.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.swfcbDraftUseLayerPDF.Name = "swfcbDraftUseLayerPDF"
        Me.swfcbDraftUseLayerPDF.Size = New System.Drawing.Size(213, 17)
        Me.swfcbDraftUseLayerPDF.TabIndex = 109
        Me.swfcbDraftUseLayerPDF.Text = "Utiliser des calques dans un fichier PDF"
        Me.swfcbDraftUseLayerPDF.UseVisualStyleBackColor = True
        '
        'swfAddTamponLayout
        '
        Me.swfAddTamponLayout.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfAddTamponLayout.AutoSize = True
        Me.swfAddTamponLayout.Location = New System.Drawing.Point(3, 4)
        Me.swfAddTamponLayout.Name = "swfAddTamponLayout"
        Me.swfAddTamponLayout.Size = New System.Drawing.Size(216, 17)
        Me.swfAddTamponLayout.TabIndex = 104
        Me.swfAddTamponLayout.Text = "Inserer un tampon sur les mises en plans"
        Me.swfAddTamponLayout.UseVisualStyleBackColor = True
        '
        'swfcbMonochome
        '
        Me.swfcbMonochome.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbMonochome.AutoSize = True
        Me.swfcbMonochome.Location = New System.Drawing.Point(3, 3)
        Me.swfcbMonochome.Name = "swfcbMonochome"
        Me.swfcbMonochome.Size = New System.Drawing.Size(132, 1)
        Me.swfcbMonochome.TabIndex = 100
        Me.swfcbMonochome.Text = "Export en noir et blanc"
        Me.swfcbMonochome.UseVisualStyleBackColor = True
        '
        'PanelAutoCAD
        '
        Me.PanelAutoCAD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelAutoCAD.Controls.Add(Me.TableLayoutPanel16)
        Me.PanelAutoCAD.Location = New System.Drawing.Point(3, 116)
        Me.PanelAutoCAD.Name = "PanelAutoCAD"
        Me.PanelAutoCAD.Size = New System.Drawing.Size(631, 58)
        Me.PanelAutoCAD.TabIndex = 103
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.swfcbStylePrint, 1, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.swflTraceurDWG, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.swfcbTraceur, 1, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.swflStyleDWG, 0, 1)
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(8, 3)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 2
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(620, 50)
        Me.TableLayoutPanel16.TabIndex = 105
        '
        'swfcbStylePrint
        '
        Me.swfcbStylePrint.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbStylePrint.FormattingEnabled = True
        Me.swfcbStylePrint.Items.AddRange(New Object() {"acad.ctb", "acad.stb", "monochrome.ctb", "monochrome.stb"})
        Me.swfcbStylePrint.Location = New System.Drawing.Point(151, 28)
        Me.swfcbStylePrint.Name = "swfcbStylePrint"
        Me.swfcbStylePrint.Size = New System.Drawing.Size(250, 21)
        Me.swfcbStylePrint.TabIndex = 103
        '
        'swflTraceurDWG
        '
        Me.swflTraceurDWG.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflTraceurDWG.AutoSize = True
        Me.swflTraceurDWG.Location = New System.Drawing.Point(3, 6)
        Me.swflTraceurDWG.Name = "swflTraceurDWG"
        Me.swflTraceurDWG.Size = New System.Drawing.Size(142, 13)
        Me.swflTraceurDWG.TabIndex = 102
        Me.swflTraceurDWG.Text = "Nom de l'imprimante/traceur:"
        '
        'swfcbTraceur
        '
        Me.swfcbTraceur.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbTraceur.FormattingEnabled = True
        Me.swfcbTraceur.Items.AddRange(New Object() {"DWG To PDF.pc3"})
        Me.swfcbTraceur.Location = New System.Drawing.Point(151, 3)
        Me.swfcbTraceur.Name = "swfcbTraceur"
        Me.swfcbTraceur.Size = New System.Drawing.Size(250, 21)
        Me.swfcbTraceur.TabIndex = 103
        '
        'swflStyleDWG
        '
        Me.swflStyleDWG.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflStyleDWG.AutoSize = True
        Me.swflStyleDWG.Location = New System.Drawing.Point(3, 31)
        Me.swflStyleDWG.Name = "swflStyleDWG"
        Me.swflStyleDWG.Size = New System.Drawing.Size(135, 13)
        Me.swflStyleDWG.TabIndex = 102
        Me.swflStyleDWG.Text = "Choix du style d'impression:"
        '
        'swfupPaper
        '
        Me.swfupPaper.AlwaysRefresh = True
        Me.swfupPaper.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swfupPaper.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupPaper.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupPaper.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupPaper.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupPaper.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupPaper.BorderWidht = 1
        Me.swfupPaper.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.swfupPaper.Controls.Add(Me.swfupManuel)
        Me.swfupPaper.Controls.Add(Me.swfupVar)
        Me.swfupPaper.Controls.Add(Me.swfupAuto)
        Me.swfupPaper.Expand = True
        Me.swfupPaper.ExpandHight = 200
        Me.swfupPaper.ForeColor = System.Drawing.Color.Black
        Me.swfupPaper.Location = New System.Drawing.Point(3, 336)
        Me.swfupPaper.Name = "swfupPaper"
        Me.swfupPaper.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rounded
        Me.swfupPaper.ShowHighlight = False
        Me.swfupPaper.Size = New System.Drawing.Size(640, 256)
        Me.swfupPaper.StepLine = 15
        Me.swfupPaper.TabIndex = 99
        Me.swfupPaper.Tag = "Auto"
        Me.swfupPaper.Text = "Format du papier"
        Me.swfupPaper.Title = "Format du papier"
        Me.swfupPaper.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupPaper.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfupManuel
        '
        Me.swfupManuel.AlwaysRefresh = True
        Me.swfupManuel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupManuel.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupManuel.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupManuel.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupManuel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupManuel.BorderWidht = 1
        Me.swfupManuel.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.swfupManuel.Controls.Add(Me.swfrbManuel)
        Me.swfupManuel.Controls.Add(Me.swpManuel)
        Me.swfupManuel.Expand = False
        Me.swfupManuel.ExpandHight = 98
        Me.swfupManuel.ForeColor = System.Drawing.Color.Black
        Me.swfupManuel.Location = New System.Drawing.Point(3, 31)
        Me.swfupManuel.Name = "swfupManuel"
        Me.swfupManuel.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RectRounded
        Me.swfupManuel.ShowHighlight = False
        Me.swfupManuel.Size = New System.Drawing.Size(633, 25)
        Me.swfupManuel.StepLine = 8
        Me.swfupManuel.TabIndex = 63
        Me.swfupManuel.Title = ""
        Me.swfupManuel.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupManuel.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfrbManuel
        '
        Me.swfrbManuel.AutoSize = True
        Me.swfrbManuel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbManuel.Location = New System.Drawing.Point(3, 1)
        Me.swfrbManuel.Name = "swfrbManuel"
        Me.swfrbManuel.Size = New System.Drawing.Size(79, 24)
        Me.swfrbManuel.TabIndex = 60
        Me.swfrbManuel.TabStop = True
        Me.swfrbManuel.Text = "Manuel"
        Me.swfrbManuel.UseVisualStyleBackColor = True
        '
        'swpManuel
        '
        Me.swpManuel.Controls.Add(Me.TableLayoutPanel19)
        Me.swpManuel.Controls.Add(Me.TableLayoutPanel12)
        Me.swpManuel.Location = New System.Drawing.Point(28, 26)
        Me.swpManuel.Name = "swpManuel"
        Me.swpManuel.Size = New System.Drawing.Size(475, 69)
        Me.swpManuel.TabIndex = 61
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.swfcbFormat, 1, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(9, 3)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(460, 30)
        Me.TableLayoutPanel19.TabIndex = 62
        '
        'swfcbFormat
        '
        Me.swfcbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormat.FormattingEnabled = True
        Me.swfcbFormat.Location = New System.Drawing.Point(65, 3)
        Me.swfcbFormat.Name = "swfcbFormat"
        Me.swfcbFormat.Size = New System.Drawing.Size(161, 21)
        Me.swfcbFormat.TabIndex = 58
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Standard :"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel12.ColumnCount = 4
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label13, 2, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.swftxtHaut, 3, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.swftxtLarg, 1, 0)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(9, 31)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(460, 30)
        Me.TableLayoutPanel12.TabIndex = 60
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(232, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Hauteur :"
        '
        'swftxtHaut
        '
        Me.swftxtHaut.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtHaut.Location = New System.Drawing.Point(289, 5)
        Me.swftxtHaut.Name = "swftxtHaut"
        Me.swftxtHaut.Size = New System.Drawing.Size(168, 20)
        Me.swftxtHaut.TabIndex = 59
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Largeur :"
        '
        'swftxtLarg
        '
        Me.swftxtLarg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtLarg.Location = New System.Drawing.Point(58, 5)
        Me.swftxtLarg.Name = "swftxtLarg"
        Me.swftxtLarg.Size = New System.Drawing.Size(168, 20)
        Me.swftxtLarg.TabIndex = 59
        '
        'swfupVar
        '
        Me.swfupVar.AlwaysRefresh = True
        Me.swfupVar.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupVar.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupVar.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupVar.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupVar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupVar.BorderWidht = 1
        Me.swfupVar.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.swfupVar.Controls.Add(Me.swfrbVariable)
        Me.swfupVar.Controls.Add(Me.swfpVAR)
        Me.swfupVar.Expand = False
        Me.swfupVar.ExpandHight = 140
        Me.swfupVar.ForeColor = System.Drawing.Color.Black
        Me.swfupVar.Location = New System.Drawing.Point(3, 66)
        Me.swfupVar.Name = "swfupVar"
        Me.swfupVar.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RectRounded
        Me.swfupVar.ShowHighlight = False
        Me.swfupVar.Size = New System.Drawing.Size(633, 27)
        Me.swfupVar.StepLine = 8
        Me.swfupVar.TabIndex = 64
        Me.swfupVar.Text = "Title"
        Me.swfupVar.Title = "Title"
        Me.swfupVar.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupVar.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfrbVariable
        '
        Me.swfrbVariable.AutoSize = True
        Me.swfrbVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbVariable.Location = New System.Drawing.Point(3, 1)
        Me.swfrbVariable.Name = "swfrbVariable"
        Me.swfrbVariable.Size = New System.Drawing.Size(191, 24)
        Me.swfrbVariable.TabIndex = 60
        Me.swfrbVariable.TabStop = True
        Me.swfrbVariable.Text = "Défini par des variables"
        Me.swfrbVariable.UseVisualStyleBackColor = True
        '
        'swfpVAR
        '
        Me.swfpVAR.Controls.Add(Me.TableLayoutPanel11)
        Me.swfpVAR.Controls.Add(Me.swfbHeightWith)
        Me.swfpVAR.Controls.Add(Me.swfbCorrespondanceVar)
        Me.swfpVAR.Controls.Add(Me.TableLayoutPanel9)
        Me.swfpVAR.Controls.Add(Me.TableLayoutPanel10)
        Me.swfpVAR.Location = New System.Drawing.Point(37, 29)
        Me.swfpVAR.Name = "swfpVAR"
        Me.swfpVAR.Size = New System.Drawing.Size(584, 106)
        Me.swfpVAR.TabIndex = 62
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.swfcbByDefault, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.swflDefault, 0, 0)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(31, 75)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(547, 28)
        Me.TableLayoutPanel11.TabIndex = 68
        '
        'swfcbByDefault
        '
        Me.swfcbByDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbByDefault.FormattingEnabled = True
        Me.swfcbByDefault.Location = New System.Drawing.Point(286, 3)
        Me.swfcbByDefault.Name = "swfcbByDefault"
        Me.swfcbByDefault.Size = New System.Drawing.Size(167, 21)
        Me.swfcbByDefault.TabIndex = 65
        '
        'swflDefault
        '
        Me.swflDefault.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflDefault.AutoSize = True
        Me.swflDefault.Location = New System.Drawing.Point(3, 7)
        Me.swflDefault.Name = "swflDefault"
        Me.swflDefault.Size = New System.Drawing.Size(277, 13)
        Me.swflDefault.TabIndex = 64
        Me.swflDefault.Text = "Format par défaut si il n'y a pas d'indication dans le plan : "
        '
        'swfbHeightWith
        '
        Me.swfbHeightWith.AutoSize = True
        Me.swfbHeightWith.Location = New System.Drawing.Point(6, 3)
        Me.swfbHeightWith.Name = "swfbHeightWith"
        Me.swfbHeightWith.Size = New System.Drawing.Size(104, 17)
        Me.swfbHeightWith.TabIndex = 4
        Me.swfbHeightWith.TabStop = True
        Me.swfbHeightWith.Text = "Largeur/Hauteur"
        Me.swfbHeightWith.UseVisualStyleBackColor = True
        '
        'swfbCorrespondanceVar
        '
        Me.swfbCorrespondanceVar.AutoSize = True
        Me.swfbCorrespondanceVar.Location = New System.Drawing.Point(6, 40)
        Me.swfbCorrespondanceVar.Name = "swfbCorrespondanceVar"
        Me.swfbCorrespondanceVar.Size = New System.Drawing.Size(141, 17)
        Me.swfbCorrespondanceVar.TabIndex = 4
        Me.swfbCorrespondanceVar.TabStop = True
        Me.swfbCorrespondanceVar.Text = "Correspondance de nom"
        Me.swfbCorrespondanceVar.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel9.ColumnCount = 4
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label115, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.swfcbVarLarg, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.swfcbVarHaut, 3, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Label113, 2, 0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(174, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(409, 28)
        Me.TableLayoutPanel9.TabIndex = 66
        '
        'Label115
        '
        Me.Label115.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(3, 7)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(46, 13)
        Me.Label115.TabIndex = 1
        Me.Label115.Text = "Largeur:"
        '
        'swfcbVarLarg
        '
        Me.swfcbVarLarg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVarLarg.FormattingEnabled = True
        Me.swfcbVarLarg.Location = New System.Drawing.Point(55, 3)
        Me.swfcbVarLarg.Name = "swfcbVarLarg"
        Me.swfcbVarLarg.Size = New System.Drawing.Size(145, 21)
        Me.swfcbVarLarg.TabIndex = 3
        '
        'swfcbVarHaut
        '
        Me.swfcbVarHaut.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVarHaut.FormattingEnabled = True
        Me.swfcbVarHaut.Location = New System.Drawing.Point(260, 3)
        Me.swfcbVarHaut.Name = "swfcbVarHaut"
        Me.swfcbVarHaut.Size = New System.Drawing.Size(146, 21)
        Me.swfcbVarHaut.TabIndex = 3
        '
        'Label113
        '
        Me.Label113.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(206, 7)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(48, 13)
        Me.Label113.TabIndex = 2
        Me.Label113.Text = "Hauteur:"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.swflNameFormat, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.swfcbVarCorr, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.swfOptionsSW, 2, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(174, 38)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(341, 34)
        Me.TableLayoutPanel10.TabIndex = 67
        '
        'swflNameFormat
        '
        Me.swflNameFormat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflNameFormat.AutoSize = True
        Me.swflNameFormat.Location = New System.Drawing.Point(3, 10)
        Me.swflNameFormat.Name = "swflNameFormat"
        Me.swflNameFormat.Size = New System.Drawing.Size(42, 13)
        Me.swflNameFormat.TabIndex = 5
        Me.swflNameFormat.Text = "Format:"
        '
        'swfcbVarCorr
        '
        Me.swfcbVarCorr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVarCorr.FormattingEnabled = True
        Me.swfcbVarCorr.Location = New System.Drawing.Point(51, 6)
        Me.swfcbVarCorr.Name = "swfcbVarCorr"
        Me.swfcbVarCorr.Size = New System.Drawing.Size(248, 21)
        Me.swfcbVarCorr.TabIndex = 6
        '
        'swfOptionsSW
        '
        Me.swfOptionsSW.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfOptionsSW.Image = CType(resources.GetObject("swfOptionsSW.Image"), System.Drawing.Image)
        Me.swfOptionsSW.Location = New System.Drawing.Point(305, 5)
        Me.swfOptionsSW.Name = "swfOptionsSW"
        Me.swfOptionsSW.Size = New System.Drawing.Size(33, 24)
        Me.swfOptionsSW.TabIndex = 7
        Me.swfOptionsSW.UseVisualStyleBackColor = True
        '
        'swfupAuto
        '
        Me.swfupAuto.AlwaysRefresh = True
        Me.swfupAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupAuto.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupAuto.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupAuto.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupAuto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupAuto.BorderWidht = 1
        Me.swfupAuto.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.swfupAuto.Controls.Add(Me.TableLayoutPanel8)
        Me.swfupAuto.Controls.Add(Me.swflAutoInfo)
        Me.swfupAuto.Controls.Add(Me.swfrbAuto)
        Me.swfupAuto.Expand = True
        Me.swfupAuto.ExpandHight = 90
        Me.swfupAuto.ForeColor = System.Drawing.Color.Black
        Me.swfupAuto.Location = New System.Drawing.Point(3, 102)
        Me.swfupAuto.Name = "swfupAuto"
        Me.swfupAuto.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RectRounded
        Me.swfupAuto.ShowHighlight = False
        Me.swfupAuto.Size = New System.Drawing.Size(633, 86)
        Me.swfupAuto.StepLine = 8
        Me.swfupAuto.TabIndex = 65
        Me.swfupAuto.Text = "Title"
        Me.swfupAuto.Title = "Title"
        Me.swfupAuto.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupAuto.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.swflFormatAuto, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(23, 50)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(602, 27)
        Me.TableLayoutPanel8.TabIndex = 66
        '
        'swflFormatAuto
        '
        Me.swflFormatAuto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflFormatAuto.AutoSize = True
        Me.swflFormatAuto.Location = New System.Drawing.Point(3, 7)
        Me.swflFormatAuto.Name = "swflFormatAuto"
        Me.swflFormatAuto.Size = New System.Drawing.Size(277, 13)
        Me.swflFormatAuto.TabIndex = 62
        Me.swflFormatAuto.Text = "Format par défaut si il n'y a pas d'indication dans le plan : "
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.swfbMappingTable)
        Me.Panel1.Controls.Add(Me.swfcbFormatAuto)
        Me.Panel1.Location = New System.Drawing.Point(283, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(319, 27)
        Me.Panel1.TabIndex = 63
        '
        'swfbMappingTable
        '
        Me.swfbMappingTable.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.swfbMappingTable.Image = CType(resources.GetObject("swfbMappingTable.Image"), System.Drawing.Image)
        Me.swfbMappingTable.Location = New System.Drawing.Point(258, 0)
        Me.swfbMappingTable.Name = "swfbMappingTable"
        Me.swfbMappingTable.Size = New System.Drawing.Size(33, 24)
        Me.swfbMappingTable.TabIndex = 64
        Me.swfbMappingTable.UseVisualStyleBackColor = True
        '
        'swfcbFormatAuto
        '
        Me.swfcbFormatAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbFormatAuto.FormattingEnabled = True
        Me.swfcbFormatAuto.Location = New System.Drawing.Point(3, 3)
        Me.swfcbFormatAuto.Name = "swfcbFormatAuto"
        Me.swfcbFormatAuto.Size = New System.Drawing.Size(229, 21)
        Me.swfcbFormatAuto.TabIndex = 63
        '
        'swflAutoInfo
        '
        Me.swflAutoInfo.AutoSize = True
        Me.swflAutoInfo.Location = New System.Drawing.Point(25, 31)
        Me.swflAutoInfo.Name = "swflAutoInfo"
        Me.swflAutoInfo.Size = New System.Drawing.Size(577, 13)
        Me.swflAutoInfo.TabIndex = 61
        Me.swflAutoInfo.Text = "Recherche du format dans les notes du fichier DWG avec les formats possible défin" & _
    "i dans un tableau de correspondance"
        '
        'swfrbAuto
        '
        Me.swfrbAuto.AutoSize = True
        Me.swfrbAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbAuto.Location = New System.Drawing.Point(3, 3)
        Me.swfrbAuto.Name = "swfrbAuto"
        Me.swfrbAuto.Size = New System.Drawing.Size(118, 24)
        Me.swfrbAuto.TabIndex = 60
        Me.swfrbAuto.TabStop = True
        Me.swfrbAuto.Text = "Automatique"
        Me.swfrbAuto.UseVisualStyleBackColor = True
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.UserPanel4)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(1088, 598)
        Me.TabPage14.TabIndex = 4
        Me.TabPage14.Text = "TabPage14"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'UserPanel4
        '
        Me.UserPanel4.AlwaysRefresh = True
        Me.UserPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel4.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel4.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel4.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel4.BorderWidht = 1
        Me.UserPanel4.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.UserPanel4.Controls.Add(Me.Label21)
        Me.UserPanel4.Controls.Add(Me.UserPanel5j)
        Me.UserPanel4.Controls.Add(Me.UserPanel7j)
        Me.UserPanel4.Expand = True
        Me.UserPanel4.ExpandHight = 200
        Me.UserPanel4.ForeColor = System.Drawing.Color.Black
        Me.UserPanel4.Location = New System.Drawing.Point(3, 6)
        Me.UserPanel4.Name = "UserPanel4"
        Me.UserPanel4.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Rounded
        Me.UserPanel4.ShowHighlight = False
        Me.UserPanel4.Size = New System.Drawing.Size(641, 297)
        Me.UserPanel4.StepLine = 15
        Me.UserPanel4.TabIndex = 100
        Me.UserPanel4.Tag = "Auto"
        Me.UserPanel4.Text = "Options d'export PDF"
        Me.UserPanel4.Title = "Options d'export PDF"
        Me.UserPanel4.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel4.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(68, 32)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(427, 13)
        Me.Label21.TabIndex = 65
        Me.Label21.Text = "Option de format d'export PDF pour les fichier autre que les mises en plan SOLIDWO" & _
    "RKS"
        '
        'UserPanel5j
        '
        Me.UserPanel5j.AlwaysRefresh = True
        Me.UserPanel5j.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel5j.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel5j.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel5j.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel5j.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel5j.BorderWidht = 1
        Me.UserPanel5j.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.UserPanel5j.Controls.Add(Me.swfrbEdrwManuel)
        Me.UserPanel5j.Controls.Add(Me.Panel7)
        Me.UserPanel5j.Expand = False
        Me.UserPanel5j.ExpandHight = 98
        Me.UserPanel5j.ForeColor = System.Drawing.Color.Black
        Me.UserPanel5j.Location = New System.Drawing.Point(3, 51)
        Me.UserPanel5j.Name = "UserPanel5j"
        Me.UserPanel5j.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RectRounded
        Me.UserPanel5j.ShowHighlight = False
        Me.UserPanel5j.Size = New System.Drawing.Size(633, 103)
        Me.UserPanel5j.StepLine = 8
        Me.UserPanel5j.TabIndex = 63
        Me.UserPanel5j.Title = ""
        Me.UserPanel5j.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel5j.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfrbEdrwManuel
        '
        Me.swfrbEdrwManuel.AutoSize = True
        Me.swfrbEdrwManuel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbEdrwManuel.Location = New System.Drawing.Point(28, 1)
        Me.swfrbEdrwManuel.Name = "swfrbEdrwManuel"
        Me.swfrbEdrwManuel.Size = New System.Drawing.Size(79, 24)
        Me.swfrbEdrwManuel.TabIndex = 60
        Me.swfrbEdrwManuel.TabStop = True
        Me.swfrbEdrwManuel.Text = "Manuel"
        Me.swfrbEdrwManuel.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.TableLayoutPanel20)
        Me.Panel7.Controls.Add(Me.TableLayoutPanel21)
        Me.Panel7.Location = New System.Drawing.Point(28, 26)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(475, 69)
        Me.Panel7.TabIndex = 61
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.ColumnCount = 2
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.swfcbEdrwFormat, 1, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(9, 3)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(460, 30)
        Me.TableLayoutPanel20.TabIndex = 62
        '
        'swfcbEdrwFormat
        '
        Me.swfcbEdrwFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbEdrwFormat.FormattingEnabled = True
        Me.swfcbEdrwFormat.Location = New System.Drawing.Point(65, 3)
        Me.swfcbEdrwFormat.Name = "swfcbEdrwFormat"
        Me.swfcbEdrwFormat.Size = New System.Drawing.Size(161, 21)
        Me.swfcbEdrwFormat.TabIndex = 58
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Standard :"
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel21.ColumnCount = 4
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.Label12, 2, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.swfedrwtxtHaut, 3, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.swfedrwtxtLarg, 1, 0)
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(9, 31)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 1
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(460, 30)
        Me.TableLayoutPanel21.TabIndex = 60
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(232, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Hauteur :"
        '
        'swfedrwtxtHaut
        '
        Me.swfedrwtxtHaut.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfedrwtxtHaut.Location = New System.Drawing.Point(289, 5)
        Me.swfedrwtxtHaut.Name = "swfedrwtxtHaut"
        Me.swfedrwtxtHaut.Size = New System.Drawing.Size(168, 20)
        Me.swfedrwtxtHaut.TabIndex = 59
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Largeur :"
        '
        'swfedrwtxtLarg
        '
        Me.swfedrwtxtLarg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfedrwtxtLarg.Location = New System.Drawing.Point(58, 5)
        Me.swfedrwtxtLarg.Name = "swfedrwtxtLarg"
        Me.swfedrwtxtLarg.Size = New System.Drawing.Size(168, 20)
        Me.swfedrwtxtLarg.TabIndex = 59
        '
        'UserPanel7j
        '
        Me.UserPanel7j.AlwaysRefresh = True
        Me.UserPanel7j.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel7j.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel7j.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel7j.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel7j.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel7j.BorderWidht = 1
        Me.UserPanel7j.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.UserPanel7j.Controls.Add(Me.swfrbEdwVariable)
        Me.UserPanel7j.Controls.Add(Me.Panel8)
        Me.UserPanel7j.Expand = False
        Me.UserPanel7j.ExpandHight = 140
        Me.UserPanel7j.ForeColor = System.Drawing.Color.Black
        Me.UserPanel7j.Location = New System.Drawing.Point(3, 160)
        Me.UserPanel7j.Name = "UserPanel7j"
        Me.UserPanel7j.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RectRounded
        Me.UserPanel7j.ShowHighlight = False
        Me.UserPanel7j.Size = New System.Drawing.Size(633, 132)
        Me.UserPanel7j.StepLine = 8
        Me.UserPanel7j.TabIndex = 64
        Me.UserPanel7j.Text = "Title"
        Me.UserPanel7j.Title = "Title"
        Me.UserPanel7j.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel7j.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'swfrbEdwVariable
        '
        Me.swfrbEdwVariable.AutoSize = True
        Me.swfrbEdwVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbEdwVariable.Location = New System.Drawing.Point(27, 3)
        Me.swfrbEdwVariable.Name = "swfrbEdwVariable"
        Me.swfrbEdwVariable.Size = New System.Drawing.Size(191, 24)
        Me.swfrbEdwVariable.TabIndex = 60
        Me.swfrbEdwVariable.TabStop = True
        Me.swfrbEdwVariable.Text = "Défini par des variables"
        Me.swfrbEdwVariable.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.TableLayoutPanel22)
        Me.Panel8.Controls.Add(Me.swfbEdrwHeightWith)
        Me.Panel8.Controls.Add(Me.swfbEdrwCorrespondanceVar)
        Me.Panel8.Controls.Add(Me.TableLayoutPanel23)
        Me.Panel8.Controls.Add(Me.TableLayoutPanel24)
        Me.Panel8.Location = New System.Drawing.Point(37, 29)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(584, 106)
        Me.Panel8.TabIndex = 62
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.ColumnCount = 2
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.swfcbedrwByDefault, 1, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(31, 75)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.RowCount = 1
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(547, 28)
        Me.TableLayoutPanel22.TabIndex = 68
        Me.TableLayoutPanel22.Visible = False
        '
        'swfcbedrwByDefault
        '
        Me.swfcbedrwByDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbedrwByDefault.FormattingEnabled = True
        Me.swfcbedrwByDefault.Location = New System.Drawing.Point(286, 3)
        Me.swfcbedrwByDefault.Name = "swfcbedrwByDefault"
        Me.swfcbedrwByDefault.Size = New System.Drawing.Size(167, 21)
        Me.swfcbedrwByDefault.TabIndex = 65
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(277, 13)
        Me.Label17.TabIndex = 64
        Me.Label17.Text = "Format par défaut si il n'y a pas d'indication dans le plan : "
        '
        'swfbEdrwHeightWith
        '
        Me.swfbEdrwHeightWith.AutoSize = True
        Me.swfbEdrwHeightWith.Location = New System.Drawing.Point(6, 6)
        Me.swfbEdrwHeightWith.Name = "swfbEdrwHeightWith"
        Me.swfbEdrwHeightWith.Size = New System.Drawing.Size(104, 17)
        Me.swfbEdrwHeightWith.TabIndex = 4
        Me.swfbEdrwHeightWith.TabStop = True
        Me.swfbEdrwHeightWith.Text = "Largeur/Hauteur"
        Me.swfbEdrwHeightWith.UseVisualStyleBackColor = True
        '
        'swfbEdrwCorrespondanceVar
        '
        Me.swfbEdrwCorrespondanceVar.AutoSize = True
        Me.swfbEdrwCorrespondanceVar.Location = New System.Drawing.Point(6, 43)
        Me.swfbEdrwCorrespondanceVar.Name = "swfbEdrwCorrespondanceVar"
        Me.swfbEdrwCorrespondanceVar.Size = New System.Drawing.Size(141, 17)
        Me.swfbEdrwCorrespondanceVar.TabIndex = 4
        Me.swfbEdrwCorrespondanceVar.TabStop = True
        Me.swfbEdrwCorrespondanceVar.Text = "Correspondance de nom"
        Me.swfbEdrwCorrespondanceVar.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel23.ColumnCount = 4
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.swfcbEdrwVarLarg, 1, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.swfcbEdrwVarHaut, 3, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Label19, 2, 0)
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(174, 3)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 1
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(409, 28)
        Me.TableLayoutPanel23.TabIndex = 66
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Largeur:"
        '
        'swfcbEdrwVarLarg
        '
        Me.swfcbEdrwVarLarg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbEdrwVarLarg.FormattingEnabled = True
        Me.swfcbEdrwVarLarg.Location = New System.Drawing.Point(55, 3)
        Me.swfcbEdrwVarLarg.Name = "swfcbEdrwVarLarg"
        Me.swfcbEdrwVarLarg.Size = New System.Drawing.Size(145, 21)
        Me.swfcbEdrwVarLarg.TabIndex = 3
        '
        'swfcbEdrwVarHaut
        '
        Me.swfcbEdrwVarHaut.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbEdrwVarHaut.FormattingEnabled = True
        Me.swfcbEdrwVarHaut.Location = New System.Drawing.Point(260, 3)
        Me.swfcbEdrwVarHaut.Name = "swfcbEdrwVarHaut"
        Me.swfcbEdrwVarHaut.Size = New System.Drawing.Size(146, 21)
        Me.swfcbEdrwVarHaut.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(206, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Hauteur:"
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.ColumnCount = 3
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    End Sub

End Class
End Namespace
