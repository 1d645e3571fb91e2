Namespace Registrations.Net
''' <summary>
''' One activation request: what the licence is for (operation, product, serial, version, end
''' type and value) and who asks for it (machine, user's mail and password).
''' </summary>
Public Class LicenceInfo
    Public Property Operation As String
    Public Property ProductFamily As String
    Public Property ProductName As String
    Public Property Serial As String
    Public Property Version As String
    Public Property ComputerId As String
    Public Property ComputerName As String
    Public Property Email As String
    Public Property PassWord As String
    Public Property EndType As String
    Public Property Deadline As String
    Public Property pardot As Boolean
End Class
End Namespace
