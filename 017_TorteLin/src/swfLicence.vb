''' <summary>
''' Licence dialog where OK and Cancel each set the matching DialogResult before closing, so the
''' caller reads the user's choice from that result; the load handler does nothing.
''' </summary>
Friend Class swfLicence

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swfLicence_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub
End Class
