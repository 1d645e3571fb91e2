''' <summary>
''' Dialog for choosing a format: OK and Cancel set DialogResult and then close the form, so a
''' caller using ShowDialog can tell which button was clicked. The list box and load handlers do
''' nothing.
''' </summary>
Public Class swfSelectFormat

    Private Sub ListBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ListBox1.KeyDown

    End Sub

    Private Sub swfbOk_Click(sender As Object, e As EventArgs) Handles swfbOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    Private Sub swfSelectFormat_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
