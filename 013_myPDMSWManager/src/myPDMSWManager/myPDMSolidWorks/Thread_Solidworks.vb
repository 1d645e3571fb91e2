' Watches a running SolidWorks process and force-closes it when it stays unresponsive.
' StartCheckingSolidworksState stores the application and process and starts a timer. On each
' tick, CheckSW probes the application on a separate thread through SwResponding, then compares
' the process memory figures with those of the previous tick. Counters of consecutive failed
' checks persist in fields across ticks. KillProcessSolidWorks ends the process once a counter
' passes its limit and sets IsKillSolidWorks for the caller. Other members kill leftover
' error-reporting or exit processes and start SolidWorks through COM.
Imports SldWorks = SolidWorks.Interop.sldworks

Namespace myPDMSWManager.myPDMSolidWorks
Public Class SolidWorksResponding
    Private WithEvents oCheckSWState As Threading.Timer
    ''' <summary>
    ''' Probe object reused on every tick; only its swApp field is refreshed before each probe
    ''' thread starts.
    ''' </summary>
    Private oSWResponding As New SwResponding
    Private TestSWResponding As Threading.Thread
    Private myProcessSldWorks As Process
    Dim ProcessThreadSW As Threading.Thread

    Dim swApp As SldWorks.SldWorks
    Dim dblMemoryVrBefore As Double
    Dim dblMemoryPhBefore As Double
    ''' <summary>
    ''' Consecutive ticks whose probe thread had not finished while the process reported not
    ''' responding; reset by any good tick.
    ''' </summary>
    Dim intNumberNoReponse As Integer
    ''' <summary>
    ''' Consecutive ticks with both memory figures unchanged while the process reported not
    ''' responding.
    ''' </summary>
    Dim intNumberNoMemoryChange As Integer
    Dim oProcessSW As Process
    ''' <summary>
    ''' Set False when checking starts and True just before the process is killed, so callers can
    ''' tell a forced close happened.
    ''' </summary>
    Public Property IsKillSolidWorks As Boolean
    Dim ev1 As Threading.Thread
    ''' <summary>
    ''' The password must equal the value DecodingText returns on the shared mcmyCAD object,
    ''' otherwise construction throws.
    ''' </summary>
    Public Sub New(ByVal StPassword As String)
        If StPassword <> GetRDStandard(0).mcmyCAD.DecodingText("8tKXXkzMkDaV9Dsky7Yw89o7nTy6bF6G", "OL") Then Throw New Exception("An exception has occurred. Invalid password")
    End Sub

    Sub StartCheckingSolidworksState(ByVal G_swApp As SldWorks.SldWorks, ByVal _oProcessSW As Process, Optional ByRef oLog As IO.StreamWriter = Nothing, Optional ByVal inInterval As Integer = 20)
        swApp = G_swApp
        oProcessSW = _oProcessSW
        ' The first tick runs at once (due time 0), then every inInterval seconds; the default of
        ' 20 gives 20000 ms. The callback runs on a thread-pool thread.
        oCheckSWState = New Threading.Timer(New Threading.TimerCallback(AddressOf oCheckSWStateTick), Nothing, 0, inInterval * 1000)
        IsKillSolidWorks = False
    End Sub
    Sub StopCheckingSolidworksState()
        Try
            ' Disposing stops further ticks; a tick already running still completes.
            If oCheckSWState IsNot Nothing Then oCheckSWState.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub oCheckSWStateTick(state As Object)
        CheckSW()
    End Sub

    Private Sub CheckSW()
        Try
            ' After KillProcessSolidWorks clears oProcessSW, every later tick returns here, so
            ' monitoring stays idle until started again.
            If oProcessSW Is Nothing Then Exit Sub

            oSWResponding.swApp = swApp
            ' The probe reads swApp.Visible on its own thread, so a hung COM call blocks only that
            ' thread; a probe thread that has stopped after the wait counts as a response.
            TestSWResponding = New Threading.Thread(AddressOf oSWResponding.CheckSWState)
            TestSWResponding.Start()
            Wait(5)
            If TestSWResponding.ThreadState = Threading.ThreadState.Stopped Then
                intNumberNoReponse = 0
            Else
                If oProcessSW.Responding = False Then
                    ' The check comes before the increment, so the kill happens on the eleventh
                    ' consecutive hung tick, with the counter already at 10.
                    If intNumberNoReponse >= 10 Then
                        KillProcessSolidWorks()
                        Exit Sub
                    End If
                    intNumberNoReponse += 1
                Else
                    intNumberNoReponse = 0
                End If
                ' The probe thread is aborted whether or not the process was judged responding, so
                ' it does not outlive the tick.
                TestSWResponding.Abort()
            End If
            TestSWResponding = Nothing
            If oProcessSW IsNot Nothing Then
                oProcessSW.Refresh()
                Dim dblMemoryVR As Double = oProcessSW.PeakWorkingSet64
                Dim dblMemoryPH As Double = oProcessSW.VirtualMemorySize64
                ' Both values equal to the previous tick's values counts as no activity; the first
                ' tick compares with the initial zeros.
                If dblMemoryVrBefore = dblMemoryVR And dblMemoryPhBefore = dblMemoryPH Then
                    If oProcessSW.Responding = False Then
                        ' Kills on the sixth consecutive unchanged, not-responding tick.
                        If intNumberNoMemoryChange >= 5 Then
                            KillProcessSolidWorks()
                            Exit Sub
                        End If
                        intNumberNoMemoryChange += 1
                    Else
                        intNumberNoMemoryChange = 0
                    End If
                Else
                    intNumberNoMemoryChange = 0
                End If
                dblMemoryVrBefore = dblMemoryVR
                dblMemoryPhBefore = dblMemoryPH
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Busy-waits for dbDelais seconds while pumping Windows messages. DateAndTime.Timer counts
    ''' seconds since midnight, so the +86400 Mod 86400 keeps the elapsed time right across
    ''' midnight: a start of 86398 and a reading of 2 give (2 - 86398 + 86400) Mod 86400 = 4.
    ''' </summary>
    Sub Wait(ByVal dbDelais As Double)
        Dim tbDebut As Double
        tbDebut = DateAndTime.Timer
        Do
            System.Windows.Forms.Application.DoEvents()
        Loop Until ((DateAndTime.Timer - tbDebut + 86400) Mod 86400) > dbDelais
    End Sub
    Public Function KillWerFaultSolidWorks() As Boolean
        Try
            For Each myProcess As Process In Process.GetProcesses
                ' WerFault processes are killed only when their window title contains solidworks
                ' in any letter case, while every sldexitapp process is killed regardless. The
                ' first exception, such as access denied, ends the whole scan.
                If myProcess.ProcessName.ToUpper = "WerFault".ToUpper Then
                    If myProcess.MainWindowTitle.ToLower.Contains("solidworks") Then
                        myProcess.Kill()
                    End If
                End If
                If myProcess.ProcessName.ToUpper = "sldexitapp".ToUpper Then myProcess.Kill()
            Next
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function
    Public Function KillProcessSolidWorks() As Boolean
        Try
            swApp = Nothing
            If oProcessSW Is Nothing = False Then
                GetRDStandard(0).myCAD_WriteInLog("SolidWorks Memory stopped, SolidWorks Process force close", False, Nothing)
                GetRDStandard(0).myCAD_WriteInLog("Close SW process", False, Nothing)
                ' The flag is raised before Kill, so it is set even if killing throws.
                IsKillSolidWorks = True
                oProcessSW.Kill()
                oProcessSW.CloseMainWindow()
                oProcessSW.Close()
                oProcessSW = Nothing
            End If

        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteInLog("KillProcessSolidWorks", False, Nothing)
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
            ' Cleared on failure too, so later ticks stop touching this process.
            oProcessSW = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Kills every process whose name matches, ignoring letter case; the first exception ends the
    ''' scan.
    ''' </summary>
    Private Sub KillProcessByName(ProcessName As String)
        Try
            For Each myProcess As Process In Process.GetProcesses
                If myProcess.ProcessName.ToUpper = ProcessName.ToUpper Then myProcess.Kill()
            Next
        Catch ex As Exception
            GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
End Class

''' <summary>
''' Probe that CheckSW runs on a short-lived thread.
''' </summary>
Friend NotInheritable Class SwResponding
    Public swApp As SldWorks.SldWorks
    Public blResponding As Boolean
    Sub CheckSWState()
        Try
            ' blResponding becomes True only if reading the Visible property returns without
            ' throwing; exceptions are swallowed so the probe thread ends quietly.
            blResponding = False
            Dim blVisible As Boolean = swApp.Visible
            blResponding = True

        Catch ex As Exception

        End Try
    End Sub
End Class

Public Class Thread_StartSW
    Public Property _swapp As SldWorks.SldWorks
    Public Property _oProcess As Process
    Sub StartSolidWorks()
        Try
            Dim swApp As Object
            ' Creates SolidWorks through its COM ProgID; a failure such as an unregistered ProgID
            ' is swallowed.
            swApp = CreateObject("SldWorks.Application")
        Catch ex As Exception

        End Try
    End Sub

    Sub StartNewSolidWorks()
        Try
            Dim swApp As Object
            ' Same COM creation as StartSolidWorks, with errors swallowed.
            swApp = CreateObject("SldWorks.Application")
        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace
