Namespace EpdmTraceWorkflow
''' <summary>
''' Lazily created single instance that paints the workflow diagram, getting its data through
''' CoreService.
''' </summary>
Class ViewService

#Region "VARIABLE DECLARATION"
    Private Shared _Instance As ViewService
#End Region

#Region "PROPERTY DECLARATION"
    Public Shared ReadOnly Property Instance() As ViewService
        Get
            _Instance = If(_Instance, New ViewService())
            Return _Instance
        End Get
    End Property
#End Region

#Region "FUNCTION DECLARATION"
    Private Sub New()

    End Sub

    ''' <summary>
    ''' wfTransitionArrowNodeTables must be parallel to wfTransitionTable rows. Each node table
    ''' needs at least two rows, because the second-to-last point is read for the arrowhead.
    ''' </summary>
    Public Sub DrawWorkflowTransitionArrowNode(ByVal graphics As Graphics, wfTransitionTable As DataTable, wfTransitionArrowNodeTables As DataTable())
        For wfTransitionIndex = 0 To wfTransitionTable.Rows.Count - 1
            Dim wfTransitionAN As DataTable = wfTransitionArrowNodeTables(wfTransitionIndex)

            'Draw the line based on arrow node data
            Dim listPoint(wfTransitionAN.Rows.Count - 1) As Point
            For i = 0 To wfTransitionAN.Rows.Count - 1
                Dim p1 As New Point
                ' Columns 4 and 5 are XPos and YPos from GetWorkflowTransitionArrowNodeChartInfo.
                p1.X = CInt(wfTransitionAN.Rows(i)(4))
                p1.Y = CInt(wfTransitionAN.Rows(i)(5))
                listPoint(i) = p1
            Next

            ' The line is drawn before the arrowhead and start dot so they sit on top of it.
            Dim pen As New Pen(Color.DimGray, 2)
            DrawLineRounded(graphics, pen, listPoint)
            pen.Dispose()

            'Draw the isolate point
            Dim pStart As Point = listPoint.First
            Dim pStop As Point = listPoint(wfTransitionAN.Rows.Count - 1)
            Dim pBeforeStop As Point = listPoint(wfTransitionAN.Rows.Count - 2)

            Dim pStop1 As New Point
            Dim pStop2 As New Point
            Dim lenAS As Integer = 12

            ' Arrowheads are built only for a horizontal or vertical last segment: a triangle 12
            ' px long and 8 px wide pointing at pStop. For example, pStop (100,50) reached from
            ' (60,50) gives (88,46) and (88,54).
            If pStop.Y = pBeforeStop.Y And pStop.X > pBeforeStop.X Then
                pStop1.X = pStop.X - lenAS
                pStop1.Y = pStop.Y - 4
                pStop2.X = pStop.X - lenAS
                pStop2.Y = pStop.Y + 4
            ElseIf pStop.Y = pBeforeStop.Y And pStop.X < pBeforeStop.X Then
                pStop1.X = pStop.X + lenAS
                pStop1.Y = pStop.Y - 4
                pStop2.X = pStop.X + lenAS
                pStop2.Y = pStop.Y + 4
            ElseIf pStop.X = pBeforeStop.X And pStop.Y < pBeforeStop.Y Then
                pStop1.X = pStop.X - 4
                pStop1.Y = pStop.Y + lenAS
                pStop2.X = pStop.X + 4
                pStop2.Y = pStop.Y + lenAS
            ElseIf pStop.X = pBeforeStop.X And pStop.Y > pBeforeStop.Y Then
                pStop1.X = pStop.X - 4
                pStop1.Y = pStop.Y - lenAS
                pStop2.X = pStop.X + 4
                pStop2.Y = pStop.Y - lenAS
            End If
            ' The white outline is drawn first and the gray fill then covers its inner half,
            ' leaving a thin white rim.
            Using outlinePen As New Pen(Brushes.White, 2)
                graphics.DrawPolygon(outlinePen, {pStop, pStop1, pStop2})
            End Using
            graphics.FillPolygon(Brushes.Gray, {pStop, pStop1, pStop2})

            ' A 10 px white disc under an 8 px gray disc leaves a 1 px white ring around the start
            ' point.
            graphics.FillEllipse(Brushes.White, New Rectangle(pStart.X - 5, pStart.Y - 5, 10, 10))
            graphics.FillEllipse(Brushes.Gray, New Rectangle(pStart.X - 4, pStart.Y - 4, 8, 8))
        Next
    End Sub

    ''' <summary>
    ''' Each box is drawn as fill, outline, shadow, label, then pin. With traceMode off every state
    ''' gets the default colour and no pin.
    ''' </summary>
    Public Sub DrawWorkflowStateBox(ByVal graphics As Graphics, stateId As Integer, workflowName As String, connectionString As String, traceMode As Boolean)
        Dim dtWorkflowStateChart = CoreService.Instance.GetWorkflowStateChartInfo(workflowName, connectionString)
        ' The name must match the embedded resource exactly, or loading the pin image fails.
        Using pinStream As IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("TorteLin.Pin.png"), img As Bitmap = CType(Image.FromStream(pinStream), Bitmap)

            For stateIndex = 0 To dtWorkflowStateChart.Rows.Count - 1
                Dim xPos As Integer = CInt(dtWorkflowStateChart.Rows(stateIndex)(3))
                Dim yPos As Integer = CInt(dtWorkflowStateChart.Rows(stateIndex)(4))
                Dim boxWidth As Integer = CInt(dtWorkflowStateChart.Rows(stateIndex)(5))
                Dim boxHeight As Integer = CInt(dtWorkflowStateChart.Rows(stateIndex)(6))
                Dim label As String = CStr(dtWorkflowStateChart.Rows(stateIndex)(2))
                Dim bgBrush As New SolidBrush(Color.DarkKhaki)
                ' A state is highlighted only when traceMode is on and the row's state ID equals
                ' stateId.
                Dim isOtherState As Boolean = Not CBool(traceMode And dtWorkflowStateChart.Rows(stateIndex)(1) = stateId)

                bgBrush.Color = If(isOtherState, SystemColors.ActiveCaption, Color.DarkKhaki)
                Dim pen As New Pen(Color.Black)

                'Fill the box with color
                Dim boxPath As Drawing2D.GraphicsPath = RoundedRectangle(New Rectangle(xPos, yPos, boxWidth, boxHeight), 10)
                graphics.FillPath(bgBrush, boxPath)

                'Draw box lines
                graphics.DrawPath(pen, boxPath)

                ' Both shadow offsets are 0, so the shadow is the box outline moved 1 px right and
                ' down.
                ShadowOnRoundedRectangle(graphics, New Rectangle(xPos, yPos, boxWidth, boxHeight), 10)

                'Write text
                Dim font As New Font("Arial", 14 * graphics.PageScale, FontStyle.Regular)
                Dim fontBrush As New SolidBrush(Color.Black)

                ' The label is centred both ways inside the box bounds.
                Dim rectF As New RectangleF(xPos, yPos, boxWidth, boxHeight)
                Dim labelFormat As New StringFormat With {
                    .Alignment = StringAlignment.Center,
                    .LineAlignment = StringAlignment.Center
                }
                graphics.DrawString(label, font, fontBrush, rectF, labelFormat)

                ' The pin sits at three quarters of the box width, 40 px above the top, clamped to 0.
                ' For example, xPos 100, width 120, yPos 20 gives (190,0).
                If Not isOtherState Then
                    'Put the pin on the upper right corner of the box
                    graphics.DrawImage(img, New Rectangle(CInt(xPos + boxWidth * 0.75), Math.Max(yPos - 40, 0), 60, 60))
                End If

                labelFormat.Dispose()
                fontBrush.Dispose()
                font.Dispose()
                boxPath.Dispose()
                pen.Dispose()
                bgBrush.Dispose()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The query returns ellipse centres, which are turned into top-left corners here. For example,
    ''' centre 300 with width 80 gives 260.
    ''' </summary>
    Public Sub DrawWorkflowTransitionBox(ByVal graphics As Graphics, workflowName As String, connectionString As String)
        Dim dtWorkflowTransitionChart = CoreService.Instance.GetWorkflowTransitionChartInfo(workflowName, connectionString)
        For transitionIndex = 0 To dtWorkflowTransitionChart.Rows.Count - 1
            Dim boxWidth As Integer = CInt(dtWorkflowTransitionChart.Rows(transitionIndex)(5))
            Dim boxHeight As Integer = CInt(dtWorkflowTransitionChart.Rows(transitionIndex)(6))
            'Calculate the left point of the ellipse
            Dim xPos As Integer = CInt(dtWorkflowTransitionChart.Rows(transitionIndex)(3) - CInt(boxWidth / 2))
            'Calculate the upper point of the ellipse
            Dim yPos As Integer = CInt(dtWorkflowTransitionChart.Rows(transitionIndex)(4) - CInt(boxHeight / 2))
            Dim label As String = CStr(dtWorkflowTransitionChart.Rows(transitionIndex)(2))

            'Fill the box with color
            Dim pen As New Pen(Color.DimGray, 2)
            ' 3 units on and 1 off, measured in pen widths.
            pen.DashPattern = {3, 1}
            ' The white fill hides whatever was drawn earlier beneath the ellipse.
            graphics.FillEllipse(Brushes.White, xPos, yPos, boxWidth, boxHeight)

            'Draw box lines
            graphics.DrawEllipse(pen, xPos, yPos, boxWidth, boxHeight)

            'Write text
            Dim font As New Font("Arial", CSng(11.0 * graphics.PageScale), FontStyle.Regular)
            Dim fontBrush As New SolidBrush(Color.Black)

            Dim rectF As New RectangleF(xPos, yPos, boxWidth, boxHeight)
            Dim labelFormat As New StringFormat With {
                .Alignment = StringAlignment.Center,
                .LineAlignment = StringAlignment.Center
        }
            graphics.DrawString(label, font, fontBrush, rectF, labelFormat)
            labelFormat.Dispose()
            fontBrush.Dispose()
            font.Dispose()
            pen.Dispose()

        Next
    End Sub

    ''' <summary>
    ''' Each arc's bounding square is d wide, so the corner radius equals radius, and GraphicsPath
    ''' joins each line end to the next arc. Boxes under 2*d (40 px at radius 10) make the side
    ''' lines run backwards.
    ''' </summary>
    Public Shared Function RoundedRectangle(ByVal r As Rectangle, ByVal radius As Integer) As Drawing2D.GraphicsPath
        ' Radius is a very rough equivalent to CorderRadius
        Dim gp As New Drawing2D.GraphicsPath
        Dim d As Integer = radius * 2 ' This is just used to make the code more readable

        gp.AddLine(r.Left + d, r.Top, r.Right - d, r.Top)
        gp.AddArc(Rectangle.FromLTRB(r.Right - d, r.Top, r.Right, r.Top + d), -90, 90)

        gp.AddLine(r.Right, r.Top + d, r.Right, r.Bottom - d)
        gp.AddArc(Rectangle.FromLTRB(r.Right - d, r.Bottom - d, r.Right, r.Bottom), 0, 90)

        gp.AddLine(r.Right - d, r.Bottom, r.Left + d, r.Bottom)
        gp.AddArc(Rectangle.FromLTRB(r.Left, r.Bottom - d, r.Left + d, r.Bottom), 90, 90)

        gp.AddLine(r.Left, r.Bottom - d, r.Left, r.Top + d)
        gp.AddArc(Rectangle.FromLTRB(r.Left, r.Top, r.Left + d, r.Top + d), 180, 90)

        gp.CloseFigure()
        Return gp
    End Function

    ''' <summary>
    ''' With zero offsets, the shadow rectangle is the box shifted 1 px right and down.
    ''' </summary>
    Public Shared Function ShadowOnRoundedRectangle(g As Graphics, r As Rectangle, radius As Integer) As Drawing2D.GraphicsPath
        ' Radius is a very rough equivalent to CorderRadius
        Dim shadowRect As New Rectangle(r.X + 1, r.Y + 1, r.Width + ShadowOffsetX, r.Height + ShadowOffsetY)
        ' Alpha 80 of 255 makes the shadow mostly transparent gray.
        Dim shadowColor As Color = Color.FromArgb(80, Color.Gray)

        Using shadowPen As New Pen(shadowColor, 2), shadowPath As Drawing2D.GraphicsPath = RoundedRectangle(shadowRect, 10)
            g.DrawPath(shadowPen, shadowPath)
        End Using

    End Function


    ''' <summary>
    ''' Added to the shadow rectangle's width and height.
    ''' </summary>
    Const ShadowOffsetX = 0
    Const ShadowOffsetY = 0

    ''' <summary>
    ''' Draws a polyline with 8 px rounded corners, using 16 px arc squares, at interior points
    ''' only. Each segment is drawn once from each of its ends.
    ''' </summary>
    Protected Sub DrawLineRounded(ByVal gfx As Graphics, ByVal pen As Pen, ByVal pts() As Point)
        Dim liIndex As Integer
        Dim lpPt As Point

        'two points have no interior point, so draw the single segment
        If pts.Length = 2 Then gfx.DrawLine(pen, pts(0), pts(1))

        'for loop to draw lines between the points.
        For liIndex = 1 To pts.Length - 2
            lpPt = pts(liIndex)
            'calculate the points before and after lipt
            Dim dx As Double, dy As Double, disPrev As Double, disNext As Double

            dx = pts(liIndex).X - pts(liIndex - 1).X
            dy = pts(liIndex).Y - pts(liIndex - 1).Y
            ' Neighbour distances decide whether a segment is too short (under 8) to leave room
            ' for an arc.
            disPrev = Math.Sqrt(Math.Pow(dx, 2) + Math.Pow(dy, 2))
            dx = pts(liIndex).X - pts(liIndex + 1).X
            dy = pts(liIndex).Y - pts(liIndex + 1).Y
            disNext = Math.Sqrt(Math.Pow(dx, 2) + Math.Pow(dy, 2))

            'so that as the lines are rounded, they intersect in the right points
            If pts(liIndex).X = pts(liIndex - 1).X AndAlso pts(liIndex).X = pts(liIndex + 1).X Then
                'vertical line, do not draw arcs, just continue straight
                DrawLine(gfx, pen, pts(liIndex), pts(liIndex - 1), 0, 8)
                ' The far end is trimmed 8 px so it meets any arc drawn at that neighbour.
                DrawLine(gfx, pen, pts(liIndex), pts(liIndex + 1), 0, 8)
            ElseIf pts(liIndex).Y = pts(liIndex - 1).Y AndAlso pts(liIndex).Y = pts(liIndex + 1).Y Then
                'horizontal line, do not draw arcs, just continue straight
                DrawLine(gfx, pen, pts(liIndex), pts(liIndex - 1), 0, 8)
                DrawLine(gfx, pen, pts(liIndex), pts(liIndex + 1), 0, 8)
            ElseIf disPrev < 8 OrElse disNext < 8 Then
                'the next or previous line is too short to draw the arc
                DrawLine(gfx, pen, pts(liIndex), pts(liIndex - 1), 0, 8)
                DrawLine(gfx, pen, pts(liIndex), pts(liIndex + 1), 0, 8)
            Else
                ' Both adjoining segments lose 8 px at each end, leaving exactly the gap a
                ' radius-8 arc fills.
                DrawLine(gfx, pen, pts(liIndex), pts(liIndex - 1), 8)
                DrawLine(gfx, pen, pts(liIndex), pts(liIndex + 1), 8)

                'now we need to draw on of the four types of arcs above, below, right, or left
                If pts(liIndex).Y = pts(liIndex + 1).Y AndAlso pts(liIndex).Y < pts(liIndex - 1).Y AndAlso pts(liIndex).X > pts(liIndex + 1).X Then
                    'll's above the next point so it draws an arc below the point
                    'going right, arc on bottom, heading right
                    gfx.DrawArc(pen, New Rectangle(lpPt.X - 16, lpPt.Y, 16, 16), 270, 90)

                ElseIf pts(liIndex).Y = pts(liIndex + 1).Y AndAlso pts(liIndex).Y > pts(liIndex - 1).Y AndAlso pts(liIndex).X < pts(liIndex + 1).X Then
                    'll's below the next point so is draws an arc on top of the point
                    'going left, arc on top, heading left
                    gfx.DrawArc(pen, New Rectangle(lpPt.X, lpPt.Y - 16, 16, 16), 90, 90)

                ElseIf pts(liIndex).Y = pts(liIndex - 1).Y AndAlso pts(liIndex).X < pts(liIndex - 1).X AndAlso pts(liIndex).Y < pts(liIndex + 1).Y Then
                    'll's left of the next point so it draws an arc on top of the point
                    'going down?, arc on left, heading down
                    gfx.DrawArc(pen, New Rectangle(lpPt.X, lpPt.Y, 16, 16), 180, 90)

                ElseIf pts(liIndex).Y = pts(liIndex - 1).Y AndAlso pts(liIndex).X < pts(liIndex - 1).X AndAlso pts(liIndex).Y > pts(liIndex + 1).Y Then
                    'll's left of the next point so it draws an arc on top of the point
                    'going up?, arc on left, heading up
                    gfx.DrawArc(pen, New Rectangle(lpPt.X, lpPt.Y - 16, 16, 16), 90, 90)

                ElseIf pts(liIndex).Y = pts(liIndex - 1).Y AndAlso pts(liIndex).X > pts(liIndex - 1).X AndAlso pts(liIndex).Y < pts(liIndex + 1).Y Then
                    'll's right of the next point so it draws an arc below the point
                    'going down
                    gfx.DrawArc(pen, New Rectangle(lpPt.X - 16, lpPt.Y, 16, 16), 270, 90)

                ElseIf pts(liIndex).X = pts(liIndex + 1).X AndAlso pts(liIndex).X >= pts(liIndex - 1).X AndAlso pts(liIndex).Y > pts(liIndex + 1).Y Then
                    'll's above the previous point so it draws an arc below
                    'going left
                    gfx.DrawArc(pen, New Rectangle(System.Convert.ToInt32(lpPt.X - 16), System.Convert.ToInt32(lpPt.Y - 16), 16, 16), 0, 90)

                ElseIf pts(liIndex).X = pts(liIndex - 1).X AndAlso pts(liIndex - 1).Y > pts(liIndex).Y AndAlso pts(liIndex).X < pts(liIndex + 1).X Then
                    'll's below the next point so it draws an arc on top of the point
                    'going right
                    gfx.DrawArc(pen, New Rectangle(lpPt.X, lpPt.Y, 16, 16), 180, 90)

                ElseIf pts(liIndex).X = pts(liIndex - 1).X AndAlso pts(liIndex).Y > pts(liIndex - 1).Y AndAlso pts(liIndex).X > pts(liIndex + 1).X Then
                    ' Lower-right quarter of the square above and left of the point, ending 8 px
                    ' from it along both axes.
                    gfx.DrawArc(pen, New Rectangle(lpPt.X - 16, lpPt.Y - 16, 16, 16), 0, 90)
                End If
            End If

        Next liIndex

    End Sub

    ''' <summary>
    ''' Shortens both ends by _End. For example, (0,0)-(100,0) with 8 gives (8,0)-(92,0). A segment
    ''' shorter than 2*_End, or _End of 0, is drawn whole.
    ''' </summary>
    Public Sub DrawLine(ByVal gfx As Graphics, ByVal pen As Pen,
    ByVal _Pt1 As Point, ByVal _Pt2 As Point,
    ByVal _End As Double)



        Try
            Dim li_Distance As Double
            Dim dx As Double
            Dim dy As Double
            li_Distance = Math.Sqrt(Math.Pow(_Pt1.X - _Pt2.X, 2) + Math.Pow(_Pt1.Y - _Pt2.Y, 2))

            If li_Distance < _End * 2 Or _End = 0 Then

                gfx.DrawLine(pen, _Pt1, _Pt2)

            Else
                dx = (_Pt2.X - _Pt1.X) * _End / li_Distance
                dy = (_Pt2.Y - _Pt1.Y) * _End / li_Distance

                gfx.DrawLine(pen, New Point(CInt(_Pt1.X + dx), CInt(_Pt1.Y + dy)),
                                New Point(CInt(_Pt2.X - dx), CInt(_Pt2.Y - dy)))
            End If
        Catch ex As Exception
            ' Errors are shown in a WPF message box instead of rethrown, so drawing goes on.
            System.Windows.MessageBox.Show(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Trims each end separately. For example, (0,0)-(0,50) with 0 and 8 gives (0,0)-(0,42).
    ''' </summary>
    Public Sub DrawLine(ByVal gfx As Graphics, ByVal pen As Pen,
   ByVal _Pt1 As Point, ByVal _Pt2 As Point,
   ByVal _End1 As Double, ByVal _End2 As Double)

        Try
            Dim li_Distance As Double
            Dim dx1 As Double
            Dim dy1 As Double
            Dim dx2 As Double
            Dim dy2 As Double
            li_Distance = Math.Sqrt(Math.Pow(_Pt1.X - _Pt2.X, 2) + Math.Pow(_Pt1.Y - _Pt2.Y, 2))

            If li_Distance < _End1 + _End2 Or _End1 + _End2 = 0 Then

                gfx.DrawLine(pen, _Pt1, _Pt2)

            Else
                dx1 = (_Pt2.X - _Pt1.X) * _End1 / li_Distance
                dy1 = (_Pt2.Y - _Pt1.Y) * _End1 / li_Distance
                dx2 = (_Pt2.X - _Pt1.X) * _End2 / li_Distance
                dy2 = (_Pt2.Y - _Pt1.Y) * _End2 / li_Distance


                gfx.DrawLine(pen, New Point(CInt(_Pt1.X + dx1), CInt(_Pt1.Y + dy1)),
                                New Point(CInt(_Pt2.X - dx2), CInt(_Pt2.Y - dy2)))
            End If

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.ToString)
        End Try

    End Sub

#End Region

End Class
End Namespace
