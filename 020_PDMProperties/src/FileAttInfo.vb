Imports EPDM.Interop.epdm

''' <summary>
''' One file of the API write path: the file and the folder it was found in, whether it went
''' through, the report comment, and whether its check-in is already done.
''' </summary>
Public Class FileAttInfo
    Public edmfile As IEdmFile5
    Public edmfolder As IEdmFolder5
    Public Sucess As Boolean = True
    Public Comment As String = ""
    Public FileCheckIn As Boolean

    Public Sub New(ByVal oFile As IEdmFile5, ByVal oFolder As IEdmFolder5)
        edmfile = oFile
        edmfolder = oFolder
    End Sub
End Class
