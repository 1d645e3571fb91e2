''' <summary>
''' Extension methods on Graphics that outline or fill a rectangle with rounded corners, with _Round
''' as the corner radius in pixels. Each method first draws straight edges or bands inset by the
''' radius. It then doubles the radius into a diameter to place quarter arcs or whole circles in the
''' four corners. The two methods share no state.
''' </summary>
Friend Module Extensions
    <Runtime.CompilerServices.Extension()>
    Public Sub DrawRoundedRectangle(_Graphics As Drawing.Graphics, _Pen As Pen, _Rectangle As Rectangle, _Round As Integer)
        ' Each straight edge stops _Round short of both corners so the arcs can join it. For X=0,
        ' Width=100 and _Round=10, the top edge runs from x=10 to x=90.
        _Graphics.DrawLine(_Pen, New Point(_Rectangle.X + _Round, _Rectangle.Y), New Point(_Rectangle.X + _Rectangle.Width - _Round, _Rectangle.Y))
        _Graphics.DrawLine(_Pen, New Point(_Rectangle.X + _Round, _Rectangle.Y + _Rectangle.Height), New Point(_Rectangle.X + _Rectangle.Width - _Round, _Rectangle.Y + _Rectangle.Height))
        _Graphics.DrawLine(_Pen, New Point(_Rectangle.X, _Rectangle.Y + _Round), New Point(_Rectangle.X, _Rectangle.Y + _Rectangle.Height - _Round))
        _Graphics.DrawLine(_Pen, New Point(_Rectangle.X + _Rectangle.Width, _Rectangle.Y + _Round), New Point(_Rectangle.X + _Rectangle.Width, _Rectangle.Y + _Rectangle.Height - _Round))
        ' DrawArc takes the bounding box of the full ellipse, so the box side must be the
        ' diameter. A 20-pixel box at x=0 puts the arc's end at x=10, where the edge starts.
        _Round *= 2
        ' Angles run clockwise from the positive x-axis, so starting at 180 and sweeping 90 traces
        ' the top-left quarter.
        _Graphics.DrawArc(_Pen, New Rectangle(_Rectangle.X, _Rectangle.Y, _Round, _Round), 180, 90)
        _Graphics.DrawArc(_Pen, New Rectangle(_Rectangle.X + _Rectangle.Width - _Round, _Rectangle.Y, _Round, _Round), 270, 90)
        _Graphics.DrawArc(_Pen, New Rectangle(_Rectangle.X + _Rectangle.Width - _Round, _Rectangle.Y + _Rectangle.Height - _Round, _Round, _Round), 0, 90)
        _Graphics.DrawArc(_Pen, New Rectangle(_Rectangle.X, _Rectangle.Y + _Rectangle.Height - _Round, _Round, _Round), 90, 90)
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub FillRoundedRectangle(_Graphics As Drawing.Graphics, _Brush As Brush, _Rectangle As Rectangle, _Round As Integer)
        Try
            ' The horizontal and vertical bands overlap in a cross, and the corner circles fill
            ' the remaining notches.
            _Graphics.FillRectangle(_Brush, New Rectangle(_Rectangle.X + _Round, _Rectangle.Y, _Rectangle.Width - _Round * 2, _Rectangle.Height))
            _Graphics.FillRectangle(_Brush, New Rectangle(_Rectangle.X, _Rectangle.Y + _Round, _Rectangle.Width, _Rectangle.Height - _Round * 2))
            _Round *= 2
            _Graphics.FillEllipse(_Brush, New Rectangle(_Rectangle.X, _Rectangle.Y, _Round, _Round))
            _Graphics.FillEllipse(_Brush, New Rectangle(_Rectangle.X + _Rectangle.Width - _Round, _Rectangle.Y, _Round, _Round))
            _Graphics.FillEllipse(_Brush, New Rectangle(_Rectangle.X + _Rectangle.Width - _Round, _Rectangle.Y + _Rectangle.Height - _Round, _Round, _Round))
            _Graphics.FillEllipse(_Brush, New Rectangle(_Rectangle.X, _Rectangle.Y + _Rectangle.Height - _Round, _Round, _Round))
        Catch ex As Exception
            ' Any exception from the fills only beeps, so the caller sees no error and the shape
            ' may be partly painted.
            Beep()
        End Try
    End Sub
End Module
