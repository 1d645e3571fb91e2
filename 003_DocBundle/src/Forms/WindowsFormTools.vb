' A single shared instance offers Windows Forms helpers. One helper sets a combo box's display and
' value members. Another shows a text prompt centered over a form and returns what was typed. The
' third shows a three-button warning dialog and returns the DialogResult of the button pressed.
Imports System.Windows.Forms

Namespace Forms
Public Class WindowsFormTools

    Private Shared _WindowsFormTools As WindowsFormTools
    ''' <summary>
    ''' The instance is created on the first call, and later calls return that same object; the
    ''' private constructor leaves this as the only way to get one.
    ''' </summary>
    Public Shared Function GetWindowsFormTools() As WindowsFormTools
        If _WindowsFormTools Is Nothing Then
            _WindowsFormTools = New WindowsFormTools
        End If
        Return _WindowsFormTools
    End Function

    Private Sub New()
    End Sub

    Public Sub SetMembers(combobox As ComboBox, displayMember As String, valueMember As String)
        combobox.DisplayMember = displayMember
        combobox.ValueMember = valueMember
    End Sub

    Public Function ShowPrompt(form As Form, label As String, Optional text As String = "") As String
        Dim oldTopMost As Boolean = form.TopMost

        ' TopMost is lowered while the prompt is open and restored in Finally, even if InputBox
        ' throws.
        form.TopMost = False

        ' For example, Left 100 and Width 800 give x = 100 + (400 - 150) = 350.
        Dim x As Integer = form.Left + (form.Width / 2 - 150)
        Dim y As Integer = form.Top + (form.Height / 2 - 50)
        Dim result As String = String.Empty
        Try
            ' InputBox returns an empty string when the user cancels.
            result = InputBox(label, "DocBundle", text, x, y)
        Finally
            form.TopMost = oldTopMost
        End Try
        Return result
    End Function

    Public Function ShowPrompt(txt1 As String, txt2 As String, txt3 As String, txt4 As String, txt5 As String) As DialogResult
        Dim question As String

        question = txt1 & vbCrLf & txt2

        Dim ShowMsgForm As New Tools.Forms.ShowMsgForm With {
            .TopMost = True
        }
        ShowMsgForm.swfpbIcon.Image = ShowMsgForm.swfilIcons.Images("WAR")
        ShowMsgForm.Text = "DocBundle"
        ShowMsgForm.TextLabel.Text = ""
        ShowMsgForm.QuestionTextLabel.Text = question
        ShowMsgForm.Sound = Media.SystemSounds.Question
        ShowMsgForm.Button1.Visible = True
        ShowMsgForm.Button1.Text = txt3
        ' txt3, txt4 and txt5 label the buttons that return Cancel, No and Yes.
        ShowMsgForm.Button1.DialogResult = DialogResult.Cancel
        ShowMsgForm.Button2.Visible = True
        ShowMsgForm.Button2.Text = txt4
        ShowMsgForm.Button2.DialogResult = DialogResult.No
        ShowMsgForm.Button3.Visible = True
        ShowMsgForm.Button3.Text = txt5
        ShowMsgForm.Button3.DialogResult = DialogResult.Yes
        ' Pressing Enter therefore answers Cancel.
        ShowMsgForm.AcceptButton = ShowMsgForm.Button1
        ShowMsgForm.PrintLabel.Visible = False
        ShowMsgForm.TextLabel.Visible = False

        ShowMsgForm.StartPosition = FormStartPosition.CenterScreen

        ' The result is kept before Dispose.
        Dim x = ShowMsgForm.ShowDialog()
        ShowMsgForm.Dispose()

        Return x
    End Function

End Class
End Namespace
