''' <summary>
''' Ajout d'une nouvelle recherche
''' </summary>
Public Class swffNewSearch
    ''' <summary>
    ''' Returns OK to the caller of ShowDialog, which then knows to read the entered search.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Returns Cancel so the caller discards whatever was typed.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swffNewSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the cursor in the search name box so typing can start at once.
        swftbSearchName.Focus()
        Me.Refresh()
    End Sub

End Class
