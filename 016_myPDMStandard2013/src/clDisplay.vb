' Paints gradients straight onto a Windows Forms control through CreateGraphics, so the drawing is
' not kept and is lost when the control repaints. One method fills a rectangle with a linear
' gradient. The other draws an anti-aliased rounded bar: two end circles and a middle rectangle
' share one vertical gradient, and an outline is drawn in the average of the two colours.
' Exceptions are passed to the inherited logging routine, not rethrown.
Imports System.Drawing.Drawing2D

Public Class clDisplay
    Inherits StandardShared


    Public Sub LinearGradient(oControl As System.Windows.Forms.Control, colorUp As Color, colorDown As Color, Orientation As LinearGradientMode, oRectangle As Rectangle)
        Try
            Dim g As Graphics, oBrush As Brush
            g = oControl.CreateGraphics

            ' A rectangle with all fields zero means fill the control's whole display area.
            If oRectangle.IsEmpty Then oRectangle = oControl.DisplayRectangle

            oBrush = New LinearGradientBrush(oRectangle, colorUp, colorDown, Orientation)

            g.FillRectangle(oBrush, oRectangle)
            oBrush.Dispose()
            g.Dispose()
        Catch ex As Exception
            ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Public Sub Oblong(oControl As Control, inLeft As Integer, inTop As Integer, inWidth As Integer, inHeight As Integer, oColorUp As Color, oColorDown As Color)
        Try
            Dim g As Graphics
            g = oControl.CreateGraphics

            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            Dim rect As New Rectangle(inLeft, inTop, inWidth, inHeight)
            Dim brush As System.Drawing.Brush = New System.Drawing.Drawing2D.LinearGradientBrush(rect, oColorUp, oColorDown, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
            ' The circles have diameter inHeight. With inLeft 10, inWidth 100, inHeight 20, they
            ' span 10–30 and 110–130, and the rectangle spans 20–120.
            g.FillEllipse(brush, New Rectangle(inLeft, inTop, inHeight, inHeight))
            g.FillEllipse(brush, New Rectangle(inLeft + inWidth, inTop, inHeight, inHeight))
            g.FillRectangle(brush, New Rectangle(inLeft + inHeight / 2, inTop, inWidth, inHeight))
            ' Channels are summed as Integer before halving, so 200 and 100 give 150 without Byte
            ' overflow.
            Dim Pen As Pen = New Pen(Color.FromArgb(CByte((CInt(oColorUp.R) + oColorDown.R) / 2), CByte((CInt(oColorUp.G) + oColorDown.G) / 2), CByte((CInt(oColorUp.B) + oColorDown.B) / 2)), 1)
            g.DrawLine(Pen, CSng(inLeft + inHeight / 2), inTop, CSng(inLeft + inWidth + inHeight / 2), inTop)
            g.DrawLine(Pen, CSng(inLeft + inHeight / 2), inTop + inHeight, CSng(inLeft + inWidth + inHeight / 2), inTop + inHeight)
            ' This arc starts at 90 degrees and sweeps 180, tracing the left half of the left
            ' circle. The next traces the right half of the right circle, joining the two straight
            ' edges.
            g.DrawArc(Pen, New Rectangle(inLeft, inTop, inHeight, inHeight), 90, 180)
            g.DrawArc(Pen, New Rectangle(inLeft + inWidth, inTop, inHeight, inHeight), 270, 180)
            Pen.Dispose()
            brush.Dispose()
            g.Dispose()
        Catch ex As Exception
            ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
End Class
