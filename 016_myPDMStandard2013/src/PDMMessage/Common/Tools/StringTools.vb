Namespace PDMMessage.Common.Tools
Public Class StringTools

    ''' <summary>
    ''' Convert a delimited string to a list
    ''' </summary>
    ''' <param name="strg">The string to convert</param>
    ''' <param name="delimiter">The delimiter</param>
    ''' <returns>The list</returns>
    Public Shared Function ConvertToList(ByVal strg As String, ByVal delimiter As String) As List(Of String)
        If strg Is Nothing OrElse String.IsNullOrEmpty(delimiter) Then
            Throw New ArgumentNullException
        End If

        ' Only the first character of delimiter is used. Empty pieces are kept, so "a;;b" gives
        ' three entries.
        Dim array() As String = strg.Split(CChar(delimiter))

        If array Is Nothing OrElse array.Count <= 0 Then
            Return New List(Of String)
        Else
            Return array.ToList
        End If
    End Function

    ''' <summary>
    ''' True when System.Net.Mail.MailAddress accepts st. Only a FormatException is turned into
    ''' False.
    ''' </summary>
    Public Shared Function IsEmailAddress(ByVal st As String) As Boolean
        Try
            Dim m As New Net.Mail.MailAddress(st)
            Return True
        Catch ex As FormatException
            Return False
        End Try
    End Function
End Class
End Namespace
