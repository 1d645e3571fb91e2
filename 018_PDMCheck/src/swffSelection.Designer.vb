<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffSelection))
        Me.swfcbPath = New System.Windows.Forms.ComboBox()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.swfcbAsm3D = New System.Windows.Forms.CheckBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.swfcbEmptyFolders = New System.Windows.Forms.CheckBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.swfbPath = New System.Windows.Forms.Button()
        Me.swfcbBomLatest = New System.Windows.Forms.CheckBox()
        Me.swfcbDrw3D = New System.Windows.Forms.CheckBox()
        Me.swfcbVerifyChar = New System.Windows.Forms.CheckBox()
        Me.swfcbVerifyName = New System.Windows.Forms.CheckBox()
        Me.swfcbBomDelete = New System.Windows.Forms.CheckBox()
        Me.swfcbBomBadStatus = New System.Windows.Forms.CheckBox()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbAnalyse = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.swfpbProgress = New System.Windows.Forms.ProgressBar()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.swflInfo = New System.Windows.Forms.Label()
        Me.swflProgress = New System.Windows.Forms.Label()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.Title1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.UserPanel1.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'swfcbPath
        '
        Me.swfcbPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbPath.FormattingEnabled = True
        Me.swfcbPath.Location = New System.Drawing.Point(37, 34)
        Me.swfcbPath.Name = "swfcbPath"
        Me.swfcbPath.Size = New System.Drawing.Size(649, 21)
        Me.swfcbPath.TabIndex = 0
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Title1
        Me.UserPanel1.Controls.Add(Me.PictureBox8)
        Me.UserPanel1.Controls.Add(Me.swfcbAsm3D)
        Me.UserPanel1.Controls.Add(Me.PictureBox7)
        Me.UserPanel1.Controls.Add(Me.swfcbEmptyFolders)
        Me.UserPanel1.Controls.Add(Me.PictureBox6)
        Me.UserPanel1.Controls.Add(Me.PictureBox5)
        Me.UserPanel1.Controls.Add(Me.PictureBox4)
        Me.UserPanel1.Controls.Add(Me.PictureBox3)
        Me.UserPanel1.Controls.Add(Me.PictureBox2)
        Me.UserPanel1.Controls.Add(Me.PictureBox1)
        Me.UserPanel1.Controls.Add(Me.swfbPath)
        Me.UserPanel1.Controls.Add(Me.swfcbBomLatest)
        Me.UserPanel1.Controls.Add(Me.swfcbDrw3D)
        Me.UserPanel1.Controls.Add(Me.swfcbVerifyChar)
        Me.UserPanel1.Controls.Add(Me.swfcbVerifyName)
        Me.UserPanel1.Controls.Add(Me.swfcbBomDelete)
        Me.UserPanel1.Controls.Add(Me.swfcbBomBadStatus)
        Me.UserPanel1.Controls.Add(Me.swfcbPath)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(12, 64)
        Me.UserPanel1.MinimumSize = New System.Drawing.Size(752, 320)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.RoundedDiagonals
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(752, 320)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 40
        Me.UserPanel1.Text = "Choix des critères"
        Me.UserPanel1.Title = "Choix des critères"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(14, 290)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(19, 15)
        Me.PictureBox8.TabIndex = 32
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Visible = False
        '
        'swfcbAsm3D
        '
        Me.swfcbAsm3D.AutoSize = True
        Me.swfcbAsm3D.Checked = True
        Me.swfcbAsm3D.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbAsm3D.Location = New System.Drawing.Point(37, 290)
        Me.swfcbAsm3D.Name = "swfcbAsm3D"
        Me.swfcbAsm3D.Size = New System.Drawing.Size(233, 17)
        Me.swfcbAsm3D.TabIndex = 31
        Me.swfcbAsm3D.Text = "Un document 3D n’est pas associé à un 3D"
        Me.swfcbAsm3D.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(14, 257)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(19, 15)
        Me.PictureBox7.TabIndex = 30
        Me.PictureBox7.TabStop = False
        Me.PictureBox7.Visible = False
        '
        'swfcbEmptyFolders
        '
        Me.swfcbEmptyFolders.AutoSize = True
        Me.swfcbEmptyFolders.Checked = True
        Me.swfcbEmptyFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbEmptyFolders.Location = New System.Drawing.Point(37, 257)
        Me.swfcbEmptyFolders.Name = "swfcbEmptyFolders"
        Me.swfcbEmptyFolders.Size = New System.Drawing.Size(154, 17)
        Me.swfcbEmptyFolders.TabIndex = 29
        Me.swfcbEmptyFolders.Text = "Contrôle des dossiers vides"
        Me.swfcbEmptyFolders.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(14, 223)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(19, 15)
        Me.PictureBox6.TabIndex = 28
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(14, 189)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(19, 15)
        Me.PictureBox5.TabIndex = 27
        Me.PictureBox5.TabStop = False
        Me.PictureBox5.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(14, 156)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(19, 15)
        Me.PictureBox4.TabIndex = 26
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(14, 124)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(19, 15)
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(14, 92)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(19, 15)
        Me.PictureBox2.TabIndex = 24
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 60)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(19, 15)
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'swfbPath
        '
        Me.swfbPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbPath.Location = New System.Drawing.Point(692, 30)
        Me.swfbPath.Name = "swfbPath"
        Me.swfbPath.Size = New System.Drawing.Size(34, 26)
        Me.swfbPath.TabIndex = 22
        Me.swfbPath.Text = "..."
        Me.swfbPath.UseVisualStyleBackColor = True
        '
        'swfcbBomLatest
        '
        Me.swfcbBomLatest.AutoSize = True
        Me.swfcbBomLatest.Checked = True
        Me.swfcbBomLatest.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbBomLatest.Location = New System.Drawing.Point(37, 223)
        Me.swfcbBomLatest.Name = "swfcbBomLatest"
        Me.swfcbBomLatest.Size = New System.Drawing.Size(260, 17)
        Me.swfcbBomLatest.TabIndex = 6
        Me.swfcbBomLatest.Text = "Contrôle d’une nomenclature à la dernière version"
        Me.swfcbBomLatest.UseVisualStyleBackColor = True
        '
        'swfcbDrw3D
        '
        Me.swfcbDrw3D.AutoSize = True
        Me.swfcbDrw3D.Checked = True
        Me.swfcbDrw3D.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbDrw3D.Location = New System.Drawing.Point(37, 189)
        Me.swfcbDrw3D.Name = "swfcbDrw3D"
        Me.swfcbDrw3D.Size = New System.Drawing.Size(287, 17)
        Me.swfcbDrw3D.TabIndex = 5
        Me.swfcbDrw3D.Text = "Un document 3D n’est pas associé à une mise en plan "
        Me.swfcbDrw3D.UseVisualStyleBackColor = True
        '
        'swfcbVerifyChar
        '
        Me.swfcbVerifyChar.AutoSize = True
        Me.swfcbVerifyChar.Checked = True
        Me.swfcbVerifyChar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbVerifyChar.Location = New System.Drawing.Point(37, 156)
        Me.swfcbVerifyChar.Name = "swfcbVerifyChar"
        Me.swfcbVerifyChar.Size = New System.Drawing.Size(291, 17)
        Me.swfcbVerifyChar.TabIndex = 4
        Me.swfcbVerifyChar.Text = "Contrôle du nom de fichier avec des caractères interdits "
        Me.swfcbVerifyChar.UseVisualStyleBackColor = True
        '
        'swfcbVerifyName
        '
        Me.swfcbVerifyName.AutoSize = True
        Me.swfcbVerifyName.Checked = True
        Me.swfcbVerifyName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbVerifyName.Location = New System.Drawing.Point(37, 124)
        Me.swfcbVerifyName.Name = "swfcbVerifyName"
        Me.swfcbVerifyName.Size = New System.Drawing.Size(363, 17)
        Me.swfcbVerifyName.TabIndex = 3
        Me.swfcbVerifyName.Text = "Contrôle du nom de fichier des documents avec des informations ePDM"
        Me.swfcbVerifyName.UseVisualStyleBackColor = True
        '
        'swfcbBomDelete
        '
        Me.swfcbBomDelete.AutoSize = True
        Me.swfcbBomDelete.Checked = True
        Me.swfcbBomDelete.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbBomDelete.Location = New System.Drawing.Point(37, 92)
        Me.swfcbBomDelete.Name = "swfcbBomDelete"
        Me.swfcbBomDelete.Size = New System.Drawing.Size(398, 17)
        Me.swfcbBomDelete.TabIndex = 2
        Me.swfcbBomDelete.Text = "La nomenclature contient des documents détruits (mis dans la poubelle ePDM) "
        Me.swfcbBomDelete.UseVisualStyleBackColor = True
        '
        'swfcbBomBadStatus
        '
        Me.swfcbBomBadStatus.AutoSize = True
        Me.swfcbBomBadStatus.Checked = True
        Me.swfcbBomBadStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.swfcbBomBadStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfcbBomBadStatus.ImageIndex = 0
        Me.swfcbBomBadStatus.Location = New System.Drawing.Point(37, 60)
        Me.swfcbBomBadStatus.Name = "swfcbBomBadStatus"
        Me.swfcbBomBadStatus.Size = New System.Drawing.Size(268, 17)
        Me.swfcbBomBadStatus.TabIndex = 1
        Me.swfcbBomBadStatus.Text = "La nomenclature contient des incohérences d’états"
        Me.swfcbBomBadStatus.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.Location = New System.Drawing.Point(676, 399)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 42
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbAnalyse
        '
        Me.swfbAnalyse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbAnalyse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.swfbAnalyse.ImageIndex = 0
        Me.swfbAnalyse.ImageList = Me.ImageList1
        Me.swfbAnalyse.Location = New System.Drawing.Point(575, 399)
        Me.swfbAnalyse.Name = "swfbAnalyse"
        Me.swfbAnalyse.Size = New System.Drawing.Size(95, 26)
        Me.swfbAnalyse.TabIndex = 43
        Me.swfbAnalyse.Text = "Analyser"
        Me.swfbAnalyse.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Rechercher.png")
        Me.ImageList1.Images.SetKeyName(1, "Stop.png")
        '
        'swfpbProgress
        '
        Me.swfpbProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpbProgress.Location = New System.Drawing.Point(12, 403)
        Me.swfpbProgress.Name = "swfpbProgress"
        Me.swfpbProgress.Size = New System.Drawing.Size(439, 21)
        Me.swfpbProgress.TabIndex = 44
        Me.swfpbProgress.Visible = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'swflInfo
        '
        Me.swflInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflInfo.AutoSize = True
        Me.swflInfo.Location = New System.Drawing.Point(12, 386)
        Me.swflInfo.Name = "swflInfo"
        Me.swflInfo.Size = New System.Drawing.Size(39, 13)
        Me.swflInfo.TabIndex = 45
        Me.swflInfo.Text = "Label1"
        Me.swflInfo.Visible = False
        '
        'swflProgress
        '
        Me.swflProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflProgress.AutoSize = True
        Me.swflProgress.Location = New System.Drawing.Point(457, 406)
        Me.swflProgress.Name = "swflProgress"
        Me.swflProgress.Size = New System.Drawing.Size(39, 13)
        Me.swflProgress.TabIndex = 46
        Me.swflProgress.Text = "Label1"
        Me.swflProgress.Visible = False
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(776, 65)
        Me.ElementHost1.TabIndex = 48
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.Title1
        '
        'swffSelection
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(776, 442)
        Me.Controls.Add(Me.UserPanel1)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.swflProgress)
        Me.Controls.Add(Me.swflInfo)
        Me.Controls.Add(Me.swfpbProgress)
        Me.Controls.Add(Me.swfbAnalyse)
        Me.Controls.Add(Me.swfbCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDMCheck"
        Me.TopMost = True
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swfcbPath As ComboBox
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbBomLatest As CheckBox
    Friend WithEvents swfcbDrw3D As CheckBox
    Friend WithEvents swfcbVerifyChar As CheckBox
    Friend WithEvents swfcbVerifyName As CheckBox
    Friend WithEvents swfcbBomDelete As CheckBox
    Friend WithEvents swfcbBomBadStatus As CheckBox
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfbAnalyse As Button
    Friend WithEvents swfpbProgress As ProgressBar
    Friend WithEvents swfbPath As Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents swflInfo As Label
    Friend WithEvents swflProgress As Label
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents swfcbEmptyFolders As CheckBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents swfcbAsm3D As CheckBox
    Friend WithEvents ElementHost1 As Integration.ElementHost
    Friend Title1 As RD.Controls.RdWpfTitle.UserControlTitle
End Class
