' Lets an element's pending render-priority work run by synchronously invoking an empty delegate
' at Render priority on its dispatcher.
Imports System.Windows
Imports System.Windows.Threading


Namespace Global.ApplicationHost
Friend Module DispatcherHelper
    Private ReadOnly EmptyAction As Action = Sub()
                                             End Sub
    Public Sub RefreshRender(ByVal d As UIElement)
        d.Dispatcher.Invoke(DispatcherPriority.Render, EmptyAction)
    End Sub
End Module
End Namespace
