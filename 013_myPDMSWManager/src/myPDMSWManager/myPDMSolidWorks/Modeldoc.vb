Imports SolidWorks.Interop.swconst

Namespace myPDMSWManager.myPDMSolidWorks
''' <summary>
''' Document helpers reached through SolidWorks.mcModeldoc. They hand on to the Application
''' helpers the façade creates first.
''' </summary>
Public Class Modeldoc
    Private mcSolidWorks As Application

    Public Sub New(ByVal oApplication As Application)
        mcSolidWorks = oApplication
    End Sub

    Public Function GetTypeDocByName(stPathName As String) As swDocumentTypes_e
        Return mcSolidWorks.GetTypeDocByName(stPathName)
    End Function
End Class
End Namespace
