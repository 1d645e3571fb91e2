Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.Globalization

Namespace myPDMReport
    Public Class MyReportGeneral
        '''''''''''''''' Group Summary
        Private clGroupSummary As New List(Of MyReportItem)
        Private stPathXml As String
        Private stNameGroup As String = "GeneralInformation"
        Private stNameTitle As String = ""
        Private intWith As Integer = 650
        Private clMyReport As MyReport

        ReadOnly Property GetItems As List(Of MyReportItem)
            Get
                Return clGroupSummary
            End Get
        End Property
        ReadOnly Property GetName As String
            Get
                Return stNameGroup
            End Get
        End Property
        Property NameTitle As String
            Set(ByVal _M As String)
                stNameTitle = _M
            End Set
            Get
                Return stNameTitle
            End Get
        End Property
        Property WithFirstColunm As Integer
            Set(ByVal _M As Integer)
                intWith = _M
            End Set
            Get
                Return intWith
            End Get
        End Property

        Public Sub New(ByVal stPathXmlFile As String, ByVal clReport As MyReport)
            clMyReport = clReport
            stPathXml = stPathXmlFile
        End Sub
        Public Function addItem(ByVal stName As String, ByVal stResult As String, Optional ByVal sComment As String = "") As Boolean
            Try
                '''' Create new item
                Dim clItem As New MyReportItem
                clItem.NameFile = stName
                clItem.Result = stResult
                clItem.Comment = sComment
                If stPathXml <> "" Then
                    clMyReport.SaveItemGeneral("General", stNameTitle, stName, stResult, sComment, stPathXml)
                End If
                '''' Add item
                clGroupSummary.Add(clItem)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
    Public Class MyReportGeneralText
        Private stPathXml As String
        Private stNameGroup As String = "GeneralText"
        Private sttext As String = ""
        Private intWith As Integer = 650
        Private clMyReport As MyReport
        Property Text As String
            Set(ByVal _M As String)
                sttext = _M
                If stPathXml <> "" Then
                    clMyReport.SaveItemGeneralText("GeneralText", stNameGroup, sttext, stPathXml)
                End If
            End Set
            Get
                Return sttext
            End Get
        End Property

        Public Sub New(ByVal stPathXmlFile As String, ByVal clReport As MyReport)
            clMyReport = clReport
            stPathXml = stPathXmlFile
        End Sub
    End Class
    Public Class MyReportGroup
        Private stName As String
        Private intGroup As Integer
        '''''''''''''''' Group
        Private stPathXml As String
        Private clmyReport As MyReport
        Private clGroup As New List(Of MyReportItem)
        Property Name As String
            Set(ByVal _M As String)
                stName = _M
            End Set
            Get
                Return stName
            End Get
        End Property
        WriteOnly Property SetId As Integer
            Set(ByVal _M As Integer)
                intGroup = _M
            End Set
        End Property
        ReadOnly Property GetItems As List(Of MyReportItem)
            Get
                Return clGroup
            End Get
        End Property
        Function RemoveAllItems() As Boolean
            clGroup.Clear()
            Return True
        End Function

        Public Sub New(ByVal stPathXmlFile As String, ByVal id As Integer, ByVal stNameGroup As String, ByVal clReport As MyReport)
            clmyReport = clReport
            stPathXml = stPathXmlFile
            stName = stNameGroup
            intGroup = id
            If stPathXml <> "" Then
                clmyReport.SaveItemGroup("Group" & intGroup, intGroup.ToString, stName, "", "", "", 0, stPathXml)
            End If
        End Sub
        Function AddItem(ByVal stNameFile As String, ByVal stResult As String, Optional ByVal stComment As String = "", Optional ByVal dbMemory As Double = 0, Optional ByVal inDocID As Integer = 0) As Boolean
            Try
                '''' Create new item
                Dim clItem As New MyReportItem
                clItem.NameFile = stNameFile
                clItem.Result = stResult
                clItem.Comment = stComment
                clItem.Memory = dbMemory
                clItem.DocID = inDocID
                If stPathXml <> "" Then
                    clmyReport.SaveItemGroup("Group" & intGroup, intGroup.ToString, stName, stNameFile, stResult, stComment, dbMemory, stPathXml)
                End If
                '''' Add item
                clGroup.Add(clItem)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
    Public Class MyReportItem
        Private stNameFile As String
        Private stResult As String
        Private stComment As String
        Private dbMemory As Double
        Private inDocID As Integer
        Property NameFile As String
            Set(ByVal _M As String)
                stNameFile = _M
            End Set
            Get
                Return stNameFile
            End Get
        End Property
        Property Result As String
            Set(ByVal _M As String)
                stResult = _M
            End Set
            Get
                Return stResult
            End Get
        End Property
        Property Comment As String
            Set(ByVal _M As String)
                stComment = _M
            End Set
            Get
                Return stComment
            End Get
        End Property
        Property Memory As Double
            Set(ByVal _M As Double)
                dbMemory = _M
            End Set
            Get
                Return dbMemory
            End Get
        End Property
        Property DocID As Integer
            Set(ByVal _M As Integer)
                inDocID = _M
            End Set
            Get
                Return inDocID
            End Get
        End Property
    End Class

    Public MustInherit Class MyReportShared
        Friend pLogFile As StreamWriter
        Friend Resource As Stream
        Friend xmlNLSDoc As System.Xml.XmlDocument
        Friend stLangue As String
        Public stPathXmlFile As String
        Friend Structure s_SpecialFolder
            Dim stName As String
            Dim Emun As Environment.SpecialFolder
        End Structure

        Friend Function CreateFolder(ByVal stPath As String) As Boolean
            Try
                If System.IO.Directory.Exists(stPath) Then
                    Return True
                Else
                    If stPath = "" Then
                        Return False
                    Else
                        Dim stSubPath As String = ""
                        Dim stSplitPath = stPath.Split("\"c)
                        For Each s As String In stSplitPath
                            stSubPath &= s & "\"
                            If Not System.IO.Directory.Exists(stSubPath) Then
                                Dim dirtoTest = System.IO.Directory.CreateDirectory(stSubPath)
                                If dirtoTest Is Nothing Then
                                    Return False
                                End If
                            End If
                        Next
                        Return True
                    End If
                End If

            Catch ex As Exception
                MyCAD_WriteErrInLog(ex, Err)
                Return False
            End Try
        End Function
        Friend Function GetUserDataFolderPath2(Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByRef oLog As StreamWriter = Nothing) As String
            Try
                Dim stPath = ""
                If Version <> "" Then
                    stPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Sysaza" & "\" & "myPDMtools " & Version)
                Else
                    Dim stVersion = System.Windows.Forms.Application.ProductVersion.Split("."c)
                    stPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Sysaza" & "\" & "myPDMtools " & stVersion(0))
                End If
                If ProductName = "" Then ProductName = System.Windows.Forms.Application.ProductName
                stPath = System.IO.Path.Combine(stPath, ProductName)
                Return stPath
            Catch ex As Exception
                MyCAD_WriteErrInLog(ex, Err)
                Return ""
            End Try
        End Function
        Friend Function MyCAD_CreateLogFile(Optional stName As String = "", Optional ByVal stVersion As String = "") As StreamWriter
            Try
                If stName = "" Then stName = System.Windows.Forms.Application.ProductName
                Dim stPathLog = stName & " " & DateTime.Now.ToString("yyyy-MM-dd HH.mm.ss") & ".log"
                stPathLog = stPathLog.Replace(":", ".")
                Dim stTemp = System.IO.Path.Combine(Environment.GetEnvironmentVariable("Temp"), "myPDMtoolsLogFiles")
                If Not System.IO.Directory.Exists(stTemp) Then
                    System.IO.Directory.CreateDirectory(stTemp)
                End If
                Dim stPath As String = Path.Combine(stTemp, stPathLog)
                Dim fsLog As New StreamWriter(stPath, False)
                Dim stTitle = stName
                If stVersion <> "" Then
                    stTitle &= " - v " & stVersion
                Else
                    stTitle &= Space(10)
                End If
                Dim stDate As String = "Date : " & DateTime.Now.ToString & " "
                fsLog.Close()
                Dim LogFile As New StreamWriter(stPath, True) With {
                        .AutoFlush = True
                    }
                LogFile.WriteLine(stTitle)
                LogFile.WriteLine(stDate)
                LogFile.WriteLine(StrDup(stTitle.Length * 2, "-"))
                Return LogFile
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        Friend Shared Function ReplaceSpecialFolderToPath(ByVal stPath As String) As String
            Dim clSpecialFolders As New Collection
            Dim stPathBase = stPath
            Try
                If stPath Is Nothing Or stPath = "" Then Return stPath
                If InStr(stPath, "%") <= 0 Then Return stPath
                '''' 3.0.129
                ''''''''''''''''''' Path by constants
                stPath = Replace(stPath, "%Temp%", My.Computer.FileSystem.SpecialDirectories.Temp, , , vbTextCompare)
                stPath = Replace(stPath, "%AllUsersApplicationData%", Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), , , vbTextCompare)
                stPath = Replace(stPath, "%CurrentUserApplicationData%", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), , , vbTextCompare)
                stPath = Replace(stPath, "%USERPROFILE%", Environ("USERPROFILE"), , , vbTextCompare)
                stPath = Replace(stPath, "%ALLUSERSPROFILE%", Environ("ALLUSERSPROFILE"), , , vbTextCompare)

                If InStr(stPath, "%") <= 0 Then Return stPath
                ''''''''''''''''''' Path by directory
                Dim clSpecialFolder As New s_SpecialFolder
                clSpecialFolder.Emun = Environment.SpecialFolder.ApplicationData : clSpecialFolder.stName = "%ApplicationData%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.CommonApplicationData : clSpecialFolder.stName = "%CommonApplicationData%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.CommonProgramFiles : clSpecialFolder.stName = "%CommonProgramFiles%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.Desktop : clSpecialFolder.stName = "%Desktop%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.DesktopDirectory : clSpecialFolder.stName = "%DesktopDirectory%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.LocalApplicationData : clSpecialFolder.stName = "%LocalApplicationData%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.Personal : clSpecialFolder.stName = "%MyDocuments%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.ProgramFiles : clSpecialFolder.stName = "%ProgramFiles%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.Programs : clSpecialFolder.stName = "%Programs%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.StartMenu : clSpecialFolder.stName = "%StartMenu%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.Startup : clSpecialFolder.stName = "%Startup%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.System : clSpecialFolder.stName = "%System%"
                clSpecialFolders.Add(clSpecialFolder)
                clSpecialFolder.Emun = Environment.SpecialFolder.Templates : clSpecialFolder.stName = "%Templates%"
                clSpecialFolders.Add(clSpecialFolder)
                For Each clSpecialFolder In clSpecialFolders
                    stPath = Replace(stPath, clSpecialFolder.stName, Environment.GetFolderPath(clSpecialFolder.Emun), , , vbTextCompare)
                Next
                Return stPath
            Catch ex As Exception
                Return stPathBase
            End Try
        End Function
        Friend Function GetLangageWindows() As String
            Try
                Dim stLang As String = CultureInfo.CurrentCulture.TwoLetterISOLanguageName
                Select Case stLang
                    Case "zh" : Return "zh"
                    Case "de" : Return "de"
                    Case "en" : Return "en"
                    Case "es" : Return "es"
                    Case "fr" : Return "fr"
                    Case Else : Return "en"
                End Select
            Catch ex As Exception
                MyCAD_WriteErrInLog(ex, Err)
                Return "en"
            End Try
        End Function
        Friend Function GetProcessByName(ByVal ProcessName As String) As Process
            Try
                If Process.GetProcessesByName(ProcessName).Length Then
                    Return Process.GetProcessesByName(ProcessName)(0)
                Else
                    Return Nothing
                End If

            Catch ex As Exception
                MyCAD_WriteErrInLog(ex, Err)
                Return Nothing
            End Try
        End Function
        Friend Function Traduction(ByVal ControlName As String, Optional ByRef oLogFile As StreamWriter = Nothing, Optional stValue1 As String = "", Optional stValue2 As String = "", Optional stValue3 As String = "", Optional stValue4 As String = "", Optional stValue5 As String = "") As String
            Try
                Dim xmlNode = xmlNLSDoc.SelectSingleNode("/NLS/Translations/Translation[@Label='" & ControlName & "']/" & stLangue)

                If xmlNode IsNot Nothing Then
                    Dim stText As String = xmlNode.InnerText
                    If InStr(stText, "_") > 0 Then
                        Return ReplaceFields(stText, stValue1, stValue2, stValue3, stValue4, stValue5)
                    Else
                        Return stText
                    End If
                Else
                    If oLogFile IsNot Nothing Then
                        oLogFile.WriteLine("Pas de traduction pour le controle : " & ControlName)
                    End If
                End If
                Return ""
            Catch ex As Exception
                MyCAD_WriteErrInLog(ex, Err)
                Return ""
            End Try
        End Function
        Friend Function ReplaceFields(ByVal stField As String, ByVal stValue1 As String, Optional ByVal stValue2 As String = "", Optional ByVal stValue3 As String = "", Optional ByVal stValue4 As String = "", Optional ByVal stValue5 As String = "") As String
            stField = stField.Replace("1_", stValue1)
            stField = stField.Replace("2_", stValue2)
            stField = stField.Replace("3_", stValue3)
            stField = stField.Replace("4_", stValue4)
            stField = stField.Replace("5_", stValue5)
            Return stField
        End Function
        Friend Function EncodingText(ByVal stText As String, Optional ByVal stKey As String = "YOUR_ENCRYPTION_KEY") As String
            Dim Simple3Des As New Simple3Des(stKey)
            Return Simple3Des.EncryptData(stText)
        End Function
        Friend Function DecodingText(ByVal stText As String, Optional ByVal stKey As String = "YOUR_ENCRYPTION_KEY") As String
            Dim Simple3Des As New Simple3Des(stKey)
            Return Simple3Des.DecryptData(stText)
        End Function
        Friend Function MyCAD_WriteInLog(ByVal stValue As String, Optional ByVal OnSameLine As Boolean = False) As Boolean
            Try
                If pLogFile Is Nothing Then Return False
                If OnSameLine Then
                    pLogFile.Write(stValue)
                Else
                    pLogFile.WriteLine(stValue)
                End If
                pLogFile.Flush()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        Friend Sub MyCAD_WriteErrInLog(ByVal ex As Exception, ByVal oErr As ErrObject)
            Try
                If pLogFile Is Nothing Then Return
                pLogFile.WriteLine(vbTab & "********************** Error *************************")
                pLogFile.WriteLine(vbTab & "Message : " & ex.Message)
                pLogFile.WriteLine(vbTab & "Function : " & ex.StackTrace)
                If oErr IsNot Nothing Then
                    pLogFile.WriteLine(vbTab & "Number : " & oErr.Number)
                    pLogFile.WriteLine(vbTab & "Location : " & oErr.Source)
                    If oErr.Erl > 0 Then
                        pLogFile.WriteLine(vbTab & "Line : " & oErr.Erl)
                    End If
                End If
                pLogFile.WriteLine(vbTab & "API : " & ex.TargetSite.Name)
                pLogFile.WriteLine(vbTab & "Time : " & DateTime.UtcNow.ToString)
                pLogFile.WriteLine(vbTab & "******************** End Error ***********************")
                pLogFile.Flush()
            Catch
            End Try
        End Sub
        Friend Function GetXMLSetting(ByVal xmlKey As String, ByVal Name As String, Optional ByVal Value As String = "", Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "") As String
            Try
                '''' Initialisation
                Dim stVersion As String = Version
                Dim stProductName As String = ProductName
                Dim stPath As String = GetUserDataFolderPath2(stVersion, stProductName)
                Dim stPathFile As String = System.IO.Path.Combine(stPath, "DataSettings.xml")
                If IO.Directory.Exists(XmlPathFolder) Then
                    stPathFile = System.IO.Path.Combine(XmlPathFolder, "DataSettings.xml")
                End If
                Dim stPathCommonFile As String = System.IO.Path.Combine(GetAllUserDataFolderPath2(stVersion, stProductName), "DataSettings.xml")


                Dim xmlDoc As New XmlDocument
                Dim bRechCommon As Boolean = False
                Dim bRechVersion As Boolean = False
                Dim intVersionBase As Integer
                If Version = "" Then
                    intVersionBase = CInt(System.Windows.Forms.Application.ProductVersion.Split("."c)(0))
                Else
                    intVersionBase = CInt(Val(Version))
                End If
                Dim intVersion = intVersionBase - 1
                '''' Chargement Default
                If System.IO.File.Exists(stPathFile) Then
                    xmlDoc.Load(stPathFile)
VerifyKey:
                    Dim xmlNode As XmlNode = xmlDoc.DocumentElement
                    Dim xmlNodeParent As XmlNode
                    If xmlKey <> "" Then
                        xmlNodeParent = xmlNode.SelectSingleNode(xmlKey)
                        If xmlNodeParent Is Nothing Then
                            If bRechCommon = False Then
                                GoTo SearchVersionOld
                            Else
                                Return Value
                            End If
                        End If
                    Else
                        xmlNodeParent = xmlNode
                    End If
                    Dim xmlElem As XmlNode = xmlNodeParent.SelectSingleNode(Name)
                    If xmlElem Is Nothing Then
                        If bRechCommon = False Then
                            GoTo SearchVersionOld
                        Else
                            Return Value
                        End If
                    Else
                        Value = xmlElem.InnerText
                        Return Value
                    End If
                End If
SearchVersionOld:
                If bRechVersion = False Then
                    stPathFile = System.IO.Path.Combine(GetUserDataFolderPath2(intVersion.ToString(), ProductName), "DataSettings.xml")
                    If System.IO.File.Exists(stPathFile) Then
                        xmlDoc.Load(stPathFile)
                        bRechVersion = True
                        GoTo VerifyKey
                    End If
                End If
                bRechCommon = True
                '''' Common datas
                If System.IO.File.Exists(stPathCommonFile) Then
                    xmlDoc.Load(stPathCommonFile)
                    GoTo VerifyKey
                Else
                    Return Value
                End If
            Catch ex As Exception
                MyCAD_WriteErrInLog(ex, Err)
                Return ""
            End Try
        End Function
        Friend Function GetAllUserDataFolderPath2(Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByRef oLog As StreamWriter = Nothing) As String
            Try
                Dim stPath = ""
                If Version <> "" Then
                    stPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Sysaza" & "\" & "myPDMtools " & Version)
                Else
                    Dim stVersion = System.Windows.Forms.Application.ProductVersion.Split("."c)
                    stPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Sysaza" & "\" & "myPDMtools " & stVersion(0))
                End If
                If ProductName = "" Then ProductName = System.Windows.Forms.Application.ProductName
                stPath = System.IO.Path.Combine(stPath, ProductName)
                Return stPath
            Catch ex As Exception
                MyCAD_WriteErrInLog(ex, Err)
                Return ""
            End Try
        End Function
    End Class
    Friend NotInheritable Class Simple3Des
        Private TripleDes As New TripleDESCryptoServiceProvider
        Public Sub New(ByVal key As String)
            ' Initialize the crypto provider.
            TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
            TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
        End Sub
        Friend Function DecryptData(ByVal encryptedtext As String) As String
            If encryptedtext = "" Then Return ""
            ' Convert the encrypted text string to a byte array.
            Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)

            ' Create the stream.
            Dim ms As New System.IO.MemoryStream
            ' Create the decoder write stream.
            Dim decStream As New CryptoStream(ms,
                TripleDes.CreateDecryptor(),
                CryptoStreamMode.Write)
            ' Write the data to the decoder.
            decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
            decStream.FlushFinalBlock()

            ' Convert the plaintext stream to a string.
            Return Encoding.Unicode.GetString(ms.ToArray)
        End Function

        ' Encrypt a string.
        Friend Function EncryptData(ByVal plaintext As String) As String
            If plaintext = "" Then Return ""
            ' Convert the plaintext string to a byte array.
            Dim plaintextBytes() As Byte = Encoding.Unicode.GetBytes(plaintext)

            ' Create the stream.
            Dim ms As New System.IO.MemoryStream
            ' Create the encoder write stream.
            Dim encStream As New CryptoStream(ms,
                TripleDes.CreateEncryptor, CryptoStreamMode.Write)
            ' Write the data to the encoder encStream.
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            encStream.FlushFinalBlock()
            ' Convert encryptor to a string.
            Return Convert.ToBase64String(ms.ToArray())
        End Function

        Friend Function TruncateHash(
            ByVal key As String,
            ByVal length As Integer) As Byte()

            Dim sha1 As New SHA1CryptoServiceProvider

            ' Hash the key.
            Dim keyBytes() As Byte =
                System.Text.Encoding.Unicode.GetBytes(key)
            Dim hash() As Byte = sha1.ComputeHash(keyBytes)

            ' Truncate or pad the hash.
            ReDim Preserve hash(length - 1)
            Return hash
        End Function
    End Class
End Namespace
