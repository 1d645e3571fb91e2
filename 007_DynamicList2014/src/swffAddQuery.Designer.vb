<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffAddQuery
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
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.swftbQuery = New System.Windows.Forms.TextBox()
        Me.swfcbVar = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.swftbLabelOleDB = New System.Windows.Forms.TextBox()
        Me.swflLab = New System.Windows.Forms.Label()
        Me.swfcbEditable = New System.Windows.Forms.CheckBox()
        Me.swfcbDisable = New System.Windows.Forms.CheckBox()
        Me.Label1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbNotVisible = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Label1.SuspendLayout()
        Me.UserPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(195, 349)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(236, 34)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(121, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(112, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(112, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'swftbQuery
        '
        Me.swftbQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbQuery.Location = New System.Drawing.Point(5, 33)
        Me.swftbQuery.Multiline = True
        Me.swftbQuery.Name = "swftbQuery"
        Me.swftbQuery.Size = New System.Drawing.Size(417, 126)
        Me.swftbQuery.TabIndex = 1
        '
        'swfcbVar
        '
        Me.swfcbVar.FormattingEnabled = True
        Me.swfcbVar.Location = New System.Drawing.Point(16, 52)
        Me.swfcbVar.Name = "swfcbVar"
        Me.swfcbVar.Size = New System.Drawing.Size(194, 21)
        Me.swfcbVar.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Variable associée :"
        '
        'swftbLabelOleDB
        '
        Me.swftbLabelOleDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbLabelOleDB.Location = New System.Drawing.Point(248, 53)
        Me.swftbLabelOleDB.Name = "swftbLabelOleDB"
        Me.swftbLabelOleDB.Size = New System.Drawing.Size(174, 20)
        Me.swftbLabelOleDB.TabIndex = 3
        '
        'swflLab
        '
        Me.swflLab.AutoSize = True
        Me.swflLab.Location = New System.Drawing.Point(245, 34)
        Me.swflLab.Name = "swflLab"
        Me.swflLab.Size = New System.Drawing.Size(90, 13)
        Me.swflLab.TabIndex = 6
        Me.swflLab.Text = "Libellé à afficher :"
        '
        'swfcbEditable
        '
        Me.swfcbEditable.AutoSize = True
        Me.swfcbEditable.Location = New System.Drawing.Point(16, 90)
        Me.swfcbEditable.Name = "swfcbEditable"
        Me.swfcbEditable.Size = New System.Drawing.Size(93, 17)
        Me.swfcbEditable.TabIndex = 7
        Me.swfcbEditable.Text = "Menu editable"
        Me.swfcbEditable.UseVisualStyleBackColor = True
        '
        'swfcbDisable
        '
        Me.swfcbDisable.AutoSize = True
        Me.swfcbDisable.Location = New System.Drawing.Point(16, 113)
        Me.swfcbDisable.Name = "swfcbDisable"
        Me.swfcbDisable.Size = New System.Drawing.Size(108, 17)
        Me.swfcbDisable.TabIndex = 8
        Me.swfcbDisable.Text = "Menu désactivée"
        Me.swfcbDisable.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AlwaysRefresh = True
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Label1.BackColorTitle = System.Drawing.Color.Empty
        Me.Label1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Label1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label1.BorderWidht = 1
        Me.Label1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office2003
        Me.Label1.Controls.Add(Me.swftbQuery)
        Me.Label1.Expand = True
        Me.Label1.ExpandHight = 200
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style1
        Me.Label1.ShowHighlight = False
        Me.Label1.Size = New System.Drawing.Size(428, 162)
        Me.Label1.StepLine = 15
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Saisir la requête:"
        Me.Label1.Title = "Saisir la requête:"
        Me.Label1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Label1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Office2003
        Me.UserPanel1.Controls.Add(Me.swfcbNotVisible)
        Me.UserPanel1.Controls.Add(Me.Label2)
        Me.UserPanel1.Controls.Add(Me.swfcbVar)
        Me.UserPanel1.Controls.Add(Me.swfcbDisable)
        Me.UserPanel1.Controls.Add(Me.swftbLabelOleDB)
        Me.UserPanel1.Controls.Add(Me.swfcbEditable)
        Me.UserPanel1.Controls.Add(Me.swflLab)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(6, 175)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Style1
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(429, 164)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 10
        Me.UserPanel1.Text = "Options"
        Me.UserPanel1.Title = "Options"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfcbNotVisible
        '
        Me.swfcbNotVisible.AutoSize = True
        Me.swfcbNotVisible.Location = New System.Drawing.Point(16, 136)
        Me.swfcbNotVisible.Name = "swfcbNotVisible"
        Me.swfcbNotVisible.Size = New System.Drawing.Size(222, 17)
        Me.swfcbNotVisible.TabIndex = 9
        Me.swfcbNotVisible.Text = "Menu non visible si un seul choix possible"
        Me.swfcbNotVisible.UseVisualStyleBackColor = True
        '
        'swffAddQuery
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(446, 391)
        Me.Controls.Add(Me.UserPanel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(462, 380)
        Me.Name = "swffAddQuery"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nouvelle requête:"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Label1.ResumeLayout(False)
        Me.Label1.PerformLayout()
        Me.UserPanel1.ResumeLayout(False)
        Me.UserPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents swftbQuery As System.Windows.Forms.TextBox
    Friend WithEvents swfcbVar As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents swftbLabelOleDB As System.Windows.Forms.TextBox
    Friend WithEvents swflLab As System.Windows.Forms.Label
    Friend WithEvents swfcbEditable As System.Windows.Forms.CheckBox
    Friend WithEvents swfcbDisable As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbNotVisible As System.Windows.Forms.CheckBox
End Class
