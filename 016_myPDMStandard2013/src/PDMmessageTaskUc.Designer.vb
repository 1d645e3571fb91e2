<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDMmessageTaskUc
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbMessageAddContextMenu = New System.Windows.Forms.CheckBox()
        Me.swftbMessage = New System.Windows.Forms.TextBox()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.SelectMsgModelUc1 = New myPDMStandard2013.SelectMsgModelUc()
        Me.PreviewCheckBox = New System.Windows.Forms.CheckBox()
        Me.UserPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UserPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = True
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Default1
        Me.UserPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.UserPanel1.Controls.Add(Me.UserPanel2)
        Me.UserPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.Location = New System.Drawing.Point(0, 0)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Flat3
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(599, 192)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 3
        Me.UserPanel1.Text = "Options"
        Me.UserPanel1.Title = "Options"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbMessageAddContextMenu, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.swftbMessage, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(19, 32)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(571, 27)
        Me.TableLayoutPanel1.TabIndex = 85
        '
        'swfcbMessageAddContextMenu
        '
        Me.swfcbMessageAddContextMenu.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbMessageAddContextMenu.AutoSize = True
        Me.swfcbMessageAddContextMenu.Location = New System.Drawing.Point(3, 5)
        Me.swfcbMessageAddContextMenu.Name = "swfcbMessageAddContextMenu"
        Me.swfcbMessageAddContextMenu.Size = New System.Drawing.Size(177, 17)
        Me.swfcbMessageAddContextMenu.TabIndex = 81
        Me.swfcbMessageAddContextMenu.Text = "Ajouter dans le menu contextuel"
        Me.swfcbMessageAddContextMenu.UseVisualStyleBackColor = True
        '
        'swftbMessage
        '
        Me.swftbMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftbMessage.Enabled = False
        Me.swftbMessage.Location = New System.Drawing.Point(186, 3)
        Me.swftbMessage.Name = "swftbMessage"
        Me.swftbMessage.Size = New System.Drawing.Size(382, 20)
        Me.swftbMessage.TabIndex = 82
        '
        'UserPanel2
        '
        Me.UserPanel2.AlwaysRefresh = True
        Me.UserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel2.BorderWidht = 1
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Default1
        Me.UserPanel2.Controls.Add(Me.SelectMsgModelUc1)
        Me.UserPanel2.Controls.Add(Me.PreviewCheckBox)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.Location = New System.Drawing.Point(3, 65)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Flat4
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(592, 92)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 0
        Me.UserPanel2.Text = "Modèle de message"
        Me.UserPanel2.Title = "Modèle de message"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'SelectMsgModelUc1
        '
        Me.SelectMsgModelUc1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectMsgModelUc1.Id = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.SelectMsgModelUc1.Location = New System.Drawing.Point(25, 23)
        Me.SelectMsgModelUc1.Name = "SelectMsgModelUc1"
        Me.SelectMsgModelUc1.AfterChildViewApply = Nothing
        Me.SelectMsgModelUc1.OwnerView = Nothing
        Me.SelectMsgModelUc1.ComboboxSelectedValue = Nothing
        Me.SelectMsgModelUc1.Size = New System.Drawing.Size(562, 38)
        Me.SelectMsgModelUc1.TabIndex = 0
        Me.SelectMsgModelUc1.Vault = Nothing
        Me.SelectMsgModelUc1.VaultName = Nothing
        Me.SelectMsgModelUc1.ViewEnabled = False
        '
        'PreviewCheckBox
        '
        Me.PreviewCheckBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewCheckBox.Location = New System.Drawing.Point(28, 66)
        Me.PreviewCheckBox.Name = "PreviewCheckBox"
        Me.PreviewCheckBox.Size = New System.Drawing.Size(559, 17)
        Me.PreviewCheckBox.TabIndex = 1
        Me.PreviewCheckBox.Text = "Afficher une prévisualisation du mail lors du déclanchement de la transition"
        Me.PreviewCheckBox.UseVisualStyleBackColor = True
        '
        'PDMmessageTaskUc
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.UserPanel1)
        Me.Name = "PDMmessageTaskUc"
        Me.Size = New System.Drawing.Size(599, 192)
        Me.UserPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.UserPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents SelectMsgModelUc1 As SelectMsgModelUc
    Public WithEvents PreviewCheckBox As CheckBox
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Public WithEvents swfcbMessageAddContextMenu As CheckBox
    Public WithEvents swftbMessage As TextBox
End Class
