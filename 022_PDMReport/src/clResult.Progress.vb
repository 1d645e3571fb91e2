' Adds to the result form a host for a WPF element and a routine that sets the progress bar's
' range and caption.
Partial Class clResult
    Inherits System.Windows.Forms.Form

    Public WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost

    Sub InitPb(ByVal min As Integer, ByVal max As Integer, ByVal sComment As String)
        swflComment.Text = sComment
        swfpbProgress.Minimum = min
        swfpbProgress.Maximum = max
        ' Repaints the bar at once instead of waiting for the next queued paint message.
        swfpbProgress.Refresh()
    End Sub
End Class
