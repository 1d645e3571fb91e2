<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffEnLarge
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
        Me.swfbOK = New System.Windows.Forms.Button()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.UserPanel2 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UcConcatFileNameEnLarge = New myPDMStandard2013.ucConcatFileName()
        Me.UserPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'swfbOK
        '
        Me.swfbOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbOK.Location = New System.Drawing.Point(346, 84)
        Me.swfbOK.Name = "swfbOK"
        Me.swfbOK.Size = New System.Drawing.Size(88, 26)
        Me.swfbOK.TabIndex = 1
        Me.swfbOK.Text = "OK"
        Me.swfbOK.UseVisualStyleBackColor = True
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.swfbCancel.Location = New System.Drawing.Point(440, 84)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 2
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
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
        Me.UserPanel2.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Classic
        Me.UserPanel2.Controls.Add(Me.UcConcatFileNameEnLarge)
        Me.UserPanel2.Expand = True
        Me.UserPanel2.ExpandHight = 200
        Me.UserPanel2.ForeColor = System.Drawing.Color.Black
        Me.UserPanel2.Location = New System.Drawing.Point(12, 7)
        Me.UserPanel2.Name = "UserPanel2"
        Me.UserPanel2.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.AsTitle
        Me.UserPanel2.ShowHighlight = False
        Me.UserPanel2.Size = New System.Drawing.Size(516, 71)
        Me.UserPanel2.StepLine = 15
        Me.UserPanel2.TabIndex = 34
        Me.UserPanel2.Text = "Options de la variable"
        Me.UserPanel2.Title = "Options de la variable"
        Me.UserPanel2.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel2.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'UcConcatFileNameEnLarge
        '
        Me.UcConcatFileNameEnLarge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileNameEnLarge.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.FixValue
        Me.UcConcatFileNameEnLarge.Location = New System.Drawing.Point(14, 33)
        Me.UcConcatFileNameEnLarge.MaximumSize = New System.Drawing.Size(20000, 50)
        Me.UcConcatFileNameEnLarge.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileNameEnLarge.Name = "UcConcatFileNameEnLarge"
        Me.UcConcatFileNameEnLarge.ShowAddNewFileExtension = False
        Me.UcConcatFileNameEnLarge.ShowConfiguration = False
        Me.UcConcatFileNameEnLarge.ShowLayer = False
        Me.UcConcatFileNameEnLarge.Size = New System.Drawing.Size(490, 32)
        Me.UcConcatFileNameEnLarge.TabIndex = 0
        Me.UcConcatFileNameEnLarge.TextValue = ""
        Me.UcConcatFileNameEnLarge.TextValueWithIDCounter = ""
        '
        'swffEnLarge
        '
        Me.AcceptButton = Me.swfbOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.swfbCancel
        Me.ClientSize = New System.Drawing.Size(540, 119)
        Me.Controls.Add(Me.UserPanel2)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.swfbOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximumSize = New System.Drawing.Size(2500, 158)
        Me.MinimumSize = New System.Drawing.Size(400, 158)
        Me.Name = "swffEnLarge"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "swffEnLarge"
        Me.UserPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents swfbOK As System.Windows.Forms.Button
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents UserPanel2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents UcConcatFileNameEnLarge As myPDMStandard2013.ucConcatFileName
End Class
