''' <summary>
''' The state change dialog of the search window: lists the transitions the batch offers for the
''' selected files and asks for the password some transitions require.
''' </summary>
Public Class swffChangeState
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MultiSelect False allows one transition at a time; HideSelection False keeps it highlighted
    ''' while the password box has focus.
    ''' </summary>
    Friend WithEvents ListView1 As New ListView With {.Dock = DockStyle.Fill, .View = View.List, .MultiSelect = False, .HideSelection = False}
    Friend WithEvents swftbPwdChangeState As New TextBox With {.Dock = DockStyle.Top, .UseSystemPasswordChar = True}
    Friend WithEvents swfbOK As New Button With {.Name = "swfbOK", .Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
    Friend WithEvents swfbCancel As New Button With {.Name = "swfbCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}

    Public Sub New(ByVal std As myPDMStandard2013.Standard, ByVal lstTransitions As List(Of String))
        Me.Name = "swffChangeState"
        Me.Text = "PDMSearch"
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 28}
        ' Both buttons dock Right; docking starts from the last added, so Cancel sits at the far
        ' right with OK to its left.
        buttons.Controls.AddRange(New Control() {swfbOK, swfbCancel})
        ' ListView1, added first, docks last and fills the space between the password box and the
        ' button panel.
        Me.Controls.AddRange(New Control() {ListView1, swftbPwdChangeState, buttons})
        Me.AcceptButton = swfbOK
        Me.CancelButton = swfbCancel
        For Each stTransition As String In lstTransitions
            ListView1.Items.Add(stTransition)
        Next
        ' Selecting the first item fires SelectedIndexChanged and enables OK; an empty list fires
        ' nothing, so OK keeps its default enabled state.
        If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' Clicking empty space clears the selection and disables OK until a transition is picked
        ' again.
        swfbOK.Enabled = ListView1.SelectedItems.Count > 0
    End Sub
End Class
