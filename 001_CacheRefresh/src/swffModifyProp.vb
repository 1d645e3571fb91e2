''' <summary>
''' Single-row editor form for one list view value: callers set the public fields before showing it,
''' Load sizes it from dbWidth, and Enter or choosing a new combo value closes it. Text typed in the
''' text box is masked onto lsvItem while the real text goes to its Tag.
''' </summary>
Public Class swffModifyProp
    Public lsvItem As System.Windows.Forms.ListViewItem.ListViewSubItem
    Public stValProp As String
    Public dbWidth As Double

    Private Sub swftxtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swftxtValue.KeyDown, swfcbValue.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) Then
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub swfcbValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfcbValue.SelectedIndexChanged
        Try
            If Me.Visible = True Then
                ' Reselecting the original stValProp keeps the form open; the Visible check
                ' ignores selection changes made before the form is shown.
                If swfcbValue.Text <> stValProp Then
                    Me.Close()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub swffModifyProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Height = 21
            Me.Width = CInt(dbWidth)
        Catch ex As Exception
        End Try
    End Sub


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub swftxtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftxtValue.TextChanged
        If lsvItem IsNot Nothing Then
            lsvItem.Text = ""
            ' For example, typing abc sets the subitem text to *** and its Tag to abc.
            For i As Integer = 0 To swftxtValue.Text.Length - 1
                lsvItem.Text += "*"
            Next
            lsvItem.Tag = swftxtValue.Text
        End If
    End Sub
End Class
