''' <summary>
''' Asks at the end of a run whether the report is to be shown (Yes/No), and whether it keeps the
''' errors only.
''' </summary>
Public Class frmRapport

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
