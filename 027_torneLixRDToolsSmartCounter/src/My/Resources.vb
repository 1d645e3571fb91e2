' Builds each resource in code on every read, so no state is shared between calls and each caller
' gets its own string, byte array or bitmap. The counter text and the database bytes are fixed
' values, and every image property hands out a fresh blank bitmap through Blank.
Namespace My.Resources

    ''' <summary>
    ''' The part's resources: the empty counter file written when none is set, an empty database
    ''' file, and blank placeholders for the button images.
    ''' </summary>
    Friend Module Resources

        ''' <summary>A counter file with no counters.</summary>
        Friend ReadOnly Property SmartProperties_Increment As String
            Get
                ' The XML declaration and the empty Counters root are joined with
                ' Environment.NewLine, so the line break follows the platform's convention.
                Return "<?xml version=""1.0"" encoding=""utf-8""?>" & Environment.NewLine & "<Counters></Counters>"
            End Get
        End Property

        Friend ReadOnly Property SmartCounterDb As Byte()
            Get
                ' A zero-length array, so a file written from it has 0 bytes.
                Return New Byte() {}
            End Get
        End Property

        ''' <summary>
        ''' Each call makes a new 16 by 16 pixel bitmap, so two reads of one image property give
        ''' distinct objects, each for its caller to dispose.
        ''' </summary>
        Private Function Blank() As Drawing.Bitmap
            Return New Drawing.Bitmap(16, 16)
        End Function

        Friend ReadOnly Property import_icon As Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property

        Friend ReadOnly Property Range As Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property

        Friend ReadOnly Property Range1 As Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property

        Friend ReadOnly Property _2018_10_26_153010 As Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property

        Friend ReadOnly Property Add As Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property

        Friend ReadOnly Property Modify As Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property

        Friend ReadOnly Property _2023_01_26_111314 As Drawing.Bitmap
            Get
                Return Blank()
            End Get
        End Property

    End Module

End Namespace
