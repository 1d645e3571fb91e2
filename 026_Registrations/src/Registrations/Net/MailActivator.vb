Imports System.IO

Namespace Registrations.Net
''' <summary>
''' Manual activation: writes the activation request into a file that the user mails to the
''' licence desk, or opens a mail to that desk.
''' </summary>
Public Class MailActivator
    Private ReadOnly _SuiteName As String
    Private ReadOnly _SuiteVersion As String
    Private ReadOnly _MailAddress As String
    Private ReadOnly _Mode As SendMailMode

    Public Sub New(SuiteName As String, SuiteVersion As String, MailAddress As String, Mode As SendMailMode)
        _SuiteName = SuiteName
        _SuiteVersion = SuiteVersion
        _MailAddress = MailAddress
        _Mode = Mode
    End Sub

    ''' <summary>
    ''' Writes the request (every field of the licence request but the password, then the contact
    ''' form) as name=value lines into a file of that name in the temp folder; returns its path.
    ''' </summary>
    Public Function CreateFile(Licence As LicenceInfo, Form As validationMailForm, FileName As String) As String
        Dim oLines As New List(Of String) From {"Suite=" & _SuiteName, "SuiteVersion=" & _SuiteVersion}
        For Each oItem As Object In New Object() {Licence, Form}
            If oItem Is Nothing Then Continue For
            For Each oProperty In oItem.GetType.GetProperties
                If oProperty.Name <> "PassWord" Then oLines.Add(oProperty.Name & "=" & CStr(oProperty.GetValue(oItem)))
            Next
        Next
        Dim stPath As String = Path.Combine(Path.GetTempPath, Path.GetFileName(FileName))
        File.WriteAllLines(stPath, oLines)
        Return stPath
    End Function

    ''' <summary>
    ''' Saves the request file and opens a new mail to the licence desk with the given subject and
    ''' text, naming the file to attach.
    ''' </summary>
    Public Sub ActivateMail(Licence As LicenceInfo, Form As validationMailForm, Title As String, Content As String)
        Dim stFile As String = CreateFile(Licence, Form, "AutoSendMail.swm")
        Process.Start("mailto:" & _MailAddress & "?subject=" & Uri.EscapeDataString(Title) & "&body=" & Uri.EscapeDataString(Content & Environment.NewLine & stFile))
    End Sub
End Class
End Namespace
