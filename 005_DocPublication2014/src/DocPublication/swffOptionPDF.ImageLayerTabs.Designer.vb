Namespace DocPublication
Partial Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(swffOptionPDF))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.swfnudInsertImageRotate)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.swfnudInsertImageY)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.swfnudInsertImageX)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.swfpbInsertImagePreview)
        Me.Panel4.Controls.Add(Me.swfnudInsertImageOnSheet)
        Me.Panel4.Controls.Add(Me.swfrbInsertImageAllSheets)
        Me.Panel4.Controls.Add(Me.swfrbInsertImageOnSheet)
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.pSizePicture)
        Me.Panel4.Location = New System.Drawing.Point(3, 60)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(826, 492)
        Me.Panel4.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 256)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Emplacement"
        '
        'swfnudInsertImageRotate
        '
        Me.swfnudInsertImageRotate.Location = New System.Drawing.Point(22, 318)
        Me.swfnudInsertImageRotate.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.swfnudInsertImageRotate.Name = "swfnudInsertImageRotate"
        Me.swfnudInsertImageRotate.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageRotate.TabIndex = 18
        Me.swfnudInsertImageRotate.Tag = "No translation"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Emplacement"
        '
        'swfnudInsertImageY
        '
        Me.swfnudInsertImageY.Location = New System.Drawing.Point(97, 276)
        Me.swfnudInsertImageY.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.swfnudInsertImageY.Name = "swfnudInsertImageY"
        Me.swfnudInsertImageY.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageY.TabIndex = 16
        Me.swfnudInsertImageY.Tag = "No translation"
        Me.swfnudInsertImageY.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 300)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Rotation"
        '
        'swfnudInsertImageX
        '
        Me.swfnudInsertImageX.Location = New System.Drawing.Point(22, 276)
        Me.swfnudInsertImageX.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.swfnudInsertImageX.Name = "swfnudInsertImageX"
        Me.swfnudInsertImageX.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageX.TabIndex = 15
        Me.swfnudInsertImageX.Tag = "No translation"
        Me.swfnudInsertImageX.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(189, 154)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(130, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Previsualisation de l'image"
        '
        'swfpbInsertImagePreview
        '
        Me.swfpbInsertImagePreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.swfpbInsertImagePreview.Location = New System.Drawing.Point(192, 172)
        Me.swfpbInsertImagePreview.Name = "swfpbInsertImagePreview"
        Me.swfpbInsertImagePreview.Size = New System.Drawing.Size(623, 313)
        Me.swfpbInsertImagePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.swfpbInsertImagePreview.TabIndex = 8
        Me.swfpbInsertImagePreview.TabStop = False
        '
        'swfnudInsertImageOnSheet
        '
        Me.swfnudInsertImageOnSheet.Location = New System.Drawing.Point(192, 3)
        Me.swfnudInsertImageOnSheet.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.swfnudInsertImageOnSheet.Name = "swfnudInsertImageOnSheet"
        Me.swfnudInsertImageOnSheet.Size = New System.Drawing.Size(48, 20)
        Me.swfnudInsertImageOnSheet.TabIndex = 3
        Me.swfnudInsertImageOnSheet.Tag = "No translation"
        Me.swfnudInsertImageOnSheet.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'swfrbInsertImageAllSheets
        '
        Me.swfrbInsertImageAllSheets.AutoSize = True
        Me.swfrbInsertImageAllSheets.Checked = True
        Me.swfrbInsertImageAllSheets.Location = New System.Drawing.Point(22, 26)
        Me.swfrbInsertImageAllSheets.Name = "swfrbInsertImageAllSheets"
        Me.swfrbInsertImageAllSheets.Size = New System.Drawing.Size(124, 17)
        Me.swfrbInsertImageAllSheets.TabIndex = 2
        Me.swfrbInsertImageAllSheets.TabStop = True
        Me.swfrbInsertImageAllSheets.Text = "Sur toutes les feuilles"
        Me.swfrbInsertImageAllSheets.UseVisualStyleBackColor = True
        '
        'swfrbInsertImageOnSheet
        '
        Me.swfrbInsertImageOnSheet.AutoSize = True
        Me.swfrbInsertImageOnSheet.Location = New System.Drawing.Point(22, 3)
        Me.swfrbInsertImageOnSheet.Name = "swfrbInsertImageOnSheet"
        Me.swfrbInsertImageOnSheet.Size = New System.Drawing.Size(140, 17)
        Me.swfrbInsertImageOnSheet.TabIndex = 1
        Me.swfrbInsertImageOnSheet.TabStop = True
        Me.swfrbInsertImageOnSheet.Text = "Uniquement sur la feuille"
        Me.swfrbInsertImageOnSheet.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lbRight)
        Me.Panel2.Controls.Add(Me.lbCenter)
        Me.Panel2.Controls.Add(Me.lbLeft)
        Me.Panel2.Location = New System.Drawing.Point(12, 172)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(207, 81)
        Me.Panel2.TabIndex = 21
        '
        'lbRight
        '
        Me.lbRight.AutoSize = True
        Me.lbRight.Location = New System.Drawing.Point(10, 51)
        Me.lbRight.Name = "lbRight"
        Me.lbRight.Size = New System.Drawing.Size(143, 17)
        Me.lbRight.TabIndex = 5
        Me.lbRight.Text = "Position / en bas a droite"
        Me.lbRight.UseVisualStyleBackColor = True
        '
        'lbCenter
        '
        Me.lbCenter.AutoSize = True
        Me.lbCenter.Location = New System.Drawing.Point(10, 5)
        Me.lbCenter.Name = "lbCenter"
        Me.lbCenter.Size = New System.Drawing.Size(127, 17)
        Me.lbCenter.TabIndex = 4
        Me.lbCenter.Text = "Au centre de la feuille"
        Me.lbCenter.UseVisualStyleBackColor = True
        '
        'lbLeft
        '
        Me.lbLeft.AutoSize = True
        Me.lbLeft.Checked = True
        Me.lbLeft.Location = New System.Drawing.Point(10, 28)
        Me.lbLeft.Name = "lbLeft"
        Me.lbLeft.Size = New System.Drawing.Size(136, 17)
        Me.lbLeft.TabIndex = 3
        Me.lbLeft.TabStop = True
        Me.lbLeft.Text = "Position / Origine feuille"
        Me.lbLeft.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Controls.Add(Me.SettingText)
        Me.Panel5.Controls.Add(Me.UcConcatFileNameNote)
        Me.Panel5.Controls.Add(Me.rbImage)
        Me.Panel5.Controls.Add(Me.rbNote)
        Me.Panel5.Controls.Add(Me.swftbInsertImagePathName)
        Me.Panel5.Controls.Add(Me.swfbInsertImagePathName)
        Me.Panel5.Location = New System.Drawing.Point(12, 49)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(803, 102)
        Me.Panel5.TabIndex = 22
        '
        'SettingText
        '
        Me.SettingText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SettingText.Image = CType(resources.GetObject("SettingText.Image"), System.Drawing.Image)
        Me.SettingText.Location = New System.Drawing.Point(759, 68)
        Me.SettingText.Name = "SettingText"
        Me.SettingText.Size = New System.Drawing.Size(33, 26)
        Me.SettingText.TabIndex = 12
        Me.SettingText.UseVisualStyleBackColor = True
        '
        'UcConcatFileNameNote
        '
        Me.UcConcatFileNameNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileNameNote.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.zreather
        Me.UcConcatFileNameNote.Location = New System.Drawing.Point(24, 69)
        Me.UcConcatFileNameNote.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileNameNote.mcShowFirstSonVar = False
        Me.UcConcatFileNameNote.mcShowFixValue = False
        Me.UcConcatFileNameNote.mcShowListCounter = False
        Me.UcConcatFileNameNote.mcShowPDMVar = False
        Me.UcConcatFileNameNote.mcShowPDMVarFolder = False
        Me.UcConcatFileNameNote.mcShowSysVar = False
        Me.UcConcatFileNameNote.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileNameNote.Name = "UcConcatFileNameNote"
        Me.UcConcatFileNameNote.ShowAddNewFileExtension = False
        Me.UcConcatFileNameNote.ShowConfiguration = False
        Me.UcConcatFileNameNote.ShowLayer = False
        Me.UcConcatFileNameNote.Size = New System.Drawing.Size(731, 30)
        Me.UcConcatFileNameNote.TabIndex = 8
        Me.UcConcatFileNameNote.TextValue = ""
        Me.UcConcatFileNameNote.TextValueWithIDCounter = ""
        '
        'rbImage
        '
        Me.rbImage.AutoSize = True
        Me.rbImage.Checked = True
        Me.rbImage.Location = New System.Drawing.Point(10, 3)
        Me.rbImage.Name = "rbImage"
        Me.rbImage.Size = New System.Drawing.Size(119, 17)
        Me.rbImage.TabIndex = 7
        Me.rbImage.TabStop = True
        Me.rbImage.Text = "Ajouter une image : "
        Me.rbImage.UseVisualStyleBackColor = True
        '
        'rbNote
        '
        Me.rbNote.AutoSize = True
        Me.rbNote.Location = New System.Drawing.Point(10, 51)
        Me.rbNote.Name = "rbNote"
        Me.rbNote.Size = New System.Drawing.Size(54, 17)
        Me.rbNote.TabIndex = 3
        Me.rbNote.Text = "Note: "
        Me.rbNote.UseVisualStyleBackColor = True
        '
        'swftbInsertImagePathName
        '
        Me.swftbInsertImagePathName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbInsertImagePathName.Location = New System.Drawing.Point(24, 25)
        Me.swftbInsertImagePathName.Name = "swftbInsertImagePathName"
        Me.swftbInsertImagePathName.ReadOnly = True
        Me.swftbInsertImagePathName.Size = New System.Drawing.Size(731, 20)
        Me.swftbInsertImagePathName.TabIndex = 6
        '
        'swfbInsertImagePathName
        '
        Me.swfbInsertImagePathName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbInsertImagePathName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbInsertImagePathName.Location = New System.Drawing.Point(764, 22)
        Me.swfbInsertImagePathName.Name = "swfbInsertImagePathName"
        Me.swfbInsertImagePathName.Size = New System.Drawing.Size(28, 24)
        Me.swfbInsertImagePathName.TabIndex = 7
        Me.swfbInsertImagePathName.Tag = "No translation"
        Me.swfbInsertImagePathName.Text = "..."
        '
        'pSizePicture
        '
        Me.pSizePicture.Controls.Add(Me.swfnudInsertImageHeight)
        Me.pSizePicture.Controls.Add(Me.swfnudInsertImageWidth)
        Me.pSizePicture.Controls.Add(Me.swfcbInsertImageRadio)
        Me.pSizePicture.Controls.Add(Me.Label8)
        Me.pSizePicture.Location = New System.Drawing.Point(9, 344)
        Me.pSizePicture.Name = "pSizePicture"
        Me.pSizePicture.Size = New System.Drawing.Size(172, 59)
        Me.pSizePicture.TabIndex = 23
        '
        'swfnudInsertImageHeight
        '
        Me.swfnudInsertImageHeight.Location = New System.Drawing.Point(74, 24)
        Me.swfnudInsertImageHeight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.swfnudInsertImageHeight.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.swfnudInsertImageHeight.Name = "swfnudInsertImageHeight"
        Me.swfnudInsertImageHeight.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageHeight.TabIndex = 13
        Me.swfnudInsertImageHeight.Tag = "No translation"
        Me.swfnudInsertImageHeight.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'swfnudInsertImageWidth
        '
        Me.swfnudInsertImageWidth.Location = New System.Drawing.Point(16, 24)
        Me.swfnudInsertImageWidth.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.swfnudInsertImageWidth.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.swfnudInsertImageWidth.Name = "swfnudInsertImageWidth"
        Me.swfnudInsertImageWidth.Size = New System.Drawing.Size(52, 20)
        Me.swfnudInsertImageWidth.TabIndex = 12
        Me.swfnudInsertImageWidth.Tag = "No translation"
        Me.swfnudInsertImageWidth.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'swfcbInsertImageRadio
        '
        Me.swfcbInsertImageRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.swfcbInsertImageRadio.ImageIndex = 12
        Me.swfcbInsertImageRadio.ImageList = Me.swfilIcones16x16
        Me.swfcbInsertImageRadio.Location = New System.Drawing.Point(132, 22)
        Me.swfcbInsertImageRadio.Name = "swfcbInsertImageRadio"
        Me.swfcbInsertImageRadio.Size = New System.Drawing.Size(24, 24)
        Me.swfcbInsertImageRadio.TabIndex = 11
        Me.swfcbInsertImageRadio.Tag = "No translation"
        Me.swfcbInsertImageRadio.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Taille"
        '
        'swfcbInsertImage
        '
        Me.swfcbInsertImage.AutoSize = True
        Me.swfcbInsertImage.Location = New System.Drawing.Point(12, 37)
        Me.swfcbInsertImage.Name = "swfcbInsertImage"
        Me.swfcbInsertImage.Size = New System.Drawing.Size(216, 17)
        Me.swfcbInsertImage.TabIndex = 0
        Me.swfcbInsertImage.Text = "Inserer un tampon sur les mises en plans"
        Me.swfcbInsertImage.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.UserPanel8)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(832, 555)
        Me.TabPage8.TabIndex = 9
        Me.TabPage8.Text = "Export 3D"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'UserPanel8
        '
        Me.UserPanel8.AlwaysRefresh = True
        Me.UserPanel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel8.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel8.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel8.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel8.BorderWidht = 1
        Me.UserPanel8.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.UserPanel8.Controls.Add(Me.UserPanel2)
        Me.UserPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel8.Expand = True
        Me.UserPanel8.ExpandHight = 200
        Me.UserPanel8.ForeColor = System.Drawing.Color.Black
        Me.UserPanel8.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.UserPanel8.Name = "UserPanel8"
        Me.UserPanel8.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.DottedVertical
        Me.UserPanel8.ShowHighlight = True
        Me.UserPanel8.Size = New System.Drawing.Size(832, 555)
        Me.UserPanel8.StepLine = 15
        Me.UserPanel8.TabIndex = 24
        Me.UserPanel8.Text = "Export 3D"
        Me.UserPanel8.Title = "Export 3D"
        Me.UserPanel8.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel8.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.UserPanel2.Controls.Add(Me.TableLayoutPanel7)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(3, 33)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.DottedHorizontal
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(826, 169)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 25
        Me.UserPanel2.Text = "Option de configuration"
        Me.UserPanel2.Title = "Option de configuration"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.swflConfigInfo, 2, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.swftbNameConfig, 1, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.swfobConfigActive, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.swfobConfigAll, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.swfobConfigFirst, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.swfobConfigName, 0, 2)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(26, 31)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(797, 120)
        Me.TableLayoutPanel7.TabIndex = 26
        '
        'swflConfigInfo
        '
        Me.swflConfigInfo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflConfigInfo.AutoSize = True
        Me.swflConfigInfo.Location = New System.Drawing.Point(636, 68)
        Me.swflConfigInfo.Name = "swflConfigInfo"
        Me.swflConfigInfo.Size = New System.Drawing.Size(158, 13)
        Me.swflConfigInfo.TabIndex = 32
        Me.swflConfigInfo.Text = "Separateur ; et caractère joker *"
        '
        'swftbNameConfig
        '
        Me.swftbNameConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbNameConfig.Enabled = False
        Me.swftbNameConfig.Location = New System.Drawing.Point(152, 65)
        Me.swftbNameConfig.Name = "swftbNameConfig"
        Me.swftbNameConfig.Size = New System.Drawing.Size(478, 20)
        Me.swftbNameConfig.TabIndex = 1
        '
        'swfobConfigActive
        '
        Me.swfobConfigActive.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfobConfigActive.AutoSize = True
        Me.swfobConfigActive.Location = New System.Drawing.Point(3, 6)
        Me.swfobConfigActive.Name = "swfobConfigActive"
        Me.swfobConfigActive.Size = New System.Drawing.Size(120, 17)
        Me.swfobConfigActive.TabIndex = 0
        Me.swfobConfigActive.TabStop = True
        Me.swfobConfigActive.Text = "Configuration Active"
        Me.swfobConfigActive.UseVisualStyleBackColor = True
        '
        'swfobConfigAll
        '
        Me.swfobConfigAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfobConfigAll.AutoSize = True
        Me.swfobConfigAll.Location = New System.Drawing.Point(3, 96)
        Me.swfobConfigAll.Name = "swfobConfigAll"
        Me.swfobConfigAll.Size = New System.Drawing.Size(143, 17)
        Me.swfobConfigAll.TabIndex = 0
        Me.swfobConfigAll.TabStop = True
        Me.swfobConfigAll.Text = "Toutes les configurations"
        Me.swfobConfigAll.UseVisualStyleBackColor = True
        '
        'swfobConfigFirst
        '
        Me.swfobConfigFirst.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfobConfigFirst.AutoSize = True
        Me.swfobConfigFirst.Location = New System.Drawing.Point(3, 36)
        Me.swfobConfigFirst.Name = "swfobConfigFirst"
        Me.swfobConfigFirst.Size = New System.Drawing.Size(130, 17)
        Me.swfobConfigFirst.TabIndex = 0
        Me.swfobConfigFirst.TabStop = True
        Me.swfobConfigFirst.Text = "Première configuration"
        Me.swfobConfigFirst.UseVisualStyleBackColor = True
        '
        'swfobConfigName
        '
        Me.swfobConfigName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfobConfigName.AutoSize = True
        Me.swfobConfigName.Location = New System.Drawing.Point(3, 66)
        Me.swfobConfigName.Name = "swfobConfigName"
        Me.swfobConfigName.Size = New System.Drawing.Size(130, 17)
        Me.swfobConfigName.TabIndex = 0
        Me.swfobConfigName.TabStop = True
        Me.swfobConfigName.Text = "Configuration nommée"
        Me.swfobConfigName.UseVisualStyleBackColor = True
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.swfcbGenerateByLayer)
        Me.TabPage12.Controls.Add(Me.UserPanel1)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(832, 555)
        Me.TabPage12.TabIndex = 10
        Me.TabPage12.Text = "Calque de mise en plan"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'swfcbGenerateByLayer
        '
        Me.swfcbGenerateByLayer.AutoSize = True
        Me.swfcbGenerateByLayer.BackgroundImage = CType(resources.GetObject("swfcbGenerateByLayer.BackgroundImage"), System.Drawing.Image)
        Me.swfcbGenerateByLayer.Checked = True
        Me.swfcbGenerateByLayer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbGenerateByLayer.Font = New System.Drawing.Font("MS Reference Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfcbGenerateByLayer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfcbGenerateByLayer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfcbGenerateByLayer.Location = New System.Drawing.Point(35, 3)
        Me.swfcbGenerateByLayer.Name = "swfcbGenerateByLayer"
        Me.swfcbGenerateByLayer.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.swfcbGenerateByLayer.Size = New System.Drawing.Size(240, 25)
        Me.swfcbGenerateByLayer.TabIndex = 5
        Me.swfcbGenerateByLayer.Text = "Générer un fichier par calque"
        Me.swfcbGenerateByLayer.UseVisualStyleBackColor = False
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.UserPanel1.Controls.Add(Me.swfcbPrintLayer)
        Me.UserPanel1.Controls.Add(Me.swfpLayer)
        Me.UserPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 266
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(3, 3)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.DottedVertical
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(826, 549)
        Me.UserPanel1.StepLine = 10
        Me.UserPanel1.TabIndex = 9
        Me.UserPanel1.Tag = "Auto"
        Me.UserPanel1.Text = "Général"
        Me.UserPanel1.Title = "Général"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbPrintLayer
        '
        Me.swfcbPrintLayer.AutoSize = True
        Me.swfcbPrintLayer.Location = New System.Drawing.Point(37, 32)
        Me.swfcbPrintLayer.Name = "swfcbPrintLayer"
        Me.swfcbPrintLayer.Size = New System.Drawing.Size(308, 17)
        Me.swfcbPrintLayer.TabIndex = 29
        Me.swfcbPrintLayer.Text = "Ne pas prendre en compte l'option d'impression des calques"
        Me.swfcbPrintLayer.UseVisualStyleBackColor = True
        '
        'swfpLayer
        '
        Me.swfpLayer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.swfpLayer.Controls.Add(Me.LabelLayer2)
        Me.swfpLayer.Controls.Add(Me.swfrbMapSW)
        Me.swfpLayer.Controls.Add(Me.UserPanelLayer)
        Me.swfpLayer.Controls.Add(Me.swfrbMapePDM)
        Me.swfpLayer.Controls.Add(Me.UserPanelLayerPDM)
        Me.swfpLayer.Controls.Add(Me.UserPanelLayerSW)
        Me.swfpLayer.Location = New System.Drawing.Point(2, 52)
        Me.swfpLayer.Name = "swfpLayer"
        Me.swfpLayer.Size = New System.Drawing.Size(821, 465)
        Me.swfpLayer.TabIndex = 28
        Me.swfpLayer.Tag = "Auto"
        '
        'LabelLayer2
        '
        Me.LabelLayer2.AutoSize = True
        Me.LabelLayer2.Location = New System.Drawing.Point(60, 221)
        Me.LabelLayer2.Name = "LabelLayer2"
        Me.LabelLayer2.Size = New System.Drawing.Size(488, 13)
        Me.LabelLayer2.TabIndex = 12
        Me.LabelLayer2.Text = "Vous pouvez renseigné plusieurs nom de calque avec comme séparteur ; et utiliser l" & _
    "e caractére joker *"
        '
        'swfrbMapSW
        '
        Me.swfrbMapSW.AutoSize = True
        Me.swfrbMapSW.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbMapSW.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.swfrbMapSW.Location = New System.Drawing.Point(36, 228)
        Me.swfrbMapSW.Name = "swfrbMapSW"
        Me.swfrbMapSW.Size = New System.Drawing.Size(278, 24)
        Me.swfrbMapSW.TabIndex = 0
        Me.swfrbMapSW.TabStop = True
        Me.swfrbMapSW.Text = "Calque à exporter défini par un nom"
        Me.swfrbMapSW.UseVisualStyleBackColor = True
        '
        'UserPanelLayer
        '
        Me.UserPanelLayer.AlwaysRefresh = True
        Me.UserPanelLayer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanelLayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanelLayer.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelLayer.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanelLayer.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanelLayer.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanelLayer.BorderWidht = 1
        Me.UserPanelLayer.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.UserPanelLayer.Controls.Add(Me.LabelLayer4)
        Me.UserPanelLayer.Controls.Add(Me.swfdgvMappingLayersName)
        Me.UserPanelLayer.Expand = True
        Me.UserPanelLayer.ExpandHight = 220
        Me.UserPanelLayer.ForeColor = System.Drawing.Color.Black
        Me.UserPanelLayer.Location = New System.Drawing.Point(3, 312)
        Me.UserPanelLayer.Name = "UserPanelLayer"
        Me.UserPanelLayer.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SolidThickVertical
        Me.UserPanelLayer.ShowHighlight = False
        Me.UserPanelLayer.Size = New System.Drawing.Size(818, 155)
        Me.UserPanelLayer.StepLine = 8
        Me.UserPanelLayer.TabIndex = 27
        Me.UserPanelLayer.Text = "Correspondance de nom du calque"
        Me.UserPanelLayer.Title = "Correspondance de nom du calque"
        Me.UserPanelLayer.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanelLayer.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'LabelLayer4
        '
        Me.LabelLayer4.AutoSize = True
        Me.LabelLayer4.Location = New System.Drawing.Point(43, 28)
        Me.LabelLayer4.Name = "LabelLayer4"
        Me.LabelLayer4.Size = New System.Drawing.Size(544, 13)
        Me.LabelLayer4.TabIndex = 15
        Me.LabelLayer4.Text = "Correspondance entre le ou les calques à activer et la valeur à définir dans le no" & _
    "m de la variable ""Nom du calque"""
        '
        'swfdgvMappingLayersName
        '
        Me.swfdgvMappingLayersName.AllowUserToAddRows = False
        Me.swfdgvMappingLayersName.AllowUserToDeleteRows = False
        Me.swfdgvMappingLayersName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.swfdgvMappingLayersName.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.swfdgvMappingLayersName.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.swfdgvMappingLayersName.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.swfdgvMappingLayersName.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.clName})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.swfdgvMappingLayersName.DefaultCellStyle = DataGridViewCellStyle2
        Me.swfdgvMappingLayersName.Location = New System.Drawing.Point(32, 49)
        Me.swfdgvMappingLayersName.Name = "swfdgvMappingLayersName"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.swfdgvMappingLayersName.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.swfdgvMappingLayersName.Size = New System.Drawing.Size(777, 90)
        Me.swfdgvMappingLayersName.TabIndex = 14
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Nom du (des) calque(s) à gérer"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 300
        '
        'clName
        '
        Me.clName.HeaderText = "Nom"
        Me.clName.Name = "clName"
        Me.clName.Width = 250
        '
        'swfrbMapePDM
        '
        Me.swfrbMapePDM.AutoSize = True
        Me.swfrbMapePDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.swfrbMapePDM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.swfrbMapePDM.Location = New System.Drawing.Point(37, 7)
        Me.swfrbMapePDM.Name = "swfrbMapePDM"
        Me.swfrbMapePDM.Size = New System.Drawing.Size(500, 24)
        Me.swfrbMapePDM.TabIndex = 0
        Me.swfrbMapePDM.TabStop = True
        Me.swfrbMapePDM.Text = "Calque à exporter défini par des proprétés de case à cochée ePDM"
        Me.swfrbMapePDM.UseVisualStyleBackColor = True
        '
        'UserPanelLayerPDM
        '
        Me.UserPanelLayerPDM.AlwaysRefresh = True
        Me.UserPanelLayerPDM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanelLayerPDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanelLayerPDM.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelLayerPDM.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanelLayerPDM.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanelLayerPDM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanelLayerPDM.BorderWidht = 1
        Me.UserPanelLayerPDM.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.UserPanelLayerPDM.Controls.Add(Me.LabelLayer1)
        Me.UserPanelLayerPDM.Controls.Add(Me.swfdgvMappingVar)
        Me.UserPanelLayerPDM.Expand = True
        Me.UserPanelLayerPDM.ExpandHight = 225
        Me.UserPanelLayerPDM.ForeColor = System.Drawing.Color.Black
        Me.UserPanelLayerPDM.Location = New System.Drawing.Point(5, 6)
        Me.UserPanelLayerPDM.Name = "UserPanelLayerPDM"
        Me.UserPanelLayerPDM.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SolidThickVertical
        Me.UserPanelLayerPDM.ShowHighlight = False
        Me.UserPanelLayerPDM.Size = New System.Drawing.Size(813, 225)
        Me.UserPanelLayerPDM.StepLine = 8
        Me.UserPanelLayerPDM.TabIndex = 26
        Me.UserPanelLayerPDM.Title = ""
        Me.UserPanelLayerPDM.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanelLayerPDM.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'LabelLayer1
        '
        Me.LabelLayer1.AutoSize = True
        Me.LabelLayer1.Location = New System.Drawing.Point(29, 29)
        Me.LabelLayer1.Name = "LabelLayer1"
        Me.LabelLayer1.Size = New System.Drawing.Size(352, 13)
        Me.LabelLayer1.TabIndex = 0
        Me.LabelLayer1.Text = "Correspondance entre le nom de la variable et le nom du calque a activer"
        '
        'swfdgvMappingVar
        '
        Me.swfdgvMappingVar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdgvMappingVar.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.swfdgvMappingVar.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.swfdgvMappingVar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.swfdgvMappingVar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.swfcVariable, Me.swfcLayer})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.swfdgvMappingVar.DefaultCellStyle = DataGridViewCellStyle5
        Me.swfdgvMappingVar.Location = New System.Drawing.Point(32, 47)
        Me.swfdgvMappingVar.Name = "swfdgvMappingVar"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.swfdgvMappingVar.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.swfdgvMappingVar.Size = New System.Drawing.Size(778, 165)
        Me.swfdgvMappingVar.TabIndex = 13
        '
        'swfcVariable
        '
        Me.swfcVariable.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.swfcVariable.HeaderText = "Variable ePDM"
        Me.swfcVariable.MaxDropDownItems = 15
        Me.swfcVariable.Name = "swfcVariable"
        Me.swfcVariable.Sorted = True
        Me.swfcVariable.Width = 150
        '
        'swfcLayer
        '
        Me.swfcLayer.HeaderText = "Nom du (des) calque(s) à activer"
        Me.swfcLayer.Name = "swfcLayer"
        Me.swfcLayer.Width = 375
        '
        'UserPanelLayerSW
        '
        Me.UserPanelLayerSW.AlwaysRefresh = True
        Me.UserPanelLayerSW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanelLayerSW.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanelLayerSW.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanelLayerSW.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanelLayerSW.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanelLayerSW.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanelLayerSW.BorderWidht = 1
        Me.UserPanelLayerSW.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.UserPanelLayerSW.Controls.Add(Me.swfdgvLayerSW)
        Me.UserPanelLayerSW.Controls.Add(Me.LabelLayer3)
        Me.UserPanelLayerSW.Expand = True
        Me.UserPanelLayerSW.ExpandHight = 220
        Me.UserPanelLayerSW.ForeColor = System.Drawing.Color.Black
        Me.UserPanelLayerSW.Location = New System.Drawing.Point(3, 225)
        Me.UserPanelLayerSW.Name = "UserPanelLayerSW"
        Me.UserPanelLayerSW.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.SolidThickVertical
        Me.UserPanelLayerSW.ShowHighlight = False
        Me.UserPanelLayerSW.Size = New System.Drawing.Size(821, 220)
        Me.UserPanelLayerSW.StepLine = 5
        Me.UserPanelLayerSW.TabIndex = 26
        Me.UserPanelLayerSW.Title = ""
        Me.UserPanelLayerSW.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanelLayerSW.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfdgvLayerSW
        '
        Me.swfdgvLayerSW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfdgvLayerSW.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.swfdgvLayerSW.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.swfdgvLayerSW.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.swfdgvLayerSW.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.swfdgvLayerSW.DefaultCellStyle = DataGridViewCellStyle8
        Me.swfdgvLayerSW.Location = New System.Drawing.Point(34, 50)
        Me.swfdgvLayerSW.Name = "swfdgvLayerSW"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.swfdgvLayerSW.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.swfdgvLayerSW.Size = New System.Drawing.Size(777, 165)
        Me.swfdgvLayerSW.TabIndex = 16
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Nom du (des) calque(s) à activer"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 500
        '
        'LabelLayer3
        '
        Me.LabelLayer3.AutoSize = True
        Me.LabelLayer3.Location = New System.Drawing.Point(31, 32)
        Me.LabelLayer3.Name = "LabelLayer3"
        Me.LabelLayer3.Size = New System.Drawing.Size(455, 13)
        Me.LabelLayer3.TabIndex = 14
        Me.LabelLayer3.Text = "Liste des calques a activé pour générer un fichier par ligne ( uniquement si le ca" & _
    "lque est trouvé)"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(4, 4)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(834, 584)
        Me.Panel3.TabIndex = 29
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.UserPanel3)
        Me.TabPage4.Controls.Add(Me.swupOptionsDrafsight)
        Me.TabPage4.Controls.Add(Me.swfupPaper)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1088, 598)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        '
        'UserPanel3
        '
        Me.UserPanel3.AlwaysRefresh = True
        Me.UserPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel3.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel3.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel3.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel3.BorderWidht = 1
        Me.UserPanel3.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.UserPanel3.Controls.Add(Me.TableLayoutPanel14)
        Me.UserPanel3.Expand = True
        Me.UserPanel3.ExpandHight = 200
        Me.UserPanel3.ForeColor = System.Drawing.Color.Black
        Me.UserPanel3.Location = New System.Drawing.Point(3, 4)
        Me.UserPanel3.Name = "UserPanel3"
        Me.UserPanel3.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.DottedVertical
        Me.UserPanel3.ShowHighlight = False
        Me.UserPanel3.Size = New System.Drawing.Size(640, 64)
        Me.UserPanel3.StepLine = 15
        Me.UserPanel3.TabIndex = 103
        Me.UserPanel3.Text = "Outil de génération"
        Me.UserPanel3.Title = "Outil de génération"
        Me.UserPanel3.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel3.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel14.ColumnCount = 4
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.swfcbVersionDraftsight, 3, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.swflToolsDWG, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.swfcbTools, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.swflVersionDraftsight, 2, 0)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(6, 28)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(631, 30)
        Me.TableLayoutPanel14.TabIndex = 105
        '
        'swfcbVersionDraftsight
        '
        Me.swfcbVersionDraftsight.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVersionDraftsight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbVersionDraftsight.FormattingEnabled = True
        Me.swfcbVersionDraftsight.Items.AddRange(New Object() {"<2018", ">=2018"})
        Me.swfcbVersionDraftsight.Location = New System.Drawing.Point(484, 4)
        Me.swfcbVersionDraftsight.Name = "swfcbVersionDraftsight"
        Me.swfcbVersionDraftsight.Size = New System.Drawing.Size(144, 21)
        Me.swfcbVersionDraftsight.TabIndex = 63
        '
        'swflToolsDWG
        '
        Me.swflToolsDWG.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflToolsDWG.AutoSize = True
        Me.swflToolsDWG.Location = New System.Drawing.Point(3, 8)
        Me.swflToolsDWG.Name = "swflToolsDWG"
        Me.swflToolsDWG.Size = New System.Drawing.Size(77, 13)
        Me.swflToolsDWG.TabIndex = 61
        Me.swflToolsDWG.Text = "Choix de l'outil:"
        '
        'swfcbTools
        '
        Me.swfcbTools.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbTools.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbTools.FormattingEnabled = True
        Me.swfcbTools.Items.AddRange(New Object() {"DraftSight", "AutoCAD"})
        Me.swfcbTools.Location = New System.Drawing.Point(86, 4)
        Me.swfcbTools.Name = "swfcbTools"
        Me.swfcbTools.Size = New System.Drawing.Size(344, 21)
        Me.swfcbTools.TabIndex = 60
        '
        'swflVersionDraftsight
        '
        Me.swflVersionDraftsight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflVersionDraftsight.AutoSize = True
        Me.swflVersionDraftsight.Location = New System.Drawing.Point(436, 8)
        Me.swflVersionDraftsight.Name = "swflVersionDraftsight"
        Me.swflVersionDraftsight.Size = New System.Drawing.Size(42, 13)
        Me.swflVersionDraftsight.TabIndex = 62
        Me.swflVersionDraftsight.Text = "Version"
        '
        'swupOptionsDrafsight
        '
        Me.swupOptionsDrafsight.AlwaysRefresh = True
        Me.swupOptionsDrafsight.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swupOptionsDrafsight.BackColorTitle = System.Drawing.Color.Empty
        Me.swupOptionsDrafsight.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swupOptionsDrafsight.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swupOptionsDrafsight.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swupOptionsDrafsight.BorderWidht = 1
        Me.swupOptionsDrafsight.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.None
        Me.swupOptionsDrafsight.Controls.Add(Me.TableLayoutPanel13)
        Me.swupOptionsDrafsight.Controls.Add(Me.swfcbDraftModel)
        Me.swupOptionsDrafsight.Controls.Add(Me.upOptionDraftSight)
        Me.swupOptionsDrafsight.Controls.Add(Me.PanelAutoCAD)
        Me.swupOptionsDrafsight.Expand = True
        Me.swupOptionsDrafsight.ExpandHight = 200
        Me.swupOptionsDrafsight.ForeColor = System.Drawing.Color.Black
        Me.swupOptionsDrafsight.Location = New System.Drawing.Point(3, 72)
        Me.swupOptionsDrafsight.Name = "swupOptionsDrafsight"
        Me.swupOptionsDrafsight.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.DottedVertical
        Me.swupOptionsDrafsight.ShowHighlight = False
        Me.swupOptionsDrafsight.Size = New System.Drawing.Size(640, 256)
        Me.swupOptionsDrafsight.StepLine = 15
        Me.swupOptionsDrafsight.TabIndex = 98
        Me.swupOptionsDrafsight.Text = "Options d'export"
        Me.swupOptionsDrafsight.Title = "Options d'export"
        Me.swupOptionsDrafsight.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swupOptionsDrafsight.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.swflSeparatorDWG, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.swftxSepatorDWG, 1, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.swfcbExportPDFDraftsight, 1, 0)
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 27)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 2
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(634, 60)
        Me.TableLayoutPanel13.TabIndex = 105
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 13)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "Gestion des feuilles multiple "
        '
        'swflSeparatorDWG
        '
        Me.swflSeparatorDWG.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflSeparatorDWG.AutoSize = True
        Me.swflSeparatorDWG.Location = New System.Drawing.Point(3, 38)
        Me.swflSeparatorDWG.Name = "swflSeparatorDWG"
        Me.swflSeparatorDWG.Size = New System.Drawing.Size(124, 13)
        Me.swflSeparatorDWG.TabIndex = 101
        Me.swflSeparatorDWG.Text = "Séparateur multi-feuilles :"
        '
        'swftxSepatorDWG
        '
        Me.swftxSepatorDWG.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swftxSepatorDWG.Location = New System.Drawing.Point(148, 35)
        Me.swftxSepatorDWG.Name = "swftxSepatorDWG"
        Me.swftxSepatorDWG.Size = New System.Drawing.Size(66, 20)
        Me.swftxSepatorDWG.TabIndex = 102
        Me.swftxSepatorDWG.Text = "-"
        '
        'swfcbExportPDFDraftsight
        '
        Me.swfcbExportPDFDraftsight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbExportPDFDraftsight.FormattingEnabled = True
        Me.swfcbExportPDFDraftsight.Location = New System.Drawing.Point(148, 3)
        Me.swfcbExportPDFDraftsight.Name = "swfcbExportPDFDraftsight"
        Me.swfcbExportPDFDraftsight.Size = New System.Drawing.Size(333, 21)
        Me.swfcbExportPDFDraftsight.TabIndex = 58
        '
        'swfcbDraftModel
        '
        Me.swfcbDraftModel.AutoSize = True
        Me.swfcbDraftModel.Location = New System.Drawing.Point(9, 93)
        Me.swfcbDraftModel.Name = "swfcbDraftModel"
    End Sub

End Class
End Namespace
