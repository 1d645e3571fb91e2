' String helpers for file naming behind one shared instance: the private constructor blocks
' outside creation, and INSTNACE creates the object on its first read.
Imports System.IO

Namespace Tools
    Public Class StringMgr

        Private Shared _INSTNACE As StringMgr
        Public Shared ReadOnly Property INSTNACE As StringMgr
            Get
                _INSTNACE = If(_INSTNACE, New StringMgr())
                Return _INSTNACE
            End Get
        End Property

        Private Sub New()

        End Sub

        Public Function RemoveInvalidFileNameChars(str As String) As String
            If String.IsNullOrEmpty(str) Then
                Return str
            End If

            ' Each invalid character becomes "_", so the length is kept. For example, "a:b"
            ' becomes "a_b".
            For Each invalidChar As Char In Path.GetInvalidFileNameChars()
                str = str.Replace(invalidChar.ToString(), "_")
            Next
            Return str
        End Function

        Public Function GetUniqueStringByPredicate(str As String, predicate As Func(Of String, Boolean)) As String
            Dim baseStr As String = str
            Dim index As Integer = 1
            ' Suffixes always restart from the base string. For example, if "doc" and "doc_1" are
            ' rejected, the result is "doc_2". The predicate must accept some candidate, or the
            ' loop never ends.
            While Not predicate(str)
                str = baseStr & "_" & index
                index += 1
            End While
            Return str
        End Function

        Public Function ContainsSpecialChar(str As String, ByRef specialCharsStr As String) As Boolean
            ' The ByRef string is set on every call, with spaces between the characters. Stripping
            ' the spaces leaves the nine characters that are checked, and the loop stops at the
            ' first one found in str.
            specialCharsStr = "\ / : * ? "" < > |"
            Dim specialChars As String = specialCharsStr.Replace(" ", "")
            Dim found As Boolean = False
            Dim index As Integer = 0
            While Not found AndAlso index < specialChars.Length
                found = str.Contains(CStr(specialChars(index)))
                index += 1
            End While
            Return found
        End Function

    End Class
End Namespace
