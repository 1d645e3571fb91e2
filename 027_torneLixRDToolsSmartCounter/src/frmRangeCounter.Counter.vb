Partial Public Class frmRangeCounter

    ''' <summary>
    ''' The counter chosen in the form as its callers read it: SelectedValue is that counter's ID
    ''' (Nothing when none is chosen).
    ''' </summary>
    Public ReadOnly Property swfcbCounter As CounterChoice
        Get
            Return New CounterChoice With {.SelectedValue = ActiveCounter?.ID}
        End Get
    End Property

    Public Class CounterChoice
        Public Property SelectedValue As String
    End Class

End Class
