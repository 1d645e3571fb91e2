' Finds the running SolidWorks COM object that belongs to a given process by building an item
' moniker from that process's ID and looking it up in the COM running object table. The two ole32
' imports supply the moniker and the table. GetSWSession polls the table every 100 ms until the
' object is registered or time runs out, and returns Nothing on timeout or any failure.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Public Module mldGetSW

    <DllImport("ole32.dll")>
    Public Function CreateItemMoniker(<MarshalAs(UnmanagedType.LPWStr)> ByVal lpszDelim As String, <MarshalAs(UnmanagedType.LPWStr)> ByVal lpszItem As String, ByRef ppmk As IMoniker) As Integer
    End Function

    <DllImport("ole32.dll")>
    Public Function GetRunningObjectTable(ByVal reserved As UInteger, ByRef pprot As IRunningObjectTable) As Integer
    End Function
    ''' <summary>
    ''' Gets a handle to a running SolidWorks session
    ''' </summary>
    ''' <param name="oProcessSW"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSWSession(ByRef oProcessSW As Process) As Object
        Try
            Dim lpszDelim As String = Nothing
            ' Process 4321, for example, yields the moniker name "SolidWorks_PID_4321".
            Dim lpszItem As String = "SolidWorks_PID_" & oProcessSW.Id.ToString
            Dim ppmk As IMoniker

            CreateItemMoniker(lpszDelim, lpszItem, ppmk)

            Dim pprot As IRunningObjectTable

            GetRunningObjectTable(0, pprot)

            Dim SWSession As Object = Nothing
            Dim counter As Integer = 0

            While SWSession Is Nothing
                pprot.GetObject(ppmk, SWSession)
                If SWSession IsNot Nothing Then
                    Exit While
                End If

                System.Threading.Thread.Sleep(100)
                ' The counter is checked before it is incremented, so the throw comes on the 102nd
                ' failed lookup, after roughly 10 seconds of sleeping.
                If counter > 100 Then
                    Throw New Exception("Could not start SolidWorks")
                End If
                counter += 1
            End While

            Return SWSession

        Catch ex As Exception
            ' Every failure, including the timeout thrown above, is reported only as a Nothing
            ' result.
            Return Nothing
        End Try
    End Function
End Module
