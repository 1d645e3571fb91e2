' A dialog for choosing a field separator. Load fills the combo box with tab, semicolon, comma,
' period and slash, and preselects the semicolon. OK or Cancel sets DialogResult and closes the
' form, so the caller reads the chosen text after ShowDialog returns.
Imports System.Windows.Forms

Public Class swffSeparator

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog1_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Exemple de remplissage d'un combobox
        swfSeparateur.Items.Add(vbTab)
        swfSeparateur.Items.Add(";")
        swfSeparateur.Items.Add(",")
        swfSeparateur.Items.Add(".")
        swfSeparateur.Items.Add("/")
        ' Tab is listed first, but the default shown is the semicolon.
        swfSeparateur.Text = ";"
    End Sub

End Class
