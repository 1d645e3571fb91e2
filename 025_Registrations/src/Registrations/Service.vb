' Finds, rates, lists and removes encrypted licenses stored in files under two setting folders,
' and records license state in settings and the registry. LoadLicenseEntries gathers each distinct
' license string with its file, searching the folder GetSettingFolder returns for True before the
' one for False. CheckLicense decodes one license through RG_GLOBAL.Library and rates it as a
' ValidityType by version, date, serial, MAC address and tool name. CheckTool, CheckToolPDM and
' PopulateLicenseList run the entries through CheckLicense and refill RG_GLOBAL.AllOrderList,
' which CheckLicenseAlreadyExists reads later. LocalePDMID is shared state: CheckToolPDM seeds it,
' and CheckLicense and the license windows read it, so PDM checks depend on it being set first.
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports Microsoft.Win32
Imports App.Resources
Imports Registrations.Net

Namespace Registrations
    ''' <summary>
    ''' Implements iRegistrations through four members carrying Implements clauses: CheckTool,
    ''' CheckToolPDM, ShowLicense and ShowProperties. The other members serve those four or the
    ''' license windows. One instance keeps the PDM identifier, reseller and company between calls,
    ''' so the order in which checks run changes what later checks and windows see.
    ''' </summary>
    Public Class Service
        Implements iRegistrations

#Region "Services Update"

        ''' <summary>
        ''' Result of GetSetupType. Sysaza is returned on every path except one registry answer,
        ''' which yields welvaVan.
        ''' </summary>
        Public Enum e_TypeSetup
            Sysaza
            welvaVan
        End Enum

        ''' <summary>
        ''' Width of the warning band before a date limit. CheckLicense and CheckDateLicence treat a
        ''' date license as Valid until 15 days before its date, then as Warning until the date
        ''' itself, and after that as expired. For an end date on the 30th, the 10th is Valid, the
        ''' 20th is Warning and the 30th fails.
        ''' </summary>
        Dim CompleteTimeSpan As New TimeSpan(15, 0, 0, 0)
        Dim AlarmTimeSpan As New TimeSpan(30, 0, 0, 0)
        ''' <summary>
        ''' ShowLicense hands this to the license window and reads it back only after a modal
        ''' display, so a non-modal window never changes it.
        ''' </summary>
        Public Property SerialSOLIDWORKSPDM As String

        Public Structure ListItem
            Dim Editor As String
            Dim Until As String
            Dim Tools As String
        End Structure

        ''' <summary>
        ''' GetArgument compares these member names, lower-cased through ToString, with the
        ''' parameter part of each command-line pair. Renaming a member therefore changes the
        ''' command-line syntax the program accepts.
        ''' </summary>
        Public Enum Args
            EditorName
            ApplicationName
            ToolsVersion
            SolidWorksVersion
            Properties
            Register
            EpdmTools
            EpdmVaultName
            EpdmMacAddress
            ForceShowDialog
            SerialPDM
        End Enum

        ''' <summary>
        ''' Verdict of CheckLicense. CheckTool and CheckToolPDM stop at the first matching Valid,
        ''' keep the last Evaluation or Warning seen, and treat Failure as no license.
        ''' PopulateLicenseList maps each value to a row tint, icon and status text. NoEvaluate
        ''' comes from PDM licenses when no local PDM identifier is set, or from the LoadString448
        ''' tool version.
        ''' </summary>
        Public Enum ValidityType
            Failure
            Valid
            Evaluation
            Warning
            NoEvaluate
            EvaluationButOldCustomer
            BlackList
        End Enum

        ''' <summary>
        ''' CheckToolPDM sets this to True right after it shows the license window for a failed
        ''' check and before it repeats that check.
        ''' </summary>
        Public Property ShowFormLicenceInCheck As Boolean
        ''' <summary>
        ''' SaveTranslateTools updates this from the reseller element of the chosen license, and
        ''' only when that element is not null or empty.
        ''' </summary>
        Public Property Resseler As String
        ''' <summary>
        ''' Get Service provder Compagny
        ''' </summary>
        ''' <returns>Compagny</returns>
        Public Property Compagny As String

        ''' <summary>
        ''' Tell if the Id is anew format Id or not
        ''' </summary>
        ''' <returns>boolean</returns>
        Public ReadOnly Property isNewIDPDM As Boolean
            Get
                ' The pattern is built anew from string-table entry LoadString444 on every read of
                ' the property.
                Dim rgNativeId = New Regex(StringTable.LoadString444())

                ' A match marks the identifier as the older form, so the property reports False;
                ' any text the pattern rejects counts as new. Regex.IsMatch throws
                ' ArgumentNullException when LocalePDMID has never been set, so the identifier
                ' must be assigned before this property is read.
                If rgNativeId.IsMatch(_LocalePDMID) Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' Set or Get Mac-Address use for the PDM License 
        ''' </summary>
        Public Property LocalePDMID As String
#End Region
        ''' <summary>
        ''' Gets the lib Resources and methods
        ''' </summary>
        ''' <returns>The light library object</returns>
        Public ReadOnly Property GetLightLibrary As Object
            Get
                ' Exposes the shared RG_GLOBAL.Library instance typed as Object, so callers reach
                ' its members through late binding.
                Return RG_GLOBAL.Library
            End Get
        End Property
#Region "Properties"

        ''' <summary>
        ''' RandomString puts this prefix in front of its character table, which moves every fixed
        ''' position it picks from by the prefix length.
        ''' </summary>
        Private _IdPrefix As String = StringTable.LoadString443()
#End Region
        ''' <summary>
        ''' Delete the license file which holds the given license
        ''' </summary>
        ''' <param name="ToolID">License to remove</param>
        Friend Function RemoveLicenseByKey(ByVal ToolID As String) As Boolean
            Dim licenses As List(Of String)

            ' The folder for True is searched before the folder for False, the same order
            ' LoadLicenseEntries uses. A key stored in both folders is therefore removed from the
            ' first folder only.
            Dim FolderPath As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), True)
            Try
                ' LoadString445 is the file search pattern used for license files throughout this
                ' class.
                Dim filePaths As String() = Directory.GetFiles(FolderPath, StringTable.LoadString445())

                For Each filepath As String In filePaths
                    Dim LastElement As String = IO.Path.GetFileNameWithoutExtension(filepath)
                    licenses = RG_GLOBAL.Library.GetEncryptedLicensesFromFile(filepath)
                    For Each currentLicenseString In licenses
                        ' Surrounding whitespace is ignored on both sides. The whole file is
                        ' deleted, together with any other licenses it holds, and the method
                        ' returns at once, so one call removes at most one file.
                        If ToolID.Trim = currentLicenseString.Trim Then
                            File.Delete(filepath)
                            Return True
                        End If
                    Next
                Next
            Catch ex As System.Exception
            End Try

            ' Errors in the first folder pass silently and the search moves on to this folder;
            ' errors here are reported to the user by the message box below.
            FolderPath = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), False)
            Try
                Dim filePaths As String() = Directory.GetFiles(FolderPath, StringTable.LoadString445())

                For Each filepath As String In filePaths
                    Dim LastElement As String = IO.Path.GetFileNameWithoutExtension(filepath)
                    licenses = RG_GLOBAL.Library.GetEncryptedLicensesFromFile(filepath)
                    For Each currentLicenseString In licenses
                        If ToolID.Trim = currentLicenseString.Trim Then
                            File.Delete(filepath)
                            Return True
                        End If
                    Next
                Next
            Catch ex As System.Exception
                MessageBox.Show(RG_GLOBAL.Library.Translate(StringTable.LoadString446()) & StringTable.LoadString130() & ex.Message, StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Error)
            End Try
            ' Reached when neither folder holds the key, or after a swallowed or reported error.
            Return False

        End Function

        Friend Function IsKeyMatch(Editor As String, stToolstoCheck As String) As Boolean
            ' Either value equal to LoadString20 counts as no match. Otherwise the first argument
            ' must contain the second. CheckLicense passes the license serial first and the
            ' machine serial second, so a license whose serial field lists several serials matches
            ' any one of them.
            If stToolstoCheck = StringTable.LoadString20() Or Editor = StringTable.LoadString20() Then Return False
            Return Editor.Contains(stToolstoCheck)
        End Function

        Friend Function IsLicenseForPdmMac(MacAddressLicense As String) As Boolean

            Try
                ' With no local PDM identifier, no license can be tied to this PDM machine.
                If _LocalePDMID = StringTable.LoadString20() Then Return False

                ' Only the first 12 characters of the license field are compared, exactly and with
                ' case, against the whole identifier. A 14-character field matches an identifier
                ' equal to its first 12 characters, but an identifier of 13 characters can never
                ' match. Any exception returns False.
                If Left(MacAddressLicense, 12) = _LocalePDMID Then
                    Return True
                End If

                Return False

            Catch ex As System.Exception
                Return False
            End Try
        End Function

        Friend Function MatchesTool(ToolName As String, stToolstoCheck As String) As Boolean

            ' A requested tool name containing LoadString69, compared without case, matches every
            ' license.
            If stToolstoCheck.ToLower.Contains(StringTable.LoadString69().ToLower) Then Return True

            ' A license whose tool list equals the translated LoadString318 matches every request.
            ' This test runs before the LoadString20 test, so it wins even when no tool was
            ' requested.
            If ToolName = RG_GLOBAL.Library.Translate(StringTable.LoadString318()) Then Return True

            If ToolName = StringTable.LoadString20() Or stToolstoCheck = StringTable.LoadString20() Then Return False

            ' Case-insensitive containment: the license tool list must contain the requested name
            ' somewhere. CheckLicense passes the license tool list first and the requested name
            ' second, so a short requested name also matches any longer tool name that contains
            ' it.
            Return ToolName.ToUpper.Contains(stToolstoCheck.ToUpper)
        End Function

        ''' <summary>
        ''' Find all licenses in the setting folders
        ''' </summary>
        ''' <returns>A List of license file paths and their licenses</returns>
        Friend Function LoadLicenseEntries() As List(Of Tuple(Of String, String))
            ' Each tuple pairs a license file path (Item1) with one license string read from that
            ' file (Item2).
            Dim FullRegList As New List(Of Tuple(Of String, String))
            Try
                ' The folder for True is read first. When the same license string is stored in
                ' both folders, the entry keeps the path from this folder.
                Dim FolderPath As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), True)
                Try
                    Dim filePaths As String() = Directory.GetFiles(FolderPath, StringTable.LoadString445())

                    For Each filePath As String In filePaths
                        Dim LicFileName As String = Path.GetFileNameWithoutExtension(filePath)
                        For Each currentLicenseString In RG_GLOBAL.Library.GetEncryptedLicensesFromFile(filePath)
                            Dim stCurrenttRegistrationPath = currentLicenseString
                            ' A linear search keeps each license string once, so identical strings
                            ' in several files, or twice in one file, yield one entry. Find
                            ' returns Nothing for a missing tuple, which is what allows the add.
                            If FullRegList.Find(Function(Item) Item.Item2 = stCurrenttRegistrationPath) Is Nothing Then FullRegList.Add(New Tuple(Of String, String)(filePath, stCurrenttRegistrationPath))
                        Next
                    Next
                Catch ex As System.Exception
                End Try

                ' A failure in the first folder is swallowed by the inner Try, so this second
                ' folder is still read. A failure here ends the scan, but the entries already
                ' collected are returned.
                FolderPath = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), False)
                Dim filePath2 As String() = Directory.GetFiles(FolderPath, StringTable.LoadString445())

                For Each filePath As String In filePath2
                    Dim LicFileName As String = Path.GetFileNameWithoutExtension(filePath)
                    For Each currentLicenseString In RG_GLOBAL.Library.GetEncryptedLicensesFromFile(filePath)
                        Dim stCurrenttRegistrationPath = currentLicenseString
                        If FullRegList.Find(Function(Item) Item.Item2 = stCurrenttRegistrationPath) Is Nothing Then FullRegList.Add(New Tuple(Of String, String)(filePath, stCurrenttRegistrationPath))
                    Next
                Next
            Catch ex As System.Exception
            End Try

            Return FullRegList
        End Function

        Friend Function DeleteLicensesByValue(ByVal stEncryptedLicense As String) As Boolean

            ' Paths of every file holding the license, gathered from both folders before anything
            ' is deleted.
            Dim LicenseList As List(Of String) = New List(Of String)
            Dim isCheckOK As Boolean = True

            Try
                Dim FolderPath As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), True)

                Dim licenses As List(Of String) = New List(Of String)

                Try
                    Dim filePaths As String() = Directory.GetFiles(FolderPath, StringTable.LoadString445())

                    For Each filepath As String In filePaths
                        Dim LastElement As String = IO.Path.GetFileNameWithoutExtension(filepath)

                        licenses = RG_GLOBAL.Library.GetEncryptedLicensesFromFile(filepath)
                        For Each currentLicenseString In licenses
                            ' Unlike RemoveLicenseByKey, this comparison is exact with no
                            ' trimming, and every matching file is recorded rather than only the
                            ' first.
                            If stEncryptedLicense = currentLicenseString Then
                                ' A file holding the license twice is listed twice. File.Delete
                                ' raises no exception for a path that no longer exists, so the
                                ' second deletion still leaves the result True.
                                LicenseList.Add(filepath)
                            End If
                        Next
                    Next
                Catch ex As System.Exception
                    ' A folder that cannot be read sets the result to False but stops neither the
                    ' second folder nor the deletions.
                    isCheckOK = False
                End Try

                FolderPath = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), False)

                Try
                    Dim filePaths As String() = Directory.GetFiles(FolderPath, StringTable.LoadString445())

                    For Each filepath As String In filePaths
                        Dim LastElement As String = IO.Path.GetFileNameWithoutExtension(filepath)

                        licenses = RG_GLOBAL.Library.GetEncryptedLicensesFromFile(filepath)
                        For Each currentLicenseString In licenses
                            If stEncryptedLicense = currentLicenseString Then
                                LicenseList.Add(filepath)
                            End If
                        Next
                    Next
                Catch ex As System.Exception
                    isCheckOK = False
                End Try

                ' Deletion continues after a failure, so every file that can be removed is
                ' removed. The result tells whether all steps succeeded.
                For Each PathToDelete As String In LicenseList
                    Try
                        File.Delete(PathToDelete)
                    Catch ex As System.Exception
                        isCheckOK = False
                    End Try
                Next

                Return isCheckOK
            Catch ex As System.Exception
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Collects, from both setting folders, the licenses whose Epdm element equals
        ''' LoadString134. Unlike LoadLicenseEntries there is no deduplication, so a license stored
        ''' in both folders appears twice in the result.
        ''' </summary>
        Public Function GetEncryptedLicensesPDM() As List(Of String)
            Dim FullRegList As New List(Of String)
            Try
                Dim FolderPath As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), True)

                Dim filePaths As String() = Directory.GetFiles(FolderPath, StringTable.LoadString445())
                For Each filePath As String In filePaths
                    Dim LicFileName As String = IO.Path.GetFileNameWithoutExtension(filePath)
                    Dim licenses As List(Of String) = RG_GLOBAL.Library.GetEncryptedLicensesFromFile(filePath)
                    For Each currentLicenseString As String In licenses

                        Dim stTypeEditor As String
                        ' Each license is decoded on its own through ReadEncryptedLicense. Each
                        ' folder has its own Try, so an unreadable first folder still leaves the
                        ' second one searched.
                        stTypeEditor = RG_GLOBAL.Library.ReadEncryptedLicense(currentLicenseString, LightLibrary.CodeElement.Epdm)

                        If stTypeEditor = StringTable.LoadString134() Then
                            FullRegList.Add(currentLicenseString)
                        End If
                    Next
                Next
            Catch ex As System.Exception
            End Try

            Try
                Dim FolderPath As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), False)

                Dim filePaths As String() = Directory.GetFiles(FolderPath, StringTable.LoadString445())
                For Each filePath As String In filePaths
                    Dim LicFileName As String = IO.Path.GetFileNameWithoutExtension(filePath)
                    Dim licenses As List(Of String) = RG_GLOBAL.Library.GetEncryptedLicensesFromFile(filePath)
                    For Each currentLicenseString As String In licenses

                        Dim stTypeEditor As String
                        stTypeEditor = RG_GLOBAL.Library.ReadEncryptedLicense(currentLicenseString, LightLibrary.CodeElement.Epdm)

                        If stTypeEditor = StringTable.LoadString134() Then
                            FullRegList.Add(currentLicenseString)
                        End If
                    Next
                Next
            Catch ex As System.Exception
            End Try

            Return FullRegList
        End Function

        ''' <summary>
        ''' Rates one encrypted license for this machine. The Type element selects the rule: 1
        ''' compares a version limit with _ToolVersion, 2 compares it with the installed version,
        ''' and 3 and 4 compare a date stored as an OLE Automation number with the current time.
        ''' _LeftDays is written only for types 3 and 4. IsFreeTrial is only ever set to True and
        ''' never cleared, so it accumulates over several calls. _CommentLicence receives translated
        ''' text explaining the last reason for the verdict.
        ''' </summary>
        Public Function CheckLicense(ByVal _EncryptedLicense As String, ByRef _LeftDays As Integer, ByVal _ToolVersion As String, ByRef _CommentLicence As String, ByRef IsFreeTrial As Boolean, Optional _ToolName As String = "", Optional _Vaultname As String = "", Optional _EditorName As String = "solteMex") As ValidityType
            ' The verdict starts as Failure, so a Type value outside 1 to 4, which no Case
            ' handles, stays Failure.
            Dim intRetour As ValidityType = ValidityType.Failure

            Try
                Dim stEditor As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.Editor)
                Dim stTypeEditor As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.Type)
                Dim stValueLicense As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.EndValue)
                Dim stTools As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.Tools)
                Dim stSerial As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.Serial)
                Dim PDM_Tools As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.Epdm)
                Dim MacAddressPDM As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.MacAddress)
                Dim PDM_VaultName As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.VersionTools)
                ' Current machine serial. Every serial test below compares it with the license
                ' serial through IsKeyMatch.
                Dim stCurrentSerial As String = RG_GLOBAL.Library.GetSolidWorksSerial(False) ' Get current  value

                Dim CurrentOrderNumber As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.Order)

                Dim previousOrderNumber As String = RG_GLOBAL.Library.ReadEncryptedLicense(_EncryptedLicense, LightLibrary.CodeElement.previousOrder)

                Dim IsSuccesConvert As Boolean = False

                ' Default explanation. Each branch that fails for a known reason replaces it with
                ' its own text.
                _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString447())
                ' Case-insensitive prefix test. An editor argument of Nothing skips the test, and
                ' an empty string passes every license because every string starts with it.
                ' PopulateLicenseList relies on the empty string to list licenses of all editors.
                If Not _EditorName Is Nothing AndAlso Not stEditor.ToUpper.StartsWith(_EditorName.ToUpper) Then
                    Return ValidityType.Failure
                End If

                'End License Checks
                Select Case CInt(stTypeEditor)
                    ' CInt throws on a non-numeric Type element, and the outer Catch then returns
                    ' Failure because no verdict has been set yet. For type 1, a numeric
                    ' _ToolVersion must not exceed the license value: a limit of 2022 passes 2021
                    ' and 2022 but fails 2023.
                    Case 1  ' Max Version checks

                        If IsNumeric(_ToolVersion) Then
                            If CInt(_ToolVersion) <= CInt(stValueLicense) Then
                                intRetour = ValidityType.Valid
                            Else
                                intRetour = ValidityType.Failure
                            End If
                        ElseIf _ToolVersion.ToUpper = StringTable.LoadString317() Then
                            intRetour = ValidityType.Valid
                        ElseIf _ToolVersion.ToUpper = StringTable.LoadString448().ToUpper Then
                            intRetour = ValidityType.NoEvaluate
                        Else
                            intRetour = ValidityType.Failure
                        End If

                        ' For PDM licenses the MAC field can replace the version verdict. A field
                        ' matching the local PDM identifier keeps the verdict. A field starting
                        ' with LoadString400 falls back to the serial test. With no local
                        ' identifier the result becomes NoEvaluate, even after a version failure.
                        ' Any other field fails with a message naming both values.
                        If PDM_Tools = StringTable.LoadString134() Then
                            If Not IsLicenseForPdmMac(MacAddressPDM) Then
                                If Left(MacAddressPDM, 12) = StringTable.LoadString400() Then
                                    If Not IsKeyMatch(stSerial, stCurrentSerial) Then
                                        _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString449(), {stSerial, stCurrentSerial, stEditor})
                                        intRetour = ValidityType.Failure
                                    End If
                                ElseIf _LocalePDMID = StringTable.LoadString20() Then
                                    intRetour = ValidityType.NoEvaluate

                                Else 'Mac address incorrect
                                    _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString450(), {MacAddressPDM, _LocalePDMID})
                                    intRetour = ValidityType.Failure
                                End If
                            End If

                        ElseIf Not (stEditor = StringTable.LoadString42() Or stEditor = StringTable.LoadString15() Or stEditor = StringTable.LoadString17() Or stEditor = StringTable.LoadString19() Or stEditor = StringTable.LoadString32() Or stEditor = StringTable.LoadString33()) Then
                            ' Licenses of the six editors listed in the condition above skip the
                            ' serial test. Every other editor needs IsKeyMatch to pass between the
                            ' license serial and the machine serial.
                            If Not IsKeyMatch(stSerial, stCurrentSerial) Then
                                _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString449(), {stSerial, stCurrentSerial, stEditor})
                                intRetour = ValidityType.Failure
                            End If
                        End If

                    ' Type 2 compares the limit with the installed version from
                    ' GetSolidWorksVersion. When _ToolVersion is numeric, that number is used
                    ' instead.
                    Case 2  ' Max Version checks
                        Dim intCurrentSWversion As Integer = RG_GLOBAL.Library.GetSolidWorksVersion
                        If IsNumeric(_ToolVersion) Then
                            intCurrentSWversion = CInt(_ToolVersion)
                        End If

                        ' A numeric limit passes versions up to and including itself.
                        ' LoadString317 passes any version. Any other text fails with a message
                        ' showing the limit and the compared version.
                        If IsNumeric(stValueLicense) Then
                            If intCurrentSWversion <= CInt(stValueLicense) Then
                                intRetour = ValidityType.Valid
                            Else
                                _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString451(), {stValueLicense, CStr(intCurrentSWversion)})
                                intRetour = ValidityType.Failure
                            End If
                        ElseIf stValueLicense.ToUpper = StringTable.LoadString317() Then
                            intRetour = ValidityType.Valid
                        Else
                            _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString451(), {stValueLicense, CStr(intCurrentSWversion)})
                            intRetour = ValidityType.Failure

                        End If

                        ' The serial test runs after the version test for every editor and
                        ' overrides it, so a passing version with a foreign serial still fails.
                        If Not IsKeyMatch(stSerial, stCurrentSerial) Then
                            _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString449(), {stSerial, stCurrentSerial, stEditor})
                            intRetour = ValidityType.Failure
                        End If

                    ' Type 3 holds an end date. The first ConvertStrToDbl call only reports
                    ' whether the text converts; the second call reads the value.
                    Case 3  ' End Date checks

                        RG_GLOBAL.Library.ConvertStrToDbl(stValueLicense, Nothing, IsSuccesConvert)
                        If IsSuccesConvert Then
                            Dim SWeLaunchDateVal As Double
                            Dim SWeLaunchDate As Date

                            SWeLaunchDateVal = RG_GLOBAL.Library.ConvertStrToDbl(stValueLicense, Nothing, True)
                            SWeLaunchDate = Date.FromOADate(SWeLaunchDateVal)

                            ' Days left, rounded by CInt to the nearest integer with ties going to
                            ' the even one. An end of 45000.0 with now at 44990.75 gives 9.25, so
                            ' 9 days. The value is negative after the end date.
                            _LeftDays = CInt(SWeLaunchDate.ToOADate - Date.Now.ToOADate)
                            ' Three bands based on CompleteTimeSpan: before the end minus 15 days
                            ' is Valid, before the end is Warning with a message naming the date,
                            ' and from the end onward is Failure.
                            If Date.Compare(Date.Now, SWeLaunchDate - CompleteTimeSpan) < 0 Then
                                intRetour = ValidityType.Valid

                                ' An Order element equal to LoadString50, compared without case,
                                ' marks a trial. The verdict then becomes Evaluation, or
                                ' EvaluationButOldCustomer when the previous-order element reads
                                ' true in any case. A trial replaces Valid or Warning but never an
                                ' expired date.
                                If CurrentOrderNumber.ToUpper = StringTable.LoadString50().ToUpper Then 'Evaluation
                                    IsFreeTrial = True
                                    If previousOrderNumber.ToLower = True.ToString.ToLower Then

                                        intRetour = ValidityType.EvaluationButOldCustomer
                                    Else
                                        intRetour = ValidityType.Evaluation
                                    End If

                                End If

                            ElseIf Date.Compare(Date.Now, SWeLaunchDate) < 0 Then
                                _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString452(), {SWeLaunchDate.ToLongDateString})
                                intRetour = ValidityType.Warning

                                If CurrentOrderNumber.ToUpper = StringTable.LoadString50().ToUpper Then 'Evaluation
                                    IsFreeTrial = True
                                    If previousOrderNumber.ToLower = True.ToString.ToLower Then

                                        intRetour = ValidityType.EvaluationButOldCustomer
                                    Else
                                        intRetour = ValidityType.Evaluation
                                    End If

                                End If
                            Else
                                _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString453(), {SWeLaunchDate.ToLongDateString})
                                intRetour = ValidityType.Failure
                            End If

                            ' PDM date licenses use the same MAC rules as type 1, except that the
                            ' failure message shows only the first 12 characters of the field.
                            If PDM_Tools = StringTable.LoadString134() Then
                                ' PDM check
                                If Not IsLicenseForPdmMac(MacAddressPDM) Then
                                    If Left(MacAddressPDM, 12) = StringTable.LoadString400() Then
                                        If Not IsKeyMatch(stSerial, stCurrentSerial) Then
                                            _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString449(), {stSerial, stCurrentSerial, stEditor})
                                            intRetour = ValidityType.Failure
                                        End If

                                    ElseIf _LocalePDMID = StringTable.LoadString20() Then
                                        intRetour = ValidityType.NoEvaluate


                                    Else 'Mac address incorrect
                                        _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString450(), {Left(MacAddressPDM, 12), _LocalePDMID})
                                        intRetour = ValidityType.Failure
                                    End If

                                End If

                                ' After a PDM check that did not fail, a license whose lower-cased
                                ' editor equals LoadString454 stores the end month, LoadString34
                                ' and the end year under the HKCU key LoadString455. GetSetupType
                                ' reads a different value under that same key.
                                If stEditor.ToLower = StringTable.LoadString454() AndAlso intRetour <> ValidityType.Failure Then        ' save setting date
                                    Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey(StringTable.LoadString455(), True)
                                    If regkey Is Nothing Then
                                        regkey = Registry.CurrentUser.CreateSubKey(StringTable.LoadString455())
                                    End If

                                    regkey.SetValue(StringTable.LoadString11(), SWeLaunchDate.Month & StringTable.LoadString34() & SWeLaunchDate.Year)

                                End If

                            Else
                                ' Non-PDM date licenses get the same editor exemption and serial
                                ' test as type 1. The message shows at most 16 characters of the
                                ' license serial.
                                If Not (stEditor = StringTable.LoadString42() Or stEditor = StringTable.LoadString15() Or stEditor = StringTable.LoadString17() Or stEditor = StringTable.LoadString19() Or stEditor = StringTable.LoadString32() Or stEditor = StringTable.LoadString33()) Then
                                    If Not IsKeyMatch(stSerial, stCurrentSerial) Then
                                        _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString449(), {Left(stSerial, 16), stCurrentSerial, stEditor})
                                        intRetour = ValidityType.Failure
                                    End If
                                End If

                                ' A non-empty MAC element must exactly equal one of the addresses
                                ' GetMacAddress reports for this machine. An empty element skips
                                ' the test.
                                Dim MacAddress As String() = RG_GLOBAL.Library.GetMacAddress()
                                If Not MacAddressPDM = String.Empty AndAlso Not MacAddress.Contains(MacAddressPDM) Then
                                    _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString456())
                                    intRetour = ValidityType.Failure
                                End If
                            End If

                        Else
                            ' An end value that cannot be converted fails. Its message text passes
                            ' through Translate twice.
                            _CommentLicence = RG_GLOBAL.Library.Translate(RG_GLOBAL.Library.Translate(StringTable.LoadString457()))
                            intRetour = ValidityType.Failure
                        End If


                    ' Type 4 uses the same three bands as type 3 against its own date. Here
                    ' _LeftDays counts days since that date, so it is negative while the date is
                    ' still ahead. No trial, PDM, serial or MAC test applies to this type.
                    Case 4  ' Start date checks

                        RG_GLOBAL.Library.ConvertStrToDbl(stValueLicense, Nothing, IsSuccesConvert)
                        If IsSuccesConvert Then
                            Dim SWlaunchDateVal As Double
                            Dim SWlaunchDate As Date

                            SWlaunchDateVal = RG_GLOBAL.Library.ConvertStrToDbl(stValueLicense, Nothing, True)
                            SWlaunchDate = Date.FromOADate(SWlaunchDateVal)


                            _LeftDays = CInt(Date.Now.ToOADate - SWlaunchDate.ToOADate)
                            If Date.Compare(Date.Now, SWlaunchDate - CompleteTimeSpan) < 0 Then
                                intRetour = ValidityType.Valid
                            ElseIf Date.Compare(Date.Now, SWlaunchDate) < 0 Then
                                _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString452(), {SWlaunchDate.ToLongDateString})
                                intRetour = ValidityType.Warning
                            Else
                                _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString453(), {SWlaunchDate.ToLongDateString})
                                intRetour = ValidityType.Failure
                            End If

                        Else
                            _CommentLicence = RG_GLOBAL.Library.Translate(StringTable.LoadString457())
                            intRetour = ValidityType.Failure
                        End If
                End Select

                ' Any tool name other than LoadString20 filters by the license tool list through
                ' MatchesTool. This runs after every type rule and overrides it, so a mismatch
                ' turns even NoEvaluate into Failure.
                If Not _ToolName = StringTable.LoadString20() Then

                    If Not MatchesTool(stTools, _ToolName) Then intRetour = ValidityType.Failure

                End If
            Catch ex As System.Exception
            End Try
            ' An exception anywhere above leaves intRetour as it stood at that moment, and that
            ' value is what gets returned.
            Return intRetour
        End Function

        ''' <summary>
        ''' Fills the list view with one row per distinct license, tints each row by its
        ''' CheckLicense verdict, collapses rows of other editors, and returns a text naming the
        ''' machine serial and the PDM identifier. IsFreeTrial is set when at least one usable
        ''' license of the requested editor is shown.
        ''' </summary>
        Friend Function PopulateLicenseList(ByVal ExpiredListView As ListView, Optional ByVal _VsName As String = "", Optional _MainWindow As MainWindow = Nothing, Optional ByRef IsFreeTrial As Boolean = False) As String
            Try
                ' In Visual Basic an empty String also equals Nothing, so both Nothing and an
                ' empty name become String.Empty here. CheckLicense then applies no editor filter.
                If _VsName = Nothing Then
                    _VsName = String.Empty
                End If

                Dim FullList As List(Of Tuple(Of String, String)) = LoadLicenseEntries()



                Dim stSerial As String = RG_GLOBAL.Library.GetSolidWorksSerial(True)
                Dim SolidInstalledVersion As String = GetArgument(Args.ApplicationName, _MainWindow)


                Dim freetrialCount As Integer = 0

                ' The rows are rebuilt from scratch on every call.
                ExpiredListView.Items.Clear()

                ' The shared order list is rebuilt here, and CheckLicenseAlreadyExists reads it
                ' later. Trial orders equal to LoadString50 are left out.
                RG_GLOBAL.AllOrderList = New List(Of String)
                For Each itemLabel In FullList


                    Dim CurrentLicense As String = itemLabel.Item2
                    Dim fileName As String = itemLabel.Item1

                    Dim stToolName As String = RG_GLOBAL.Library.ReadEncryptedLicense(CurrentLicense, LightLibrary.CodeElement.Editor)
                    Dim stEndValue As String = RG_GLOBAL.Library.ReadEncryptedLicense(CurrentLicense, LightLibrary.CodeElement.EndValue)
                    Dim stTools As String = RG_GLOBAL.Library.ReadEncryptedLicense(CurrentLicense, LightLibrary.CodeElement.Tools).Replace(StringTable.LoadString298(), StringTable.LoadString458())
                    Dim stTypeEndLic As String = RG_GLOBAL.Library.ReadEncryptedLicense(CurrentLicense, LightLibrary.CodeElement.Type)

                    Dim CurrentOrderNumber As String = RG_GLOBAL.Library.ReadEncryptedLicense(CurrentLicense, LightLibrary.CodeElement.Order)

                    If CurrentOrderNumber <> StringTable.LoadString50() Then
                        RG_GLOBAL.AllOrderList.Add(CurrentOrderNumber)
                    End If


                    Dim _iDayEndLic As Integer = 0
                    Dim msg As String = StringTable.LoadString20()
                    Dim isfreetrialToolisfreetrial As Boolean
                    ' Passing LoadString20 as the tool name turns the tool filter off.
                    ' GetToolsVersion supplies the version from the command line or the window.
                    Dim CgValidity As ValidityType = CheckLicense(CurrentLicense, _iDayEndLic, GetToolsVersion(_MainWindow), msg, isfreetrialToolisfreetrial, StringTable.LoadString20(), StringTable.LoadString20(), _VsName)

                    Select Case CInt(stTypeEndLic)
                        Case 1  ' Max Version checks
                            ' A type 1 row shows the limit formatted through LoadString459 with a
                            ' translated label. A type 2 row only adds a prefix to it.
                            stEndValue = String.Format(StringTable.LoadString459(), RG_GLOBAL.Library.Translate(StringTable.LoadString460()), stEndValue)

                        Case 2
                            stEndValue = StringTable.LoadString409() + stEndValue

                        Case 3  ' End Date checks
                            Dim SWeLaunchDateVal As Double
                            Dim SWeLaunchDate As Date
                            SWeLaunchDateVal = RG_GLOBAL.Library.ConvertStrToDbl(stEndValue, Nothing, True)
                            SWeLaunchDate = Date.FromOADate(SWeLaunchDateVal)
                            ' For type 3, trial rows show the stored date, or that date plus 15
                            ' days when the trial flag is set. Other rows show the date moved 13
                            ' days earlier. Both drop the time of day. For example, an end on the
                            ' 30th of a 31-day month shows as the 14th of the next month for a
                            ' flagged trial, and as the 17th otherwise.
                            If CgValidity = ValidityType.Evaluation Or isfreetrialToolisfreetrial = True Then
                                If isfreetrialToolisfreetrial = True Then
                                    Dim launchDay As New DateTime(SWeLaunchDate.Year, SWeLaunchDate.Month, SWeLaunchDate.Day)
                                    SWeLaunchDate = launchDay.AddDays(15)
                                End If
                                stEndValue = SWeLaunchDate.ToLongDateString
                            Else
                                Dim launchDay As New DateTime(SWeLaunchDate.Year, SWeLaunchDate.Month, SWeLaunchDate.Day)
                                launchDay = launchDay.AddDays(-13)
                                stEndValue = launchDay.ToLongDateString()
                            End If

                        Case 4  ' Start date checks
                            Dim SWlaunchDateVal As Double
                            Dim SWlaunchDate As Date
                            SWlaunchDateVal = RG_GLOBAL.Library.ConvertStrToDbl(stEndValue, Nothing, True)
                            SWlaunchDate = Date.FromOADate(SWlaunchDateVal)
                            stEndValue = SWlaunchDate.ToLongDateString
                    End Select
                    Dim imgSource As BitmapImage = Nothing
                    Dim stStatus As String = StringTable.LoadString20()
                    Dim itemColor As Color

                    Dim button As New Button
                    ' Each verdict gets a translucent tint with alpha &H50 or &H28. The button
                    ' reads LoadString54 on trial, failure and PDM rows, and LoadString55 on valid
                    ' and warning rows.
                    Select Case CgValidity
                        Case ValidityType.Evaluation, ValidityType.EvaluationButOldCustomer
                            itemColor = Color.FromArgb(&H50, &HDC, &HE6, &H0)
                            stStatus = RG_GLOBAL.Library.Translate(StringTable.LoadString461())
                            msg = RG_GLOBAL.Library.Translate(StringTable.LoadString405())
                            imgSource = New BitmapImage(New Uri(StringTable.LoadString462(), UriKind.RelativeOrAbsolute))
                            ' Counts Evaluation, Valid and Warning rows of the requested editor,
                            ' or of any editor when none was given. A nonzero count sets
                            ' IsFreeTrial at the end, so the flag means at least one usable
                            ' license, not only a trial.
                            If stToolName.ToUpper.Contains(_VsName.ToUpper) OrElse _VsName = StringTable.LoadString20() Then
                                freetrialCount = freetrialCount + 1
                            End If
                            button.Content = (RG_GLOBAL.Library.Translate(StringTable.LoadString54()))
                        Case ValidityType.Valid
                            itemColor = Color.FromArgb(&H28, &H0, &HFF, &H0)
                            stStatus = RG_GLOBAL.Library.Translate(StringTable.LoadString461())
                            imgSource = New BitmapImage(New Uri(StringTable.LoadString462(), UriKind.RelativeOrAbsolute))
                            If stToolName.ToUpper.Contains(_VsName.ToUpper) OrElse _VsName = StringTable.LoadString20() Then
                                freetrialCount = freetrialCount + 1
                            End If
                            button.Content = (RG_GLOBAL.Library.Translate(StringTable.LoadString55()))
                        Case ValidityType.Warning
                            itemColor = Color.FromArgb(&H50, &HFF, &HFF, &H0)
                            stStatus = RG_GLOBAL.Library.Translate(StringTable.LoadString463())
                            imgSource = New BitmapImage(New Uri(StringTable.LoadString464(), UriKind.RelativeOrAbsolute))
                            If stToolName.ToUpper.Contains(_VsName.ToUpper) OrElse _VsName = StringTable.LoadString20() Then
                                freetrialCount = freetrialCount + 1
                            End If
                            button.Content = (RG_GLOBAL.Library.Translate(StringTable.LoadString55()))
                        Case ValidityType.Failure
                            itemColor = Color.FromArgb(&H28, &HFF, &H0, &H0) ' Color = Pink
                            stStatus = RG_GLOBAL.Library.Translate(StringTable.LoadString465())
                            imgSource = New BitmapImage(New Uri(StringTable.LoadString466(), UriKind.RelativeOrAbsolute))
                            button.Content = (RG_GLOBAL.Library.Translate(StringTable.LoadString54()))
                        ' NoEvaluate rows name the editor in both the status and the message.
                        Case ValidityType.NoEvaluate 'Tools Management from PDM
                            itemColor = Color.FromArgb(&H28, &H0, &HFF, &H0)
                            stStatus = RG_GLOBAL.Library.Translate(StringTable.LoadString467(), {stToolName})
                            msg = RG_GLOBAL.Library.Translate(StringTable.LoadString104(), {stToolName})
                            imgSource = New BitmapImage(New Uri(StringTable.LoadString468(), UriKind.RelativeOrAbsolute))
                            button.Content = (RG_GLOBAL.Library.Translate(StringTable.LoadString54()))
                    End Select

                    ' Each row carries its license string and file path, so later actions on the
                    ' row know which license and file it came from. GetLicenceInfo reads the
                    ' license back from the row.
                    Dim itm As New ItemValues(imgSource, stToolName, stEndValue, stStatus, stTools, msg, button, CurrentLicense, fileName)
                    Dim li As ListViewItem = New ListViewItem With {
                           .Content = itm
                       }
                    li.Background = New SolidColorBrush(itemColor)
                    li.ToolTip = stStatus
                    ExpiredListView.Items.Add(li)

                    ' NormalizeLanguage returns an object whose property named LoadString5 is read
                    ' by late binding through CallByName. Rows whose upper-cased editor differs
                    ' from it stay in the list but are collapsed.
                    If _VsName <> StringTable.LoadString20() AndAlso CallByName(RG_GLOBAL.Library.NormalizeLanguage(_VsName), StringTable.LoadString5(), CallType.Get) <> stToolName.ToUpper Then
                        li.Visibility = Visibility.Collapsed
                    End If
                Next

                If freetrialCount > 0 Then
                    IsFreeTrial = True
                End If

                Dim stMsg As String = StringTable.LoadString20()
                ' The serial line is added only when the trimmed serial differs from LoadString20.
                If RG_GLOBAL.Library.GetSolidWorksSerial(True).Trim <> StringTable.LoadString20() Then
                    stMsg = RG_GLOBAL.Library.Translate(StringTable.LoadString469()) + RG_GLOBAL.Library.GetSolidWorksSerial(True)
                End If

                ' The PDM identifier is appended after LoadString470 when it is set.
                If _LocalePDMID <> StringTable.LoadString20() Then
                    stMsg += StringTable.LoadString470() + RG_GLOBAL.Library.Translate(StringTable.LoadString471()) + _LocalePDMID
                End If

                Return stMsg
            Catch ex As System.Exception
                ' Any error is shown with its full exception text, and the method then returns
                ' LoadString20.
                MessageBox.Show(ex.ToString)
            End Try
            Return StringTable.LoadString20()
        End Function

        ''' <summary>
        ''' Deletes the file of every license that CheckDateLicence reports as expired. The whole
        ''' file is removed along with any other license it holds, and a file that cannot be deleted
        ''' is skipped. An exception outside the per-file Try, such as one thrown by
        ''' CheckDateLicence, ends the loop and shows a message box.
        ''' </summary>
        Friend Function RemoveExpiredLicenses(ByVal stToolName As String) As Boolean
            Try
                Dim FullList As List(Of Tuple(Of String, String)) = LoadLicenseEntries()
                For Each itemLabel In FullList
                    Dim CurrentLicense As String = itemLabel.Item2
                    Dim filePath As String = itemLabel.Item1
                    If Not CheckDateLicence(CurrentLicense) Then
                        Try
                            File.Delete(filePath)
                        Catch ex As System.Exception
                        End Try
                    End If
                Next
                Return True
            Catch ex As System.Exception
                MessageBox.Show(ex.ToString)
            End Try
            Return CBool(StringTable.LoadString20())
        End Function

        ''' <summary>
        ''' Tells if a date licence is not expired
        ''' </summary>
        ''' <param name="stEncryptedLicense">License to check</param>
        Public Function CheckDateLicence(ByVal stEncryptedLicense As String) As Boolean
            ' Only types 3 and 4 can expire. The Type element is converted with CDbl, and because
            ' there is no Try here, a non-numeric value throws to the caller.
            Dim stValueLicense As String = RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.EndValue)
            Dim stTools As String = RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.Tools).Replace(StringTable.LoadString298(), StringTable.LoadString458())
            Dim stTypeEndLic As String = RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.Type)
            Dim stEditor As String = RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.Editor)
            Dim IsSuccesConvert As Boolean

            'End License Checks
            Select Case CDbl(stTypeEndLic)
                Case 3, 4  ' Date checks
                    RG_GLOBAL.Library.ConvertStrToDbl(stValueLicense, Nothing, IsSuccesConvert)
                    If IsSuccesConvert Then
                        Dim SWeLaunchDateVal As Double
                        Dim SWeLaunchDate As Date

                        SWeLaunchDateVal = RG_GLOBAL.Library.ConvertStrToDbl(stValueLicense, Nothing, True)
                        SWeLaunchDate = Date.FromOADate(SWeLaunchDateVal)
                        ' Both the Valid band and the Warning band return True, so a date license
                        ' stays live until the moment of its date. An end value that cannot be
                        ' converted falls through to the final False and counts as expired.
                        If Date.Compare(Date.Now, SWeLaunchDate - CompleteTimeSpan) < 0 Then
                            Return True
                        ElseIf Date.Compare(Date.Now, SWeLaunchDate) < 0 Then
                            Return True
                        Else
                            Return False
                        End If
                    End If

                Case Else
                    Return True
            End Select
            Return False
        End Function

        Friend Function GetArgument(ByVal _Argument As Args, Optional _MainWindow As Object = Nothing) As String
            Dim commandLineArgs As String() = System.Environment.GetCommandLineArgs
            Try
                ' Element 0 of GetCommandLineArgs is the program path, so a length of 1 means no
                ' arguments were given.
                If Not commandLineArgs.Length = 1 Then
                    For Each stCommandLineOption As String In commandLineArgs
                        Dim strPourArgument As String = stCommandLineOption
                        ' Only arguments containing LoadString316 are parsed. After the token
                        ' replacements, each such argument is split on "¤" into parameter=value
                        ' pieces, and the first matching piece on the command line wins.
                        If strPourArgument.Contains(StringTable.LoadString316()) Then
                            strPourArgument = strPourArgument.Replace(StringTable.LoadString316(), StringTable.LoadString472())
                            strPourArgument = strPourArgument.Replace(StringTable.LoadString473(), StringTable.LoadString298())
                            Dim arguments As String() = strPourArgument.Split("¤"c)
                            For Each stParameterOrValueParameter In arguments
                                ' The parameter is the text before the first "=" and the value is
                                ' the text after the last one. For example, "a=b=c" gives
                                ' parameter a and value c, and a piece with no "=" gives the same
                                ' text for both.
                                Dim ParameterPart As String = stParameterOrValueParameter.Split("="c).First
                                Dim ValuePart As String = stParameterOrValueParameter.Split("="c).Last
                                ValuePart = ValuePart.Replace(StringTable.LoadString474(), String.Empty)
                                ' Compared without case against the Args member name, so
                                ' "editorname" selects Args.EditorName.
                                If ParameterPart.ToLower = _Argument.ToString.ToLower() Then
                                    If _Argument = Args.EditorName Then
                                        If ValuePart.Contains(StringTable.LoadString326()) Then
                                            ValuePart = ValuePart.Replace(StringTable.LoadString326(), StringTable.LoadString7())
                                        End If
                                    End If
                                    Return ValuePart
                                End If
                            Next
                        End If
                    Next
                End If

                ' _MainWindow is typed Object, so these properties are read by late binding. Only
                ' four Args have a window fallback; every other argument returns LoadString20.
                If _MainWindow IsNot Nothing Then
                    Select Case _Argument

                        Case Args.EpdmMacAddress
                            Return _MainWindow.MacAddressEPDM

                        Case Args.EditorName
                            Return _MainWindow.Editor

                        Case Args.EpdmTools
                            Return CStr(_MainWindow.EPDMTools)

                        Case Args.ToolsVersion
                            Return _MainWindow.VersionTools


                    End Select
                End If

                Return StringTable.LoadString20()
            Catch ex As System.Exception
            End Try


            ' Reached after a swallowed exception.
            Return StringTable.LoadString20()
        End Function

        Friend Function GetToolsVersion(_MainWindow As MainWindow) As String
            Dim _VersionTools As String = StringTable.LoadString20()
            ' Returns LoadString448 when neither the command line nor the window supplies a
            ' version. CheckLicense turns that value into NoEvaluate for type 1 licenses.
            _VersionTools = GetArgument(Args.ToolsVersion, _MainWindow)
            If _VersionTools = StringTable.LoadString20() Then
                Return StringTable.LoadString448()
            Else
                Return _VersionTools
            End If

        End Function

        ''' <summary>
        ''' Returns the full text of the file, not a single license, as long as the library finds at
        ''' least one license in it; otherwise it warns the user. The file is read twice, once here
        ''' and once by GetEncryptedLicensesFromFile. A missing or unreadable file returns
        ''' LoadString20 without a message.
        ''' </summary>
        Friend Function ReadLicenseFile(_Crypt As String) As String
            Try
                Dim _Strmreader As New StreamReader(_Crypt)
                Dim strCurrentLicense As String = _Strmreader.ReadToEnd()
                _Strmreader.Close()
                _Strmreader.Dispose()
                If RG_GLOBAL.Library.GetEncryptedLicensesFromFile(_Crypt).Count > 0 Then
                    Return strCurrentLicense
                Else
                    MessageBox.Show(RG_GLOBAL.Library.Translate(StringTable.LoadString60()), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Warning)
                End If
            Catch ex As System.Exception
            End Try
            Return StringTable.LoadString20()
        End Function

        Public Function GetRegTool(ByVal _Editor As String, ByVal _Version As String, ByVal _ToolName As String, ByVal _Key As String) As String
            Try
                ' Opens, read-only, the HKLM key built by formatting LoadString475 with editor,
                ' version and tool name in that order. A missing key or a missing value gives
                ' LoadString20.
                Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(String.Format(StringTable.LoadString475(), _Editor, _Version, _ToolName), False)
                If regkey Is Nothing Then
                    Return StringTable.LoadString20()
                Else
                    Return CStr(regkey.GetValue(_Key, StringTable.LoadString20()))
                End If
            Catch ex As System.Exception
            End Try

            Return StringTable.LoadString20()
        End Function

        ''' <summary>
        ''' Chooses the best license for the editor and tool among all entries. It returns that
        ''' license's verdict, passes its days left through _LeftDays, and records the choice
        ''' through SaveTranslateTools.
        ''' </summary>
        Public Function CheckTool(ByVal _Editor As String, ByVal _ToolName As String, ByVal _Version As String, ByRef _LeftDays As Integer, Optional ByVal _Synchro As Boolean = True) As ValidityType Implements iRegistrations.CheckTool
            Dim iLeftDays As Integer
            Dim _FreeTrialBusy As Boolean
            Dim returnValue As ValidityType = ValidityType.Failure
            Dim _CommentFailure As String = StringTable.LoadString20()

            Try
                ' The editor name is normalised once. The same result feeds CheckLicense's prefix
                ' test and the containment tests below.
                _Editor = CStr(RG_GLOBAL.Library.NormalizeLanguage(_Editor))
                Dim FullList As List(Of Tuple(Of String, String)) = LoadLicenseEntries()

                Dim regkey As RegistryKey

                Dim bestLic As String = StringTable.LoadString20()
                ' The shared order list is rebuilt. Because the loop exits at the first matching
                ' Valid license, orders of later entries are not added.
                RG_GLOBAL.AllOrderList = New List(Of String)
                For Each itemLabel As Tuple(Of String, String) In FullList
                    Dim currentFullRegistration As String = itemLabel.Item2

                    ' The tool name is passed as the filter, so only licenses whose tool list
                    ' contains _ToolName can come back Valid, Evaluation or Warning.
                    Dim CgValidity As ValidityType = CheckLicense(currentFullRegistration, iLeftDays, _Version, _CommentFailure, _FreeTrialBusy, _ToolName, StringTable.LoadString20(), _Editor)

                    Dim CurrentOrderNumber2 As String = RG_GLOBAL.Library.ReadEncryptedLicense(currentFullRegistration, LightLibrary.CodeElement.Order)
                    If CurrentOrderNumber2 <> StringTable.LoadString50() Then
                        RG_GLOBAL.AllOrderList.Add(CurrentOrderNumber2)
                    End If

                    Select Case CgValidity
                        ' A Valid license whose editor contains the normalised editor ends the
                        ' search at once. A Valid license of another editor is ignored.
                        Case ValidityType.Valid
                            If RG_GLOBAL.Library.ReadEncryptedLicense(currentFullRegistration, LightLibrary.CodeElement.Editor).ToUpper.Contains(_Editor.ToUpper) Then
                                returnValue = ValidityType.Valid
                                bestLic = currentFullRegistration
                                _LeftDays = iLeftDays
                                Exit For
                            End If

                        ' Evaluation and Warning entries overwrite each other, so the last
                        ' matching one in file order wins unless a Valid one comes after it.
                        Case ValidityType.Evaluation, ValidityType.EvaluationButOldCustomer
                            If RG_GLOBAL.Library.ReadEncryptedLicense(currentFullRegistration, LightLibrary.CodeElement.Editor).ToUpper.Contains(_Editor.ToUpper) Then
                                bestLic = currentFullRegistration
                                returnValue = CgValidity
                                _LeftDays = iLeftDays
                            End If

                        Case ValidityType.Warning
                            If RG_GLOBAL.Library.ReadEncryptedLicense(currentFullRegistration, LightLibrary.CodeElement.Editor).ToUpper.Contains(_Editor.ToUpper) Then
                                bestLic = currentFullRegistration
                                returnValue = ValidityType.Warning
                                _LeftDays = iLeftDays
                            End If
                    End Select
                Next

                ' Settings are saved only when a license was chosen.
                If Not bestLic = StringTable.LoadString20() Then SaveTranslateTools(bestLic, _Editor, returnValue)

                If returnValue <> ValidityType.Failure Then

                    ' Usage is recorded only when an ApplicationName parameter is on the command
                    ' line, since no window is passed here. The counter under the HKCU key built
                    ' from LoadString476 goes up by one, and the time of the check is stored
                    ' beside it.
                    If Not GetArgument(Args.ApplicationName) = StringTable.LoadString20() Then
                        regkey = Registry.CurrentUser.OpenSubKey(String.Format(StringTable.LoadString476(), _Editor, _ToolName, _Version), True)
                        If regkey Is Nothing Then
                            regkey = Registry.CurrentUser.CreateSubKey(String.Format(StringTable.LoadString476(), _Editor, _ToolName, _Version))
                        End If

                        Dim CounterVal As String = CStr(regkey.GetValue(StringTable.LoadString477(), StringTable.LoadString254()))
                        ' A stored counter of 4 becomes 5. A missing value starts from the
                        ' LoadString254 default.
                        Dim intCounter As Integer = CInt(IIf(IsNumeric(CounterVal), CInt(CounterVal), 0)) + 1
                        regkey.SetValue(StringTable.LoadString477(), intCounter)
                        regkey.SetValue(StringTable.LoadString478(), Date.Now.ToShortDateString + StringTable.LoadString27() + Date.Now.ToLongTimeString)
                    End If
                End If
            Catch ex As System.Exception
                ' Any exception turns the whole check into Failure, even when a license had
                ' already been chosen.
                Return ValidityType.Failure
            End Try
            Return returnValue
        End Function

        ''' <summary>
        ''' Stores per-tool settings taken from the chosen license: reseller, company and a status
        ''' word. When the reseller has changed, it then deletes a file in local application data.
        ''' </summary>
        Private Sub SaveTranslateTools(_License As Object, _TransToolName As String, _Validity As ValidityType)
            Try
                Dim _ResselerName As String = RG_GLOBAL.Library.ReadEncryptedLicense(CStr(_License), LightLibrary.CodeElement.Reseller)
                Dim _Compagny As String = RG_GLOBAL.Library.ReadEncryptedLicense(CStr(_License), LightLibrary.CodeElement.Company)
                ' The previous reseller is read under the tool name as passed, before the
                ' LoadString326 replacement below. The new values are saved under the replaced
                ' name.
                Dim _PrevResselerName As String = RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), _TransToolName, StringTable.LoadString479(), StringTable.LoadString20(), False)

                If _TransToolName.Contains(StringTable.LoadString326()) Then _TransToolName = _TransToolName.Replace(StringTable.LoadString326(), StringTable.LoadString7())
                If Not String.IsNullOrEmpty(_ResselerName) Then
                    RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), _TransToolName, StringTable.LoadString479(), _ResselerName)
                    Resseler = _ResselerName
                End If
                ' The company is saved under the same condition as the reseller, so a license with
                ' a company but no reseller saves neither.
                If Not String.IsNullOrEmpty(_ResselerName) Then
                    RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), _TransToolName, StringTable.LoadString480(), _Compagny)
                    Compagny = _Compagny
                End If

                ' Valid and Warning map to LoadString482 and Failure maps to LoadString483.
                ' Evaluation, EvaluationButOldCustomer and NoEvaluate keep LoadString481.
                Dim _LicenseStatus As String = StringTable.LoadString481()
                If _Validity = ValidityType.Valid Or _Validity = ValidityType.Warning Then _LicenseStatus = StringTable.LoadString482()
                If _Validity = ValidityType.Failure Then _LicenseStatus = StringTable.LoadString483()
                RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), _TransToolName, StringTable.LoadString484(), _LicenseStatus)

                ' A reseller that differs from the stored one, compared without case, deletes the
                ' file LoadString485 under folder LoadString362 in local application data.
                If Not _PrevResselerName.ToLower = _ResselerName.ToLower Then
                    Dim _tempPath As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), StringTable.LoadString362()), StringTable.LoadString485())
                    If File.Exists(_tempPath) Then
                        File.Delete(_tempPath)
                    End If
                End If
            Catch ex As System.Exception
            End Try

        End Sub


        ''' <summary>
        ''' PDM variant of CheckTool. It seeds LocalePDMID from stMacAddress when unset, and it
        ''' writes the days left of every date license into inLeftDays, not only those of the chosen
        ''' one. When asked, it can show the license window once and then check again.
        ''' </summary>
        Public Function CheckToolPDM(ByVal Editor As String, ByVal ToolName As String, ByVal Version As String, ByRef inLeftDays As Integer, ByVal stvaultName As String, ByVal stMacAddress As String, Optional blShowDialog As Boolean = False) As ValidityType Implements iRegistrations.CheckToolPDM

            Dim IsFreeTrial As Boolean
            Dim ReturnValue As ValidityType = ValidityType.Failure
            Dim _bestLic As String = StringTable.LoadString20()
            Dim _CommentLicence As String = StringTable.LoadString20()
            Editor = CStr(RG_GLOBAL.Library.NormalizeLanguage(Editor))
            ' Comparing Nothing with a string is allowed in Visual Basic, so an identifier of
            ' Nothing or LoadString20 takes stMacAddress. Once set, later calls with another
            ' stMacAddress keep the first identifier.
            If _LocalePDMID Is Nothing Or _LocalePDMID = StringTable.LoadString20() Then
                _LocalePDMID = stMacAddress
            End If
            Try
                RG_GLOBAL.AllOrderList = New List(Of String)
                For Each itemLabel As Tuple(Of String, String) In LoadLicenseEntries()
                    Dim currentFullRegistration As String = itemLabel.Item2
                    Dim CurrentOrderNumber2 As String = RG_GLOBAL.Library.ReadEncryptedLicense(currentFullRegistration, LightLibrary.CodeElement.Order)
                    If CurrentOrderNumber2 <> StringTable.LoadString50() Then
                        RG_GLOBAL.AllOrderList.Add(CurrentOrderNumber2)
                    End If
                    Dim CgValidity As ValidityType = CheckLicense(currentFullRegistration, inLeftDays, Version, _CommentLicence, IsFreeTrial, ToolName, stvaultName, Editor)

                    Select Case CgValidity
                        Case ValidityType.Valid
                            If RG_GLOBAL.Library.ReadEncryptedLicense(currentFullRegistration, LightLibrary.CodeElement.Editor).ToUpper.Contains(Editor.ToUpper) Then
                                ReturnValue = ValidityType.Valid
                                _bestLic = currentFullRegistration
                                Exit For
                            End If

                        Case ValidityType.Evaluation, ValidityType.EvaluationButOldCustomer
                            If RG_GLOBAL.Library.ReadEncryptedLicense(currentFullRegistration, LightLibrary.CodeElement.Editor).ToUpper.Contains(Editor.ToUpper) Then
                                _bestLic = currentFullRegistration
                                ReturnValue = CgValidity
                            End If

                        Case ValidityType.Warning
                            If RG_GLOBAL.Library.ReadEncryptedLicense(currentFullRegistration, LightLibrary.CodeElement.Editor).ToUpper.Contains(Editor.ToUpper) Then

                                _bestLic = currentFullRegistration
                                ReturnValue = ValidityType.Warning
                            End If
                    End Select
                Next


                If Not _bestLic = StringTable.LoadString20() Then SaveTranslateTools(_bestLic, Editor, ReturnValue)

                If ReturnValue <> ValidityType.Failure Then

                    If Not GetArgument(Args.ApplicationName) = StringTable.LoadString20() Then
                        Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey(String.Format(StringTable.LoadString476(), Editor, ToolName, Version), True)
                        If regkey Is Nothing Then
                            regkey = Registry.CurrentUser.CreateSubKey(String.Format(StringTable.LoadString476(), Editor, ToolName, Version))
                        End If

                        Dim CounterVal As String = CStr(regkey.GetValue(StringTable.LoadString477(), StringTable.LoadString254()))
                        Dim intCounter As Integer = CInt(IIf(IsNumeric(CounterVal), CInt(CounterVal), 0)) + 1
                        regkey.SetValue(StringTable.LoadString477(), intCounter)
                        regkey.SetValue(StringTable.LoadString478(), Date.Now.ToShortDateString + StringTable.LoadString27() + Date.Now.ToLongTimeString)
                    End If
                End If


                ' After a failure with blShowDialog set, the window is shown modally and the check
                ' runs again. The repeated call leaves blShowDialog at its default of False, so
                ' the window cannot open a second time, and the result of the repeated check is
                ' returned.
                If blShowDialog AndAlso ReturnValue = ValidityType.Failure Then
                    ShowLicenseWindowPDM(Editor, ToolName, Version)
                    ShowFormLicenceInCheck = True
                    Return CheckToolPDM(Editor, ToolName, Version, inLeftDays, stvaultName, stMacAddress)

                End If
            Catch ex As System.Exception
            End Try
            ' An exception, including one thrown while opening the window, returns the verdict
            ' reached so far.
            Return ReturnValue
        End Function

        ''' <summary>
        ''' The licence window of a PDM tool, shown modal. Kept apart from CheckToolPDM so that the
        ''' check itself names no window type: where windows cannot be loaded, the failure to open
        ''' one stays inside the check, which then refuses.
        ''' </summary>
        Private Sub ShowLicenseWindowPDM(ByVal Editor As String, ByVal ToolName As String, ByVal Version As String)
            Dim _mainWindow As New MainWindow(Me, True)
            _mainWindow.Editor = Editor
            _mainWindow.NameTools = ToolName
            _mainWindow.VersionTools = Version
            ' The window receives the identifier that CheckToolPDM has just made sure of.
            _mainWindow.MacAddressEPDM = _LocalePDMID
            _mainWindow.EPDMTools = True
            ' Language resources are loaded before the modal display.
            RG_GLOBAL.Library.LoadNLS(StringTable.LoadString131())
            _mainWindow.ShowDialog()
        End Sub

        ''' <summary>
        ''' Returns a reseller setting from section LoadString113, choosing the value name by
        ''' tool-name prefix. LoadString8 is compared as given, LoadString32 and LoadString33 are
        ''' compared upper-cased, and a default value name covers every other tool.
        ''' SaveSettingByToolName writes using the same prefix tests.
        ''' </summary>
        Friend Function GetSettingByToolName(_ToolName As String) As String

            If _ToolName.ToUpper.StartsWith(StringTable.LoadString8()) Then
                Return RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString486(), StringTable.LoadString20(), False)
            ElseIf _ToolName.ToUpper.StartsWith(StringTable.LoadString32().ToUpper) Then

                Return RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString487(), StringTable.LoadString20(), False)
            ElseIf _ToolName.ToUpper.StartsWith(StringTable.LoadString33().ToUpper) Then
                Return RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString488(), StringTable.LoadString20(), False)
            Else
                Return RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString489(), StringTable.LoadString20(), False)
            End If

        End Function

        ''' <summary>
        ''' Uses the same prefix tests, in the same order, as GetSettingByToolName. The first test
        ''' that matches wins, so a name starting with several prefixes takes the earliest branch.
        ''' </summary>
        Friend Sub SaveSettingByToolName(_ResselerName As String, _ToolName As String)
            If _ToolName.ToUpper.StartsWith(StringTable.LoadString8()) Then

                RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString486(), _ResselerName)
            ElseIf _ToolName.ToUpper.StartsWith(StringTable.LoadString32().ToUpper) Then
                RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString487(), _ResselerName)
            ElseIf _ToolName.ToUpper.StartsWith(StringTable.LoadString33().ToUpper) Then
                RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString490(), _ResselerName)
            Else

                RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString113(), StringTable.LoadString489(), _ResselerName)
            End If

        End Sub

        ''' <summary>
        ''' Walks two key levels below HKLM LoadString250. For each third-level key whose
        ''' LoadString491 value equals the reseller, compared without case, it appends five values
        ''' in a fixed order, so the list grows in groups of five. A second-level key that cannot be
        ''' opened ends the walk and returns what was gathered; any exception does the same.
        ''' </summary>
        Friend Function FindRegistryLicenses(_ResselerName As String) As List(Of String)

            Dim oSubLevel As New List(Of String)
            Try
                Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(StringTable.LoadString250(), False)
                If regkey Is Nothing Then
                    Return oSubLevel
                End If
                For Each strSubKeyAppreFr In regkey.GetSubKeyNames()
                    Dim regkey2 As RegistryKey = regkey.OpenSubKey(strSubKeyAppreFr, False)
                    If regkey2 Is Nothing Then
                        Return oSubLevel
                    End If
                    For Each strSubKey2Name As String In regkey2.GetSubKeyNames()
                        Dim regkey3 As RegistryKey = regkey2.OpenSubKey(strSubKey2Name, False)
                        If regkey2 IsNot Nothing Then

                            If CStr(regkey3.GetValue(StringTable.LoadString491(), StringTable.LoadString20())).ToUpper() = _ResselerName.ToUpper Then

                                oSubLevel.Add(CStr(regkey3.GetValue(StringTable.LoadString492(), StringTable.LoadString20())))
                                oSubLevel.Add(CStr(regkey3.GetValue(StringTable.LoadString493(), StringTable.LoadString20())))
                                oSubLevel.Add(CStr(regkey3.GetValue(StringTable.LoadString494(), StringTable.LoadString20())))
                                oSubLevel.Add(CStr(regkey3.GetValue(StringTable.LoadString495(), StringTable.LoadString20())))
                                oSubLevel.Add(CStr(regkey3.GetValue(StringTable.LoadString496(), StringTable.LoadString20())))
                            End If
                        End If
                    Next
                Next


            Catch ex As System.Exception

            End Try


            Return oSubLevel
        End Function

        ' Copy license folder in setting folder
        Private Function CopyAllLicences() As Boolean
            ' Copies each license file from the folder for True into the folder for False when no
            ' file of that name exists there yet. Existing files are never overwritten. The result
            ' is True when at least one copy was made, and an error stops the copying and returns
            ' the flag as it stands.
            Dim FolderDonorPath As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), True)
            Dim FolderCiblePath As String = RG_GLOBAL.Library.GetSettingFolder(StringTable.LoadString29(), False)
            Dim blCopy As Boolean = False
            Try
                Dim filePaths As String() = Directory.GetFiles(FolderDonorPath, StringTable.LoadString445())

                For Each filepath As String In filePaths
                    Dim fileName As String = Path.Combine(FolderCiblePath, Path.GetFileName(filepath))
                    If Not File.Exists(fileName) Then

                        My.Computer.FileSystem.CopyFile(filepath, fileName)
                        blCopy = True
                    End If
                Next
            Catch ex As System.Exception
            End Try
            Return blCopy

        End Function

        ''' <summary>
        ''' Opens the license window with the current PDM identifier and serial. blEpdm goes to the
        ''' constructor, but EPDMTools is set to True in either case, and stToolsName fills the
        ''' window's Editor property. Only the modal path reads the PDM serial back.
        ''' </summary>
        Public Sub ShowLicense(Optional Modal As Boolean = True, Optional blEpdm As Boolean = False, Optional stToolsName As String = "", Optional stToolsVersion As String = "") Implements iRegistrations.ShowLicense
            Dim w As New MainWindow(Me, blEpdm)
            w.EPDMTools = True
            w.MacAddressEPDM = _LocalePDMID
            w.PDMSerial = SerialSOLIDWORKSPDM
            w.Editor = stToolsName
            w.VersionTools = stToolsVersion
            If Modal Then
                w.ShowDialog()
                SerialSOLIDWORKSPDM = w.PDMSerial
            Else
                w.Show()
            End If
        End Sub

        ''' <summary>
        ''' Reports a key as already installed when its text contains any stored license, so a
        ''' pasted block that includes an installed license counts. With CheckOrderId, a non-trial
        ''' order number already in RG_GLOBAL.AllOrderList also counts. That list reflects the last
        ''' run of PopulateLicenseList, CheckTool or CheckToolPDM, and the check is skipped when the
        ''' list is Nothing.
        ''' </summary>
        Public Function CheckLicenseAlreadyExists(ByVal stKey As String, Optional CheckOrderId As Boolean = True) As Boolean
            Try
                For Each itemLabel As Tuple(Of String, String) In LoadLicenseEntries()
                    Dim currentFullRegistration As String = itemLabel.Item2
                    If stKey.Contains(currentFullRegistration.Trim) Then
                        Return True
                    End If
                Next

                If CheckOrderId Then
                    Dim _sNumberOrder As String = RG_GLOBAL.Library.ReadEncryptedLicense(stKey, LightLibrary.CodeElement.Order)
                    If Not String.IsNullOrEmpty(_sNumberOrder) Then

                        If _sNumberOrder.ToLower <> StringTable.LoadString50().ToLower Then
                            If RG_GLOBAL.AllOrderList IsNot Nothing Then
                                If RG_GLOBAL.AllOrderList.Exists(Function(s) s = _sNumberOrder) Then
                                    Return True
                                End If
                            End If

                        End If
                    End If
                End If
            Catch ex As System.Exception
            End Try
            Return False
        End Function

        Public Sub ShowProperties(ByVal _Path As String, Optional Modal As Boolean = True) Implements iRegistrations.ShowProperties
            ' Any error, including one while building the window, is swallowed, so the caller gets
            ' no sign of failure.
            Try
                Dim w As New ToolWindow(_Path)
                If Modal Then
                    w.ShowDialog()
                Else
                    w.Show()
                End If
            Catch ex As System.Exception
            End Try
        End Sub

        ''' <summary>
        ''' Decides whether a floating license may run on this machine. PDM licenses, non-floating
        ''' licenses, licenses whose MAC field starts with LoadString400, licenses with no count and
        ''' trial orders all pass. Otherwise the licensed count is compared with
        ''' FloatingLicensesCount, and a result of -1 warns the user and refuses.
        ''' </summary>
        Friend Function IsFloatingLicenseAllowed(ByVal stEncryptedLicense As String) As Boolean
            Try
                If RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.Epdm) = StringTable.LoadString134() Then Return True

                If Not RG_GLOBAL.Library.IsFloatingLicense(stEncryptedLicense) Then Return True    ' Not floating license

                Dim _FLvalue As String = RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.Number)
                ' Every LoadString34 in the MAC element is replaced by LoadString20 before the
                ' comparisons below.
                Dim _Floatingmac As String = RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.MacAddress).Replace(StringTable.LoadString34(), StringTable.LoadString20())
                Dim CurrentOrderNumber2 As String = RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.Order)
                Dim _Serial As String = RG_GLOBAL.Library.ReadEncryptedLicense(stEncryptedLicense, LightLibrary.CodeElement.Serial)
                If Left(_Floatingmac, 12) = StringTable.LoadString400() Then Return True ' PDM license

                If Not _FLvalue = String.Empty Then

                    If CurrentOrderNumber2.ToUpper <> StringTable.LoadString50().ToUpper Then
                        Dim _CurrentFloating As Integer = RG_GLOBAL.Library.FloatingLicensesCount()

                        If _CurrentFloating = -1 Then
                            MessageBox.Show(RG_GLOBAL.Library.Translate(StringTable.LoadString497()), StringTable.LoadString29(), MessageBoxButton.OK, MessageBoxImage.Warning)
                            Return False
                        End If

                        ' Val reads the leading number of the count. A count below the current
                        ' usage passes only on the machine whose MAC the license names. With a
                        ' count of 3 and usage of 5, any other machine is refused and shown the
                        ' window; a count of 5 with usage of 5 passes.
                        If Val(_FLvalue) < _CurrentFloating Then
                            Dim UsbMacAddress As String() = RG_GLOBAL.Library.GetMacAddress()

                            If UsbMacAddress.Contains(_Floatingmac) Then
                                Return True
                            Else
                                ' The window opens non-modally with the count, the usage, the
                                ' first local MAC and the serial, and the method returns False
                                ' without waiting for it. A count CInt cannot convert, or an empty
                                ' MAC list, throws into the Catch, which also returns False.
                                Dim _AddressMacWindow As New AddressMacWindow(CInt(_FLvalue), _CurrentFloating, UsbMacAddress.First, _Serial)
                                _AddressMacWindow.Show()
                                Return False

                            End If
                        Else
                            Return True
                        End If
                    End If
                End If

            Catch ex As System.Exception
                Return False
            End Try
            Return True

        End Function
#Region "Complement LicenseInfo"
        ''' <summary>
        ''' Copies eight decoded elements of the row's license into a LicenceInfo. Version comes
        ''' from the VersionTools element, the same element CheckLicense reads into PDM_VaultName.
        ''' </summary>
        Public Shared Function GetLicenceInfo(itemContent As ItemValues) As LicenceInfo
            Dim licenseInfo As New LicenceInfo

            'Retrieving values from License
            licenseInfo.Operation = RG_GLOBAL.Library.ReadEncryptedLicense(itemContent.EncryptedLicense, LightLibrary.CodeElement.Operation)
            licenseInfo.ProductFamily = RG_GLOBAL.Library.ReadEncryptedLicense(itemContent.EncryptedLicense, LightLibrary.CodeElement.Editor)
            licenseInfo.ProductName = RG_GLOBAL.Library.ReadEncryptedLicense(itemContent.EncryptedLicense, LightLibrary.CodeElement.Tools)
            licenseInfo.Serial = RG_GLOBAL.Library.ReadEncryptedLicense(itemContent.EncryptedLicense, LightLibrary.CodeElement.Serial)
            licenseInfo.Version = RG_GLOBAL.Library.ReadEncryptedLicense(itemContent.EncryptedLicense, LightLibrary.CodeElement.VersionTools)
            licenseInfo.ComputerId = RG_GLOBAL.Library.ReadEncryptedLicense(itemContent.EncryptedLicense, LightLibrary.CodeElement.MacAddress)
            licenseInfo.EndType = RG_GLOBAL.Library.ReadEncryptedLicense(itemContent.EncryptedLicense, LightLibrary.CodeElement.Type)
            licenseInfo.Deadline = RG_GLOBAL.Library.ReadEncryptedLicense(itemContent.EncryptedLicense, LightLibrary.CodeElement.EndValue)
            Return licenseInfo
        End Function
#End Region

        ''' <summary>
        ''' Only the StringTable.LoadString11() reseller consults HKCU. A missing key throws and is
        ''' caught, so every path except one value returns Sysaza.
        ''' </summary>
        Friend Shared Function GetSetupType(Optional _ResselerName As String = "solteMex") As e_TypeSetup
            Try
                Select Case _ResselerName
                    Case StringTable.LoadString7()
                        Return e_TypeSetup.Sysaza

                    Case StringTable.LoadString11()
                        ' This is the same HKCU key under which CheckLicense stores the end month
                        ' of a PDM license, but the value read here is a different one,
                        ' LoadString498.
                        Dim regKeyPath As String = String.Format(StringTable.LoadString455())
                        Dim valRegKey As String = StringTable.LoadString498()
                        Dim ReaderKey As String = CStr(Registry.CurrentUser.OpenSubKey(regKeyPath, False).GetValue(valRegKey))
                        If ReaderKey Is Nothing Then Return e_TypeSetup.Sysaza
                        Select Case ReaderKey.ToUpper
                            ' Both sides are upper-cased, so only a stored value equal to
                            ' LoadString36, in any case, gives welvaVan.
                            Case StringTable.LoadString36().ToUpper
                                Return e_TypeSetup.welvaVan

                            Case StringTable.LoadString362().ToUpper
                                Return e_TypeSetup.Sysaza
                        End Select
                        Return e_TypeSetup.Sysaza
                End Select

            Catch ex As Exception
                Return e_TypeSetup.Sysaza
            End Try
            Return e_TypeSetup.Sysaza

        End Function

        ''' <summary>
        ''' Generate a unique key
        ''' </summary>
        Private Function IDGenerator() As String
            Dim number As Integer

            Dim strListKey As String = StringTable.LoadString499()
            ' Math.Cos(Math.PI / 2) is about 6.1E-17 in floating point rather than zero. Any Rnd
            ' result above 0 raised to that power lands at or next to 1.0, so number comes out as
            ' 2, and as 0 only when Rnd returns exactly 0.
            number = CInt((Rnd() ^ Math.Cos(Math.PI / 2)) * 2)

            Dim strCpuId2 As String = strListKey.Substring(number + 24, 1) & strListKey.Substring(number + 35, 1) & strListKey.Substring(number + 14, 1) & strListKey.Substring(number + 10, 1) & strListKey.Substring(number + 35, 1) & strListKey.Substring(number + 22, 2) & strListKey.Substring(number + 43, 1) & strListKey.Substring(number + 56, 1) & strListKey.Substring(number + 15, 1)

            ' The returned text is 18 single characters plus one run of 4, 22 characters in all,
            ' taken at fixed positions of LoadString499 shifted by number. The entry must be at
            ' least number + 80 characters long, or Substring throws, and nothing catches that
            ' here.
            Dim strCPUBios As String = strListKey.Substring(number + 77, 1) & strListKey.Substring(number + 43, 1) & strListKey.Substring(number + 48, 1) & strListKey.Substring(number + 75, 1) & strListKey.Substring(number + 74, 1) & strListKey.Substring(number + 51, 1) & strListKey.Substring(number + 38, 1) & strListKey.Substring(number + 23, 1) & strListKey.Substring(number + 37, 1) & strListKey.Substring(number + 56, 1) & strListKey.Substring(number + 73, 1) & strListKey.Substring(number + 51, 1) & strListKey.Substring(number + 19, 1) & strListKey.Substring(number + 19, 1) & strListKey.Substring(number + 23, 1) & strListKey.Substring(number + 19, 1) & strListKey.Substring(number + 37, 1) & strListKey.Substring(number + 56, 1) & strListKey.Substring(number + 76, 4)

            Return strCPUBios
        End Function

        Private Function RandomString(unit As Integer) As String
            Dim strListKey As String = StringTable.LoadString500()
            ' Built the same way as in IDGenerator. Unless Rnd returns exactly 0, number,
            ' numberbis, number2, number3, number4 and number5 come out as 2, 4, 11, 2, 56 and 6.
            Dim number As Integer = CInt((Rnd() ^ Math.Cos(Math.PI / 2)) * 2)
            Dim numberbis As Integer = CInt((Rnd() ^ Math.Cos(Math.PI / 2)) * 4)
            Dim number2 As Integer = CInt((Rnd() ^ Math.Cos(Math.PI / 2)) * 11)
            Dim number3 As Integer = CInt((Rnd() ^ Math.Cos(Math.PI / 2)) * 2)
            Dim number4 As Integer = CInt((Rnd() ^ Math.Cos(Math.PI / 2)) * 56)
            Dim number5 As Integer = CInt((Rnd() ^ Math.Cos(Math.PI / 2)) * 6)
            ' The prefix shifts every fixed position below by its own length.
            strListKey = _IdPrefix & strListKey
            ' strPattern1 joins 43 picks, one of them 2 characters wide, followed by 29 picks of 2
            ' characters each, for 102 characters in all.
            Dim strPattern1 As String = strListKey.Substring(number + 24, 1) & strListKey.Substring(number + 36, 1) & strListKey.Substring(number + 14, 1) & strListKey.Substring(number + 10, 1) & strListKey.Substring(number + 2, 1) & strListKey.Substring(number + 22, 2) & strListKey.Substring(number + 44, 1) & strListKey.Substring(number + 15, 1) & strListKey.Substring(number + 35, 1) & strListKey.Substring(number + 18, 1) & strListKey.Substring(number + 90, 1) & strListKey.Substring(number + 65, 1) & strListKey.Substring(number + 76, 1) & strListKey.Substring(number + 82, 1) & strListKey.Substring(number + 116, 1) & strListKey.Substring(number + 136, 1) & strListKey.Substring(number + 116, 1) & strListKey.Substring(number + 111, 1) & strListKey.Substring(number + 136, 1) & strListKey.Substring(number + 111, 1) & strListKey.Substring(number + 143, 1) & strListKey.Substring(number + 115, 1) & strListKey.Substring(number + 135, 1) & strListKey.Substring(number + 118, 1) & strListKey.Substring(number + 189, 1) & strListKey.Substring(number + 165, 1) & strListKey.Substring(number + 176, 1) & strListKey.Substring(number + 181, 1) & strListKey.Substring(number + 114, 1) & strListKey.Substring(number + 135, 1) & strListKey.Substring(number + 114, 1) & strListKey.Substring(number + 110, 1) & strListKey.Substring(number + 135, 1) & strListKey.Substring(number + 111, 1) & strListKey.Substring(number + 143, 1) & strListKey.Substring(number + 115, 1) & strListKey.Substring(number + 135, 1) & strListKey.Substring(number + 118, 1) & strListKey.Substring(number + 189, 1) & strListKey.Substring(number + 165, 1) & strListKey.Substring(number + 176, 1) & strListKey.Substring(number + 181, 1) & strListKey.Substring(number + 199, 1) & strListKey.Substring(number + 224, 2) & strListKey.Substring(number + 235, 2) & strListKey.Substring(number + 224, 2) & strListKey.Substring(number + 220, 2) & strListKey.Substring(number + 235, 2) & strListKey.Substring(number + 222, 2) & strListKey.Substring(number + 243, 2) & strListKey.Substring(number + 225, 2) & strListKey.Substring(number + 235, 2) & strListKey.Substring(number + 228, 2) & strListKey.Substring(number + 289, 2) & strListKey.Substring(number + 265, 2) & strListKey.Substring(number + 276, 2) & strListKey.Substring(number + 282, 2) & strListKey.Substring(number + 224, 2) & strListKey.Substring(number + 235, 2) & strListKey.Substring(number + 224, 2) & strListKey.Substring(number + 220, 2) & strListKey.Substring(number + 235, 2) & strListKey.Substring(number + 222, 2) & strListKey.Substring(number + 243, 2) & strListKey.Substring(number + 225, 2) & strListKey.Substring(number + 235, 2) & strListKey.Substring(number + 228, 2) & strListKey.Substring(number + 289, 2) & strListKey.Substring(number + 265, 2) & strListKey.Substring(number + 276, 2) & strListKey.Substring(number + 282, 2) & strListKey.Substring(number + 299, 2)
            ' The result has 8 characters, a separator, 4, a separator, 4, a separator, 4, a
            ' separator and 12: 36 characters laid out like the text form of a GUID. All four
            ' separators are the same character, found at position numberbis of the pattern. With
            ' the usual offsets the slices start at positions 52, 21, 25, 72 and 32.
            Dim strRandom As String = strPattern1.Substring(number + 50, 8) & strPattern1.Substring(numberbis, 1) & strPattern1.Substring(number2 + 10, 4) & strPattern1.Substring(numberbis, 1) & strPattern1.Substring(number3 + 23, 4) & strPattern1.Substring(numberbis, 1) & strPattern1.Substring(number4 + 16, 4) & strPattern1.Substring(numberbis, 1) & strPattern1.Substring(number5 + 26, 12)
            Return strRandom

        End Function

        ''' <summary>
        ''' Check if the current user is an authorized one.
        ''' </summary>
        Friend Function IsAuthorizedUser() As Boolean
            ' True only when the domain equals one of two string-table entries and the user name
            ' equals one of eight. Only the environment values are upper-cased, so a table entry
            ' can match only if it is itself upper-case.
            Return (Environment.UserDomainName.ToUpper() = StringTable.LoadString501() Or Environment.UserDomainName.ToUpper() = StringTable.LoadString56()) AndAlso
                   (Environment.UserName.ToUpper() = StringTable.LoadString502() OrElse Environment.UserName.ToUpper() = StringTable.LoadString503() OrElse
                    Environment.UserName.ToUpper() = StringTable.LoadString504() OrElse Environment.UserName.ToUpper() = StringTable.LoadString505() OrElse
                    Environment.UserName.ToUpper() = StringTable.LoadString506() OrElse Environment.UserName.ToUpper() = StringTable.LoadString507() OrElse
                    Environment.UserName.ToUpper() = StringTable.LoadString508() OrElse Environment.UserName.ToUpper() = StringTable.LoadString509())
        End Function

        Friend Function GetEditorValue(ByVal stTools As String) As String
            Dim valRetour As String = String.Empty
            ' Reads value LoadString493 from the HKLM key built by formatting LoadString510 with
            ' the tool name. That value name is also the second of the five that
            ' FindRegistryLicenses collects. A missing key gives String.Empty and a missing value
            ' gives LoadString20.
            Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(String.Format(StringTable.LoadString510(), stTools), False)
            If regkey IsNot Nothing Then
                valRetour = regkey.GetValue(StringTable.LoadString493(), StringTable.LoadString20()).ToString
            End If
            Return valRetour
        End Function


        ''' <summary>
        ''' The installed program whose install folder holds the given tool: its name, version,
        ''' publisher and product code, or an empty list when none is registered.
        ''' </summary>
        Friend Function GetClient(ByVal _Path As String) As List(Of String)
            Dim oClient As New List(Of String)
            Try
                ' In a 32-bit process on 64-bit Windows, this read is redirected to the 32-bit
                ' view of the registry.
                Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall", False)
                If regkey Is Nothing Then Return oClient
                For Each stProduct As String In regkey.GetSubKeyNames()
                    Dim oProduct As RegistryKey = regkey.OpenSubKey(stProduct, False)
                    Dim stFolder As String = CStr(oProduct.GetValue("InstallLocation", String.Empty))
                    ' Subkeys are scanned in the order GetSubKeyNames returns, and the first
                    ' case-insensitive prefix match wins. Because this is a plain prefix test, a
                    ' folder without a trailing separator also matches sibling folders whose names
                    ' begin with the same text. A subkey that cannot be opened throws into the
                    ' Catch, which returns the list still empty.
                    If stFolder <> String.Empty AndAlso _Path.StartsWith(stFolder, StringComparison.OrdinalIgnoreCase) Then
                        oClient.AddRange({CStr(oProduct.GetValue("DisplayName", String.Empty)), CStr(oProduct.GetValue("DisplayVersion", String.Empty)), CStr(oProduct.GetValue("Publisher", String.Empty)), stProduct})
                        Exit For
                    End If
                Next
            Catch ex As System.Exception
            End Try
            Return oClient
        End Function

        Public Shared Function CheckFile(_PathRegistration As String) As Boolean
            ' Returns True for any path the FileInfo constructor accepts, whether or not a file
            ' exists there. A path the constructor rejects throws to the caller.
            Dim ff As New System.IO.FileInfo(_PathRegistration)
            If ff Is Nothing Then Return False
            Return True
        End Function

        Public Function GetDontShowWarningToday() As Boolean
            Try
                ' The warning is suppressed only when flag LoadString252 reads True and the stored
                ' day LoadString253 equals today's OLE Automation day number with the time
                ' dropped. For example, 45000.75 becomes 45000. Any setting that cannot be read or
                ' converted returns False.
                If CBool(RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString251(), StringTable.LoadString252(), False.ToString, False)) Then
                    If CDbl(RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString251(), StringTable.LoadString253(), StringTable.LoadString254(), False)) = Math.Truncate(Now.ToOADate()) Then
                        Return True
                    End If
                End If
            Catch ex As System.Exception
            End Try
            Return False

        End Function

        Public Function SetDontShowWarningToday() As Boolean
            Try
                RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString251(), StringTable.LoadString252(), CStr(True))
                ' Stores today's whole day number, so from midnight on, GetDontShowWarningToday
                ' returns False again. This method returns False on every path.
                RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString251(), StringTable.LoadString253(), Math.Truncate(Now.ToOADate()).ToString)
            Catch ex As System.Exception
            End Try
            Return False
        End Function

        Friend Function IsLicensedMachine() As Boolean
            Try
                ' With a connection, the reseller stored for tool LoadString7 must appear in the
                ' downloaded text; without one, the machine serial must appear in it.
                ' CheckOnInternet is called in both branches, and it downloads only when the day
                ' of year has changed, answering from its stored copy otherwise.
                If RG_GLOBAL.Library.IsConnected Then
                    If String.IsNullOrEmpty(RG_GLOBAL.Functions.GetSettingByToolName(StringTable.LoadString7()).Trim) Then Return False
                    If CheckOnInternet().Contains(RG_GLOBAL.Functions.GetSettingByToolName(StringTable.LoadString7())) Then Return True
                Else
                    If Not String.IsNullOrEmpty(RG_GLOBAL.Library.GetSolidWorksSerial(False)) Then
                        If CheckOnInternet().Contains(RG_GLOBAL.Library.GetSolidWorksSerial(False)) Then Return True

                    End If

                End If
            Catch ex As System.Exception
                Return False
            End Try


            Return False
        End Function

        Private Function CheckOnInternet() As String
            Try
                ' Day of year, from 1 to 365 or 366, under the calendar of culture LoadString196.
                Dim DOY As Integer = New Globalization.CultureInfo(StringTable.LoadString196()).Calendar.GetDayOfYear(DateTime.Now)
                Dim CommonAppPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), StringTable.LoadString511())
                Dim oldDOY As String = RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString7(), StringTable.LoadString512(), StringTable.LoadString20(), False)
                Dim prv_resel As String = RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString7(), StringTable.LoadString513(), StringTable.LoadString20(), False)
                ' Only the day of year is compared, so a run exactly a year after the previous
                ' one, on the same day number, reuses the stored answer.
                If oldDOY <> DOY.ToString Then
                    ' The day is saved before the download. A failed download throws into the
                    ' Catch and is not retried that day, and later calls that day return the older
                    ' stored answer.
                    RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString7(), StringTable.LoadString512(), CStr(DOY))
                    Dim url As String = StringTable.LoadString514()
                    ' UseDefaultCredentials sends the credentials of the current Windows user with
                    ' the request.
                    Dim client As New WebClient With {
                    .UseDefaultCredentials = True
                    }
                    ' Path.GetTempFileName creates an empty file, so the file already exists
                    ' before DownloadFile writes to it.
                    Dim LicenceFile As String = Path.GetTempFileName
                    client.DownloadFile(url, LicenceFile)
                    If Not IO.File.Exists(LicenceFile) Then
                        Return StringTable.LoadString20()
                    Else
                        Dim reader As New StreamReader(LicenceFile)
                        Dim myAnswer As String = reader.ReadToEnd
                        ' The raw downloaded text is stored, and DecodingText is applied on each
                        ' return, whether from the download or from the stored copy.
                        RG_GLOBAL.Library.SaveSetting(StringTable.LoadString29(), StringTable.LoadString7(), StringTable.LoadString513(), myAnswer)
                        Return RG_GLOBAL.Library.DecodingText(myAnswer)
                    End If
                Else
                    Return RG_GLOBAL.Library.DecodingText(RG_GLOBAL.Library.GetSetting(StringTable.LoadString29(), StringTable.LoadString7(), StringTable.LoadString513(), StringTable.LoadString20(), False))
                End If
            Catch ex As System.Exception
                ' Any failure returns LoadString20, and callers testing with Contains then see no
                ' match.
                Return StringTable.LoadString20()

            End Try

        End Function

    End Class

End Namespace
