Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The start of DocBundle.exe, as 017 runs it with its arguments: the settings wizard reads them
    ''' and, for an existing bundle, hides itself and shows the editor.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.[Windows])
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.DocBundle.Forms.SettingsFrm
        End Sub
    End Class
End Namespace
