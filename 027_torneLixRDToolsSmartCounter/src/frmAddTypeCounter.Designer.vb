<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddTypeCounter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddTypeCounter))
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swftxtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UserPanel1 = New torneLix.RD.Tools.SmartCounter.UserPanel()
        Me.ucTypeCounter = New torneLix.RD.Tools.SmartCounter.ucTypeCounter()
        Me.UserPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbApply.Location = New System.Drawing.Point(474, 345)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(90, 27)
        Me.swfbApply.TabIndex = 12
        Me.swfbApply.Text = "Ajouter"
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.swfbCancel.Location = New System.Drawing.Point(570, 345)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(93, 27)
        Me.swfbCancel.TabIndex = 13
        Me.swfbCancel.Text = "Annuler"
        '
        'swftxtName
        '
        Me.swftxtName.Location = New System.Drawing.Point(118, 38)
        Me.swftxtName.Name = "swftxtName"
        Me.swftxtName.Size = New System.Drawing.Size(516, 20)
        Me.swftxtName.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nom :"
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = False
        Me.UserPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = SmartCounter.UserPanel.inColorStyle.Classic
        Me.UserPanel1.Controls.Add(Me.ucTypeCounter)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.ForeColor = System.Drawing.Color.Black
        Me.UserPanel1.Location = New System.Drawing.Point(5, 8)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = SmartCounter.UserPanel.inBorderSyle.AsTitle
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(658, 331)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 1
        Me.UserPanel1.Text = "Edition du compteur"
        Me.UserPanel1.Title = "Edition du compteur"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'ucTypeCounter
        '
        Me.ucTypeCounter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucTypeCounter.bllinkFile = False
        Me.ucTypeCounter.IsCounterAuto = False
        Me.ucTypeCounter.Location = New System.Drawing.Point(8, 34)
        Me.ucTypeCounter.Name = "ucTypeCounter"
        Me.ucTypeCounter.SeparatorList = Nothing
        Me.ucTypeCounter.ShowHighlight = True
        Me.ucTypeCounter.Size = New System.Drawing.Size(643, 294)
        Me.ucTypeCounter.TabIndex = 0
        Me.ucTypeCounter.Tag = "No translation"
        '
        'frmAddTypeCounter
        '
        Me.AcceptButton = Me.swfbApply
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(675, 384)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.swftxtName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UserPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAddTypeCounter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Compteur cumulatif"
        Me.TopMost = True
        Me.UserPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ucTypeCounter As ucTypeCounter
    Friend WithEvents UserPanel1 As UserPanel
    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swftxtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
