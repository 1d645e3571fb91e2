Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The start of CacheRefresh.exe, which a scheduler runs once per pass: the progress window
    ''' runs the whole maintenance from its Shown event and closes itself.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.[Windows])
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CacheRefresh.swffCacheRefresh
        End Sub
    End Class
End Namespace
