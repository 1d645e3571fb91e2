' Serializable entity that holds footer numbering and date options as plain properties, with no
' logic.
Namespace Core
<Serializable()>
Public Class FooterSettings
    Inherits Entity

    Public Property Dialing As Dialing
    Public Property EnableDoubleDialing As Boolean
    Public Property EnableDate As Boolean
    Public Property FormatDate As String
End Class
End Namespace
