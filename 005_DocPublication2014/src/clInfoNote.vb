''' <summary>
''' Plain holder pairing three double coordinates with a text string, all set through the
''' constructor.
''' </summary>
Public Class clInfoNote
    Property oX As Double
    Property oY As Double
    Property oZ As Double

    Property text As String
    Sub New(_oX As Double, _oY As Double, _oZ As Double, _sttext As String)
        oX = _oX
        oY = _oY
        oZ = _oZ
        text = _sttext
    End Sub
End Class
