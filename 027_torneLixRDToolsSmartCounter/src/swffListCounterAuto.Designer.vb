<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffListCounterAuto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffListCounterAuto))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModifyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.swfpAuto = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.swftsIco = New System.Windows.Forms.ToolStrip()
        Me.swftsAdd = New System.Windows.Forms.ToolStripButton()
        Me.swftsModify = New System.Windows.Forms.ToolStripButton()
        Me.swflvListAuto = New System.Windows.Forms.ListView()
        Me.swfcName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.swfcValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.swfpAuto.SuspendLayout()
        Me.swftsIco.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(330, 320)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(123, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Fermer"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "SmartCounter 16.png")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.ModifyToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(120, 48)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Image = My.Resources.Resources.Add
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.AddToolStripMenuItem.Text = "Ajouter"
        '
        'ModifyToolStripMenuItem
        '
        Me.ModifyToolStripMenuItem.Image = My.Resources.Resources.Modify
        Me.ModifyToolStripMenuItem.Name = "ModifyToolStripMenuItem"
        Me.ModifyToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.ModifyToolStripMenuItem.Text = "Modifier"
        '
        'swfpAuto
        '
        Me.swfpAuto.AlwaysRefresh = False
        Me.swfpAuto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfpAuto.BackColorTitle = System.Drawing.Color.Empty
        Me.swfpAuto.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swfpAuto.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swfpAuto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swfpAuto.BorderWidht = 1
        Me.swfpAuto.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Classic
        Me.swfpAuto.Controls.Add(Me.swftsIco)
        Me.swfpAuto.Controls.Add(Me.swflvListAuto)
        Me.swfpAuto.Expand = True
        Me.swfpAuto.ExpandHight = 72
        Me.swfpAuto.ForeColor = System.Drawing.Color.Black
        Me.swfpAuto.Location = New System.Drawing.Point(12, 12)
        Me.swfpAuto.Name = "swfpAuto"
        Me.swfpAuto.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.AsTitle
        Me.swfpAuto.ShowHighlight = False
        Me.swfpAuto.Size = New System.Drawing.Size(441, 299)
        Me.swfpAuto.StepLine = 15
        Me.swfpAuto.TabIndex = 44
        Me.swfpAuto.Text = "Liste des compteurs automatique créés"
        Me.swfpAuto.Title = "Liste des compteurs automatique créés"
        Me.swfpAuto.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfpAuto.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swftsIco
        '
        Me.swftsIco.Dock = System.Windows.Forms.DockStyle.None
        Me.swftsIco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swftsAdd, Me.swftsModify})
        Me.swftsIco.Location = New System.Drawing.Point(13, 35)
        Me.swftsIco.Name = "swftsIco"
        Me.swftsIco.Size = New System.Drawing.Size(58, 25)
        Me.swftsIco.TabIndex = 45
        Me.swftsIco.Text = "ToolStrip1"
        '
        'swftsAdd
        '
        Me.swftsAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsAdd.Image = CType(resources.GetObject("swftsAdd.Image"), System.Drawing.Image)
        Me.swftsAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsAdd.Name = "swftsAdd"
        Me.swftsAdd.Size = New System.Drawing.Size(23, 22)
        Me.swftsAdd.Text = "ToolStripButton1"
        Me.swftsAdd.ToolTipText = "Ajouter un numéro de série"
        '
        'swftsModify
        '
        Me.swftsModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftsModify.Enabled = False
        Me.swftsModify.Image = CType(resources.GetObject("swftsModify.Image"), System.Drawing.Image)
        Me.swftsModify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftsModify.Name = "swftsModify"
        Me.swftsModify.Size = New System.Drawing.Size(23, 22)
        Me.swftsModify.Text = "ToolStripButton1"
        Me.swftsModify.ToolTipText = "Modifier un numéro de série"
        '
        'swflvListAuto
        '
        Me.swflvListAuto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflvListAuto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.swfcName, Me.swfcValue})
        Me.swflvListAuto.ContextMenuStrip = Me.ContextMenuStrip1
        Me.swflvListAuto.FullRowSelect = True
        Me.swflvListAuto.HideSelection = False
        Me.swflvListAuto.Location = New System.Drawing.Point(13, 63)
        Me.swflvListAuto.MultiSelect = False
        Me.swflvListAuto.Name = "swflvListAuto"
        Me.swflvListAuto.Size = New System.Drawing.Size(409, 218)
        Me.swflvListAuto.SmallImageList = Me.ImageList1
        Me.swflvListAuto.TabIndex = 31
        Me.swflvListAuto.UseCompatibleStateImageBehavior = False
        Me.swflvListAuto.View = System.Windows.Forms.View.Details
        '
        'swfcName
        '
        Me.swfcName.Text = "Nom"
        Me.swfcName.Width = 200
        '
        'swfcValue
        '
        Me.swfcValue.Text = "Valeur"
        Me.swfcValue.Width = 200
        '
        'swffListCounterAuto
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(465, 358)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.swfpAuto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(392, 303)
        Me.Name = "swffListCounterAuto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SmartCounter"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.swfpAuto.ResumeLayout(False)
        Me.swfpAuto.PerformLayout()
        Me.swftsIco.ResumeLayout(False)
        Me.swftsIco.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OK_Button As Button
    Friend WithEvents swflvListAuto As ListView
    Friend WithEvents swfcName As ColumnHeader
    Friend WithEvents swfcValue As ColumnHeader
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents swfpAuto As UserPanel
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModifyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents swftsIco As ToolStrip
    Friend WithEvents swftsAdd As ToolStripButton
    Friend WithEvents swftsModify As ToolStripButton
End Class
