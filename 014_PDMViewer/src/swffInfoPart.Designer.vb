Partial Class swffInfoPart
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents swfInfo As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents swfpNum As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents swfbGo As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbCarte As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbOpenSW As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftbHide As System.Windows.Forms.ToolStripButton
    Friend WithEvents swftbHideOther As System.Windows.Forms.ToolStripButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffInfoPart))
        Me.swfInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.swfbOpen = New System.Windows.Forms.ToolStripButton()
        Me.swftbHide = New System.Windows.Forms.ToolStripButton()
        Me.swftbHideOther = New System.Windows.Forms.ToolStripButton()
        Me.swfbOpenSW = New System.Windows.Forms.ToolStripButton()
        Me.swfbCarte = New System.Windows.Forms.ToolStripButton()
        Me.swfbGo = New System.Windows.Forms.ToolStripButton()
        Me.swfpNum = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.swfpNum.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfInfo
        '
        Me.swfInfo.AutoPopDelay = 10000
        Me.swfInfo.InitialDelay = 500
        Me.swfInfo.IsBalloon = True
        Me.swfInfo.ReshowDelay = 100
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Controls.Add(Me.swfpNum)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(230, 178)
        Me.Panel1.TabIndex = 58
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.swfbOpen, Me.swftbHide, Me.swftbHideOther, Me.swfbOpenSW, Me.swfbCarte, Me.swfbGo})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(230, 25)
        Me.ToolStrip1.TabIndex = 59
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'swfbOpen
        '
        Me.swfbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbOpen.Image = CType(resources.GetObject("swfbOpen.Image"), System.Drawing.Image)
        Me.swfbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbOpen.Name = "swfbOpen"
        Me.swfbOpen.Size = New System.Drawing.Size(23, 22)
        Me.swfbOpen.Text = "Ouvrir dans PDMViewer"
        '
        'swftbHide
        '
        Me.swftbHide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftbHide.Image = CType(resources.GetObject("swftbHide.Image"), System.Drawing.Image)
        Me.swftbHide.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftbHide.Name = "swftbHide"
        Me.swftbHide.Size = New System.Drawing.Size(23, 22)
        Me.swftbHide.Text = "ToolStripButton1"
        '
        'swftbHideOther
        '
        Me.swftbHideOther.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swftbHideOther.Image = CType(resources.GetObject("swftbHideOther.Image"), System.Drawing.Image)
        Me.swftbHideOther.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swftbHideOther.Name = "swftbHideOther"
        Me.swftbHideOther.Size = New System.Drawing.Size(23, 22)
        Me.swftbHideOther.Text = "ToolStripButton1"
        '
        'swfbOpenSW
        '
        Me.swfbOpenSW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbOpenSW.Image = CType(resources.GetObject("swfbOpenSW.Image"), System.Drawing.Image)
        Me.swfbOpenSW.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbOpenSW.Name = "swfbOpenSW"
        Me.swfbOpenSW.Size = New System.Drawing.Size(23, 22)
        Me.swfbOpenSW.Text = "Ouvrir"
        '
        'swfbCarte
        '
        Me.swfbCarte.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbCarte.Image = CType(resources.GetObject("swfbCarte.Image"), System.Drawing.Image)
        Me.swfbCarte.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbCarte.Name = "swfbCarte"
        Me.swfbCarte.Size = New System.Drawing.Size(23, 22)
        Me.swfbCarte.Text = "Afficher la carte de donnée"
        '
        'swfbGo
        '
        Me.swfbGo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.swfbGo.Image = CType(resources.GetObject("swfbGo.Image"), System.Drawing.Image)
        Me.swfbGo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.swfbGo.Name = "swfbGo"
        Me.swfbGo.Size = New System.Drawing.Size(23, 22)
        Me.swfbGo.Text = "Aller a"
        '
        'swfpNum
        '
        Me.swfpNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.swfpNum.Controls.Add(Me.TextBox1)
        Me.swfpNum.Location = New System.Drawing.Point(3, 28)
        Me.swfpNum.Name = "swfpNum"
        Me.swfpNum.Size = New System.Drawing.Size(224, 147)
        Me.swfpNum.TabIndex = 58
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(3, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(218, 141)
        Me.TextBox1.TabIndex = 0
        '
        'swffInfoPart
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(232, 180)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffInfoPart"
        Me.Opacity = 0.75R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Propriétés des colonnes"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.swfpNum.ResumeLayout(False)
        Me.swfpNum.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
