Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class swffDocBundleSelectConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffDocBundleSelectConfig))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lNameFile = New System.Windows.Forms.Label()
        Me.lFile = New System.Windows.Forms.Label()
        Me.swfcbxConfig = New System.Windows.Forms.ComboBox()
        Me.lConfig = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(215, 122)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(189, 37)
        Me.TableLayoutPanel1.TabIndex = 81
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(88, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(97, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle._0
        Me.UserPanel2.Controls.Add(Me.TableLayoutPanel2)
        Me.UserPanel2.Controls.Add(Me.Label1)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(12, 12)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle._2
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(388, 102)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 82
        Me.UserPanel2.Text = "Choix de le la configuration à traiter dans DocBundle"
        Me.UserPanel2.Title = "Choix de le la configuration à traiter dans DocBundle"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lNameFile, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lFile, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.swfcbxConfig, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lConfig, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(369, 60)
        Me.TableLayoutPanel2.TabIndex = 77
        '
        'lNameFile
        '
        Me.lNameFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lNameFile.AutoSize = True
        Me.lNameFile.Location = New System.Drawing.Point(78, 8)
        Me.lNameFile.Name = "lNameFile"
        Me.lNameFile.Size = New System.Drawing.Size(38, 13)
        Me.lNameFile.TabIndex = 79
        Me.lNameFile.Text = "Fichier"
        '
        'lFile
        '
        Me.lFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lFile.AutoSize = True
        Me.lFile.Location = New System.Drawing.Point(3, 8)
        Me.lFile.Name = "lFile"
        Me.lFile.Size = New System.Drawing.Size(38, 13)
        Me.lFile.TabIndex = 78
        Me.lFile.Text = "Fichier"
        '
        'swfcbxConfig
        '
        Me.swfcbxConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.swfcbxConfig.FormattingEnabled = True
        Me.swfcbxConfig.Location = New System.Drawing.Point(78, 33)
        Me.swfcbxConfig.Name = "swfcbxConfig"
        Me.swfcbxConfig.Size = New System.Drawing.Size(288, 21)
        Me.swfcbxConfig.TabIndex = 76
        '
        'lConfig
        '
        Me.lConfig.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lConfig.AutoSize = True
        Me.lConfig.Location = New System.Drawing.Point(3, 38)
        Me.lConfig.Name = "lConfig"
        Me.lConfig.Size = New System.Drawing.Size(69, 13)
        Me.lConfig.TabIndex = 72
        Me.lConfig.Text = "Configuration"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 46
        '
        'swffDocBundleSelectConfig
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(416, 161)
        Me.Controls.Add(Me.UserPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "swffDocBundleSelectConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajouter un Etat"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.UserPanel2.ResumeLayout(False)
        Me.UserPanel2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lNameFile As System.Windows.Forms.Label
    Private WithEvents lFile As System.Windows.Forms.Label
    Friend WithEvents swfcbxConfig As System.Windows.Forms.ComboBox
    Private WithEvents lConfig As System.Windows.Forms.Label
    Friend WithEvents Label1 As Label
End Class
