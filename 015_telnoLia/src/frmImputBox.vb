''' <summary>
''' Modal value prompt: OK and Cancel set the matching DialogResult and close the form, so the
''' caller reads the choice from ShowDialog. On load, the button captions come from the translation
''' lookup and focus goes to the value text box.
''' </summary>
Public Class frmImputBox

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmImputBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OK_Button.Text = myCADstandard.mcmyCAD.Traduction2("frmImputBox.OK_Button.Text")
        Cancel_Button.Text = myCADstandard.mcmyCAD.Traduction2("frmImputBox.Cancel_Button.Text")
        swftxtValue.Select()
    End Sub
End Class
