' Row model for a six-column list with a leading image: an icon plus six text cells, each kept in
' a plain backing field. Values are set through the constructor and can be replaced later through
' the properties. The setters raise no change notification, so a row already on screen does not
' refresh by itself when a property changes.
Namespace Registrations
Public Class ItemToolValues

    Private _Icon As Windows.Media.Imaging.BitmapImage
    Private _Col1 As String
    Private _Col2 As String
    Private _Col3 As String
    Private _Col4 As String
    Private _Col5 As String
    Private _Col6 As String

    Public Property Icon As Windows.Media.Imaging.BitmapImage
        Get
            Return _Icon
        End Get
        Set(value As Windows.Media.Imaging.BitmapImage)
            _Icon = value
        End Set
    End Property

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
    Public Property Col3 As String
        Get
            Return _Col3
        End Get
        Set(value As String)
            _Col3 = value
        End Set
    End Property
    Public Property Col4 As String
        Get
            Return _Col4
        End Get
        Set(value As String)
            _Col4 = value
        End Set
    End Property

    Public Property Col5 As String
        Get
            Return _Col5
        End Get
        Set(value As String)
            _Col5 = value
        End Set
    End Property
    Public Property Col6 As String
        Get
            Return _Col6
        End Get
        Set(value As String)
            _Col6 = value
        End Set
    End Property


    ''' <summary>
    ''' Arguments map in order to Icon and Col1 through Col6; none is checked, so Nothing or empty
    ''' strings are stored exactly as given.
    ''' </summary>
    Public Sub New(_Icon As Windows.Media.Imaging.BitmapImage, _col1 As String, _col2 As String, _col3 As String, _col4 As String, _col5 As String, _col6 As String)
        Me.Icon = _Icon
        Me.Col1 = _col1
        Me.Col2 = _col2
        Me.Col3 = _col3
        Me.Col4 = _col4
        Me.Col5 = _col5
        Me.Col6 = _col6
    End Sub

End Class
End Namespace
