' Forwards translations and log writes to the myPDMStandard field, read on each call, so that
' field must be set before any of these members runs.
Partial Public Class ucAddQuery2

    ''' <summary>The translations of the Standard handed to LoadData, as AddQueryInList reads them.</summary>
    Private ReadOnly Property mcmyCAD As clmyCAD
        Get
            Return myPDMStandard.mcmyCAD
        End Get
    End Property

    Private Sub myCAD_WriteInLog(ByVal stMessage As String, ByVal blDate As Boolean, ByVal oLog As IO.StreamWriter)
        myPDMStandard.myCAD_WriteInLog(stMessage, blDate, oLog)
    End Sub

    Private Sub myCAD_WriteErrInLog(ByVal ex As Exception, ByVal oErr As ErrObject, ByVal oLog As IO.StreamWriter)
        myPDMStandard.myCAD_WriteErrInLog(ex, oErr, oLog)
    End Sub

End Class
