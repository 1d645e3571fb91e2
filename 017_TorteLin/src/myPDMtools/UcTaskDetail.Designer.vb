Namespace myPDMtools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcTaskDetail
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
        Me.swftxtLog = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.swfbreport = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'swftxtLog
        '
        Me.swftxtLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swftxtLog.Location = New System.Drawing.Point(3, 69)
        Me.swftxtLog.Multiline = True
        Me.swftxtLog.Name = "swftxtLog"
        Me.swftxtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.swftxtLog.Size = New System.Drawing.Size(409, 343)
        Me.swftxtLog.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Log :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Rapport :"
        '
        'swfbreport
        '
        Me.swfbreport.Location = New System.Drawing.Point(70, 7)
        Me.swfbreport.Name = "swfbreport"
        Me.swfbreport.Size = New System.Drawing.Size(141, 26)
        Me.swfbreport.TabIndex = 2
        Me.swfbreport.Text = "Afficher le rapport"
        Me.swfbreport.UseVisualStyleBackColor = True
        '
        'UcTaskDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.swfbreport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.swftxtLog)
        Me.Name = "UcTaskDetail"
        Me.Size = New System.Drawing.Size(415, 415)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents swftxtLog As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents swfbreport As Button
End Class
End Namespace
