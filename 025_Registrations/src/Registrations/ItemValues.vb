' Row model for a list of registered items: an icon, five text cells and a Button in the sixth
' cell. It also carries the item's encrypted licence string and a path name. NameButton keeps no
' value of its own but works on the button's Content, so a row and the button it holds must stay
' paired.
Namespace Registrations
Public Class ItemValues

    Private _Icon As Windows.Media.Imaging.BitmapImage
    Private _Col1 As String
    Private _Col2 As String
    Private _Col3 As String
    Private _Col4 As String
    Private _Col5 As String
    ''' <summary>
    ''' The button object itself is kept as a reference, so anything done through this row acts on
    ''' the same control that was passed to the constructor.
    ''' </summary>
    Private _Col6 As Windows.Controls.Button
    Private _EncryptedLicense As String
    Private _PathName As String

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
    Public Property Col6 As Windows.Controls.Button
        Get
            Return _Col6
        End Get
        Set(value As Windows.Controls.Button)
            _Col6 = value
        End Set
    End Property

    Public Property EncryptedLicense As String
        Get
            Return _EncryptedLicense
        End Get
        Set(value As String)
            _EncryptedLicense = value
        End Set
    End Property

    Public Property PathName As String
        Get
            Return _PathName
        End Get
        Set(value As String)
            _PathName = value
        End Set
    End Property

    ''' <summary>
    ''' Has no backing field: reads and writes go straight to Col6.Content, so it throws a
    ''' NullReferenceException when Col6 is Nothing, and the getter expects the content to have been
    ''' set as text.
    ''' </summary>
    Public Property NameButton As String
        Get
            Return CType(_Col6.Content, String)
        End Get
        Set(value As String)
            _Col6.Content = value
        End Set
    End Property
    ''' <summary>
    ''' The _button argument becomes Col6 and decides what NameButton reads and writes; the other
    ''' arguments are stored unchanged in the order listed.
    ''' </summary>
    Public Sub New(_Icon As Windows.Media.Imaging.BitmapImage, _col1 As String, _col2 As String, _col3 As String, _col4 As String, _col5 As String, _button As Windows.Controls.Button, _EncryptedLicense As String, _PathName As String)
        Me.Icon = _Icon
        Me.Col1 = _col1
        Me.Col2 = _col2
        Me.Col3 = _col3
        Me.Col4 = _col4
        Me.Col5 = _col5
        Me.Col6 = _button
        Me.EncryptedLicense = _EncryptedLicense
        Me.PathName = _PathName

    End Sub
End Class
End Namespace
