Imports System.Drawing
Imports System.Drawing.Drawing2D

Module Extensions

    ''' <summary>
    ''' Draws a Rounded Rectangle into a Graphics Surface Object
    ''' </summary>
    ''' <param name="_Graphics">The Graphics to draw on</param>
    ''' <param name="_Pen">The Pen to draw with</param>
    ''' <param name="_Rectangle">The Rectangle to transform</param>
    ''' <param name="_Round">The roundness of the corners</param>
    <Runtime.CompilerServices.Extension()>
    Public Sub DrawRoundedRectangle(ByVal _Graphics As Graphics, ByVal _Pen As Pen, ByVal _Rectangle As Rectangle, ByVal _Round As Int32)

        'Draw the Rounded Rectangle
        _Graphics.DrawLine(_Pen, New Point(_Rectangle.X + _Round, _Rectangle.Y), New Point((_Rectangle.X + _Rectangle.Width) - _Round, _Rectangle.Y))
        ' Edges end at X + Width and Y + Height, so the outline covers Width + 1 by Height + 1
        ' pixels. For a rectangle at 0,0 sized 100 by 50 with _Round 10, the top edge runs from x
        ' = 10 to x = 90.
        _Graphics.DrawLine(_Pen, New Point(_Rectangle.X + _Round, _Rectangle.Y + _Rectangle.Height), New Point((_Rectangle.X + _Rectangle.Width) - _Round, _Rectangle.Y + _Rectangle.Height))
        _Graphics.DrawLine(_Pen, New Point(_Rectangle.X, _Rectangle.Y + _Round), New Point(_Rectangle.X, (_Rectangle.Y + _Rectangle.Height) - _Round))
        _Graphics.DrawLine(_Pen, New Point(_Rectangle.X + _Rectangle.Width, _Rectangle.Y + _Round), New Point(_Rectangle.X + _Rectangle.Width, (_Rectangle.Y + _Rectangle.Height) - _Round))

        'Draw the Corners
        _Round *= 2
        ' After doubling, _Round is the corner circle's diameter. The 20 by 20 box at 0,0 holds
        ' the 180 to 270 degree arc, and GDI+ counts angles clockwise from the positive x-axis.
        _Graphics.DrawArc(_Pen, New Rectangle(_Rectangle.X, _Rectangle.Y, _Round, _Round), 180, 90)
        _Graphics.DrawArc(_Pen, New Rectangle((_Rectangle.X + _Rectangle.Width) - _Round, _Rectangle.Y, _Round, _Round), 270, 90)
        _Graphics.DrawArc(_Pen, New Rectangle((_Rectangle.X + _Rectangle.Width) - _Round, (_Rectangle.Y + _Rectangle.Height) - _Round, _Round, _Round), 0, 90)
        _Graphics.DrawArc(_Pen, New Rectangle(_Rectangle.X, (_Rectangle.Y + _Rectangle.Height) - _Round, _Round, _Round), 90, 90)

    End Sub

    ''' <summary>
    ''' Fills a Rounded Rectangle into a Graphics Surface Object
    ''' </summary>
    ''' <param name="_Graphics">The Graphics surface object to draw on</param>
    ''' <param name="_Brush">The Brush to draw with</param>
    ''' <param name="_Rectangle">The Rectangle to transform</param>
    ''' <param name="_Round">The roundness of the corners</param>
    <Runtime.CompilerServices.Extension()>
    Public Sub FillRoundedRectangle(ByVal _Graphics As Graphics, ByVal _Brush As Brush, ByVal _Rectangle As Rectangle, ByVal _Round As Int32)

        ' A cross of two overlapping rectangles plus four full circles, one per corner, fills
        ' Width by Height, one pixel less each way than the outline drawn by DrawRoundedRectangle.
        Try
            'Fill the Rectangle
            _Graphics.FillRectangle(_Brush, New Rectangle(_Rectangle.X + _Round, _Rectangle.Y, _Rectangle.Width - (_Round * 2), _Rectangle.Height))
            ' Expects _Round to be at most half the width and height. Otherwise the cross and
            ' corner circles overlap or invert.
            _Graphics.FillRectangle(_Brush, New Rectangle(_Rectangle.X, _Rectangle.Y + _Round, _Rectangle.Width, _Rectangle.Height - (_Round * 2)))
            'Fill the Corners
            _Round *= 2
            _Graphics.FillEllipse(_Brush, New Rectangle(_Rectangle.X, _Rectangle.Y, _Round, _Round))
            _Graphics.FillEllipse(_Brush, New Rectangle((_Rectangle.X + _Rectangle.Width) - _Round, _Rectangle.Y, _Round, _Round))
            _Graphics.FillEllipse(_Brush, New Rectangle((_Rectangle.X + _Rectangle.Width) - _Round, (_Rectangle.Y + _Rectangle.Height) - _Round, _Round, _Round))
            _Graphics.FillEllipse(_Brush, New Rectangle(_Rectangle.X, (_Rectangle.Y + _Rectangle.Height) - _Round, _Round, _Round))
        Catch ex As Exception
            ' Any drawing exception is swallowed with a beep, so a fill may be left partly drawn.
            Beep()
        End Try

    End Sub


End Module
