<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddPdmVarsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddPdmVarsForm))
        Me.UcConcatFileName1 = New myPDMStandard2013.ucConcatFileName()
        Me.swfbCancel = New System.Windows.Forms.Button()
        Me.swfbApply = New System.Windows.Forms.Button()
        Me.UserPanel1 = New myPDMStandard2013.myPDMPanel.UserPanel()
        Me.UserPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UcConcatFileName1
        '
        Me.UcConcatFileName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcConcatFileName1.CheckedDefaut = myPDMStandard2013.ucConcatFileName.enCheckedDefaut.FixValue
        Me.UcConcatFileName1.Location = New System.Drawing.Point(3, 32)
        Me.UcConcatFileName1.MaximumSize = New System.Drawing.Size(20000, 30)
        Me.UcConcatFileName1.mcShowListCounter = False
        Me.UcConcatFileName1.MinimumSize = New System.Drawing.Size(0, 28)
        Me.UcConcatFileName1.Name = "UcConcatFileName1"
        Me.UcConcatFileName1.ShowAddNewFileExtension = False
        Me.UcConcatFileName1.ShowConfiguration = False
        Me.UcConcatFileName1.ShowLayer = False
        Me.UcConcatFileName1.Size = New System.Drawing.Size(542, 30)
        Me.UcConcatFileName1.TabIndex = 0
        Me.UcConcatFileName1.TextValue = ""
        Me.UcConcatFileName1.TextValueWithIDCounter = ""
        '
        'swfbCancel
        '
        Me.swfbCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbCancel.Location = New System.Drawing.Point(469, 79)
        Me.swfbCancel.Name = "swfbCancel"
        Me.swfbCancel.Size = New System.Drawing.Size(88, 26)
        Me.swfbCancel.TabIndex = 1
        Me.swfbCancel.Text = "Annuler"
        Me.swfbCancel.UseVisualStyleBackColor = True
        '
        'swfbApply
        '
        Me.swfbApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swfbApply.Location = New System.Drawing.Point(375, 79)
        Me.swfbApply.Name = "swfbApply"
        Me.swfbApply.Size = New System.Drawing.Size(88, 26)
        Me.swfbApply.TabIndex = 2
        Me.swfbApply.Text = "Ok"
        Me.swfbApply.UseVisualStyleBackColor = True
        '
        'UserPanel1
        '
        Me.UserPanel1.AlwaysRefresh = False
        Me.UserPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.UserPanel1.BackColorTitle = System.Drawing.Color.Empty
        Me.UserPanel1.BackColorTitle1 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.UserPanel1.BackColorTitle2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.UserPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.UserPanel1.BorderWidht = 1
        Me.UserPanel1.ColorStyle = myPDMStandard2013.myPDMPanel.UserPanel.inColorStyle.Classic
        Me.UserPanel1.Controls.Add(Me.UcConcatFileName1)
        Me.UserPanel1.Expand = True
        Me.UserPanel1.ExpandHight = 200
        Me.UserPanel1.Location = New System.Drawing.Point(12, 7)
        Me.UserPanel1.Name = "UserPanel1"
        Me.UserPanel1.PanelStyle = myPDMStandard2013.myPDMPanel.UserPanel.inBorderSyle.AsTitle
        Me.UserPanel1.ShowHighlight = False
        Me.UserPanel1.Size = New System.Drawing.Size(547, 66)
        Me.UserPanel1.StepLine = 15
        Me.UserPanel1.TabIndex = 3
        Me.UserPanel1.Text = "Ajouter"
        Me.UserPanel1.Title = "Ajouter"
        Me.UserPanel1.TitleColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UserPanel1.TitleFont = New System.Drawing.Font("MS Reference Sans Serif", 11.0!)
        '
        'AddPdmVarsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 111)
        Me.Controls.Add(Me.swfbApply)
        Me.Controls.Add(Me.swfbCancel)
        Me.Controls.Add(Me.UserPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(2500, 150)
        Me.MinimumSize = New System.Drawing.Size(400, 150)
        Me.Name = "AddPdmVarsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajout des variables PDM"
        Me.UserPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcConcatFileName1 As ucConcatFileName
    Friend WithEvents swfbCancel As System.Windows.Forms.Button
    Friend WithEvents swfbApply As System.Windows.Forms.Button
    Friend WithEvents UserPanel1 As myPDMPanel.UserPanel
End Class
