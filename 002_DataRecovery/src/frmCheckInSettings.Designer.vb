<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckInSettings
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.upCreateFile = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbReplaceCheckin = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swftxtNomberLigne = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.swfcbCheckinOptions = New System.Windows.Forms.ComboBox()
        Me.swftbComment = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.upCreateFile.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(452, 156)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(216, 34)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(112, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'upCreateFile
        '
        Me.upCreateFile.AlwaysRefresh = True
        Me.upCreateFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upCreateFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.upCreateFile.BackColorTitle = System.Drawing.Color.Empty
        Me.upCreateFile.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.upCreateFile.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.upCreateFile.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.upCreateFile.BorderWidht = 1
        Me.upCreateFile.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.eGradient
        Me.upCreateFile.Controls.Add(Me.swfcbReplaceCheckin)
        Me.upCreateFile.Controls.Add(Me.TableLayoutPanel2)
        Me.upCreateFile.Expand = True
        Me.upCreateFile.ExpandHight = 172
        Me.upCreateFile.Location = New System.Drawing.Point(12, 12)
        Me.upCreateFile.Name = "upCreateFile"
        Me.upCreateFile.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.eRectangle
        Me.upCreateFile.ShowHighlight = False
        Me.upCreateFile.Size = New System.Drawing.Size(656, 142)
        Me.upCreateFile.StepLine = 15
        Me.upCreateFile.TabIndex = 40
        Me.upCreateFile.Text = "Options"
        Me.upCreateFile.Title = "Options"
        Me.upCreateFile.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.upCreateFile.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbReplaceCheckin
        '
        Me.swfcbReplaceCheckin.AutoSize = True
        Me.swfcbReplaceCheckin.Location = New System.Drawing.Point(12, 118)
        Me.swfcbReplaceCheckin.Name = "swfcbReplaceCheckin"
        Me.swfcbReplaceCheckin.Size = New System.Drawing.Size(331, 17)
        Me.swfcbReplaceCheckin.TabIndex = 33
        Me.swfcbReplaceCheckin.Text = "Remplacer la version la plus récente du fichier lors de l'archivage"
        Me.swfcbReplaceCheckin.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swftxtNomberLigne, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbCheckinOptions, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbComment, 1, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 37)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(647, 75)
        Me.TableLayoutPanel2.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Commentaire d'archivage:"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 13)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Options d'archivage des fichiers:"
        '
        'swftxtNomberLigne
        '
        Me.swftxtNomberLigne.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtNomberLigne.Location = New System.Drawing.Point(292, 3)
        Me.swftxtNomberLigne.Name = "swftxtNomberLigne"
        Me.swftxtNomberLigne.Size = New System.Drawing.Size(352, 20)
        Me.swftxtNomberLigne.TabIndex = 29
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(283, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Nombre de ligne traitées avant la mise à jour des variables:"
        '
        'swfcbCheckinOptions
        '
        Me.swfcbCheckinOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbCheckinOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbCheckinOptions.FormattingEnabled = True
        Me.swfcbCheckinOptions.Items.AddRange(New Object() {"Garder le même état", "Ne pas archiver les fichiers", "Toujours archiver les fichiers"})
        Me.swfcbCheckinOptions.Location = New System.Drawing.Point(292, 28)
        Me.swfcbCheckinOptions.Name = "swfcbCheckinOptions"
        Me.swfcbCheckinOptions.Size = New System.Drawing.Size(352, 21)
        Me.swfcbCheckinOptions.TabIndex = 31
        '
        'swftbComment
        '
        Me.swftbComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbComment.Location = New System.Drawing.Point(292, 53)
        Me.swftbComment.Name = "swftbComment"
        Me.swftbComment.Size = New System.Drawing.Size(352, 20)
        Me.swftbComment.TabIndex = 34
        '
        'frmCheckInSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(680, 195)
        Me.Controls.Add(Me.upCreateFile)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckInSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmCheckInSettings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.upCreateFile.ResumeLayout(False)
        Me.upCreateFile.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents upCreateFile As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents swftxtNomberLigne As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents swfcbCheckinOptions As ComboBox
    Friend WithEvents swftbComment As TextBox
    Friend WithEvents swfcbReplaceCheckin As CheckBox
End Class
