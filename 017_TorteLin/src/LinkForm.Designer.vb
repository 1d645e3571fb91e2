<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LinkForm
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LinkForm))
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SelectMsgModelUc = New myPDMStandard2013.SelectMsgModelUc()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.UserPanel2 = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.CopyEmailRadioButton = New System.Windows.Forms.RadioButton()
        Me.SendEmailRadioButton = New System.Windows.Forms.RadioButton()
        Me.OpenEmailRadioButton = New System.Windows.Forms.RadioButton()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.UserPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = False
        Me.UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Withe
        Me.UserPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.Location = New System.Drawing.Point(9, 5)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.OnlyTop1
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(555, 102)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 0
        Me.UserPanel1.Text = "Définition du menu"
        Me.UserPanel1.Title = "Définition du menu"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.SelectMsgModelUc, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.NameTextBox, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(549, 69)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nom du menu contextuel"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Modèle de message"
        '
        'SelectMsgModelUc
        '
        Me.SelectMsgModelUc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectMsgModelUc.Id = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.SelectMsgModelUc.Location = New System.Drawing.Point(131, 30)
        Me.SelectMsgModelUc.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectMsgModelUc.Name = "SelectMsgModelUc"
        Me.SelectMsgModelUc.OnSubViewApply = Nothing
        Me.SelectMsgModelUc.OwnerView = Nothing
        Me.SelectMsgModelUc.SelectedValue = Nothing
        Me.SelectMsgModelUc.Size = New System.Drawing.Size(418, 38)
        Me.SelectMsgModelUc.TabIndex = 2
        Me.SelectMsgModelUc.Vault = Nothing
        Me.SelectMsgModelUc.VaultName = Nothing
        Me.SelectMsgModelUc.ViewEnabled = False
        '
        'NameTextBox
        '
        Me.NameTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameTextBox.Location = New System.Drawing.Point(134, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(412, 20)
        Me.NameTextBox.TabIndex = 3
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = False
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inColorStyle.Withe
        Me.UserPanel2.Controls.Add(Me.CopyEmailRadioButton)
        Me.UserPanel2.Controls.Add(Me.SendEmailRadioButton)
        Me.UserPanel2.Controls.Add(Me.OpenEmailRadioButton)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.Location = New System.Drawing.Point(9, 114)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = torneLix.RD.Tools.SmartCounter.UserPanel.inBorderSyle.OnlyTop1
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(555, 117)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 1
        Me.UserPanel2.Text = "Entrer votre titre"
        Me.UserPanel2.Title = "Entrer votre titre"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'CopyEmailRadioButton
        '
        Me.CopyEmailRadioButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyEmailRadioButton.Location = New System.Drawing.Point(28, 84)
        Me.CopyEmailRadioButton.Name = "CopyEmailRadioButton"
        Me.CopyEmailRadioButton.Size = New System.Drawing.Size(517, 17)
        Me.CopyEmailRadioButton.TabIndex = 2
        Me.CopyEmailRadioButton.TabStop = True
        Me.CopyEmailRadioButton.Text = "Copie des éléments dans le presss papier"
        Me.CopyEmailRadioButton.UseVisualStyleBackColor = True
        '
        'SendEmailRadioButton
        '
        Me.SendEmailRadioButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SendEmailRadioButton.Location = New System.Drawing.Point(28, 61)
        Me.SendEmailRadioButton.Name = "SendEmailRadioButton"
        Me.SendEmailRadioButton.Size = New System.Drawing.Size(521, 17)
        Me.SendEmailRadioButton.TabIndex = 1
        Me.SendEmailRadioButton.TabStop = True
        Me.SendEmailRadioButton.Text = "Envoi automatique du mail (si le destinataire du mail est renseigné dans le modèl" &
    "e)"
        Me.SendEmailRadioButton.UseVisualStyleBackColor = True
        '
        'OpenEmailRadioButton
        '
        Me.OpenEmailRadioButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OpenEmailRadioButton.Checked = True
        Me.OpenEmailRadioButton.Location = New System.Drawing.Point(28, 38)
        Me.OpenEmailRadioButton.Name = "OpenEmailRadioButton"
        Me.OpenEmailRadioButton.Size = New System.Drawing.Size(517, 17)
        Me.OpenEmailRadioButton.TabIndex = 0
        Me.OpenEmailRadioButton.TabStop = True
        Me.OpenEmailRadioButton.Text = "Ouverture du mail sans l'envoyer"
        Me.OpenEmailRadioButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(476, 244)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(88, 26)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Text = "Annuler"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.Location = New System.Drawing.Point(382, 244)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(88, 26)
        Me.ApplyButton.TabIndex = 3
        Me.ApplyButton.Text = "OK"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'LinkForm
        '
        Me.AcceptButton = Me.ApplyButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 281)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.UserPanel2)
        Me.Controls.Add(Me.UserPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "LinkForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LinkForm"
        Me.UserPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.UserPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents SelectMsgModelUc As myPDMStandard2013.SelectMsgModelUc
    Friend WithEvents NameTextBox As TextBox
    Friend WithEvents UserPanel2 As torneLix.RD.Tools.SmartCounter.UserPanel
    Friend WithEvents CopyEmailRadioButton As RadioButton
    Friend WithEvents SendEmailRadioButton As RadioButton
    Friend WithEvents OpenEmailRadioButton As RadioButton
    Friend WithEvents CancelButton As Button
    Friend WithEvents ApplyButton As Button
End Class
