' Shared helpers for the desktop and PDM tools, built on StandardShared. They read and write
' DataSettings.xml settings by falling back from the folder given, to the current-version user
' file, to the previous-version user file, to the all-users file. They hand out incrementing
' counters from an XML template and translate whole WinForms control trees from a loaded NLS
' document. They also register licences against a PDM vault dictionary, check for updates, resolve
' help and service links from a version XML cached on disk for one day, and send usage statistics
' on a BackgroundWorker. The helpers passed to the constructor do the registry, string, logging,
' file and vault work, and xmlNLSDoc must be loaded through LoadXml or LoadXmlFromPath before
' Traduction can return anything but empty strings.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports System.IO
Imports System.Xml
Imports EPDM.Interop.epdm
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Reflection
Imports EPDM.Interop
Imports Registrations
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Class clmyCAD
    Inherits StandardShared


#Region "Sub Classes"
    ''' <summary>
    ''' The constructor injects these helpers and the class never creates its own, so every method
    ''' that logs, reads the registry, creates folders or reads the vault needs non-null objects
    ''' here.
    ''' </summary>
    Private mcRegister As clRegister
    Private mcStrings As clStrings
    Private mcStandard As clStandard
    Private mcIO As clIO
    Private mcmath As clMath
    Private mcPDM As clPDM
    ''' <summary>
    ''' Version string supplied by the caller. It names the settings version, forms part of the
    ''' registry and update element names, and is the base of version arithmetic in CheckUpGrad and
    ''' ShowHelp, so it has to parse as an integer there.
    ''' </summary>
    Private stLibraryVersion As String
    ''' <summary>
    ''' Two-letter code that Traduction uses as the XPath child element name. It is recomputed
    ''' whenever the language option changes through the constructor or languageOptions.
    ''' </summary>
    Public Language As String
    ''' <summary>
    ''' Translation document that every Traduction lookup reads. LoadXml and LoadXmlFromPath replace
    ''' its content, and CheckPassword restores a clone of it after its dialog closes.
    ''' </summary>
    Private xmlNLSDoc As New System.Xml.XmlDocument
    ''' <summary>
    ''' Working document for generating NLS files. The CreateXmlTraduction methods reset it to a new
    ''' empty document; the recursive builders treat ChildNodes.Count = 0 as their first call, and
    ''' the document is set to Nothing after saving.
    ''' </summary>
    Private xmlDoc As New System.Xml.XmlDocument


    ''' <summary>
    ''' Builds the key that EncodingText and DecodingText apply to values kept in the vault
    ''' registration dictionary, so a value encoded here can only be decoded with the same key
    ''' derivation.
    ''' </summary>
    Private Function GetEncryptionKey() As String
        Const c_en_key As String = "ENCRYPTION_KEY_PLACEHOLDER_0123456789012345678901234567890123456789"
        Dim rand As Single
        Dim rand1 As Integer
        rand = Rnd()
        ' Math.Cos(Math.PI / 2) is not exactly zero in floating point but a tiny positive number,
        ' so any non-zero Rnd result raised to it rounds to 1.0; times 2 gives rand1 = 2. Only a
        ' Rnd result of exactly 0 gives 0 ^ tiny = 0 and rand1 = 0.
        rand1 = CInt(rand ^ Math.Cos(Math.PI / 2) * 2)
        ' Picks ten characters at fixed offsets from the constant, each shifted by rand1. With
        ' rand1 = 2 the highest index read is 58, so the constant must stay at least 59 characters
        ' long or Substring throws.
        Dim key As String = c_en_key.Substring(rand1 + 24, 1) _
         & c_en_key.Substring(rand1 + 35, 1) _
         & c_en_key.Substring(rand1 + 14, 1) _
         & c_en_key.Substring(rand1 + 10, 1) _
         & c_en_key.Substring(rand1 + 35, 1) _
         & c_en_key.Substring(rand1 + 22, 2) _
         & c_en_key.Substring(rand1 + 43, 1) _
         & c_en_key.Substring(rand1 + 56, 1) _
         & c_en_key.Substring(rand1 + 15, 1)
        ' Keeps the characters from index rand1 onward: with the usual rand1 = 2 the first two of
        ' the ten characters are dropped and an eight-character key is returned; with rand1 = 0
        ' all ten are kept.
        Return key.Substring(rand1, 1) & key.Substring(rand1 + 1)
    End Function


#Region "Enum"
    ''' <summary>
    ''' Result type of GetVarTools, which sorts the reseller name read from the registration
    ''' settings into one of these two values.
    ''' </summary>
    Public Enum e_TypeSetup
        Sysaza
        welvaVan
    End Enum

    ''' <summary>
    ''' The constructor casts a plain integer to this type, so only -1 to 4 hit a Case in
    ''' GetLangageWindows; none defers to the operating system culture there.
    ''' </summary>
    Public Enum e_Languages
        none = -1
        Fr = 0
        en = 1
        de = 2
        zh = 3
        pl = 4
    End Enum

    Public Enum e_RootRegistry
        CurrentUser
        LocalMachine
        ClassesRoot
        Users
        PerformanceData
        CurrentConfig
        DynData
    End Enum

    ''' <summary>
    ''' Selects which child element GetWebSiteLink reads and which built-in fallback it adds;
    ''' mailSupport_PDM_EE has the same value as MailSupport, so both select the same branch.
    ''' </summary>
    Public Enum e_SiteWebLink
        myCADServices
        SolidWatch
        Raldelix
        Sysaza
        RssList
        Forum
        MailSupport
        mailSupport_PDM_EE = MailSupport
        GotoAssist
        Statistic
        News
        DataBaseActivation
        MailActivation
        WebHelp_solteMex
        WebHelp_myPDMtools
        WebHelp_SolidWatch
        TimeLab
    End Enum

    ''' <summary>
    ''' Result of GetTypeProduct, decided from the name of the folder above the application folder.
    ''' </summary>
    Public Enum e_TypeProduct
        solteMex = 0
        SolidWatch
    End Enum

    ''' <summary>
    ''' Only 0, 1 and 2 are distinct values here; every alias equals one of them, so
    ''' RegistrationsPDM's tests against ShowIfNoLicence and AlwaysShow also match the aliases.
    ''' </summary>
    Public Enum enmShowRegistration
        no = 0
        ShowIfNoLicence = 1
        AlwaysShow = 2
        ' Names the tools use: hidden, shown when no licence is found, shown on request.
        Hidden = no
        Show = ShowIfNoLicence
        msgOnf = ShowIfNoLicence
        enmShow = ShowIfNoLicence
        InLaunch = ShowIfNoLicence
        ShowIfNotRegistered = ShowIfNoLicence
        ShowNoRegistered = ShowIfNoLicence
        OnError = AlwaysShow
        OnlyExpired = AlwaysShow
        WithOK = AlwaysShow
    End Enum
#End Region


#End Region

#Region "Constructeur"

    ''' <summary>
    ''' Stores the helpers and the caller's version, then computes Language right away, so
    ''' translations use the chosen language before any other call. LibraryVersion is ByRef but only
    ''' read.
    ''' </summary>
    Public Sub New(ByVal oRegister As clRegister, ByVal oStrings As clStrings, ByVal oStandard As clStandard, ByVal oIO As clIO, ByVal omath As clMath, ByVal oPDM As clPDM, ByRef LibraryVersion As String, ByVal olanguage As Integer)
        MyBase.New()
        Me.mcRegister = oRegister
        Me.mcStrings = oStrings
        Me.mcStandard = oStandard
        Me.mcIO = oIO
        Me.mcmath = omath
        Me.mcPDM = oPDM
        stLibraryVersion = LibraryVersion
        ' An integer outside -1..4 is kept as an unnamed enum value; GetLangageWindows then
        ' matches no Case and Language becomes Nothing.
        olanguageOptions = CType(olanguage, e_Languages)
        Language = GetLangageWindows()
        ' Without this, Dispose's CancelAsync would throw InvalidOperationException whenever a
        ' statistics send is still running.
        BackgroundToolStat.WorkerSupportsCancellation = True
        ' This assignment replaces the protocol set for every HTTP request in the whole process,
        ' not just this class, leaving TLS 1.2 as the only enabled protocol.
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
    End Sub

    ''' <summary>
    ''' Stops and releases the statistics worker; exceptions are swallowed so disposal never fails.
    ''' CancelAsync only raises CancellationPending, which DoWork never reads, so a request already
    ''' in flight runs on.
    ''' </summary>
    Public Sub Dispose()
        Try
            If BackgroundToolStat.IsBusy Then BackgroundToolStat.CancelAsync()
            BackgroundToolStat.Dispose()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Smart Propertie"
    ''' <summary>
    ''' Returns the counter's current value and stores the next one. For example, Type 1, ValeurIni
    ''' 1, Pas 1, Valeur 5, Format 000 returns 005 and writes 6 back, so each call hands out a
    ''' distinct number as long as callers do not overlap on the file.
    ''' </summary>
    Public Function GetCounterSmartProperties(ByVal stName As String) As String
        If stName = "" Then Return ""
        ' Strips the comment suffix that GetAllCounterSmartProperties appends, so Ref(Part
        ' numbers) and Ref both address the element Ref.
        stName = Split(stName, "(")(0)
        Dim xmlDoc As New System.Xml.XmlDocument
        ' The template path comes from the Variables/DefaultPathIncrement setting of the
        ' SmartProperties product; a missing file returns an empty string and no file is created.
        Dim stXmlFile As String = GetXMLSetting("Variables", "DefaultPathIncrement", "%solteMex%\SmartProperties\Templates\SmartProperties_Increment.xml", stLibraryVersion, "SmartProperties")
        If File.Exists(stXmlFile) = False Then Return ""
        Try
            xmlDoc.Load(stXmlFile)

            Dim stLastValue As String = ""
            Dim intStep As Integer
            ' Default format when the counter has no Format element: 0# pads single digits, so 5
            ' becomes 05 and 123 stays 123.
            Dim Formatvalue As String = "0#"
            Dim stType As String = "1"
            Dim blExist As Boolean = False
            Dim rot As XmlNode = xmlDoc.DocumentElement
            Dim stIniValue As String
            ' Linear scan of the root's direct children; the first element whose name matches wins
            ' and any duplicates after it are ignored.
            For Each node As XmlNode In rot.ChildNodes
                If node.Name = stName Then
                    ' A counter element that lacks ValeurIni, Pas, Valeur or Type makes
                    ' SelectSingleNode return Nothing and InnerText throw NullReferenceException.
                    ' That is not an XmlException, so it leaves this method uncaught.
                    stIniValue = node.SelectSingleNode("ValeurIni").InnerText
                    ' Pas is converted implicitly to Integer; non-numeric text throws
                    ' InvalidCastException, which also escapes the XmlException handler.
                    intStep = node.SelectSingleNode("Pas").InnerText
                    stLastValue = node.SelectSingleNode("Valeur").InnerText
                    stType = node.SelectSingleNode("Type").InnerText
                    If stType = "1" Then
                        ' Raises a stored value that is below the start value: Valeur 0 with
                        ' ValeurIni 10 hands out 10 and stores 10 + Pas.
                        If CInt(stLastValue) < CInt(stIniValue) Then
                            stLastValue = stIniValue
                        End If
                        If Not (node.SelectSingleNode("Format") Is Nothing) Then Formatvalue = node.SelectSingleNode("Format").InnerText
                        ' The sum is computed as an integer and then stored as text, so Valeur
                        ' keeps no padding; padding is applied only on return through Format.
                        Dim stValue As String = CInt(stLastValue) + intStep
                        node.SelectSingleNode("Valeur").InnerText = stValue
                    ElseIf stType = "2" Then
                        ' Type 2 counters are alphabetic: an empty Valeur starts from ValeurIni,
                        ' and mcStrings.IncrementAlphaValue produces the stored successor while
                        ' the current value is returned.
                        If stLastValue = "" Then stLastValue = stIniValue
                        Dim stValue As String = mcStrings.IncrementAlphaValue(stLastValue)
                        node.SelectSingleNode("Valeur").InnerText = stValue
                    End If
                    ' A matching element of any other Type still counts as found, so the file is
                    ' saved unchanged and its raw Valeur is returned through the Else branch.
                    blExist = True
                    Exit For
                End If
            Next
            If blExist Then
                ' The file is saved only when a counter matched, and only after the in-memory
                ' update, so a failed save leaves the stored value unchanged.
                xmlDoc.Save(stXmlFile)
                If stType = "1" Then
                    Return Format(CInt(stLastValue), Formatvalue)
                Else
                    Return stLastValue
                End If
            End If
            Return ""

        Catch ex As XmlException
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile) : Return ""
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetCounterSmartProperties but with no write: it returns the value the next
    ''' GetCounterSmartProperties call would hand out if the file does not change in between.
    ''' Changes to the XML layout must be made in both methods.
    ''' </summary>
    Public Function GetPreviewCounterSmartProperties(ByVal stName As String) As String
        If stName = "" Then Return ""
        stName = Split(stName, "(")(0)
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim stXmlFile As String = GetXMLSetting("Variables", "DefaultPathIncrement", "%solteMex%\SmartProperties\Templates\SmartProperties_Increment.xml", stLibraryVersion, "SmartProperties")
        If File.Exists(stXmlFile) = False Then Return ""
        Try
            xmlDoc.Load(stXmlFile)

            Dim stLastValue As String = ""
            Dim Formatvalue As String = "0#"
            Dim stType As String = "1"
            Dim blExist As Boolean = False
            Dim rot As XmlNode = xmlDoc.DocumentElement
            Dim stIniValue As String
            For Each node As XmlNode In rot.ChildNodes
                If node.Name = stName Then
                    stIniValue = node.SelectSingleNode("ValeurIni").InnerText
                    Dim intStep As Integer = node.SelectSingleNode("Pas").InnerText
                    stLastValue = node.SelectSingleNode("Valeur").InnerText
                    stType = node.SelectSingleNode("Type").InnerText
                    ' Mirrors the numeric branch above, including raising the value to ValeurIni
                    ' and applying Format, so preview and real value stay formatted alike.
                    If stType = "1" Then
                        If CInt(stLastValue) < CInt(stIniValue) Then
                            stLastValue = stIniValue
                        End If
                        If Not (node.SelectSingleNode("Format") Is Nothing) Then Formatvalue = node.SelectSingleNode("Format").InnerText
                    ElseIf stType = "2" Then
                        If stLastValue = "" Then stLastValue = stIniValue
                    End If
                    blExist = True
                    Exit For
                End If
            Next
            If blExist Then
                If stType = "1" Then
                    Return Format(CInt(stLastValue), Formatvalue)
                Else
                    Return stLastValue
                End If
            End If
            Return ""

        Catch ex As XmlException
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile) : Return ""
        Finally

        End Try
    End Function


    ''' <summary>
    ''' Lists every counter as Name(Commentaire) for callers to display; GetCounterSmartProperties
    ''' strips the bracket part again. A counter without Commentaire appears as Name().
    ''' </summary>
    Public Function GetAllCounterSmartProperties() As Collection
        Dim col As New Collection
        Dim Value As String = ""

        Dim stXmlFile As String = GetXMLSetting("Variables", "DefaultPathIncrement", "%solteMex%\SmartProperties\Templates\SmartProperties_Increment.xml", stLibraryVersion, "SmartProperties")
        ' A missing template gives an empty Collection, never Nothing, so callers can enumerate it
        ' directly.
        If File.Exists(stXmlFile) = False Then Return col
        Try
            Dim xmlDoc As New System.Xml.XmlDocument
            xmlDoc.Load(stXmlFile)
            Dim rot As XmlNode = xmlDoc.DocumentElement
            For Each node As XmlNode In rot.ChildNodes
                ' Only children with a Type element count as counters; other children of the root
                ' are skipped.
                If Not (node.SelectSingleNode("Type") Is Nothing) Then
                    Try
                        Value = node.SelectSingleNode("Commentaire").InnerText
                    Catch ex As Exception
                        Value = ""
                    End Try

                    col.Add(node.Name & "(" & Value & ")")
                End If
            Next
            Return col
        Catch ex As XmlException
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile) : Return col
        Finally

        End Try
    End Function
#End Region


#Region "Getapplicationpath"
    ''' <summary>
    ''' Resolves an executable's full path from the registry and writes it back into stPathName;
    ''' returns whether that file exists. On failure stPathName is left empty, or unchanged if an
    ''' exception occurs first.
    ''' </summary>
    Public Function GetExeTool(ByRef stPathName As String, Optional ByVal stVersion As String = "") As Boolean
        Try
            Dim sttemp As String = Path.GetFileName(stPathName)
            sttemp = System.IO.Path.GetFileName(stPathName)
            Dim AppPath As String
            If stVersion <> "" Then
                ' With a version, the value named by the whole input stPathName is read from the
                ' versioned App Paths key; without one, the Path value of the standard Windows App
                ' Paths entry for the bare file name is used.
                AppPath = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Sysaza\solteMex " & stVersion & "\App Paths", stPathName)
            Else
                AppPath = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" & sttemp, "Path")
            End If
            ' Directory.Exists is False for an empty or missing registry value, so stPathName
            ' becomes empty and File.Exists(empty) returns False. Example: folder C:\X and input
            ' tool.exe give C:\X\tool.exe.
            If Directory.Exists(AppPath) Then
                stPathName = Path.Combine(AppPath, sttemp)
            Else
                stPathName = ""
            End If

            If File.Exists(stPathName) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile) : Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Same resolution as GetExeTool, but the versioned lookup uses the other product's registry
    ''' key; the Windows App Paths fallback is identical.
    ''' </summary>
    Public Function GetSolidWatchExeTool(ByRef stPathName As String, Optional ByVal stVersion As String = "") As Boolean
        Try
            Dim sttemp As String = Path.GetFileName(stPathName)
            sttemp = System.IO.Path.GetFileName(stPathName)
            Dim AppPath As String
            If stVersion <> "" Then
                AppPath = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Sysaza\SolidWatch " & stVersion & "\App Paths", stPathName)
            Else
                AppPath = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" & sttemp, "Path")
            End If
            If Directory.Exists(AppPath) Then
                stPathName = Path.Combine(AppPath, sttemp)
            Else
                stPathName = ""
            End If

            If File.Exists(stPathName) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile) : Return False
        Finally

        End Try
    End Function
#End Region

#Region "Protection"
    ''' <summary>
    ''' Launches Registration.exe with the running executable's file name as argument, then reports
    ''' the Using flag from the VB settings store. It returns False when no valid Registration.exe
    ''' is found or on any error.
    ''' </summary>
    Public Function ProtectionmyCAD(Optional ByVal Silence As Boolean = False, Optional ByVal stApplicationFolder As String = "") As Boolean
        Try
            Dim applicationFileName = System.Windows.Forms.Application.ExecutablePath
            If stApplicationFolder = "" Then stApplicationFolder = IO.Path.GetDirectoryName(applicationFileName)
            ' Shared is a sibling of the application folder: C:\P\Tools\App gives
            ' C:\P\Tools\Shared.
            Dim stSharedFolder = Path.Combine(Directory.GetParent(stApplicationFolder).FullName, "Shared")
            Dim stRegistration1 = Path.Combine(stApplicationFolder, "Registration.exe")
            Dim stRegistration2 = Path.Combine(stSharedFolder, "Registration.exe")
            ' The Shared copy is tried first; IsValideFile requires both existence and a file size
            ' in a fixed range, so a file of another size is treated as absent.
            If IsValideFile(stRegistration2) Then
                mcStandard.ShellExecute(stRegistration2, Path.GetFileName(applicationFileName), AppWinStyle.NormalFocus, True)
            ElseIf IsValideFile(stRegistration1) Then
                mcStandard.ShellExecute(stRegistration1, Path.GetFileName(applicationFileName), AppWinStyle.NormalFocus, True)
            Else
                ' The message box appears only when Silence is True.
                If Silence Then MsgBox("Protection not found", MsgBoxStyle.Exclamation)
                Return False
            End If

            ' GetSetting reads the per-user VB and VBA Program Settings area of the registry. The
            ' flag is read after the launch call returns; UCase makes the test case-insensitive,
            ' and a missing value counts as False.
            If UCase(GetSetting("solteMex", "Registration", "Using", "False")) = "TRUE" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns a 12-character PDM identifier kept encoded in the vault dictionary. It is recomputed
    ''' from the database name and server when the stored one is short or blForce is set, and
    ''' written back. An empty string means an error.
    ''' </summary>
    Public Function GetIDPDM(ByVal ePDMVault As EPDM.Interop.epdm.IEdmVault11, ByVal blForce As Boolean, Optional ByRef AxDictionnaryLicence As DictionaryManagement = Nothing) As String
        Try
            ' The dictionary is ByRef so a caller such as RegistrationsPDM can pass its own
            ' instance and reuse it; when Nothing is passed, one is created and handed back.
            If AxDictionnaryLicence Is Nothing Then
                AxDictionnaryLicence = New DictionaryManagement(ePDMVault, "myPDMtools-Registrations", True)
            End If
            ' Decoding uses the same GetEncryptionKey derivation as the encoding below.
            Dim idPDM As String = mcStandard.DecodingText(AxDictionnaryLicence.GetValue("SerialKeyMacAddress"), GetEncryptionKey)
            ' Dashes are ignored in the length test, so an empty or partial stored value (under 12
            ' characters) always triggers recomputation.
            If idPDM.Replace("-", "").Length < 12 Or blForce Then
                Dim DbServer As String = "", DbName As String = ""
                mcPDM.GetDbServerAndDbName(DbServer, DbName, ePDMVault)
                ' Example: database Vault on server SRV01 gives vault-srv01, and the identifier is
                ' the first 12 hex characters of its MD5, so renaming either one changes the id.
                Dim Message As String = DbName.ToLower & "-" & DbServer.ToLower
                ' When the stored id differs from the new one, a message with both values is sent;
                ' failures while sending are swallowed so the id is still updated.
                If idPDM <> Left(MD5Hash(Message), 12) Then
                    Try
                        Dim pUserMgr As IEdmUserMgr5 = DirectCast(ePDMVault, IEdmUserMgr5)
                        Dim pUser As IEdmUser8 = DirectCast(pUserMgr.GetLoggedInUser(), IEdmUser8)
                        ' Reads as (pUser Is Nothing) = False, so the message is sent only when a
                        ' logged-in user exists, and it goes to the user named admin, not to the
                        ' logged-in user.
                        If pUser Is Nothing = False Then
                            pUser = DirectCast(pUserMgr.GetUser("admin"), IEdmUser8)
                            pUser.SendMsg(Traduction2("frmTaskOptions.swfupLicence.Text"), "PDM ID calculated by myPDMtools has been change<BR>" & _
                                          "        o Old ID : " & idPDM & "<BR>" & _
                                          "        o New ID : " & Left(MD5Hash(Message), 12) & "<BR>" & _
                                          "        o Computer to calculated : " & My.Computer.Name & "<BR>" & _
                                          "        o Information to calculated : " & Message)
                        End If
                    Catch ex As Exception

                    End Try
                End If
                idPDM = Left(MD5Hash(Message), 12)
                ' The new id is stored encoded, so the next call with blForce False returns it
                ' without touching the database.
                AxDictionnaryLicence.SetValue("SerialKeyMacAddress", mcStandard.EncodingText(idPDM, GetEncryptionKey))
            End If
            Return idPDM
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            Return ""
        Finally

        End Try
    End Function
#End Region

#Region "MD5Hash"
    ''' <summary>
    ''' Lowercase hex MD5 of the UTF-8 bytes: x2 writes two digits per byte, so the 16-byte hash
    ''' always gives 32 characters, of which GetIDPDM keeps the first 12. It is Shared and uses no
    ''' instance state.
    ''' </summary>
    Public Shared Function MD5Hash(input As String) As String
        Dim hash As New StringBuilder()
        Dim md5provider As New MD5CryptoServiceProvider()
        Dim bytes As Byte() = md5provider.ComputeHash(New UTF8Encoding().GetBytes(input))

        For i As Integer = 0 To bytes.Length - 1
            hash.Append(bytes(i).ToString("x2"))
        Next
        Return hash.ToString()
    End Function
#End Region

#Region "Registrations PDM"
    ''' <summary>
    ''' Returns True when the tool may run (any licence status but Failure) or the form was forced
    ''' with AlwaysShow, and False when the licence fails or an error occurs.
    ''' </summary>
    Public Function RegistrationsPDM(ByVal stEditor As String, ByVal stToolsName As String, ByVal stVersion As String, ByVal stVaultname As String, ByVal ePDMVault As EPDM.Interop.epdm.IEdmVault11, ByVal eShow As enmShowRegistration, Optional ByRef blWarningFinaly As Boolean = False) As Boolean
        Dim iCheckValue As Integer
        Dim stSaveFolder As String = Nothing
        Dim oRegistrations As New Registrations.Service
        Dim stPdmID As String
        ' Created before the Try, so a failure to open the vault dictionary reaches the caller
        ' instead of returning False.
        Dim AxDictionnaryLicence As New DictionaryManagement(ePDMVault, "myPDMtools-Registrations", True)

        ' GetSettingFolder catches its own errors, so both paths are always set; the first is the
        ' all-users folder and the second the per-user one.
        Dim cFolder As String = GetSettingFolder("Registrations", True)
        Dim cFolder2 As String = GetSettingFolder("Registrations", False)

        Try

            ' SerialKeyCodes is stored as plain text joined by |Serial|, the same separator used
            ' when the list is written back below; SerialPDM is stored encoded.
            Dim SerialCodes As String = AxDictionnaryLicence.GetValue("SerialKeyCodes")
            Dim SerialPDM As String = mcStandard.DecodingText(AxDictionnaryLicence.GetValue("SerialPDM"), GetEncryptionKey)


            ' The first id lookup does not force recomputation, so a stored id is reused when it
            ' is long enough.
            stPdmID = GetIDPDM(ePDMVault, False, AxDictionnaryLicence)
            Dim stFolder As String = cFolder
            Dim stTemp As String
            Dim iFile As Integer
            ' Probes by writing and deleting a temporary file; the per-user folder is used when
            ' the all-users folder cannot be written.
            If CheckFolderAccessRights(stFolder) Then
                stSaveFolder = cFolder
            Else
                stSaveFolder = cFolder2
            End If
            iFile = 1
            Dim stSerials() As String = Split(SerialCodes, "|Serial|")
            ' Each stored serial that the registration service does not already know is written to
            ' its own EPDMData n - timestamp.Lynkey file for the service to pick up; iFile keeps
            ' names distinct when several are written in the same second.
            For Each stserial As String In stSerials
                If Not oRegistrations.CheckLicenseAlreadyExists(stserial, False) Then
                    ' The timestamp comes from DateTime.Now.ToString in the current culture;
                    ' colons and slashes are replaced because they are not allowed in file names.
                    stTemp = "EPDMData " & iFile & " - " & System.DateTime.Now.ToString.Replace(":", ".").Replace("/", "-")
                    Dim writer As New System.IO.StreamWriter(Path.Combine(stSaveFolder, stTemp & ".Lynkey"))
                    writer.Write(stserial)
                    writer.Close()
                    iFile += 1
                End If
            Next
            oRegistrations.LocalePDMID = stPdmID
            If SerialPDM = "000000000000000000000000" Then SerialPDM = ""
            oRegistrations.SerialSOLIDWORKSPDM = SerialPDM

            ' For ShowIfNoLicence and AlwaysShow, a silent pre-check runs first; if it returns 0,
            ' the PDM id is recomputed with force and given to the service before the real check.
            If eShow = enmShowRegistration.ShowIfNoLicence Or eShow = enmShowRegistration.AlwaysShow Then
                If oRegistrations.CheckToolPDM(stEditor, stToolsName, stVersion, iCheckValue, stVaultname, stPdmID, False) = 0 Then
                    stPdmID = GetIDPDM(ePDMVault, True, AxDictionnaryLicence)
                    oRegistrations.LocalePDMID = stPdmID
                End If
            End If

            Dim iStatus As Registrations.Service.ValidityType
            ' AlwaysShow opens the licence form and skips CheckToolPDM, so iStatus keeps its
            ' default value 0.
            If eShow = enmShowRegistration.AlwaysShow Then
                oRegistrations.ShowFormLicenceInCheck = True
                oRegistrations.ShowLicense(True, True, stEditor, stVersion)
            Else
                ' The service may show its form only when eShow is ShowIfNoLicence; Hidden checks
                ' silently.
                iStatus = oRegistrations.CheckToolPDM(stEditor, stToolsName, stVersion, iCheckValue, stVaultname, stPdmID, eShow = enmShowRegistration.ShowIfNoLicence)
            End If
            ' blWarningFinaly is only ever set to True here, never reset, so a caller reusing a
            ' variable must clear it first.
            If iStatus = 3 Then blWarningFinaly = True
            If iStatus = 2 Then Standard.IsFreeLicence = True
            ' With AlwaysShow, iStatus is 0 but the Or still makes the call succeed, so the form
            ' result alone never fails this path.
            If iStatus <> Registrations.Service.ValidityType.Failure Or eShow = enmShowRegistration.AlwaysShow Then
                ' Licences are written back to the vault only when the service reports that its
                ' form was shown during the check; otherwise the dictionary is left as read.
                If oRegistrations.ShowFormLicenceInCheck Then
                    Dim stList As List(Of String) = oRegistrations.GetEncryptedLicensesPDM
                    Dim stLicences As String = ""
                    For Each stCritere As String In stList
                        If stLicences = "" Then
                            stLicences = stCritere
                        Else
                            ' Joining with |Serial| matches the Split at the top, so the next call
                            ' reads back the same list.
                            stLicences = stLicences & "|Serial|" & stCritere
                        End If
                    Next
                    AxDictionnaryLicence.SetValue("SerialKeyCodes", stLicences)
                    AxDictionnaryLicence.SetValue("SerialPDM", mcStandard.EncodingText(oRegistrations.SerialSOLIDWORKSPDM, GetEncryptionKey))
                    If Not String.IsNullOrEmpty(oRegistrations.Resseler) Then AxDictionnaryLicence.SetValue("Reseller", oRegistrations.Resseler)
                    If Not String.IsNullOrEmpty(oRegistrations.Compagny) Then AxDictionnaryLicence.SetValue("Compagny", oRegistrations.Compagny)
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile) : Return False
        Finally
            ' Runs on every exit and removes every EPDMData file in the save folder, including
            ' leftovers from earlier runs. If an exception occurred before the folder was chosen,
            ' stSaveFolder is Nothing and GetFiles throws, which is caught and logged.
            Try
                For Each xFile As String In Directory.GetFiles(stSaveFolder)
                    Try
                        If Left(Path.GetFileName(xFile), 8) = "EPDMData" Then
                            File.Delete(xFile)
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception
                myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            End Try
        End Try
    End Function


    ''' <summary>
    ''' Creates the folder when missing, then writes and deletes a randomly named file; any
    ''' exception returns False with its message in stComment, so the result reflects real write
    ''' access rather than ACL reading.
    ''' </summary>
    Private Function CheckFolderAccessRights(ByVal PathFolder As String, Optional ByRef stComment As String = "") As Boolean
        If Not Directory.Exists(PathFolder) Then
            If Not mcIO.CreateFolder(PathFolder) Then Return False
        End If
        Dim filePath As String = Path.Combine(PathFolder, Path.GetRandomFileName)
        Try
            Dim fs As New StreamWriter(filePath, False)
            If fs Is Nothing Then Return False
            fs.Close()
            fs.Dispose()
            File.Delete(filePath)
        Catch ex As UnauthorizedAccessException
            stComment = ex.Message
            Return False
        Catch ex As Exception
            stComment = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns the Registrations subfolder of the all-users or per-user application data folder,
    ''' creating it when missing. The path is returned even if creation fails, and the temp folder
    ''' is returned if the lookup itself throws.
    ''' </summary>
    Private Function GetSettingFolder(ByVal ApplicationName As String, Optional ByVal AllUsers As Boolean = False) As String
        Dim folderPath As String
        Try
            folderPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            If AllUsers Then
                folderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            End If
            folderPath = Path.Combine(folderPath, "Raldelix\" & ApplicationName)
            If Not Directory.Exists(folderPath) Then
                mcIO.CreateFolder(folderPath)
            End If
            Return folderPath
        Catch ex As Exception
            Return My.Computer.FileSystem.SpecialDirectories.Temp
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Decides the product from the name of the folder above the application folder: it is
    ''' SolidWatch only when that name equals the fixed prefix, a space and stLibraryVersion exactly
    ''' (case-sensitive). Anything else, or an error, gives solteMex.
    ''' </summary>
    Public Function GetTypeProduct(Optional ByVal stApplicationFolder As String = "") As e_TypeProduct
        Try
            Dim applicationFileName = System.Windows.Forms.Application.ExecutablePath
            If stApplicationFolder = "" Then stApplicationFolder = IO.Path.GetDirectoryName(applicationFileName)
            Dim SplitFolder() As String = Split(Directory.GetParent(stApplicationFolder).FullName, "\")
            If SplitFolder(SplitFolder.Length - 1) = "SolidWatch " & stLibraryVersion Then Return e_TypeProduct.SolidWatch
            Return e_TypeProduct.solteMex
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            Return e_TypeProduct.solteMex
        Finally

        End Try
    End Function


#Region "Chargement initiaux de la DLL"

    ''' <summary>
    ''' Options parsed from key:=value command-line arguments by GetArguments.
    ''' </summary>
    Public Structure s_Arguments
        Dim PathLoadFile As String
        Dim Visible As Boolean
        Dim SettingMode As Boolean
        Dim PathLoadSelectFileAndFolder As String
        Dim PathXMLReport As String
        Dim PathToolFile As String
    End Structure

    ''' <summary>
    ''' Parses key:=value arguments. Keys are matched case-insensitively and unknown keys are
    ''' ignored; values are lower-cased too, so any path read here comes back in lower case.
    ''' </summary>
    Public Function GetArguments(ByVal stAllArgs() As String) As s_Arguments
        Try
            Dim ValueArguments As s_Arguments
            With ValueArguments
                .PathLoadFile = "None"
                .SettingMode = False
                .Visible = False
            End With
            ' A one-element array, such as the executable path alone, returns the defaults:
            ' PathLoadFile None and both flags False.
            If stAllArgs.Length = 1 Then Return ValueArguments
            For Each arg As String In stAllArgs
                If InStr(arg, ":=") > 0 Then
                    Dim stSplit() As String = mcStrings.Split(arg, ":=")
                    Dim key As String = stSplit(0).ToLower  'Nom de l'argument
                    Dim value As String = stSplit(1).ToLower  'Valeur de l'argument
                    Select Case key
                        Case "pathloadfile"
                            ValueArguments.PathLoadFile = value
                        Case "settingmode"
                            ' The implicit conversion accepts true or false; any other text
                            ' throws, and the Catch then returns the default structure with
                            ' PathLoadFile Nothing instead of None.
                            ValueArguments.SettingMode = value
                        Case "visible"
                            ValueArguments.Visible = value
                        Case "pathloadselectfileandfolder"
                            ValueArguments.PathLoadSelectFileAndFolder = value
                        Case "pathxmlreport"
                            ValueArguments.PathXMLReport = value
                        Case "pathtoolfile"
                            ValueArguments.PathToolFile = value
                    End Select
                End If
            Next
            Return ValueArguments
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            Return Nothing
        Finally

        End Try
    End Function
#End Region

#Region "Gestion Xml"
    ''' <summary>
    ''' Writes one value into a DataSettings.xml, creating the file, the section element and the
    ''' value element when they are missing; the value is stored through ReplacePathToSpecialFolder,
    ''' which GetValueXml reverses on read.
    ''' </summary>
    Public Sub SaveXMLSetting(ByVal xmlKey As String, ByVal Name As String, ByVal Value As String, Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "", Optional ByVal XmlPathFile As String = "")
        Dim PathXmlFile As String
        Try
            If XmlPathFile <> "" Then
                PathXmlFile = XmlPathFile
            Else
                PathXmlFile = System.IO.Path.Combine(mcIO.GetUserDataFolderPath2(Version, ProductName), "DataSettings.xml")
            End If
            ' XmlPathFolder takes precedence over XmlPathFile: when both are given, the file
            ' written is DataSettings.xml in that folder.
            If XmlPathFolder <> "" Then
                PathXmlFile = System.IO.Path.Combine(XmlPathFolder, "DataSettings.xml")
                If Not Directory.Exists(XmlPathFolder) Then
                    mcIO.CreateFolder(XmlPathFolder)
                End If
            Else
                If Not Directory.Exists(mcIO.GetUserDataFolderPath2(Version, ProductName)) Then mcIO.CreateFolder(mcIO.GetUserDataFolderPath2(Version, ProductName))
            End If

            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlRoot As XmlNode
            Dim xmlAttrib As XmlAttribute
            If File.Exists(PathXmlFile) Then
                xmlDoc.Load(PathXmlFile)
                xmlRoot = xmlDoc.DocumentElement
            Else
                xmlRoot = xmlDoc.CreateNode(XmlNodeType.Element, "XML", "")
                xmlDoc.AppendChild(xmlRoot)
                xmlAttrib = xmlDoc.CreateAttribute("Type")
                ' The root's Type attribute uses the running application's ProductName, not the
                ' ProductName parameter.
                xmlAttrib.Value = "Settings " & System.Windows.Forms.Application.ProductName
                xmlRoot.Attributes.Append(xmlAttrib)
            End If

            Dim nodeRot As XmlNode
            If xmlKey <> "" Then
                ' xmlKey and Name are used as XPath steps, so they must be valid element names
                ' such as Settings or swfCbPasswordTools.Checked; a name with a space throws, the
                ' error is logged and nothing is saved.
                nodeRot = xmlRoot.SelectSingleNode(xmlKey)
                If nodeRot Is Nothing Then
                    nodeRot = xmlDoc.CreateNode(XmlNodeType.Element, xmlKey, "")
                    xmlRoot.AppendChild(nodeRot)
                End If
            Else
                ' An empty xmlKey stores the value directly under the root element.
                nodeRot = xmlRoot
            End If


            Dim ChildNode As XmlNode = nodeRot.SelectSingleNode(Name)
            If ChildNode Is Nothing Then
                ChildNode = xmlDoc.CreateNode(XmlNodeType.Element, Name, "")
                nodeRot.AppendChild(ChildNode)
            End If
            ChildNode.InnerText = clIO.ReplacePathToSpecialFolder(Value)
            xmlDoc.Save(PathXmlFile)
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a setting: first DataSettings.xml in XmlPathFolder, then the current-version user
    ''' file, the previous-version user file and the all-users file, and returns Value when none
    ''' holds the element. A setting kept only in the previous version's file is therefore still
    ''' found after an upgrade.
    ''' </summary>
    Public Function GetXMLSetting(ByVal xmlKey As String, ByVal Name As String, Optional ByVal Value As String = "", Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "") As String
        Try
            If System.IO.Directory.Exists(XmlPathFolder) Then
                Dim PathXmlFile As String = IO.Path.Combine(XmlPathFolder, "DataSettings.xml")
                If File.Exists(PathXmlFile) Then
                    ' In this branch only, an element with empty text also falls back to Value,
                    ' and the chain stops here whenever the folder file exists.
                    Dim ValueLocal As String = GetValueXml(PathXmlFile, xmlKey, Name)
                    If ValueLocal = "" Then ValueLocal = Value
                    Return ValueLocal
                End If
            End If
            Dim PathXmlFile1 As String = GetXMLSettingPath(Version, ProductName)
            If File.Exists(PathXmlFile1) Then
                Dim bl As Boolean
                ' bl reports whether the element exists, so an element with empty text returns an
                ' empty string here rather than the default.
                Dim stvalue = GetValueXml(PathXmlFile1, xmlKey, Name, bl)
                If bl Then Return stvalue
            End If
            Dim PathXmlFile2 As String = GetXMLSettingPath(Version, ProductName, True)
            If File.Exists(PathXmlFile2) Then
                Dim bl As Boolean
                Dim stvalue = GetValueXml(PathXmlFile2, xmlKey, Name, bl)
                If bl Then Return stvalue
            End If
            Dim PathXmlFile3 As String = System.IO.Path.Combine(mcIO.GetAllUserDataFolderPath2(Version, ProductName), "DataSettings.xml")
            If File.Exists(PathXmlFile3) Then
                Dim bl As Boolean
                Dim stvalue = GetValueXml(PathXmlFile3, xmlKey, Name, bl)
                If bl Then Return stvalue
            End If
            Return Value
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err)
            Return Value
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Reads only the given file: the element's text when present, even if empty, otherwise Value.
    ''' </summary>
    Public Function GetXMLSetting(ByVal xmlKey As String, ByVal Name As String, ByVal Value As String, ByVal XmlPathFile As String) As String
        Try
            If File.Exists(XmlPathFile) Then
                Dim bl As Boolean
                Dim stvalue = GetValueXml(XmlPathFile, xmlKey, Name, bl)
                If bl Then Return stvalue
            End If
            Return Value
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err)
            Return Value
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Same chain as the first overload, but XmlPathName, when not empty, replaces the file name in
    ''' the folder, and the folder file wins only when the element exists; otherwise the search
    ''' continues to the user and all-users files.
    ''' </summary>
    Public Function GetXMLSetting(ByVal xmlKey As String, ByVal Name As String, ByVal Value As String, ByVal Version As String, ByVal ProductName As String, ByVal XmlPathFolder As String, ByVal XmlPathName As String) As String
        Try
            If System.IO.Directory.Exists(XmlPathFolder) Then
                Dim PathXmlFile As String
                If XmlPathName <> "" Then
                    PathXmlFile = System.IO.Path.Combine(XmlPathFolder, XmlPathName)
                Else
                    PathXmlFile = System.IO.Path.Combine(XmlPathFolder, "DataSettings.xml")
                End If

                If File.Exists(PathXmlFile) Then
                    Dim bl As Boolean
                    Dim stvalue = GetValueXml(PathXmlFile, xmlKey, Name, bl)
                    If bl Then Return stvalue
                End If
            End If
            Dim PathXmlFile1 As String = GetXMLSettingPath(Version, ProductName)
            If File.Exists(PathXmlFile1) Then
                Dim bl As Boolean
                Dim stvalue = GetValueXml(PathXmlFile1, xmlKey, Name, bl)
                If bl Then Return stvalue
            End If
            Dim PathXmlFile2 As String = GetXMLSettingPath(Version, ProductName, True)
            If File.Exists(PathXmlFile2) Then
                Dim bl As Boolean
                Dim stvalue = GetValueXml(PathXmlFile2, xmlKey, Name, bl)
                If bl Then Return stvalue
            End If
            Dim PathXmlFile3 As String = System.IO.Path.Combine(mcIO.GetAllUserDataFolderPath2(Version, ProductName), "DataSettings.xml")
            If File.Exists(PathXmlFile3) Then
                Dim bl As Boolean
                Dim stvalue = GetValueXml(PathXmlFile3, xmlKey, Name, bl)
                If bl Then Return stvalue
            End If
            Return Value
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err)
            Return Value
        Finally

        End Try
    End Function


    ''' <summary>
    ''' Path of the user DataSettings.xml, or with blBeforeVersion the path for the version before.
    ''' Example: Version 2023 gives 2022. Val reads leading digits, so 2023 SP1 also gives 2022,
    ''' while text with no leading digits gives -1.
    ''' </summary>
    Public Function GetXMLSettingPath(Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal blBeforeVersion As Boolean = False) As String
        Try
            If blBeforeVersion Then
                Dim dversion As Integer
                If Version = "" Then
                    ' An empty version uses the hard-coded default version, so the
                    ' previous-version path is one below it.
                    dversion = CInt("2025")
                Else
                    dversion = Val(Version)
                End If
                Dim iversion As Integer = dversion - 1
                Return System.IO.Path.Combine(mcIO.GetUserDataFolderPath2(CStr(iversion), ProductName), "DataSettings.xml")
            Else
                Return System.IO.Path.Combine(mcIO.GetUserDataFolderPath2(Version, ProductName), "DataSettings.xml")
            End If

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err)
            Return ""
        Finally

        End Try
    End Function
#End Region

#Region "Password"
    ''' <summary>
    ''' Shows the password dialog only when the password option is set in settings; any dialog
    ''' result other than OK returns False. If an exception is logged, no Return runs and the
    ''' function returns False.
    ''' </summary>
    Public Function CheckPassword(Optional ByVal Version As String = "", Optional ByVal ProductName As String = "myCADpassport", Optional ByVal OwnerForm As Form = Nothing, Optional ByRef oLog As StreamWriter = Nothing) As Boolean

        Try
            If Version = "" Then Version = stLibraryVersion
            ' The translation document is cloned before the dialog and restored on both exits, so
            ' whatever the dialog does to this instance's translations does not outlive it.
            Dim xmlNLSDoc2 As System.Xml.XmlDocument = Me.xmlNLSDoc.Clone
            ' CBool of the stored text: True or False parse, anything else throws and ends in the
            ' Catch.
            If CBool(GetXMLSetting("Settings", "swfCbPasswordTools.Checked", Boolean.FalseString, Version, ProductName)) Then
                Dim stForm As New swfformPassword(stLibraryVersion, Me)
                If stForm.ShowDialog(OwnerForm) <> Windows.Forms.DialogResult.OK Then
                    stForm.Dispose()
                    Me.xmlNLSDoc = xmlNLSDoc2.Clone
                    Return False
                End If
                stForm.Dispose()
            End If
            Me.xmlNLSDoc = xmlNLSDoc2.Clone
            Return True
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
        End Try
    End Function
#End Region

#Region "Log"
    ''' <summary>
    ''' Deletes logs older than five days, then creates a timestamped log in the temp folder and
    ''' writes a three-line header. The returned writer belongs to the caller and must be closed;
    ''' any error returns Nothing.
    ''' </summary>
    Public Function CreateLogFile(Optional ByVal stName As String = "", Optional ByVal stVersion As String = "") As System.IO.StreamWriter
        Try
            DeleteLogFile(5)
            If stName = "" Then stName = System.Windows.Forms.Application.ProductName
            Dim stDate As String = stName & " " & Format(Now, "yyyy-MM-dd HH.mm.ss") & ".log"
            stDate = stDate.Replace(":", ".")
            Dim TempsDirectory As String = System.IO.Path.Combine(Environment.GetEnvironmentVariable("Temp"), "myPDMtoolsLogFiles")


            If Not System.IO.Directory.Exists(TempsDirectory) Then System.IO.Directory.CreateDirectory(TempsDirectory)
            Dim stPathFile As String = System.IO.Path.Combine(TempsDirectory, stDate)
            Dim LogFile As IO.StreamWriter
            ' Opening without append first creates or truncates the file; it is then closed and
            ' reopened in append mode with AutoFlush, so each WriteLine reaches disk immediately.
            LogFile = New IO.StreamWriter(stPathFile, False)

            Dim stApp As String = stName
            If stVersion <> "" Then
                stApp = stApp & " - v " & stVersion
            Else
                ' Without a version the title is padded with ten spaces, which lengthens the
                ' separator: Tool gives 14 characters and a 28-dash line, while Tool - v 1.2 gives
                ' 12 characters and 24 dashes.
                stApp &= Space(10)
            End If
            Dim stJour As String = "Date : " & System.DateTime.Now.ToString() & " "
            LogFile.Close()
            LogFile = New IO.StreamWriter(stPathFile, True)
            LogFile.AutoFlush = True
            LogFile.WriteLine(stApp)
            LogFile.WriteLine(stJour)
            LogFile.WriteLine(StrDup(Len(stApp) * 2, "-"))
            Return LogFile
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes .log files in the temp log folder whose creation time is more than intNbDay days
    ''' old. If the folder does not exist yet, GetFiles throws and the error is swallowed, so
    ''' nothing is deleted.
    ''' </summary>
    Public Sub DeleteLogFile(Optional ByVal intNbDay As Integer = 5)
        Try
            Dim stTempFile As String = System.IO.Path.Combine(Environment.GetEnvironmentVariable("Temp"), "myPDMtoolsLogFiles")
            Dim Files As String() = Directory.GetFiles(stTempFile, "*.log")
            Dim dt As DateTime
            Dim dtActuel As DateTime = Now()
            For Each Filefull As String In Files
                dt = File.GetCreationTime(Filefull)
                ' ToOADate values are days with a fraction, so a file created 5.5 days ago is
                ' deleted with the default of 5 while one 4.9 days old stays.
                If dtActuel.ToOADate() - dt.ToOADate() > intNbDay Then File.Delete(Filefull)
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Form Traduction"
    ''' <summary>
    ''' Backing field of languageOptions; writing it directly skips the recomputation of Language
    ''' that the property setter performs.
    ''' </summary>
    Private olanguageOptions As e_Languages
    Public Property languageOptions() As e_Languages
        Get
            Return olanguageOptions
        End Get
        Set(value As e_Languages)
            olanguageOptions = value
            Language = GetLangageWindows()
        End Set
    End Property


    ''' <summary>
    ''' Maps the language option to the code used as the NLS child element name. With none, the
    ''' current culture's two-letter code is used, so fr-CA gives fr; es is reachable only this way,
    ''' and unknown cultures give en.
    ''' </summary>
    Public Function GetLangageWindows() As String
        Try
            ' The outer Select has no Case Else, so a value outside the enum's members returns
            ' Nothing.
            Select Case olanguageOptions
                Case e_Languages.en
                    Return "en"
                Case e_Languages.Fr
                    Return "fr"
                Case e_Languages.de
                    Return "de"
                Case e_Languages.zh
                    Return "zh"
                Case e_Languages.pl
                    Return "pl"
                Case e_Languages.none
                    Select Case Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName
                        Case "de"
                            Return "de"
                        Case "en"
                            Return "en"
                        Case "es"
                            Return "es"
                        Case "fr"
                            Return "fr"
                        Case "zh"
                            Return "zh"
                        Case "pl"
                            Return "pl"
                        Case Else
                            Return "en"
                    End Select
            End Select
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            Return "en"
        End Try
    End Function


    ''' <summary>
    ''' Walks a control tree and replaces texts and tooltips with translations keyed as
    ''' Form.Control.Text and Form.Control.ToolTip, the same keys CreateXmlFromForm generates.
    ''' Traduction returns an empty string for a missing key, so an untranslated control's Text is
    ''' blanked, while tooltips are only set when non-empty.
    ''' </summary>
    Public Sub TraductionsForm(ByVal oControlParent As Control, ByVal oForm As Control, Optional ByVal oToolTip As ToolTip = Nothing)
        Try
            Dim stFormName As String = oForm.Name
            ' Logs once per form: only controls whose direct base type is named Form trigger the
            ' message.
            If oControlParent.GetType.BaseType.Name = "Form" Then
                myCAD_WriteInLog("Translation " & oControlParent.Name & " in " & Language, False, mcStandard.pLogFile)
            End If


            ' Dispatch is on the exact runtime type name, so a derived TextBox with another class
            ' name falls to Case Else and has its Text replaced.
            Select Case oControlParent.GetType.Name
                Case "UserPanel"
                    oControlParent.Text = Traduction(stFormName & "." & oControlParent.Name & ".Text")
                Case "TabControl"
                    Dim o As TabControl = oControlParent
                    For Each oPage As Control In o.TabPages
                        ' Tab page keys include the TabControl name, for example
                        ' Form1.tabMain.pageGeneral.Text.
                        oPage.Text = Traduction(stFormName & "." & o.Name & "." & oPage.Name & ".Text")
                        If Not (oToolTip Is Nothing) Then
                            Dim ToolTipText = Traduction(stFormName & "." & o.Name & "." & oPage.Name & ".ToolTip")
                            If ToolTipText <> "" Then oToolTip.SetToolTip(oPage, ToolTipText)

                        End If
                    Next
                Case "ListView"
                    Dim o As ListView = oControlParent
                    For Each oColumn As ColumnHeader In o.Columns
                        ' Columns are keyed by index, Form1.lvFiles.0.Text, so reordering columns
                        ' in the designer changes which translation each column gets.
                        oColumn.Text = Traduction(stFormName & "." & o.Name & "." & oColumn.Index.ToString() & ".Text")
                    Next

                    If Not o.Groups Is Nothing Then
                        Dim i As Integer = 0
                        For Each sfGroup As ListViewGroup In o.Groups
                            ' Groups are also keyed by position, counted from zero in collection
                            ' order.
                            sfGroup.Header = Traduction(stFormName & "." & o.Name & ".Groups." & i & ".Header")
                            i += 1
                        Next
                    End If

                    If o.ContextMenuStrip IsNot Nothing Then
                        oControlParent = o.ContextMenuStrip
                        ' Jumps into the ContextMenuStrip case with oControlParent replaced, so
                        ' the recursion at the end walks the context menu's controls instead of
                        ' the ListView's.
                        GoTo ContextMenuStrip
                    End If
                Case "ToolStrip"
                    Dim o As ToolStrip = oControlParent
                    For Each oTool As ToolStripItem In o.Items
                        ' Items tagged No translation keep their designer text; all other items
                        ' have both Text and ToolTipText replaced, even with empty strings.
                        If CStr(oTool.Tag) <> "No translation" Then
                            oTool.Text = Traduction(stFormName & "." & o.Name & "." & oTool.Name & ".Text")
                            oTool.ToolTipText = Traduction(stFormName & "." & o.Name & "." & oTool.Name & ".ToolTipText")
                        End If
                    Next
                Case "ContextMenuStrip"
ContextMenuStrip:   Dim o As ContextMenuStrip = oControlParent
                    For Each oMenu In o.Items
                        ' Only ToolStripMenuItem entries are translated; separators and other item
                        ' types are left alone.
                        If oMenu.GetType.Name = "ToolStripMenuItem" Then
                            Dim OmenuItem As ToolStripMenuItem = oMenu
                            OmenuItem.Text = Traduction(stFormName & "." & o.Name & "." & OmenuItem.Name & ".Text")
                            OmenuItem.ToolTipText = Traduction(stFormName & "." & o.Name & "." & OmenuItem.Name & ".ToolTipText")
                            ' Second-level keys drop the parent item's name: top item mnuFile is
                            ' Form1.ms.mnuFile.Text, its child mnuOpen is Form1.ms.mnuOpen.Text,
                            ' and mnuOpen's child mnuRecent is Form1.ms.mnuOpen.mnuRecent.Text.
                            ' RecurciveMenuStrip builds the same keys.
                            RecurciveGetMenuStrip(OmenuItem, stFormName & "." & o.Name)
                        End If
                    Next

                Case "MenuStrip"
                    Dim o As MenuStrip = oControlParent
                    For Each oMenu As ToolStripItem In o.Items
                        If oMenu.GetType.Name = "ToolStripMenuItem" Then
                            oMenu.Text = Traduction(stFormName & "." & o.Name & "." & oMenu.Name & ".Text")
                            oMenu.ToolTipText = Traduction(stFormName & "." & o.Name & "." & oMenu.Name & ".ToolTipText")
                            RecurciveGetMenuStrip(oMenu, stFormName & "." & o.Name)
                        End If
                    Next
                Case "CheckBox"
                    Dim o As CheckBox = oControlParent
                    If CStr(o.Tag) <> "No translation" Then
                        ' Only checkboxes with Normal appearance get their text translated;
                        ' button-style checkboxes keep their designer text.
                        If o.Appearance = Windows.Forms.Appearance.Normal Then
                            o.Text = Traduction(stFormName & "." & oControlParent.Name & ".Text")
                        End If
                        If Not (oToolTip Is Nothing) Then
                            Dim ToolTipText = Traduction(stFormName & "." & oControlParent.Name & ".ToolTip")
                            If ToolTipText <> "" Then oToolTip.SetToolTip(o, ToolTipText)
                        End If
                    End If
                ' Containers and data controls have no caption to translate, so only their tooltip
                ' is looked up.
                Case "CheckedListBox", "ProgressBar", "TreeView", "TextBox",
                    "Panel", "FlowLayoutPanel", "SplitContainer", "TableLayoutPanel", "SplitterPanel",
                    "ToolStripSeparator", "ListBox", "PictureBox", "NumericUpDown", "DateTimePicker"
                    If Not (oToolTip Is Nothing) Then
                        Dim ToolTipText = Traduction(stFormName & "." & oControlParent.Name & ".ToolTip")
                        If ToolTipText <> "" Then oToolTip.SetToolTip(oControlParent, ToolTipText)
                    End If
                Case Else
                    If CStr(oControlParent.Tag) <> "No translation" Then
                        oControlParent.Text = Traduction(stFormName & "." & oControlParent.Name & ".Text")
                        If Not (oToolTip Is Nothing) Then
                            Dim ToolTipText = Traduction(stFormName & "." & oControlParent.Name & ".ToolTip")
                            If ToolTipText <> "" Then oToolTip.SetToolTip(oControlParent, ToolTipText)
                        End If
                    End If
            End Select

            For Each oControl As Control In oControlParent.Controls
                ' The exclusion tag is tested on the parent, so a control tagged No translation
                ' also shields all of its children from the walk.
                If CStr(oControlParent.Tag) <> "No translation" Then
                    TraductionsForm(oControl, oForm, oToolTip)
                End If
            Next
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
        Finally
        End Try

    End Sub

#Region "Traduction"
    Public Function Traduction(ByVal ControlName As String, Optional ByVal stValue1 As String = "",
                   Optional ByVal stValue2 As String = "",
                   Optional ByVal stValue3 As String = "",
                   Optional ByVal stValue4 As String = "",
                   Optional ByVal stValue5 As String = ""
                   ) As String
        Try
            Dim stFirstLanguage As String
            stFirstLanguage = Language

            While True
                ' The key is inserted between single quotes, so a key containing an apostrophe
                ' makes an invalid XPath; the exception is logged and an empty string returned.
                Dim oXmlNodeCaption As XmlNode = xmlNLSDoc.SelectSingleNode("/NLS/Translations/Translation[@Label='" & ControlName & "']/" & stFirstLanguage)
                If Not (oXmlNodeCaption Is Nothing) Then
                    Dim oText As String = oXmlNodeCaption.InnerText
                    ' An empty text in a non-English language triggers the English retry; an empty
                    ' English text is returned as it is. A single space counts as present and is
                    ' returned without fallback.
                    If stFirstLanguage <> "en" AndAlso oText = "" Then
                        stFirstLanguage = "en"
                        Continue While
                    Else
                        If InStr(oText, "_") > 0 Then
                            Return ReplaceFields(oText, stValue1, stValue2, stValue3, stValue4, stValue5)
                        Else
                            Return oText
                        End If
                    End If
                Else
                    ' The loop ends after at most two passes, because the second pass always uses
                    ' en, which returns either its text or an empty string.
                    If stFirstLanguage = "en" Then
                        Return ""
                    Else
                        stFirstLanguage = "en"
                    End If

                End If
            End While
            Return ""
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            Return ""
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Same lookup and English fallback as Traduction, with three placeholder styles tried in
    ''' order: !r1!, then 1_, then {1}. Detection looks only for the first placeholder, so text that
    ''' uses {2} without {1} is returned unreplaced. Example: {1} of {2} with 3 and 10 gives 3 of
    ''' 10.
    ''' </summary>
    Public Function Traduction2(ByVal ControlName As String, Optional ByVal stValue1 As String = "",
               Optional ByVal stValue2 As String = "",
               Optional ByVal stValue3 As String = "",
               Optional ByVal stValue4 As String = "",
               Optional ByVal stValue5 As String = "",
               Optional ByVal stValue6 As String = "") As String
        Try
            Dim stFirstLanguage As String
            stFirstLanguage = Language
            While True
                Dim oXmlNodeCaption As XmlNode = xmlNLSDoc.SelectSingleNode("/NLS/Translations/Translation[@Label='" & ControlName & "']/" & stFirstLanguage)
                If Not (oXmlNodeCaption Is Nothing) Then
                    Dim oText As String = oXmlNodeCaption.InnerText
                    If stFirstLanguage <> "en" AndAlso oText = "" Then
                        stFirstLanguage = "en"
                        Continue While
                    Else
                        If InStr(oText, "!r1!") > 0 Then
                            'remplacement par !rx! (x = 1,2,3...)
                            Return ReplaceFields2(oText, stValue1, stValue2, stValue3, stValue4, stValue5, stValue6)
                        ElseIf InStr(oText, "1_") > 0 Then
                            'compatibilité avec les anciens réplacement par 1_,2_,3_ etc...
                            Return ReplaceFields(oText, stValue1, stValue2, stValue3, stValue4, stValue5)
                        ElseIf InStr(oText, "{1}") > 0 Then
                            'compatibilité avec les nouveaux réplacement par {1},{2},{3} 
                            Return ReplaceFields3(oText, stValue1, stValue2, stValue3, stValue4, stValue5)
                        Else
                            Return oText
                        End If
                    End If
                Else
                    If stFirstLanguage = "en" Then
                        Return ""
                    Else
                        stFirstLanguage = "en"
                    End If
                End If
            End While
            Return ""
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile) : Return ""
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Replaces 1_ to 5_ one after another, so a value that contains a later token is replaced
    ''' again: stValue1 A2_ with stValue2 B yields AB. Tokens with no value supplied become empty.
    ''' </summary>
    Public Function ReplaceFields(ByVal stField As String, ByVal stValue1 As String, Optional ByVal stValue2 As String = "",
                                  Optional ByVal stValue3 As String = "", Optional ByVal stValue4 As String = "", Optional ByVal stValue5 As String = "") As String
        stField = stField.Replace("1_", stValue1)
        stField = stField.Replace("2_", stValue2)
        stField = stField.Replace("3_", stValue3)
        stField = stField.Replace("4_", stValue4)
        stField = stField.Replace("5_", stValue5)
        Return stField
    End Function

    ''' <summary>
    ''' Same sequential replacement for the !r1! to !r6! tokens; unused tokens become empty.
    ''' </summary>
    Public Function ReplaceFields2(ByVal stField As String, ByVal stValue1 As String, Optional ByVal stValue2 As String = "",
                                Optional ByVal stValue3 As String = "", Optional ByVal stValue4 As String = "",
                                Optional ByVal stValue5 As String = "", Optional ByVal stValue6 As String = "") As String
        stField = stField.Replace("!r1!", stValue1)
        stField = stField.Replace("!r2!", stValue2)
        stField = stField.Replace("!r3!", stValue3)
        stField = stField.Replace("!r4!", stValue4)
        stField = stField.Replace("!r5!", stValue5)
        stField = stField.Replace("!r6!", stValue6)
        Return stField
    End Function

    ''' <summary>
    ''' Same sequential replacement for the {1} to {6} tokens.
    ''' </summary>
    Public Function ReplaceFields3(ByVal stField As String, ByVal stValue1 As String, Optional ByVal stValue2 As String = "",
                                Optional ByVal stValue3 As String = "", Optional ByVal stValue4 As String = "",
                                Optional ByVal stValue5 As String = "", Optional ByVal stValue6 As String = "") As String
        stField = stField.Replace("{1}", stValue1)
        stField = stField.Replace("{2}", stValue2)
        stField = stField.Replace("{3}", stValue3)
        stField = stField.Replace("{4}", stValue4)
        stField = stField.Replace("{5}", stValue5)
        stField = stField.Replace("{6}", stValue6)
        Return stField
    End Function

    ''' <summary>
    ''' Loads translations, preferring a file on disk named from the last two dot-separated parts of
    ''' the resource name, in the all-users data folder, over the embedded resource. Example:
    ''' My.Lang.Tools.xml looks for Tools.xml. A name without a dot indexes -1, throws, and returns
    ''' False.
    ''' </summary>
    Public Function LoadXml(ByVal NameXml As String) As Boolean
        Try
            Dim tagString = Split(NameXml, ".")
            Dim WorkingDirectory = mcIO.GetAllUserDataFolderPath2("", "")
            Dim NameXml2 As String = ""
            If tagString.Length >= 1 Then NameXml2 = IO.Path.Combine(WorkingDirectory, tagString(tagString.Length - 2) & "." & tagString(tagString.Length - 1))


            If IO.File.Exists(NameXml2) Then
                Return LoadXmlFromPath(NameXml2)
            End If
            ' GetCallingAssembly is the assembly that called LoadXml, so the resource must be
            ' embedded in the calling tool, not in this library.
            Dim resourceStream As System.IO.Stream = System.Reflection.Assembly.GetCallingAssembly.GetManifestResourceStream(NameXml)
            If resourceStream Is Nothing Then
                If Not pLogFile Is Nothing Then pLogFile.WriteLine("Erreur d'ouverture du fichier de Traduction : " & NameXml)
                Return False
            End If
            ' Load replaces the whole previous document, so only one translation file is active at
            ' a time.
            xmlNLSDoc.Load(resourceStream)
            Return True
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads translations from an explicit path; a missing file is written to pLogFile when one is
    ''' open and returns False without touching the current document.
    ''' </summary>
    Public Function LoadXmlFromPath(ByVal PathXml As String) As Boolean
        Try
            If IO.File.Exists(PathXml) = False Then
                If Not pLogFile Is Nothing Then pLogFile.WriteLine("Erreur d'ouverture du fichier de Traduction : " & PathXml)
                Return False
            End If
            xmlNLSDoc.Load(PathXml)
            Return True
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
            Return False
        End Try
    End Function
#End Region

#Region "Create"
    ''' <summary>
    ''' Generates an NLS file from a live form: it starts a new document so the first recursive call
    ''' decides between merging and a fresh file, walks the form, adds placeholder entries msg001 to
    ''' msg020 that are not already present, and saves. Nothing is saved if the user declines the
    ''' merge.
    ''' </summary>
    Public Sub CreateXmlTraduction(ByVal oForm As Form, ByVal stPathXML As String, Optional ByVal oToolTip As ToolTip = Nothing)
        Try
            xmlDoc = New System.Xml.XmlDocument
            If CreateXmlFromForm(oForm, oForm, stPathXML, oToolTip) = True Then
                ' After creation or loading, the first child of the root is taken as the
                ' Translations element.
                Dim xmlRootNode As XmlNode = xmlDoc.DocumentElement.FirstChild
                For i As Int16 = 1 To 20
                    ' Format(i, "00#") pads to three digits: 1 gives msg001 and 12 gives msg012.
                    CreateNLSNode(xmlDoc, xmlRootNode, "msg" & Format(i, "00#"), " ")
                Next
                xmlDoc.Save(stPathXML)
                xmlDoc = Nothing
            End If

        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Same generation as CreateXmlTraduction, with keys prefixed by the user control's name
    ''' instead of a form's.
    ''' </summary>
    Public Sub CreateXmlTraductionUserControl(ByVal oUserControl As Control, ByVal stPathXML As String, Optional ByVal oToolTip As ToolTip = Nothing)
        Try
            xmlDoc = New System.Xml.XmlDocument
            If CreateXmlFromControl(oUserControl, oUserControl, stPathXML, oToolTip) = True Then
                Dim xmlRootNode As XmlNode = xmlDoc.DocumentElement.FirstChild
                For i As Int16 = 1 To 20
                    CreateNLSNode(xmlDoc, xmlRootNode, "msg" & Format(i, "00#"), " ")
                Next
                xmlDoc.Save(stPathXML)
                xmlDoc = Nothing
            End If

        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Builds an in-memory document whose XML root carries the tool name upper-cased (export gives
    ''' EXPORT), the version, the Windows user name and today's short date in the current culture.
    ''' Nothing is saved; the caller adds content and saves it.
    ''' </summary>
    Public Function CreateSaveFile(ByVal stToolName As String, ByVal stVersion As String) As XmlDocument
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlrooNode As XmlNode = xmlDoc.CreateNode(XmlNodeType.Element, "XML", "")
        xmlDoc.AppendChild(xmlrooNode)
        Dim xmlAttrib As XmlAttribute = xmlDoc.CreateAttribute("Type")
        xmlAttrib.Value = stToolName.ToUpper
        xmlrooNode.Attributes.Append(xmlAttrib)
        xmlAttrib = xmlDoc.CreateAttribute("Version")
        xmlAttrib.Value = stVersion
        xmlrooNode.Attributes.Append(xmlAttrib)
        xmlAttrib = xmlDoc.CreateAttribute("User")
        xmlAttrib.Value = Environ("UserName")
        xmlrooNode.Attributes.Append(xmlAttrib)
        xmlAttrib = xmlDoc.CreateAttribute("Date")
        xmlAttrib.Value = System.DateTime.Now.ToShortDateString()
        xmlrooNode.Attributes.Append(xmlAttrib)
        Return xmlDoc
    End Function

    ''' <summary>
    ''' Adds a Translation entry whose fr text is the source text and whose en and de texts are a
    ''' single space. An existing label is skipped, so running the generator again on the same file
    ''' only adds new keys.
    ''' </summary>
    Private Sub CreateNLSNode(ByRef oXmlFile As System.Xml.XmlDocument, ByRef xmlRootNode As XmlNode, ByVal stName As String, ByVal stValue As String)
        Try
            If Not (xmlRootNode.SelectSingleNode("Translation[@Label='" & stName & "']") Is Nothing) Then Exit Sub
            Dim oTraductionElement As XmlElement = oXmlFile.CreateElement("Translation")
            Dim xmlRootNodefr As XmlElement = oXmlFile.CreateElement("fr")
            Dim xmlRootNodeen As XmlElement = oXmlFile.CreateElement("en")
            Dim xmlRootNodede As XmlElement = oXmlFile.CreateElement("de")

            Dim attr As XmlAttribute = oXmlFile.CreateAttribute("Label")
            attr.Value = stName
            oTraductionElement.Attributes.Append(attr)

            oTraductionElement.AppendChild(xmlRootNodefr)
            oTraductionElement.AppendChild(xmlRootNodeen)
            oTraductionElement.AppendChild(xmlRootNodede)

            xmlRootNodefr.InnerText = stValue
            ' A single space is non-empty, so Traduction returns it for en or de instead of
            ' falling back until a real translation replaces it.
            xmlRootNodeen.InnerText = " "
            xmlRootNodede.InnerText = " "
            xmlRootNode.AppendChild(oTraductionElement)
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Recursive counterpart for drop-down items during translation; each level adds the current
    ''' item's name to the prefix. Errors are swallowed, so a failing branch just stays
    ''' untranslated.
    ''' </summary>
    Private Sub RecurciveGetMenuStrip(ByVal oToolStripMenuItem As ToolStripMenuItem, ByVal stFormName2 As String)
        Dim OmenuItem As ToolStripMenuItem
        Try
            For Each oItemDropdown In oToolStripMenuItem.DropDown.Items
                If oItemDropdown.GetType.Name = "ToolStripMenuItem" Then
                    OmenuItem = oItemDropdown
                    OmenuItem.Text = Traduction(stFormName2 & "." & OmenuItem.Name & ".Text")
                    OmenuItem.ToolTipText = Traduction(stFormName2 & "." & OmenuItem.Name & ".ToolTipText")
                    RecurciveGetMenuStrip(OmenuItem, stFormName2 & "." & OmenuItem.Name)

                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds NLS entries for a control and its children with the same key shapes TraductionsForm
    ''' looks up. The first call, on an empty document, asks whether to merge into an existing file
    ''' or creates the NLS/Translations skeleton; later recursive calls reuse the root's first
    ''' child. On an exception it logs and returns False.
    ''' </summary>
    Private Function CreateXmlFromForm(ByVal oControlParent As Control, ByVal oForm As Form, ByVal stPathXML As String, Optional ByVal oToolTip As ToolTip = Nothing) As Boolean
        Try
            Dim stformName As String = oForm.Name
            Dim xmlrooNode As XmlNode
            Dim xmlNodeTraduction As XmlNode

            If xmlDoc.ChildNodes.Count = 0 Then
                If File.Exists(stPathXML) Then
                    ' Answering No returns False, which makes CreateXmlTraduction skip the
                    ' placeholders and the save.
                    If MessageBox.Show("Le fichier existe déja, voulez vous ajouter votre formulaire au meme XML ?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        xmlDoc.Load(stPathXML)
                        xmlrooNode = xmlDoc.DocumentElement
                        xmlNodeTraduction = xmlDoc.SelectSingleNode("/NLS/Translations")
                    Else
                        Return False
                    End If
                Else
                    xmlrooNode = xmlDoc.CreateNode(XmlNodeType.Element, "NLS", "")
                    xmlNodeTraduction = xmlDoc.CreateNode(XmlNodeType.Element, "Translations", "")
                    xmlDoc.AppendChild(xmlrooNode)
                    xmlrooNode.AppendChild(xmlNodeTraduction)
                End If
            Else
                xmlNodeTraduction = xmlDoc.DocumentElement.FirstChild
            End If


            Select Case oControlParent.GetType.Name
                Case "UserPanel"
                    Dim o As Control = oControlParent
                    CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & oControlParent.Name & ".Text", o.Text)
                Case "TabControl"
                    Dim o As TabControl = oControlParent
                    For Each oPage As Control In o.TabPages
                        CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oPage.Name & ".Text", oPage.Text)
                        If Not (oToolTip Is Nothing) Then
                            CreateToolTip(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oPage.Name & ".ToolTip", oPage, oToolTip)
                        End If
                    Next
                Case "ListView"
                    Dim o As ListView = oControlParent
                    For Each oColumn As ColumnHeader In o.Columns
                        CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oColumn.Index.ToString() & ".Text", oColumn.Text)
                    Next
                    If o.ContextMenuStrip Is Nothing = False Then
                        oControlParent = o.ContextMenuStrip
                        ' Shares the ContextMenuStrip branch, and the recursion below then walks
                        ' the menu's controls, as in TraductionsForm.
                        GoTo ContextMenuStrip
                    End If
                Case "ToolStrip"
                    Dim o As ToolStrip = oControlParent
                    For Each oTool As ToolStripItem In o.Items
                        CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oTool.Name & ".Text", oTool.Text)
                        ' A Text entry is written for every item, a ToolTipText entry only when
                        ' the designer set one.
                        If oTool.ToolTipText <> "" Then
                            CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oTool.Name & ".ToolTipText", oTool.ToolTipText)
                        End If

                    Next
                Case "ContextMenuStrip"
ContextMenuStrip:   Dim o As ContextMenuStrip = oControlParent
                    For Each oMenu In o.Items
                        If oMenu.GetType.Name = "ToolStripMenuItem" Then
                            Dim OmenuItem As ToolStripMenuItem = oMenu
                            CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & OmenuItem.Name & ".Text", OmenuItem.Text)
                            If OmenuItem.ToolTipText <> "" Then
                                CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & OmenuItem.Name & ".ToolTipText", OmenuItem.ToolTipText)
                            End If
                            RecurciveMenuStrip(OmenuItem, xmlNodeTraduction, stformName & "." & o.Name)

                        End If
                    Next
                Case "MenuStrip"
                    Dim o As MenuStrip = oControlParent
                    For Each oMenu In o.Items
                        If oMenu.GetType.Name = "ToolStripMenuItem" Then
                            Dim OmenuItem As ToolStripMenuItem = oMenu
                            CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & OmenuItem.Name & ".Text", OmenuItem.Text)
                            If OmenuItem.ToolTipText <> "" Then
                                CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & OmenuItem.Name & ".ToolTipText", OmenuItem.ToolTipText)
                            End If
                            RecurciveMenuStrip(OmenuItem, xmlNodeTraduction, stformName & "." & o.Name)
                        End If
                    Next
                Case "CheckedListBox", "ProgressBar", "TreeView", "TextBox",
                    "Panel", "FlowLayoutPanel", "SplitContainer", "TableLayoutPanel", "SplitterPanel",
                    "ToolStripSeparator", "ListBox", "PictureBox"
                    If Not (oToolTip Is Nothing) Then
                        CreateToolTip(xmlDoc, xmlNodeTraduction, stformName & "." & oControlParent.Name & ".ToolTip", oControlParent, oToolTip)
                    End If
                ' Every other control gets a Text entry and, when a ToolTip component is passed
                ' and holds text for it, a ToolTip entry.
                Case Else
                    CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & oControlParent.Name & ".Text", oControlParent.Text)
                    CreateToolTip(xmlDoc, xmlNodeTraduction, stformName & "." & oControlParent.Name & ".ToolTip", oControlParent, oToolTip)
            End Select

            ' Unlike TraductionsForm, the No translation tag is not checked here, so tagged
            ' controls and their children still get entries.
            For Each oControl As Control In oControlParent.Controls
                CreateXmlFromForm(oControl, oForm, stPathXML, oToolTip)
            Next
            Return True
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
        End Try
    End Function

    ''' <summary>
    ''' Same generation as CreateXmlFromForm, with any Control as the root whose Name prefixes the
    ''' keys.
    ''' </summary>
    Private Function CreateXmlFromControl(ByVal oControlParent As Control, ByVal oForm As Control, ByVal stPathXML As String, Optional ByVal oToolTip As ToolTip = Nothing) As Boolean
        Try
            Dim stformName As String = oForm.Name
            Dim xmlrooNode As XmlNode
            Dim xmlNodeTraduction As XmlNode

            If xmlDoc.ChildNodes.Count = 0 Then
                If File.Exists(stPathXML) Then
                    If MessageBox.Show("Le fichier existe déja, voulez vous ajouter votre formulaire au meme XML ?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        xmlDoc.Load(stPathXML)
                        xmlrooNode = xmlDoc.DocumentElement
                        xmlNodeTraduction = xmlDoc.SelectSingleNode("/NLS/Translations")
                    Else
                        Return False
                    End If
                Else
                    xmlrooNode = xmlDoc.CreateNode(XmlNodeType.Element, "NLS", "")
                    xmlNodeTraduction = xmlDoc.CreateNode(XmlNodeType.Element, "Translations", "")
                    xmlDoc.AppendChild(xmlrooNode)
                    xmlrooNode.AppendChild(xmlNodeTraduction)
                End If
            Else
                xmlNodeTraduction = xmlDoc.DocumentElement.FirstChild
            End If


            Select Case oControlParent.GetType.Name
                Case "UserPanel"
                    Dim o As Control = oControlParent
                    CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & oControlParent.Name & ".Text", o.Text)
                Case "TabControl"
                    Dim o As TabControl = oControlParent
                    For Each oPage As Control In o.TabPages
                        CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oPage.Name & ".Text", oPage.Text)
                        If Not (oToolTip Is Nothing) Then
                            CreateToolTip(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oPage.Name & ".ToolTip", oPage, oToolTip)
                        End If
                    Next
                Case "ListView"
                    Dim o As ListView = oControlParent
                    For Each oColumn As ColumnHeader In o.Columns
                        CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oColumn.Index.ToString() & ".Text", oColumn.Text)
                    Next
                    If o.ContextMenuStrip Is Nothing = False Then
                        oControlParent = o.ContextMenuStrip
                        GoTo ContextMenuStrip
                    End If
                Case "ToolStrip"
                    Dim o As ToolStrip = oControlParent
                    For Each oTool As ToolStripItem In o.Items
                        CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oTool.Name & ".Text", oTool.Text)
                        If oTool.ToolTipText <> "" Then
                            CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & oTool.Name & ".ToolTipText", oTool.ToolTipText)
                        End If

                    Next
                Case "ContextMenuStrip"
ContextMenuStrip:   Dim o As ContextMenuStrip = oControlParent
                    For Each oMenu In o.Items
                        If oMenu.GetType.Name = "ToolStripMenuItem" Then
                            Dim OmenuItem As ToolStripMenuItem = oMenu
                            CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & OmenuItem.Name & ".Text", OmenuItem.Text)
                            If OmenuItem.ToolTipText <> "" Then
                                CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & OmenuItem.Name & ".ToolTipText", OmenuItem.ToolTipText)
                            End If
                            RecurciveMenuStrip(OmenuItem, xmlNodeTraduction, stformName & "." & o.Name)

                        End If
                    Next
                Case "MenuStrip"
                    Dim o As MenuStrip = oControlParent
                    For Each oMenu In o.Items
                        If oMenu.GetType.Name = "ToolStripMenuItem" Then
                            Dim OmenuItem As ToolStripMenuItem = oMenu
                            CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & OmenuItem.Name & ".Text", OmenuItem.Text)
                            If OmenuItem.ToolTipText <> "" Then
                                CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & o.Name & "." & OmenuItem.Name & ".ToolTipText", OmenuItem.ToolTipText)
                            End If
                            RecurciveMenuStrip(OmenuItem, xmlNodeTraduction, stformName & "." & o.Name)
                        End If
                    Next
                Case "CheckedListBox", "ProgressBar", "TreeView", "TextBox",
                    "Panel", "FlowLayoutPanel", "SplitContainer", "TableLayoutPanel", "SplitterPanel",
                    "ToolStripSeparator", "ListBox", "PictureBox"
                    If Not (oToolTip Is Nothing) Then
                        CreateToolTip(xmlDoc, xmlNodeTraduction, stformName & "." & oControlParent.Name & ".ToolTip", oControlParent, oToolTip)
                    End If
                Case Else
                    CreateNLSNode(xmlDoc, xmlNodeTraduction, stformName & "." & oControlParent.Name & ".Text", oControlParent.Text)
                    CreateToolTip(xmlDoc, xmlNodeTraduction, stformName & "." & oControlParent.Name & ".ToolTip", oControlParent, oToolTip)
            End Select

            For Each oControl As Control In oControlParent.Controls
                CreateXmlFromControl(oControl, oForm, stPathXML, oToolTip)
            Next
            Return True
        Catch ex As Exception
            mcStandard.myCAD_WriteErrInLog(ex, Err, mcStandard.pLogFile)
        End Try
    End Function

    ''' <summary>
    ''' Recursive entry generation for drop-down items, with the same prefix scheme as
    ''' RecurciveGetMenuStrip so generated labels match lookups.
    ''' </summary>
    Private Sub RecurciveMenuStrip(ByVal oToolStripMenuItem As ToolStripMenuItem, ByVal xmlRootNode As XmlNode, ByVal stFormName2 As String)
        Dim OmenuItem As ToolStripMenuItem
        Try
            For Each oItemDropdown In oToolStripMenuItem.DropDown.Items
                If oItemDropdown.GetType.Name = "ToolStripMenuItem" Then
                    OmenuItem = oItemDropdown
                    CreateNLSNode(xmlDoc, xmlRootNode, stFormName2 & "." & OmenuItem.Name & ".Text", OmenuItem.Text)
                    If OmenuItem.ToolTipText <> "" Then
                        CreateNLSNode(xmlDoc, xmlRootNode, stFormName2 & "." & OmenuItem.Name & ".ToolTipText", OmenuItem.ToolTipText)
                    End If
                    RecurciveMenuStrip(OmenuItem, xmlRootNode, stFormName2 & "." & OmenuItem.Name)

                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds a tooltip entry only when the ToolTip component holds non-empty text for the control;
    ''' it writes into the xmlDoc field, which is the same object every caller passes as oXmlFile.
    ''' </summary>
    Private Sub CreateToolTip(ByRef oXmlFile As System.Xml.XmlDocument, ByRef xmlRootNode As XmlNode, ByVal stPathName As String, ByVal oControl As Control, ByVal oToolTip As ToolTip)
        Try
            If oToolTip Is Nothing Then Exit Sub
            Dim ToolTipText = oToolTip.GetToolTip(oControl)
            If ToolTipText <> "" Then CreateNLSNode(xmlDoc, xmlRootNode, stPathName, ToolTipText)
        Catch ex As Exception
        End Try
    End Sub


#End Region

#End Region

#Region "Update"
    ''' <summary>
    ''' Vérifie la connexion Internet
    ''' </summary>
    ''' <returns>
    ''' True = Connexion OK
    ''' False = Connexion KO
    ''' </returns>
    Public Function IsInternet() As Boolean
        ' Makes one GET request to a public site: any status other than OK, a timeout or a network
        ' error returns False. DoEvents processes pending UI messages before the blocking call.
        Dim request As System.Net.HttpWebRequest
        Dim wClient As New WebClient
        Dim linksWebSite As New List(Of String)
        Try
            request = System.Net.WebRequest.Create("http://www.google.com")
            wClient.UseDefaultCredentials = True
            System.Windows.Forms.Application.DoEvents()
            ' The 3000 ms timeout bounds the GetResponse wait, so the check takes at most about
            ' three seconds.
            request.Timeout = 3000
            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                If Not response.StatusCode = HttpStatusCode.OK Then
                    request.Abort()
                    Return False
                End If
            End Using
            Return True
        Catch ex As Exception
            Return False
        Finally
            request = Nothing
            wClient = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns the links of one type from the version XML, read through FromUri's day-long cache.
    ''' Help types return Url, Page and Name per element, other types one Url each. When nothing was
    ''' collected, including when offline, the Finally adds a built-in fallback, so the listed types
    ''' always return at least one entry.
    ''' </summary>
    Public Function GetWebSiteLink(ByVal _TypeLink As e_SiteWebLink) As List(Of String)
        Dim request As System.Net.HttpWebRequest
        request = System.Net.WebRequest.Create("http://www.google.com")
        Dim wClient As New WebClient
        Dim linksWebSite As New List(Of String)
        Try
            wClient.UseDefaultCredentials = True
            System.Windows.Forms.Application.DoEvents()
            request.Timeout = 3000

            ' A failed connectivity check throws into the empty Catch, so offline calls get the
            ' built-in fallback even when a cached XML exists.
            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                If Not response.StatusCode = HttpStatusCode.OK Then
                    request.Abort()
                    Throw New System.Net.WebException("001 : Pas de connexion internet")
                End If
            End Using

            ' GetXmlFromFTP only joins the base address and the file name; no request is made
            ' there.
            Dim xmlFile As String = GetXmlFromFTP("XMLVersion.xml", "https://api.marketplace.example/api/XMLs/downloadFile/")
            Dim xmlTemp = FromUri(xmlFile, wClient)
            If xmlTemp Is Nothing Then Throw New System.Exception(String.Format("Le xml {0} n'est pas accessible", xmlFile))


            Dim stMessageVersion As String = String.Empty
            ' A document without WebSiteLink makes rootNode Nothing; the NullReferenceException
            ' that follows is swallowed and the fallback is used.
            Dim rootNode As XmlNode = xmlTemp.DocumentElement.SelectSingleNode("WebSiteLink")
            Dim node As XmlNodeList
            Select Case _TypeLink
                Case e_SiteWebLink.Forum
                    node = rootNode.SelectNodes("Forum")
                    For Each subNode As XmlNode In node
                        ' An element missing its Url attribute throws after earlier entries were
                        ' added; the list is then non-empty, so the fallback is skipped and the
                        ' partial list is returned.
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.Raldelix
                    node = rootNode.SelectNodes("Raldelix")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.myCADServices
                    node = rootNode.SelectNodes("myCADServices")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.RssList
                    node = rootNode.SelectNodes("RSS")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.SolidWatch
                    node = rootNode.SelectNodes("SolidWatch")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.Sysaza
                    node = rootNode.SelectNodes("Sysaza")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.GotoAssist
                    node = rootNode.SelectNodes("GotoAssist")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.MailSupport
                    node = rootNode.SelectNodes("MailSupport")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.Statistic
                    node = rootNode.SelectNodes("Statistic")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.News
                    node = rootNode.SelectNodes("News")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.DataBaseActivation
                    node = rootNode.SelectNodes("DataBaseActivation")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.MailActivation
                    node = rootNode.SelectNodes("MailActivation")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
                Case e_SiteWebLink.WebHelp_solteMex
                    node = rootNode.SelectNodes("WebHelp_solteMex")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                        ' Help entries are triples; ShowHelp reads positions 0 to 2, so only the
                        ' first matching element is used.
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Page").Value)
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Name").Value)
                    Next
                Case e_SiteWebLink.WebHelp_myPDMtools
                    node = rootNode.SelectNodes("WebHelp_myPDMtools")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Page").Value)
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Name").Value)
                    Next
                Case e_SiteWebLink.TimeLab
                    ' The element is matched in lower case, unlike the enum member's name.
                    node = rootNode.SelectNodes("timelab")
                    For Each subNode As XmlNode In node
                        linksWebSite.Add(subNode.Attributes.GetNamedItem("Url").Value)
                    Next
            End Select
            Return linksWebSite
        Catch ex As System.Exception
        Finally
            ' Runs on success and on failure; since the list is the same object, entries added
            ' here also reach a caller of the earlier Return.
            If linksWebSite.Count = 0 Then
                Select Case _TypeLink
                    Case e_SiteWebLink.Forum
                        linksWebSite.Add("http://www.community.example/poser-question")
                    Case e_SiteWebLink.Raldelix
                        linksWebSite.Add("http://www.community.example/")
                    Case e_SiteWebLink.myCADServices
                        linksWebSite.Add("http://www.services-portal.example/")
                    Case e_SiteWebLink.SolidWatch
                        linksWebSite.Add("http://www.monitor-product.example/")
                    Case e_SiteWebLink.Sysaza
                        linksWebSite.Add("http://www.vendor.example/")
                    Case e_SiteWebLink.MailSupport
                        linksWebSite.Add("support@vendor.example")
                    Case e_SiteWebLink.GotoAssist
                        linksWebSite.Add("http://www.partner.example/support")
                    Case e_SiteWebLink.Statistic
                        linksWebSite.Add("http://www.community.example/tools/statistic?params=")
                    Case e_SiteWebLink.News
                        linksWebSite.Add("https://www.news-portal.example/actualites/")
                    Case e_SiteWebLink.DataBaseActivation
                        linksWebSite.Add("https://licensing.vendor.example")
                    Case e_SiteWebLink.MailActivation
                        linksWebSite.Add("activation@licensing.vendor.example")
                    Case e_SiteWebLink.WebHelp_solteMex
                        linksWebSite.Add("https://help.vendor.example/solteMex/{0}/{1}")
                        linksWebSite.Add("solteMex.html")
                        linksWebSite.Add("solteMex")
                    Case e_SiteWebLink.WebHelp_myPDMtools
                        linksWebSite.Add("https://help.vendor.example/myPDMtools/{0}/{1}")
                        linksWebSite.Add("myPDMtools.html")
                        linksWebSite.Add("myPDMtools")
                    Case e_SiteWebLink.TimeLab
                        linksWebSite.Add("https://data.telemetry.example/")
                End Select
            End If
            Try
                request.Abort()
                wClient.Dispose()
            Catch

            End Try
        End Try
        Return linksWebSite
    End Function


    ''' <summary>
    ''' Finds the newest setup compatible with the given PDM version, writes its version and
    ''' addresses to the ByRef parameters, and normalises both versions before comparing them.
    ''' Errors, including no connection, are rethrown to the caller.
    ''' </summary>
    Public Sub CheckUpGrad(ByVal _InstalledVersion As String, ByRef _LastSetupVersion As String, ByRef _WhatsNewURL As String, ByRef _SetupUrlDirect As String, ByRef _RaldelixDirectUrl As String, ByVal intVersionPDM As Integer)
        Dim request As System.Net.HttpWebRequest
        request = System.Net.WebRequest.Create("http://www.google.com")
        Dim wClient As New WebClient
        Dim _InstallVis As String
        Dim xmlTemp As XmlDocument
        Dim xmlFile1 As String
        Try
            _InstallVis = "myPDMtools"

            wClient.UseDefaultCredentials = True
            ' Any failure of the connectivity request is turned into a WebException with a fixed
            ' message, so the caller sees one error type when offline.
            Try
                request.Timeout = 3000
                Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                    If Not response.StatusCode = HttpStatusCode.OK Then
                        request.Abort()
                        Throw New System.Net.WebException("001 : Pas de connexion internet")
                    End If
                End Using
            Catch ex As Exception
                request.Abort()
                Throw New System.Net.WebException("001 : Pas de connexion internet")
            End Try



            ' Contient tous les xml avec la liste des logiciels
            Dim xmlFIles = New String() {"XMLVersion.xml"}
            Dim xmlFIleFullName As String
            For Each xmlFIleName As String In xmlFIles
                xmlFIleFullName = GetXmlFromFTP(xmlFIleName, "https://api.marketplace.example/api/XMLs/downloadFile/")
                Dim xmlTemp1 = FromUri(xmlFIleFullName, wClient, xmlFIleName)
                If xmlTemp1 Is Nothing Then Throw New System.Exception(String.Format("Le xml {0} n'est pas accessible", xmlFIleFullName))
                If xmlFIleName = "XMLVersion.xml" Then
                    xmlTemp = xmlTemp1
                    xmlFile1 = xmlFIleFullName
                End If

            Next
            Dim stMessageVersion As String = String.Empty
            Dim rootNode As XmlElement = xmlTemp.DocumentElement
            Try
                ' Récupère la dernière version disponible
                Dim subNode As XmlNode = rootNode.SelectSingleNode(String.Format("{0}{1}", _InstallVis, stLibraryVersion))
                _LastSetupVersion = subNode.Attributes.GetNamedItem("Version").Value.ToUpper.Replace("SP", String.Empty)
                _WhatsNewURL = subNode.Attributes.GetNamedItem("UrlWhatsNew").Value
                _RaldelixDirectUrl = subNode.Attributes.GetNamedItem("UrlPage").Value
                _SetupUrlDirect = subNode.Attributes.GetNamedItem("UrlDirect").Value
                stMessageVersion = subNode.Attributes.GetNamedItem("Comments").Value
            Catch ex1 As Exception
                Throw New System.Exception(String.Format("Le xml {0} n'est pas correctement formaté", xmlFile1))
            End Try
            ' Checks the next five versions, 2024 to 2028 for library 2023, and keeps the latest
            ' whose semicolon-separated CompatibleVersion contains intVersionPDM. Missing elements
            ' are skipped, but the first present and incompatible one stops the scan.
            For i As Integer = CInt(stLibraryVersion) + 1 To CInt(stLibraryVersion) + 5
                Dim subNode As XmlNode = rootNode.SelectSingleNode(String.Format("{0}{1}", "myPDMtools", i))
                If Not (subNode Is Nothing) Then
                    If Not (subNode.Attributes.GetNamedItem("CompatibleVersion").Value.Split(";"c).ToList.Contains(intVersionPDM.ToString)) Then Exit For
                    _LastSetupVersion = subNode.Attributes.GetNamedItem("Version").Value.ToUpper.Replace("SP", String.Empty)
                    _WhatsNewURL = subNode.Attributes.GetNamedItem("UrlWhatsNew").Value
                    _RaldelixDirectUrl = subNode.Attributes.GetNamedItem("UrlPage").Value
                    _SetupUrlDirect = subNode.Attributes.GetNamedItem("UrlDirect").Value
                    stMessageVersion = subNode.Attributes.GetNamedItem("Comments").Value
                End If

            Next
            ' _InstalledVersion is ByVal, so the cleaned and normalised installed version below
            ' never reaches the caller.
            _InstalledVersion = _InstalledVersion.Replace("SP", String.Empty)
            ' Découpe la version installé par le logiciel
            Dim versionDetailInstalleds = Split(stLibraryVersion & "." & _InstalledVersion, ".")
            ' The installed version must have three parts so that, after the library version is
            ' prepended, there are exactly four: SP1.2.0 becomes 1.2.0 and then 2023.1.2.0.
            If versionDetailInstalleds.Length <> 4 Then Throw New System.Exception(String.Format("La version du setup installé {0} n'est pas correctement formatée ####.##.##.##", stLibraryVersion & "." & _InstalledVersion))

            ' Découpe la version disponible sur le site
            Dim VersiontoCompare = _LastSetupVersion.ToUpper.Replace("SP", String.Empty)
            ' A three-part available version such as 2023.1.3 gets .0 appended so that both
            ' versions have four parts.
            If VersiontoCompare.Split("."c).Count = 3 Then VersiontoCompare = VersiontoCompare & ".0"
            Dim versionDetailAvailables = Split(VersiontoCompare, ".")
            If versionDetailAvailables.Length <> 4 Then Throw New System.Exception(String.Format("La version du setup disponible {0} n'est pas correctement formatée ####.##.##.##", _LastSetupVersion))

            ' Reforme un string format ####.##.##.## de la version disponible c'est plus simple pour les comparaisons
            _LastSetupVersion = String.Format("{0:D4}.{1:D2}.{2:D2}.{3:D1}", CInt(versionDetailAvailables(0)), CInt(versionDetailAvailables(1)), CInt(versionDetailAvailables(2)), CInt(versionDetailAvailables(3)))
            ' Reforme un string format ####.##.##.## de la version installée c'est plus simple pour les comparaisons
            _InstalledVersion = String.Format("{0:D4}.{1:D2}.{2:D2}.{3:D1}", CInt(versionDetailInstalleds(0)), CInt(versionDetailInstalleds(1)), CInt(versionDetailInstalleds(2)), CInt(versionDetailInstalleds(3)))

            ' With 2023.01.03.0 available and 2023.01.02.0 installed, CompareVersion returns -1
            ' from the third part.
            CompareVersion(_LastSetupVersion, _InstalledVersion)
        Catch ex As Exception
            ' Rethrown unchanged; the Finally still aborts the request and disposes the client.
            Throw
        Finally
            request.Abort()
            wClient.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Returns the version XML, reusing a copy on disk written within the last day. An older copy
    ''' is deleted and downloaded again; if the download fails and no file remains, the bundled copy
    ''' is extracted. A file that cannot be loaded returns Nothing.
    ''' </summary>
    Private Function FromUri(ByVal _Uri As String, _wClient As System.Net.WebClient, Optional ByVal _FileName As String = "XMLVersion.xml") As XmlDocument
        Try
            Dim xmlTemp As New System.Xml.XmlDocument
            Dim stFile As String = Path.Combine(mcIO.GetUserDataFolderPath2(String.Empty, "myCADpassport"), _FileName)
            Dim _Time As New TimeSpan(1, 0, 0, 0)

            If System.IO.File.Exists(stFile) Then
                Dim _FileInfo As New FileInfo(stFile)
                ' DownloadFile rewrites the file, so LastWriteTime is the time of the last
                ' successful download and the cache expires one day after it.
                If Now - _FileInfo.LastWriteTime < _Time Then
                    xmlTemp.Load(stFile)
                    Return xmlTemp
                Else
                    _FileInfo.Delete()
                End If
            Else
                Dim directoryName As String = System.IO.Path.GetDirectoryName(stFile)
                If Not System.IO.Directory.Exists(directoryName) Then
                    My.Computer.FileSystem.CreateDirectory(directoryName)
                End If
            End If
            Try
                _wClient.DownloadFile(_Uri, stFile)
            Catch ex As Exception
                If Not File.Exists(stFile) Then
                    ' ExtractXmlFromRessources always writes XMLVersion.xml, so for another
                    ' _FileName the Load below fails and the method returns Nothing.
                    ExtractXmlFromRessources(mcIO.GetUserDataFolderPath2(String.Empty, "myCADpassport"))
                End If
            End Try
            xmlTemp.Load(stFile)
            Return xmlTemp
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the embedded version XML into the folder unless a file is already there. Parsing it
    ''' first means an invalid resource throws before anything is written.
    ''' </summary>
    Public Sub ExtractXmlFromRessources(ByVal stFolderSysaza As String)
        Dim xmlFileName = Path.Combine(stFolderSysaza, "XMLVersion.xml")

        If Not File.Exists(xmlFileName) Then
            Dim xmlDoc2 As New System.Xml.XmlDocument
            xmlDoc2.Load(New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(My.Resources.XMLVersion)))
            xmlDoc2.Save(xmlFileName)
        End If
    End Sub


    ''' <summary>
    ''' Only joins the base address and the file name; despite its name, no FTP or other request
    ''' takes place.
    ''' </summary>
    Private Function GetXmlFromFTP(Optional ByVal fileName As String = "XMLVersion.xml", Optional ByVal ftpURL As String = "https://api.marketplace.example/api/XMLs/downloadFile/") As String
        Return ftpURL & fileName
    End Function

    ''' <summary>Comparaison de la dernière version du Setup avec la version installée</summary>
    ''' <param name="_First">La dernière version disponible</param>
    ''' <param name="_Second">La version installée par l'utilisateur</param>
    ''' <returns>
    ''' return 0 = Les versions sont identiques
    ''' return -1 = Il existe une version plus récente ; Mise à jour disponible
    ''' return 1 = La version installée est plus récente
    ''' </returns>
    Public Function CompareVersion(ByVal _First As String, ByVal _Second As String) As Integer
        ' Segments are compared as numbers after letters are stripped, so leading zeros and SP
        ' markers do not matter: 2023.01.03 against 2023.1.2 returns -1 at the third segment.
        Dim FirstParts() As String = _First.Split("."c)
        Dim SecondParts() As String = _Second.Split("."c)
        Dim FirstCount As Integer = FirstParts.Count
        Dim SecondCount As Integer = SecondParts.Count
        If FirstCount = SecondCount Then
            For i As Integer = 0 To FirstCount - 1
                Dim stFirst As String = mcStrings.SuppressAlphaChars(FirstParts(i))
                Dim stSecond As String = mcStrings.SuppressAlphaChars(SecondParts(i))
                If mcmath.ConvertStrToDbl(stFirst, Nothing, True) > mcmath.ConvertStrToDbl(stSecond, Nothing, True) Then Return -1
                If mcmath.ConvertStrToDbl(stFirst, Nothing, True) < mcmath.ConvertStrToDbl(stSecond, Nothing, True) Then Return 1
            Next
            Return 0
        ElseIf FirstCount > SecondCount Then
            If FirstCount > SecondCount + 1 Then Return -1
            For i As Integer = 0 To SecondCount - 1
                Dim stFirst As String = mcStrings.SuppressAlphaChars(FirstParts(i))
                Dim stSecond As String = mcStrings.SuppressAlphaChars(SecondParts(i))
                If mcmath.ConvertStrToDbl(stFirst, Nothing, True) > mcmath.ConvertStrToDbl(stSecond, Nothing, True) Then Return -1
                If mcmath.ConvertStrToDbl(stFirst, Nothing, True) < mcmath.ConvertStrToDbl(stSecond, Nothing, True) Then Return 1
            Next
            ' With one extra segment, a trailing 0 or empty segment counts as equal: 1.2.0 against
            ' 1.2 returns 0, and 1.2.1 against 1.2 returns -1.
            If FirstParts.Last = String.Empty OrElse FirstParts.Last = "0" Then
                Return 0
            Else
                Return -1
            End If
        ElseIf FirstCount < SecondCount Then
            ' Mirror of the case above for a longer second version: 1.2 against 1.2.1 returns 1.
            If SecondCount > FirstCount + 1 Then Return 1
            For i As Integer = 0 To FirstCount - 1
                Dim stFirst As String = mcStrings.SuppressAlphaChars(FirstParts(i))
                Dim stSecond As String = mcStrings.SuppressAlphaChars(SecondParts(i))
                If mcmath.ConvertStrToDbl(stFirst, Nothing, True) > mcmath.ConvertStrToDbl(stSecond, Nothing, True) Then Return -1
                If mcmath.ConvertStrToDbl(stFirst, Nothing, True) < mcmath.ConvertStrToDbl(stSecond, Nothing, True) Then Return 1
            Next
            If SecondParts.Last = String.Empty OrElse SecondParts.Last = "0" Then
                Return 0
            Else
                Return 1
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Accepts a file only when it exists and Fix(length / 102400) is 6, meaning a size from 614400
    ''' to 716799 bytes; an exception falls through and returns False.
    ''' </summary>
    Private Function IsValideFile(ByVal stPathFile As String) As Boolean
        Try
            If Not (IO.File.Exists(stPathFile)) Then Return False
            Dim myfile As New System.IO.FileInfo(stPathFile)
            If (Fix(myfile.Length / 102400) <> 6) Then Return False
            Return True
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "Help"
    ''' <summary>
    ''' Returns an element's text with special-folder tokens expanded back into paths; blKeyExist
    ''' tells a missing section or element apart from an element that exists with empty text. Every
    ''' miss returns an empty string and False.
    ''' </summary>
    Private Function GetValueXml(ByVal stPathXml As String, ByVal stXmlKey As String, ByVal stName As String, Optional ByRef blKeyExist As Boolean = False) As String
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlRoot As XmlNode
        Try
            If Not (File.Exists(stPathXml)) Then
                blKeyExist = False
                Return ""
            End If
            xmlDoc.Load(stPathXml)
            xmlRoot = xmlDoc.DocumentElement

            Dim nodeRot As XmlNode
            If stXmlKey <> "" Then
                ' The section name is an XPath step under the root, matching how SaveXMLSetting
                ' creates it.
                nodeRot = xmlRoot.SelectSingleNode(stXmlKey)
            Else
                nodeRot = xmlRoot
            End If
            If nodeRot Is Nothing Then
                blKeyExist = False
                Return ""
            End If

            Dim ChildNode As XmlNode = nodeRot.SelectSingleNode(stName)
            If ChildNode Is Nothing Then
                blKeyExist = False
                Return ""
            End If
            blKeyExist = True
            Return (clIO.ReplaceSpecialFolderToPath(ChildNode.InnerText))
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err)
            blKeyExist = False
            Return ""
        Finally
            xmlDoc = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Opens the online help: it fills the help template's {0}, {1} and {2} with the library
    ''' version, language and page, then removes the version segment. Example: base/{0}/{1}/{2} with
    ''' 2023, de and index.html gives base/de/index.html. Fewer than three link entries raise an
    ''' exception and return False.
    ''' </summary>
    Public Function ShowHelp(ByVal _NameTool As String, Optional ByVal _Topic As String = "", Optional ByVal _Form As Form = Nothing) As Boolean
        Try

            Dim linksWebSite As String() = Nothing
            linksWebSite = GetWebSiteLink(e_SiteWebLink.WebHelp_myPDMtools).ToArray
            If linksWebSite Is Nothing Then
                Return False
            End If
            Dim UrlWebHelp As String = linksWebSite.First
            Dim PageWebHelp As String = linksWebSite(1)
            Dim NameWebHelp As String = linksWebSite(2)

            ' Only French and German have their own help; every other language, Chinese and Polish
            ' included, opens the English pages.
            Select Case Language.ToUpper
                Case "FR"
                    UrlWebHelp = String.Format(UrlWebHelp, stLibraryVersion, "fr", PageWebHelp)
                Case "DE"
                    UrlWebHelp = String.Format(UrlWebHelp, stLibraryVersion, "de", PageWebHelp)
                Case Else
                    UrlWebHelp = String.Format(UrlWebHelp, stLibraryVersion, "en", PageWebHelp)
            End Select
            UrlWebHelp = UrlWebHelp.Replace(stLibraryVersion & "/", "")
            If _Topic <> String.Empty Then
                ' A topic such as setup.htm becomes setup.html and replaces the page name in the
                ' address; if the template has no page name, the Replace finds nothing and the
                ' topic has no effect.
                If _Topic.ToLower.EndsWith(".htm") Then _Topic = _Topic.Replace(".htm", ".html")
                If Not _Topic.ToLower.EndsWith(".html") Then _Topic &= ".html"

                mcStandard.LinkWebSite(UrlWebHelp.Replace(PageWebHelp, _Topic))
            Else
                If _NameTool <> String.Empty Then
                    ' The tool name takes the page's extension, so eDRWReference becomes
                    ' eDRWReference.html.
                    mcStandard.LinkWebSite(UrlWebHelp.Replace(PageWebHelp, _NameTool & IO.Path.GetExtension(PageWebHelp)))
                Else
                    mcStandard.LinkWebSite(UrlWebHelp)
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Send Stat"
    ''' <summary>
    ''' One worker sends one statistics request at a time; SendToolStat drops requests while it is
    ''' busy rather than queueing them.
    ''' </summary>
    Private WithEvents BackgroundToolStat As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Gathers the PDM version, PDM id and stored PDM serial from the vault, or only the version
    ''' from a new client object when no vault is given, then queues the send. Every lookup error is
    ''' swallowed, so the statistic is still sent with empty fields.
    ''' </summary>
    Public Sub SendStat(ovault As IEdmVault5, stToolName As String, Optional PRODUCT_NAME As String = "myPDMtools")
        Try
            Dim tmpVar As String = String.Empty
            Dim tmpPdmID As String = String.Empty
            Dim pdmMajor As Integer
            Dim pdmMinor As Integer
            Dim serialPDMToolsPDM As String = String.Empty
            Dim axDictionnaryLicence As DictionaryManagement
            If Not (ovault Is Nothing) Then
                Try
                    ovault.GetVersion(pdmMajor, pdmMinor)
                    ' The major version plus 1992 becomes the reported PDM version: a major of 31
                    ' gives 2023.
                    tmpVar = (pdmMajor + 1992).ToString
                    ' axDictionnaryLicence is still Nothing here, so GetIDPDM opens its own
                    ' dictionary and a second one is opened below for the serial.
                    tmpPdmID = GetIDPDM(ovault, False, axDictionnaryLicence)
                    Dim axDictionnaryLicence1 As DictionaryManagement = New DictionaryManagement(ovault, "myPDMtools-Registrations", True)
                    serialPDMToolsPDM = mcStandard.DecodingText(axDictionnaryLicence1.GetValue("SerialPDM"), GetEncryptionKey)
                    If serialPDMToolsPDM = "000000000000000000000000" Then
                        serialPDMToolsPDM = ""
                    End If

                Catch ex As Exception
                End Try
            Else

                Try
                    ovault = New EdmVault5
                    ovault.GetVersion(pdmMajor, pdmMinor)
                    tmpVar = (pdmMajor + 1992).ToString
                Catch ex As Exception
                End Try

            End If

            ' The same hard-coded version literal is sent as both the tool version and the product
            ' version.
            SendToolStat(stToolName, "2025 SP1.1", PRODUCT_NAME, tmpVar, tmpPdmID, "2025 SP1.1", serialPDMToolsPDM)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns at once while a send is running or when the opt-out setting is checked; otherwise
    ''' all seven values go to the worker as one array.
    ''' </summary>
    Public Sub SendToolStat(ByVal _ToolName As String, ByVal _ToolVersion As String, Optional ByVal _Product_name As String = "myPDMtools", Optional ByVal _PDM_version As String = "", Optional ByVal _PDM_ID As String = "", Optional ByVal _AllVersion As String = "", Optional ByVal serialPDM As String = "")
        Try

            If BackgroundToolStat.IsBusy Then Return
            If BlockStatChecked() Then
                myCAD_WriteInLog("Stat = disabled", False, mcStandard.pLogFile)
                Return
            End If


            Dim prm As String() = {_ToolName, _ToolVersion, _Product_name, _PDM_version, _PDM_ID, _AllVersion, serialPDM}
            BackgroundToolStat.RunWorkerAsync(prm)
        Catch ex As Exception
        End Try
    End Sub

    Private Function BlockStatChecked() As Boolean
        ' Reads the opt-out checkbox from the fixed-version settings; text that is not a Boolean
        ' throws, and SendToolStat's Catch then skips the send.
        Return CBool(GetXMLSetting("Settings", "swfcbStatTools.Checked", "False", "2025", "MyCADpassport"))
    End Function

    ''' <summary>
    ''' Runs on a thread-pool thread. V and spaces are removed from the version, so V2023 SP1
    ''' becomes 2023SP1, whose first four characters ToolStat uses as the major version.
    ''' SendToolStat always passes seven values, so the last Case is the one taken.
    ''' </summary>
    Private Sub BackgroundToolStat_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundToolStat.DoWork
        Dim prm As String() = e.Argument
        Dim _ToolName As String = prm(0)
        Dim _ToolVersion As String = prm(1)
        _ToolVersion = _ToolVersion.ToUpper.Replace("V", "")
        _ToolVersion = _ToolVersion.Replace(" ", "")
        Select Case prm.Length
            Case 0, 1
                Return
            Case 2
                ToolStat(_ToolName, _ToolVersion)
            Case 3
                ToolStat(_ToolName, _ToolVersion, prm(2))
            Case 4
                ToolStat(_ToolName, _ToolVersion, prm(2), prm(3))
            Case 5
                ToolStat(_ToolName, _ToolVersion, prm(2), prm(3), prm(4))
            Case 6
                ToolStat(_ToolName, _ToolVersion, prm(2), prm(3), prm(4), prm(5))
            Case 7
                ToolStat(_ToolName, _ToolVersion, prm(2), prm(3), prm(4), prm(5), prm(6))
        End Select
    End Sub

    Private Sub BackgroundToolStat_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundToolStat.RunWorkerCompleted

    End Sub


#Region "Timelab"
    ''' <summary>
    ''' Sends one usage record as JSON to the telemetry endpoint, filling empty arguments from the
    ''' registration settings, the registry and the network adapter. _ToolName is required; without
    ''' it, or on any error, the function returns False.
    ''' </summary>
    Public Function AddStatTimeLab(ByVal _PDM_version As String, Optional ByVal _Date As String = "", Optional ByVal _VarName As String = "", Optional ByVal _ProductName As String = "solteMex", Optional ByVal _ProductVersion As String = "", Optional ByVal _Serial As String = "", Optional ByVal _ToolName As String = "", Optional ByVal _CompanyName As String = "", Optional ByVal _SwVersion As String = "", Optional ByVal _MacAddress As String = "", Optional ByVal _LicenseType As String = "") As Boolean
        Try

            ' The o format is the round-trip ISO 8601 form, which includes the time zone offset.
            If _Date = String.Empty Then _Date = DateTime.Now.ToString("o")
            If _VarName = String.Empty Then _VarName = GetVarName()
            If _ProductName = String.Empty Then _ProductName = "solteMex"
            If _ProductVersion = String.Empty Then _ProductVersion = GetProductVersion()
            If _Serial = String.Empty Then _Serial = GetSolidWorksSerial()
            If _CompanyName = String.Empty Then _CompanyName = GetCompany()
            If _SwVersion = String.Empty Then _SwVersion = _PDM_version
            If _MacAddress = String.Empty Then _MacAddress = GetMacAddress()
            If _LicenseType = String.Empty Then _LicenseType = GetTypeLicense()
            ' The product name always ends up with the -feedback suffix; the test is
            ' case-insensitive, so X-Feedback is left unchanged.
            If Not _ProductName.ToLower.EndsWith("feedback") Then _ProductName &= "-feedback"

            If _ToolName <> String.Empty AndAlso _ProductName <> String.Empty Then
                ' On the fixed developer accounts IsRDSerial matches, and the company field is
                ' replaced by a fixed label.
                If IsRDSerial() Then _CompanyName = "SYSAZA R&D"

                Dim postData As String = String.Format("{0}date{0}: {0}{1}{0},", """", _Date)
                postData &= String.Format("{0}var_name{0}: {0}{1}{0},", """", _VarName)
                postData &= String.Format("{0}product_name{0}: {0}{1}{0},", """", _ProductName)
                postData &= String.Format("{0}product_version{0}: {0}{1}{0},", """", _ProductVersion)
                postData &= String.Format("{0}tool_name{0}: {0}{1}{0},", """", _ToolName)
                postData &= String.Format("{0}serial{0}: {0}{1}{0},", """", _Serial)
                postData &= String.Format("{0}company{0}: {0}{1}{0},", """", _CompanyName)
                postData &= String.Format("{0}sw_version{0}: {0}{1}{0},", """", _SwVersion)
                postData &= String.Format("{0}macaddress{0}: {0}{1}{0},", """", _MacAddress)
                postData &= String.Format("{0}licencetype{0}: {0}{1}{0}", """", _LicenseType)

                ' Wraps the fields as {"data": [{...}]}, a one-element array.
                postData = "{" & String.Format("{0}data{0}", """") & ": [{" & postData & "}]}"
                Return SendRequestTimeLab(postData)
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Posts the JSON to the first telemetry link with a fixed bearer Authorization header;
    ''' ContentLength is set before the body is written. Only an OK status returns True, and
    ''' exceptions propagate to AddStatTimeLab.
    ''' </summary>
    Private Function SendRequestTimeLab(ByVal postData As String) As Boolean
        Dim requestUrl As String = GetWebSiteLink(e_SiteWebLink.TimeLab).First
        Dim token As String = "Bearer <TIMELAB_API_TOKEN>"
        Dim _request As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(requestUrl)
        _request.Credentials = CredentialCache.DefaultCredentials
        _request.Headers.Add("Authorization", token)
        _request.ContentType = "application/json"
        _request.Method = "POST"

        Dim bytes = System.Text.Encoding.UTF8.GetBytes(postData)
        _request.ContentLength = bytes.Length

        Using stream_ = _request.GetRequestStream()
            stream_.Write(bytes, 0, bytes.Length)
            stream_.Close()
        End Using
        Using response = _request.GetResponse()
            Return DirectCast(response, System.Net.HttpWebResponse).StatusCode = HttpStatusCode.OK
        End Using
    End Function
#End Region

    ''' <summary>
    ''' Sends one statistics record as a GET: the flat JSON is lower-cased, Base64 encoded and
    ''' appended to the first Statistic link. Nothing is sent on the developer accounts; a
    ''' WebException is logged and returns False.
    ''' </summary>
    Private Function ToolStat(ByVal _ToolName As String, ByVal _ToolVersion As String, Optional ByVal _Product_name As String = "myPDMtools", Optional ByVal _PDM_version As String = "", Optional ByVal _PDM_ID As String = "", Optional ByVal _AllVersion As String = "", Optional ByVal serialPDM As String = "") As Boolean
        If IsRDSerial() Then Exit Function
        Dim solidworks_serial As String

        If String.IsNullOrEmpty(serialPDM) Then
            solidworks_serial = GetSolidWorksSerial()
        Else
            solidworks_serial = serialPDM
        End If
        Dim tool_matricule As String = _ToolName
        Dim tool_version As String = _ToolVersion
        Dim product_name As String = _Product_name
        Dim product_version As String = _AllVersion
        Dim date_local As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        ' Adds a fixed one-hour offset to UTC with no daylight-saving adjustment.
        Dim date_fr As String = DateTime.UtcNow.AddHours(1).ToString("yyyy-MM-dd HH:mm:ss")
        ' A version shorter than four characters makes Substring throw outside the Try; the error
        ' ends the worker's DoWork.
        Dim major_year As String = _ToolVersion.Substring(0, 4)
        Dim name_variante As String = GetVarName("myPDMtools")
        Dim pdm_version As String = _PDM_version
        Dim pdm_ID As String = _PDM_ID
        Dim pdm_solidworks_version As String = _PDM_version
        Dim os_version As String = My.Computer.Info.OSVersion
        Dim os_culture As String = My.Computer.Info.InstalledUICulture.EnglishName
        ' Under a 32-bit process on 64-bit Windows this variable reads x86, so such a process
        ' reports 32.
        Dim os_platform As String = "" & If(Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE").ToUpper = "X86", "32", "64") & ""
        Dim pc_processor As String = GetProcessorInfo()
        ' Bytes divided by 2^30 and rounded: 17179869184 bytes gives 16.
        Dim pc_ram As String = Math.Round((My.Computer.Info.TotalPhysicalMemory() / 1073741824)).ToString
        Dim GraphicName As String = String.Empty
        Dim GraphicRam As String = String.Empty
        Dim param1 As String = GetMacAddress()
        Dim param2 As String = GetCompany("myPDMtools")
        Dim param3 As String = GetTypeLicense("myPDMtools")
        ' Fills the name and memory of the last video adapter WMI lists.
        GetGraphicsCardInfos(GraphicName, GraphicRam)

        Dim ValueStat As String = String.Format("{0}Var_name{0}:{0}{1}{0},", """", name_variante) &
                                    String.Format("{0}Date_local{0}:{0}{1}{0},", """", date_local) &
                                    String.Format("{0}Date_fr{0}:{0}{1}{0},", """", date_fr) &
                                    String.Format("{0}Product_name{0}:{0}{1}{0},", """", product_name) &
                                    String.Format("{0}Product_version{0}:{0}{1}{0},", """", product_version) &
                                    String.Format("{0}Major_product_version{0}:{0}{1}{0},", """", major_year) &
                                    String.Format("{0}Tool_name{0}:{0}{1}{0},", """", tool_matricule) &
                                    String.Format("{0}Tool_version{0}:{0}{1}{0},", """", tool_version) &
                                    String.Format("{0}Pdm_version{0}:{0}{1}{0},", """", pdm_version) &
                                    String.Format("{0}PdmID{0}:{0}{1}{0},", """", pdm_ID) &
                                    String.Format("{0}SW_version{0}:{0}{1}{0},", """", pdm_solidworks_version) &
                                    String.Format("{0}SW_serial{0}:{0}{1}{0},", """", solidworks_serial) &
                                    String.Format("{0}OS_version{0}:{0}{1}{0},", """", os_version) &
                                    String.Format("{0}OS_culture{0}:{0}{1}{0},", """", os_culture) &
                                    String.Format("{0}OS_platform{0}:{0}{1}{0},", """", os_platform) &
                                    String.Format("{0}Computeur_processor{0}:{0}{1}{0},", """", pc_processor) &
                                    String.Format("{0}Computeur_ram{0}:{0}{1}{0},", """", pc_ram) &
                                    String.Format("{0}Graphics_card_name{0}:{0}{1}{0},", """", GraphicName) &
                                    String.Format("{0}Graphics_card_ram{0}:{0}{1}{0},", """", GraphicRam) &
                                    String.Format("{0}param1{0}:{0}{1}{0},", """", param1) &
                                    String.Format("{0}param2{0}:{0}{1}{0},", """", param2) &
                                    String.Format("{0}param3{0}:{0}{1}{0}", """", param3)
        Dim valueStat64 As String = "{" & ValueStat & "}"
        ' Lower-casing applies to keys and values alike, so the receiver sees every field in lower
        ' case.
        valueStat64 = valueStat64.ToLower

        ' Encodage en base 64 du json
        Dim bytes As Byte() = New UTF8Encoding().GetBytes(valueStat64)
        Dim valueEncoded As String = System.Convert.ToBase64String(bytes)
        Dim urlStat As String = GetWebSiteLink(e_SiteWebLink.Statistic).First & valueEncoded
        Try
            Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(urlStat)
            request.Timeout = 3000
            Dim statChecked As Boolean
            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                statChecked = response.StatusCode = HttpStatusCode.OK
            End Using
            myCAD_WriteInLog("Stat = " & statChecked.ToString, False, mcStandard.pLogFile)
            Return statChecked
        Catch webExc As WebException
            mcStandard.myCAD_WriteInLog("Stat = " & webExc.Message, False, mcStandard.pLogFile)
            Exit Function
        Catch ex As Exception
            mcStandard.myCAD_WriteInLog("Stat = unhandled error", False, mcStandard.pLogFile)
            Exit Function
        End Try
    End Function
#End Region

#Region "Build Stat"
    ''' <summary>
    ''' Sorts the Reseller value from the per-user registration settings: a fixed list of internal
    ''' reseller names gives Sysaza; every other value, a missing file or an error gives welvaVan.
    ''' </summary>
    Private Function GetVarTools(Optional ByVal _SuiteName As String = "solteMex", Optional ByVal _ToolVersion As String = "") As e_TypeSetup
        Try
            Dim CommonsAppDataPath As String
            CommonsAppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

            ' This is the same per-user folder that GetSettingFolder("Registrations", False)
            ' returns, so these reads see what registration stored there.
            Dim cFolder As String = Path.Combine(CommonsAppDataPath, "Raldelix\Registrations")
            Dim stReseller As String = GetXMLSetting(_SuiteName, "Reseller", "", Path.Combine(cFolder, "DataSettings.xml")).ToLower

            If stReseller = "welvaVan".ToLower OrElse stReseller = "FreeTrial".ToLower Then Return e_TypeSetup.welvaVan
            If stReseller = "Sysaza Import".ToLower OrElse stReseller = "TEST R&D SYSAZA".ToLower OrElse stReseller = "SYSAZA HOTLINE".ToLower OrElse stReseller = "myCADservices".ToLower Then Return e_TypeSetup.Sysaza
            Return e_TypeSetup.welvaVan
        Catch ex As Exception
            Return e_TypeSetup.welvaVan
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns the stored reseller name as it is, or FreeTrial when it is empty or missing or on
    ''' error.
    ''' </summary>
    Private Function GetVarName(Optional ByVal _SuiteName As String = "solteMex") As String
        Try
            Dim CommonsAppDataPath As String
            CommonsAppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

            Dim cFolder As String = Path.Combine(CommonsAppDataPath, "Raldelix\Registrations")
            Dim stReseller = GetXMLSetting(_SuiteName, "Reseller", "", Path.Combine(cFolder, "DataSettings.xml"))
            Select Case stReseller.ToLower
                Case ""
                    Return "FreeTrial"
                Case Else
                    Return stReseller
            End Select
        Catch ex As Exception
            Return "FreeTrial"
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns the stored company name, or an empty string when it is missing or on error.
    ''' </summary>
    Private Function GetCompany(Optional ByVal _SuiteName As String = "solteMex") As String
        Try
            Dim CommonsAppDataPath As String
            CommonsAppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

            Dim cFolder As String = Path.Combine(CommonsAppDataPath, "Raldelix\Registrations")
            Dim stCustomerCompany = GetXMLSetting(_SuiteName, "Company", "", Path.Combine(cFolder, "DataSettings.xml"))
            Select Case stCustomerCompany.ToLower
                Case ""
                    Return ""
                Case Else
                    Return stCustomerCompany
            End Select
        Catch ex As Exception
            Return ""
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns the stored licence type, FREE when the element is missing; an element present but
    ''' empty returns an empty string.
    ''' </summary>
    Private Function GetTypeLicense(Optional ByVal _SuiteName As String = "solteMex") As String
        Try
            Dim CommonsAppDataPath As String
            CommonsAppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Dim cFolder As String = Path.Combine(CommonsAppDataPath, "Raldelix\Registrations")
            Dim stTypeLicense = GetXMLSetting(_SuiteName, "TypeLicense", "FREE", Path.Combine(cFolder, "DataSettings.xml"))

            Return stTypeLicense
        Catch ex As Exception
            Return "FREE"
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Matches the upper-cased Windows user name against a fixed list of developer accounts. If the
    ''' variable is missing, the exception is swallowed and the function returns False.
    ''' </summary>
    Private Function IsRDSerial() As Boolean
        Try
            Select Case Environment.GetEnvironmentVariable("USERNAME").ToUpper
                Case "DEVUSER01", "DEVUSER02", "DEVUSER03", "DEVUSER04"
                    Return True
                Case "DEVUSER05", "DEVUSER06", "DEVUSER07", "DEVUSER08"
                    Return True
                Case "DEVUSER09", "DEVUSER10", "DEVUSER11"
                    Return True
                Case Else
                    Return False
            End Select
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the first Ethernet adapter in enumeration order as twelve hex digits without
    ''' separators, whether it is connected or not. A machine with only Wi-Fi gets the text No
    ''' network interface.
    ''' </summary>
    Private Function GetMacAddress() As String
        Try
            For Each nic As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If nic.NetworkInterfaceType = System.Net.NetworkInformation.NetworkInterfaceType.Ethernet Then
                    Return nic.GetPhysicalAddress.ToString()
                End If
            Next
            Return "No network interface"
        Catch
            Try
                If System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces.Count > 0 Then
                    Return System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces.First.GetPhysicalAddress.ToString()
                End If
                Return "No network interface"
            Catch ex As Exception
                Return "No network interface"
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Collects the text of every node after the Serials start element in the embedded Config.xml
    ''' until its end element, text inside nested elements included. It returns Nothing when there
    ''' is no Serials element or no text, and rethrows reading errors.
    ''' </summary>
    Private Function GetTalsaroSerials() As List(Of String)
        Try
            Dim result As List(Of String) = Nothing
            ' create Xml Reader for stream
            Dim reader = GetXmlReaderConfig()
            ' move past all nodes to desired node
            reader.MoveToContent()
            If reader.ReadToFollowing("Serials") = False Then Return Nothing
            Dim eltName As String, eltValue As String
            Dim endOfXml = False
            Do While (Not endOfXml) AndAlso reader.Read()
                Select Case reader.NodeType
                    Case XmlNodeType.Text
                        eltValue = reader.Value
                        If result Is Nothing Then result = New List(Of String)
                        result.Add(eltValue)
                    Case XmlNodeType.EndElement
                        eltName = reader.Name
                        endOfXml = "serials".Equals(eltName.ToLower)
                End Select
            Loop
            reader.Close()
            Return result
        Catch
            ' something went wrong when reading the XML; let the caller handle it
            Throw
        End Try
    End Function

    ''' <summary>
    ''' retourne un XmlReader à partir du fichier xml Config.xml incrusté dans l'assembly
    ''' </summary>
    Private Function GetXmlReaderConfig() As XmlReader
        Try
            ' The resource name is built from the runtime type's namespace, so a derived class in
            ' another namespace looks for a different name. A missing resource makes
            ' XmlReader.Create throw.
            Return XmlReader.Create([Assembly].GetExecutingAssembly().GetManifestResourceStream(Me.GetType().Namespace & ".Config.xml"))

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prefixes the installed DisplayVersion with the library version. The newer uninstall key is
    ''' tried first; three parts a.b.c give lib.a.b, plus .c when c is non-zero. Example: 1.2.05
    ''' gives 2023.1.2.5, 1.2.0 gives 2023.1.2, and 1.2 gives 2023.1.2.
    ''' </summary>
    Private Function GetProductVersion() As String
        Try
            'solteMex Antérieur à 2020
            'HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{A1E73004-E921-44B8-A2F2-A777FE0896F1}
            'solteMex 2020
            'HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{CF6F6D65-2004-4A37-99B4-5B54ACDBEFB2}
            Dim registerValue As String = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{CF6F6D65-2004-4A37-99B4-5B54ACDBEFB2}", "DisplayVersion")
            If registerValue = "" Then
                registerValue = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{A1E73004-E921-44B8-A2F2-A777FE0896F1}", "DisplayVersion")
            End If
            If registerValue <> "" Then
                Dim listVersionFromRegister() As String = Split(registerValue, ".")
                If listVersionFromRegister.Length = 3 Then
                    If Val(listVersionFromRegister(2)) <> 0 Then
                        registerValue = stLibraryVersion & "." & listVersionFromRegister(0) & "." & listVersionFromRegister(1) & "." & Val(listVersionFromRegister(2)).ToString
                    Else
                        registerValue = stLibraryVersion & "." & listVersionFromRegister(0) & "." & listVersionFromRegister(1)
                    End If
                Else
                    registerValue = stLibraryVersion & "." & registerValue
                End If
            End If
            Return registerValue
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the Version value of the unversioned key when it exists. Otherwise it probes the
    ''' versioned App Paths keys from newest to oldest and returns the first whose default value is
    ''' an existing folder, or an empty string. Registry key names are case-insensitive, so the
    ''' differing capitalisation between calls does not matter.
    ''' </summary>
    Public Function GetLastsolteMexInstalled() As String
        Dim ListStVersions() As String = {"2025", "2024", "2023", "2022", "2021", "2020", "2019", "2018", "2017", "2016", "2015"}
        Try
            If mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, "Software\Sysaza\solteMex") Then
                Return mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "Software\sysaza\solteMex", "Version")
            End If
            For Each registryKeyVersion As String In ListStVersions
                If mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, String.Format("Software\sysaza\solteMex {0}\App Paths", registryKeyVersion)) Then
                    Dim SolidWorksPath As String = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, String.Format("Software\sysaza\solteMex {0}\App Paths", registryKeyVersion), "")
                    If Directory.Exists(SolidWorksPath) Then
                        Return registryKeyVersion
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Tries the per-user serial, then the machine serial, then the security key, and keeps a value
    ''' only once it has at least 16 characters. Longer values are cut to at most 19 characters. A
    ''' non-string registry value throws and returns an empty string.
    ''' </summary>
    Public Function GetSolidWorksSerial() As String
        Try
            Dim registryPath As String
            ' Return variable
            Dim lResult As String = String.Empty
            ' open the registry key
            registryPath = "SOFTWARE\SolidWorks\Licenses\Serial Numbers"
            Dim ksw As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(registryPath, False)
            ' check if the key was successfully opened
            If Not ksw Is Nothing Then
                lResult = ksw.GetValue("SolidWorks", String.Empty)
            End If

            ' Any on the string tests for at least one character, so an empty value moves on to
            ' the next registry location.
            If (lResult.Any = False OrElse lResult.Length < 16) Then
                registryPath = "SOFTWARE\SolidWorks\Licenses\Serial Numbers"
                ksw = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(registryPath, False)
                ' check if the key was successfully opened
                If Not ksw Is Nothing Then
                    lResult = ksw.GetValue("SolidWorks", String.Empty)
                End If
            End If

            If (lResult.Any = False OrElse lResult.Length < 16) Then
                registryPath = "SOFTWARE\SolidWorks\Security"
                ksw = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(registryPath, False)
                ' check if the key was successfully opened
                If Not ksw Is Nothing Then
                    lResult = ksw.GetValue("Serial Number", String.Empty)
                End If
            End If

            If lResult.Length > 16 Then lResult = lResult.Substring(0, Math.Min(19, lResult.Length))
            ' return value
            Return lResult
        Catch ex As Exception
            ' return an empty string
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Reads the install folder for a SOLIDWORKS version, the built-in default version when none is
    ''' given. &amp;H80000002 is the Win32 handle value of HKEY_LOCAL_MACHINE, cast into
    ''' clRegister.e_RootRegistry, so which hive is read depends on how clRegister.GetValue treats
    ''' that raw value.
    ''' </summary>
    Public Function GetSolidWorksFolder(Optional ByVal _version As Integer = -1) As String
        Try
            If _version = -1 Then _version = CInt("2025")
            Dim registryParentKey As String = String.Format("SOFTWARE\SolidWorks\SOLIDWORKS {0}\Setup", _version)
            Dim registryKey As String = "SolidWorks Folder"
            Return mcRegister.GetValue(CType(&H80000002, clRegister.e_RootRegistry), registryParentKey, registryKey)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads CPU 0's ProcessorNameString: Unknown when the key is missing, an empty string when the
    ''' value is missing. OpenSubKey runs before the Try, so an access error there reaches the
    ''' caller.
    ''' </summary>
    Private Function GetProcessorInfo() As String
        Dim cpuKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.
                                    OpenSubKey("HardWare\Description\System\CentralProcessor\0", False)
        Dim cpuName As String = "Unknown"
        Try
            ' first, make sure we have access to the registry
            If cpuKey IsNot Nothing Then
                ' retrieve the processor name, read-only
                cpuName = cpuKey.GetValue("ProcessorNameString", "")
                ' close the registry key
                cpuKey.Close()
            End If
        Catch
            ' An error occurred
        End Try

        ' return the processor information
        Return cpuName
    End Function

    ''' <summary>
    ''' Queries WMI Win32_VideoController and keeps the last adapter listed. AdapterRAM bytes become
    ''' whole MiB: 4293918720 gives 4095. On error the name is Unknown, the memory 0, and the
    ''' function returns False.
    ''' </summary>
    Private Function GetGraphicsCardInfos(ByRef _Name As String, ByRef _Ram As String) As Boolean
        Try
            Dim objQuery As New ObjectQuery("SELECT * FROM Win32_VideoController")
            Dim objMgmtSearcher As New ManagementObjectSearcher(objQuery)

            For Each obj As ManagementObject In objMgmtSearcher.Get
                _Name = obj("Name").ToString
                If obj("AdapterRAM") IsNot Nothing Then
                    _Ram = obj("AdapterRAM").ToString
                End If
            Next
            If IsNumeric(_Ram) Then
                _Ram = CLng(CLng(_Ram) / 1048576).ToString
            End If
            Return True
        Catch ex As Exception
            _Name = "Unknown"
            _Ram = 0
        End Try
    End Function
#End Region

#Region "Lister les versions de SldWks et solteMex"

    ''' <summary>
    ''' Lists SOLIDWORKS versions newest first whose setup key exists and whose folder contains
    ''' sldworks.exe. An error stops the scan and returns the versions found so far.
    ''' </summary>
    Public Function GetAllSolidWorksVersion() As List(Of String)
        Dim ListStVersions() As String = {"2026", "2025", "2024", "2023", "2022", "2021", "2020", "2019", "2018", "2017", "2016", "2015"}
        Dim listInstalledSolidWorksVersion As New List(Of String)
        Try

            For Each registryKeyVersion As String In ListStVersions
                If mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, String.Format("Software\SolidWorks\SolidWorks {0}\Setup", registryKeyVersion)) Then
                    Dim SolidWorksPath = IO.Path.Combine(mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, String.Format("Software\SolidWorks\SolidWorks {0}\Setup", registryKeyVersion), "SolidWorks Folder"), "sldworks.exe")
                    If System.IO.File.Exists(SolidWorksPath) Then
                        listInstalledSolidWorksVersion.Add(registryKeyVersion)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        Return listInstalledSolidWorksVersion
    End Function

    ''' <summary>
    ''' Lists the versioned install keys found for three fixed versions, then adds the marker
    ''' &gt;2020 when the unversioned key exists.
    ''' </summary>
    Public Function GetAllsolteMexVersion() As List(Of String)
        Dim ListVersion() As String = {"2020", "2019", "2018"}
        Dim listInstalledsolteMexVersion As New List(Of String)
        Try

            For Each registryKeyVersion As String In ListVersion
                If mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, String.Format("Software\Sysaza\solteMex {0}", registryKeyVersion)) Then
                    listInstalledsolteMexVersion.Add(registryKeyVersion)
                End If
            Next
            If mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, "Software\Sysaza\solteMex") Then
                listInstalledsolteMexVersion.Add(">2020")
            End If

        Catch ex As Exception

        End Try
        Return listInstalledsolteMexVersion
    End Function

#End Region

#Region "EDRW References"
    ''' <summary>
    ''' Runs PDMViewer.exe with GetEDRWRef:="true" and waits for it to exit. It then copies
    ''' Interop.EModelView.dll from the add-ins folder into a Documents subfolder, overwriting any
    ''' older copy, selects the file in Explorer and opens the help page. Any failure returns False.
    ''' </summary>
    Public Function CopyReferenceEDRW(ByVal stPathFolderAddins As String) As Boolean
        Try
            Dim process_exe As New Process
            Dim update_exe As New Process

            Dim stPDMViewer As String = Path.Combine(stPathFolderAddins, "PDMViewer.exe")

            Dim viewerStartInfo As New ProcessStartInfo

            With viewerStartInfo
                .FileName = stPDMViewer
                .Arguments = String.Format("GetEDRWRef:=""{0}""", "true")
            End With
            update_exe.StartInfo = viewerStartInfo
            update_exe.Start()
            update_exe.WaitForExit()

            Dim folderTarget As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "myPDMtools\eDrawings references")
            mcIO.CreateFolder(folderTarget)
            System.IO.File.Copy(String.Concat(stPathFolderAddins, "\Interop.EModelView.dll"), String.Concat(folderTarget, "\Interop.EModelView.dll"), True)
            Shell("explorer.exe /select,""" & folderTarget & "\Interop.EModelView.dll""", vbNormalFocus)

            ' ShowHelp turns the tool name into the eDRWReference.html help page.
            ShowHelp("eDRWReference")
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region
End Class
