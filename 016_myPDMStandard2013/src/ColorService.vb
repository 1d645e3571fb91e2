' Converts a stored colour string to a Color and shows a colour picker limited to basic solid
' colours, returning the user's choice through a ByRef argument.
Imports System.Windows.Forms

Public Class ColorService
    
    Friend Shared Function ConvertToColor(clrs As String) As Drawing.Color
        Dim red As Integer
        Dim green As Integer
        Dim blue As Integer

        ' Hex form holds red in the high byte, e.g. "#FF8000" gives red 255, green 128, blue 0.
        If clrs.StartsWith("#") Then
            Dim icol As Integer = Convert.ToInt32(clrs.Substring(1), 16)
            red = (icol >> 16) And &HFF
            green = (icol >> 8) And &HFF
            blue = icol And &HFF
        Else
            ' Decimal form holds red in the low byte, e.g. "32768" (0x8000) gives red 0, green
            ' 128, blue 0.
            Dim icol As Integer = Convert.ToInt32(clrs)
            red = (icol) And &HFF
            green = (icol >> 8) And &HFF
            blue = (icol >> 16) And &HFF
        End If
        Return Drawing.Color.FromArgb(red, green, blue)
    End Function

    Friend Shared Function ShowColorDialog(ByRef color As Drawing.Color, uc As UserControl) As Boolean
        Using colorD As New Windows.Forms.ColorDialog
            colorD.SolidColorOnly = True
            colorD.AllowFullOpen = False
            colorD.AnyColor = False
            colorD.FullOpen = False
            colorD.CustomColors = Nothing
            colorD.Color = color
            ' The ByRef colour is changed only on OK; on cancel it keeps its value and False is
            ' returned.
            If colorD.ShowDialog(uc) = DialogResult.OK Then
                color = colorD.Color
                Return True
            End If
            Return False
        End Using
    End Function
End Class
