' String helpers built on StandardShared: stepping alphabetic sequence codes, splitting on a
' multi-character separator, wildcard comparison, and stripping non-numeric characters from a
' string or from a TextBox or DomainUpDown. The constructor caches the currency decimal separator,
' and the control filter writes it in place of comma, period, carriage return and semicolon. Most
' methods catch exceptions, log them through myCAD_WriteErrInLog and return a partial or default
' value rather than rethrowing.
Imports System.Text.RegularExpressions
Public Class clStrings
    Inherits StandardShared

#Region "Constructeur"

    Sub New()
        ' Must run before SuppressAlphaChars(Control), which inserts stSeparateurDecimal into the
        ' filtered text.
        stSeparateurDecimal = _GetCurrencyDecimalSeparator()
    End Sub

#End Region

#Region "Methods"

    Public Function IncrementAlphaValue(ByVal stValue As String) As String
        Dim stResult As String = ""
        Dim stChar As String
        Try
            Dim blCase As Boolean
            ' Output case comes from whether uppercasing leaves the input unchanged, so "Ab" gives
            ' lowercase output and an empty string counts as uppercase.
            blCase = stValue.ToUpper = stValue
            stValue = stValue.ToUpper
            If stValue = "" Then
                If blCase Then
                    Return "A"
                Else
                    Return "a"
                End If
            ElseIf stValue.ToUpper = "Z" Then
                If blCase Then
                    Return "AA"
                Else
                    Return "aa"
                End If
            ElseIf stValue.ToUpper = "ZZ" Then
                If blCase Then
                    Return "AAA"
                Else
                    Return "aaa"
                End If
            ElseIf stValue.ToUpper = "ZZZ" Then
                If blCase Then
                    Return "AAAA"
                Else
                    Return "aaaa"
                End If
            ElseIf stValue.ToUpper = "ZZZZ" Then
                If blCase Then
                    Return "AAAAA"
                Else
                    Return "aaaaa"
                End If
            ElseIf stValue.ToUpper = "ZZZZZ" Then
                If blCase Then
                    Return "AAAAAA"
                Else
                    Return "aaaaaa"
                End If
            End If

            Dim blPlusOne As Boolean

            blPlusOne = True
            ' Walks from the last character to the first, carrying like an odd counter: "AZ" turns
            ' Z into A with a carry, then A into B, giving "BA".
            For i As Int32 = stValue.Length To 1 Step -1
                stChar = CChar(Mid$(stValue, i, 1))
                If blPlusOne Then
                    If stChar = "Z" Then
                        blPlusOne = True
                        stChar = "A"
                    Else
                        blPlusOne = False
                        ' Any character other than Z is bumped by one character code, so a digit
                        ' also advances, e.g. '9' becomes ':'.
                        stChar = Chr(Asc(CChar(stChar)) + 1)
                    End If
                End If
                stResult = stChar & stResult
            Next

            ' Applies the case chosen at the start to the whole result, since the loop worked on
            ' uppercased text.
            If blCase Then
                stResult = stResult.ToUpper
            Else
                stResult = stResult.ToLower
            End If

            Return stResult
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return stResult
        End Try
    End Function

    Public Function [Split](ByVal stField As String, ByVal stSeparator As String) As String()
        ' Binary InStr makes the match case-sensitive; with no separator found, the whole field
        ' comes back as a one-element array.
        Dim index As Integer = InStr(stField, stSeparator, CompareMethod.Binary)
        Dim Result(0) As String
        Dim newIndex As Integer = 0
        Try
            If index = 0 Then
                Result(0) = stField
                Return Result
            End If
            ' Each pass cuts off the text before the first separator and keeps the rest; "a;;b"
            ' split on ";" yields "a", "", "b".
            While 1
                index = InStr(stField, stSeparator, CompareMethod.Binary)
                If (index < 1) Then
                    ReDim Preserve Result(newIndex)
                    Result(newIndex) = stField
                    Exit While
                End If
                Call Mid$(stField, index)
                ReDim Preserve Result(newIndex)
                Result(newIndex) = Left$(stField, index - 1)
                ' Skips the full separator length so multi-character separators are removed whole.
                stField = Mid(stField, CInt(index + Len(stSeparator)))
                newIndex = newIndex + 1
            End While
            Return Result
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Result
        End Try

    End Function

    Public Function CheckEgalityWithJoker(ByVal stValue As String, ByVal stEgality As String, Optional ByVal blCase As Boolean = True) As Boolean

        Try
            ' blCase True means a case-sensitive match; False uppercases both sides first.
            If blCase Then
            Else
                stValue = stValue.ToUpper
                stEgality = stEgality.ToUpper
            End If

            Dim blEgality As Boolean = False

            Dim stCount As Integer = String.Compare(stValue, stEgality)
            If stEgality.Contains("*") Then
                If stEgality = "*" Then
                    blEgality = True
                Else
                    ' Escapes the pattern, then turns each escaped asterisk back into ".*",
                    ' anchored at both ends; "AB*" matches "AB" and "ABC", other regex characters
                    ' stay literal, and Singleline lets * span line breaks.
                    blEgality = Regex.IsMatch(stValue, "^" & Regex.Escape(stEgality).Replace("\*", ".*") & "$", RegexOptions.Singleline)
                End If
            Else
                blEgality = CBool(stValue = stEgality)
            End If

            Return blEgality
        Catch ex As Exception
            ' After a logged exception the function ends without a Return, so the caller gets
            ' False.
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Function

    Public Sub SuppressAlphaChars(ByVal obTextBox As Control,
                                  Optional WithOperator As Boolean = False)
        Dim stChar As String
        Dim stCur As String
        Dim SelIdx As Integer
        Dim obTextBoxRef As TextBox = Nothing
        Dim obDomainUpDown As DomainUpDown = Nothing
        Try
            stCur = obTextBox.Text
            ' Matches the exact type name, so subclasses of these controls fall to Case Else and
            ' SelIdx stays 0.
            Select Case obTextBox.GetType.Name
                Case "TextBox"
                    obTextBoxRef = CType(obTextBox, TextBox)
                    SelIdx = obTextBoxRef.SelectionStart
                Case "DomainUpDown"
                    obDomainUpDown = CType(obTextBox, DomainUpDown)
                    SelIdx = stCur.Length
                Case Else

            End Select
            ' Loops over the original text while Replace rewrites every occurrence in stCur, so
            ' each offending character is replaced throughout.
            For i As Integer = 1 To Len(obTextBox.Text)
                stChar = Mid$(obTextBox.Text, i, 1)
                Dim InAsc As Integer = Asc(stChar)

                If InAsc >= 48 AndAlso InAsc <= 57 Then
                    ' 0-9 Chiffres
                ElseIf InAsc = 38 Then
                    ' The characters & é " ' ( - è _ ç à map in turn to the digits 1 to 9 and 0.
                    stCur = Replace(stCur, stChar, "1")
                ElseIf InAsc = Asc("é") Then
                    stCur = Replace(stCur, stChar, "2")
                ElseIf InAsc = 34 Then
                    stCur = Replace(stCur, stChar, "3")
                ElseIf InAsc = 39 Then
                    stCur = Replace(stCur, stChar, "4")
                ElseIf InAsc = 40 Then
                    stCur = Replace(stCur, stChar, "5")
                ElseIf InAsc = 45 Then
                    ' With WithOperator the minus sign is kept as an operator.
                    If Not WithOperator Then stCur = Replace(stCur, stChar, "6")
                ElseIf InAsc = Asc("è") Then
                    stCur = Replace(stCur, stChar, "7")
                ElseIf InAsc = 95 Then
                    stCur = Replace(stCur, stChar, "8")
                ElseIf InAsc = Asc("ç") Then
                    stCur = Replace(stCur, stChar, "9")
                ElseIf InAsc = Asc("à") Then
                    stCur = Replace(stCur, stChar, "0")
                ElseIf InAsc = 61 Then
                    ' '=' becomes '+' and ':' becomes '/'.
                    stCur = Replace(stCur, stChar, "+")
                ElseIf InAsc = 58 Then
                    stCur = Replace(stCur, stChar, "/")
                Else
                    Select Case InAsc
                        Case 44, 46, 13, 59 ' , . Entrée ;
                            stCur = Replace(stCur, stChar, stSeparateurDecimal)
                        Case Else
                            ' Any other character is deleted, unless WithOperator is set, which
                            ' keeps it.
                            If Not WithOperator Then stCur = Replace(stCur, stChar, "")
                    End Select
                End If
            Next i
            obTextBox.Text = stCur

            Select Case obTextBox.GetType.Name
                Case "TextBox"
                    obTextBoxRef.SelectionStart = Math.Max(SelIdx, 0)
                Case "DomainUpDown"
                    ' The DomainUpDown caret goes to the length of the text before filtering.
                    obDomainUpDown.Select(Math.Max(SelIdx, 0), 0)
                Case Else

            End Select
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Removes ASCII letters only; accented letters, digits and punctuation stay, and exceptions
    ''' propagate to the caller.
    ''' </summary>
    Public Function SuppressAlphaChars(_Value As String) As String
        Try
            'REM "[a-zA-Z]" == [A..Za..z]
            Return Regex.Replace(_Value, "[a-zA-Z]", String.Empty)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function SuppressAlphaCharsInStr(ByVal stValue As String) As String
        Dim stChar As String
        Dim Result As String
        Try
            Result = stValue

            ' Keeps digits, '.' and ','; every other character is deleted wherever it appears.
            For Each stChar In stValue

                Dim InAsc As Integer = Asc(stChar)

                ' 0-9
                If InAsc >= 48 AndAlso InAsc <= 57 Then
                    ' . ,
                ElseIf InAsc = 46 Or InAsc = 44 Then
                Else
                    ' Replace from position 1 with the default count removes every occurrence,
                    ' matched case-sensitively.
                    Result = Replace(Result, stChar, "", 1, , CompareMethod.Binary)
                End If
            Next
            Return Result
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            ' On failure the input comes back unchanged.
            Return stValue
        End Try

    End Function

#End Region

End Class
