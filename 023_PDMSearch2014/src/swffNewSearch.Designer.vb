<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffNewSearch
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.swflSearchName = New System.Windows.Forms.Label()
        Me.swfrbPrivateSearch = New System.Windows.Forms.RadioButton()
        Me.swfrbPublicSearch = New System.Windows.Forms.RadioButton()
        Me.swftbSearchName = New System.Windows.Forms.TextBox()
        Me.swfupSearchName = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swfupSearchName.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(252, 114)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(191, 33)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(88, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(99, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'swflSearchName
        '
        Me.swflSearchName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflSearchName.AutoSize = True
        Me.swflSearchName.Location = New System.Drawing.Point(3, 11)
        Me.swflSearchName.Name = "swflSearchName"
        Me.swflSearchName.Size = New System.Drawing.Size(32, 13)
        Me.swflSearchName.TabIndex = 1
        Me.swflSearchName.Text = "Nom:"
        '
        'swfrbPrivateSearch
        '
        Me.swfrbPrivateSearch.AutoSize = True
        Me.swfrbPrivateSearch.Location = New System.Drawing.Point(165, 6)
        Me.swfrbPrivateSearch.Name = "swfrbPrivateSearch"
        Me.swfrbPrivateSearch.Size = New System.Drawing.Size(55, 17)
        Me.swfrbPrivateSearch.TabIndex = 1
        Me.swfrbPrivateSearch.TabStop = True
        Me.swfrbPrivateSearch.Text = "Privée"
        Me.swfrbPrivateSearch.UseVisualStyleBackColor = True
        '
        'swfrbPublicSearch
        '
        Me.swfrbPublicSearch.AutoSize = True
        Me.swfrbPublicSearch.Location = New System.Drawing.Point(20, 6)
        Me.swfrbPublicSearch.Name = "swfrbPublicSearch"
        Me.swfrbPublicSearch.Size = New System.Drawing.Size(66, 17)
        Me.swfrbPublicSearch.TabIndex = 0
        Me.swfrbPublicSearch.TabStop = True
        Me.swfrbPublicSearch.Text = "Publique"
        Me.swfrbPublicSearch.UseVisualStyleBackColor = True
        '
        'swftbSearchName
        '
        Me.swftbSearchName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbSearchName.Location = New System.Drawing.Point(43, 7)
        Me.swftbSearchName.Name = "swftbSearchName"
        Me.swftbSearchName.Size = New System.Drawing.Size(383, 20)
        Me.swftbSearchName.TabIndex = 3
        '
        'swfupSearchName
        '
        Me.swfupSearchName.AlwaysRefresh = False
        Me.swfupSearchName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfupSearchName.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swfupSearchName.BackColorTitle = System.Drawing.Color.Empty
        Me.swfupSearchName.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.swfupSearchName.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.swfupSearchName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.swfupSearchName.BorderWidht = 1
        Me.swfupSearchName.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.swfupSearchName.Controls.Add(Me.TableLayoutPanel2)
        Me.swfupSearchName.Expand = True
        Me.swfupSearchName.ExpandHight = 200
        Me.swfupSearchName.Location = New System.Drawing.Point(7, 7)
        Me.swfupSearchName.Name = "swfupSearchName"
        Me.swfupSearchName.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Lowered2
        Me.swfupSearchName.ShowHighlight = False
        Me.swfupSearchName.Size = New System.Drawing.Size(438, 98)
        Me.swfupSearchName.StepLine = 15
        Me.swfupSearchName.TabIndex = 4
        Me.swfupSearchName.Text = "Entrer votre titre"
        Me.swfupSearchName.Title = "Entrer votre titre"
        Me.swfupSearchName.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.swfupSearchName.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swflSearchName, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.swftbSearchName, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 28)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(429, 61)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Type:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.swfrbPrivateSearch)
        Me.Panel1.Controls.Add(Me.swfrbPublicSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(40, 35)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(389, 26)
        Me.Panel1.TabIndex = 2
        '
        'swffNewSearch
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(450, 155)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.swfupSearchName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "swffNewSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PDMSearch"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.swfupSearchName.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents swflSearchName As System.Windows.Forms.Label
    Friend WithEvents swftbSearchName As System.Windows.Forms.TextBox
    Friend WithEvents swfrbPrivateSearch As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbPublicSearch As System.Windows.Forms.RadioButton
    Friend WithEvents swfupSearchName As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
