' Lets the user build a variable token, either by picking a source in cbSource or by typing freely
' into ucfVarInfo once swfcbCustomVal is checked. The checkbox decides which one drives the text:
' while it is unchecked, every combo change rewrites the editor text as "|source|". The caller
' reads Value after the dialog returns DialogResult.OK.
Namespace Forms.Settings
Public Class swffAddVar2
    Property Value As String
        Get
            ' Text that already contains a pipe passes through unchanged; anything else is
            ' wrapped, for example "abc" becomes "|String#abc|", and an empty text becomes
            ' "|String#|".
            If ucfVarInfo.TextValue.Contains("|") Then
                Return ucfVarInfo.TextValue
            Else
                Return "|String#" & ucfVarInfo.TextValue & "|"
            End If
        End Get
        Set(value As String)
            ucfVarInfo.TextValue = value
        End Set
    End Property

    Private Sub swffAddVar_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swffAddVar_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Turns on every source section of the variable control before focus moves to the combo.
        ucfVarInfo.ShowConfiguration = True
        ucfVarInfo.mcShowFirstSonVar = True
        ucfVarInfo.mcShowFixValue = True
        ucfVarInfo.mcShowPDMVar = True
        ucfVarInfo.mcShowPDMVarFolder = True
        ucfVarInfo.mcShowSysVar = True
        cbSource.Select()
    End Sub

    Private Sub swffAddVar_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin

    End Sub

    Private Sub swfcbCustomVal_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCustomVal.CheckedChanged
        ucfVarInfo.Enabled = swfcbCustomVal.Checked
        ' Called with Nothing arguments so that unchecking the box at once overwrites any custom
        ' text with the combo's value.
        cbSource_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub cbSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSource.SelectedIndexChanged, _
                                                                                        cbSource.TextChanged
        ' When custom is checked, changes in the combo leave the user's text untouched.
        If swfcbCustomVal.Checked = False Then
            If cbSource.Text <> "" Then
                ucfVarInfo.TextValue = "|" & cbSource.Text & "|"
            Else
                ucfVarInfo.TextValue = ""
            End If
        End If
    End Sub

    Private Sub swffAddVar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs the checkbox logic once on first display, so that the control's enabled state and
        ' text match the checkbox's initial value.
        swfcbCustomVal_CheckedChanged(Nothing, Nothing)
    End Sub
End Class
End Namespace
