<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swfShowListOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swfShowListOptions))
        Me.swfupOptions = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.upColunm = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swftsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.swftsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.swfUp = New System.Windows.Forms.ToolStripButton()
        Me.swfbDown = New System.Windows.Forms.ToolStripButton()
        Me.swflvColunmList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfilIcons16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swftContextMenuName = New System.Windows.Forms.TextBox()
        Me.swfcbAddContextMenu = New System.Windows.Forms.CheckBox()
        Me.swfcbAllowDeleted = New System.Windows.Forms.CheckBox()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbOK = New System.Windows.Forms.Button()
        Me.swfupOptions.SuspendLayout()
        Me.upColunm.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfupOptions
        '
        Me.swfupOptions.AlwaysRefresh = False
        Me.swfupOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupOptions.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupOptions.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfupOptions.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfupOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfupOptions.BorderWidht = 1
        Me.swfupOptions.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Flat
        Me.swfupOptions.Controls.Add(Me.upColunm)
        Me.swfupOptions.Controls.Add(Me.TableLayoutPanel1)
        Me.swfupOptions.Expand = True
        Me.swfupOptions.ExpandHight = 200
        Me.swfupOptions.ForeColor = System.Drawing.Color.Black
        Me.swfupOptions.Location = New System.Drawing.Point(12, 12)
        Me.swfupOptions.Name = "swfupOptions"
        Me.swfupOptions.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Square_Line
        Me.swfupOptions.ShowHighlight = False
        Me.swfupOptions.Size = New System.Drawing.Size(538, 313)
        Me.swfupOptions.StepLine = 15
        Me.swfupOptions.TabIndex = 130
        Me.swfupOptions.Text = "Type de traitement"
        Me.swfupOptions.Title = "Type de traitement"
        Me.swfupOptions.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfupOptions.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'upColunm
        '
        Me.upColunm.AlwaysRefresh = False
        Me.upColunm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upColunm.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upColunm.BackColorTitle = System.Drawing.Color.Empty
        Me.upColunm.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upColunm.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upColunm.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upColunm.BorderWidht = 1
        Me.upColunm.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Flat
        Me.upColunm.Controls.Add(Me.ToolStrip1)
        Me.upColunm.Controls.Add(Me.swflvColunmList)
        Me.upColunm.Expand = True
        Me.upColunm.ExpandHight = 200
        Me.upColunm.ForeColor = System.Drawing.Color.Black
        Me.upColunm.Location = New System.Drawing.Point(13, 94)
        Me.upColunm.Name = "upColunm"
        Me.upColunm.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Round_Line
        Me.upColunm.ShowHighlight = False
        Me.upColunm.Size = New System.Drawing.Size(508, 216)
        Me.upColunm.StepLine = 15
        Me.upColunm.TabIndex = 131
        Me.upColunm.Text = "Gestion des colonnes"
        Me.upColunm.Title = "Gestion des colonnes"
        Me.upColunm.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upColunm.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsbAdd, Me.swftsbDelete, Me.swfUp, Me.swfbDown})
        Me.ToolStrip1.Location = New System.Drawing.Point(29, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(104, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swftsbAdd
        '
        Me.swftsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbAdd.Image = CType(resources.GetObject("swftsbAdd.Image"), System.Drawing.Image)
        Me.swftsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbAdd.Name = "swftsbAdd"
        Me.swftsbAdd.Size = New System.Drawing.Size(23, 22)
        Me.swftsbAdd.Text = "ToolStripButton1"
        '
        'swftsbDelete
        '
        Me.swftsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsbDelete.Image = CType(resources.GetObject("swftsbDelete.Image"), System.Drawing.Image)
        Me.swftsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsbDelete.Name = "swftsbDelete"
        Me.swftsbDelete.Size = New System.Drawing.Size(23, 22)
        Me.swftsbDelete.Text = "ToolStripButton2"
        '
        'swfUp
        '
        Me.swfUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfUp.Enabled = False
        Me.swfUp.Image = CType(resources.GetObject("swfUp.Image"), System.Drawing.Image)
        Me.swfUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfUp.Name = "swfUp"
        Me.swfUp.Size = New System.Drawing.Size(23, 22)
        Me.swfUp.Text = "ToolStripButton1"
        '
        'swfbDown
        '
        Me.swfbDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbDown.Enabled = False
        Me.swfbDown.Image = CType(resources.GetObject("swfbDown.Image"), System.Drawing.Image)
        Me.swfbDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbDown.Name = "swfbDown"
        Me.swfbDown.Size = New System.Drawing.Size(23, 22)
        Me.swfbDown.Text = "ToolStripButton2"
        '
        'swflvColunmList
        '
        Me.swflvColunmList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvColunmList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.swflvColunmList.FullRowSelect = True
        Me.swflvColunmList.HideSelection = False
        Me.swflvColunmList.Location = New System.Drawing.Point(29, 56)
        Me.swflvColunmList.Name = "swflvColunmList"
        Me.swflvColunmList.Size = New System.Drawing.Size(462, 157)
        Me.swflvColunmList.SmallImageList = Me.swfilIcons16x16
        Me.swflvColunmList.TabIndex = 0
        Me.swflvColunmList.UseCompatibleStateImageBehavior = False
        Me.swflvColunmList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nom"
        Me.ColumnHeader1.Width = 115
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Valeur"
        Me.ColumnHeader2.Width = 277
        '
        'swfilIcons16x16
        '
        Me.swfilIcons16x16.ImageStream = CType(resources.GetObject("swfilIcons16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilIcons16x16.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilIcons16x16.Images.SetKeyName(0, "link.png")
        Me.swfilIcons16x16.Images.SetKeyName(1, "Var.png")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swftContextMenuName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbAddContextMenu, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbAllowDeleted, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(13, 34)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(508, 54)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'swftContextMenuName
        '
        Me.swftContextMenuName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftContextMenuName.Location = New System.Drawing.Point(278, 3)
        Me.swftContextMenuName.Name = "swftContextMenuName"
        Me.swftContextMenuName.Size = New System.Drawing.Size(227, 20)
        Me.swftContextMenuName.TabIndex = 3
        '
        'swfcbAddContextMenu
        '
        Me.swfcbAddContextMenu.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbAddContextMenu.AutoSize = True
        Me.swfcbAddContextMenu.Location = New System.Drawing.Point(3, 4)
        Me.swfcbAddContextMenu.Name = "swfcbAddContextMenu"
        Me.swfcbAddContextMenu.Size = New System.Drawing.Size(269, 17)
        Me.swfcbAddContextMenu.TabIndex = 2
        Me.swfcbAddContextMenu.Text = "Ajouter un menu contextuel pour visulaliser les listes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.swfcbAddContextMenu.UseVisualStyleBackColor = True
        '
        'swfcbAllowDeleted
        '
        Me.swfcbAllowDeleted.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbAllowDeleted.AutoSize = True
        Me.swfcbAllowDeleted.Location = New System.Drawing.Point(3, 29)
        Me.swfcbAllowDeleted.Name = "swfcbAllowDeleted"
        Me.swfcbAllowDeleted.Size = New System.Drawing.Size(137, 17)
        Me.swfcbAllowDeleted.TabIndex = 4
        Me.swfcbAllowDeleted.Text = "Autoriser la suppression"
        Me.swfcbAllowDeleted.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(456, 331)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(94, 26)
        Me.swfbCancel.TabIndex = 133
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbOK
        '
        Me.swfbOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.swfbOK.Location = New System.Drawing.Point(356, 331)
        Me.swfbOK.Name = "swfbOK"
        Me.swfbOK.Size = New System.Drawing.Size(94, 26)
        Me.swfbOK.TabIndex = 134
        Me.swfbOK.Text = "Ok"
        Me.swfbOK.UseVisualStyleBackColor = True
        '
        'swfShowListOptions
        '
        Me.AcceptButton = Me.swfbOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(562, 369)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbOK)
        Me.Controls.Add(Me.swfupOptions)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swfShowListOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options de la liste"
        Me.swfupOptions.ResumeLayout(False)
        Me.upColunm.ResumeLayout(False)
        Me.upColunm.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfupOptions As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents upColunm As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflvColunmList As System.Windows.Forms.ListView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swftContextMenuName As System.Windows.Forms.TextBox
    Friend WithEvents swfcbAddContextMenu As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbAllowDeleted As System.Windows.Forms.CheckBox
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfbOK As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents swftsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfilIcons16x16 As System.Windows.Forms.ImageList
    Friend WithEvents swfUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbDown As System.Windows.Forms.ToolStripButton
End Class
