Namespace SerialNumber
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffRename
    Inherits System.Windows.Forms.Form

    Friend WithEvents swfprogress As System.Windows.Forms.ProgressBar
    Friend WithEvents swflComment As System.Windows.Forms.Label
    Friend WithEvents swflInfoFile As System.Windows.Forms.Label
    Friend WithEvents swfpbFormTool3 As System.Windows.Forms.PictureBox
    Friend WithEvents swflNameSerial As System.Windows.Forms.Label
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffRename))
        Me.swfprogress = New System.Windows.Forms.ProgressBar()
        Me.swflComment = New System.Windows.Forms.Label()
        Me.swflInfoFile = New System.Windows.Forms.Label()
        Me.swfpbFormTool3 = New System.Windows.Forms.PictureBox()
        Me.swflNameSerial = New System.Windows.Forms.Label()
        CType(Me.swfpbFormTool3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfprogress
        '
        Me.swfprogress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfprogress.Location = New System.Drawing.Point(45, 165)
        Me.swfprogress.Name = "swfprogress"
        Me.swfprogress.Size = New System.Drawing.Size(494, 18)
        Me.swfprogress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.swfprogress.TabIndex = 0
        '
        'swflComment
        '
        Me.swflComment.BackColor = System.Drawing.Color.Transparent
        Me.swflComment.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflComment.ForeColor = System.Drawing.Color.Silver
        Me.swflComment.Location = New System.Drawing.Point(3, 61)
        Me.swflComment.Name = "swflComment"
        Me.swflComment.Size = New System.Drawing.Size(553, 68)
        Me.swflComment.TabIndex = 1
        Me.swflComment.Text = "Nommage des fichiers"
        Me.swflComment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'swflInfoFile
        '
        Me.swflInfoFile.AutoSize = True
        Me.swflInfoFile.BackColor = System.Drawing.Color.Transparent
        Me.swflInfoFile.Location = New System.Drawing.Point(12, 136)
        Me.swflInfoFile.Name = "swflInfoFile"
        Me.swflInfoFile.Size = New System.Drawing.Size(0, 13)
        Me.swflInfoFile.TabIndex = 2
        '
        'swfpbFormTool3
        '
        Me.swfpbFormTool3.BackColor = System.Drawing.Color.Transparent
        Me.swfpbFormTool3.Image = CType(resources.GetObject("swfpbFormTool3.Image"), System.Drawing.Image)
        Me.swfpbFormTool3.Location = New System.Drawing.Point(544, 3)
        Me.swfpbFormTool3.Name = "swfpbFormTool3"
        Me.swfpbFormTool3.Size = New System.Drawing.Size(12, 12)
        Me.swfpbFormTool3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.swfpbFormTool3.TabIndex = 38
        Me.swfpbFormTool3.TabStop = False
        '
        'swflNameSerial
        '
        Me.swflNameSerial.AutoSize = True
        Me.swflNameSerial.BackColor = System.Drawing.Color.Transparent
        Me.swflNameSerial.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold)
        Me.swflNameSerial.ForeColor = System.Drawing.Color.White
        Me.swflNameSerial.Location = New System.Drawing.Point(65, 6)
        Me.swflNameSerial.Name = "swflNameSerial"
        Me.swflNameSerial.Size = New System.Drawing.Size(207, 40)
        Me.swflNameSerial.TabIndex = 39
        Me.swflNameSerial.Text = "SerialNumber"
        Me.swflNameSerial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'swffRename
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(560, 189)
        Me.ControlBox = False
        Me.Controls.Add(Me.swflNameSerial)
        Me.Controls.Add(Me.swfpbFormTool3)
        Me.Controls.Add(Me.swflInfoFile)
        Me.Controls.Add(Me.swfprogress)
        Me.Controls.Add(Me.swflComment)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "swffRename"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.SystemColors.ActiveCaption
        CType(Me.swfpbFormTool3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
