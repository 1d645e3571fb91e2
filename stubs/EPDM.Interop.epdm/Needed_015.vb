' Stand-in for the PDM vault (see README.md, "Stand-ins"): the members the file picker (015)
' calls besides those above. The stand-in vault keeps no thumbnails, so a file has none.
Namespace EPDM.Interop.epdm

    Partial Public Interface IEdmEnumeratorVariable8
        Function GetThumbnail() As IEdmBitmap5
    End Interface

    Partial Public Interface IEdmBitmap5
        Sub Draw(lHWnd As Integer, lX As Integer, lY As Integer)
    End Interface

    Partial Friend Class EdmEnumeratorVariable
        Public Function GetThumbnail() As IEdmBitmap5 Implements IEdmEnumeratorVariable8.GetThumbnail
            Return Nothing
        End Function
    End Class

End Namespace
