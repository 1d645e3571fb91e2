' Shows a draggable, translated warning built from license counts and a MAC address, and keeps the
' MAC and serial for the link button. The link button Base64-encodes both values, places them in a
' loaded format string and starts the result as a process. Errors during construction, dragging
' and launching are logged at Info level and swallowed.
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Markup
Imports Registrations.Net
Imports App.Resources

Namespace Global.Registrations
Partial Public Class AddressMacWindow
    Inherits Window

    Sub New(ByVal _LicensesTools As Integer, ByVal _LicensesSW As Integer, ByVal _MacAddress As String, ByVal _Serial As String)

        Try
            Me.InitializeComponent()

            RG_GLOBAL.Library.TranslateWindow(Me)

            ' The loaded format takes the tools count as {0}, the software count as {1} and the
            ' MAC as {2}.
            Dim _btnCancelText As String = String.Format(RG_GLOBAL.Library.Translate(StringTable.LoadString157()), _LicensesTools, _LicensesSW, _MacAddress).Trim
            Me.swtbWarning.Text = _btnCancelText.Replace(StringTable.LoadString158(), StringTable.LoadString20())

            sMac = _MacAddress
            sKey = _Serial

        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try

    End Sub

    Private sMac As String
    Private sKey As String

    Private Sub cMainForm_MouseLeftButtonDown(sender As Object, e As Input.MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        Try
            DragMove()
        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try
    End Sub

    Private Sub swcbClose_Click(sender As Object, e As RoutedEventArgs) Handles swcbClose.Click
        Me.Close()
    End Sub

    Private Sub swcbLink_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles swcbLink.Click

        Try

            Dim encodedMac = RG_GLOBAL.Library.EncodeToBase64(sMac)
            Dim encodedSerial = RG_GLOBAL.Library.EncodeToBase64(sKey)

            ' Serial fills slot {0} and MAC fills slot {1}. If the constructor failed early, both
            ' fields are still Nothing here.
            Dim sCmdLine = String.Format(StringTable.LoadString159(), encodedSerial, encodedMac)
            Dim myProcess As New Process()
            myProcess.StartInfo.FileName = sCmdLine
            myProcess.Start()
        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try

    End Sub

End Class
End Namespace
