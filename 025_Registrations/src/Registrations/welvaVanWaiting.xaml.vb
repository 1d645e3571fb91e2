' A WPF dialog that waits for a licence to become active by retrying web activation on a
' one-second DispatcherTimer. Each tick counts `timer` down; when it runs out, Activate pauses the
' timer and awaits WebActivate. A success closes the dialog with True, an error response restarts
' the timer, and an exception or a missing response closes it with False. A resend link builds a
' mail form through GetValidationMail, hands it to the main window, and starts a five-tick
' cooldown kept in errorCount and shown in CountdownRun. The outcome is left in the public fields
' _result and _action.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Threading
Imports RG_GLOBAL
Imports App.Resources.StringTable

Namespace Registrations
Public Class welvaVanWaiting
    Private licInfo As Net.LicenceInfo
    Private m_MainWindow As MainWindow
    Private baseFree As Boolean
    ''' <summary>
    ''' A single timer drives both the activation retry and the resend cooldown, so stopping it
    ''' pauses both.
    ''' </summary>
    Private myTimer As DispatcherTimer = New DispatcherTimer
    ''' <summary>
    ''' Despite its name, this is the resend cooldown in ticks: 5 after a resend, and 0 when the
    ''' link may be used again.
    ''' </summary>
    Private errorCount As Integer = 0
    ''' <summary>
    ''' Ticks left until the next activation attempt. It starts at 0, so the first tick activates at
    ''' once.
    ''' </summary>
    Private timer As Integer = 0
    Private validationMail As Net.validationMailForm = Nothing
    Private productFamily As String
    ''' <summary>
    ''' Set only when WebActivate receives a Net.Success.
    ''' </summary>
    Public _result As Net.Success = Nothing
    Public _action As String = LoadString20()
    ''' <summary>
    ''' The form is cached only once it is complete. A Nothing result is not stored, so later calls
    ''' read the settings again.
    ''' </summary>
    Public Function GetValidationMail() As Net.validationMailForm
        If validationMail Is Nothing Then
            Dim firstname As String = Library.GetSetting(LoadString29(), LoadString163(), LoadString164(), LoadString20(), False)
            Dim lastname As String = Library.GetSetting(LoadString29(), LoadString163(), LoadString165(), LoadString20(), False)
            Dim email As String = Library.GetSetting(LoadString29(), LoadString163(), LoadString166(), LoadString20(), False)
            Dim phone As String = Library.GetSetting(LoadString29(), LoadString163(), LoadString167(), LoadString20(), False)
            Dim company As String = Library.GetSetting(LoadString29(), LoadString163(), LoadString168(), LoadString20(), False)
            Dim country As String = Library.GetSetting(LoadString29(), LoadString163(), LoadString210(), LoadString20(), False)
            Dim zipCode As String = Library.GetSetting(LoadString29(), LoadString163(), LoadString169(), LoadString20(), False)
            ' In VB `And` binds tighter than `Or`, so a blank zip code makes the form incomplete
            ' only when the country equals LoadString189.
            If (String.IsNullOrWhiteSpace(firstname) Or String.IsNullOrWhiteSpace(lastname) Or String.IsNullOrWhiteSpace(email) _
            Or String.IsNullOrWhiteSpace(phone) Or String.IsNullOrWhiteSpace(company) Or String.IsNullOrWhiteSpace(country) Or country.Equals(LoadString189()) And String.IsNullOrWhiteSpace(zipCode) _
            Or String.IsNullOrWhiteSpace(licInfo.Serial)) Then
                validationMail = Nothing
            Else
                Dim vm = New Net.validationMailForm With {
                    .firstname = firstname,
                    .lastname = lastname,
                        .email = email,
                        .phone = phone,
                        .company = company,
                        .country = country,
                        .serial = licInfo.Serial,
                        .zipCode = zipCode,
                        .productName = productFamily}
                validationMail = vm
            End If
        End If
        Return validationMail
    End Function
    Public Sub New(ByVal mainWindow As MainWindow, ByVal licenceInfo As Net.LicenceInfo, ByVal baseFree As Boolean)
        InitializeComponent()
        TextTranslation()
        CountdownRun.Text = LoadString20()
        ' The handler reads licInfo, which is assigned further down. This works because
        ' DispatcherTimer ticks run on the dispatcher only after the constructor returns.
        Me.myTimer.Interval = TimeSpan.FromMilliseconds(1000)
        AddHandler Me.myTimer.Tick, AddressOf Timer_Tick
        Me.myTimer.Start()
        Me.licInfo = licenceInfo
        Me.baseFree = baseFree
        Me.m_MainWindow = mainWindow
        Me.productFamily = licenceInfo.ProductFamily
    End Sub
    Private Sub TextTranslation()
        TitleText.Text = Library.Translate(LoadString212(), Nothing)
        BodyText1.Text = Library.Translate(LoadString213(), Nothing)
        BodyText2.Text = Library.Translate(LoadString214(), Nothing)
        BodyRun3.Text = Library.Translate(LoadString215(), Nothing)
        ResendLinkRun.Text = Library.Translate(LoadString216(), Nothing)
        BodyRun4.Text = Library.Translate(LoadString217(), Nothing)
        ActionLinkRun.Text = Library.Translate(LoadString218(), Nothing)
        ContactLabel.Content = Library.Translate(LoadString219(), Nothing)
        BodyRun6.Text = Library.Translate(LoadString220(), Nothing)
        ErrorLabelRun.Text = Library.Translate(LoadString221(), Nothing)
        CancelButton.Content = Library.Translate(LoadString222(), Nothing)
    End Sub
    Private Sub Timer_Tick()
        ' After a reset to 15, ticks 15→14 … 2→1 pass, and the next tick activates again. That
        ' gives one attempt every 15 ticks.
        If timer > 1 Then
            timer -= 1
        Else
            ' Activate is not awaited. It stops the timer before its first await, so no tick
            ' overlaps a request. `timer` is reset here, while that request is still pending.
            Activate(licInfo, baseFree)
            timer = 15
        End If
        ' Cooldown trace: with a value of 5, the ticks show 4, 3, 2 and 1. On the next tick the
        ' value is 1 and the text is not the reset text, so the value drops to 0, the text is
        ' cleared and the link colour is restored. After that, ticks change nothing.
        If errorCount > 1 Then
            errorCount -= 1
            CountdownRun.Text = String.Format(LoadString223(), errorCount)
        Else
            If CountdownRun.Text.Equals(LoadString20()) = False Then
                errorCount -= 1
                CountdownRun.Text = LoadString20()
                ResendFormLink.Foreground = New SolidColorBrush(ColorConverter.ConvertFromString(LoadString224()))
            End If
        End If
    End Sub
    Private Async Function Activate(ByVal licInfo As Net.LicenceInfo, ByVal baseFree As Boolean) As Task(Of Boolean)
        myTimer.Stop()
        Dim result As Integer = Await WebActivate(licInfo, baseFree)
        If result = 1 Then
            Me.DialogResult = True
            Me.Close()
        ElseIf result = 0 Then
            myTimer.Start()
        ElseIf result = -1 Then
            Me.DialogResult = False
            Me.Close()
        End If
        ' CBool turns both 1 and -1 into True, and 0 into False.
        Return CBool(result)
    End Function
    Private Async Function WebActivate(ByVal licInfo As Net.LicenceInfo, ByVal baseFree As Boolean) As Task(Of Integer)
        Try
            Dim actObj = New Net.WebActivator(licInfo.ProductFamily, RG_GLOBAL.SUITE_VERSION, baseFree).Activate(licInfo, Nothing)
            Dim pro = Process.GetCurrentProcess()
            ' A missing response is handled like a failure: the user gets a message and the dialog
            ' closes.
            If actObj Is Nothing Then
                MessageBox.Show(Me, Library.Translate(LoadString427(), Nothing), licInfo.ProductFamily, MessageBoxButton.OK, MessageBoxImage.Error)
                Return -1
            End If
            If TypeOf actObj Is Net.Success Then
                Dim result = TryCast(actObj, Net.Success)
                Me._result = result
                Return 1
            ElseIf TypeOf actObj Is Net.Err Then
                Dim result = TryCast(actObj, Net.Err)
                Dim detailedMessage As String = String.Empty
                ' NotFound matches a case with no body, so detailedMessage stays empty and the
                ' error text is hidden. The retry then continues silently.
                Select Case result.ErrorBody.ErrorCode
                Case Net.ErrorCode.NotFound
                Case Net.ErrorCode.PleaseActivateProductFirst
                    detailedMessage = Library.Translate(LoadString427(), Nothing)
                Case Else
                    detailedMessage = LoadString441() & result.ErrorBody.ErrorCode & LoadString442() & result.ErrorBody.Message
                End Select
                If String.IsNullOrWhiteSpace(detailedMessage) Then
                    ErrorText.Visibility = Visibility.Hidden
                Else
                    ErrorText.Visibility = Visibility.Visible
                    ErrorMessageRun.Text = detailedMessage
                End If
            End If
            ' An Err, or any other response type, returns 0, which keeps the dialog open and
            ' restarts the timer.
            Return 0
        Catch ex As Exception
            ' Any exception closes the dialog with False without telling the user.
            Return -1
        End Try
    End Function
    Private Sub btnCloseTitleBar_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        myTimer.Stop()
        Me.DialogResult = False
        Me.Close()
    End Sub
    Private Sub Border_MouseLeftButtonDown(ByVal sender As Object, ByVal e As Input.MouseButtonEventArgs) Handles TitleText.MouseLeftButtonDown
        Try
            ' DragMove throws if the left button is no longer pressed, so the exception is
            ' swallowed.
            DragMove()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BtnPrice_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Records the chosen action before closing with True, so DialogResult alone cannot tell
        ' this apart from a successful activation.
        _action = LoadString225()
        Me.DialogResult = True
        Me.Close()
    End Sub
    Private Sub tbhlText3_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' The click is ignored while the cooldown is running.
        If errorCount = 0 Then
            Dim form As Net.validationMailForm = GetValidationMail()
            ' With no complete form or a product family equal to the reset text, it falls back to
            ' the price action, which closes the window.
            If form Is Nothing = True Or productFamily.Equals(LoadString20()) Then
                BtnPrice_Click(Nothing, Nothing)
            Else
                ' Not awaited, so a failed send is not seen here and the cooldown starts
                ' regardless.
                m_MainWindow.SendValidationMailAsync(form, productFamily)
            End If
            errorCount = 5
            CountdownRun.Text = String.Format(LoadString223(), errorCount)
            ResendFormLink.Foreground = New SolidColorBrush(ColorConverter.ConvertFromString(LoadString226()))
        End If
    End Sub
    Private Sub Window_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles EvaluateWindow.Closing
        ' Stops ticks after any close, including the ones triggered from Activate, so no further
        ' activation runs against a closed window.
        myTimer.Stop()
    End Sub
    Private Sub btnMinimizeTitleBar_Click(ByVal sender As Object, ByVal e As Input.MouseButtonEventArgs) Handles StateReduceImage.MouseLeftButtonDown
        Me.WindowState = WindowState.Minimized
        ' Also minimizes the owner, so Owner must have been set when the dialog was opened.
        MyBase.Owner.WindowState = WindowState.Minimized
    End Sub
    Private Sub imgCloud_MouseEnter(ByVal sender As Object, ByVal e As Input.MouseEventArgs) Handles StateReduceImage.MouseEnter
        ' Sets the property named by LoadString95 late-bound on whichever element raised the
        ' event: a white glow on hover.
        CallByName(sender, LoadString95(), CallType.Set, New Effects.DropShadowEffect With {
            .Color = Color.FromArgb(255, 255, 255, 255),
            .ShadowDepth = 0,
            .Opacity = 0.8,
            .BlurRadius = 10})
    End Sub
    Private Sub imgCloud_MouseLeave(ByVal sender As Object, ByVal e As Input.MouseEventArgs) Handles StateReduceImage.MouseLeave
        ' Restores a fainter, smaller black shadow when the pointer leaves.
        CallByName(sender, LoadString95(), CallType.Set, New Effects.DropShadowEffect With {
            .Color = Color.FromArgb(255, 0, 0, 0),
            .ShadowDepth = 0,
            .Opacity = 0.3,
            .BlurRadius = 6})
    End Sub
End Class
End Namespace
