<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swfShowList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swfShowList))
        Me.swfbOK = New System.Windows.Forms.Button()
        Me.swfilIcons16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfcmsLsv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.swftsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.swftsCopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfupList = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfbList = New System.Windows.Forms.ComboBox()
        Me.swflList = New System.Windows.Forms.Label()
        Me.swflvList = New System.Windows.Forms.ListView()
        Me.swfcmsLsv.SuspendLayout()
        Me.swfupList.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbOK
        '
        Me.swfbOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.swfbOK.Location = New System.Drawing.Point(520, 515)
        Me.swfbOK.Name = "swfbOK"
        Me.swfbOK.Size = New System.Drawing.Size(94, 26)
        Me.swfbOK.TabIndex = 132
        Me.swfbOK.Text = "Fermer"
        Me.swfbOK.UseVisualStyleBackColor = True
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
        'swfcmsLsv
        '
        Me.swfcmsLsv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsDelete, Me.swftsCopyAll})
        Me.swfcmsLsv.Name = "swfcmsLsv"
        Me.swfcmsLsv.Size = New System.Drawing.Size(239, 48)
        '
        'swftsDelete
        '
        Me.swftsDelete.Image = CType(resources.GetObject("swftsDelete.Image"), System.Drawing.Image)
        Me.swftsDelete.Name = "swftsDelete"
        Me.swftsDelete.Size = New System.Drawing.Size(238, 22)
        Me.swftsDelete.Text = "Supprimer"
        '
        'swftsCopyAll
        '
        Me.swftsCopyAll.Image = CType(resources.GetObject("swftsCopyAll.Image"), System.Drawing.Image)
        Me.swftsCopyAll.Name = "swftsCopyAll"
        Me.swftsCopyAll.Size = New System.Drawing.Size(238, 22)
        Me.swftsCopyAll.Text = "Copier l'ensemble des données"
        '
        'swfupList
        '
        Me.swfupList.AlwaysRefresh = False
        Me.swfupList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupList.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupList.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupList.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupList.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupList.BorderWidht = 1
        Me.swfupList.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Style5
        Me.swfupList.Controls.Add(Me.TableLayoutPanel1)
        Me.swfupList.Controls.Add(Me.swflvList)
        Me.swfupList.Expand = True
        Me.swfupList.ExpandHight = 200
        Me.swfupList.ForeColor = System.Drawing.Color.Black
        Me.swfupList.Location = New System.Drawing.Point(12, 12)
        Me.swfupList.Name = "swfupList"
        Me.swfupList.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Line
        Me.swfupList.ShowHighlight = False
        Me.swfupList.Size = New System.Drawing.Size(616, 497)
        Me.swfupList.StepLine = 15
        Me.swfupList.TabIndex = 134
        Me.swfupList.Text = "Liste des documents"
        Me.swfupList.Title = "Liste des documents"
        Me.swfupList.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupList.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swfbList, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swflList, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(15, 27)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(587, 31)
        Me.TableLayoutPanel1.TabIndex = 64
        '
        'swfbList
        '
        Me.swfbList.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfbList.FormattingEnabled = True
        Me.swfbList.Location = New System.Drawing.Point(173, 5)
        Me.swfbList.Name = "swfbList"
        Me.swfbList.Size = New System.Drawing.Size(204, 21)
        Me.swfbList.TabIndex = 64
        '
        'swflList
        '
        Me.swflList.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflList.AutoSize = True
        Me.swflList.Location = New System.Drawing.Point(3, 9)
        Me.swflList.Name = "swflList"
        Me.swflList.Size = New System.Drawing.Size(164, 13)
        Me.swflList.TabIndex = 63
        Me.swflList.Text = "Liste des documents en attente : "
        '
        'swflvList
        '
        Me.swflvList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvList.ContextMenuStrip = Me.swfcmsLsv
        Me.swflvList.FullRowSelect = True
        Me.swflvList.HideSelection = False
        Me.swflvList.Location = New System.Drawing.Point(15, 59)
        Me.swflvList.Name = "swflvList"
        Me.swflvList.Size = New System.Drawing.Size(587, 420)
        Me.swflvList.SmallImageList = Me.swfilIcons16x16
        Me.swflvList.TabIndex = 62
        Me.swflvList.UseCompatibleStateImageBehavior = False
        Me.swflvList.View = System.Windows.Forms.View.Details
        '
        'swfShowList
        '
        Me.AcceptButton = Me.swfbOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 548)
        Me.Controls.Add(Me.swfupList)
        Me.Controls.Add(Me.swfbOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(514, 587)
        Me.Name = "swfShowList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Liste"
        Me.swfcmsLsv.ResumeLayout(False)
        Me.swfupList.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfbOK As System.Windows.Forms.Button
    Friend WithEvents swfupList As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflList As Label
    Friend WithEvents swflvList As ListView
    Friend WithEvents swfilIcons16x16 As ImageList
    Friend WithEvents swfcmsLsv As ContextMenuStrip
    Friend WithEvents swftsDelete As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents swfbList As ComboBox
    Friend WithEvents swftsCopyAll As ToolStripMenuItem
End Class
