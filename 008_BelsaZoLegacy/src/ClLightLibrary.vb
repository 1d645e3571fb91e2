' Holds one translation document: LoadXml fills it, and GetText queries it in the chosen language
' and then in English. Traduction and TraductionsForm build on GetText, and ReplaceFields fills
' the numbered placeholders. A setting is one element in an XML file, optionally inside a key
' element under the root; reads fall back to a given default, and writes create any missing
' elements. The settings, folder, decoding and SQL helpers write caught errors to the daily log
' and return a fallback instead of throwing. The letter counters, list splitting, text encoding
' and connection helpers share no state with the rest.
Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Translations (NLS files embedded in the assemblies), user settings (DataSettings.xml per
''' product and version), the log, and the small string and SQL helpers the counters use.
''' GetInstance gives the shared one; New gives a separate one with its own translations.
''' </summary>
Public Class ClLightLibrary

    ''' <summary>
    ''' Created by the first GetInstance call and reused by later ones. Instances made with New are
    ''' separate and hold their own translations.
    ''' </summary>
    Private Shared _instance As ClLightLibrary
    ''' <summary>
    ''' The single translation document. LoadXml replaces its contents, and GetText returns "" while
    ''' nothing is loaded.
    ''' </summary>
    Private xmlNLSDoc As New XmlDocument

    ''' <summary>-1 follows Windows; 0 fr, 1 en, 2 de, 3 zh, 4 pl.</summary>
    Public Property LanguageOptions As Integer = -1

    Public Shared Function GetInstance() As ClLightLibrary
        If _instance Is Nothing Then _instance = New ClLightLibrary
        Return _instance
    End Function

    Public ReadOnly Property Language As String
        Get
            ' An explicit choice from 0 to 4 wins. Any other value falls back to the Windows
            ' culture.
            Select Case LanguageOptions
                Case 0 : Return "fr"
                Case 1 : Return "en"
                Case 2 : Return "de"
                Case 3 : Return "zh"
                Case 4 : Return "pl"
            End Select
            Select Case Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName
                ' Spanish can come only from Windows; every other culture gives English.
                Case "fr", "de", "zh", "pl", "es" : Return Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName
            End Select
            Return "en"
        End Get
    End Property

#Region "Translations"
    ''' <summary>Loads the NLS file embedded under this name in any loaded assembly.</summary>
    Public Function LoadXml(ByVal stResourceName As String) As Boolean
        ' Dynamic assemblies are skipped, the first assembly holding the resource wins, and errors
        ' while reading a resource are ignored.
        For Each oAssembly In AppDomain.CurrentDomain.GetAssemblies()
            If oAssembly.IsDynamic Then Continue For
            Dim stream As Stream = Nothing
            Try
                stream = oAssembly.GetManifestResourceStream(stResourceName)
            Catch
            End Try
            If stream IsNot Nothing Then
                Using stream
                    ' Load replaces the previous document, so only the last NLS file loaded is
                    ' used.
                    xmlNLSDoc.Load(stream)
                End Using
                Return True
            End If
        Next
        Return False
    End Function

    Public Function Traduction(ByVal ControlName As String, Optional ByVal stValue1 As String = "", Optional ByVal stValue2 As String = "",
                               Optional ByVal stValue3 As String = "", Optional ByVal stValue4 As String = "", Optional ByVal stValue5 As String = "") As String
        ' Traduction takes five values, so a sixth field in the text is replaced with an empty
        ' string.
        Return ReplaceFields(GetText(ControlName), stValue1, stValue2, stValue3, stValue4, stValue5, "")
    End Function

    Public Function Traduction2(ByVal ControlName As String, Optional ByVal stValue1 As String = "", Optional ByVal stValue2 As String = "",
                                Optional ByVal stValue3 As String = "", Optional ByVal stValue4 As String = "", Optional ByVal stValue5 As String = "",
                                Optional ByVal stValue6 As String = "") As String
        Return ReplaceFields(GetText(ControlName), stValue1, stValue2, stValue3, stValue4, stValue5, stValue6)
    End Function

    Private Function GetText(ByVal ControlName As String) As String
        If xmlNLSDoc.DocumentElement Is Nothing Then Return ""
        ' The chosen language comes first, then English. A node that is missing or has empty text
        ' moves on to the next language.
        For Each stLanguage In {Language, "en"}
            ' For example, label "Main.Ok.Text" with language "de" selects
            ' /NLS/Translations/Translation[@Label='Main.Ok.Text']/de.
            Dim oNode As XmlNode = xmlNLSDoc.SelectSingleNode("/NLS/Translations/Translation[@Label=" & XPathText(ControlName) & "]/" & stLanguage)
            If oNode IsNot Nothing AndAlso oNode.InnerText <> "" Then Return oNode.InnerText
        Next
        Return ""
    End Function

    Private Shared Function XPathText(ByVal stText As String) As String
        ' XPath 1.0 string literals cannot escape their quote, so a label with an apostrophe is
        ' built with concat. For example, "it's" gives concat('it',"'",'s').
        If Not stText.Contains("'") Then Return "'" & stText & "'"
        Return "concat('" & stText.Replace("'", "',""'"",'") & "')"
    End Function

    Private Shared Function ReplaceFields(ByVal stField As String, ParamArray values() As String) As String
        For i = 0 To values.Length - 1
            ' Each value fills the "!rN!" and "{N}" forms. With the values "A" and "3", "!r1! has
            ' {2} pages" becomes "A has 3 pages".
            stField = stField.Replace("!r" & (i + 1) & "!", values(i)).Replace("{" & (i + 1) & "}", values(i))
            ' The short forms "1_" to "5_" exist only for the first five values, and every
            ' occurrence of that text is replaced.
            If i < 5 Then stField = stField.Replace((i + 1) & "_", values(i))
        Next
        Return stField
    End Function

    ''' <summary>Sets the text (and tool tip) of a control and its children from "Form.Control.Text" labels.
    ''' Controls tagged "No translation" and labels with no text are left as they are.</summary>
    Public Sub TraductionsForm(ByVal oControlParent As Control, ByVal oForm As Control, Optional ByVal oToolTip As ToolTip = Nothing)
        ' A tagged control keeps its own texts and those of all its children, because the
        ' recursion stops here.
        If CStr(oControlParent.Tag) = "No translation" Then Return
        ' The label always joins the form's name with the control's own name, skipping
        ' intermediate containers, for example "frmMain.btnOk.Text".
        Dim stPrefix As String = oForm.Name & "." & oControlParent.Name
        Dim stText As String = Traduction(stPrefix & ".Text")
        If stText <> "" Then oControlParent.Text = stText
        If oToolTip IsNot Nothing Then
            Dim stTip As String = Traduction(stPrefix & ".ToolTip")
            If stTip <> "" Then oToolTip.SetToolTip(oControlParent, stTip)
        End If
        ' ToolStrip items are not in Controls, so they get their own labels here, such as
        ' "frmMain.tsMain.tsbSave.Text".
        Dim oStrip = TryCast(oControlParent, ToolStrip)
        If oStrip IsNot Nothing Then
            For Each oItem As ToolStripItem In oStrip.Items
                Dim stItem As String = Traduction(stPrefix & "." & oItem.Name & ".Text")
                If stItem <> "" Then oItem.Text = stItem
                Dim stItemTip As String = Traduction(stPrefix & "." & oItem.Name & ".ToolTipText")
                If stItemTip <> "" Then oItem.ToolTipText = stItemTip
            Next
        End If
        For Each oControl As Control In oControlParent.Controls
            TraductionsForm(oControl, oForm, oToolTip)
        Next
    End Sub

    ''' <summary>Asks for one line of text; returns "" on Cancel.</summary>
    Public Function InputBox(ByVal stPrompt As String, ByVal stTitle As String, ByVal stDefault As String, Optional ByVal owner As IWin32Window = Nothing) As String
        ' The form is built on each call and disposed by Using. Enter and Esc map to OK and Cancel
        ' through AcceptButton and CancelButton.
        Using oForm As New Form, oLabel As New Label, oText As New TextBox, oOk As New Button, oCancel As New Button
            oForm.Text = stTitle : oForm.FormBorderStyle = FormBorderStyle.FixedDialog : oForm.StartPosition = FormStartPosition.CenterParent
            oForm.ClientSize = New Size(360, 110) : oForm.MinimizeBox = False : oForm.MaximizeBox = False
            oLabel.SetBounds(10, 10, 340, 20) : oLabel.Text = stPrompt
            oText.SetBounds(10, 35, 340, 20) : oText.Text = stDefault
            oOk.SetBounds(190, 75, 75, 25) : oOk.Text = "OK" : oOk.DialogResult = DialogResult.OK
            oCancel.SetBounds(275, 75, 75, 25) : oCancel.Text = "Cancel" : oCancel.DialogResult = DialogResult.Cancel
            oForm.Controls.AddRange({oLabel, oText, oOk, oCancel})
            oForm.AcceptButton = oOk : oForm.CancelButton = oCancel
            If oForm.ShowDialog(owner) = DialogResult.OK Then Return oText.Text
            ' Cancel and an empty entry both give "".
            Return ""
        End Using
    End Function
#End Region

#Region "Settings"
    Public Function GetUserDataFolderPath(Optional ByVal Version As String = "", Optional ByVal ProductName As String = "") As String
        ' Path.Combine skips empty parts, so without a product or version the result is the
        ' ApplicationData folder itself.
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ProductName, Version)
    End Function

    Public Function GetUserDocumentFolderPath(ByVal stSubFolder As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), stSubFolder)
    End Function

    Private Function SettingsFile(ByVal Version As String, ByVal ProductName As String, ByVal XmlPathFolder As String) As String
        ' A given folder wins. Otherwise the file sits in ApplicationData\ProductName\Version, and
        ' it is always named DataSettings.xml.
        If XmlPathFolder <> "" Then Return Path.Combine(XmlPathFolder, "DataSettings.xml")
        Return Path.Combine(GetUserDataFolderPath(Version, ProductName), "DataSettings.xml")
    End Function

    Public Function GetXMLSetting(ByVal xmlKey As String, ByVal Name As String, Optional ByVal Value As String = "", Optional ByVal Version As String = "",
                                  Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "") As String
        Try
            Dim stFile As String = SettingsFile(Version, ProductName, XmlPathFolder)
            ' Value is returned as the default for a missing file, a missing node or any error.
            If Not File.Exists(stFile) Then Return Value
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(stFile)
            ' With a key, the path is "Key/Name" under the root; without one, Name must be a
            ' direct child of the root.
            Dim oNode As XmlNode = xmlDoc.DocumentElement.SelectSingleNode(If(xmlKey <> "", xmlKey & "/", "") & Name)
            If oNode Is Nothing Then Return Value
            Return oNode.InnerText
        Catch ex As Exception
            WriteErrInLog(ex)
            Return Value
        End Try
    End Function

    Public Sub SaveXMLSetting(ByVal xmlKey As String, ByVal Name As String, ByVal Value As String, Optional ByVal Version As String = "",
                              Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "")
        Try
            Dim stFile As String = SettingsFile(Version, ProductName, XmlPathFolder)
            CreateFolder(Path.GetDirectoryName(stFile))
            Dim xmlDoc As New XmlDocument
            ' A new file starts with a root element named XML.
            If File.Exists(stFile) Then xmlDoc.Load(stFile) Else xmlDoc.AppendChild(xmlDoc.CreateElement("XML"))
            Dim oParent As XmlNode = xmlDoc.DocumentElement
            If xmlKey <> "" Then
                Dim oKey As XmlNode = oParent.SelectSingleNode(xmlKey)
                ' The key and name elements are created when missing and reused when present, so
                ' saving the same setting twice overwrites a single element.
                If oKey Is Nothing Then oKey = oParent.AppendChild(xmlDoc.CreateElement(xmlKey))
                oParent = oKey
            End If
            Dim oNode As XmlNode = oParent.SelectSingleNode(Name)
            If oNode Is Nothing Then oNode = oParent.AppendChild(xmlDoc.CreateElement(Name))
            oNode.InnerText = Value
            xmlDoc.Save(stFile)
        Catch ex As Exception
            ' Errors are written to the log and not raised to the caller.
            WriteErrInLog(ex)
        End Try
    End Sub

    Public Function CreateFolder(ByVal stPath As String) As Boolean
        Try
            If Not Directory.Exists(stPath) Then Directory.CreateDirectory(stPath)
            Return True
        Catch ex As Exception
            WriteErrInLog(ex)
            Return False
        End Try
    End Function
#End Region

#Region "Log"
    Public ReadOnly Property LogFile As String
        Get
            ' One file per day, named with the date, in a folder under the temp path.
            Return Path.Combine(Path.GetTempPath(), "myPDMtoolsLogFiles", "ClLightLibrary " & Format(Now, "yyyy-MM-dd") & ".log")
        End Get
    End Property

    Public Sub WriteInLog(ByVal stText As String, Optional ByVal blDate As Boolean = True)
        Try
            CreateFolder(Path.GetDirectoryName(LogFile))
            ' Each entry is one append, with the timestamp first unless blDate is False. A failed
            ' append is swallowed.
            File.AppendAllText(LogFile, If(blDate, Now.ToString() & " ", "") & stText & Environment.NewLine)
        Catch
        End Try
    End Sub

    Public Sub WriteErrInLog(ByVal ex As Exception, Optional ByVal oErr As ErrObject = Nothing)
        ' oErr is accepted, but only the exception's message and stack trace are written.
        WriteInLog("Error: " & ex.Message & Environment.NewLine & ex.StackTrace)
    End Sub
#End Region

#Region "Strings"
    ''' <summary>"A" → "B", "Z" → "AA", "AZ" → "BA"; the case of the value is kept.</summary>
    Public Function IncrementAlphaValue(ByVal stValue As String) As String
        ' The case follows the whole value: all upper case (or no letters) keeps upper case, and
        ' anything else gives lower case.
        Dim blUpper As Boolean = stValue.ToUpper = stValue
        ' For example, "AZ" is 1×26+26 = 52, plus 1 gives 53, which AlphaFromInt turns into "BA".
        Dim n As Long = GetIntAlphaValue(stValue) + 1
        Dim stResult As String = AlphaFromInt(n)
        Return If(blUpper, stResult, stResult.ToLower)
    End Function

    ''' <summary>"B" → "A", "AA" → "Z"; "A" and "" give "".</summary>
    Public Function DecrementAlphaValue(ByVal stValue As String) As String
        Dim blUpper As Boolean = stValue.ToUpper = stValue
        ' "A" is 1, so minus 1 gives 0 and an empty result. "" gives -1, which AlphaFromInt also
        ' turns into "".
        Dim stResult As String = AlphaFromInt(GetIntAlphaValue(stValue) - 1)
        Return If(blUpper, stResult, stResult.ToLower)
    End Function

    ''' <summary>Position of a letter value in A, B, ..., Z, AA, AB, ...: "A" = 1, "AA" = 27, "" = 0.</summary>
    Public Function GetIntAlphaValue(ByVal stValue As String) As Long
        Dim n As Long = 0
        For Each c As Char In stValue.ToUpper
            ' Characters outside A to Z are skipped, so "A1" counts as "A", which is 1.
            If c < "A"c OrElse c > "Z"c Then Continue For
            ' Base 26 with digits 1 to 26 and no zero. For example, "AB" = 1×26 + 2 = 28.
            n = n * 26 + (AscW(c) - AscW("A"c) + 1)
        Next
        Return n
    End Function

    Private Shared Function AlphaFromInt(ByVal n As Long) As String
        Dim stResult As String = ""
        While n > 0
            ' Subtracting 1 first maps 1..26 onto A..Z. For example, 53 becomes 52, giving "A"
            ' with 2 left; 2 becomes 1, giving "B"; the result is "BA".
            n -= 1
            stResult = ChrW(AscW("A"c) + CInt(n Mod 26)) & stResult
            n \= 26
        End While
        Return stResult
    End Function

    ''' <summary>Index of the value in the list, -1 when absent.</summary>
    Public Function GetIntPosValue(ByVal stValue As String, ByVal Values As List(Of String)) As Integer
        ' Uses an exact, case-sensitive match.
        Return Values.IndexOf(stValue)
    End Function

    ''' <summary>Splits a list on its separator (lines when it is empty), dropping empty items.</summary>
    Public Function Split(ByVal stValue As String, ByVal stSeparator As String) As List(Of String)
        ' vbCrLf is listed before vbLf so that a Windows line end splits as one separator.
        Dim separators As String() = If(String.IsNullOrEmpty(stSeparator), {vbCrLf, vbLf}, {stSeparator})
        ' Only CR and LF are trimmed from items; spaces stay in place.
        Return stValue.Split(separators, StringSplitOptions.None).Select(Function(s) s.Trim(ControlChars.Cr, ControlChars.Lf)).Where(Function(s) s <> "").ToList()
    End Function

    Public Function EncodingText(ByVal stText As String, Optional ByVal stKey As String = "OL") As String
        ' The result is the Base64 text of the Triple DES output over the UTF-16 bytes.
        ' DecodingText with the same key reverses it.
        Using oDes = CreateDes(stKey)
            Dim bytes = Encoding.Unicode.GetBytes(stText)
            Return Convert.ToBase64String(oDes.CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length))
        End Using
    End Function

    Public Function DecodingText(ByVal stText As String, Optional ByVal stKey As String = "OL") As String
        Try
            Using oDes = CreateDes(stKey)
                Dim bytes = Convert.FromBase64String(stText)
                Return Encoding.Unicode.GetString(oDes.CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length))
            End Using
        Catch ex As Exception
            ' Bad Base64, a different key or damaged data are logged and give "".
            WriteErrInLog(ex)
            Return ""
        End Try
    End Function

    Private Shared Function CreateDes(ByVal stKey As String) As TripleDESCryptoServiceProvider
        ' The key text's SHA-1 hash is 20 bytes. ReDim Preserve extends it with zero bytes to the
        ' 24 that the Triple DES key takes, and its first 8 bytes become the IV.
        Dim hash = New SHA1CryptoServiceProvider().ComputeHash(Encoding.Unicode.GetBytes(stKey))
        Dim oDes As New TripleDESCryptoServiceProvider
        ReDim Preserve hash(23) : oDes.Key = hash
        oDes.IV = hash.Take(8).ToArray()
        Return oDes
    End Function
#End Region

#Region "SQL"
    Public Function FormatConnexionString(ByVal Server As String, ByVal DataBase As String, ByVal User As String, ByVal PWD As String) As String
        ' An OLE DB string for SQLOLEDB. The four values are inserted as given, with no quoting.
        Return String.Format("Provider=SQLOLEDB;Data Source={0};Initial Catalog={1};Persist Security Info=True;User ID={2};Password={3}", Server, DataBase, User, PWD)
    End Function

    ''' <summary>True when the server answers with these credentials.</summary>
    Public Function TestConnexionSQLSimple(ByVal Server As String, ByVal User As String, ByVal PWD As String) As Boolean
        Try
            ' No database is named, and a 5-second timeout bounds the attempt. Any failure is
            ' logged and returns False.
            Using oConnection As New SqlClient.SqlConnection(New SqlClient.SqlConnectionStringBuilder With {.DataSource = Server, .UserID = User, .Password = PWD, .ConnectTimeout = 5}.ConnectionString)
                oConnection.Open()
                Return True
            End Using
        Catch ex As Exception
            WriteErrInLog(ex)
            Return False
        End Try
    End Function
#End Region

End Class
