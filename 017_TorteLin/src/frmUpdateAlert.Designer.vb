<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateAlert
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateAlert))
        Me.swfpbPicture = New System.Windows.Forms.PictureBox()
        Me.swflTitle = New System.Windows.Forms.Label()
        Me.swfbDownload = New System.Windows.Forms.Button()
        Me.swfpbIcon = New System.Windows.Forms.PictureBox()
        Me.swfpbClose = New System.Windows.Forms.PictureBox()
        Me.swftTimer = New System.Windows.Forms.Timer(Me.components)
        Me.swfttToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.swflNextMajorVersionAvailable = New System.Windows.Forms.Label()
        Me.swflWhatsNews = New System.Windows.Forms.Label()
        Me.swflLine1 = New System.Windows.Forms.Label()
        Me.swflLine2 = New System.Windows.Forms.Label()
        Me.swflLine3 = New System.Windows.Forms.Label()
        CType(Me.swfpbPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfpbIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.swfpbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfpbPicture
        '
        Me.swfpbPicture.Image = CType(resources.GetObject("swfpbPicture.Image"), System.Drawing.Image)
        Me.swfpbPicture.Location = New System.Drawing.Point(13, 39)
        Me.swfpbPicture.Name = "swfpbPicture"
        Me.swfpbPicture.Size = New System.Drawing.Size(139, 139)
        Me.swfpbPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.swfpbPicture.TabIndex = 0
        Me.swfpbPicture.TabStop = False
        '
        'swflTitle
        '
        Me.swflTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflTitle.BackColor = System.Drawing.Color.Black
        Me.swflTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflTitle.ForeColor = System.Drawing.Color.White
        Me.swflTitle.Location = New System.Drawing.Point(0, 0)
        Me.swflTitle.Name = "swflTitle"
        Me.swflTitle.Size = New System.Drawing.Size(418, 28)
        Me.swflTitle.TabIndex = 1
        Me.swflTitle.Text = "myPDMtools"
        Me.swflTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swfbDownload
        '
        Me.swfbDownload.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.swfbDownload.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.swfbDownload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.swfbDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swfbDownload.ForeColor = System.Drawing.Color.White
        Me.swfbDownload.Location = New System.Drawing.Point(195, 101)
        Me.swfbDownload.Name = "swfbDownload"
        Me.swfbDownload.Size = New System.Drawing.Size(181, 45)
        Me.swfbDownload.TabIndex = 6
        Me.swfbDownload.Text = "Télécharger"
        Me.swfbDownload.UseVisualStyleBackColor = False
        '
        'swfpbIcon
        '
        Me.swfpbIcon.BackColor = System.Drawing.Color.Black
        Me.swfpbIcon.Image = CType(resources.GetObject("swfpbIcon.Image"), System.Drawing.Image)
        Me.swfpbIcon.Location = New System.Drawing.Point(0, 0)
        Me.swfpbIcon.Margin = New System.Windows.Forms.Padding(2)
        Me.swfpbIcon.Name = "swfpbIcon"
        Me.swfpbIcon.Size = New System.Drawing.Size(32, 27)
        Me.swfpbIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.swfpbIcon.TabIndex = 9
        Me.swfpbIcon.TabStop = False
        '
        'swfpbClose
        '
        Me.swfpbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbClose.BackColor = System.Drawing.Color.Black
        Me.swfpbClose.Image = CType(resources.GetObject("swfpbClose.Image"), System.Drawing.Image)
        Me.swfpbClose.Location = New System.Drawing.Point(391, 0)
        Me.swfpbClose.Name = "swfpbClose"
        Me.swfpbClose.Size = New System.Drawing.Size(27, 27)
        Me.swfpbClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.swfpbClose.TabIndex = 10
        Me.swfpbClose.TabStop = False
        '
        'swflNextMajorVersionAvailable
        '
        Me.swflNextMajorVersionAvailable.BackColor = System.Drawing.Color.Transparent
        Me.swflNextMajorVersionAvailable.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflNextMajorVersionAvailable.ForeColor = System.Drawing.Color.OrangeRed
        Me.swflNextMajorVersionAvailable.Location = New System.Drawing.Point(-6, 32)
        Me.swflNextMajorVersionAvailable.Name = "swflNextMajorVersionAvailable"
        Me.swflNextMajorVersionAvailable.Size = New System.Drawing.Size(177, 15)
        Me.swflNextMajorVersionAvailable.TabIndex = 12
        Me.swflNextMajorVersionAvailable.Text = "La version 2017 est disponible"
        Me.swflNextMajorVersionAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.swflNextMajorVersionAvailable.Visible = False
        '
        'swflWhatsNews
        '
        Me.swflWhatsNews.Cursor = System.Windows.Forms.Cursors.Hand
        Me.swflWhatsNews.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflWhatsNews.ForeColor = System.Drawing.Color.Blue
        Me.swflWhatsNews.Location = New System.Drawing.Point(206, 160)
        Me.swflWhatsNews.Name = "swflWhatsNews"
        Me.swflWhatsNews.Size = New System.Drawing.Size(157, 15)
        Me.swflWhatsNews.TabIndex = 13
        Me.swflWhatsNews.Text = "Voir les nouveautés"
        Me.swflWhatsNews.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swflLine1
        '
        Me.swflLine1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflLine1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflLine1.ForeColor = System.Drawing.Color.OrangeRed
        Me.swflLine1.Location = New System.Drawing.Point(156, 30)
        Me.swflLine1.Name = "swflLine1"
        Me.swflLine1.Size = New System.Drawing.Size(262, 16)
        Me.swflLine1.TabIndex = 14
        Me.swflLine1.Text = "Un nouveau setup est disponible"
        Me.swflLine1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swflLine2
        '
        Me.swflLine2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflLine2.Location = New System.Drawing.Point(156, 53)
        Me.swflLine2.Name = "swflLine2"
        Me.swflLine2.Size = New System.Drawing.Size(262, 13)
        Me.swflLine2.TabIndex = 15
        Me.swflLine2.Text = "Votre version : {0}"
        Me.swflLine2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swflLine3
        '
        Me.swflLine3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflLine3.Location = New System.Drawing.Point(156, 70)
        Me.swflLine3.Name = "swflLine3"
        Me.swflLine3.Size = New System.Drawing.Size(262, 13)
        Me.swflLine3.TabIndex = 16
        Me.swflLine3.Text = "Version disponible : {0}"
        Me.swflLine3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmUpdateAlert
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(418, 184)
        Me.ControlBox = False
        Me.Controls.Add(Me.swfpbIcon)
        Me.Controls.Add(Me.swflNextMajorVersionAvailable)
        Me.Controls.Add(Me.swflLine3)
        Me.Controls.Add(Me.swflLine2)
        Me.Controls.Add(Me.swflLine1)
        Me.Controls.Add(Me.swflWhatsNews)
        Me.Controls.Add(Me.swfpbClose)
        Me.Controls.Add(Me.swfbDownload)
        Me.Controls.Add(Me.swflTitle)
        Me.Controls.Add(Me.swfpbPicture)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateAlert"
        Me.Opacity = 0.0R
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.swfpbPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfpbIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.swfpbClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents swfpbPicture As System.Windows.Forms.PictureBox
    Friend WithEvents swflTitle As System.Windows.Forms.Label
    Friend WithEvents swfbDownload As System.Windows.Forms.Button
    Friend WithEvents swfpbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents swfpbClose As System.Windows.Forms.PictureBox
    Friend WithEvents swftTimer As System.Windows.Forms.Timer
    Friend WithEvents swfttToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents swflNextMajorVersionAvailable As Label
    Friend WithEvents swflWhatsNews As Label
    Friend WithEvents swflLine1 As Label
    Friend WithEvents swflLine2 As Label
    Friend WithEvents swflLine3 As Label
End Class
