' Shows an update notice in the lower-right corner of the primary screen's working area: it fades
' in when shown, then fades, shrinks and slides out once the pointer has stayed outside it long
' enough. The caller must set the version strings, addresses, slot position and myPDMStandard
' before the form loads, because Load calls Translate, which reads them all. A timer compares the
' pointer with the form bounds and drives a stopwatch. When the stopwatch passes dbSpan seconds
' the closing animation runs, and a mouse entry during that animation restores the form and
' shortens later waits to one second.
Imports myPDMStandard2013
Imports myPDMSWManager

Friend Class frmUpdateAlert

    ''' <summary>
    ''' Stack slot counted upward from the bottom of the working area: slot 0 rests on the bottom
    ''' edge, and slot n sits n form heights higher.
    ''' </summary>
    Private _pPosition As Integer
    Public Property pPosition() As Integer
        Get
            Return _pPosition
        End Get
        Set(ByVal Value As Integer)
            _pPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' Default text for the title label, used unless replaced before Load.
    ''' </summary>
    Private _pSuiteName As String = "solteMex"
    Public Property pSuiteName() As String
        Get
            Return _pSuiteName
        End Get
        Set(ByVal Value As String)
            _pSuiteName = Value
        End Set
    End Property
    Private _pInstalledVersion As String
    Public Property pInstalledVersion() As String
        Get
            Return _pInstalledVersion
        End Get
        Set(ByVal Value As String)
            _pInstalledVersion = Value
        End Set
    End Property
    Private _pLastSetupVersion As String
    Public Property pLastSetupVersion() As String
        Get
            Return _pLastSetupVersion
        End Get
        Set(ByVal Value As String)
            _pLastSetupVersion = Value
        End Set
    End Property

    Private _pWhatsNewsULR As String
    Public Property pWhatsNewsULR() As String
        Get
            Return _pWhatsNewsULR
        End Get
        Set(ByVal Value As String)
            _pWhatsNewsULR = Value
        End Set
    End Property
    Private _pSetupDirectULR As String
    Public Property pSetupDirectULR() As String
        Get
            Return _pSetupDirectULR
        End Get
        Set(ByVal Value As String)
            _pSetupDirectULR = Value
        End Set
    End Property
    Private _pLynkoaDirectULR As String
    Public Property pLynkoaDirectULR() As String
        Get
            Return _pLynkoaDirectULR
        End Get
        Set(ByVal Value As String)
            _pLynkoaDirectULR = Value
        End Set
    End Property
    Private _pNextMajorVersionAvailable As Boolean
    Public Property pNextMajorVersionAvailable() As Boolean
        Get
            Return _pNextMajorVersionAvailable
        End Get
        Set(ByVal Value As Boolean)
            _pNextMajorVersionAvailable = Value
        End Set
    End Property
    Private _pNextVersionAvailable As Boolean
    Public Property pNextVersionAvailable() As Boolean
        Get
            Return _pNextVersionAvailable
        End Get
        Set(ByVal Value As Boolean)
            _pNextVersionAvailable = Value
        End Set
    End Property
    ''' <summary>
    ''' Supplies translations, version comparison, help display and error logging, and is
    ''' dereferenced by Translate during Load.
    ''' </summary>
    Private _myPDMStandard As myPDMStandard2013.Standard
    Public Property myPDMStandard() As myPDMStandard2013.Standard
        Get
            Return _myPDMStandard
        End Get
        Set(ByVal Value As myPDMStandard2013.Standard)
            _myPDMStandard = Value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set by MouseEnter or by the timer while the pointer is over the form; the fade-in and
    ''' fade-out loops poll it between steps.
    ''' </summary>
    Private blMouseEnter As Boolean = False
    ''' <summary>
    ''' Raised when the idle delay expires and cleared only when a mouse entry cancels the close, so
    ''' timer ticks are ignored meanwhile and Closing cannot start twice.
    ''' </summary>
    Private blOnExit As Boolean = False
    ''' <summary>
    ''' Measures how long the pointer has stayed outside the form; it is stopped while the pointer
    ''' is inside.
    ''' </summary>
    Private oTimeSpane As New Stopwatch
    ''' <summary>
    ''' Idle delay in seconds: 10 from Load, then 1 after an interrupted close.
    ''' </summary>
    Private dbSpan As Double
    Private stDontShowVersion = "False"
    Private Sub frmUpdateAlert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            dbSpan = 10

            ' Closing saves and restores this visibility, because it hides and reshows every
            ' control.
            swflNextMajorVersionAvailable.Visible = pNextMajorVersionAvailable

            Translate()
            TopMost = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmUpdateAlert_Closing()

        Try
            ' Original size and place are kept so an interrupted close can put the form back
            ' exactly.
            Dim sizOriginSize As Size = Me.Size
            Dim ptLocation As Point = Me.Location
            ' A snapshot becomes the stretched background and the controls are hidden, so the
            ' shrinking window shows a scaled picture instead of re-laying out live controls.
            Me.BackgroundImage = GetFormImage()
            Me.BackgroundImageLayout = ImageLayout.Stretch
            Dim blNVisible = swflNextMajorVersionAvailable.Visible
            For Each ctr As Control In Me.Controls
                ctr.Visible = False
            Next
            ' Opacity falls by 0.02 per 10 ms pass, about 51 passes. Each pass moves the form 3 px
            ' down and 6 px right while shrinking it by 6 and 12 px, which keeps its centre fixed
            ' until the 10 and 15 px floors stop the shrinking.
            Dim dbMinMaxStep As Double = 1
            Do
                System.Threading.Thread.Sleep(10)
                Me.Opacity = dbMinMaxStep
                Me.Top = Me.Top + 3
                If Me.Height > 10 Then Me.Height = Me.Height - 6
                Me.Left = Me.Left + 6
                If Me.Width > 15 Then Me.Width = Me.Width - 12
                ' DoEvents lets MouseEnter run mid-animation; that handler is what sets
                ' blMouseEnter here, since timer ticks return at once while blOnExit is set.
                Application.DoEvents()
                If blMouseEnter Then
                    ' Cancelling the close releases the snapshot, restores the controls and the
                    ' saved layout, and restarts the stopwatch with a one-second delay.
                    Dim imgSnapshot As Image = Me.BackgroundImage
                    Me.BackgroundImage = Nothing
                    If imgSnapshot IsNot Nothing Then imgSnapshot.Dispose()
                    For Each ctr As Control In Me.Controls
                        ctr.Visible = True
                    Next
                    swflNextMajorVersionAvailable.Visible = blNVisible
                    Me.Location = ptLocation
                    Me.Size = sizOriginSize
                    Me.Opacity = 1
                    blOnExit = False
                    oTimeSpane.Restart()
                    dbSpan = 1
                    Exit Sub
                End If
                dbMinMaxStep -= 0.02
            Loop While dbMinMaxStep >= 0
            Me.Close()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmUpdateAlert_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Me.Opacity = 0
        Me.TopMost = True
        Me.Visible = True
        Dim rScreenSize As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Example: working-area bottom 1040, Height 120, pPosition 1 gives Top = 1040 - 240 = 800,
        ' one slot above the bottom one.
        Me.Location = New Point(rScreenSize.Right - Me.Width, rScreenSize.Bottom - (Me.Height * (pPosition + 1)))


        Try
            ' Fades in over about 34 steps of 20 ms, stopping early if the pointer enters.
            Dim dbMinMaxStep As Double = 0
            Do
                System.Threading.Thread.Sleep(20)
                Me.Opacity = dbMinMaxStep
                Application.DoEvents()
                If blMouseEnter Then
                    Exit Do
                End If
                dbMinMaxStep += 0.03
            Loop While dbMinMaxStep <= 1
            ' Forces full opacity after an early exit or when float steps stop just short of 1.
            Me.Opacity = 1
        Catch ex As Exception

        End Try

    End Sub

    Private Sub swftTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftTimer.Tick
        Try
            If blOnExit Then Exit Sub
            ' Form bounds in screen coordinates, the same space as Control.MousePosition.
            Dim reg As New Rectangle(Me.Location, Me.Size)
            If reg.Contains(Control.MousePosition) Then
                blMouseEnter = True
                If oTimeSpane.IsRunning Then oTimeSpane.Stop()
            Else
                blMouseEnter = False
                If Not (oTimeSpane.IsRunning) Then oTimeSpane.Start()
            End If

            ' With dbSpan 10, the close begins on the first tick after the pointer has been
            ' outside for more than 10000 ms.
            If oTimeSpane.IsRunning AndAlso oTimeSpane.ElapsedMilliseconds > dbSpan * 1000 Then
                blOnExit = True
                oTimeSpane.Stop()
                ' Runs synchronously inside this tick, so the timer handler does not return until
                ' the animation ends or is cancelled.
                frmUpdateAlert_Closing()
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub swfpbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfpbClose.Click
        Me.Close()
    End Sub

    Private Sub swfpbClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfpbClose.MouseEnter
        swfpbClose.BackColor = Color.FromArgb(214, 222, 240)
    End Sub

    Private Sub swfpbClose_MouseLeave(sender As Object, e As EventArgs) Handles swfpbClose.MouseLeave
        swfpbClose.BackColor = Color.Black
    End Sub

    Private Sub frmUpdateAlert_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        ' Leaving starts the idle stopwatch and the timer that checks it.
        oTimeSpane.Start()
        swftTimer.Start()
    End Sub

    Private Sub frmUpdateAlert_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
        ' Pins the form back to its slot, undoing any drift from a close in progress.
        Dim rScreenSize As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(rScreenSize.Right - Me.Width, rScreenSize.Bottom - (Me.Height * (pPosition + 1)))
        blMouseEnter = True
    End Sub


    Private Sub Translate()
        Try
            swflTitle.Text = pSuiteName
            ' The placeholder receives one more than the fixed number written in the code.
            swflNextMajorVersionAvailable.Text = String.Format(myPDMStandard.mcmyCAD.Traduction("frmUpdateAlert.swflNextMajorVersionAvailable.Text"), (CDbl("2025") + 1))
            swflLine1.Text = myPDMStandard.mcmyCAD.Traduction("frmUpdateAlert.swflLine1.Text")

            Dim strInstalledVersion, strLastSetupVersion As String
            ' Example: "3.05.02" becomes "3 SP5.2". The first part is kept as text, and the other
            ' two go through CInt, so leading zeros drop. Fewer than three parts or non-numeric
            ' parts throw, and the catch logs the error while the later labels keep their previous
            ' text.
            Dim strTInstalledVersion As String() = pInstalledVersion.Split(".")
            Dim strTLastSetupVersion As String() = pLastSetupVersion.Split(".")
            strInstalledVersion = (strTInstalledVersion(0) + " SP" + CInt(strTInstalledVersion(1)).ToString + "." + CInt(strTInstalledVersion(2)).ToString)
            strLastSetupVersion = (strTLastSetupVersion(0) + " SP" + CInt(strTLastSetupVersion(1)).ToString + "." + CInt(strTLastSetupVersion(2)).ToString)

            swflLine2.Text = String.Format(myPDMStandard.mcmyCAD.Traduction("frmUpdateAlert.swflLine2.Text"), strInstalledVersion)
            swflLine3.Text = String.Format(myPDMStandard.mcmyCAD.Traduction("frmUpdateAlert.swflLine3.Text"), strLastSetupVersion)
            swfbDownload.Text = myPDMStandard.mcmyCAD.Traduction("frmUpdateAlert.swfbDownload.Text")

            swflWhatsNews.Text = myPDMStandard.mcmyCAD.Traduction("frmUpdateAlert.swflWhatsNews.Text")

            If myPDMStandard.mcmyCAD.CompareVersion(pInstalledVersion, pLastSetupVersion) <= 0 Then
                swflLine1.ForeColor = Color.Green
                swflLine1.Text = String.Format(myPDMStandard.mcmyCAD.Traduction("frmUpdateAlert.swflLine1Bis.Text"),
                                               Environment.NewLine,
                                               pInstalledVersion,
                                               pLastSetupVersion)
                swfbDownload.BackColor = Color.LightGray
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub swfpbPicture_Click(sender As Object, e As EventArgs) Handles swfpbPicture.Click
        Try
            ' Clicking the picture plays a horizontal flip: the width collapses to zero around the
            ' centre, then grows back.
            Dim dbInterval As Integer = 2
            Dim dbLeft As Integer = swfpbPicture.Left
            Dim dbWidth As Integer = swfpbPicture.Width
            ' Example width 40: the first loop ends at Left + 20 with width 0, and the second
            ' grows from width 2 at Left + 19 back to width 40 at Left.
            For dbStep As Integer = 1 To (dbWidth / 2)
                swfpbPicture.Left = dbLeft + dbStep
                swfpbPicture.Width = dbWidth - dbStep * 2
                System.Threading.Thread.Sleep(dbInterval)
                Application.DoEvents()
            Next
            For dbStep As Integer = 1 To (dbWidth / 2)
                swfpbPicture.Left = (dbLeft - dbStep) + dbWidth / 2
                swfpbPicture.Width = dbWidth + dbStep * 2 - dbWidth
                System.Threading.Thread.Sleep(dbInterval)
                Application.DoEvents()
            Next
            ' Resets the exact original bounds, covering any rounding of dbWidth / 2 for odd
            ' widths.
            swfpbPicture.Left = dbLeft
            swfpbPicture.Width = dbWidth
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Renders the whole form at its current size into a new bitmap; Closing uses it as the
    ''' snapshot.
    ''' </summary>
    Private Function GetFormImage() As Bitmap

        Try
            Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height)
            Me.DrawToBitmap(bmp, New Rectangle(0, 0, Me.Width, Me.Height))
            Return bmp
        Catch ex As Exception
            ' Passes the error to Closing, whose catch then ends it before any control is hidden.
            Throw ex
        End Try

    End Function

    Private Sub swflWhatsNews_Click(sender As Object, e As EventArgs) Handles swflWhatsNews.Click
        Try
            ' Opens the release-notes address through the shared help routine, logging any error.
            myPDMStandard.mcmyCAD.ShowHelp(pWhatsNewsULR)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swfbDownload_Click(sender As Object, e As EventArgs) Handles swfbDownload.Click
        Try
            Dim oProcess As New Process()
            ' The setup address is used as the file name of a new process.
            Dim oStartInfo As New ProcessStartInfo(pSetupDirectULR)
            oProcess.StartInfo = oStartInfo
            oProcess.Start()
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swflTitle_Click(sender As Object, e As EventArgs) Handles swflTitle.Click

    End Sub
End Class
