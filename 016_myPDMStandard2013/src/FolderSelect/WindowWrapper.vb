' Wraps a raw window handle as an IWin32Window, so it can be passed where Windows Forms expects an
' owner window.
Namespace FolderSelect
    Public Class WindowWrapper
        Implements IWin32Window

        Private _hwnd As IntPtr

        Public Sub New(ByVal handle As IntPtr)
            _hwnd = handle
        End Sub

        Public ReadOnly Property Handle As IntPtr Implements IWin32Window.Handle
            Get
                Return _hwnd
            End Get
        End Property
    End Class
End Namespace
