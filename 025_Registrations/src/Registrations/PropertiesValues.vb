' Holds one two-column row, a label in Col1 and a value in Col2.
Namespace Registrations
Public Class PropertiesValues
    Public Sub New(_col1 As String, _col2 As String)
        Col1 = _col1
        Col2 = _col2
    End Sub

    Public Property Col1 As String

    Public Property Col2 As String
End Class
End Namespace
