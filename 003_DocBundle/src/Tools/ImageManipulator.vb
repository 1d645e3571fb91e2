' Scales an image into a target box and returns a new Bitmap. Unless enlarging is allowed, an
' image that already fits is only copied. Without aspect ratio the image is stretched to the exact
' size; with it, one side is fitted to the box.
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace Tools

    Public NotInheritable Class ImageManipulator
        Private Sub New()
        End Sub

        Public Shared Function Resize(ByVal image As Image, ByVal width As Integer, ByVal height As Integer, ByVal keepAspectRatio As Boolean, ByVal enlargeSmallerImages As Boolean) As Bitmap
            ' If the image fits and enlarging is off, it is copied at its own size even when it is
            ' smaller than the box.
            If Not enlargeSmallerImages AndAlso image.Width <= width AndAlso image.Height <= height Then
                Return New Bitmap(image)
            End If

            If Not keepAspectRatio Then
                Return New Bitmap(image, width, height)
            End If

            Dim imageRatio = CDbl(image.Width) / CDbl(image.Height)
            Dim newRatio = CDbl(width) / CDbl(height)

            ' The side that fills the box first sets the scale. For example, 800x600 into 400x400
            ' gives a ratio of 1.33, which is at least 1.0, so the scale is 2 and the result is
            ' 400x300.
            If imageRatio >= newRatio Then
                Dim scaleFactor = CDbl(image.Width) / CDbl(width)
                Dim newHeight = image.Height / scaleFactor
                Return New Bitmap(image, width, CInt(newHeight))
            Else
                Dim scaleFactor = CDbl(image.Height) / CDbl(height)
                Dim newWidth = image.Width / scaleFactor

                Return New Bitmap(image, CInt(newWidth), height)
            End If
        End Function

    End Class

End Namespace
