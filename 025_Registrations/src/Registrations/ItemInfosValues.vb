' Row model with two text columns; LicenseWindow wraps each instance as the Content of a
' ListViewItem, with a translated label in Col1 and the matching licence value in Col2.
Namespace Registrations
Public Class ItemInfosValues

    Private _Col1 As String
    Private _Col2 As String

    Public Property Col1 As String
        Get
            Return _Col1
        End Get
        Set(value As String)
            _Col1 = value
        End Set
    End Property

    Public Property Col2 As String
        Get
            Return _Col2
        End Get
        Set(value As String)
            _Col2 = value
        End Set
    End Property

    Public Sub New(_col1 As String, _col2 As String)
        Me.Col1 = _col1
        Me.Col2 = _col2
    End Sub

End Class
End Namespace
