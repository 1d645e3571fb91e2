Namespace Tools.Forms
    ''' <summary>
    ''' The three-button message box of WindowsFormTools.ShowPrompt: an icon, a text line, a question
    ''' and up to three buttons whose DialogResult the caller sets. The Sound is played when it shows.
    ''' </summary>
    Public Class ShowMsgForm
        Inherits System.Windows.Forms.Form

        Public swfilIcons As New ImageList()
        Public swfpbIcon As New PictureBox With {.Location = New Point(12, 12), .Size = New Size(32, 32), .SizeMode = PictureBoxSizeMode.Zoom}
        Public TextLabel As New Label With {.Location = New Point(56, 12), .AutoSize = True}
        Public QuestionTextLabel As New Label With {.Location = New Point(56, 36), .AutoSize = True}
        Public PrintLabel As New Label With {.Location = New Point(12, 112), .AutoSize = True}
        Public Button1 As New Button With {.Location = New Point(96, 136), .Visible = False}
        Public Button2 As New Button With {.Location = New Point(184, 136), .Visible = False}
        Public Button3 As New Button With {.Location = New Point(272, 136), .Visible = False}
        Public Property Sound As Media.SystemSound

        Public Sub New()
            ' The warning icon the prompt shows; the art is missing, so it is blank.
            swfilIcons.Images.Add("WAR", New Bitmap(32, 32))
            ClientSize = New Size(360, 172)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            Controls.AddRange({swfpbIcon, TextLabel, QuestionTextLabel, PrintLabel, Button1, Button2, Button3})
        End Sub

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            If Sound IsNot Nothing Then Sound.Play()
        End Sub
    End Class
End Namespace
