' Decides whether a timed recovery run must stop. In Diurne mode it compares the wall clock with
' TimeToStop "HH:mm"; in Nocturne mode it compares elapsed Stopwatch time with it. DateStart lets
' a run started after the stop time continue for the rest of that day. Any failure to parse
' returns False.
Imports myPDMStandard2013.DataRecovery

Public Class clShared

    Public Shared DateStart As DateTime = DateTime.Now

    Public Shared Function CheckCloseAuto(TimeToStop As String, TimeToProcess As DataRecoveryConfigData.enTimeProcess, Watch As Stopwatch) As Boolean

        Try
            Select Case TimeToProcess
                Case DataRecoveryConfigData.enTimeProcess.Diurne
                    Select Case True
                        Case DateTime.Now.Hour < CInt(TimeToStop.Split(":"c)(0))
                            Return False
                        Case DateTime.Now.Hour > CInt(TimeToStop.Split(":"c)(0))
                            ' Example with stop "18:30" at 20:00: a run started at 19:00 the same
                            ' day gives False, and one started at 09:00 gives True.
                            If DateStart.Hour > CInt(TimeToStop.Split(":"c)(0)) OrElse (DateStart.Hour = CInt(TimeToStop.Split(":"c)(0)) AndAlso DateStart.Minute >= CInt(TimeToStop.Split(":"c)(1))) Then
                                If DateStart.Day = DateTime.Now.Day Then Return False
                            End If
                            Return True
                        Case DateTime.Now.Hour = CInt(TimeToStop.Split(":"c)(0))
                            ' In the stop hour but before its minute, the case falls through to
                            ' False.
                            If (DateTime.Now.Minute >= CInt(TimeToStop.Split(":"c)(1))) Then
                                If DateStart.Hour = CInt(TimeToStop.Split(":"c)(0)) AndAlso DateStart.Minute >= CInt(TimeToStop.Split(":"c)(1)) Then
                                    If DateStart.Day = DateTime.Now.Day Then Return False
                                End If
                                Return True
                            End If
                    End Select
                Case DataRecoveryConfigData.enTimeProcess.Nocturne
                    Dim ts As TimeSpan = Watch.Elapsed
                    ' Example: elapsed 2 h 05 gives 205, stop "02:00" gives 200, so it returns
                    ' True; ts.Hours leaves out whole days.
                    If CInt(String.Format("{0:00}:{1:00}", ts.Hours, ts.Minutes).Replace(":", "")) >= CInt(TimeToStop.Replace(":", "")) Then Return True
            End Select
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
