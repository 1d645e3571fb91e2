<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffShow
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffShow))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.swfpParent = New System.Windows.Forms.Panel()
        Me.swfTLP001 = New System.Windows.Forms.TableLayoutPanel()
        Me.swfcbValue001 = New System.Windows.Forms.ComboBox()
        Me.swflVar001 = New System.Windows.Forms.Label()
        Me.swfbClose = New System.Windows.Forms.Button()
        Me.swflCheckIn = New System.Windows.Forms.Label()
        Me.swflCheckInInfo = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.swflWordingShow = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfpProgress = New System.Windows.Forms.ProgressBar()
        Me.swflInfo = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.swfpParent.SuspendLayout()
        Me.swfTLP001.SuspendLayout()
        Me.swflWordingShow.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(374, 111)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(185, 38)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(86, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(95, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'swfpParent
        '
        Me.swfpParent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpParent.AutoScroll = True
        Me.swfpParent.Controls.Add(Me.swfTLP001)
        Me.swfpParent.Location = New System.Drawing.Point(6, 29)
        Me.swfpParent.Name = "swfpParent"
        Me.swfpParent.Size = New System.Drawing.Size(543, 61)
        Me.swfpParent.TabIndex = 6
        '
        'swfTLP001
        '
        Me.swfTLP001.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfTLP001.AutoSize = True
        Me.swfTLP001.ColumnCount = 2
        Me.swfTLP001.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.swfTLP001.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.swfTLP001.Controls.Add(Me.swfcbValue001, 1, 0)
        Me.swfTLP001.Controls.Add(Me.swflVar001, 0, 0)
        Me.swfTLP001.Location = New System.Drawing.Point(3, 3)
        Me.swfTLP001.Name = "swfTLP001"
        Me.swfTLP001.RowCount = 1
        Me.swfTLP001.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.swfTLP001.Size = New System.Drawing.Size(537, 29)
        Me.swfTLP001.TabIndex = 5
        '
        'swfcbValue001
        '
        Me.swfcbValue001.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfcbValue001.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.swfcbValue001.FormattingEnabled = True
        Me.swfcbValue001.Location = New System.Drawing.Point(99, 3)
        Me.swfcbValue001.Name = "swfcbValue001"
        Me.swfcbValue001.Size = New System.Drawing.Size(435, 21)
        Me.swfcbValue001.TabIndex = 1
        '
        'swflVar001
        '
        Me.swflVar001.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.swflVar001.AutoSize = True
        Me.swflVar001.Location = New System.Drawing.Point(3, 8)
        Me.swflVar001.Name = "swflVar001"
        Me.swflVar001.Size = New System.Drawing.Size(90, 13)
        Me.swflVar001.TabIndex = 2
        Me.swflVar001.Text = "Variable associée"
        '
        'swfbClose
        '
        Me.swfbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbClose.Location = New System.Drawing.Point(470, 117)
        Me.swfbClose.Name = "swfbClose"
        Me.swfbClose.Size = New System.Drawing.Size(88, 26)
        Me.swfbClose.TabIndex = 7
        Me.swfbClose.Text = "Fermer"
        Me.swfbClose.UseVisualStyleBackColor = True
        '
        'swflCheckIn
        '
        Me.swflCheckIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflCheckIn.AutoSize = True
        Me.swflCheckIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swflCheckIn.ForeColor = System.Drawing.Color.Red
        Me.swflCheckIn.Location = New System.Drawing.Point(12, 109)
        Me.swflCheckIn.Name = "swflCheckIn"
        Me.swflCheckIn.Size = New System.Drawing.Size(117, 13)
        Me.swflCheckIn.TabIndex = 9
        Me.swflCheckIn.Text = "Fichier non extrait !"
        Me.swflCheckIn.Visible = False
        '
        'swflCheckInInfo
        '
        Me.swflCheckInInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflCheckInInfo.Location = New System.Drawing.Point(12, 126)
        Me.swflCheckInInfo.Name = "swflCheckInInfo"
        Me.swflCheckInInfo.Size = New System.Drawing.Size(261, 32)
        Me.swflCheckInInfo.TabIndex = 10
        Me.swflCheckInInfo.Text = "(Seules les variables gratuites seront mises à jour, si vos droits utilisateur le " &
    "permettent...)"
        Me.swflCheckInInfo.Visible = False
        '
        'Timer1
        '
        '
        'swflWordingShow
        '
        Me.swflWordingShow.AlwaysRefresh = True
        Me.swflWordingShow.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swflWordingShow.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.swflWordingShow.BackColorTitle = System.Drawing.Color.Empty
        Me.swflWordingShow.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.swflWordingShow.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.swflWordingShow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.swflWordingShow.BorderWidht = 1
        Me.swflWordingShow.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Blue
        Me.swflWordingShow.Controls.Add(Me.swfpParent)
        Me.swflWordingShow.Expand = True
        Me.swflWordingShow.ExpandHight = 250
        Me.swflWordingShow.ForeColor = System.Drawing.Color.Black
        Me.swflWordingShow.Location = New System.Drawing.Point(6, 12)
        Me.swflWordingShow.Name = "swflWordingShow"
        Me.swflWordingShow.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Aucun
        Me.swflWordingShow.ShowHighlight = False
        Me.swflWordingShow.Size = New System.Drawing.Size(553, 93)
        Me.swflWordingShow.StepLine = 10
        Me.swflWordingShow.TabIndex = 30
        Me.swflWordingShow.Text = "Choix du séparateur"
        Me.swflWordingShow.Title = "Choix du séparateur"
        Me.swflWordingShow.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swflWordingShow.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'swfpProgress
        '
        Me.swfpProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfpProgress.Location = New System.Drawing.Point(8, 119)
        Me.swfpProgress.Name = "swfpProgress"
        Me.swfpProgress.Size = New System.Drawing.Size(360, 20)
        Me.swfpProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.swfpProgress.TabIndex = 31
        Me.swfpProgress.Visible = False
        '
        'swflInfo
        '
        Me.swflInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.swflInfo.AutoSize = True
        Me.swflInfo.Location = New System.Drawing.Point(9, 142)
        Me.swflInfo.Name = "swflInfo"
        Me.swflInfo.Size = New System.Drawing.Size(39, 13)
        Me.swflInfo.TabIndex = 32
        Me.swflInfo.Text = "Label1"
        Me.swflInfo.Visible = False
        '
        'swffShow
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(569, 161)
        Me.Controls.Add(Me.swflInfo)
        Me.Controls.Add(Me.swfpProgress)
        Me.Controls.Add(Me.swflCheckInInfo)
        Me.Controls.Add(Me.swflCheckIn)
        Me.Controls.Add(Me.swflWordingShow)
        Me.Controls.Add(Me.swfbClose)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(557, 180)
        Me.Name = "swffShow"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Apercu:"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.swfpParent.ResumeLayout(False)
        Me.swfpParent.PerformLayout()
        Me.swfTLP001.ResumeLayout(False)
        Me.swfTLP001.PerformLayout()
        Me.swflWordingShow.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents swfpParent As Panel
    Friend WithEvents swfcbValue001 As ComboBox
    Friend WithEvents swflVar001 As Label
    Friend WithEvents swfbClose As Button
    Friend WithEvents swflCheckIn As Label
    Friend WithEvents swflCheckInInfo As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents swflWordingShow As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfpProgress As ProgressBar
    Friend WithEvents swflInfo As Label
    Friend WithEvents swfTLP001 As TableLayoutPanel
End Class
