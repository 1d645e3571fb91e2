Namespace Forms.Settings
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffAddVar2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffAddVar2))
        Me.UserPanel6 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbCustomVal = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbSource = New System.Windows.Forms.ComboBox()
        Me.ucfVarInfo = New myPDMStandard2013.ucConcatFileName()
        Me.swfbOk = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.LbInfo = New System.Windows.Forms.Label()
        Me.UserPanel6.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UserPanel6
        '
        Me.UserPanel6.AlwaysRefresh = True
        Me.UserPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel6.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel6.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel6.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel6.BorderWidht = 1
        Me.UserPanel6.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.myDefault
        Me.UserPanel6.Controls.Add(Me.TableLayoutPanel1)
        Me.UserPanel6.Expand = True
        Me.UserPanel6.ExpandHight = 200
        Me.UserPanel6.ForeColor = System.Drawing.Color.Black
        Me.UserPanel6.Location = New System.Drawing.Point(12, 12)
        Me.UserPanel6.Name = "UserPanel6"
        Me.UserPanel6.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Line
        Me.UserPanel6.ShowHighlight = True
        Me.UserPanel6.Size = New System.Drawing.Size(650, 96)
        Me.UserPanel6.StepLine = 15
        Me.UserPanel6.TabIndex = 87
        Me.UserPanel6.Text = "Ajouter une variable"
        Me.UserPanel6.Title = "Ajouter une variable"
        Me.UserPanel6.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel6.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.swfcbCustomVal, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbSource, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ucfVarInfo, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 29)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(636, 64)
        Me.TableLayoutPanel1.TabIndex = 88
        '
        'swfcbCustomVal
        '
        Me.swfcbCustomVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swfcbCustomVal.AutoSize = True
        Me.swfcbCustomVal.Location = New System.Drawing.Point(3, 36)
        Me.swfcbCustomVal.Name = "swfcbCustomVal"
        Me.swfcbCustomVal.Size = New System.Drawing.Size(264, 17)
        Me.swfcbCustomVal.TabIndex = 99
        Me.swfcbCustomVal.Text = "Personnaliser la valeur provenant du fichier source"
        Me.swfcbCustomVal.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Nom / Valeur :"
        '
        'cbSource
        '
        Me.cbSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSource.FormattingEnabled = True
        Me.cbSource.Location = New System.Drawing.Point(273, 3)
        Me.cbSource.Name = "cbSource"
        Me.cbSource.Size = New System.Drawing.Size(360, 21)
        Me.cbSource.TabIndex = 0
        '
        'ucfVarInfo
        '
        Me.ucfVarInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucfVarInfo.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.[False]
        Me.ucfVarInfo.Enabled = False
        Me.ucfVarInfo.Location = New System.Drawing.Point(273, 30)
        Me.ucfVarInfo.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.ucfVarInfo.mcShowFirstSonVar = False
        Me.ucfVarInfo.mcShowFixValue = False
        Me.ucfVarInfo.mcShowListCounter = False
        Me.ucfVarInfo.mcShowPDMVar = False
        Me.ucfVarInfo.mcShowPDMVarFolder = False
        Me.ucfVarInfo.mcShowSysVar = False
        Me.ucfVarInfo.MinimumSize = New System.Drawing.Size(0, 28)
        Me.ucfVarInfo.Name = "ucfVarInfo"
        Me.ucfVarInfo.ShowAddNewFileExtension = True
        Me.ucfVarInfo.ShowConfiguration = False
        Me.ucfVarInfo.ShowLayer = False
        Me.ucfVarInfo.Size = New System.Drawing.Size(360, 28)
        Me.ucfVarInfo.TabIndex = 1
        Me.ucfVarInfo.TextValue = ""
        Me.ucfVarInfo.TextValueWithIDCounter = ""
        '
        'swfbOk
        '
        Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOk.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbOk.Location = New System.Drawing.Point(472, 135)
        Me.swfbOk.Name = "swfbOk"
        Me.swfbOk.Size = New System.Drawing.Size(88, 26)
        Me.swfbOk.TabIndex = 97
        Me.swfbOk.Text = "Ok"
        Me.swfbOk.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(566, 135)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 98
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'LbInfo
        '
        Me.LbInfo.AutoSize = True
        Me.LbInfo.Location = New System.Drawing.Point(12, 114)
        Me.LbInfo.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.LbInfo.Name = "LbInfo"
        Me.LbInfo.Size = New System.Drawing.Size(499, 13)
        Me.LbInfo.TabIndex = 99
        Me.LbInfo.Text = "Valorisation des variables du fichier Word depuis chaque fichier PDM insérer dans " &
    "la liasse documentaire"
        '
        'swffAddVar2
        '
        Me.AcceptButton = Me.swfbOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(666, 166)
        Me.Controls.Add(Me.swfbOk)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.UserPanel6)
        Me.Controls.Add(Me.LbInfo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1600, 205)
        Me.MinimumSize = New System.Drawing.Size(493, 205)
        Me.Name = "swffAddVar2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form1"
        Me.UserPanel6.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UserPanel6 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents cbSource As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ucfVarInfo As myPDMStandard2013.ucConcatFileName
    Friend WithEvents swfbOk As Button
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfcbCustomVal As CheckBox
    Friend WithEvents LbInfo As Label
End Class
End Namespace
