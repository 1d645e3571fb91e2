<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffCacheRefresh
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffCacheRefresh))
        Me.swfpbProgressBar = New System.Windows.Forms.ProgressBar()
        Me.swflComment = New System.Windows.Forms.Label()
        Me.swfpbFormTool3 = New System.Windows.Forms.PictureBox()
        Me.swfilForm = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.swfpbFormTool3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfpbProgressBar
        '
        Me.swfpbProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbProgressBar.Location = New System.Drawing.Point(40, 164)
        Me.swfpbProgressBar.Name = "swfpbProgressBar"
        Me.swfpbProgressBar.Size = New System.Drawing.Size(508, 18)
        Me.swfpbProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.swfpbProgressBar.TabIndex = 0
        '
        'swflComment
        '
        Me.swflComment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflComment.BackColor = System.Drawing.Color.Transparent
        Me.swflComment.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflComment.ForeColor = System.Drawing.Color.DarkGray
        Me.swflComment.Location = New System.Drawing.Point(5, 57)
        Me.swflComment.Name = "swflComment"
        Me.swflComment.Size = New System.Drawing.Size(543, 50)
        Me.swflComment.TabIndex = 1
        Me.swflComment.Text = "CacheRefresh"
        Me.swflComment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swfpbFormTool3
        '
        Me.swfpbFormTool3.BackColor = System.Drawing.Color.Transparent
        Me.swfpbFormTool3.Image = CType(resources.GetObject("swfpbFormTool3.Image"), System.Drawing.Image)
        Me.swfpbFormTool3.Location = New System.Drawing.Point(545, 1)
        Me.swfpbFormTool3.Name = "swfpbFormTool3"
        Me.swfpbFormTool3.Size = New System.Drawing.Size(12, 12)
        Me.swfpbFormTool3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbFormTool3.TabIndex = 38
        Me.swfpbFormTool3.TabStop = False
        '
        'swfilForm
        '
        Me.swfilForm.ImageStream = CType(resources.GetObject("swfilForm.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.swfilForm.TransparentColor = System.Drawing.Color.Transparent
        Me.swfilForm.Images.SetKeyName(0, "Outil1.png")
        Me.swfilForm.Images.SetKeyName(1, "Tool_Form_Menu1.gif")
        Me.swfilForm.Images.SetKeyName(2, "Outil2.png")
        Me.swfilForm.Images.SetKeyName(3, "Outil3.png")
        Me.swfilForm.Images.SetKeyName(4, "Tool_Form_Reduce1.gif")
        Me.swfilForm.Images.SetKeyName(5, "Outil4.png")
        Me.swfilForm.Images.SetKeyName(6, "Tool_Form_Close1.gif")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(64, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(201, 40)
        Me.Label1.TabIndex = 39
        Me.Label1.Tag = "NoTranslation"
        Me.Label1.Text = "CacheRefresh"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(15, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(44, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'swffCacheRefresh
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(560, 190)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.swfpbFormTool3)
        Me.Controls.Add(Me.swfpbProgressBar)
        Me.Controls.Add(Me.swflComment)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "swffCacheRefresh"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.swfpbFormTool3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents swfpbProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents swflComment As System.Windows.Forms.Label
    Friend WithEvents swfpbFormTool3 As System.Windows.Forms.PictureBox
    Friend WithEvents swfilForm As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
