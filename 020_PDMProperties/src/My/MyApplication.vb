' Handles startup without action and enables compatible text rendering for the application's
' forms.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        End Sub

        Protected Shared ReadOnly Property UseCompatibleTextRendering() As Boolean
            Get
                ' True selects GDI+ text drawing over GDI.
                Return True
            End Get
        End Property

    End Class

End Namespace
