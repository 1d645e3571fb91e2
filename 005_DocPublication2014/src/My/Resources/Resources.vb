' The library's resources. The art is not part of the sources: each image is a blank
' (transparent) placeholder of the size it is drawn at.
Namespace My.Resources

    Friend Module Resources

        ''' <summary>The mark of a document type an export format applies to (format list menu).</summary>
        Friend ReadOnly Property Checked As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property Unchecked As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property

    End Module

End Namespace
