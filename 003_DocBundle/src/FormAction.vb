''' <summary>
''' Sets the form's DialogResult to OK or Cancel from the matching button and then closes the form,
''' so the code that opened it can tell which button was pressed.
''' </summary>
Friend Class FormAction
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FormAction_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub


End Class
