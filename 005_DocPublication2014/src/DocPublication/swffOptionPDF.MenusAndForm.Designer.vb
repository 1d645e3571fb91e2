Namespace DocPublication
Partial Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffOptionPDF))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel24.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.swfcbEdrwVarCorr, 1, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.swfOptionsedrwFormat, 2, 0)
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(174, 38)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(341, 34)
        Me.TableLayoutPanel24.TabIndex = 67
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(42, 13)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Format:"
        '
        'swfcbEdrwVarCorr
        '
        Me.swfcbEdrwVarCorr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbEdrwVarCorr.FormattingEnabled = True
        Me.swfcbEdrwVarCorr.Location = New System.Drawing.Point(51, 6)
        Me.swfcbEdrwVarCorr.Name = "swfcbEdrwVarCorr"
        Me.swfcbEdrwVarCorr.Size = New System.Drawing.Size(248, 21)
        Me.swfcbEdrwVarCorr.TabIndex = 6
        '
        'swfOptionsedrwFormat
        '
        Me.swfOptionsedrwFormat.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.swfOptionsedrwFormat.Image = CType(resources.GetObject("swfOptionsedrwFormat.Image"), System.Drawing.Image)
        Me.swfOptionsedrwFormat.Location = New System.Drawing.Point(305, 5)
        Me.swfOptionsedrwFormat.Name = "swfOptionsedrwFormat"
        Me.swfOptionsedrwFormat.Size = New System.Drawing.Size(33, 24)
        Me.swfOptionsedrwFormat.TabIndex = 7
        Me.swfOptionsedrwFormat.UseVisualStyleBackColor = True
        '
        'swfcmsFormat
        '
        Me.swfcmsFormat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDeselectAll})
        Me.swfcmsFormat.Name = "swfcmsFormat"
        Me.swfcmsFormat.Size = New System.Drawing.Size(178, 26)
        '
        'tsmiDeselectAll
        '
        Me.tsmiDeselectAll.Name = "tsmiDeselectAll"
        Me.tsmiDeselectAll.Size = New System.Drawing.Size(177, 22)
        Me.tsmiDeselectAll.Text = "Tout déselectionner"
        '
        'swfcdDocumentColor
        '
        Me.swfcdDocumentColor.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'swfcmsListing
        '
        Me.swfcmsListing.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swfcmsListing_SaveList, Me.swfcmsListing_LoadList, Me.ToolStripSeparator2, Me.swfcmsRestartSW, Me.ToolStripSeparator1, Me.swfcmsListing_AllSelect, Me.swfcmsListing_Clear, Me.swfcmsListing_Copy, Me.swfcmsListing_Groups})
        Me.swfcmsListing.Name = "swfcmsListing"
        Me.swfcmsListing.Size = New System.Drawing.Size(260, 170)
        '
        'swfcmsListing_SaveList
        '
        Me.swfcmsListing_SaveList.Image = CType(resources.GetObject("swfcmsListing_SaveList.Image"), System.Drawing.Image)
        Me.swfcmsListing_SaveList.Name = "swfcmsListing_SaveList"
        Me.swfcmsListing_SaveList.Size = New System.Drawing.Size(259, 22)
        Me.swfcmsListing_SaveList.Text = "Enregistrer la liste de fichiers sous..."
        '
        'swfcmsListing_LoadList
        '
        Me.swfcmsListing_LoadList.Image = CType(resources.GetObject("swfcmsListing_LoadList.Image"), System.Drawing.Image)
        Me.swfcmsListing_LoadList.Name = "swfcmsListing_LoadList"
        Me.swfcmsListing_LoadList.Size = New System.Drawing.Size(259, 22)
        Me.swfcmsListing_LoadList.Text = "Charger une liste de fichiers"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(256, 6)
        '
        'swfcmsRestartSW
        '
        Me.swfcmsRestartSW.Name = "swfcmsRestartSW"
        Me.swfcmsRestartSW.Size = New System.Drawing.Size(259, 22)
        Me.swfcmsRestartSW.Text = "Insérer un redémarrage SolidWorks"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(256, 6)
        '
        'swfcmsListing_AllSelect
        '
        Me.swfcmsListing_AllSelect.Name = "swfcmsListing_AllSelect"
        Me.swfcmsListing_AllSelect.Size = New System.Drawing.Size(259, 22)
        Me.swfcmsListing_AllSelect.Text = "Tout sélectionner"
        '
        'swfcmsListing_Clear
        '
        Me.swfcmsListing_Clear.Image = CType(resources.GetObject("swfcmsListing_Clear.Image"), System.Drawing.Image)
        Me.swfcmsListing_Clear.Name = "swfcmsListing_Clear"
        Me.swfcmsListing_Clear.Size = New System.Drawing.Size(259, 22)
        Me.swfcmsListing_Clear.Text = "Vider la liste"
        '
        'swfcmsListing_Copy
        '
        Me.swfcmsListing_Copy.Image = CType(resources.GetObject("swfcmsListing_Copy.Image"), System.Drawing.Image)
        Me.swfcmsListing_Copy.Name = "swfcmsListing_Copy"
        Me.swfcmsListing_Copy.Size = New System.Drawing.Size(259, 22)
        Me.swfcmsListing_Copy.Text = "Copier dans le presse papier"
        '
        'swfcmsListing_Groups
        '
        Me.swfcmsListing_Groups.Checked = True
        Me.swfcmsListing_Groups.CheckOnClick = True
        Me.swfcmsListing_Groups.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcmsListing_Groups.Name = "swfcmsListing_Groups"
        Me.swfcmsListing_Groups.Size = New System.Drawing.Size(259, 22)
        Me.swfcmsListing_Groups.Text = "Voir les groupements"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.swfpName)
        Me.Panel9.Controls.Add(Me.lNamePrintPDF)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(244, 75)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(572, 32)
        Me.Panel9.TabIndex = 35
        '
        'lNamePrintPDF
        '
        Me.lNamePrintPDF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lNamePrintPDF.AutoSize = True
        Me.lNamePrintPDF.Location = New System.Drawing.Point(6, 9)
        Me.lNamePrintPDF.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lNamePrintPDF.Name = "lNamePrintPDF"
        Me.lNamePrintPDF.Size = New System.Drawing.Size(169, 13)
        Me.lNamePrintPDF.TabIndex = 5
        Me.lNamePrintPDF.Text = "Nom de l'imprimate PDF Windows:"
        '
        'swfpName
        '
        Me.swfpName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpName.Location = New System.Drawing.Point(190, 6)
        Me.swfpName.Name = "swfpName"
        Me.swfpName.Size = New System.Drawing.Size(365, 20)
        Me.swfpName.TabIndex = 27
        '
        'swffOptionPDF
        '
        Me.AcceptButton = Me.swfbOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(1101, 646)
        Me.Controls.Add(Me.swfbOk)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swftbOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffOptionPDF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.swftbOptions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.swftbOffice.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.swupOptionsExcel.ResumeLayout(False)
        Me.swupOptionsExcel.PerformLayout()
        CType(Me.swfupTempoExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage17.ResumeLayout(False)
        Me.swupOptionsWord.ResumeLayout(False)
        Me.swupOptionsWord.PerformLayout()
        Me.swfupWordIncludeOptions.ResumeLayout(False)
        Me.swfupWordIncludeOptions.PerformLayout()
        Me.upWaterMarks.ResumeLayout(False)
        Me.upWaterMarks.PerformLayout()
        Me.swfupWordPDFOptions.ResumeLayout(False)
        Me.swfupWordPDFOptions.PerformLayout()
        Me.TabPage18.ResumeLayout(False)
        Me.upPPTOptions.ResumeLayout(False)
        Me.upPPTOptions.PerformLayout()
        Me.swfupPPTIncludeOptions.ResumeLayout(False)
        Me.swfupPPTIncludeOptions.PerformLayout()
        Me.swfupPPTPDFOptions.ResumeLayout(False)
        Me.swfupPPTPDFOptions.PerformLayout()
        Me.TabPage19.ResumeLayout(False)
        Me.upPublisherOptions.ResumeLayout(False)
        Me.upPubPicture.ResumeLayout(False)
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.swfupPUBIncludeOptions.ResumeLayout(False)
        Me.swfupPUBIncludeOptions.PerformLayout()
        Me.swfupPUBPDFOptions.ResumeLayout(False)
        Me.swfupPUBPDFOptions.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.upVisioOptions.ResumeLayout(False)
        Me.upVisioOptions.PerformLayout()
        Me.upVisioIncludeNoPrint.ResumeLayout(False)
        Me.upVisioIncludeNoPrint.PerformLayout()
        Me.swfupVisioPDFOptions.ResumeLayout(False)
        Me.swfupVisioPDFOptions.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.swftpSettings.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.swgfbGeneral.ResumeLayout(False)
        Me.swgfbGeneral.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.swfupDuringCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.swfnudTempo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudTempoMo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.swgfbExport01.ResumeLayout(False)
        Me.swgfbExport01.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.swgfbExport02.ResumeLayout(False)
        Me.swgfbExport02.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.swgfbExport03.ResumeLayout(False)
        Me.swgfbExport03.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.swfgbMapColors.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.swgfbExport04.ResumeLayout(False)
        Me.swgfbExport04.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.UserPanel6.ResumeLayout(False)
        Me.UserPanel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.swfnudInsertImageRotate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudInsertImageY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudInsertImageX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfpbInsertImagePreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudInsertImageOnSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.pSizePicture.ResumeLayout(False)
        Me.pSizePicture.PerformLayout()
        CType(Me.swfnudInsertImageHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfnudInsertImageWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.UserPanel8.ResumeLayout(False)
        Me.UserPanel2.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.swfpLayer.ResumeLayout(False)
        Me.swfpLayer.PerformLayout()
        Me.UserPanelLayer.ResumeLayout(False)
        Me.UserPanelLayer.PerformLayout()
        CType(Me.swfdgvMappingLayersName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UserPanelLayerPDM.ResumeLayout(False)
        Me.UserPanelLayerPDM.PerformLayout()
        CType(Me.swfdgvMappingVar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UserPanelLayerSW.ResumeLayout(False)
        Me.UserPanelLayerSW.PerformLayout()
        CType(Me.swfdgvLayerSW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.UserPanel3.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.swupOptionsDrafsight.ResumeLayout(False)
        Me.swupOptionsDrafsight.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.upOptionDraftSight.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        CType(Me.swftxtMarginD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swftxtMarginG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swftxtMarginB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swftxtMarginH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpDraftSight.ResumeLayout(False)
        Me.tlpDraftSight.PerformLayout()
        Me.PanelAutoCAD.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.swfupPaper.ResumeLayout(False)
        Me.swfupManuel.ResumeLayout(False)
        Me.swfupManuel.PerformLayout()
        Me.swpManuel.ResumeLayout(False)
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.swfupVar.ResumeLayout(False)
        Me.swfupVar.PerformLayout()
        Me.swfpVAR.ResumeLayout(False)
        Me.swfpVAR.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.swfupAuto.ResumeLayout(False)
        Me.swfupAuto.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.UserPanel4.ResumeLayout(False)
        Me.UserPanel4.PerformLayout()
        Me.UserPanel5j.ResumeLayout(False)
        Me.UserPanel5j.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me.UserPanel7j.ResumeLayout(False)
        Me.UserPanel7j.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        Me.swfcmsFormat.ResumeLayout(False)
        Me.swfcmsListing.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
