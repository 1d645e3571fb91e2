' A WPF warning window shows how many days are left for a suite and offers three actions: open a
' licenses target read from the registry, start registration through the owning main window, or
' hide the warning for the rest of the current day. The constructor restores the saved window
' placement and checks the hide-today setting. If the warning is hidden, it reports this to the
' caller through the ByRef cancel flag. DontShowToday compares the stored day stamp with today's,
' and placement is saved again when the window closes.
Imports System.Windows
Imports Microsoft.Win32
Imports Registrations

Namespace Registrations
Public Class WarningWindows
    Private MainWindow As MainWindow
    Private LeftDays As Integer
    Public Sub New(ByRef _MainWindow As MainWindow, ByRef _Cancel As Boolean, _LeftDays As Integer, _suite As String)
        Try
            InitializeComponent()
            MainWindow = _MainWindow
            LeftDays = _LeftDays
            RG_GLOBAL.Library.GetWindowState(Me, "Warning")

            ' When hiding was chosen today, _Cancel tells the caller not to show the window; Close
            ' is called here, but the rest of the constructor still runs.
            If DontShowToday() Then
                _Cancel = True
                Me.Close()
            End If

            RG_GLOBAL.Library.LoadNLS(RG_GLOBAL.NLS_RESSOURCE)
            ' Counts above one pick the plural text, while one, zero or negative counts pick the
            ' single-day text; the count and suite name are the first and second format arguments.
            If _LeftDays > 1 Then
                swtbWarning.Text = String.Format(prefix_Warning_Windows_TB + RG_GLOBAL.Library.Translate(nb_days_left_for_suite, Nothing), _LeftDays.ToString, _suite)
            Else
                swtbWarning.Text = String.Format(prefix_Warning_Windows_TB + RG_GLOBAL.Library.Translate(A_day_left_for_suite, Nothing), _LeftDays.ToString, _suite)
            End If

            'Position element
            Me.Owner = MainWindow
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swWarning_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Call RG_GLOBAL.Library.TranslateWindow(Me, Nothing)
    End Sub

    Private Sub swbShowLicenses_Click(sender As Object, e As RoutedEventArgs) Handles swbShowLicenses.Click
        Try
            ' The registry key is opened read-only under HKLM, and its "Warning" value is started
            ' as a process; the handler waits for that process to exit, and failures such as a
            ' missing key are swallowed.
            Dim result As String = CStr(Registry.LocalMachine.OpenSubKey(Warning_Windows_Register_key_RHD, False).GetValue("Warning"))
            Dim p As New Process
            p.StartInfo.FileName = result
            p.Start()
            p.WaitForExit()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub swbRegistration_Click(sender As Object, e As RoutedEventArgs) Handles swbRegistration.Click
        Try
            ' Registration is delegated to the main window's link handler, with Nothing for both
            ' the sender and the event arguments.
            MainWindow.swcbLink_Click(Nothing, Nothing)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swcbClose_Click(sender As Object, e As RoutedEventArgs) Handles swcbClose.Click
        Me.Close()
    End Sub

    Private Sub swcbDontShowToday_Checked(sender As Object, e As RoutedEventArgs) Handles swcbDontShowToday.Checked
        Try
            ' The day stamp is the whole-day part of the OLE Automation date: for example, 45000.5
            ' (noon) is stored as 45000.
            RG_GLOBAL.Library.SaveSetting("Warning", Warning_Windows_Section, Warning_Windows_Key, swcbDontShowToday.IsChecked.ToString)
            RG_GLOBAL.Library.SaveSetting("Warning", Warning_Windows_Section, Warning_Windows_Key_Track_Days, Math.Truncate(Now.ToOADate).ToString)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub swWarning_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            RG_GLOBAL.Library.SaveWindowState(Me, "Warning")
        Catch ex As Exception

        End Try
    End Sub

    Public Function DontShowToday() As Boolean
        Try
            If CBool(RG_GLOBAL.Library.GetSetting("Warning", Warning_Windows_Section, Warning_Windows_Key, swcbDontShowToday.IsChecked.ToString, False)) = True Then
                ' Hiding lasts only while the stored day equals today's truncated date, so it ends
                ' at the next local midnight; a setting that cannot be parsed makes the function
                ' return False.
                If CDbl(RG_GLOBAL.Library.GetSetting("Warning", Warning_Windows_Section, Warning_Windows_Key_Track_Days, Warning_Windows_Key_Track_Days_Default, False)) = Math.Truncate(Now.ToOADate) Then
                    Return True
                End If
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    Private Sub swWarning_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        Try
            ' DragMove lets the user drag the window from any point; if it throws, the catch
            ' absorbs it.
            Me.DragMove()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hovering raises the glow opacity to 0.8 on the element that raised the event, and MouseLeave
    ''' sets it back to 0.5.
    ''' </summary>
    Private Sub swbRegistration_MouseEnter(sender As Object, e As Input.MouseEventArgs) Handles swtbWarning.MouseEnter
        Dim DPEffect As System.Windows.Media.Effects.DropShadowEffect = New System.Windows.Media.Effects.DropShadowEffect()
        DPEffect.ShadowDepth = 0
        DPEffect.Opacity = 0.8
        DPEffect.BlurRadius = 10
        sender.Effect = DPEffect
    End Sub

    Private Sub swbRegistration_MouseLeave(sender As Object, e As Input.MouseEventArgs) Handles swtbWarning.MouseLeave
        Dim DPEffect As System.Windows.Media.Effects.DropShadowEffect = New System.Windows.Media.Effects.DropShadowEffect()
        DPEffect.ShadowDepth = 0
        DPEffect.Opacity = 0.5
        DPEffect.BlurRadius = 10
        sender.Effect = DPEffect
    End Sub

    Private Sub WarningWindows_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub
End Class
End Namespace
