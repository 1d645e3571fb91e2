''' <summary>
''' Dialog that asks for a machine name and accepts only a non-empty one. OK closes with
''' DialogResult OK when swftbMachineName has text, and otherwise puts focus back in that box and
''' keeps the dialog open. Cancel always closes with DialogResult Cancel.
''' </summary>
Public Class swffMachine

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.swftbMachineName.Text <> "" Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Me.swftbMachineName.Focus()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

End Class
