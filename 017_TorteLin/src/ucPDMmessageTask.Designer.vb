<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPDMmessageTask
    Inherits System.Windows.Forms.UserControl

    'UserControl  remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.SuccessUserPanel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbSuccess = New System.Windows.Forms.CheckBox()
        Me.SuccessUserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbNotifyUserSuccess = New System.Windows.Forms.CheckBox()
        Me.SuccessUserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.SelectMsgModelUcSuccess = New myPDMStandard2013.SelectMsgModelUc()
        Me.FailUserPanel = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbFail = New System.Windows.Forms.CheckBox()
        Me.FailUserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.swfcbNotifyUserFail = New System.Windows.Forms.CheckBox()
        Me.FailUserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.SelectMsgModelUcFail = New myPDMStandard2013.SelectMsgModelUc()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.UserControlTitle1 = New RD.Controls.RdWpfTitle.UserControlTitle()
        Me.SuccessUserPanel.SuspendLayout()
        Me.SuccessUserPanel2.SuspendLayout()
        Me.SuccessUserPanel1.SuspendLayout()
        Me.FailUserPanel.SuspendLayout()
        Me.FailUserPanel2.SuspendLayout()
        Me.FailUserPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SuccessUserPanel
        '
        Me.SuccessUserPanel.AlwaysRefresh = True
        Me.SuccessUserPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SuccessUserPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.SuccessUserPanel.BackColorTitle = System.Drawing.Color.Empty
        Me.SuccessUserPanel.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.SuccessUserPanel.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.SuccessUserPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.SuccessUserPanel.BorderWidht = 1
        Me.SuccessUserPanel.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Nocolor
        Me.SuccessUserPanel.Controls.Add(Me.swfcbSuccess)
        Me.SuccessUserPanel.Controls.Add(Me.SuccessUserPanel2)
        Me.SuccessUserPanel.Controls.Add(Me.SuccessUserPanel1)
        Me.SuccessUserPanel.Expand = True
        Me.SuccessUserPanel.ExpandHight = 200
        Me.SuccessUserPanel.Location = New System.Drawing.Point(3, 65)
        Me.SuccessUserPanel.Name = "SuccessUserPanel"
        Me.SuccessUserPanel.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BorderBottom
        Me.SuccessUserPanel.ShowHighlight = False
        Me.SuccessUserPanel.Size = New System.Drawing.Size(598, 172)
        Me.SuccessUserPanel.StepLine = 15
        Me.SuccessUserPanel.TabIndex = 0
        Me.SuccessUserPanel.Title = ""
        Me.SuccessUserPanel.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SuccessUserPanel.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbSuccess
        '
        Me.swfcbSuccess.AutoSize = True
        Me.swfcbSuccess.BackColor = System.Drawing.Color.Transparent
        Me.swfcbSuccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfcbSuccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfcbSuccess.Location = New System.Drawing.Point(22, 2)
        Me.swfcbSuccess.Name = "swfcbSuccess"
        Me.swfcbSuccess.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.swfcbSuccess.Size = New System.Drawing.Size(151, 22)
        Me.swfcbSuccess.TabIndex = 3
        Me.swfcbSuccess.Text = "En cas de succès"
        Me.swfcbSuccess.UseVisualStyleBackColor = False
        '
        'SuccessUserPanel2
        '
        Me.SuccessUserPanel2.AlwaysRefresh = True
        Me.SuccessUserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SuccessUserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.SuccessUserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.SuccessUserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.SuccessUserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.SuccessUserPanel2.BorderWidht = 1
        Me.SuccessUserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Nocolor
        Me.SuccessUserPanel2.Controls.Add(Me.swfcbNotifyUserSuccess)
        Me.SuccessUserPanel2.Expand = True
        Me.SuccessUserPanel2.ExpandHight = 200
        Me.SuccessUserPanel2.Location = New System.Drawing.Point(3, 106)
        Me.SuccessUserPanel2.Name = "SuccessUserPanel2"
        Me.SuccessUserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Flat
        Me.SuccessUserPanel2.ShowHighlight = False
        Me.SuccessUserPanel2.Size = New System.Drawing.Size(592, 59)
        Me.SuccessUserPanel2.StepLine = 15
        Me.SuccessUserPanel2.TabIndex = 2
        Me.SuccessUserPanel2.Text = "Notification"
        Me.SuccessUserPanel2.Title = "Notification"
        Me.SuccessUserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SuccessUserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbNotifyUserSuccess
        '
        Me.swfcbNotifyUserSuccess.AutoSize = True
        Me.swfcbNotifyUserSuccess.Location = New System.Drawing.Point(30, 32)
        Me.swfcbNotifyUserSuccess.Name = "swfcbNotifyUserSuccess"
        Me.swfcbNotifyUserSuccess.Size = New System.Drawing.Size(221, 17)
        Me.swfcbNotifyUserSuccess.TabIndex = 0
        Me.swfcbNotifyUserSuccess.Text = "Notifier l'utilisateur qui déclanche la tâche"
        Me.swfcbNotifyUserSuccess.UseVisualStyleBackColor = True
        '
        'SuccessUserPanel1
        '
        Me.SuccessUserPanel1.AlwaysRefresh = True
        Me.SuccessUserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SuccessUserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.SuccessUserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.SuccessUserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.SuccessUserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.SuccessUserPanel1.BorderWidht = 1
        Me.SuccessUserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Nocolor
        Me.SuccessUserPanel1.Controls.Add(Me.SelectMsgModelUcSuccess)
        Me.SuccessUserPanel1.Expand = True
        Me.SuccessUserPanel1.ExpandHight = 200
        Me.SuccessUserPanel1.Location = New System.Drawing.Point(3, 32)
        Me.SuccessUserPanel1.Name = "SuccessUserPanel1"
        Me.SuccessUserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Flat
        Me.SuccessUserPanel1.ShowHighlight = False
        Me.SuccessUserPanel1.Size = New System.Drawing.Size(592, 69)
        Me.SuccessUserPanel1.StepLine = 15
        Me.SuccessUserPanel1.TabIndex = 1
        Me.SuccessUserPanel1.Text = "Modèle de message"
        Me.SuccessUserPanel1.Title = "Modèle de message"
        Me.SuccessUserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SuccessUserPanel1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'SelectMsgModelUcSuccess
        '
        Me.SelectMsgModelUcSuccess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectMsgModelUcSuccess.Id = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.SelectMsgModelUcSuccess.Location = New System.Drawing.Point(28, 25)
        Me.SelectMsgModelUcSuccess.Name = "SelectMsgModelUcSuccess"
        Me.SelectMsgModelUcSuccess.OnSubViewApply = Nothing
        Me.SelectMsgModelUcSuccess.OwnerView = Nothing
        Me.SelectMsgModelUcSuccess.SelectedValue = Nothing
        Me.SelectMsgModelUcSuccess.Size = New System.Drawing.Size(561, 38)
        Me.SelectMsgModelUcSuccess.TabIndex = 0
        Me.SelectMsgModelUcSuccess.Vault = Nothing
        Me.SelectMsgModelUcSuccess.VaultName = Nothing
        Me.SelectMsgModelUcSuccess.ViewEnabled = False
        '
        'FailUserPanel
        '
        Me.FailUserPanel.AlwaysRefresh = True
        Me.FailUserPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FailUserPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.FailUserPanel.BackColorTitle = System.Drawing.Color.Empty
        Me.FailUserPanel.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.FailUserPanel.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.FailUserPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.FailUserPanel.BorderWidht = 1
        Me.FailUserPanel.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Nocolor
        Me.FailUserPanel.Controls.Add(Me.swfcbFail)
        Me.FailUserPanel.Controls.Add(Me.FailUserPanel2)
        Me.FailUserPanel.Controls.Add(Me.FailUserPanel1)
        Me.FailUserPanel.Expand = True
        Me.FailUserPanel.ExpandHight = 200
        Me.FailUserPanel.Location = New System.Drawing.Point(3, 239)
        Me.FailUserPanel.Name = "FailUserPanel"
        Me.FailUserPanel.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.BorderBottom
        Me.FailUserPanel.ShowHighlight = False
        Me.FailUserPanel.Size = New System.Drawing.Size(598, 172)
        Me.FailUserPanel.StepLine = 15
        Me.FailUserPanel.TabIndex = 4
        Me.FailUserPanel.Title = ""
        Me.FailUserPanel.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.FailUserPanel.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbFail
        '
        Me.swfcbFail.AutoSize = True
        Me.swfcbFail.BackColor = System.Drawing.Color.Transparent
        Me.swfcbFail.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.swfcbFail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.swfcbFail.Location = New System.Drawing.Point(25, 2)
        Me.swfcbFail.Name = "swfcbFail"
        Me.swfcbFail.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.swfcbFail.Size = New System.Drawing.Size(134, 22)
        Me.swfcbFail.TabIndex = 3
        Me.swfcbFail.Text = "En cas d'echec"
        Me.swfcbFail.UseVisualStyleBackColor = False
        '
        'FailUserPanel2
        '
        Me.FailUserPanel2.AlwaysRefresh = True
        Me.FailUserPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FailUserPanel2.BackColorTitle = System.Drawing.Color.Empty
        Me.FailUserPanel2.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.FailUserPanel2.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.FailUserPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.FailUserPanel2.BorderWidht = 1
        Me.FailUserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Nocolor
        Me.FailUserPanel2.Controls.Add(Me.swfcbNotifyUserFail)
        Me.FailUserPanel2.Expand = True
        Me.FailUserPanel2.ExpandHight = 200
        Me.FailUserPanel2.Location = New System.Drawing.Point(3, 106)
        Me.FailUserPanel2.Name = "FailUserPanel2"
        Me.FailUserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Flat
        Me.FailUserPanel2.ShowHighlight = False
        Me.FailUserPanel2.Size = New System.Drawing.Size(592, 59)
        Me.FailUserPanel2.StepLine = 15
        Me.FailUserPanel2.TabIndex = 2
        Me.FailUserPanel2.Text = "Notification"
        Me.FailUserPanel2.Title = "Notification"
        Me.FailUserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.FailUserPanel2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'swfcbNotifyUserFail
        '
        Me.swfcbNotifyUserFail.AutoSize = True
        Me.swfcbNotifyUserFail.Location = New System.Drawing.Point(30, 32)
        Me.swfcbNotifyUserFail.Name = "swfcbNotifyUserFail"
        Me.swfcbNotifyUserFail.Size = New System.Drawing.Size(221, 17)
        Me.swfcbNotifyUserFail.TabIndex = 0
        Me.swfcbNotifyUserFail.Text = "Notifier l'utilisateur qui déclanche la tâche"
        Me.swfcbNotifyUserFail.UseVisualStyleBackColor = True
        '
        'FailUserPanel1
        '
        Me.FailUserPanel1.AlwaysRefresh = True
        Me.FailUserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FailUserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.FailUserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.FailUserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.FailUserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.FailUserPanel1.BorderWidht = 1
        Me.FailUserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Nocolor
        Me.FailUserPanel1.Controls.Add(Me.SelectMsgModelUcFail)
        Me.FailUserPanel1.Expand = True
        Me.FailUserPanel1.ExpandHight = 200
        Me.FailUserPanel1.Location = New System.Drawing.Point(3, 32)
        Me.FailUserPanel1.Name = "FailUserPanel1"
        Me.FailUserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Flat
        Me.FailUserPanel1.ShowHighlight = False
        Me.FailUserPanel1.Size = New System.Drawing.Size(592, 69)
        Me.FailUserPanel1.StepLine = 15
        Me.FailUserPanel1.TabIndex = 1
        Me.FailUserPanel1.Text = "Modèle de message"
        Me.FailUserPanel1.Title = "Modèle de message"
        Me.FailUserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.FailUserPanel1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        '
        'SelectMsgModelUcFail
        '
        Me.SelectMsgModelUcFail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectMsgModelUcFail.Id = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.SelectMsgModelUcFail.Location = New System.Drawing.Point(28, 25)
        Me.SelectMsgModelUcFail.Name = "SelectMsgModelUcFail"
        Me.SelectMsgModelUcFail.OnSubViewApply = Nothing
        Me.SelectMsgModelUcFail.OwnerView = Nothing
        Me.SelectMsgModelUcFail.SelectedValue = Nothing
        Me.SelectMsgModelUcFail.Size = New System.Drawing.Size(561, 38)
        Me.SelectMsgModelUcFail.TabIndex = 0
        Me.SelectMsgModelUcFail.Vault = Nothing
        Me.SelectMsgModelUcFail.VaultName = Nothing
        Me.SelectMsgModelUcFail.ViewEnabled = False
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(604, 65)
        Me.ElementHost1.TabIndex = 83
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.UserControlTitle1
        '
        'ucPDMmessageTask
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.FailUserPanel)
        Me.Controls.Add(Me.SuccessUserPanel)
        Me.Name = "ucPDMmessageTask"
        Me.Size = New System.Drawing.Size(604, 417)
        Me.SuccessUserPanel.ResumeLayout(False)
        Me.SuccessUserPanel.PerformLayout()
        Me.SuccessUserPanel2.ResumeLayout(False)
        Me.SuccessUserPanel2.PerformLayout()
        Me.SuccessUserPanel1.ResumeLayout(False)
        Me.FailUserPanel.ResumeLayout(False)
        Me.FailUserPanel.PerformLayout()
        Me.FailUserPanel2.ResumeLayout(False)
        Me.FailUserPanel2.PerformLayout()
        Me.FailUserPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SuccessUserPanel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents SuccessUserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents SuccessUserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbSuccess As CheckBox
    Friend WithEvents swfcbNotifyUserSuccess As CheckBox
    Friend WithEvents SelectMsgModelUcSuccess As myPDMStandard2013.SelectMsgModelUc
    Friend WithEvents FailUserPanel As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbFail As CheckBox
    Friend WithEvents FailUserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfcbNotifyUserFail As CheckBox
    Friend WithEvents FailUserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents SelectMsgModelUcFail As myPDMStandard2013.SelectMsgModelUc
    Friend WithEvents ElementHost1 As Integration.ElementHost

    Friend UserControlTitle1 As RD.Controls.RdWpfTitle.UserControlTitle

End Class
