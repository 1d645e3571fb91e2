' Gathers licence, settings, logging, UI-translation and image helpers in one instance class.
' CreateCode joins marker-prefixed lines, encrypts them into one line with EncodingText and wraps
' that line between two marker lines; ReadEncryptedLicense reverses this by decrypting the long
' line with DecodingText and cutting one field out with Localization. Settings live in one XML
' file per application, with known folder paths turned into tokens on save and back into paths on
' load. Shared state: oNlsDocument must be filled by LoadNLS before Translate finds text,
' oLogWriter is opened by CreateLogFile, used by WriteLog and closed by CloseLogFile, and
' stLanguage caches the first language read.
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32
Imports App.Resources

Namespace Registrations
Public Class LightLibrary
    ''' <summary>
    ''' WriteLog picks which of three format strings wraps a message from this value.
    ''' </summary>
    Enum LogLevel As Integer
        Info = 0
        Warn = 1
        Err = 2
    End Enum
    ''' <summary>
    ''' Each member selects one branch of ReadEncryptedLicense, which fixes the marker, the value
    ''' offset and the terminator used to cut that field from the decrypted text. Editor and Tools
    ''' look up the same marker, but Tools takes the whole line after it.
    ''' </summary>
    Enum CodeElement As Integer
        Operation = 0
        Editor = 1
        Type = 2
        Tools = 3
        Serial = 4
        VersionTools = 5
        EndValue = 6
        Number = 7
        MacAddress = 8
        Epdm = 9
        LicenceId = 10
        Order = 11
        Company = 12
        GeneratedDate = 13
        Reseller = 14
        RequestType = 15
        previousOrder = 16
    End Enum

    ''' <summary>
    ''' Holds the translation XML; it starts empty, so Translate returns LoadString20 for every key
    ''' until LoadNLS has loaded a file or resource into it.
    ''' </summary>
    Private oNlsDocument As New Xml.XmlDocument
    ''' <summary>
    ''' Language cache, filled on the first read of TwoLetterLanguage and not refreshed afterwards
    ''' in this class, so a later change of the language source is not picked up.
    ''' </summary>
    Private stLanguage As String = String.Empty
    ''' <summary>
    ''' Open log writer, or Nothing while no log is open; WriteLog silently does nothing in that
    ''' state, whereas CloseLogFile needs it to be set.
    ''' </summary>
    Private oLogWriter As StreamWriter

    Public ReadOnly Property TwoLetterLanguage As String
        Get
            ' GetLangageWindows reads XML files from disk, so its result is kept here instead of
            ' being recomputed on every Translate call.
            If stLanguage = String.Empty Then stLanguage = GetLangageWindows()
            Return stLanguage
        End Get
    End Property

#Region "Activate"
    ''' <summary>
    ''' Changes process-wide networking defaults, so every HTTP request in the process, not only
    ''' those of this class, is affected as soon as any instance is created.
    ''' </summary>
    Public Sub New()
        System.Net.ServicePointManager.Expect100Continue = True
        ' Assigning replaces the whole protocol set, leaving TLS 1.2 as the only allowed protocol.
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        ' The callback accepts a server certificate only when the platform found no policy error,
        ' and it replaces any callback set earlier in the process.
        System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(Function(sender, certificate, chain, policyErrors) policyErrors = System.Net.Security.SslPolicyErrors.None)
    End Sub

    ''' <summary>
    ''' Asks an external tool for the floating licence count: the serial is copied from the machine
    ''' registry key to the user key, a one-line script built from the LoadString270 format, the
    ''' tool path and an output file name is started, and the output file is polled until a count
    ''' appears or 60 seconds pass. Returns -1 when no number is found, on timeout and on any error.
    ''' </summary>
    Public Function FloatingLicensesCount() As Integer
        Dim stTextFile As StreamReader = Nothing
        Dim oStopWatch As New Stopwatch
        Try
            Dim stSerial As String = String.Empty
            Dim oReg As RegistryKey = Registry.LocalMachine.OpenSubKey(StringTable.LoadString267())
            ' A missing machine key leaves oReg as Nothing; the resulting exception lands in the
            ' outer Catch and the method returns -1.
            stSerial = oReg.GetValue(StringTable.LoadString268(), StringTable.LoadString20())
            oReg = Nothing
            ' Opened writable so SetValue below can succeed; created with a read-write subtree
            ' when the user key does not exist yet.
            Dim oInHKCU As RegistryKey = Registry.CurrentUser.OpenSubKey(StringTable.LoadString267(), True)
            If oInHKCU Is Nothing Then oInHKCU = Registry.CurrentUser.CreateSubKey(StringTable.LoadString267(), RegistryKeyPermissionCheck.ReadWriteSubTree)
            oInHKCU.SetValue(StringTable.LoadString268(), stSerial)
            oInHKCU = Nothing
            Dim stSolidWorksPath As String = Path.Combine(GetSolidWorksFolder(), StringTable.LoadString269())
            ' GetTempFileName creates an empty file; the script and the output file use this name
            ' plus two suffixes, so both share its unique stem in the temp folder.
            Dim stTempFilePath As String = Path.GetTempFileName()
            Dim stLine As String = String.Format(StringTable.LoadString270(), stSolidWorksPath, stTempFilePath & StringTable.LoadString271())
            Dim stWriter As StreamWriter = New StreamWriter(stTempFilePath & StringTable.LoadString272())
            stWriter.WriteLine(stLine)
            stWriter.Close()
            ' Timing starts only once the script is written, so the 60-second limit covers the
            ' tool's run, not the setup.
            oStopWatch.Start()
            ' Shell returns as soon as the script starts, without waiting for it to finish, which
            ' is why the output file is polled below.
            Shell(stTempFilePath & StringTable.LoadString272(), AppWinStyle.MinimizedFocus)
            Dim stText As String = StringTable.LoadString20()
            Dim stNumber As String = String.Empty
            Do
                ' Each round closes the reader left open by the previous round so the tool can
                ' keep writing to the file.
                If stTextFile IsNot Nothing Then stTextFile.Close()
                ' The first read happens after five seconds and each later one five seconds after
                ' the previous, giving about twelve attempts before the limit.
                Threading.Thread.Sleep(5000)
                Try
                    stTextFile = New StreamReader(stTempFilePath & StringTable.LoadString271())
                    stText = stTextFile.ReadToEnd()
                    stText = stText.ToLower()
                Catch ex As IOException
                    'Beacause the file is used by the first process we continue till timeout
                    If oStopWatch.ElapsedMilliseconds < 60000 Then Continue Do
                End Try
                ' After the timeout a locked file no longer restarts the loop, so the check below
                ' runs on the text read last, or on the LoadString20 start value if no read ever
                ' succeeded.
                stNumber = StringTable.LoadString20()
                If stText.Contains(StringTable.LoadString273()) Then
                    ' InStr is 1-based, so subtracting 4 gives the 0-based index three characters
                    ' before the marker and the Substring takes exactly the three characters in
                    ' front of it. Example: marker at 1-based position 40 gives inIndex 36,
                    ' covering indexes 36 to 38.
                    Dim inIndex As Integer = InStr(stText, StringTable.LoadString274(), CompareMethod.Binary) - 4
                    stNumber = stText.Substring(inIndex, 3)
                    ' If the middle of those three characters is a digit they are used as they
                    ' are, e.g. " 25" gives 25; otherwise the window shifts one place right,
                    ' taking the last two characters before the marker plus the marker's first
                    ' character.
                    If IsNumeric(stNumber.Substring(1, 1)) Then
                        GoTo LoopNumber
                    Else
                        stNumber = stText.Substring(inIndex + 1, 3)
                        GoTo LoopNumber
                    End If
                Else
                    ' Marker not present yet: polling goes on until 60 seconds have elapsed, after
                    ' which the Return below gives -1.
                    If oStopWatch.ElapsedMilliseconds < 60000 Then Continue Do
                End If
                Return -1
' Reached only through the GoTo jumps above; IsNumeric judges the whole three-character text, so
' one non-numeric character such as a leading letter makes the result -1.
LoopNumber:     If IsNumeric(stNumber) Then Return CInt(stNumber) Else Return -1
            Loop
        Catch ex As Exception
        Finally
            ' The Finally runs on every exit, including the Returns inside the loop, so the last
            ' reader is closed whichever way the method ends.
            If stTextFile IsNot Nothing Then stTextFile.Close()
            oStopWatch.Stop()
            GC.Collect()
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' True when the third character of the decoded Serial field equals LoadString134; a field
    ''' shorter than three characters makes Substring throw and the result is False. CreateCode
    ''' passes a bare 16-character serial here, which is too short to be taken as an encrypted line,
    ''' so the Serial lookup runs on that text as it is.
    ''' </summary>
    Public Function IsFloatingLicense(_EncryptedLicence As String) As Boolean
        Try
            Return ReadEncryptedLicense(_EncryptedLicence, CodeElement.Serial).Substring(2, 1) = StringTable.LoadString134()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' False when the brush's text form equals that of a translucent red (alpha 40, red 255), which
    ''' ToString renders as #28FF0000, so any brush printing that colour counts. Otherwise True if
    ''' the upper-cased file name without extension ends with LoadString275, or if the licence has
    ''' an Order field other than LoadString20; any exception, such as a Nothing brush, gives False.
    ''' </summary>
    Public Function IsActivateViaWeb(_Licence As ItemValues, color As System.Windows.Media.Brush) As Boolean
        Try
            Dim colors As New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(40, 255, 0, 0))
            If color.ToString = colors.ToString Then Return False
            Dim stPathName As String = _Licence.PathName
            Dim boIsDiffusionType As Boolean = ReadEncryptedLicense(_Licence.EncryptedLicense, CodeElement.Order) <> StringTable.LoadString20()
            Return Path.GetFileNameWithoutExtension(stPathName).ToUpper.EndsWith(StringTable.LoadString275()) Or boIsDiffusionType
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks one fixed address with a three-second timeout; only a 200 response counts.
    ''' GetResponse throws for error statuses and timeouts, so those reach the inner Catch, which
    ''' aborts the request and returns False.
    ''' </summary>
    Public Function IsConnexionWebAvailable() As Boolean
        Try
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As HttpWebRequest = HttpWebRequest.Create(StringTable.LoadString276())
            Try
                request.Timeout = 3000
                Dim response As HttpWebResponse = request.GetResponse()
                If response.StatusCode <> HttpStatusCode.OK Then
                    response.Close()
                    request.Abort()
                    Return False
                End If
                response.Close()
            Catch
                request.Abort()
                Return False
            End Try
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads an install folder from the subkeys of LoadString277 whose upper-cased name contains
    ''' LoadString278 and ends in four digits. The newest-version branch runs when Version equals
    ''' LoadString20, which is what IsConnected passes: the highest number whose install key opens
    ''' wins regardless of key order, e.g. keys ending 2019 and 2021 give 2021's folder, or 2019's
    ''' if the 2021 key is missing. There is no Try, so a missing root key or a non-numeric Version
    ''' throws to the caller.
    ''' </summary>
    Public Function GetSolidWorksFolder(Optional Version As String = "") As String
        Dim oReg As RegistryKey = Registry.LocalMachine.OpenSubKey(StringTable.LoadString277())
        Dim stInstallDir As String = StringTable.LoadString20()
        If Version = StringTable.LoadString20() Then
            Dim inActualVersion As Integer = 0
            Dim stTypeVersion As String() = oReg.GetSubKeyNames()
            For Each strKey As String In stTypeVersion
                If strKey.ToUpper.Contains(StringTable.LoadString278()) AndAlso IsNumeric(Right(strKey, 4)) AndAlso inActualVersion < CInt(Right(strKey, 4)) Then
                    Dim oRegSolidWork As RegistryKey = Registry.LocalMachine.OpenSubKey(StringTable.LoadString279() & strKey & StringTable.LoadString280(), False)
                    If oRegSolidWork IsNot Nothing Then
                        stInstallDir = oRegSolidWork.GetValue(StringTable.LoadString281(), StringTable.LoadString20())
                        inActualVersion = CInt(Right(strKey, 4))
                    End If
                End If
            Next
        Else
            Dim stTypeVersion As String() = oReg.GetSubKeyNames()
            For Each strKey As String In stTypeVersion
                If strKey.ToUpper.Contains(StringTable.LoadString278()) AndAlso IsNumeric(Right(strKey, 4)) Then
                    ' Version is converted to a number and compared with the four-digit suffix;
                    ' later matching keys overwrite earlier ones, and a matching key without the
                    ' install subkey throws on the next line.
                    If CDbl(Version.ToString) = CInt(Right(strKey, 4)) Then
                        stInstallDir = Registry.LocalMachine.OpenSubKey(StringTable.LoadString279() & strKey & StringTable.LoadString280(), False).GetValue(StringTable.LoadString281(), StringTable.LoadString20())
                    End If
                End If
            Next
        End If
        Return stInstallDir
    End Function

    ''' <summary>
    ''' Builds the plain licence request text and returns it encrypted between the LoadString45 and
    ''' LoadString46 lines. Validation failures do not throw: each returns its own message string
    ''' (short serial, missing tool id, licence count out of range, short address), so callers must
    ''' tell a code from a message by content. The optional blocks come first, then serial, tool id
    ''' and, for floating serials, count and address, each as a marker-prefixed line.
    ''' </summary>
    Public Function CreateCode(stSolidWorksSerial As String, blVersionTool As Boolean, inVersionTool As Integer, blVersionSolidWorks As Boolean, inVersionSolidWorks As Integer, blDeadline As Boolean, dtDeadline As Date, blUniversalDate As Boolean, dtUniversalDate As Date, stVersionTools As String, inNumberLicences As Integer, stMacAddress As String, stIDtools As String) As String
        Try
            Dim stRepo As String = StringTable.LoadString20()
            ' Each optional block adds a heading line followed by a LoadString283-prefixed value
            ' line; dates are written as their OLE Automation day number with fractional time, not
            ' as formatted text.
            If blVersionTool Then stRepo &= StringTable.LoadString282() & Environment.NewLine & StringTable.LoadString283() & inVersionTool.ToString() & Environment.NewLine
            If blVersionSolidWorks Then stRepo &= StringTable.LoadString284() & Environment.NewLine & StringTable.LoadString283() & inVersionSolidWorks.ToString() & Environment.NewLine
            If blDeadline Then stRepo &= StringTable.LoadString285() & Environment.NewLine & StringTable.LoadString283() & dtDeadline.ToOADate().ToString() & Environment.NewLine
            If blUniversalDate Then stRepo &= StringTable.LoadString286() & Environment.NewLine & StringTable.LoadString283() & dtUniversalDate.ToOADate().ToString() & Environment.NewLine
            ' LoadString27 characters are removed before the length check, and anything past 16
            ' characters is cut, so a 24-character serial keeps its first 16.
            stSolidWorksSerial = stSolidWorksSerial.Replace(StringTable.LoadString27(), StringTable.LoadString20())
            If stSolidWorksSerial.Length < 16 Then Return StringTable.LoadString287() Else stSolidWorksSerial = Left(stSolidWorksSerial, 16)
            stRepo &= StringTable.LoadString288() & stSolidWorksSerial & Environment.NewLine
            If stIDtools = StringTable.LoadString20() Then Return StringTable.LoadString289() Else stRepo &= StringTable.LoadString290() & stIDtools & Environment.NewLine
            If IsFloatingLicense(stSolidWorksSerial) Then
                ' The count must be 1 to 1000 inclusive; 0 or 1001 returns the LoadString291
                ' message instead of a code.
                If inNumberLicences < 1 Or inNumberLicences > 1000 Then Return StringTable.LoadString291() Else stRepo &= StringTable.LoadString292() & inNumberLicences.ToString() & Environment.NewLine
                stMacAddress = stMacAddress.Replace(StringTable.LoadString27(), StringTable.LoadString20())
                If stMacAddress <> StringTable.LoadString20() Then
                    ' A non-empty address must still have at least 17 characters after the removal
                    ' above and is stored untruncated; an empty one simply leaves out the address
                    ' line.
                    If stMacAddress.Length < 17 Then Return StringTable.LoadString293()
                    stRepo &= StringTable.LoadString294() & stMacAddress & Environment.NewLine
                End If
            End If
            ' EncodingText turns the line breaks into LoadString296 before encrypting, so the
            ' payload is one long line that ReadEncryptedLicense can pick out by its length.
            stRepo = StringTable.LoadString45() & Environment.NewLine & EncodingText(stRepo) & Environment.NewLine & StringTable.LoadString46()
            Return stRepo
        Catch ex As Exception
            ' Any unexpected exception yields LoadString295 followed by the serial as far as it
            ' had been cleaned up.
            Return StringTable.LoadString295() & stSolidWorksSerial
        End Try
    End Function

    ''' <summary>
    ''' Returns LoadString20 if replacing or encrypting throws, e.g. for a Nothing input.
    ''' </summary>
    Public Function EncodingText(stText As String) As String
        Try
            stText = stText.Replace(Environment.NewLine, StringTable.LoadString296())
            Dim oCrypto As New Net.Crypto()
            Return oCrypto.Encrypt(stText)
        Catch ex As Exception
        End Try
        Return StringTable.LoadString20()
    End Function

    ''' <summary>
    ''' Undoes EncodingText: after decryption LoadString296 becomes a line break again, and
    ''' LoadString297 is also replaced by LoadString298, the end string several ReadEncryptedLicense
    ''' fields stop at. Any failure, such as a line that isn't valid cipher text, returns
    ''' LoadString20.
    ''' </summary>
    Public Function DecodingText(stText As String) As String
        Try
            Dim oCrypto As New Net.Crypto()
            Return oCrypto.Decrypt(stText).Replace(StringTable.LoadString296(), Environment.NewLine).Replace(StringTable.LoadString297(), StringTable.LoadString298())
        Catch ex As Exception
        End Try
        Return StringTable.LoadString20()
    End Function

    ''' <summary>
    ''' Wraps the text in LoadString299 and LoadString300 and then applies the replacements in
    ''' order, each working on the output of those before it, so reordering them can change the
    ''' result; both LoadString130 and line breaks end up as LoadString308.
    ''' </summary>
    Public Function FormatHTML(stValue As String) As String
        Try
            stValue = StringTable.LoadString299() & stValue & StringTable.LoadString300()
            stValue = stValue.Replace(StringTable.LoadString301(), StringTable.LoadString302())
            stValue = stValue.Replace(StringTable.LoadString303(), StringTable.LoadString304())
            stValue = stValue.Replace(StringTable.LoadString305(), StringTable.LoadString306())
            stValue = stValue.Replace(StringTable.LoadString158(), StringTable.LoadString307())
            stValue = stValue.Replace(StringTable.LoadString130(), StringTable.LoadString308())
            stValue = stValue.Replace(Environment.NewLine, StringTable.LoadString308())
        Catch ex As Exception
        End Try
        Return stValue
    End Function

    ''' <summary>
    ''' Decrypts the licence and returns one field. The last line longer than 50 characters that
    ''' lacks LoadString309 is decrypted; if none qualifies, stValue keeps the first line as raw
    ''' text. When that leaves LoadString20, the text is split again on line feeds alone and
    ''' searched the same way. Any exception is shown to the user in a message box rather than
    ''' thrown, and the result is then LoadString20.
    ''' </summary>
    Public Function ReadEncryptedLicense(Licence As String, CodeElement As CodeElement) As String
        Try
            Dim stLines As String() = Licence.Split(Environment.NewLine)
            Dim stValue As String = stLines.First
            For Each stLine As String In stLines
                If stLine.Contains(StringTable.LoadString309()) Then Continue For
                If stLine.Length > 50 Then stValue = DecodingText(stLine)
            Next
            If stValue = StringTable.LoadString20() Then
                Dim stLinesRN As String()
                stLinesRN = Licence.Split(Chr(10))
                For Each stLine As String In stLinesRN
                    If stLine.Contains(StringTable.LoadString309()) Then Continue For
                    If stLine.Length > 50 Then stValue = DecodingText(stLine)
                Next
            End If
            ' Each Localization call passes the field marker, the number of characters from the
            ' marker's start to the value, and the text that ends the value.
            Select Case CodeElement
                Case CodeElement.GeneratedDate
                    Dim stText As String = Localization(stValue, StringTable.LoadString310(), 15, StringTable.LoadString298())
                    ' The value ends at the first LoadString311; without one the field counts as
                    ' absent and String.Empty comes back. Example: "ABC" followed by LoadString311
                    ' gives InStr 4, inPos 3 and the result "ABC".
                    Dim inPos As Integer = InStr(stText, StringTable.LoadString311(), CompareMethod.Binary) - 1
                    If inPos < 0 Then Return String.Empty
                    Return stText.Substring(0, inPos)
                Case CodeElement.Order
                    Dim stText As String = Localization(stValue, StringTable.LoadString312(), 9, StringTable.LoadString298())
                    Dim inPos As Integer = InStr(stText, StringTable.LoadString311(), CompareMethod.Binary) - 1
                    If inPos < 0 Then Return String.Empty
                    Return stText.Substring(0, inPos)
                Case CodeElement.Operation
                    Dim stText As String = Localization(stValue, StringTable.LoadString313(), 11, StringTable.LoadString298())
                    ' A value equal to LoadString20 after upper-casing is replaced by
                    ' LoadString314.
                    If stText.ToUpper = StringTable.LoadString20() Then stText = StringTable.LoadString314()
                    Return stText
                Case CodeElement.Editor
                    Dim stText As String = Localization(stValue, StringTable.LoadString290(), 7, StringTable.LoadString298())
                    ' Editor values are mapped to their canonical spelling by NormalizeLanguage.
                    Return NormalizeLanguage(stText)
                Case CodeElement.Type
                    Return Localization(stValue, StringTable.LoadString315(), 6, Environment.NewLine)
                Case CodeElement.EndValue
                    Return Localization(stValue, StringTable.LoadString283(), 5, Environment.NewLine)

                Case CodeElement.Serial
                    Dim stText As String = Localization(stValue, StringTable.LoadString288(), 8, StringTable.LoadString316())
                    ' InStrRev finds the last LoadString311 and the -1 turns its position 0-based;
                    ' if fewer than 16 characters run from it to the end, the text is cut just
                    ' before it. Example: length 20 with the separator at index 16 leaves 4, so
                    ' the first 16 characters are kept; with it at index 2, 18 remain and the
                    ' whole text is returned.
                    Dim inPos As Integer = InStrRev(stText, StringTable.LoadString311(), -1, CompareMethod.Binary) - 1
                    If inPos < 0 Then Return String.Empty
                    If stText.Length - inPos < 16 Then stText = Mid(stText, 1, inPos)
                    Return stText
                Case CodeElement.Tools
                    ' Full-line mode ignores the offset: the value starts one character after
                    ' where the first LoadString298 following the LoadString290 marker begins and
                    ' runs to the next line break. A result equal to LoadString317 after trimming
                    ' and upper-casing is replaced by the translation of LoadString318.
                    Dim stText As String = Localization(stValue, StringTable.LoadString290(), 1, StringTable.LoadString298(), True)
                    If stText.ToUpper.Trim = StringTable.LoadString317() Then stText = Translate(StringTable.LoadString318())
                    Return stText

                Case CodeElement.VersionTools
                    Return Localization(stValue, StringTable.LoadString319(), 14, Environment.NewLine)

                Case CodeElement.Number
                    Return Localization(stValue, StringTable.LoadString292(), 8, Environment.NewLine)

                Case CodeElement.MacAddress
                    Return Localization(stValue, StringTable.LoadString294(), 12, Environment.NewLine)

                Case CodeElement.Epdm
                    ' Returns LoadString20 when the decrypted text has no LoadString320 marker at
                    ' all.
                    If stValue.Contains(StringTable.LoadString320()) Then
                        Return Localization(stValue, StringTable.LoadString320(), 6, Environment.NewLine)
                    Else
                        Return StringTable.LoadString20()
                    End If

                Case CodeElement.LicenceId
                    Return Localization(stValue, StringTable.LoadString321(), 11, Environment.NewLine)

                Case CodeElement.Company
                    Return Localization(stValue, StringTable.LoadString322(), 9, Environment.NewLine)

                Case CodeElement.Reseller
                    ' Without a Reseller value the Company value is returned, and LoadString22
                    ' when that is missing too.
                    Dim stText As String = Localization(stValue, StringTable.LoadString323(), 10, Environment.NewLine)
                    If stText = StringTable.LoadString20() Then
                        Dim stLocalCompanyId As String = Localization(stValue, StringTable.LoadString322(), 9, Environment.NewLine)
                        If stLocalCompanyId <> StringTable.LoadString20() Then Return Localization(stValue, StringTable.LoadString322(), 9, Environment.NewLine) Else Return StringTable.LoadString22()
                    End If
                    Return stText
                Case CodeElement.RequestType
                    Return Localization(stValue, StringTable.LoadString324(), 12, Environment.NewLine)

                Case CodeElement.previousOrder
                    Return Localization(stValue, StringTable.LoadString325(), 15, Environment.NewLine)
            End Select
        Catch ex As Exception
            ' Because errors become a message box here, callers such as CheckEncryptedLicense can
            ' show dialogs while merely testing lines.
            System.Windows.Forms.MessageBox.Show(ex.Message, StringTable.LoadString29(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return StringTable.LoadString20()
    End Function

    ''' <summary>
    ''' Maps several spellings of a value onto one canonical string, comparing case-insensitively;
    ''' e.g. input matching LoadString326 in any case returns LoadString7. Unknown input comes back
    ''' unchanged, and Nothing or empty input gives LoadString20.
    ''' </summary>
    Friend Function NormalizeLanguage(stValue As String) As Object
        If String.IsNullOrEmpty(stValue) Then
            Return StringTable.LoadString20()
        Else
            Select Case stValue.ToUpper()
                Case StringTable.LoadString7().ToUpper, StringTable.LoadString326().ToUpper
                    Return StringTable.LoadString7()
                Case StringTable.LoadString9().ToUpper
                    Return StringTable.LoadString9()
                Case StringTable.LoadString11().ToUpper
                    Return StringTable.LoadString11()
                Case StringTable.LoadString68().ToUpper, StringTable.LoadString13().ToUpper, StringTable.LoadString26().ToUpper
                    Return StringTable.LoadString26()
                Case StringTable.LoadString15().ToUpper, StringTable.LoadString42().ToUpper
                    Return StringTable.LoadString15()
                Case Else
                    Return stValue
            End Select
        End If
    End Function

    ''' <summary>
    ''' Cuts one value out of stContent. A match is accepted only at the start of the text or after
    ''' a character with code 20 or below, such as the line breaks DecodingText restores; a match
    ''' after any other character, a space included, is taken to sit inside other text, so the
    ''' search restarts just after that match's first character. Example: in "xKEY:1", a line break,
    ''' then "KEY:2", the first KEY follows "x" (code 120) and is skipped, the second follows a line
    ''' feed (code 10) and is used.
    ''' </summary>
    Private Function Localization(ByVal stContent As String, stCode As String, intLength As Integer, stEndString As String, Optional UseFullLine As Boolean = False) As String
        Try
            If Not stContent.Contains(stCode) Then Return StringTable.LoadString20()
            Dim stBeforeValue As String
            Dim intIndex As Integer = InStr(stContent, stCode, CompareMethod.Binary)
            ' intIndex is 1-based, so intIndex - 2 is the 0-based index of the character just
            ' before the match; for a match at the very start that is -1 and no preceding
            ' character is recorded.
            If intIndex - 2 >= 0 Then stBeforeValue = stContent.Substring(intIndex - 2, 1) Else stBeforeValue = StringTable.LoadString20()
            Dim inStartPos As Integer
            Dim inEndPos As Integer
            If UseFullLine Then
                inStartPos = InStr(stContent, StringTable.LoadString290(), CompareMethod.Binary)
                inStartPos = InStr(inStartPos, stContent, StringTable.LoadString298(), CompareMethod.Binary) + 1
                inEndPos = InStr(inStartPos, stContent, Environment.NewLine, CompareMethod.Binary)
            Else
                ' Example: a marker at 1-based position 1 with intLength 4 gives inStartPos 5, so
                ' the value begins at 0-based index 4; with the end string found at position 8 the
                ' Substring takes indexes 4 to 6.
                inStartPos = InStr(stContent, stCode, CompareMethod.Binary) + intLength
                If stEndString <> StringTable.LoadString20() Then inEndPos = InStr(inStartPos, stContent, stEndString, CompareMethod.Binary)
            End If
            Dim stBasisValue As String
            ' An end string equal to LoadString20, or one not found after the start (InStr gives
            ' 0), makes the value run to the end of the text.
            If stEndString = StringTable.LoadString20() Or inEndPos = 0 Then stBasisValue = stContent.Substring(inStartPos - 1) Else stBasisValue = stContent.Substring(inStartPos - 1, inEndPos - inStartPos)
            If stBeforeValue <> StringTable.LoadString20() AndAlso Asc(stBeforeValue) > 20 Then
                stContent = stContent.Substring(intIndex)
                Return Localization(stContent, stCode, intLength, stEndString)
            End If
            Return stBasisValue
        Catch ex As Exception
        End Try
        ' Any exception, e.g. an offset reaching past the end of the text, gives LoadString20.
        Return StringTable.LoadString20()
    End Function

    ''' <summary>
    ''' A licence counts as readable when decryption yields an Editor field other than LoadString20;
    ''' each call decrypts the whole text again.
    ''' </summary>
    Public Function CheckEncryptedLicense(Licence As String) As Boolean
        Return ReadEncryptedLicense(Licence, CodeElement.Editor) <> StringTable.LoadString20()
    End Function

    ''' <summary>
    ''' Collects every line of the file that decodes as a licence, so one file may give several. The
    ''' early exit needs both conditions, so a file without LoadString45 is still scanned when it
    ''' has 50 or more characters. Lines are split as in ReadEncryptedLicense and, only if none
    ''' validate, split again on line feeds alone. An IOException is re-thrown to the caller; any
    ''' other error returns what was collected so far.
    ''' </summary>
    Public Function GetEncryptedLicensesFromFile(PathName As String) As List(Of String)
        Dim stLicences As New List(Of String)
        Try
            If Not File.Exists(PathName) Then Return New List(Of String)
            Dim oReader As New StreamReader(PathName, Encoding.Default)
            Dim stContent As String = oReader.ReadToEnd()
            Dim boValid As Boolean
            If Not stContent.ToUpper.Contains(StringTable.LoadString45()) AndAlso Len(stContent) < 50 Then
                oReader.Close()
                oReader.Dispose()
                Return New List(Of String)

            End If
            Dim stLines As String() = stContent.Split(Environment.NewLine)
            For Each Line As String In stLines
                If Line.Contains(StringTable.LoadString309()) Then Continue For
                If Len(Line) > 50 AndAlso CheckEncryptedLicense(Line) Then
                    boValid = True
                    stLicences.Add(Line)
                End If
            Next
            If boValid = False Then
                Dim stLinesRN As String()
                stLinesRN = stContent.Split(Chr(10))
                For Each Line As String In stLinesRN
                    If Line.Contains(StringTable.LoadString309()) Then Continue For
                    If Len(Line) > 50 AndAlso CheckEncryptedLicense(Line) Then
                        boValid = True
                        stLicences.Add(Line)
                    End If
                Next
            End If
            oReader.Close()
            oReader.Dispose()
        Catch ex As IOException
            Throw ex
        Catch ex As Exception
            Dim stMessage As String = ex.Message
        End Try
        Return stLicences

    End Function

    ''' <summary>
    ''' Prefers the user key and falls back to the machine key when the user value is empty or
    ''' shorter than 16 characters. After LoadString27 characters are removed, the first 16 are
    ''' returned unless Long24Digits is True; a shorter result makes Substring throw, and
    ''' String.Empty comes back as for any other error.
    ''' </summary>
    Public Function GetSolidWorksSerial(Long24Digits As Boolean) As String
        Try
            Dim stLicSW As String = String.Empty
            Dim oReg As RegistryKey = Registry.CurrentUser.OpenSubKey(StringTable.LoadString327(), False)
            If oReg IsNot Nothing Then stLicSW = oReg.GetValue(StringTable.LoadString328(), String.Empty)
            If Not stLicSW.Any OrElse stLicSW.Length < 16 Then
                oReg = Registry.LocalMachine.OpenSubKey(StringTable.LoadString327(), False)
                If oReg IsNot Nothing Then stLicSW = oReg.GetValue(StringTable.LoadString328(), String.Empty)
            End If
            stLicSW = stLicSW.Replace(StringTable.LoadString27(), String.Empty)
            If Long24Digits = False Then stLicSW = stLicSW.Substring(0, 16)
            Return stLicSW
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Adds 1992 to a major file version, e.g. 29 gives 2021.
    ''' </summary>
    Public Function ConvertUserVersion(inMajorVersion As Integer) As Integer
        Return inMajorVersion + 1992
    End Function
    ''' <summary>
    ''' Replaces three separator strings with LoadString329, splits the text on the letter A, joins
    ''' all parts but the last as they are and puts the current decimal separator before the last
    ''' part. Example: parts "1", "234" and "5" become 1234, the separator and 5, i.e. 1234.5.
    ''' Failure returns -1 with blIsnumeric False, so callers must check the flag, since -1 is also
    ''' a valid parsed value.
    ''' </summary>
    Public Function ConvertStrToDbl(ByVal stValue As String, Optional ByRef oLog As StreamWriter = Nothing, Optional ByRef blIsnumeric As Boolean = True) As Double
        Try
            Dim stRaw As String = StringTable.LoadString20()
            Dim stFinalValue As String
            stFinalValue = stValue.Replace(StringTable.LoadString27(), StringTable.LoadString329())
            stFinalValue = stFinalValue.Replace(StringTable.LoadString242(), StringTable.LoadString329())
            stFinalValue = stFinalValue.Replace(StringTable.LoadString330(), StringTable.LoadString329())
            If stFinalValue.Contains(StringTable.LoadString329()) = False Then stFinalValue = stFinalValue & StringTable.LoadString329()
            Dim inCounter As Integer
            Dim stValueSplit As String() = stFinalValue.Split("A"c)

            For inCounter = 0 To stValueSplit.Length - 1
                If inCounter = stValueSplit.Length - 1 Then
                    stRaw = stRaw & GetCurrencyDecimalSeparator() & stValueSplit(inCounter)
                Else
                    stRaw = stRaw & stValueSplit(inCounter)
                End If
            Next
            Dim Value As Double
            If Double.TryParse(stRaw, Value) Then
                blIsnumeric = True
                Return CDbl(Value)
            Else
                blIsnumeric = False
                Return CDbl(-1)
            End If

        Catch ex As Exception
            blIsnumeric = False
            Return CDbl(-1)
        End Try
    End Function

    ''' <summary>
    ''' With matching processes running, the highest major file version among them is used, never
    ''' below 20, and converted with ConvertUserVersion, so the result is at least 2012. Otherwise
    ''' the highest four-digit suffix among the registry keys is used, also never below 2012. Any
    ''' failure, such as MainModule being refused for another process or a missing key, returns
    ''' 2012.
    ''' </summary>
    Public Function GetSolidWorksVersion() As Integer
        Dim inMajorSolidWorks As Integer
        inMajorSolidWorks = 20
        Dim oReg As RegistryKey
        Try
            Dim oSollidWorksProducts As Process() = Process.GetProcessesByName(StringTable.LoadString331())
            If oSollidWorksProducts.Length > 0 Then
                For Each oProcess As Process In oSollidWorksProducts
                    Dim versionInfo As FileVersionInfo = oProcess.MainModule.FileVersionInfo
                    If inMajorSolidWorks < versionInfo.FileMajorPart Then inMajorSolidWorks = versionInfo.FileMajorPart
                Next
                Return ConvertUserVersion(inMajorSolidWorks)
            Else
                Dim inDefaultVersion As Integer
                oReg = Registry.LocalMachine.OpenSubKey(StringTable.LoadString277(), False)
                inDefaultVersion = 2012
                Dim stTypeVersion As String() = oReg.GetSubKeyNames()
                For Each strKey As String In stTypeVersion
                    If strKey.ToUpper.Contains(StringTable.LoadString278()) AndAlso IsNumeric(Right(strKey, 4)) AndAlso inDefaultVersion < CInt(Right(strKey, 4)) Then
                        inDefaultVersion = CInt(Right(strKey, 4))
                    End If
                Next
                Return inDefaultVersion
            End If
        Catch ex As Exception
        End Try
        Return 2012
    End Function

    ''' <summary>
    ''' Returns one entry per network adapter, its address text with LoadString34 removed, plus the
    ''' hashed value from GetMainMacAddress as the last entry; adapters without a hardware address
    ''' still add an empty entry. Any error returns a one-element array holding LoadString332.
    ''' </summary>
    Public Function GetMacAddress() As String()
        Try
            Dim MacList As New List(Of String)
            Dim niArray As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces
            For Each Adapter As NetworkInterface In niArray
                MacList.Add(Adapter.GetPhysicalAddress().ToString().Replace(StringTable.LoadString34(), StringTable.LoadString20()))
            Next
            MacList.Add(GetMainMacAddress())
            Return MacList.ToArray
        Catch ex As Exception
        End Try
        Return {StringTable.LoadString332()}
    End Function

    ''' <summary>
    ''' Hashes the UTF-8 bytes of the input with MD5 and concatenates the 16 hash bytes, each
    ''' formatted with LoadString333.
    ''' </summary>
    Public Shared Function MD5Hash(input As String) As String
        Dim sb As New StringBuilder()
        Dim md5 = New MD5CryptoServiceProvider(),
        bmd5 = md5.ComputeHash(New UTF8Encoding().GetBytes(input))
        For i As Integer = 0 To bmd5.Length - 1
            sb.Append(bmd5(i).ToString(StringTable.LoadString333()))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Derives a 12-character identifier from the machine name, the user domain and the
    ''' LoadString334 environment variable, so it stays the same while those stay the same; it isn't
    ''' read from any adapter.
    ''' </summary>
    Public Function GetMainMacAddress() As String
        Try
            Return Left(MD5Hash(My.Computer.Name & System.Environment.UserDomainName & System.Environment.GetEnvironmentVariable(StringTable.LoadString334())), 12)
        Catch ex As Exception

        End Try
        Return StringTable.LoadString332()
    End Function

#End Region

#Region "ActivateUC"

    ''' <summary>
    ''' The text is encoded as UTF-8 before Base64; a Nothing input throws inside and LoadString20
    ''' is returned.
    ''' </summary>
    Public Function EncodeToBase64(Text As String) As String
        Try
            Return Convert.ToBase64String(Encoding.UTF8.GetBytes(Text))
        Catch ex As Exception
        End Try
        Return StringTable.LoadString20()
    End Function

    ''' <summary>
    ''' Malformed Base64 leaves stLicence at LoadString20, so a failure and a decoded value equal to
    ''' LoadString20 look the same to the caller.
    ''' </summary>
    Public Function DecodeFromBase64(EncodedText As String) As String
        Dim stLicence As String = StringTable.LoadString20()
        Try
            Dim bytes As Byte() = Convert.FromBase64String(EncodedText)
            stLicence = Encoding.UTF8.GetString(bytes)

        Catch ex As Exception
        End Try
        Return stLicence
    End Function
#End Region

#Region "Settings"

    ''' <summary>
    ''' Writes one value into the application's settings XML and saves the whole file on each call.
    ''' A missing or unparsable file is replaced by a new document with root LoadString336 and an
    ''' attribute naming the application, so a damaged file loses its earlier settings. Key and Name
    ''' serve both as XPath and as element names, so they must be valid XML names, otherwise the
    ''' call throws and returns False. Writes go to the per-user folder only.
    ''' </summary>
    Public Function SaveSetting(ApplicationName As String, Key As String, Name As String, Value As String) As Boolean
        Dim oItemNodeRoot As Xml.XmlNode
        Dim stPathXml As String = Path.Combine(GetSettingFolder(ApplicationName), StringTable.LoadString335())
        Try
            Dim oXmlDoc As New Xml.XmlDocument
            Dim oRootNode As Xml.XmlNode
            Dim boEmptyDocument As Boolean = False
            If File.Exists(stPathXml) Then
                Try
                    oXmlDoc.Load(stPathXml)
                    oItemNodeRoot = oXmlDoc.DocumentElement
                Catch ex As Exception
                    boEmptyDocument = True
                End Try
            Else
                boEmptyDocument = True
            End If
            If boEmptyDocument = True Then
                oItemNodeRoot = oXmlDoc.CreateNode(Xml.XmlNodeType.Element, StringTable.LoadString336(), StringTable.LoadString20())
                oXmlDoc.AppendChild(oItemNodeRoot)
                Dim oItemAttribute As Xml.XmlAttribute = oXmlDoc.CreateAttribute(StringTable.LoadString337())
                oItemAttribute.Value = StringTable.LoadString338() & ApplicationName
                oItemNodeRoot.Attributes.Append(oItemAttribute)
            End If
            ' A Key equal to LoadString20 puts the value directly under the root; any other Key
            ' gets its own child element, created on first use.
            If Key <> StringTable.LoadString20() Then
                oRootNode = oItemNodeRoot.SelectSingleNode(Key)
                If oRootNode Is Nothing Then
                    oRootNode = oXmlDoc.CreateNode(Xml.XmlNodeType.Element, Key, StringTable.LoadString20())
                    oItemNodeRoot.AppendChild(oRootNode)
                End If
            Else
                oRootNode = oItemNodeRoot
            End If
            Dim oNode As Xml.XmlNode = oRootNode.SelectSingleNode(Name)
            If oNode Is Nothing Then
                oNode = oXmlDoc.CreateNode(Xml.XmlNodeType.Element, Name, StringTable.LoadString20())
                oRootNode.AppendChild(oNode)
            End If
            ' Known folder paths in the value are stored as tokens; GetSetting turns them back
            ' into this machine's paths.
            oNode.InnerText = ReplacePathToSpecialFolder(Value)
            oXmlDoc.Save(stPathXml)
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns the caller's default Value when the file, the key element or the name element is
    ''' missing, and on any error such as malformed XML. AllUser reads from the common data folder,
    ''' which SaveSetting does not write to.
    ''' </summary>
    Public Function GetSetting(ApplicationName As String, Key As String, Name As String, Optional Value As String = "", Optional AllUser As Boolean = False) As String
        Try
            Dim stPathXml As String = Path.Combine(GetSettingFolder(ApplicationName, AllUser), StringTable.LoadString335())
            Dim oItemNodeRoot As Xml.XmlNode
            Dim oXmlDoc As New Xml.XmlDocument
            If File.Exists(stPathXml) Then
                oXmlDoc.Load(stPathXml)
                oItemNodeRoot = oXmlDoc.DocumentElement
            Else
                Return Value
            End If
            Dim oItemNode As Xml.XmlNode
            If Key <> StringTable.LoadString20() Then
                oItemNode = oItemNodeRoot.SelectSingleNode(Key)
                If oItemNode Is Nothing Then Return Value
            Else
                oItemNode = oItemNodeRoot
            End If
            Dim oNode As Xml.XmlNode = oItemNode.SelectSingleNode(Name)
            If oNode Is Nothing Then
                Return Value
            Else
                Value = oNode.InnerText
                Return ReplaceSpecialFolderToPath(Value)
            End If
        Catch ex As Exception
        End Try
        Return Value
    End Function

    ''' <summary>
    ''' Replaces each existing special-folder path in stPath with the folder's upper-cased enum name
    ''' between two LoadString339 tokens. Folders are handled in enum value order and Replace is
    ''' case-sensitive; e.g. Desktop (0) is handled before UserProfile (40), so a desktop path gets
    ''' the Desktop token rather than the UserProfile token plus a remainder. Enum values that give
    ''' an empty or missing folder fail the Directory.Exists test and are skipped.
    ''' </summary>
    Public Function ReplacePathToSpecialFolder(stPath As String) As String
        Try
            For Each inDir As Integer In [Enum].GetValues(GetType(Environment.SpecialFolder))
                Dim stFolderCode As String = [Enum].GetName(GetType(Environment.SpecialFolder), inDir)
                If Directory.Exists(Environment.GetFolderPath(inDir)) Then stPath = stPath.Replace(Environment.GetFolderPath(inDir), StringTable.LoadString339() & stFolderCode.ToUpper & StringTable.LoadString339())
            Next
            Return stPath
        Catch ex As Exception
        End Try
        Return stPath
    End Function

    ''' <summary>
    ''' Reverses ReplacePathToSpecialFolder for folders that exist on this machine; a token whose
    ''' folder is missing here stays in the text unchanged.
    ''' </summary>
    Public Function ReplaceSpecialFolderToPath(stPath As String) As String
        Try
            For Each intDir As Integer In [Enum].GetValues(GetType(Environment.SpecialFolder))
                Dim stFolderCode As String = [Enum].GetName(GetType(Environment.SpecialFolder), intDir)
                If Directory.Exists(Environment.GetFolderPath(intDir)) Then stPath = stPath.Replace(StringTable.LoadString339() & stFolderCode.ToUpper & StringTable.LoadString339(), Environment.GetFolderPath(intDir))
            Next
            Return stPath
        Catch ex As Exception
        End Try
        Return stPath
    End Function

    ''' <summary>
    ''' The state is stored as its numeric enum value and read back with CInt in GetWindowState.
    ''' Position, size and Topmost are saved only while the window is Normal, so closing a maximized
    ''' window keeps its last normal geometry.
    ''' </summary>
    Public Function SaveWindowState(oWindow As System.Windows.Window, stProductName As String) As Boolean
        Try
            SaveSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString341(), oWindow.WindowState)
            If oWindow.WindowState = System.Windows.WindowState.Normal Then
                SaveSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString342(), oWindow.Top)
                SaveSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString343(), oWindow.Left)
                SaveSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString344(), oWindow.Width)
                SaveSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString345(), oWindow.Height)
                SaveSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString346(), oWindow.Topmost)
            End If
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Restores size, Topmost and position from the settings and then keeps the window on a screen.
    ''' Maximized and Minimized become Normal, so a restored window opens in the normal state. When
    ''' no position is stored, Top and Left default to centring on the primary working area using
    ''' the Width and Height just restored.
    ''' </summary>
    Public Function GetWindowState(oWindow As System.Windows.Window, stProductName As String) As Boolean
        Try
            ' Manual sizing stops WPF from resizing the window to its content after Width and
            ' Height are set below.
            oWindow.SizeToContent = System.Windows.SizeToContent.Manual
            oWindow.WindowState = CInt(GetSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString341(), oWindow.WindowState))
            If oWindow.WindowState = System.Windows.WindowState.Maximized Or oWindow.WindowState = System.Windows.WindowState.Minimized Then oWindow.WindowState = System.Windows.WindowState.Normal
            If oWindow.WindowState = System.Windows.WindowState.Normal Then
                oWindow.Width = CInt(GetSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString344(), oWindow.Width))
                oWindow.Height = CInt(GetSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString345(), oWindow.Height))
                oWindow.Topmost = CBool(GetSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString346(), oWindow.Topmost))
                oWindow.Top = CInt(GetSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString342(), (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - oWindow.Height) / 2))
                oWindow.Left = CInt(GetSetting(stProductName, StringTable.LoadString340(), oWindow.Name & StringTable.LoadString343(), (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - oWindow.Width) / 2))
            End If
            Dim oWorkingScreen As System.Windows.Forms.Screen = System.Windows.Forms.Screen.PrimaryScreen

            If System.Windows.Forms.Screen.AllScreens.Length = 1 Then

                If oWindow.Left < oWorkingScreen.WorkingArea.Left Then oWindow.Left = oWorkingScreen.WorkingArea.Left
                If oWindow.Top < oWorkingScreen.WorkingArea.Top Then oWindow.Top = oWorkingScreen.WorkingArea.Top

                ' With a single screen the window is clamped into the primary working area.
                ' Example: working area from left 0 with width 1920, window width 800 and saved
                ' Left 1500 overflow (2300 > 1920), so Left becomes 1120.
                If oWindow.Left + oWindow.Width > oWorkingScreen.WorkingArea.Left + oWorkingScreen.WorkingArea.Width Then oWindow.Left = oWorkingScreen.WorkingArea.Left + oWorkingScreen.WorkingArea.Width - oWindow.Width
                If oWindow.Top + oWindow.Height > oWorkingScreen.WorkingArea.Top + oWorkingScreen.WorkingArea.Height Then oWindow.Top = oWorkingScreen.WorkingArea.Top + oWorkingScreen.WorkingArea.Height - oWindow.Height
            Else
                ' With several screens only the top-left corner is tested against each screen's
                ' full bounds; if no screen holds it, the window is centred using the primary
                ' screen's bounds.
                Dim boScreenIsOk As Boolean = False
                For Each oScreen As System.Windows.Forms.Screen In System.Windows.Forms.Screen.AllScreens
                    If oScreen.Bounds.Contains(New System.Drawing.Point(CInt(oWindow.Left), CInt(oWindow.Top))) Then boScreenIsOk = True
                Next
                If boScreenIsOk = False Then
                    oWindow.Left = (oWorkingScreen.Bounds.Width - oWindow.Width) / 2
                    oWindow.Top = (oWorkingScreen.Bounds.Height - oWindow.Height) / 2
                End If
            End If
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Opens a new log in a LoadString347 folder under temp, named from the LoadString348 format
    ''' with the name, date and time, with some characters of date and time replaced; if that file
    ''' exists, a counter in the LoadString351 format is raised until the name is free. Any open log
    ''' is closed first, so one instance writes one log at a time.
    ''' </summary>
    Public Sub CreateLogFile(_Name As String)
        Dim stLogFolder As String = Path.Combine(Path.GetTempPath(), StringTable.LoadString347())
        If Directory.Exists(stLogFolder) = False Then My.Computer.FileSystem.CreateDirectory(stLogFolder)
        Dim stLogFileName As String = String.Format(StringTable.LoadString348(), _Name, DateAndTime.Now.ToShortDateString.Replace(StringTable.LoadString349(), StringTable.LoadString34()), DateAndTime.Now.ToLongTimeString.Replace(StringTable.LoadString350(), StringTable.LoadString242()))
        Dim inIncrement As Integer = 0
        While File.Exists(Path.Combine(stLogFolder, stLogFileName))
            inIncrement += 1
            stLogFileName = String.Format(StringTable.LoadString351(), _Name, DateAndTime.Now.ToShortDateString.Replace(StringTable.LoadString349(), StringTable.LoadString34()), DateAndTime.Now.ToLongTimeString.Replace(StringTable.LoadString350(), StringTable.LoadString242()), inIncrement)
        End While
        If oLogWriter IsNot Nothing Then oLogWriter.Close()
        oLogWriter = New StreamWriter(Path.Combine(stLogFolder, stLogFileName))
        oLogWriter.WriteLine(String.Format(StringTable.LoadString352(), _Name))
        oLogWriter.WriteLine(String.Empty)
        oLogWriter.AutoFlush = True
    End Sub
    ''' <summary>
    ''' Needs an open log; without one the first WriteLine throws. Afterwards oLogWriter is Nothing,
    ''' so WriteLog does nothing until CreateLogFile runs again.
    ''' </summary>
    Public Sub CloseLogFile()
        oLogWriter.WriteLine(StringTable.LoadString353())
        oLogWriter.Flush()
        oLogWriter.Close()
        oLogWriter.Dispose()
        oLogWriter = Nothing
    End Sub
    ''' <summary>
    ''' Without an open log the call does nothing; otherwise the message is wrapped in the format
    ''' for its level and flushed.
    ''' </summary>
    Public Sub WriteLog(_Text As String, Optional Level As LogLevel = LogLevel.Info)
        If oLogWriter IsNot Nothing Then
            Select Case Level
                Case LogLevel.Info
                    oLogWriter.WriteLine(String.Format(StringTable.LoadString354(), _Text))
                Case LogLevel.Warn
                    oLogWriter.WriteLine(String.Format(StringTable.LoadString355(), _Text))
                Case LogLevel.Err
                    oLogWriter.WriteLine(String.Format(StringTable.LoadString356(), _Text))
            End Select
            oLogWriter.Flush()
        End If
    End Sub
    ''' <summary>
    ''' Returns, creating it if needed, the LoadString357-prefixed folder for the application under
    ''' LocalApplicationData, or under CommonApplicationData when AllUsers is True. On any exception
    ''' the temp folder is returned instead, so settings may then land there.
    ''' </summary>
    Public Function GetSettingFolder(ApplicationName As String, Optional AllUsers As Boolean = False) As String
        Try
            Dim stPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            If AllUsers Then stPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            stPath = Path.Combine(stPath, StringTable.LoadString357() & ApplicationName)
            If Not Directory.Exists(stPath) Then CreateDirectory(stPath)
            Return stPath
        Catch ex As Exception
        End Try
        Return My.Computer.FileSystem.SpecialDirectories.Temp
    End Function

    ''' <summary>
    ''' Builds the folder level by level from the segments between backslashes and reports whether
    ''' the full path exists at the end. A path without LoadString358 is refused with False, and a
    ''' segment ending in LoadString350 gets LoadString358 appended before being combined.
    ''' </summary>
    Public Function CreateDirectory(PathFolder As String) As Boolean
        Try
            If Not PathFolder.Contains(StringTable.LoadString358()) Then Return False
            Dim stLev As String() = PathFolder.Split("\"c)
            Dim stValue As String = StringTable.LoadString20()
            For Each stLevel As String In stLev
                If Right(stLevel, 1) = StringTable.LoadString350() Then stLevel &= StringTable.LoadString358()
                stValue = Path.Combine(stValue, stLevel)
                If Not Directory.Exists(stValue) Then Directory.CreateDirectory(stValue)
            Next
            Return Directory.Exists(PathFolder)
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Overwrites the file; every error, an invalid path included, is swallowed without notice.
    ''' </summary>
    Public Sub SaveFile(stFileName As String, stValues As String)
        Try
            Dim SWoutputsr As StreamWriter = New StreamWriter(stFileName, False)
            SWoutputsr.Write(stValues)
            SWoutputsr.Flush()
            SWoutputsr.Close()
            SWoutputsr.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    Public Function CheckFolderAccessRights(PathFolder As String, Optional ByRef stComment As String = "") As Boolean
        Dim boHasWriteRights As Boolean = False
        Return boHasWriteRights
    End Function

#End Region

#Region "Translate"

    ''' <summary>
    ''' Loads the translations from a file when PathXml exists, otherwise from an embedded resource
    ''' of that name in the executing assembly. The shared document is replaced, not merged, and
    ''' True means the loaded document has at least one child node.
    ''' </summary>
    Public Function LoadNLS(PathXml As String) As Boolean
        Try
            If File.Exists(PathXml) Then
                oNlsDocument.Load(PathXml)
            Else
                Dim oStream As Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(PathXml)
                If oStream Is Nothing Then Return False
                oNlsDocument.Load(oStream)
            End If
            Return oNlsDocument.HasChildNodes
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Writes a template translation file for the control's window: one entry per named control
    ''' found by GetTranslateObject, its current text as default, then 20 numbered entries from the
    ''' LoadString361 format with LoadString27 as text. Names already present are skipped by
    ''' AddTanslation, an existing file at stPath is overwritten, and errors are swallowed.
    ''' </summary>
    Public Sub CreateXmlTraductions(oControl As System.Windows.DependencyObject, stPath As String)
        Try
            Dim oWindows As System.Windows.Window = GetParentWindowControl(oControl)
            Dim oListTraductions As New List(Of TranslateObject)
            GetTranslateObject(oControl, oListTraductions, oWindows)
            Dim oDoc As New Xml.XmlDocument
            Dim oRoot As Xml.XmlNode = oDoc.CreateNode(Xml.XmlNodeType.Element, StringTable.LoadString359(), StringTable.LoadString20())
            Dim oRes As Xml.XmlNode = oDoc.CreateNode(Xml.XmlNodeType.Element, StringTable.LoadString360(), StringTable.LoadString20())
            oDoc.AppendChild(oRoot)
            oRoot.AppendChild(oRes)
            For Each oTranslate As TranslateObject In oListTraductions
                AddTanslation(oRes, oTranslate.FullName, oTranslate.Text)
            Next
            For intCount As Integer = 1 To 20
                AddTanslation(oRes, Format(intCount, StringTable.LoadString361()), StringTable.LoadString27())
            Next
            oDoc.Save(stPath)
            oDoc = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the language from the newest of up to six yearly settings files, current year first
    ''' and then five years back; the code element's text indexes the comma-separated LoadString366
    ''' list, e.g. "2" selects its third entry. A broken file or an out-of-range index returns
    ''' LoadString367 at once without trying older years. With no such file the system culture is
    ''' used, keeping five known codes and mapping any other to LoadString367.
    ''' </summary>
    Public Function GetLangageWindows() As String
        Try
            Dim stFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), StringTable.LoadString362())
            If Directory.Exists(stFolder) Then
                Try
                    For inRound As Integer = 0 To 5
                        Dim inYear As Integer = Now.Year - inRound
                        Dim stPathFile As String = Path.Combine(stFolder, String.Format(StringTable.LoadString363(), inYear))
                        If File.Exists(stPathFile) Then
                            Dim oXmlDocument As New Xml.XmlDocument
                            oXmlDocument.Load(stPathFile)
                            Dim oRootElement As Xml.XmlElement = oXmlDocument.DocumentElement
                            Dim oNameValue As Xml.XmlElement = oRootElement.GetElementsByTagName(StringTable.LoadString364())(0)
                            Dim oCodeValue As Xml.XmlElement = oRootElement.GetElementsByTagName(StringTable.LoadString365())(0)
                            Return StringTable.LoadString366().Split(","c)(CInt(oCodeValue.InnerText))
                        End If
                    Next
                Catch ex As Exception
                    Return StringTable.LoadString367()
                End Try
            End If
            Select Case System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName
                Case StringTable.LoadString193()
                    Return StringTable.LoadString193()
                Case StringTable.LoadString367()
                    Return StringTable.LoadString367()
                Case StringTable.LoadString62()
                    Return StringTable.LoadString62()
                Case StringTable.LoadString368()
                    Return StringTable.LoadString368()
                Case StringTable.LoadString369()
                    Return StringTable.LoadString369()
                Case Else
                    Return StringTable.LoadString367()
            End Select
        Catch ex As Exception
        End Try
        Return StringTable.LoadString367()
    End Function

    ''' <summary>
    ''' Collects the named controls under oControl and sets each one's text from Translate, matching
    ''' by exact type name, so subclasses are left alone. TextBlocks and TextBoxes tagged
    ''' LoadString376 keep their text, and a TextBox also keeps it when the translation is
    ''' LoadString20, whereas buttons, labels, check boxes and column headers take the result even
    ''' for a missing key. An error stops the remaining updates silently.
    ''' </summary>
    Public Sub TranslateWindow(ByRef oControl As System.Windows.DependencyObject, Optional oWindows As System.Windows.Window = Nothing)
        Try
            If oWindows Is Nothing Then oWindows = GetParentWindowControl(oControl)
            Dim oListTranslations As New List(Of TranslateObject)
            GetTranslateObject(oControl, oListTranslations, oWindows)
            For Each oTraduction As TranslateObject In oListTranslations

                Select Case oTraduction.Control.GetType.Name
                    Case StringTable.LoadString370()
                        Dim oTextBlock As System.Windows.Controls.TextBlock = CType(oTraduction.Control, System.Windows.Controls.TextBlock)
                        If Not oTextBlock.Tag = StringTable.LoadString376() Then oTextBlock.Text = Translate(oTraduction.FullName)

                    Case StringTable.LoadString371()
                        CType(oTraduction.Control, System.Windows.Controls.Button).Content = Translate(oTraduction.FullName)

                    Case StringTable.LoadString372()
                        CType(oTraduction.Control, System.Windows.Controls.Label).Content = Translate(oTraduction.FullName)

                    Case StringTable.LoadString373()
                        CType(oTraduction.Control, System.Windows.Controls.CheckBox).Content = Translate(oTraduction.FullName)

                    Case StringTable.LoadString374()
                        CType(oTraduction.Control, System.Windows.Controls.GridViewColumn).Header = Translate(oTraduction.FullName)

                    Case StringTable.LoadString375()
                        Dim oTxtBox As System.Windows.Controls.TextBox = CType(oTraduction.Control, System.Windows.Controls.TextBox)
                        Dim stValue As String = Translate(oTraduction.FullName)
                        If Not oTxtBox.Tag = StringTable.LoadString376() Then
                            If Not stValue = StringTable.LoadString20() Then oTxtBox.Text = stValue
                        End If
                End Select
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up TagName for the current language with an XPath built from LoadString377, the tag,
    ''' LoadString378 and TwoLetterLanguage. With _Fields the text is used as a String.Format
    ''' pattern; a pattern needing more fields than given throws and LoadString20 comes back, as it
    ''' does for a missing node or a tag that breaks the XPath.
    ''' </summary>
    Public Function Translate(TagName As String, Optional _Fields As String() = Nothing) As String
        If oNlsDocument Is Nothing Then Return StringTable.LoadString20()
        Try
            Dim oNode As Xml.XmlNode = oNlsDocument.SelectSingleNode(StringTable.LoadString377() & TagName & StringTable.LoadString378() & TwoLetterLanguage)
            If oNode Is Nothing Then Return StringTable.LoadString20()
            Dim stValue As String = oNode.InnerText
            If _Fields IsNot Nothing Then stValue = String.Format(stValue, _Fields)
            Return stValue
        Catch ex As Exception

        End Try
        Return StringTable.LoadString20()
    End Function

    ''' <summary>
    ''' Fields follow the blue, green, red, alpha byte order of one pixel in a 32-bit BGRA buffer.
    ''' </summary>
    Private Structure PixelChannels
        Dim Blue As Byte
        Dim Green As Byte
        Dim Red As Byte
        Dim Alpha As Byte
    End Structure

    ''' <summary>
    ''' Adds one entry under oNode unless one with that name already exists. The entry has three
    ''' children named LoadString62, LoadString367 and LoadString193, three of the codes
    ''' GetLangageWindows can return; only the first gets the default text, the other two get
    ''' LoadString27.
    ''' </summary>
    Private Sub AddTanslation(ByRef oNode As Xml.XmlNode, stName As String, stDefaultText As String)
        Try
            Dim oDoc As Xml.XmlDocument = oNode.OwnerDocument
            If oNode.SelectSingleNode(StringTable.LoadString379() & stName & StringTable.LoadString380()) IsNot Nothing Then Return
            Dim oItemNodeRoot As Xml.XmlElement = oDoc.CreateElement(StringTable.LoadString381())
            Dim oConnodeEN As Xml.XmlElement = oDoc.CreateElement(StringTable.LoadString62())
            Dim oConnodeDE As Xml.XmlElement = oDoc.CreateElement(StringTable.LoadString367())
            Dim oConnodeIT As Xml.XmlElement = oDoc.CreateElement(StringTable.LoadString193())
            Dim oAttrib As Xml.XmlAttribute = oDoc.CreateAttribute(StringTable.LoadString372())
            oAttrib.Value = stName
            oItemNodeRoot.Attributes.Append(oAttrib)
            oItemNodeRoot.AppendChild(oConnodeEN)
            oItemNodeRoot.AppendChild(oConnodeDE)
            oItemNodeRoot.AppendChild(oConnodeIT)
            oConnodeEN.InnerText = stDefaultText
            oConnodeDE.InnerText = StringTable.LoadString27()
            oConnodeIT.InnerText = StringTable.LoadString27()
            oNode.AppendChild(oItemNodeRoot)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the control itself or its nearest visual ancestor whose immediate base type is named
    ''' LoadString382; only the direct base type is compared, not deeper ancestry. When no ancestor
    ''' matches, the walk reaches Nothing, the following GetType call throws and the Catch returns
    ''' Nothing.
    ''' </summary>
    Private Function GetParentWindowControl(ByRef oControl As System.Windows.DependencyObject) As System.Windows.Window
        If oControl Is Nothing Then Return Nothing
        Try
            If oControl.GetType.BaseType.Name = StringTable.LoadString382() Then Return CType(oControl, System.Windows.Window)
            Dim oObj As System.Windows.DependencyObject = oControl
            Do
                oObj = System.Windows.Media.VisualTreeHelper.GetParent(oObj)
                If oObj.GetType.BaseType.Name = StringTable.LoadString382() Then Return CType(oObj, System.Windows.Window)
            Loop While oObj IsNot Nothing
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks the visual tree depth first, recursing into every child, collected ones included, and
    ''' adds named TextBlocks, TextBoxes, Buttons, CheckBoxes, Labels and the GridView columns of
    ''' named ListViews. Keys come from LoadString384, LoadString385 or, for columns, LoadString386
    ''' with the column index, each including the window name. Content that isn't a String fails the
    ''' cast; the Catch then shows the exception and the rest of that level is skipped.
    ''' </summary>
    Private Sub GetTranslateObject(ByRef oControl As System.Windows.DependencyObject, ByRef oLst As List(Of TranslateObject), oWindows As System.Windows.Window)

        Try
            Dim inLength As Integer = System.Windows.Media.VisualTreeHelper.GetChildrenCount(oControl) - 1
            For i As Integer = 0 To inLength
                Dim oChild As System.Windows.DependencyObject = System.Windows.Media.VisualTreeHelper.GetChild(oControl, i)
                Dim oTranslateObj As New TranslateObject
                Select Case oChild.GetType.Name
                    Case StringTable.LoadString370()
                        Dim oTextBlock As System.Windows.Controls.TextBlock = CType(oChild, System.Windows.Controls.TextBlock)
                        oTranslateObj.FullName = String.Format(StringTable.LoadString384(), oWindows.Name, oTextBlock.Name)
                        oTranslateObj.Text = oTextBlock.Text
                        oTranslateObj.Control = oChild
                        If Not oTextBlock.Name = StringTable.LoadString20() Then oLst.Add(oTranslateObj)

                    Case StringTable.LoadString375()
                        Dim oTextBox As System.Windows.Controls.TextBox = CType(oChild, System.Windows.Controls.TextBox)
                        oTranslateObj.FullName = String.Format(StringTable.LoadString384(), oWindows.Name, oTextBox.Name)
                        oTranslateObj.Text = oTextBox.Text
                        oTranslateObj.Control = oChild
                        If Not oTextBox.Name = StringTable.LoadString20() Then oLst.Add(oTranslateObj)

                    Case StringTable.LoadString371()
                        Dim oButton As System.Windows.Controls.Button = CType(oChild, System.Windows.Controls.Button)
                        oTranslateObj.FullName = String.Format(StringTable.LoadString385(), oWindows.Name, oButton.Name)
                        oTranslateObj.Text = CType(oButton.Content, String)
                        oTranslateObj.Control = oChild
                        If Not oButton.Name = StringTable.LoadString20() Then oLst.Add(oTranslateObj)

                    Case StringTable.LoadString373()
                        Dim oCheckBox As System.Windows.Controls.CheckBox = CType(oChild, System.Windows.Controls.CheckBox)
                        oTranslateObj.FullName = String.Format(StringTable.LoadString385(), oWindows.Name, oCheckBox.Name)
                        oTranslateObj.Text = CType(oCheckBox.Content, String)
                        oTranslateObj.Control = oChild
                        If Not oCheckBox.Name = StringTable.LoadString20() Then oLst.Add(oTranslateObj)

                    Case StringTable.LoadString372()
                        Dim oLabel As System.Windows.Controls.Label = CType(oChild, System.Windows.Controls.Label)
                        oTranslateObj.FullName = String.Format(StringTable.LoadString385(), oWindows.Name, oLabel.Name)
                        oTranslateObj.Text = CType(oLabel.Content, String)
                        oTranslateObj.Control = oChild
                        If Not oLabel.Name = StringTable.LoadString20() Then oLst.Add(oTranslateObj)

                    Case StringTable.LoadString383()
                        Dim oListView As System.Windows.Controls.ListView = CType(oChild, System.Windows.Controls.ListView)
                        Dim oGridView As System.Windows.Controls.GridView = CType(oListView.View, System.Windows.Controls.GridView)
                        Dim inColumn As Integer = 0
                        ' TranslateObject is a Structure, so each Add copies the current values,
                        ' and reusing one variable for all columns still gives every column its
                        ' own entry.
                        For Each oResInGrid As System.Windows.Controls.GridViewColumn In oGridView.Columns
                            oTranslateObj.FullName = String.Format(StringTable.LoadString386(), oWindows.Name, oListView.Name, inColumn)
                            oTranslateObj.Text = oResInGrid.Header.ToString()
                            oTranslateObj.Control = oResInGrid
                            If Not oListView.Name = StringTable.LoadString20() Then oLst.Add(oTranslateObj)
                            inColumn += 1
                        Next
                End Select
                GetTranslateObject(oChild, oLst, oWindows)
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pairs a control or a GridViewColumn with its translation key and the text it had when
    ''' collected; FullName is the key both Translate and CreateXmlTraductions use.
    ''' </summary>
    Structure TranslateObject
        Dim Control As System.Windows.DependencyObject
        Dim FullName As String
        Dim Content As System.Windows.Controls.TextBlock
        Dim Text As String
    End Structure

#End Region

#Region "Converting stream"

    ''' <summary>
    ''' A Nothing bitmap throws inside the Try, so it returns Nothing just like any other failure
    ''' and callers can't tell the cases apart.
    ''' </summary>
    Public Function CreateBitmapSourceFromBitmap(_Bitmap As System.Drawing.Bitmap) As System.Windows.Media.ImageSource
        Try
            If _Bitmap Is Nothing Then Throw New ArgumentNullException(StringTable.LoadString387())
            Return System.Windows.Interop.Imaging.CreateBitmapSourceFromHBitmap(_Bitmap.GetHbitmap(), IntPtr.Zero, System.Windows.Int32Rect.Empty, System.Windows.Media.Imaging.BitmapSizeOptions.FromEmptyOptions())
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
#End Region

#Region "Alpha Image"

    ''' <summary>
    ''' Copies the pixels into a byte array. Bytes per pixel are BitsPerPixel / 8 and the stride is
    ''' width times that, e.g. 100 pixels at 32 bits give 400 bytes per row. ReDim takes an upper
    ''' bound, so the array holds one byte more than height times stride.
    ''' </summary>
    Private Function BitmapSource2Array(BmpSrc As System.Windows.Media.Imaging.BitmapSource) As Array
        Dim Bytearr() As Byte
        Dim Bitsppx As Integer = CInt(BmpSrc.Format.BitsPerPixel / 8) 'BitsPerPixel 8,24,32 for grey, RGB, RGBA resp.
        Dim Strd As Integer = BmpSrc.PixelWidth * Bitsppx
        ReDim Bytearr(BmpSrc.PixelHeight * Strd)
        BmpSrc.CopyPixels(Bytearr, Strd, 0)
        Return Bytearr
    End Function

    ''' <summary>
    ''' Writes the bytes into a writable copy of BmpSrc with a stride of four bytes per pixel; the
    ''' source bitmap itself is left as it was.
    ''' </summary>
    Private Function Array2BitmapSource(ByRef BmpSrc As System.Windows.Media.Imaging.BitmapSource, BArray() As Byte) As System.Windows.Media.Imaging.BitmapSource
        Dim BmpTgt As System.Windows.Media.Imaging.WriteableBitmap = New System.Windows.Media.Imaging.WriteableBitmap(BmpSrc)
        Dim w As Integer = BmpTgt.PixelWidth
        Dim h As Integer = BmpTgt.PixelHeight
        'Below, source and target image are the same, else change first & second arguments of Int32Rect().
        BmpTgt.WritePixels(New System.Windows.Int32Rect(0, 0, w, h), BArray, w * 4, 0, 0)
        Return BmpTgt
    End Function

    ''' <summary>
    ''' Makes every pixel whose alpha is below the threshold fully transparent and leaves its colour
    ''' bytes alone. The buffer is read as four bytes per pixel with alpha fourth, so the source
    ''' must be a 32-bit format with that layout. The inner index runs 0, 4, up to (w - 1) * 4, one
    ''' step per pixel; e.g. w = 3 visits 0, 4 and 8, and the alpha of that pixel in row j sits at i
    ''' + j * w * 4 + 3.
    ''' </summary>
    Public Function Unshaded(ByVal _BitmapSource As System.Windows.Media.Imaging.BitmapSource, Alpha As Byte) As System.Windows.Media.Imaging.BitmapSource
        Dim Barr As Array = BitmapSource2Array(_BitmapSource)
        Dim w As Integer = _BitmapSource.PixelWidth
        Dim h As Integer = _BitmapSource.PixelHeight
        For j As Integer = 0 To h - 1
            For i As Integer = 0 To (w - 1) * 4 Step 4
                If Barr(i + j * w * 4 + 3) < Alpha Then
                    Barr(i + j * w * 4 + 3) = 0
                End If
            Next
        Next
        Return Array2BitmapSource(_BitmapSource, Barr)
    End Function

    ''' <summary>
    ''' With threshold 255 every pixel that isn't fully opaque becomes transparent before the effect
    ''' is applied. The grey shadow has depth 0, so it shows as a blur of radius 10 on all sides
    ''' rather than an offset copy. Source must be a BitmapSource or the conversion throws to the
    ''' caller; the same Image is changed and returned.
    ''' </summary>
    Public Function ShadowEffect(oImage As System.Windows.Controls.Image) As System.Windows.Controls.Image
        oImage.Source = Unshaded(oImage.Source, 255)
        Dim myDropShadowEffect As New System.Windows.Media.Effects.DropShadowEffect()
        myDropShadowEffect.Color = System.Windows.Media.Color.FromArgb(255, 100, 100, 100)
        myDropShadowEffect.Direction = 0
        myDropShadowEffect.Opacity = 1
        myDropShadowEffect.ShadowDepth = 0
        myDropShadowEffect.BlurRadius = 10
        oImage.Effect = myDropShadowEffect
        Return oImage
    End Function

#End Region

#Region "Core"

    ''' <summary>
    ''' Returns the decimal separator of the current number formatting through the probe; the
    ''' currency separator is only the fallback and may differ from it.
    ''' </summary>
    Public Function GetCurrencyDecimalSeparator() As String
        Try
            Return GetDecimalSeparatorProbe()
        Catch ex As Exception
        End Try
        Return System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
    End Function

    Friend Function GetDecimalSeparatorProbe() As String
        Try
            ' CStr formats 1.5 with the current culture and the second character is its decimal
            ' separator, e.g. "1,5" gives ",".
            Return Mid(CStr(1.5), 2, 1)
        Catch ex As Exception
        End Try
        Return System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
    End Function

    ''' <summary>
    ''' True when the newest install folder found by GetSolidWorksFolder contains LoadString388
    ''' after upper-casing; registry errors propagate, since neither method catches them.
    ''' </summary>
    Public Function IsConnected() As Boolean
        Return GetSolidWorksFolder(StringTable.LoadString20()).ToUpper.Contains(StringTable.LoadString388())
    End Function
#End Region

    ''' <summary>
    ''' Fetches an XML list, cached for a day by FromUri, and checks each child of the LoadString390
    ''' node that has a LoadString391 attribute through the external CheckLicense call with
    ''' stEditorName. The first candidate reported Valid is written to a file named from
    ''' LoadString394, the version and the current time, in a settings folder, and True is returned.
    ''' A missing document or node, a failed write or no valid candidate gives False.
    ''' </summary>
    Public Function IsSerialAllowed(stEditorName As String) As Boolean
        Try
            Dim _Uri As String = StringTable.LoadString389()
            ' UseDefaultCredentials sends the current account's credentials to servers or proxies
            ' that ask for them.
            Dim WebClient As New System.Net.WebClient With {.UseDefaultCredentials = True}
            Dim oXmlDoc As Xml.XmlDocument = FromUri(_Uri, WebClient)
            If oXmlDoc Is Nothing Then Return False
            Dim oNodes As Xml.XmlNode = oXmlDoc.DocumentElement.SelectSingleNode(StringTable.LoadString390())
            For Each oChild As Xml.XmlNode In oNodes.ChildNodes
                Dim oNameAttr As Xml.XmlAttribute = oChild.Attributes.GetNamedItem(StringTable.LoadString391())
                If oNameAttr IsNot Nothing Then
                    Dim ckSerialsource As String = oNameAttr.Value
                    Dim oVersionAttr As Xml.XmlAttribute = oChild.Attributes.GetNamedItem(StringTable.LoadString392())
                    Dim stVersion As String = String.Empty
                    If oVersionAttr IsNot Nothing Then stVersion = oVersionAttr.Value
                    ' A missing or empty version attribute defaults to LoadString393.
                    If stVersion = String.Empty Then stVersion = StringTable.LoadString393()
                    Dim inEnterprise As Integer = 0
                    Dim stCompanyID As String = StringTable.LoadString20()
                    Dim stResellerId As String = StringTable.LoadString20()
                    Dim boIsDiffusion As Boolean
                    If CYTALIX.Functions.CheckLicense(ckSerialsource, inEnterprise, stCompanyID, stResellerId, boIsDiffusion, StringTable.LoadString20(), StringTable.LoadString20(), stEditorName) = Service.ValidityType.Valid Then
                        Dim UnsecureFolder As String = GetSettingFolder(StringTable.LoadString29(), True)
                        Dim stSecureFolder As String = GetSettingFolder(StringTable.LoadString29())
                        stVersion = String.Format(StringTable.LoadString394(), stVersion, DateTime.Now)
                        Dim stFolder As String
                        If CheckFolderAccessRights(UnsecureFolder) Then stFolder = UnsecureFolder Else stFolder = stSecureFolder
                        Dim oFile As New StreamWriter(Path.Combine(stFolder, stVersion))
                        oFile.Write(ckSerialsource)
                        oFile.Close()
                        Return True
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns the cached copy when it was written less than one day ago; an older copy is deleted
    ''' and a fresh one downloaded. The cache path doesn't depend on _Uri, so every URI shares one
    ''' cache file. Any failure, including a download error after the old copy was deleted, returns
    ''' Nothing.
    ''' </summary>
    Public Function FromUri(_Uri As String, _wClient As System.Net.WebClient) As Xml.XmlDocument
        Try
            Dim oXmlDoc As New Xml.XmlDocument
            Dim stFilePath As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), StringTable.LoadString362()), StringTable.LoadString395())
            Dim objTimeBetween As New TimeSpan(1, 0, 0, 0)
            If Not File.Exists(stFilePath) Then
                Dim stDirectory As String = Path.GetDirectoryName(stFilePath)
                If Not Directory.Exists(stDirectory) Then My.Computer.FileSystem.CreateDirectory(stDirectory)
            Else
                Dim objFile As New FileInfo(stFilePath)
                ' TimeSpan(1, 0, 0, 0) is one day: a copy written 23 hours ago is reused, one
                ' written 25 hours ago is deleted and fetched again.
                If (DateAndTime.Now - objFile.LastWriteTime) < objTimeBetween Then
                    oXmlDoc.Load(stFilePath)
                    Return oXmlDoc
                Else
                    objFile.Delete()
                End If
            End If
            _wClient.DownloadFile(_Uri, stFilePath)
            oXmlDoc.Load(stFilePath)
            Return oXmlDoc
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the help address with GetUrlHelp and opens it; True is returned once LinkWebSite has
    ''' been called, whatever its result.
    ''' </summary>
    Public Function ShowHelp(_NameTool As String, Optional _Topic As String = "", Optional _Form As System.Windows.Forms.Form = Nothing) As Boolean
        Try
            Dim stLink As String
            stLink = GetUrlHelp(_NameTool, _Topic)
            LinkWebSite(stLink)
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Starts a process with the address as its file name; any start failure returns False.
    ''' </summary>
    Public Function LinkWebSite(_Url As String) As Boolean
        Try
            Dim oProc As New Process()
            oProc.StartInfo.FileName = _Url
            oProc.Start()
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Gets a list from the web-link service whose first element is a format string and whose
    ''' second is a file link; fewer than three elements make the index throw and String.Empty comes
    ''' back. The format's first placeholder receives LoadString62 when the current language is
    ''' LoadString189 and LoadString367 otherwise, the second the file link, which is then replaced
    ''' by the topic or by the tool name plus the file link's extension.
    ''' </summary>
    Public Function GetUrlHelp(_NameTool As String, Optional _Topic As String = "") As String
        Try
            Dim stUrlHelp As String
            Dim oResult As String() = Nothing
            oResult = Net.ServiceFTP.GetWebSiteLink(Net.ServiceFTP.e_SiteWebLink.SWBase, StringTable.LoadString7()).ToArray
            If oResult Is Nothing Then Return String.Empty
            stUrlHelp = oResult.First
            Dim stFileLink As String = oResult(1)
            Dim stHelpName As String = oResult(2)
            If oResult.Length > 3 Then
                Dim stHelpLang As String = oResult(3)
            End If
            stUrlHelp = String.Format(stUrlHelp, If(TwoLetterLanguage.ToUpper = StringTable.LoadString189(), StringTable.LoadString62(), StringTable.LoadString367()), stFileLink)
            If Not _Topic = String.Empty Then
                ' A topic ending in LoadString396 (checked in lower case) has that text replaced
                ' by LoadString397, and LoadString397 is appended when it is still missing.
                If _Topic.ToLower.EndsWith(StringTable.LoadString396()) Then _Topic = _Topic.Replace(StringTable.LoadString396(), StringTable.LoadString397())
                If Not _Topic.ToLower.EndsWith(StringTable.LoadString397()) Then _Topic = _Topic & StringTable.LoadString397()
                Return stUrlHelp.Replace(stFileLink, _Topic)
            Else
                If Not _NameTool = String.Empty Then
                    If _NameTool.EndsWith(StringTable.LoadString397()) Then _NameTool = _NameTool.Replace(StringTable.LoadString397(), String.Empty)
                    Return stUrlHelp.Replace(stFileLink, _NameTool & Path.GetExtension(stFileLink))
                Else
                    Return stUrlHelp
                End If

            End If
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function


End Class
End Namespace
