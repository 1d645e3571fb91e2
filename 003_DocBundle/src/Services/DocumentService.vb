' Document service that adds nothing beyond the inherited service behaviour.
Namespace Services

    Public Class DocumentService
        Inherits Service(Of Core.Document, View.IView)

        Sub New()
        End Sub

    End Class

End Namespace
