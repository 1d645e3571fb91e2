Namespace myPDMStandard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallationFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InstallationFile))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lInfo = New System.Windows.Forms.Label()
        Me.lWarning = New System.Windows.Forms.Label()
        Me.swftxtFolder = New System.Windows.Forms.TextBox()
        Me.lFolderPDM = New System.Windows.Forms.Label()
        Me.swfbBrowse = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(299, 269)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(185, 37)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(3, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(86, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(95, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'lInfo
        '
        Me.lInfo.BackColor = System.Drawing.Color.Transparent
        Me.lInfo.Location = New System.Drawing.Point(182, 21)
        Me.lInfo.Name = "lInfo"
        Me.lInfo.Size = New System.Drawing.Size(302, 47)
        Me.lInfo.TabIndex = 2
        Me.lInfo.Text = "Dans cette fenêtre vous devez indiquer l'emplacement dans votre coffre PDM ou sont" &
    " situé les fichiers d'installation myPDMtools"
        '
        'lWarning
        '
        Me.lWarning.BackColor = System.Drawing.Color.Transparent
        Me.lWarning.Location = New System.Drawing.Point(179, 242)
        Me.lWarning.Name = "lWarning"
        Me.lWarning.Size = New System.Drawing.Size(302, 24)
        Me.lWarning.TabIndex = 3
        Me.lWarning.Text = "Attention: les fichiers d'installation doivent être archivé"
        '
        'swftxtFolder
        '
        Me.swftxtFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtFolder.Location = New System.Drawing.Point(185, 116)
        Me.swftxtFolder.Name = "swftxtFolder"
        Me.swftxtFolder.ReadOnly = True
        Me.swftxtFolder.Size = New System.Drawing.Size(257, 20)
        Me.swftxtFolder.TabIndex = 4
        '
        'lFolderPDM
        '
        Me.lFolderPDM.AutoSize = True
        Me.lFolderPDM.BackColor = System.Drawing.Color.Transparent
        Me.lFolderPDM.Location = New System.Drawing.Point(182, 93)
        Me.lFolderPDM.Name = "lFolderPDM"
        Me.lFolderPDM.Size = New System.Drawing.Size(270, 13)
        Me.lFolderPDM.TabIndex = 5
        Me.lFolderPDM.Text = "Dossier contenant les fichiers d'installation myPDMtools:"
        '
        'swfbBrowse
        '
        Me.swfbBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbBrowse.Location = New System.Drawing.Point(448, 112)
        Me.swfbBrowse.Name = "swfbBrowse"
        Me.swfbBrowse.Size = New System.Drawing.Size(33, 26)
        Me.swfbBrowse.TabIndex = 6
        Me.swfbBrowse.Text = "..."
        Me.swfbBrowse.UseVisualStyleBackColor = True
        '
        'InstallationFile
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(499, 314)
        Me.Controls.Add(Me.swfbBrowse)
        Me.Controls.Add(Me.lFolderPDM)
        Me.Controls.Add(Me.swftxtFolder)
        Me.Controls.Add(Me.lWarning)
        Me.Controls.Add(Me.lInfo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "InstallationFile"
        Me.Text = "InstallationFile"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lInfo As System.Windows.Forms.Label
    Friend WithEvents lWarning As System.Windows.Forms.Label
    Friend WithEvents swftxtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lFolderPDM As System.Windows.Forms.Label
    Friend WithEvents swfbBrowse As System.Windows.Forms.Button
End Class
End Namespace
