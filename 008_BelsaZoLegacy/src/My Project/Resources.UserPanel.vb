' The UserPanel's icons. The art is not part of the sources: each icon is a blank
' (transparent) placeholder of the size the panel draws it at.
Namespace My.Resources

    Friend Module UserPanel

        ''' <summary>
        ''' Makes a square bitmap _Size pixels a side. Every property calls it again, so each read
        ''' returns a separate Bitmap: two reads never share one image, and a caller that keeps one
        ''' owns its disposal.
        ''' </summary>
        Private Function Blank(ByVal _Size As Integer) As Bitmap
            Return New Bitmap(_Size, _Size)
        End Function

        ''' <summary>
        ''' Reading this twice gives two distinct 20-pixel bitmaps, because Blank makes a new one on
        ''' each call.
        ''' </summary>
        Friend ReadOnly Property Icone_2012_1 As Bitmap
            Get
                Return Blank(20)
            End Get
        End Property

        Friend ReadOnly Property Icone_2012_2 As Bitmap
            Get
                Return Blank(20)
            End Get
        End Property

        Friend ReadOnly Property Icone_2012_3 As Bitmap
            Get
                Return Blank(20)
            End Get
        End Property

        Friend ReadOnly Property Icone_2012_1_Gray As Bitmap
            Get
                Return Blank(20)
            End Get
        End Property

        ''' <summary>
        ''' The three arrow glyphs are 9 by 9 pixels, against 20 by 20 for the icons above and
        ''' below.
        ''' </summary>
        Friend ReadOnly Property down_arrow As Bitmap
            Get
                Return Blank(9)
            End Get
        End Property

        Friend ReadOnly Property up_arrow As Bitmap
            Get
                Return Blank(9)
            End Get
        End Property

        Friend ReadOnly Property Title_arrow As Bitmap
            Get
                Return Blank(9)
            End Get
        End Property

        Friend ReadOnly Property Icone_2014 As Bitmap
            Get
                Return Blank(20)
            End Get
        End Property

        Friend ReadOnly Property Icone_2014_2 As Bitmap
            Get
                Return Blank(20)
            End Get
        End Property

    End Module

End Namespace
