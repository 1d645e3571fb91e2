''' <summary>
''' Shows progress reported through the PDM interop callback on the ProgressBar given to the
''' constructor: SetProgressRange sets the bounds and block style, then SetProgressPos moves the
''' bar, while status messages and the modified flag are ignored.
''' </summary>
Public Class CallBackCommit
    Implements EPDM.Interop.epdm.EdmCallback
    Dim _oProgress As ProgressBar
    Public Sub SetModifiedFlag() Implements EPDM.Interop.epdm.EdmCallback.SetModifiedFlag

    End Sub
    Public Sub SetProgressPos(lPos As Integer) Implements EPDM.Interop.epdm.EdmCallback.SetProgressPos
        Application.DoEvents()
        ' Positions past Maximum are clamped, so with Maximum 50 a report of 60 shows 50 instead
        ' of making the Value setter throw.
        If lPos <= _oProgress.Maximum Then
            _oProgress.Value = lPos
        Else
            _oProgress.Value = _oProgress.Maximum
        End If
        _oProgress.Refresh()
    End Sub

    Public Sub SetProgressRange(lMin As Integer, lMax As Integer) Implements EPDM.Interop.epdm.EdmCallback.SetProgressRange
        _oProgress.Style = ProgressBarStyle.Blocks
        _oProgress.Minimum = lMin
        _oProgress.Maximum = lMax
    End Sub
    Public Sub SetStatusMessage(bsMessage As String) Implements EPDM.Interop.epdm.EdmCallback.SetStatusMessage

    End Sub
    Sub New(oProgress As ProgressBar)
        _oProgress = oProgress
    End Sub
End Class
