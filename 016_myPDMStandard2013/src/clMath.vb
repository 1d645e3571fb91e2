' Numeric helpers for the CAD tools: formatting seconds as text, converting lengths between
' GraphicsUnit values, parsing decimal and fraction strings, finding fractions for decimals,
' converting angles, measuring angles between 3D vectors, mapping spreadsheet-style column letters
' to numbers and back, and rotating 2D vectors. The constructor caches the decimal separator in
' stSeparateurDecimal, and ConvertStrToDbl and IsNumeric rewrite both '.' and ',' to it, so either
' character is accepted as the decimal mark. ConvertFractionToDbl builds on ConvertStrToDbl. Most
' methods catch exceptions, log them through myCAD_WriteErrInLog and return a sentinel such as -1,
' "" or False.
Imports System.Globalization
Imports System.Text.RegularExpressions

Partial Public Class clMath
    Inherits myPDMStandard2013.StandardShared

#Region "Variables locales"

#End Region

#Region "Propriétés"
    ''' <summary>
    ''' The separator must be cached here, before any parsing, because ConvertStrToDbl and IsNumeric
    ''' substitute it into their input.
    ''' </summary>
    Public Sub New()
        stSeparateurDecimal = Me.GetCurrencyDecimalSeparator
    End Sub
''' <summary>
''' Seconds always appear, while minutes and hours appear only when nonzero and hours do not wrap at
''' 24; 3725 gives "1h 2mn 5s." and 3605 gives "1h 5s.".
''' </summary>
Public Function ConvertSecondsToTime(lgSeconds As Long) As String
    Try
        Dim lgSec As Integer = CInt(lgSeconds Mod 60)
        Dim lgMinutes As Integer = CInt(Fix(lgSeconds / 60) Mod 60)
        ' An hour count beyond the Integer range makes CInt throw, and the catch then returns "".
        Dim lgHours As Integer = CInt(Fix(lgSeconds / 3600))
        Dim stSeconds As String = CStr(lgSec) & "s."
        Dim stMinutes As String = ""
        Dim stHours As String = ""

        If lgMinutes > 0 Then
            stMinutes = CStr(lgMinutes) & "mn "
        End If

        If lgHours > 0 Then
            stHours = CStr(lgHours) & "h "
        End If

        ConvertSecondsToTime = stHours & stMinutes & stSeconds

    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        ConvertSecondsToTime = ""
    End Try

End Function

''' <summary>
''' Millimetres act as the pivot unit: FromUnit scales the value into millimetres and ToUnit scales
''' it back out, so 72 Point becomes 25.4 mm and then 1 Inch.
''' </summary>
Public Function ConvertGraphicsUnit(dbValue As Double, FromUnit As System.Drawing.GraphicsUnit, ToUnit As System.Drawing.GraphicsUnit, Optional Precision As Integer = -1) As Double
    Try
        Select Case FromUnit
            Case System.Drawing.GraphicsUnit.Display
                ' Display is taken as a hundredth of an inch, Document as a three-hundredth and
                ' Point as a seventy-second, each expressed in millimetres.
                dbValue *= 0.254
            Case System.Drawing.GraphicsUnit.Document
                dbValue *= 0.08466666666666667
            Case System.Drawing.GraphicsUnit.Inch
                dbValue *= 25.4
            Case System.Drawing.GraphicsUnit.Millimeter
                dbValue = dbValue
            Case System.Drawing.GraphicsUnit.Pixel
                ' Pixel and World have no fixed physical size, so either unit on either side makes
                ' the result -1.
                Return -1
            Case System.Drawing.GraphicsUnit.Point
                dbValue *= 0.35277777777777775
            Case System.Drawing.GraphicsUnit.World
                Return -1
        End Select

        Select Case ToUnit
            Case System.Drawing.GraphicsUnit.Display
                dbValue /= 0.254
            Case System.Drawing.GraphicsUnit.Document
                dbValue /= 0.08466666666666667
            Case System.Drawing.GraphicsUnit.Inch
                dbValue /= 25.4
            Case System.Drawing.GraphicsUnit.Millimeter
                dbValue = dbValue
            Case System.Drawing.GraphicsUnit.Pixel
                Return -1
            Case System.Drawing.GraphicsUnit.Point
                dbValue /= 0.35277777777777775
            Case System.Drawing.GraphicsUnit.World
                Return -1
        End Select

        ' The default Precision of -1 skips rounding; 0 or more rounds to that many decimals.
        If Precision > -1 Then
            Return Math.Round(dbValue, Precision)
        Else
            Return dbValue
        End If
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
    End Try
End Function

''' <summary>
''' "-1 3/4" becomes "-1-3/4" after the regex, loses its leading sign into ioSign, splits into
''' integer -1 and fraction 3/4, and returns -1 + 0.75 * -1 = -1.75; "1 3/4" gives 1.75 and "3/4"
''' gives 0.75.
''' </summary>
Public Function ConvertFractionToDbl(stValue As String) As Double
    Dim dbInteger As Double
    Dim dbNumeric As Double
    Dim stCar As String = ""
    Dim dbNum As Double = 0
    Dim ioSign As Short = 1
    Dim tabValue(-1) As String

    Try

        ' With no "/" the text goes straight to ConvertStrToDbl, and -1 is returned when it does not
        ' parse.
        If InStr(stValue, "/") = 0 Then
            'Pas de fraction !! on fait avec un simple ConvertStrToDbl...
            Dim blParsed As Boolean
            dbNumeric = ConvertStrToDbl(stValue, Nothing, blParsed)
            If blParsed Then
                Return dbNumeric
            Else
                Return -1
            End If
        End If

        Dim ioStart As Integer = 1

        ' The space between a whole part and a fraction becomes an operator carrying the leading
        ' sign, so that the sign applies to both parts of a mixed number.
        stValue = Regex.Replace(stValue, "(\d)\s+(\d)", If(stValue.TrimStart().StartsWith("-"), "$1-$2", "$1+$2"))
        stValue = Replace(stValue, " ", "")

        Select Case Left(stValue, 1)
            Case "-"
                ioStart = 2
                ioSign = -1

            Case "+"
                ioStart = 2

            Case Else
                ioStart = 1
        End Select

        stValue = Mid(stValue, ioStart)

        ' Only the first '+' or '-' is used to split; Exit For stops the scan once a sign has been
        ' handled, and ioSign then holds the sign for the fraction part.
        If InStr(stValue, "-") > 0 Or InStr(stValue, "+") > 0 Then
            For i = 1 To stValue.Length
                stCar = Mid(stValue, i, 1)

                Select Case stCar
                    Case "-"
                        'Entier négatif
                        dbInteger = ConvertStrToDbl(Left(stValue, i - 1)) * ioSign
                        stValue = Mid(stValue, i + 1)
                        ioSign = -1

                    Case "+"
                        dbInteger = ConvertStrToDbl(Left(stValue, i - 1)) * ioSign
                        stValue = Mid(stValue, i + 1)
                        ioSign = 1

                    Case Else
                        Continue For
                End Select

                Exit For

            Next i
        Else
            dbInteger = 0
        End If

        ' A missing denominator after '/' makes tabValue(1) fail, and the catch returns -1.
        tabValue = Split(stValue, "/")

        dbNumeric = ConvertStrToDbl(tabValue(0))
        dbNum = ConvertStrToDbl(tabValue(1))

        ' dbInteger already carries its sign, so ioSign is applied only to the fraction part.
        Return (dbInteger + (dbNumeric / dbNum) * ioSign)
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        Return -1
    End Try


End Function

''' <summary>
''' Walks from 0/1, raising Numerator while the ratio is below Value and Denonimator while it is
''' above, until the gap rounds to zero at Precision decimals; 0.75 passes 1/1, 1/2, 2/2, 2/3 and
''' 3/3 before stopping at 3/4.
''' </summary>
Public Function GetFraction(Value As Double, Precision As Integer, ByRef Numerator As Long, ByRef Denonimator As Long) As Boolean
    Try
        Dim dbVal As Double

        Numerator = 0
        Denonimator = 1

        Do
            dbVal = Math.Round(Value - (Numerator / Denonimator), Precision)
            If dbVal > 0 Then
                Numerator += 1
            ElseIf dbVal < 0 Then
                Denonimator += 1
            ElseIf dbVal = 0 Then
                Exit Do
            End If
        Loop

        ' True means the fraction matches Value to 12 decimals, and False means it is only an
        ' approximation at the requested precision.
        If Math.Round(Value, 12) = Math.Round(Numerator / Denonimator, 12) Then
            Return True
        Else
            Return False
        End If

    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        Return False
    End Try

End Function

''' <summary>
''' The caller supplies Denonimator, which is left unchanged, and only Numerator is searched,
''' stepping up until Numerator/Denonimator equals Value to 6 decimals; 0.75 with 4 yields 3 and
''' True.
''' </summary>
Public Function GetFractionWithDenumerator(Value As Double, ByRef Numerator As Long, ByRef Denonimator As Long) As Boolean
    Try
        Dim dbSolver As Double = 1.0E+12
        Dim dbCalc As Double
        Dim blOkFound As Boolean = False

        Numerator = 0
        If Denonimator < 1 Then Return False

        Do
            dbCalc = Math.Round(Value - (Numerator / Denonimator), 6)

            Select Case dbCalc
                Case Is > 0
                    Numerator += 1
                    If blOkFound Then
                        If dbSolver < Math.Abs(dbCalc) Then
                            Return False
                        End If
                    End If

                ' On the first overshoot Numerator steps back and the gap is stored; a second
                ' overshoot means no numerator matches, so for 0.3 with 4 the result is False and
                ' Numerator is left at 2.
                Case Is < 0
                    Numerator -= 1
                    If blOkFound Then
                        Return False
                    Else
                        blOkFound = True
                        dbSolver = Math.Abs(dbCalc)
                    End If

                Case 0
                    Exit Do
            End Select
        Loop

        Return True
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
    End Try
End Function

''' <summary>
''' Fix truncates toward zero to give IntegerPart, and the remainder is searched over the given
''' Denonimator in the same way as GetFractionWithDenumerator; 2.75 with 4 gives 2, 3 and True.
''' </summary>
Public Function GetFractionWithDenumeratorAndIntegerPart(Value As Double, ByRef IntegerPart As Long, ByRef Numerator As Long, ByRef Denonimator As Long) As Boolean
    Try
        Dim dbSolver As Double = 1.0E+12
        Dim dbCalc As Double
        Dim blOkFound As Boolean = False

        Numerator = 0
        IntegerPart = CLng(Fix(Value))
        Value -= IntegerPart

        If Denonimator < 1 Then Return False

        Do
            dbCalc = Math.Round(Value - (Numerator / Denonimator), 6)

            Select Case dbCalc
                Case Is > 0
                    Numerator += 1
                    If blOkFound Then
                        If dbSolver < Math.Abs(dbCalc) Then
                            Return False
                        End If
                    End If

                Case Is < 0
                    Numerator -= 1
                    If blOkFound Then
                        Return False
                    Else
                        blOkFound = True
                        dbSolver = Math.Abs(dbCalc)
                    End If

                Case 0
                    Exit Do
            End Select
        Loop

        Return True
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        Return False
    End Try

End Function

Public Function GetRadToDegValue(Value As Double) As Double
    Try
        Return Value * (180 / Math.PI)
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        Return -1
    End Try
End Function

Public Function GetDegToRadValue(Value As Double) As Double
    Try
        Return Value * (Math.PI / 180)
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        Return -1
    End Try
End Function

''' <summary>
''' Returns the angle in radians, between 0 and π, as the arccosine of the dot product over the
''' product of the lengths, using only the first three components. A zero-length vector gives 0/0,
''' so the result is NaN.
''' </summary>
Public Function GetAngleBetweenToVectors(dbVector1() As Double, dbVector2() As Double) As Double
    Dim dbU0 As Double
    Dim dbU1 As Double
    Dim dbU2 As Double
    Dim dbV0 As Double
    Dim dbV1 As Double
    Dim dbV2 As Double

    Try
        dbU0 = dbVector1(0)
        dbU1 = dbVector1(1)
        dbU2 = dbVector1(2)

        dbV0 = dbVector2(0)
        dbV1 = dbVector2(1)
        dbV2 = dbVector2(2)

        Return Math.Acos((dbU0 * dbV0 + dbU1 * dbV1 + dbU2 * dbV2) / (Math.Sqrt((dbU0 ^ 2 + dbU1 ^ 2 + dbU2 ^ 2) * (dbV0 ^ 2 + dbV1 ^ 2 + dbV2 ^ 2))))
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
    End Try

End Function

'---> ATTENTION - Le séparateur de milliers ne peut pas être un point !!
'-----> On ne peut créer de nombre abstrait (hors vba) avec des "point" comme séparateur de milliers

Public Function ConvertStrToDbl(stValue As String, Optional ByRef oLog As System.IO.StreamWriter = Nothing, Optional ByRef blIsnumeric As Boolean = True) As Double
    Try
        ' Both '.' and ',' become the local separator; if several result, all but the last are
        ' treated as grouping and dropped, so "1.234.567,89" reads as 1234567.89, while "1,234"
        ' reads as 1.234.
        stValue = Replace(stValue, ".", stSeparateurDecimal)
        stValue = Replace(stValue, ",", stSeparateurDecimal)

        Dim Splitdbl As Array = stValue.Split(CChar(stSeparateurDecimal))

        If Splitdbl.Length > 2 Then
            stValue = ""
            For i As Integer = 0 To UBound(Splitdbl)
                If i < UBound(Splitdbl) Then
                    stValue &= Splitdbl(i)
                Else
                    stValue &= stSeparateurDecimal & Splitdbl(i)
                End If
            Next
        End If

        ' This calls the class's own IsNumeric, which repeats the separator substitution and uses
        ' Double.TryParse with the current culture; blIsnumeric reports the outcome, so the -1
        ' returned for unparsable text can be told apart from a real -1.
        If IsNumeric(stValue) Then
            blIsnumeric = True
            Return CDbl(stValue)
        Else
            blIsnumeric = False
            Return -1
        End If
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        blIsnumeric = False
        Return -1
    End Try
End Function

''' <summary>
''' The text is judged by Double.TryParse under the current culture after '.' and ',' are both
''' mapped to the cached separator.
''' </summary>
Public Function IsNumeric(stValue As String) As Boolean
    Try

        stValue = Replace(stValue, ".", stSeparateurDecimal)
        stValue = Replace(stValue, ",", stSeparateurDecimal)

        Dim dbCalc As Double

        If Double.TryParse(stValue, dbCalc) Then
            Return True
        Else
            Return False
        End If

    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        Return False

    End Try
End Function

Public Function GetCurrencyDecimalSeparator() As String
    Try
        Return _GetCurrencyDecimalSeparator()
    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        ' If the lookup throws, the current culture's currency decimal separator is used instead.
        Return CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
    End Try
End Function

''' <summary>
''' Builds spreadsheet column letters with no zero digit: 1 is A, 26 is Z, 27 is AA, 28 is AB, 703
''' is AAA and 475254 is ZZZZ, the largest four-letter value.
''' </summary>
Public Function GetAlphaFromInteger(inValue As Integer) As String
    Try
        Dim stLetterValue As String
        Dim inCol As Integer
        Dim inCol2 As Integer
        Dim inCol3 As Integer
        Dim inCol4 As Integer

        If inValue > 475254 Then Return "?" 'valeur max

        inCol = (inValue - 1) Mod 26
        inCol2 = -1
        inCol3 = -1
        inCol4 = -1

        If inValue > 26 Then
            ' Each higher letter subtracts the count of all shorter codes (26, 702, 18278) before
            ' dividing by its place weight; for 28, Fix(1/26) is 0, giving A before B.
            inCol2 = Fix((inValue - 27) / 26) Mod 26
        End If

        If inValue > 702 Then
            inCol3 = Fix((inValue - 703) / 676) Mod 26
        End If

        If inValue > 18278 Then
            inCol4 = Fix((inValue - 18279) / 17576) Mod 26
        End If

        stLetterValue = Chr(65 + inCol)

        If inCol2 > -1 Then stLetterValue = Chr(65 + inCol2) & stLetterValue
        If inCol3 > -1 Then stLetterValue = Chr(65 + inCol3) & stLetterValue
        If inCol4 > -1 Then stLetterValue = Chr(65 + inCol4) & stLetterValue

        Return stLetterValue

    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        Return CStr(-1)
    End Try
End Function

''' <summary>
''' Reverses GetAlphaFromInteger: the rightmost letter counts 1 to 26 and the letters to its left
''' weigh 26, 676 and 17576, so "AB" is 2 + 1 * 26 = 28. Input is upper-cased and trimmed, and empty
''' text or more than four characters returns -1.
''' </summary>
Public Function GetIntegerFromAlpha(stValue As String) As Integer
    Try
        Dim dbSum1 As Double
        Dim dbSum2 As Double
        Dim dbSum3 As Double
        Dim dbSum4 As Double
        Dim dbSumTotal As Double

        stValue = stValue.ToUpper.Trim()
        If stValue.Length > 4 Or stValue.Length = 0 Then Return -1

        dbSum1 = Asc(stValue.Substring(stValue.Length - 1, 1)) - 64
        ' -1 marks a letter position the input does not have, and the > 0 checks below leave those
        ' positions out of the sum.
        dbSum2 = -1
        dbSum3 = -1
        dbSum4 = -1


        If stValue.Length > 1 Then
            dbSum2 = Asc(stValue.Substring(stValue.Length - 2, 1)) - 64
        End If

        If stValue.Length > 2 Then
            dbSum3 = Asc(stValue.Substring(stValue.Length - 3, 1)) - 64
        End If

        If stValue.Length > 3 Then
            dbSum4 = Asc(stValue.Substring(stValue.Length - 4, 1)) - 64
        End If

        dbSumTotal = dbSum1

        If dbSum2 > 0 Then
            dbSumTotal += dbSum2 * 26
        End If

        If dbSum3 > 0 Then
            dbSumTotal += dbSum3 * 676
        End If

        If dbSum4 > 0 Then
            dbSumTotal += dbSum4 * 17576
        End If

        Return dbSumTotal

    Catch ex As Exception
        myCAD_WriteErrInLog(ex, Err(), Nothing)
        Return -1
    End Try
End Function

''' <summary>
''' WPF Matrix.Rotate takes degrees, so an angle of 90 turns (1, 0) into (0, 1). Only the first two
''' elements are read, and because there is no Try block, exceptions reach the caller.
''' </summary>
Public Function Rotate2DVector(vector() As Double, angle As Double) As Double()
    Dim pt As System.Windows.Point = New System.Windows.Point(vector(0), vector(1))
    Dim translateMatrix As System.Windows.Media.Matrix = New System.Windows.Media.Matrix(1, 0, 0, 1, 0, 0)
    translateMatrix.Rotate(angle)
    Dim PtResult As System.Windows.Point = translateMatrix.Transform(pt)

    Return {PtResult.X, PtResult.Y}
End Function

#End Region

End Class
