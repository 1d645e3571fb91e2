' A draggable dialog shows a progress bar and a text derived from a day count, and returns the
' user's choice through DialogResult. The constructor loads the NLS resource before Loaded fires,
' so the Loaded handler can translate the window and fill in the day text. The bar and the text
' both use 30 minus the passed value: for example, 12 gives a bar value of 18 and the text "18".
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Markup
Imports Registrations.Net
Imports App.Resources

Namespace Global.Registrations
Partial Public Class EvaluateWindows
    Inherits Window

    Sub New(ByVal _DayEvaluate As Integer)

        Try

            Me.InitializeComponent()
            MyDayEvaluate = _DayEvaluate
            pbStatus.Value = 30 - MyDayEvaluate

            RG_GLOBAL.Library.LoadNLS(StringTable.LoadString131()) ' fonctions d'extraction de nls en fonction de la culture

        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try

    End Sub

    Private MyDayEvaluate As Integer

    Private Sub EvaluateWindows_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded

        RG_GLOBAL.Library.TranslateWindow(Me)
        swftxtInfoDay.Text = RG_GLOBAL.Library.Translate(StringTable.LoadString161(), New String() {CStr(30 - MyDayEvaluate)})

    End Sub

    Private Sub Window_MouseLeftButtonDown(sender As Object, e As Input.MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        Try
            DragMove()
        Catch ex As Exception
            RG_GLOBAL.Library.WriteLog(ex.ToString, LightLibrary.LogLevel.Info)
        End Try
    End Sub

    ''' <summary>
    ''' Handles swcbClose clicks and ends ShowDialog with True, while swbShowLicenses ends it with
    ''' False.
    ''' </summary>
    Private Sub swcbRegister_Click(sender As Object, e As RoutedEventArgs) Handles swcbClose.Click
        Me.DialogResult = True
        Me.Close()
    End Sub

    Private Sub swbShowLicenses_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles swbShowLicenses.Click
        Me.DialogResult = False
        Me.Close()
    End Sub

End Class
End Namespace
