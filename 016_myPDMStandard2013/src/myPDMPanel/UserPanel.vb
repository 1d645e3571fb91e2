Namespace myPDMPanel
    ''' <summary>
    ''' The titled panel of the tools' forms: the legacy control (BelsaZo.Legacy.UserPanel), under
    ''' the name the forms of every part use.
    ''' </summary>
    Public Class UserPanel
        Inherits BelsaZo.Legacy.UserPanel
    End Class
End Namespace
