''' <summary>
''' Progress of the local cache clearing (IEdmClearLocalCache.CommitClear), shown on the
''' progress window's bar.
''' </summary>
Public Class CallBackClear
    Implements EPDM.Interop.epdm.EdmCallback
    ''' <summary>
    ''' The bar that the range and position callbacks drive. It is given once to New and kept for
    ''' the object's life.
    ''' </summary>
    Dim _oProgress As ProgressBar

    Sub New(oProgress As ProgressBar)
        _oProgress = oProgress
    End Sub

    ''' <summary>
    ''' The interface requires this member. The modified flag and status messages are ignored here.
    ''' </summary>
    Public Sub SetModifiedFlag() Implements EPDM.Interop.epdm.EdmCallback.SetModifiedFlag
    End Sub

    ''' <summary>
    ''' Blocks style makes the bar show the reported position rather than a running marquee.
    ''' </summary>
    Public Sub SetProgressRange(lMin As Integer, lMax As Integer) Implements EPDM.Interop.epdm.EdmCallback.SetProgressRange
        _oProgress.Style = ProgressBarStyle.Blocks
        _oProgress.Minimum = lMin
        _oProgress.Maximum = lMax
    End Sub

    Public Sub SetProgressPos(lPos As Integer) Implements EPDM.Interop.epdm.EdmCallback.SetProgressPos
        ' DoEvents lets the form repaint and handle pending messages while the clearing reports
        ' its progress.
        Application.DoEvents()
        ' The value is clamped into the range because ProgressBar.Value throws outside
        ' Minimum..Maximum. For example, 120 with a range of 0..100 shows 100.
        _oProgress.Value = Math.Min(Math.Max(lPos, _oProgress.Minimum), _oProgress.Maximum)
        _oProgress.Refresh()
    End Sub

    Public Sub SetStatusMessage(bsMessage As String) Implements EPDM.Interop.epdm.EdmCallback.SetStatusMessage
    End Sub
End Class
