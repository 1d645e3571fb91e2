Namespace Registrations.Net
''' <summary>
''' The activation server's answer when it grants a licence: the licence code to install and the
''' contract it belongs to.
''' </summary>
Public Class Success
    Public Property EncryptedCode As String
    Public Property ContractId As String
End Class

''' <summary>
''' The activation server's answer when it refuses: the reason, its text and, for a licence
''' bound elsewhere, the machines it is bound to.
''' </summary>
Public Class Err
    Public Property ErrorBody As New ErrorBody
End Class

Public Class ErrorBody
    Public Property ErrorCode As ErrorCode
    Public Property Message As String
    Public Property Machines As New List(Of ErrorMachines)
End Class

Public Class ErrorMachines
    Public Property computerName As String
End Class

''' <summary>
''' The contact form sent to have a user's mail address validated.
''' </summary>
Public Class validationMailForm
    Public Property firstname As String
    Public Property lastname As String
    Public Property email As String
    Public Property phone As String
    Public Property company As String
    Public Property country As String
    Public Property serial As String
    Public Property zipCode As String
    Public Property productName As String
End Class
End Namespace
