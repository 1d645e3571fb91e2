<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRapport
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.swflMessage = New System.Windows.Forms.Label()
        Me.swfcbShowErrorOnly = New System.Windows.Forms.CheckBox()
        Me.swfbYes = New System.Windows.Forms.Button()
        Me.swfbNo = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.swflMessage.AutoSize = True
        Me.swflMessage.Location = New System.Drawing.Point(12, 15)
        Me.swflMessage.Name = "swflMessage"
        Me.swflMessage.Text = "Afficher le rapport ?"
        Me.swfcbShowErrorOnly.AutoSize = True
        Me.swfcbShowErrorOnly.Location = New System.Drawing.Point(15, 45)
        Me.swfcbShowErrorOnly.Name = "swfcbShowErrorOnly"
        Me.swfcbShowErrorOnly.Text = "Erreurs seulement"
        Me.swfbYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.swfbYes.Location = New System.Drawing.Point(116, 80)
        Me.swfbYes.Name = "swfbYes"
        Me.swfbYes.Size = New System.Drawing.Size(75, 23)
        Me.swfbYes.Text = "Oui"
        Me.swfbNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.swfbNo.Location = New System.Drawing.Point(197, 80)
        Me.swfbNo.Name = "swfbNo"
        Me.swfbNo.Size = New System.Drawing.Size(75, 23)
        Me.swfbNo.Text = "Non"
        Me.AcceptButton = Me.swfbYes
        Me.CancelButton = Me.swfbNo
        Me.ClientSize = New System.Drawing.Size(284, 115)
        Me.Controls.Add(Me.swflMessage)
        Me.Controls.Add(Me.swfcbShowErrorOnly)
        Me.Controls.Add(Me.swfbYes)
        Me.Controls.Add(Me.swfbNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRapport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DataRecovery"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents swflMessage As System.Windows.Forms.Label
    Friend WithEvents swfcbShowErrorOnly As System.Windows.Forms.CheckBox
    Friend WithEvents swfbYes As System.Windows.Forms.Button
    Friend WithEvents swfbNo As System.Windows.Forms.Button
End Class
