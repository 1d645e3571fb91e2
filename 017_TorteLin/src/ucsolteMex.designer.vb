<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucsolteMex
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.upOptionMct = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.swfcbVersion = New System.Windows.Forms.ComboBox()
        Me.swfbSetOptions = New System.Windows.Forms.Button()
        Me.swftxtPW = New System.Windows.Forms.TextBox()
        Me.lbPwd = New System.Windows.Forms.Label()
        Me.lbUser = New System.Windows.Forms.Label()
        Me.swftxtId = New System.Windows.Forms.TextBox()
        Me.lbUserConnect = New System.Windows.Forms.Label()
        Me.swfcbUser = New System.Windows.Forms.ComboBox()
        Me.lbParameter = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.upOptionMct.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'upOptionMct
        '
        Me.upOptionMct.AlwaysRefresh = True
        Me.upOptionMct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upOptionMct.BackColorTitle = System.Drawing.Color.Empty
        Me.upOptionMct.BackColorTitle1 = System.Drawing.Color.Empty
        Me.upOptionMct.BackColorTitle2 = System.Drawing.Color.Empty
        Me.upOptionMct.BorderColor = System.Drawing.Color.Empty
        Me.upOptionMct.BorderWidht = 1
        Me.upOptionMct.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.ByVAsp
        Me.upOptionMct.Controls.Add(Me.TableLayoutPanel1)
        Me.upOptionMct.Expand = True
        Me.upOptionMct.ExpandHight = 200
        Me.upOptionMct.Location = New System.Drawing.Point(3, 3)
        Me.upOptionMct.Name = "upOptionMct"
        Me.upOptionMct.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Squar
        Me.upOptionMct.ShowHighlight = False
        Me.upOptionMct.Size = New System.Drawing.Size(384, 135)
        Me.upOptionMct.StepLine = 15
        Me.upOptionMct.TabIndex = 0
        Me.upOptionMct.Text = "Entrer votre titre"
        Me.upOptionMct.Title = "Entrer votre titre"
        Me.upOptionMct.TitleColor = System.Drawing.Color.Empty
        Me.upOptionMct.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swfbSetOptions, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.swftxtPW, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lbPwd, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lbUser, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.swftxtId, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbUserConnect, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbUser, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbParameter, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbVersion, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(378, 99)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.swfcbVersion)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(123, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(255, 33)
        Me.Panel1.TabIndex = 9
        '
        'swfcbVersion
        '
        Me.swfcbVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbVersion.FormattingEnabled = True
        Me.swfcbVersion.Location = New System.Drawing.Point(3, 6)
        Me.swfcbVersion.Name = "swfcbVersion"
        Me.swfcbVersion.Size = New System.Drawing.Size(222, 21)
        Me.swfcbVersion.TabIndex = 2
        '
        'swfbSetOptions
        '
        Me.swfbSetOptions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfbSetOptions.Location = New System.Drawing.Point(126, 37)
        Me.swfbSetOptions.Name = "swfbSetOptions"
        Me.swfbSetOptions.Size = New System.Drawing.Size(222, 24)
        Me.swfbSetOptions.TabIndex = 3
        Me.swfbSetOptions.Text = "Définir les options d'integration"
        Me.swfbSetOptions.UseVisualStyleBackColor = True
        '
        'swftxtPW
        '
        Me.swftxtPW.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtPW.Location = New System.Drawing.Point(126, 99)
        Me.swftxtPW.Name = "swftxtPW"
        Me.swftxtPW.Size = New System.Drawing.Size(249, 20)
        Me.swftxtPW.TabIndex = 7
        Me.swftxtPW.UseSystemPasswordChar = True
        '
        'lbPwd
        '
        Me.lbPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbPwd.AutoSize = True
        Me.lbPwd.Location = New System.Drawing.Point(3, 96)
        Me.lbPwd.Name = "lbPwd"
        Me.lbPwd.Size = New System.Drawing.Size(71, 3)
        Me.lbPwd.TabIndex = 5
        Me.lbPwd.Text = "Mot de passe"
        '
        'lbUser
        '
        Me.lbUser.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbUser.AutoSize = True
        Me.lbUser.Location = New System.Drawing.Point(3, 96)
        Me.lbUser.Name = "lbUser"
        Me.lbUser.Size = New System.Drawing.Size(56, 1)
        Me.lbUser.TabIndex = 4
        Me.lbUser.Text = "User PDM"
        '
        'swftxtId
        '
        Me.swftxtId.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtId.Location = New System.Drawing.Point(126, 99)
        Me.swftxtId.Name = "swftxtId"
        Me.swftxtId.Size = New System.Drawing.Size(249, 20)
        Me.swftxtId.TabIndex = 6
        '
        'lbUserConnect
        '
        Me.lbUserConnect.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbUserConnect.AutoSize = True
        Me.lbUserConnect.Location = New System.Drawing.Point(3, 74)
        Me.lbUserConnect.Name = "lbUserConnect"
        Me.lbUserConnect.Size = New System.Drawing.Size(53, 13)
        Me.lbUserConnect.TabIndex = 4
        Me.lbUserConnect.Text = "Utilisateur"
        '
        'swfcbUser
        '
        Me.swfcbUser.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbUser.Enabled = False
        Me.swfcbUser.FormattingEnabled = True
        Me.swfcbUser.Location = New System.Drawing.Point(126, 70)
        Me.swfcbUser.Name = "swfcbUser"
        Me.swfcbUser.Size = New System.Drawing.Size(222, 21)
        Me.swfcbUser.TabIndex = 8
        '
        'lbParameter
        '
        Me.lbParameter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbParameter.AutoSize = True
        Me.lbParameter.Location = New System.Drawing.Point(3, 10)
        Me.lbParameter.Name = "lbParameter"
        Me.lbParameter.Size = New System.Drawing.Size(60, 13)
        Me.lbParameter.TabIndex = 1
        Me.lbParameter.Text = "Paramètres"
        '
        'lbVersion
        '
        Me.lbVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbVersion.AutoSize = True
        Me.lbVersion.Location = New System.Drawing.Point(3, 43)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(117, 13)
        Me.lbVersion.TabIndex = 0
        Me.lbVersion.Text = "Version de solteMex"
        '
        'ucsolteMex
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.upOptionMct)
        Me.Name = "ucsolteMex"
        Me.Size = New System.Drawing.Size(390, 150)
        Me.upOptionMct.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents upOptionMct As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lbVersion As Label
    Friend WithEvents lbParameter As Label
    Friend WithEvents swfcbVersion As ComboBox
    Friend WithEvents swfbSetOptions As Button
    Friend WithEvents swftxtPW As TextBox
    Friend WithEvents lbPwd As Label
    Friend WithEvents lbUser As Label
    Friend WithEvents swftxtId As TextBox
    Friend WithEvents lbUserConnect As Label
    Friend WithEvents swfcbUser As ComboBox
    Friend WithEvents Panel1 As Panel
End Class
