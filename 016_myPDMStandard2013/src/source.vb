' Modal dialog for editing one text value, exposed through tsource. OK and Cancel each set
' DialogResult before closing, so the caller checks for OK and then reads tsource. Ctrl+A in the
' text box selects all of its text.
Option Strict Off
Option Explicit On

Public Class Source

    Public Property tsource() As String
        Get

            Return swftSource.Text
        End Get
        Set(ByVal value As String)
            swftSource.Text = value

        End Set
    End Property

    Private Sub Source_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub swfbOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub swfbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swftSource_TextChanged(sender As System.Object, e As System.EventArgs) Handles swftSource.TextChanged

    End Sub

    Private Sub swftSource_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles swftSource.KeyDown


        ' The key and the Control modifier are both required, so a plain A is still typed
        ' normally.
        If e.KeyCode = Keys.A And e.Control Then
            swftSource.SelectAll()
        End If

    End Sub
End Class
