Imports SolidWorks.Interop.sldworks

Namespace myPDMSWManager.myPDMSolidWorks
''' <summary>
''' Starts a separate instance of the CAD program from its executable and attaches to the session
''' that this process registers.
''' </summary>
Friend Module mldStartNewSw
    ''' <summary>
    ''' oProcessSW receives the started process, so that the caller can watch it and end it by its
    ''' id. Nothing is returned when the session can't be reached.
    ''' </summary>
    Friend Function GetNewSW(ByRef oProcessSW As Process, ByVal lpath As String) As SldWorks
        oProcessSW = Process.Start(lpath)
        Return CType(myPDMStandard2013.mldGetSW.GetSWSession(oProcessSW), SldWorks)
    End Function
End Module
End Namespace
