''' <summary>
''' Pairs an integer ID with a name as two read-write properties backed by private fields. The
''' constructor sets both through those properties.
''' </summary>
Public Class Layout
    Private _ID As Integer
    Private _name As String

    Public Property ID As Integer
        Get
            Return _ID
        End Get
        Set(value As Integer)
            _ID = value
        End Set
    End Property

    Public Property name As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    Public Sub New(_ID As Integer, _name As String)
        Me.ID = _ID
        Me.name = _name
    End Sub
End Class
