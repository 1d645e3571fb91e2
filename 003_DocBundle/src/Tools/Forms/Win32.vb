' Declares a platform-invoke binding to the GDI BitBlt function, which copies a rectangle of
' pixels from a source device context to a destination one. It also declares a raster-operation
' constant to pass as its dwRop argument.
Namespace Tools.Forms
Friend Class Win32
    Public Const SRCCOPY As Integer = 13369376
    <Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint:="BitBlt", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)>
    Public Shared Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    End Function

End Class
End Namespace
