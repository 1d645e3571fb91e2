''' <summary>
''' Fills a combo box with eight fixed view names; loaddata clears the list first, so calling it
''' again does not duplicate entries, and it always returns True.
''' </summary>
Public Class uceDrawingsOptions

    Private Sub swupOptionsWord_Paint(sender As Object, e As PaintEventArgs) Handles swupOptionsWord.Paint

    End Sub


    Public Function loaddata() As Boolean
        swfcbVieweDrawings.Items.Clear()

        ' The items are added in order View01 to View08, so index 0 is View01.
        swfcbVieweDrawings.Items.Add("DocPublication.View01")
        swfcbVieweDrawings.Items.Add("DocPublication.View02")
        swfcbVieweDrawings.Items.Add("DocPublication.View03")
        swfcbVieweDrawings.Items.Add("DocPublication.View04")
        swfcbVieweDrawings.Items.Add("DocPublication.View05")
        swfcbVieweDrawings.Items.Add("DocPublication.View06")
        swfcbVieweDrawings.Items.Add("DocPublication.View07")
        swfcbVieweDrawings.Items.Add("DocPublication.View08")
        Return True
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub
End Class
