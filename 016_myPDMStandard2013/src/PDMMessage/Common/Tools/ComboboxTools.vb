Imports System.Windows.Forms

Namespace PDMMessage.Common.Tools
    ''' <summary>
    ''' Static helpers for a combo box whose items are (value, text) pairs: the text is shown, the
    ''' value is what callers select and read back.
    ''' </summary>
    Public Class ComboboxTools

        Public Shared Sub Populate(Of T)(ByVal cb As ComboBox, ByVal items As List(Of Tuple(Of T, String)))
            cb.Items.Clear()
            cb.DisplayMember = "Item2"
            For Each item In items
                cb.Items.Add(item)
            Next
        End Sub

        ''' <summary>The selected pair, or Nothing when no item is selected.</summary>
        Public Shared Function GetSelectedItem(Of T)(ByVal cb As ComboBox) As Tuple(Of T, String)
            Return TryCast(cb.SelectedItem, Tuple(Of T, String))
        End Function

        ''' <summary>Selects the first pair holding the value; with none, the selection is cleared.</summary>
        Public Shared Sub SelectItem(Of T)(ByVal cb As ComboBox, ByVal value As T)
            cb.SelectedItem = cb.Items.OfType(Of Tuple(Of T, String)).FirstOrDefault(Function(i) Object.Equals(i.Item1, value))
        End Sub
    End Class
End Namespace
