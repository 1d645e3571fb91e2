' Fills an about window from caller-set properties when it loads: product and suite labels, the
' installed suite version read from the registry, a license text chosen by the current language,
' and button captions and layout chosen by suite name. The caller must set the public properties
' before the window loads, since Loaded reads them only once. The suite version found at load time
' is stored in stSuiteVersion and later passed to the enhancement request. Every handler except
' the enhancement and registration buttons logs exceptions instead of rethrowing them.
Imports System.IO
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media
Imports myPDMStandard2013

Public Class swfAbout
    ''' <summary>
    ''' The initial values appear in the labels when the caller does not assign these properties.
    ''' </summary>
    Public Property ProductName As String = "ProductName"
    Public Property ProductVersion As String = "v####.##.##"
    Public Property SuiteName As String = "SuiteName"
    ''' <summary>
    ''' Private field that holds the formatted installed suite version after Loaded runs, or its
    ''' initial text if none is found.
    ''' </summary>
    Private stSuiteVersion As String = "SP##.##.##"
    ''' <summary>
    ''' A value of (0,0) leaves the window where it is; see the check in Loaded.
    ''' </summary>
    Public Property CenterPoint As Point

    Private Sub swfAbout_Loaded(sender As Object, e As RoutedEventArgs) Handles MyBase.Loaded
        Try

            swclTitle2.Content = ProductName
            swclVersion3.Content = ProductVersion
            swclSuite2.Content = SuiteName

            '--- Suite version
            Dim stSuiteInstalledVersion As String = String.Empty
            ' Both sides are upper-cased, so the suite name matches regardless of its case.
            Select Case SuiteName.ToUpper()
                Case "solteMex".ToUpper
                    ' Reads the DisplayVersion value under this suite's uninstall registry key.
                    stSuiteInstalledVersion = rdStandard.mcRegister.GetValue(clRegister.e_RootRegistry.HKEY_LOCAL_MACHINE, "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{3C1CA269-FF34-489C-B697-95231630D4B5}", "DisplayVersion")
                Case "SolidWatch".ToUpper
                    stSuiteInstalledVersion = rdStandard.mcRegister.GetValue(clRegister.e_RootRegistry.HKEY_LOCAL_MACHINE, "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{0B8B95B5-0A9A-48C2-AD7B-07A1BC0E2A04}", "DisplayVersion")
                    swclSuite2.Foreground = New SolidColorBrush(Color.FromRgb(45, 45, 45))
                ' Unmatched suite names read no version, so the initial stSuiteVersion text is
                ' shown.
                Case Else
                    swclSuite2.Foreground = New SolidColorBrush(Color.FromRgb(45, 45, 45))
            End Select
            ' An empty registry result keeps the previous stSuiteVersion; any other value is
            ' passed through FormatSPVersion first.
            If stSuiteInstalledVersion <> String.Empty Then stSuiteVersion = FormatSPVersion(stSuiteInstalledVersion)
            swclSuiteVersion3.Content = stSuiteVersion

            '--- Licence Agreement
            Dim oStream As Stream = Nothing
            ' The "FR" language selects the French embedded license; every other language gets the
            ' English one.
            Select Case rdStandard.pLanguage.ToUpper
                Case ("FR")
                    oStream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("RD.Controls.RdWpfTitle.Eula_FR.rtf")
                Case Else
                    oStream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("RD.Controls.RdWpfTitle.Eula_EN.rtf")
            End Select
            swcLicenseAgreement.LoadRtf(oStream)

            ' Sets translated captions by suite. A suite name that is not listed keeps the
            ' captions defined in the markup.
            Select Case SuiteName.ToUpper
                Case "solteMex".ToUpper
                    swcEnhancement.Content = rdStandard.mcmyCAD.Traduction("msg013")
                    swcRegistration.Content = rdStandard.mcmyCAD.Traduction("msg037")
                    swcClose.Content = rdStandard.mcmyCAD.Traduction("frmLogFiles.swfbClose.Text")
                    swcSWSerial.Content = String.Format(rdStandard.mcmyCAD.Traduction("msg016"), GetSolidWorksSerial())
                    swcLicense.Content = rdStandard.mcmyCAD.Traduction("msg023")
                Case "SolidWatch".ToUpper
                    swcEnhancement.Content = rdStandard.mcmyCAD.Traduction("msg013")
                    swcRegistration.Content = rdStandard.mcmyCAD.Traduction("msg037")
                    swcClose.Content = rdStandard.mcmyCAD.Traduction("frmLogFiles.swfbClose.Text")
                    swcSWSerial.Content = String.Format(rdStandard.mcmyCAD.Traduction("msg016"), GetSolidWorksSerial())
                    swcLicense.Content = rdStandard.mcmyCAD.Traduction("msg023")
                Case "myPDMtools".ToUpper
                    swcEnhancement.Content = rdStandard.mcmyCAD.Traduction("msg013")
                    ' For this suite, the registration, suite version, serial and immatriculation
                    ' controls are hidden. The license label takes the serial's margin, and the
                    ' agreement box moves up to the immatriculation top plus 5.
                    swcRegistration.Visibility = Visibility.Hidden
                    swcClose.Content = rdStandard.mcmyCAD.Traduction("frmLogFiles.swfbClose.Text")
                    swclSuiteVersion3.Visibility = Visibility.Hidden
                    swcSWSerial.Visibility = Visibility.Hidden
                    swcImmatriculation.Visibility = Visibility.Hidden
                    swcLicense.Margin = swcSWSerial.Margin
                    swcLicenseAgreement.Margin = New Thickness(swcLicenseAgreement.Margin.Left, swcImmatriculation.Margin.Top + 5, swcLicenseAgreement.Margin.Right, swcLicenseAgreement.Margin.Bottom)
                    swcLicense.Content = rdStandard.mcmyCAD.Traduction("msg023")
            End Select

            ' Centers the window on CenterPoint. For example, (800,500) with Width 400 and Height
            ' 300 gives Left 600 and Top 350.
            If CenterPoint.X + CenterPoint.Y <> 0 Then
                Me.Left = CenterPoint.X - (Me.Width / 2)
                Me.Top = CenterPoint.Y - (Me.Height / 2)
            End If

        Catch ex As Exception
            ' Errors are logged and not rethrown, so the window still opens with whatever was
            ' already filled.
            rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    Private Sub swcClose_Click(sender As Object, e As RoutedEventArgs) Handles swcClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    Private Sub ToolWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.Key
                Case Key.Escape
                    ' Escape goes through the close button's handler with Nothing as the event
                    ' arguments.
                    swcClose_Click(swcClose, Nothing)
            End Select
        Catch ex As Exception
            rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
    Private Sub ToolWindow_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles Me.MouseLeftButtonDown
        Try
            ' Lets a left-button press anywhere on the window drag it.
            Me.DragMove()
        Catch ex As Exception
            rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swcEnhancement_Click(sender As Object, e As RoutedEventArgs) Handles swcEnhancement.Click
        ' Sends stSuiteVersion, which holds the installed version once Loaded has run.
        CreateRequest(ProductName, ProductVersion, SuiteName, stSuiteVersion)
    End Sub

    Private Sub swcRegistration_Click(sender As Object, e As RoutedEventArgs) Handles swcRegistration.Click
        RegistrationsShow(SuiteName, False)
    End Sub

End Class
