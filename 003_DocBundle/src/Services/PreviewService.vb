' Connects preview settings to the preview view and adds no logic of its own.
Namespace Services

    Public Class PreviewService : Inherits Service(Of Core.Settings, View.IPreviewView)

        Sub New()
        End Sub

        Sub New(ByVal view As View.IPreviewView)
            _View = view
        End Sub

    End Class

End Namespace
