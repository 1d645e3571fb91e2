Namespace myPDMSWManager.myPDMSolidWorks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffOptionSW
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffOptionSW))
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbOk = New System.Windows.Forms.Button()
        Me.swfbReset = New System.Windows.Forms.Button()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UcSWOptions = New ucSWOptions()
        Me.UserPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(659, 580)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(100, 26)
        Me.swfbCancel.TabIndex = 2
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbOk
        '
        Me.swfbOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.swfbOk.Location = New System.Drawing.Point(553, 580)
        Me.swfbOk.Name = "swfbOk"
        Me.swfbOk.Size = New System.Drawing.Size(100, 26)
        Me.swfbOk.TabIndex = 2
        Me.swfbOk.Text = "Ok"
        Me.swfbOk.UseVisualStyleBackColor = True
        '
        'swfbReset
        '
        Me.swfbReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbReset.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.swfbReset.Location = New System.Drawing.Point(447, 580)
        Me.swfbReset.Name = "swfbReset"
        Me.swfbReset.Size = New System.Drawing.Size(100, 26)
        Me.swfbReset.TabIndex = 3
        Me.swfbReset.Text = "Réinitialiser"
        Me.swfbReset.UseVisualStyleBackColor = True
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
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Custom
        Me.UserPanel1.Controls.Add(Me.UcSWOptions)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.Location = New System.Drawing.Point(2, 12)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.Line
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(757, 559)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 1
        Me.UserPanel1.Text = "Définition des options SOLIDWORKS"
        Me.UserPanel1.Title = "Définition des options SOLIDWORKS"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        '
        'UcSWOptions
        '
        Me.UcSWOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcSWOptions.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.UcSWOptions.Location = New System.Drawing.Point(3, 29)
        Me.UcSWOptions.Name = "UcSWOptions"
        Me.UcSWOptions.SelectFormat = ""
        Me.UcSWOptions.Size = New System.Drawing.Size(751, 527)
        Me.UcSWOptions.TabIndex = 0
        '
        'swffOptionSW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 614)
        Me.Controls.Add(Me.swfbReset)
        Me.Controls.Add(Me.swfbOk)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.UserPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(681, 494)
        Me.Name = "swffOptionSW"
        Me.Text = "swffOptionSW"
        Me.UserPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UcSWOptions As ucSWOptions
    Friend WithEvents UserPanel1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swfbCancel As Button
    Friend WithEvents swfbOk As Button
    Friend WithEvents swfbReset As Button
End Class
End Namespace
