''' <summary>
''' Forwards selection and text changes of whatever combo box is assigned to swEventsCombo to
''' clFunct.StartEventCombo, passing the combo box and label given to the constructor rather than
''' the sender.
''' </summary>
Public Class EventCombo
    Dim oLabel As Label
    Dim ocomboBox As ComboBox
    Dim clFunct As clFunction

    Public WithEvents swEventsCombo As ComboBox

    Public Sub New(_TextBoxName As ComboBox, _clFunct As clFunction, _Label As Label)
        ocomboBox = _TextBoxName
        clFunct = _clFunct
        oLabel = _Label
    End Sub

    Private Sub swEventsCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swEventsCombo.SelectedIndexChanged, swEventsCombo.TextChanged
        clFunct.StartEventCombo(ocomboBox, oLabel)
    End Sub
End Class
