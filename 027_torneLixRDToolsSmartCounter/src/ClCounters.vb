' Hands out counter values from one of four stores (an XML file, a SQL server, a SQLite file or a
' web service), chosen by _enFormatSmartCounter. GetInstance builds one shared instance. Its
' constructor loads translations, reads options from local settings and then from the vault
' dictionary, builds the AutoMapper configuration and primes the EF_ServicesNew singleton. The
' public GetNextValue, GetPreviewNextValue, GetAllCounter and GetCounterbyId methods branch on the
' format and call the XML, SQL or Web variant, taking the auto-name part from the
' GetNameAutoCounter overloads. Committed values are written back to their store and, if
' _CreateReport is set, appended to a CSV log. The range methods draw a block of successive
' values, write them to a range XML file and a CSV, and record the reservation on the source
' counter.
Imports EPDM.Interop
Imports System.IO
Imports System.Xml
Imports SolidWorks.Interop.sldworks
Imports System.Threading
Imports System.Reflection
Imports AutoMapper
Imports SmartCounterWeb

Partial Public Class ClCounters

    ''' <summary>
    ''' Both constants are the version and product keys in every GetXMLSetting and SaveXMLSetting
    ''' call here, so changing either one moves where the settings are stored. PRODUCT_NAME is also
    ''' the message box caption, the default SQLite database name and the name of the default folder
    ''' for the XML file.
    ''' </summary>
    Public Const VERSION = "2025"
    Public Const PRODUCT_NAME = "SmartCounter"
    ''' <summary>
    ''' Built by LoadAutoMapper and used only by the web paths to turn SmartCounterWeb objects into
    ''' clTypeCounter. If LoadAutoMapper failed it stays Nothing, Map then throws inside
    ''' GetCounterbyIdWeb or GetAllCounterWeb, and those methods log the error and return Nothing.
    ''' </summary>
    Private _mapper As IMapper

    ''' <summary>
    ''' The format is stored in the settings as its number, and a missing setting defaults to "0",
    ''' which is XML. Every dispatcher in this class treats SQL and SQLITE as one branch, and the
    ''' chosen format is passed on to EF_ServicesNew so that it can pick between them.
    ''' </summary>
    Public Enum enmFormatOptions
        XML = 0
        SQL = 1
        SQLITE = 2
        WEB = 3
    End Enum

    ''' <summary>
    ''' Full path of the counter XML file. An empty string means no file is configured.
    ''' LoadOptionsSmartCounter fills it from the vault dictionary, from local settings or from the
    ''' default template, in that order of priority.
    ''' </summary>
    Public Property _PathXmlCounter As String
    Public Property _CreateReport As Boolean
    ''' <summary>
    ''' Set as a side effect whenever the XML file is read: True when the root element is
    ''' "Increment" (the older layout) and False when it is "Counters". Any other root, or a missing
    ''' file, leaves it unchanged.
    ''' </summary>
    Public Property _OldFormat As Boolean = False

    ''' <summary>
    ''' When set, options are also read from and written to a vault dictionary, so they can be
    ''' shared through the vault. GetNextValueWeb also uses it to find the logged-in user name it
    ''' sends to the web service.
    ''' </summary>
    Public Property _ovault As EPDM.Interop.epdm.IEdmVault5
    Dim clLibSW As ClSwPDMLibrary
    Dim clLibStandard As ClLightLibrary
    ''' <summary>
    ''' Holds counters loaded for previews, looked up by ID, so that repeated previews reuse the
    ''' same in-memory object instead of reading the store again. Setting bRefreshPreview makes the
    ''' next preview reload its counter, and the flag is then cleared.
    ''' </summary>
    Public dPreviewCounter As Generic.List(Of clTypeCounter) = New Generic.List(Of clTypeCounter)
    Public bRefreshPreview As Boolean = False

    ''' <summary>
    ''' These fields are filled by LoadOptionsSmartCounter and saved by SaveOptionsSmartCounter. The
    ''' connection fields are passed unchanged to every parameterised EF_ServicesNew.Instance call
    ''' in this class.
    ''' </summary>
    Public Property _enFormatSmartCounter As enmFormatOptions
    Public Property _sServerNameSQL As String
    Public Property _sDatabaseNameSQL As String
    Public Property _sUserSQL As String
    Public Property _sPassWordSQL As String
    Public Property _sPathLogsSQL As String
    Public Property _sDatabaseNameSQLite As String
    Public Property _sDatabasePathSQLite As String
    ''' <summary>
    ''' The settings defaults for _NbrWarning and _NbrShowAutoCounterWeb are "3" and "10". The vault
    ''' dictionary can override all three of these values.
    ''' </summary>
    Public Property _WarningMessage As Boolean
    Public Property _NbrWarning As Integer
    Public Property _NbrShowAutoCounterWeb As Integer

    ''' <summary>
    ''' Sets the language index on the shared library, which changes the text returned by every
    ''' Traduction2 call made after this.
    ''' </summary>
    Public Sub SetLanguage(intLangue As Integer)
        clLibStandard.LanguageOptions = intLangue
    End Sub

    ''' <summary>
    ''' Opens the settings dialog with no counter selected and no import mode. Any exception is
    ''' logged and not rethrown, so the caller is never told that the dialog failed.
    ''' </summary>
    Public Sub ShowSettings()
        Try
            Dim SmartCounterForm As New swffSettingsCounter()
            SmartCounterForm.Traduction(clLibStandard)
            SmartCounterForm.LoadData(clLibStandard, _ovault, Nothing, "", "")
            SmartCounterForm.ShowDialog()
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in ShowSettings", False)
            clLibStandard.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the settings dialog with the given counter loaded and import mode switched on, and
    ''' returns False when the user cancels. If an exception is thrown, it is logged and the
    ''' function ends without an explicit Return, so it yields the default False, which
    ''' ImportRangeCounter treats the same as a cancel.
    ''' </summary>
    Public Function ShowSettings(TypeCounter As clTypeCounter) As Boolean

        Try
            Dim SmartCounterForm As New swffSettingsCounter()
            SmartCounterForm.Traduction(clLibStandard)
            SmartCounterForm.LoadData(clLibStandard, _ovault, TypeCounter, "", "")
            SmartCounterForm.blImportMode = True
            If SmartCounterForm.ShowDialog() = DialogResult.Cancel Then Return False Else Return True
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in ShowSettings", False)
            clLibStandard.WriteErrInLog(ex, Err)
        End Try

    End Function

    ''' <summary>
    ''' For WEB, or any format value outside the enum, this returns an empty list rather than
    ''' Nothing, so callers can loop over the result without a null check.
    ''' </summary>
    Public Function GetAllCounterName() As Generic.List(Of String)

        If _enFormatSmartCounter = enmFormatOptions.XML Then
            Return GetAllCounterNameXML()
        ElseIf _enFormatSmartCounter = enmFormatOptions.SQL Or _enFormatSmartCounter = enmFormatOptions.SQLITE Then
            Return GetAllCounterNameSQL()
        Else
            Return New Generic.List(Of String)
        End If

    End Function

    ''' <summary>
    ''' Reads the names straight from the XML, without building clTypeCounter objects, and accepts
    ''' both file layouts. In the "Counters" layout each child must carry a name attribute. In the
    ''' "Increment" layout only children with a Type element are listed, and a comment is shown in
    ''' brackets: for
    ''' &lt;Part&gt;&lt;Type&gt;1&lt;/Type&gt;&lt;Commentaire&gt;Plates&lt;/Commentaire&gt;&lt;/Part&gt;
    ''' the entry is "Part(Plates)". GetNextValueXML later cuts that text back at "(" to find the
    ''' element again.
    ''' </summary>
    Private Function GetAllCounterNameXML() As Generic.List(Of String)

        Dim lstAllCounterName As Generic.List(Of String) = New Generic.List(Of String)
        ' A missing file gives an empty list rather than an error.
        If Not File.Exists(_PathXmlCounter) Then Return lstAllCounterName
        Try
            Dim MyXml = New Xml.XmlDocument
            MyXml.Load(_PathXmlCounter)
            Dim root As XmlNode = MyXml.DocumentElement
            Select Case root.Name
                Case "Counters"
                    _OldFormat = False
                    For Each myNode As XmlNode In root.ChildNodes
                        lstAllCounterName.Add(myNode.Attributes("name").InnerText)
                    Next
                Case "Increment"
                    Dim Counter As String = ""
                    _OldFormat = True
                    For Each myNode As XmlNode In root.ChildNodes
                        If myNode.SelectSingleNode("Type") IsNot Nothing Then
                            If myNode.SelectSingleNode("Commentaire") IsNot Nothing Then
                                Counter = myNode.Name & "(" & myNode.SelectSingleNode("Commentaire").InnerText & ")"
                            End If
                            If Counter.Trim = "" Then Counter = myNode.Name
                            lstAllCounterName.Add(Counter)
                        End If
                    Next
            End Select
        Catch ex As Xml.XmlException
            clLibStandard.WriteInLog("Error in GetAllCounterName", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return lstAllCounterName
        End Try
        Return lstAllCounterName
    End Function

    Private Function GetAllCounterNameSQL() As Generic.List(Of String)

        ' The parameterised Instance call is made first with the current connection settings. The
        ' SQLite path is built as folder plus name plus ".sqlite", so the name "SmartCounter" in
        ' folder C:\Db gives C:\Db\SmartCounter.sqlite. The query itself then goes through the
        ' parameterless Instance.
        Dim oEFServices As EF_ServicesNew = EF_ServicesNew.Instance(_sServerNameSQL, _sDatabaseNameSQL, _sUserSQL, _sPassWordSQL, _sPathLogsSQL, clLibStandard, _enFormatSmartCounter, Path.Combine(_sDatabasePathSQLite, _sDatabaseNameSQLite & ".sqlite"))
        Return EF_ServicesNew.Instance.GetAllCounterNameSQL()

    End Function

    ''' <summary>
    ''' Returns the value the counter would give next without committing it: GetNextValue is called
    ''' with True, and EF_ServicesNew.Preview is set. An empty ID, a counter that cannot be found,
    ''' or any other error is logged and rethrown as NotSupportedException with the original
    ''' message, so callers only need to catch that one type.
    ''' </summary>
    Public Function GetPreviewNextValue(_IDName As String, stPathFile As String, Optional swModelDoc As ModelDoc2 = Nothing, Optional oListProperties As List(Of String()) = Nothing, Optional stConfiguration As String = "") As String

        Try
            If _IDName = "" Then Throw New NotSupportedException(clLibStandard.Traduction2("msg023", "", "", "", "", "", ""))

            ' Preview stays True after this method returns. The commit paths for SQL in the file
            ' and property-list GetNextValue overloads set it back to False before they write.
            EF_ServicesNew.Preview = True

            ' The null-conditional is needed because the cache can hold Nothing entries: a failed
            ' lookup is still added to the list below, and those entries must be skipped here
            ' without throwing.
            Dim oCounter As clTypeCounter = dPreviewCounter.Find(Function(c As clTypeCounter) c?.ID = _IDName)
            If bRefreshPreview = True OrElse oCounter Is Nothing Then
                ' The stale entry is removed first so that the cache never holds two counters with
                ' the same ID.
                If Not oCounter Is Nothing Then dPreviewCounter.Remove(oCounter)

                If _enFormatSmartCounter = enmFormatOptions.XML Then
                    Dim currentCounter = GetCounterbyId(_IDName)
                    ' Uses the same fallback as GetNextValueXML, so a preview and the later commit
                    ' resolve to the same node. For example, ID "Part" is tried first as-is and
                    ' then as "IncrementingPart".
                    oCounter = If(currentCounter, GetCounterbyId("Incrementing" & _IDName))
                ElseIf _enFormatSmartCounter = enmFormatOptions.SQL Or _enFormatSmartCounter = enmFormatOptions.SQLITE Then
                    oCounter = GetCounterbyIdSQL(_IDName)
                ElseIf _enFormatSmartCounter = enmFormatOptions.WEB Then
                    oCounter = GetCounterbyIdWeb(_IDName)
                End If

                bRefreshPreview = False
                ' Nothing is also cached when the lookup failed. Because c?.ID on a Nothing entry
                ' never matches, the next call with that ID goes through the load path again.
                dPreviewCounter.Add(oCounter)
            End If

            If oCounter Is Nothing Then Throw New NotSupportedException(clLibStandard.Traduction2("msg021", "", "", "", "", "", "") & _IDName)

            Dim stNameAuto As String
            ' An auto name is worked out only for enmAuto._True. The property list, when given,
            ' takes priority over the file path and model. Every other Auto value passes an empty
            ' auto name, so the counter's main value is used.
            If oCounter.Auto = clTypeCounter.enmAuto._True Then
                If oListProperties IsNot Nothing Then
                    stNameAuto = GetNameAutoCounter(oCounter, oListProperties)
                Else
                    stNameAuto = GetNameAutoCounter(oCounter, stPathFile, swModelDoc, stConfiguration)
                End If
            Else
                stNameAuto = ""
            End If
            ' No ClCounters is passed as the third argument, unlike the commit paths, which pass
            ' Me.
            Return oCounter.GetNextValue(True, stNameAuto, Nothing)
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetPreviewNextValue", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Throw New NotSupportedException(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' The commit entry point for a file path or open model. The Preview flag is cleared only on
    ''' the SQL/SQLite branch. For a format value outside the enum, Result is never assigned and
    ''' Nothing is returned.
    ''' </summary>
    Public Function GetNextValue(_IDName As String, stPathName As String, swModelDoc As ModelDoc2,
                                 stConfiguration As String) As String

        Dim Result As String
        If _enFormatSmartCounter = enmFormatOptions.XML Then
            Result = GetNextValueXML(_IDName, stPathName, swModelDoc, stConfiguration, Nothing, Nothing)
        ElseIf _enFormatSmartCounter = enmFormatOptions.SQL Or _enFormatSmartCounter = enmFormatOptions.SQLITE Then
            EF_ServicesNew.Preview = False
            Result = GetNextValueInternalSQL(_IDName, stPathName, swModelDoc, stConfiguration, Nothing, Nothing)
        ElseIf _enFormatSmartCounter = enmFormatOptions.WEB Then
            Result = GetNextValueWeb(_IDName, stPathName, swModelDoc, stConfiguration, Nothing, Nothing)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Loads the counter definition through the format dispatcher only to work out its auto name.
    ''' The value itself comes from the web controller, which receives the counter ID, the auto
    ''' name, preview False, the configuration, the path, the file name and the vault login. Any
    ''' exception is logged and Nothing is returned.
    ''' </summary>
    Private Function GetNextValueWeb(_IDName As String, stPathName As String, swModelDoc As ModelDoc2,
                                     stConfiguration As String, lstProperties As List(Of Tuple(Of String, String)), enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5) As String

        Try

            Dim oCounter As clTypeCounter = GetCounterbyId(_IDName)
            ' Instead of an error, a missing counter gives a numbered placeholder. If the
            ' controller's error count reaches 3 on this call, the text returned is
            ' "#[CounterUnavailable3]".
            If oCounter Is Nothing Then
                With ControllerWeb
                    .CounterNbrOfErrorNextValue += 1
                    Return String.Format("#[CounterUnavailable{0}]", ControllerWeb.CounterNbrOfErrorNextValue.ToString)
                End With
            End If

            Dim stNameCounter = oCounter.Name
            Dim stNameAuto As String = ""
            If oCounter.Auto = clTypeCounter.enmAuto._True Then
                If lstProperties IsNot Nothing Then
                    stNameAuto = GetNameAutoCounter(oCounter, lstProperties)
                Else
                    If enumVar IsNot Nothing Then
                        stNameAuto = GetNameAutoCounter(oCounter, stPathName, enumVar, stConfiguration)
                    Else
                        stNameAuto = GetNameAutoCounter(oCounter, stPathName, swModelDoc, stConfiguration)
                    End If
                End If
            Else
                stNameAuto = ""
            End If

            ' The login stays empty when there is no vault or no logged-in user, and it is then
            ' sent to the web service as an empty string.
            Dim login As String = ""
            If ClCounters.GetInstance()._ovault IsNot Nothing Then
                Dim CurrentUsers = CType(ClCounters.GetInstance()._ovault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser()
                If CurrentUsers IsNot Nothing Then login = CurrentUsers.Name
            End If

            ' Task.Run runs the asynchronous controller call on a thread-pool thread, and .Result
            ' blocks the caller until it finishes, so this method stays synchronous for its
            ' callers. When stPathName is Nothing, as in the property-list overload,
            ' Path.GetFileName returns Nothing and that is what gets sent.
            Return Task.Run(Function() ControllerWeb.GetNextValue(_IDName, stNameAuto, False, stConfiguration, stPathName, Path.GetFileName(stPathName), login)).Result

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetNextValueWeb", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' A preview variant of the web call: it sends preview True with empty configuration, path,
    ''' file name and login, and returns Nothing on error.
    ''' </summary>
    Private Function GetNextValueWebPreview(_IDName As String, Optional _AutoName As String = "") As String
        Try
            Return Task.Run(Function() ControllerWeb.GetNextValue(_IDName, _AutoName, True, "", "", "", "")).Result
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetNextValueWebPreview", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Commit entry point used when property values are supplied as name/value tuples instead of a
    ''' file. No path, model or configuration is passed, so the CSV log written by the XML or SQL
    ''' path has empty file, folder and configuration columns.
    ''' </summary>
    Public Function GetNextValue(_IDName As String, lstProperties As Generic.List(Of System.Tuple(Of String, String))) As String

        If _enFormatSmartCounter = enmFormatOptions.XML Then
            Return GetNextValueXML(_IDName, Nothing, Nothing, Nothing, lstProperties, Nothing)
        ElseIf _enFormatSmartCounter = enmFormatOptions.SQL Or _enFormatSmartCounter = enmFormatOptions.SQLITE Then
            EF_ServicesNew.Preview = False
            Return GetNextValueInternalSQL(_IDName, Nothing, Nothing, Nothing, lstProperties, Nothing)
        ElseIf _enFormatSmartCounter = enmFormatOptions.WEB Then
            Return GetNextValueWeb(_IDName, Nothing, Nothing, Nothing, lstProperties, Nothing)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Commit entry point that reads properties through a vault variable enumerator instead of an
    ''' open model. It returns Nothing for a format value outside the enum.
    ''' </summary>
    Public Function GetNextValue(_IDName As String, stPathName As String, stConfiguration As String, enumProp As EPDM.Interop.epdm.IEdmEnumeratorVariable5) As String

        If _enFormatSmartCounter = enmFormatOptions.XML Then
            Return GetNextValueXML(_IDName, stPathName, Nothing, stConfiguration, Nothing, enumProp)
        ElseIf _enFormatSmartCounter = enmFormatOptions.SQL Or _enFormatSmartCounter = enmFormatOptions.SQLITE Then
            Return GetNextValueInternalSQL(_IDName, stPathName, Nothing, stConfiguration, Nothing, enumProp)
        ElseIf _enFormatSmartCounter = enmFormatOptions.WEB Then
            Return GetNextValueWeb(_IDName, stPathName, Nothing, stConfiguration, Nothing, enumProp)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' The XML commit path. It returns text starting with the msg018 translation instead of
    ''' throwing for an empty ID, a missing file, an unknown counter or an unknown root, so callers
    ''' receive a string in every handled case. The counter is read, advanced and saved inside one
    ''' SyncLock on fileLock, so two threads of this process cannot take the same value.
    ''' </summary>
    Private Function GetNextValueXML(_IDName As String, stPathName As String, swModelDoc As ModelDoc2,
                                     stConfiguration As String, lstProperties As Generic.List(Of System.Tuple(Of String, String)),
                                     enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5) As String
        Try
            If _IDName = "" Then Return clLibStandard.Traduction2("msg018", "", "", "", "", "", "") & clLibStandard.Traduction2("msg023", "", "", "", "", "", "")
            Dim myxml As XmlDocument = New Xml.XmlDocument
            ' The missing-file message ends with the configured path so that the user can see
            ' which file was expected.
            If Not File.Exists(_PathXmlCounter) Then Return clLibStandard.Traduction2("msg018", "", "", "", "", "", "") & clLibStandard.Traduction2("msg022", "", "", "", "", "", "") & _PathXmlCounter

            Dim MyCounter As String
            Dim myvalID As String = ""
            ' These defaults apply only to the older "Increment" layout. Format "0#" pads to at
            ' least two digits, so 5 becomes "05". Type "1" means numeric.
            Dim myformat As String = "0#"
            Dim mytype As String = "1"
            Dim myChanged As Boolean = False

            ' Makes at most one backup per day, before the file is changed for the first time that
            ' day.
            SaveXMLOntemporary(_PathXmlCounter)

            Dim stFileName As String = _PathXmlCounter

            Dim myfileInfo As IO.FileInfo
            myfileInfo = New IO.FileInfo(stFileName)
            ' Polls the read-only flag up to five times, 200 ms apart, which is about one second,
            ' and then goes on whether or not the flag has cleared.
            Dim loops = 0
            While myfileInfo.IsReadOnly
                Thread.Sleep(200)
                loops += 1
                If loops = 5 Then Exit While
            End While


            ' fileLock is Shared, so this lock covers every caller in the process. It does not
            ' coordinate with other processes writing the same file.
            SyncLock fileLock

                myxml.Load(_PathXmlCounter)

                Dim root As XmlNode = myxml.DocumentElement
                Select Case root.Name
                    Case "Counters"
                        Dim myNode As XmlNode
                        Try
                            ' The ID is pasted into the XPath, so an ID containing a quote makes
                            ' the query invalid. The exception is caught and the lookup counts as
                            ' not found.
                            myNode = root.SelectSingleNode("Counter[@id='" & _IDName & "']")
                        Catch ex As Exception
                            myNode = Nothing
                        End Try
                        If myNode Is Nothing Then
                            Try
                                ' Same fallback as GetPreviewNextValue: ID "Part" is also tried as
                                ' id "IncrementingPart".
                                myNode = root.SelectSingleNode("Counter[@id='Incrementing" & _IDName & "']")
                            Catch ex As Exception
                                myNode = Nothing
                            End Try
                        End If
                        If Not myNode Is Nothing Then
                            ' The node is parsed into a clTypeCounter, advanced with Me as its
                            ' context, and then serialised back with SaveCounter. The fresh node
                            ' replaces the old one, so the file holds the state as it is after the
                            ' increment.
                            Dim oCounter As clTypeCounter = New clTypeCounter(clLibStandard, myNode, clTypeCounter.enmVersion.Counter)
                            MyCounter = oCounter.Name
                            Dim stNameAuto As String
                            If oCounter.Auto = clTypeCounter.enmAuto._True Then
                                If lstProperties IsNot Nothing Then
                                    stNameAuto = GetNameAutoCounter(oCounter, lstProperties)
                                Else
                                    If enumVar IsNot Nothing Then
                                        stNameAuto = GetNameAutoCounter(oCounter, stPathName, enumVar, stConfiguration)
                                    Else
                                        stNameAuto = GetNameAutoCounter(oCounter, stPathName, swModelDoc, stConfiguration)
                                    End If
                                End If
                            Else
                                stNameAuto = ""
                            End If

                            ' The auto name chosen above selects which value of the counter is
                            ' advanced, and the same name is written to the CSV log.
                            Dim myNewValue As String = oCounter.GetNextValue(False, stNameAuto, Me)
                            Dim myNewNode As XmlNode = oCounter.SaveCounter(myxml, False, False, False)
                            If Not myNewNode Is Nothing Then
                                root.ReplaceChild(myNewNode, myNode)
                                ' The file is saved only when SaveCounter returned a node. If it
                                ' returns Nothing, the computed value is still returned but
                                ' nothing is persisted.
                                myxml.Save(_PathXmlCounter)
                            End If
                            myxml = Nothing
                            ' The report is written while the lock is still held, just before the
                            ' Return releases it.
                            If _CreateReport Then CreateInfoLog(MyCounter, stNameAuto, myNewValue, stPathName, swModelDoc, stConfiguration)
                            Return myNewValue
                        Else
                            Return clLibStandard.Traduction2("msg018", "", "", "", "", "", "") & clLibStandard.Traduction2("msg021", "", "", "", "", "", "")
                        End If
                    Case "Increment"

                        ' Strips the "(comment)" suffix added by GetAllCounterNameXML.
                        ' "Part(Plates)" becomes "Part"; a name without "(" stays unchanged.
                        _IDName = Split(_IDName, "(")(0)
                        Dim myNode As XmlNode
                        Try
                            ' In this layout the counter is an element whose name is the ID, so
                            ' the ID is used directly as an XPath step. The "[1]" on the fallback
                            ' picks the first such element.
                            myNode = root.SelectSingleNode(_IDName)
                        Catch ex As Exception
                            myNode = Nothing
                        End Try
                        If myNode Is Nothing Then
                            Try
                                myNode = root.SelectSingleNode("Incrementing" & _IDName & "[1]")
                            Catch ex As Exception
                                myNode = Nothing
                            End Try
                        End If
                        ' Leaving the Select with myChanged still False falls through to the
                        ' "counter not found" text below.
                        If myNode Is Nothing Then Exit Select
                        ' Older-layout fields: ValeurIni is the starting value, Pas the step,
                        ' Valeur the stored value and Type either "1" (numeric) or "2"
                        ' (alphabetic). A missing element throws a NullReferenceException, which
                        ' the XmlException handler does not catch.
                        Dim myini As String = myNode.SelectSingleNode("ValeurIni").InnerText
                        Dim mypas As Integer = myNode.SelectSingleNode("Pas").InnerText
                        myvalID = myNode.SelectSingleNode("Valeur").InnerText
                        mytype = myNode.SelectSingleNode("Type").InnerText
                        ' The value handed out is the stored one, and the stored value then moves
                        ' on by the step. With Valeur 7, ValeurIni 10, Pas 1 and Format "000": 7
                        ' is below 10, so myvalID becomes 10, the file stores 11, and "010" is
                        ' returned.
                        If mytype = "1" Then
                            If CInt(myvalID) < CInt(myini) Then myvalID = myini
                            If Not myNode.SelectSingleNode("Format") Is Nothing Then
                                myformat = myNode.SelectSingleNode("Format").InnerText
                            End If
                            Dim myNewValue As String = CInt(myvalID) + mypas
                            myNode.SelectSingleNode("Valeur").InnerText = myNewValue
                        ElseIf mytype = "2" Then
                            If myvalID = "" Then myvalID = myini
                            Dim myNewValue As String = clLibStandard.IncrementAlphaValue(myvalID)
                            myNode.SelectSingleNode("Valeur").InnerText = myNewValue
                        End If

                        ' This is set for any Type once the node is found. A Type other than "1"
                        ' or "2" therefore saves the file unchanged and returns the raw Valeur
                        ' text.
                        myChanged = True

                    ' A root other than "Counters" or "Increment" gives the msg024 text, and
                    ' nothing is written.
                    Case Else
                        Return clLibStandard.Traduction2("msg018", "", "", "", "", "", "") & clLibStandard.Traduction2("msg024", "", "", "", "", "", "")
                End Select

                If myChanged Then
                    myxml.Save(_PathXmlCounter)
                    ' Only numeric counters go through VB Format with the custom pattern.
                    ' Alphabetic and other types are returned as stored.
                    If mytype = "1" Then Return Format(CInt(myvalID), myformat)
                    Return myvalID
                Else
                    Return clLibStandard.Traduction2("msg018", "", "", "", "", "", "") & clLibStandard.Traduction2("msg021", "", "", "", "", "", "")
                End If

            End SyncLock

        Catch ex As Xml.XmlException
            clLibStandard.WriteInLog("Error in GetNextValue", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return clLibStandard.Traduction2("msg018", "", "", "", "", "", "") & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Copies the counter file into %Temp%\SmartCounterBackup once per day of the year. On day 45,
    ''' SmartCounter.xml is copied to "45 - SmartCounter.xml", overwriting any file left there under
    ''' the same day number. The last backup day is kept in the SaveTime setting. Val turns an empty
    ''' setting into 0, which never equals a DayOfYear (1 to 366), so the first run always makes a
    ''' backup.
    ''' </summary>
    Private Sub SaveXMLOntemporary(PathXmlCounter As String)
        Try
            Dim dLastSavingTime As String = clLibStandard.GetXMLSetting(PRODUCT_NAME, "SaveTime", "", VERSION, PRODUCT_NAME, "")
            If DateTime.Now.DayOfYear <> Val(dLastSavingTime) Then
                Dim stBackupDirectory As String = Path.Combine(Environment.GetEnvironmentVariable("Temp"), "SmartCounterBackup")
                If Not System.IO.Directory.Exists(stBackupDirectory) Then System.IO.Directory.CreateDirectory(stBackupDirectory)
                ' Old backups are pruned before the new copy is made, so the file written today is
                ' never a candidate for deletion.
                Call DeleteSmartCounterBackup()
                File.Copy(PathXmlCounter, Path.Combine(stBackupDirectory, DateTime.Now.DayOfYear & " - " & Path.GetFileName(PathXmlCounter)), True)
                clLibStandard.SaveXMLSetting(PRODUCT_NAME, "SaveTime", DateTime.Now.DayOfYear, VERSION, PRODUCT_NAME, "")
            End If
        Catch ex As Xml.XmlException
            clLibStandard.WriteInLog("Error in SaveXMLOntemporary", False)
            clLibStandard.WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Deletes *.xml backups created more than 15 days ago. The OADate difference is in days, so a
    ''' file created 16.5 days ago gives 16.5 and is deleted, while one from 14 days ago is kept.
    ''' Every exception is swallowed, including a missing folder, which SaveXMLOntemporary creates
    ''' before calling this.
    ''' </summary>
    Public Sub DeleteSmartCounterBackup()
        Try
            Dim bakfiles = Directory.GetFiles(Path.Combine(Environment.GetEnvironmentVariable("Temp"), "SmartCounterBackup"), "*.xml")
            Dim dt As DateTime
            Dim dtnow As DateTime = Now
            For Each stBakFile As String In bakfiles

                dt = File.GetCreationTime(stBakFile)
                If dtnow.ToOADate - dt.ToOADate > 15 Then
                    System.IO.File.Delete(stBakFile)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The SQL/SQLite commit path. It reads the counter and computes the value, retrying once with
    ''' a fresh service if the result is empty, saves the counter, and then drops the service
    ''' instance. On any exception the instance is dropped as well and msg018 plus the message is
    ''' returned.
    ''' </summary>
    Private Function GetNextValueInternalSQL(_IDName As String, stPathName As String, swModelDoc As ModelDoc2, stConfiguration As String, lstProperties As Generic.List(Of System.Tuple(Of String, String)), enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5) As String

        Try
            If _IDName = "" Then Return clLibStandard.Traduction2("msg018", "", "", "", "", "", "") & clLibStandard.Traduction2("msg023", "", "", "", "", "", "")

            Dim oCounter As clTypeCounter = Nothing
            Dim stNameAuto As String = Nothing
            Dim stNameCounter As String = Nothing
            Dim myNewValue As String = Nothing
            myNewValue = GetcounterAndNewValueSQL(_IDName, stPathName, swModelDoc, stConfiguration, lstProperties, enumVar, oCounter, stNameAuto, stNameCounter)
            ' An empty value is treated as a stale service. Removing the instance makes
            ' GetCounterbyIdSQL build a new one, because it re-creates the service whenever
            ' Instance is Nothing.
            If myNewValue = "" Then
                EF_ServicesNew.RemoveInstanceSQL()
                myNewValue = GetcounterAndNewValueSQL(_IDName, stPathName, swModelDoc, stConfiguration, lstProperties, enumVar, oCounter, stNameAuto, stNameCounter)
            End If
            ' Saves the counter object that GetcounterAndNewValueSQL filled through ByRef, which
            ' already holds the new value under its main key.
            EF_ServicesNew.Instance.SaveCounterSQL(oCounter)
            ' Dropping the instance after each commit means the next SQL call goes back through
            ' the re-creation branch in GetCounterbyIdSQL.
            EF_ServicesNew.RemoveInstanceSQL()

            If _CreateReport Then CreateInfoLog(stNameCounter, stNameAuto, myNewValue, stPathName, swModelDoc, stConfiguration)

            Return myNewValue

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetNextValueInternalSQL", False)
            clLibStandard.WriteErrInLog(ex, Err)
            EF_ServicesNew.RemoveInstanceSQL()
            Return clLibStandard.Traduction2("msg018", "", "", "", "", "", "") & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Fills oCounter, stNameAuto and stNameCounter through ByRef so that the caller can save and
    ''' log them. If the counter is not found, the Name access throws, and GetNextValueInternalSQL
    ''' catches that and returns an error text.
    ''' </summary>
    Private Function GetcounterAndNewValueSQL(_IDName As String, stPathName As String, swModelDoc As ModelDoc2, stConfiguration As String, lstProperties As Generic.List(Of System.Tuple(Of String, String)), enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5, ByRef oCounter As clTypeCounter, ByRef stNameAuto As String, ByRef stNameCounter As String) As String

        oCounter = GetCounterbyIdSQL(_IDName)

        stNameCounter = oCounter.Name
        If oCounter.Auto = clTypeCounter.enmAuto._True Then
            If lstProperties IsNot Nothing Then
                stNameAuto = GetNameAutoCounter(oCounter, lstProperties)
            Else
                If enumVar IsNot Nothing Then
                    stNameAuto = GetNameAutoCounter(oCounter, stPathName, enumVar, stConfiguration)
                Else
                    stNameAuto = GetNameAutoCounter(oCounter, stPathName, swModelDoc, stConfiguration)
                End If
            End If
        Else
            stNameAuto = ""
        End If
        ' Me is passed as the context, as in the XML path. The result is then stored under the
        ' empty key, the counter's main value, before the caller saves it.
        Dim myNewValue As String = oCounter.GetNextValue(False, stNameAuto, Me)
        oCounter.ValueCounter("") = myNewValue

        Return myNewValue

    End Function

    ''' <summary>
    ''' Appends one line per committed value to "&lt;counter name&gt;.csv" in a log folder next to
    ''' the store: "SmartCounter-logs" beside the XML file, "SmartCounter-logs-SQL" beside the SQL
    ''' log path, or "SmartCounter-logs" in the SQLite folder. The header is written only when the
    ''' file does not exist yet. A write is tried up to three times, 100 ms apart, and a final
    ''' failure is only logged.
    ''' </summary>
    Private Sub CreateInfoLog(stNameCounter As String, stNameAuto As String, stvalueCounter As String, stPathName As String, swModelDoc As ModelDoc2, stConfiguration As String)

        Try
            Dim stfileName As String
            Dim stfilePath As String
            Dim stPDMUserName As String = ""
            ' A file path takes priority over the model. For an unsaved model the folder column
            ' stays empty. With neither a path nor a model, the file, folder and PDM user columns
            ' are all empty.
            If stPathName <> "" Then
                stfileName = Path.GetFileName(stPathName)
                stfilePath = Path.GetDirectoryName(stPathName)
                stPDMUserName = clLibSW.GetePDMUser(stPathName)
            ElseIf Not swModelDoc Is Nothing Then
                stfileName = swModelDoc.GetTitle()
                If swModelDoc.GetPathName <> "" Then
                    stfilePath = Path.GetDirectoryName(swModelDoc.GetPathName)
                Else
                    stfilePath = ""
                End If
                stPDMUserName = clLibSW.GetePDMUser(swModelDoc.GetPathName)
            Else
                stfileName = ""
                stfilePath = ""
            End If
            Dim stFileExportName As String = stNameCounter & ".csv"
            Dim stpath As String = ""
            Select Case _enFormatSmartCounter
                Case enmFormatOptions.XML
                    stpath = Path.Combine(Path.GetDirectoryName(_PathXmlCounter), "SmartCounter-logs")
                Case enmFormatOptions.SQL
                    stpath = Path.Combine(Path.GetDirectoryName(_sPathLogsSQL), "SmartCounter-logs-SQL")
                Case enmFormatOptions.SQLITE
                    ' In VB string literals a backslash is not an escape character, so this
                    ' replaces three literal backslashes with two.
                    stpath = Path.Combine(_sDatabasePathSQLite.Replace("\\\", "\\"), "SmartCounter-logs")
            End Select
            clLibStandard.CreateFolder(stpath)
            ' The columns, separated by semicolons, are: counter, auto name, date (MM-dd-yyyy),
            ' time (H:mm:ss), Windows user, PDM user, file name, folder, configuration and value.
            ' The header below follows the same order.
            Dim stData As String = stNameCounter & ";" & stNameAuto & ";" & Format(DateTime.Now, "MM-dd-yyyy") & ";" & Format(DateTime.Now, "H:mm:ss") & ";" & Environment.UserName & ";" & stPDMUserName & ";" & stfileName & ";" & stfilePath & ";" & stConfiguration & ";" & stvalueCounter

            Dim myheader As String = ""
            If Not File.Exists(Path.Combine(stpath, stFileExportName)) Then myheader = "Compteur;Nom automatique;Date;Heure;User Windows;User ePDM;Nom du fichier;Emplacement;Configuration;Valeur du compteur"
            Dim nbrEssai As Integer = 3
            Dim isSucess As Boolean = False
            Dim strError As String = ""
            ' nbrEssai starts at 3 and drops by one each pass, and the loop ends on success or
            ' when it reaches zero, so there are at most three attempts. Each attempt opens the
            ' file in append mode.
            Do
                Try
                    Dim objReader As StreamWriter = New StreamWriter(Path.Combine(stpath, stFileExportName), True)
                    If myheader <> "" Then objReader.WriteLine(myheader)
                    objReader.WriteLine(stData)
                    objReader.Flush()
                    objReader.Close()
                    isSucess = True
                Catch ex As Exception
                    strError = ex.Message
                    Threading.Thread.Sleep(100)
                End Try
                nbrEssai -= 1
            Loop Until isSucess Or nbrEssai = 0
            If Not isSucess Then
                clLibStandard.WriteInLog("Impossible de modifier le fichier de log 3 essai: " & strError, False)
            End If
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in CreateInfoLog", False)
            clLibStandard.WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Resolves the counter's AutoName template against a file path, optionally using the open
    ''' model and a configuration. GetNextValueXML, GetNextValueWeb and the SQL path use it when no
    ''' property list or variable enumerator is given.
    ''' </summary>
    Public Function GetNameAutoCounter(_TemplateCounter As clTypeCounter, stPathFile As String, Optional swModelDoc As ModelDoc2 = Nothing, Optional stConfiguration As String = "") As String
        Return clLibSW.GetValueNameAuto(_TemplateCounter.AutoName, stPathFile, stConfiguration, swModelDoc)
    End Function

    ''' <summary>
    ''' Same resolution, but property values are read through a vault variable enumerator instead of
    ''' an open model.
    ''' </summary>
    Public Function GetNameAutoCounter(_TemplateCounter As clTypeCounter, stPathFile As String, enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5, Optional stConfiguration As String = "") As String
        Return clLibSW.GetValueNameAuto(_TemplateCounter.AutoName, stPathFile, enumVar, stConfiguration)
    End Function

    ''' <summary>
    ''' Resolves the template from a list of string arrays. GetPreviewNextValue uses this form when
    ''' the caller supplies properties.
    ''' </summary>
    Public Function GetNameAutoCounter(_TemplateCounter As clTypeCounter, stValue As System.Collections.Generic.List(Of String())) As String
        Return clLibSW.GetValueNameAuto(_TemplateCounter.AutoName, stValue)
    End Function

    ''' <summary>
    ''' Resolves the template from name/value tuples, which is the form used by the property-list
    ''' GetNextValue overload.
    ''' </summary>
    Public Function GetNameAutoCounter(_TemplateCounter As clTypeCounter, stValue As System.Collections.Generic.List(Of System.Tuple(Of String, String))) As String
        Return clLibSW.GetValueNameAuto(_TemplateCounter.AutoName, stValue)
    End Function

    ''' <summary>
    ''' Results differ by store. For XML, a missing file gives Nothing and a parse error gives an
    ''' empty list. A SQL error gives Nothing. For SQL, each loaded counter has IsModify reset to
    ''' False, so freshly read counters do not start out marked as edited.
    ''' </summary>
    Public Function GetAllCounter() As Generic.List(Of clTypeCounter)

        If _enFormatSmartCounter = enmFormatOptions.XML Then
            Return GetAllCounterXML()
        ElseIf _enFormatSmartCounter = enmFormatOptions.SQL Or _enFormatSmartCounter = enmFormatOptions.SQLITE Then
            Dim lstCounterSQL = GetAllCounterSQL()
            If lstCounterSQL IsNot Nothing Then
                For Each iCounter As clTypeCounter In lstCounterSQL
                    iCounter.IsModify = False
                Next
            End If
            Return lstCounterSQL
        ElseIf _enFormatSmartCounter = enmFormatOptions.WEB Then
            Return GetAllCounterWeb()
        Else
            Return New Generic.List(Of clTypeCounter)
        End If

    End Function

    ''' <summary>
    ''' In the "Increment" layout a node that fails to parse is skipped and the rest are kept. In
    ''' the "Counters" layout one bad node sends the whole call to the handler, which returns an
    ''' empty list.
    ''' </summary>
    Private Function GetAllCounterXML() As Generic.List(Of clTypeCounter)
        Dim MyLstCounter As Generic.List(Of clTypeCounter)
        Try
            MyLstCounter = New Generic.List(Of clTypeCounter)
            Dim MyXml As XmlDocument = New Xml.XmlDocument
            If Not File.Exists(_PathXmlCounter) Then Return Nothing
            MyXml.Load(_PathXmlCounter)
            Dim root As XmlNode = MyXml.DocumentElement
            Select Case root.Name
                Case "Counters"
                    _OldFormat = False
                    For Each myNode As XmlNode In root.ChildNodes
                        MyLstCounter.Add(New clTypeCounter(clLibStandard, myNode, clTypeCounter.enmVersion.Counter))
                    Next
                Case "Increment"
                    _OldFormat = True
                    For Each myNode0 As XmlNode In root.ChildNodes
                        Try
                            MyLstCounter.Add(New clTypeCounter(clLibStandard, myNode0, clTypeCounter.enmVersion.Incrementation))
                        Catch ex As Exception

                        End Try
                    Next
            End Select

            MyXml = Nothing

            Return MyLstCounter
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetAllCounter", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return New Generic.List(Of clTypeCounter)
        End Try
    End Function

    ''' <summary>
    ''' Passes through whatever the EF service returns, and gives Nothing on any exception.
    ''' </summary>
    Private Function GetAllCounterSQL() As Generic.List(Of clTypeCounter)

        Try
            Return EF_ServicesNew.Instance.GetAllCounterSQL()
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetAllCounterSQL", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty list when no web controller exists. After mapping, Nothing entries are
    ''' removed, so callers only receive counters that were converted.
    ''' </summary>
    Private Function GetAllCounterWeb() As Generic.List(Of clTypeCounter)

        Try

            If ControllerWeb Is Nothing Then Return New Generic.List(Of clTypeCounter)
            Dim oListOfCounters = Task.Run(Function() ControllerWeb.GetAllCounter()).Result
            Dim lstCounters As Generic.ICollection(Of clTypeCounter) = _mapper.Map(Of Generic.ICollection(Of clTypeCounter))(oListOfCounters)
            Return lstCounters.Where(Function(x) x IsNot Nothing).ToList

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetAllCounterWeb", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Lookup by ID for the configured store. A format value outside the enum gives Nothing.
    ''' </summary>
    Public Function GetCounterbyId(stCounterId As String) As clTypeCounter

        If _enFormatSmartCounter = enmFormatOptions.XML Then
            Return GetCounterbyIdXML(stCounterId)
        ElseIf _enFormatSmartCounter = enmFormatOptions.SQL Or _enFormatSmartCounter = enmFormatOptions.SQLITE Then
            Return GetCounterbyIdSQL(stCounterId)
        ElseIf _enFormatSmartCounter = enmFormatOptions.WEB Then
            Return GetCounterbyIdWeb(stCounterId)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' In the "Counters" layout the id must match exactly; the "Incrementing" fallback is left to
    ''' callers such as GetPreviewNextValue. In the "Increment" layout the ID is an element name and
    ''' "[1]" takes the first match. A missing file, an unmatched ID or any exception gives Nothing.
    ''' </summary>
    Private Function GetCounterbyIdXML(stCounterId As String) As clTypeCounter

        Try
            Dim MyOldCounter As clTypeCounter = Nothing
            If Not File.Exists(_PathXmlCounter) Then Return MyOldCounter

            Dim MyXml As XmlDocument = New Xml.XmlDocument
            Dim MyCounter As Xml.XmlNode
            MyXml.Load(_PathXmlCounter)
            Dim root As XmlNode = MyXml.DocumentElement
            Select Case root.Name
                Case "Counters"
                    MyCounter = root.SelectSingleNode("Counter[@id='" & stCounterId & "']")
                    If Not MyCounter Is Nothing Then MyOldCounter = New clTypeCounter(clLibStandard, MyCounter, clTypeCounter.enmVersion.Counter)
                Case "Increment"
                    MyCounter = root.SelectSingleNode(stCounterId & "[1]")
                    If Not MyCounter Is Nothing Then MyOldCounter = New clTypeCounter(clLibStandard, MyCounter, clTypeCounter.enmVersion.Incrementation)
            End Select
            MyXml = Nothing

            Return MyOldCounter
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetCounterbyId", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' If the shared service is gone, RemoveInstanceSQL clears any remaining state, and the
    ''' parameterised Instance call then builds it again from the current connection fields. This is
    ''' the path GetNextValueInternalSQL relies on after it drops the instance.
    ''' </summary>
    Private Function GetCounterbyIdSQL(stCounterId As String) As clTypeCounter

        Try
            If EF_ServicesNew.Instance Is Nothing Then
                EF_ServicesNew.RemoveInstanceSQL()
                Dim oEFServices As EF_ServicesNew = EF_ServicesNew.Instance(_sServerNameSQL, _sDatabaseNameSQL, _sUserSQL, _sPassWordSQL, _sPathLogsSQL, clLibStandard, _enFormatSmartCounter, Path.Combine(_sDatabasePathSQLite, _sDatabaseNameSQLite & ".sqlite"))
            End If
            Return EF_ServicesNew.Instance.GetClTypeCounterbyIdSQL(stCounterId)
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetCounterbyIdSQL", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Gives Nothing when the controller is missing, when the call fails or when mapping fails. The
    ''' blocking Task.Run pattern is the same as in GetNextValueWeb.
    ''' </summary>
    Private Function GetCounterbyIdWeb(stCounterId As String) As clTypeCounter

        Try
            If ControllerWeb Is Nothing Then Return Nothing
            Dim counterweb = Task.Run(Function() ControllerWeb.GetCounterById(stCounterId)).Result
            Return _mapper.Map(Of clTypeCounter)(counterweb)
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in GetCounterbyIdSQL", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Loads options in three layers. Local settings are read first. Keys found in the vault
    ''' dictionary then overwrite them, so the vault wins whenever it is available. Finally, if the
    ''' format is XML and no usable file is set, a default file is created from the embedded
    ''' template. Any exception stops the method and leaves the remaining fields as they were.
    ''' </summary>
    Friend Sub LoadOptionsSmartCounter()

        Try
            ' The default for the XML path comes from a setting stored under the "SmartProperties"
            ' product and is used only when PathXmlSmartCounter itself is not set.
            Dim stDefaultIncrementTemplate As String = clLibStandard.GetXMLSetting("Variables", "DefaultPathIncrement", "", VERSION, "SmartProperties", "")
            Dim stPathXmlSmartCounter As String = clLibStandard.GetXMLSetting("Variables", "PathXmlSmartCounter", stDefaultIncrementTemplate, VERSION, PRODUCT_NAME, "")

            ' GetXMLSetting returns text that is converted implicitly: "False" becomes False and
            ' "0" becomes enmFormatOptions.XML. Text that cannot be converted throws and ends the
            ' whole load through the outer handler.
            Dim bCreateCSVReport As Boolean = clLibStandard.GetXMLSetting("Variables", "CreateCSVReport", False.ToString, VERSION, PRODUCT_NAME, "")
            Dim stPathCSVReport As String = clLibStandard.GetXMLSetting("Variables", "PathCSVReport", False.ToString, VERSION, PRODUCT_NAME, "")
            Dim enFormatSmartCounter As enmFormatOptions = clLibStandard.GetXMLSetting("Variables", "enFormatSmartCounter", 0.ToString, VERSION, PRODUCT_NAME, "")

            Dim ServerName As String = clLibStandard.GetXMLSetting("Variables", "ServerNameSQL", "", VERSION, PRODUCT_NAME, "")
            Dim DatabaseName As String = clLibStandard.GetXMLSetting("Variables", "DatabaseNameSQL", "", VERSION, PRODUCT_NAME, "")
            Dim UserSQL As String = clLibStandard.GetXMLSetting("Variables", "UserSQL", "", VERSION, PRODUCT_NAME, "")
            Dim PathLogsSQL As String = clLibStandard.GetXMLSetting("Variables", "PathLogsSQL", "", VERSION, PRODUCT_NAME, "")

            ' The default folder is the user document folder plus PRODUCT_NAME. It is used both to
            ' spot the default XML path and as the place where the template is created.
            Dim stPathFileDefaultSQLite As String = Path.Combine(clLibStandard.GetUserDocumentFolderPath(""), PRODUCT_NAME)
            Dim bWarningMessage As Boolean = clLibStandard.GetXMLSetting("Variables", "WarningMessage", False.ToString, VERSION, PRODUCT_NAME, "")
            Dim iNbrWarning As Integer = Convert.ToInt32(clLibStandard.GetXMLSetting("Variables", "NbrWarning", "3", VERSION, PRODUCT_NAME, ""))
            Dim iNbrShowAutoCounterWeb As Integer = Convert.ToInt32(clLibStandard.GetXMLSetting("Variables", "NbrShowAutoCounterWeb", "10", VERSION, PRODUCT_NAME, ""))

            Dim PassWordSQL As String
            ' An encoded password, when present, takes priority and is decoded. Otherwise the
            ' plain setting is read. SaveOptionsSmartCounter writes only the encoded form locally.
            If clLibStandard.GetXMLSetting("Variables", "PassWordSQLEncoding", "", VERSION, PRODUCT_NAME, "") = String.Empty Then
                PassWordSQL = clLibStandard.GetXMLSetting("Variables", "PassWordSQL", "", VERSION, PRODUCT_NAME, "")
            Else
                PassWordSQL = clLibStandard.DecodingText(clLibStandard.GetXMLSetting("Variables", "PassWordSQLEncoding", "", VERSION, PRODUCT_NAME, ""), "OL")
            End If

            ' The database name defaults to PRODUCT_NAME, which gives a file named
            ' "SmartCounter.sqlite" in DatabasePathSQLite.
            _sDatabaseNameSQLite = clLibStandard.GetXMLSetting("Variables", "DatabaseNameSQLite", PRODUCT_NAME, VERSION, PRODUCT_NAME, "")
            _sDatabasePathSQLite = clLibStandard.GetXMLSetting("Variables", "DatabasePathSQLite", "", VERSION, PRODUCT_NAME, "")

            _CreateReport = bCreateCSVReport
            _enFormatSmartCounter = enFormatSmartCounter
            _sServerNameSQL = ServerName
            _sDatabaseNameSQL = DatabaseName
            _sUserSQL = UserSQL
            _sPassWordSQL = PassWordSQL
            _sPathLogsSQL = PathLogsSQL
            _WarningMessage = bWarningMessage
            _NbrWarning = iNbrWarning
            _NbrShowAutoCounterWeb = iNbrShowAutoCounterWeb

            ' Walks every string pair in the vault dictionary. Known keys overwrite the local
            ' values and other keys are ignored. Assignments convert implicitly, so "True" sets
            ' _CreateReport and "2" sets the format to SQLITE. A key missing from the dictionary
            ' keeps its local value.
            If _ovault IsNot Nothing Then
                Dim oDic As EPDM.Interop.epdm.IEdmDictionary5
                oDic = _ovault.GetDictionary("tormeLor-SmartCounter", True)
                Dim stKey As String = ""
                Dim stValue As String = ""
                Dim oPos As EPDM.Interop.epdm.IEdmPos5

                Dim CreateCSVReportexist As Boolean = False
                oPos = oDic.StringGetFirstPosition()
                Do Until oPos.IsNull
                    oDic.StringGetNextAssoc(oPos, stKey, stValue)
                    Select Case stKey
                        Case "PathXmlSmartCounter"
                            ' _PathXmlCounter is set here only from the vault. The local path is
                            ' applied below, and only when this left it empty.
                            _PathXmlCounter = stValue
                        Case "CreateCSVReport"
                            CreateCSVReportexist = True
                            _CreateReport = stValue
                        Case "enFormatSmartCounter"
                            _enFormatSmartCounter = stValue
                        Case "ServerNameSQL"
                            _sServerNameSQL = stValue
                        Case "DatabaseNameSQL"
                            _sDatabaseNameSQL = stValue
                        Case "UserSQL"
                            _sUserSQL = stValue
                        Case "PassWordSQL"
                            _sPassWordSQL = stValue
                        Case "PathLogsSQL"
                            _sPathLogsSQL = stValue
                        Case "DatabaseNameSQLite"
                            _sDatabaseNameSQLite = stValue
                        Case "DatabasePathSQLite"
                            _sDatabasePathSQLite = stValue
                        Case "WarningMessage"
                            _WarningMessage = Convert.ToBoolean(stValue)
                        Case "NbrWarning"
                            _NbrWarning = Convert.ToInt32(stValue)
                        Case "NbrShowAutoCounterWeb"
                            _NbrShowAutoCounterWeb = Convert.ToInt32(stValue)
                    End Select
                Loop

                If CreateCSVReportexist = False Then
                    _CreateReport = bCreateCSVReport
                End If
            End If

            ' Without a vault path, the local path is used. The exception is a local path that
            ' does not exist and is either empty or the default Documents path: the field is then
            ' left empty so that the template is recreated below. For example, a deleted default
            ' file leads to a fresh copy, while a deleted custom path is kept as it is.
            If _PathXmlCounter = "" Then
                'si n'existe pas + valueRegistry=path default increment template
                If Not File.Exists(stPathXmlSmartCounter) AndAlso (stPathXmlSmartCounter.ToLower = Path.Combine(stPathFileDefaultSQLite, "SmartCounter.xml").ToLower Or String.IsNullOrEmpty(stPathXmlSmartCounter)) Then
                    _PathXmlCounter = ""
                Else
                    _PathXmlCounter = stPathXmlSmartCounter
                End If
            Else
                stPathXmlSmartCounter = _PathXmlCounter
            End If
            ' This check uses the format read from local settings, not the value that may have
            ' come from the vault.
            If enFormatSmartCounter = enmFormatOptions.XML AndAlso _PathXmlCounter = "" Then
                Try
                    Dim sFolder As String = stPathFileDefaultSQLite
                    If Not Directory.Exists(sFolder) Then My.Computer.FileSystem.CreateDirectory(sFolder)
                    ' An existing default file is never overwritten. The template is written only
                    ' when the file is absent, and the path is set in both cases.
                    If Not File.Exists(Path.Combine(stPathFileDefaultSQLite, "SmartCounter.xml")) Then
                        Dim objWriter As StreamWriter = File.CreateText(Path.Combine(stPathFileDefaultSQLite, "SmartCounter.xml"))
                        objWriter.WriteLine(My.Resources.SmartProperties_Increment)
                        objWriter.Flush()
                        objWriter.Close()
                    End If
                    stPathXmlSmartCounter = Path.Combine(stPathFileDefaultSQLite, "SmartCounter.xml")
                    _PathXmlCounter = stPathXmlSmartCounter
                Catch ex As Exception
                    clLibStandard.WriteInLog("Error in LoadOptionsSmartCounter - create template", False)
                    clLibStandard.WriteErrInLog(ex, Err)
                End Try
            End If
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in LoadOptionsSmartCounter", False)
            clLibStandard.WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every option to local settings and then, when a vault is open, to the vault
    ''' dictionary. Returns False if any write throws; writes made before the failure stay in place.
    ''' </summary>
    Friend Function SaveOptionsSmartCounter() As Boolean

        Try
            clLibStandard.SaveXMLSetting("Variables", "PathXmlSmartCounter", _PathXmlCounter, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "CreateCSVReport", _CreateReport, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "enFormatSmartCounter", _enFormatSmartCounter, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "ServerNameSQL", _sServerNameSQL, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "DatabaseNameSQL", _sDatabaseNameSQL, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "UserSQL", _sUserSQL, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "WarningMessage", _WarningMessage, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "NbrWarning", _NbrWarning.ToString, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "NbrShowAutoCounterWeb", _NbrShowAutoCounterWeb.ToString, VERSION, PRODUCT_NAME, "")

            ' Locally the password is kept only in encoded form, which is the form
            ' LoadOptionsSmartCounter checks first.
            Dim PassWordSQLEncoding As String = clLibStandard.EncodingText(_sPassWordSQL, "OL")
            clLibStandard.SaveXMLSetting("Variables", "PassWordSQLEncoding", PassWordSQLEncoding, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "PathLogsSQL", _sPathLogsSQL, VERSION, PRODUCT_NAME, "")

            clLibStandard.SaveXMLSetting("Variables", "DatabaseNameSQLite", _sDatabaseNameSQLite, VERSION, PRODUCT_NAME, "")
            clLibStandard.SaveXMLSetting("Variables", "DatabasePathSQLite", _sDatabasePathSQLite, VERSION, PRODUCT_NAME, "")

            If _ovault IsNot Nothing Then
                Dim oDic As EPDM.Interop.epdm.IEdmDictionary5
                oDic = _ovault.GetDictionary("tormeLor-SmartCounter", True)

                ' StringTestAndSetAt adds a key only when it is missing and returns whether it
                ' did. When it returns False the key already exists and StringSetAt overwrites it,
                ' so the dictionary ends up holding the current value either way.
                If Not oDic.StringTestAndSetAt("PathXmlSmartCounter", _PathXmlCounter) Then oDic.StringSetAt("PathXmlSmartCounter", _PathXmlCounter)
                If Not oDic.StringTestAndSetAt("DatabaseNameSQLite", _sDatabaseNameSQLite) Then oDic.StringSetAt("DatabaseNameSQLite", _sDatabaseNameSQLite)
                If Not oDic.StringTestAndSetAt("DatabasePathSQLite", _sDatabasePathSQLite) Then oDic.StringSetAt("DatabasePathSQLite", _sDatabasePathSQLite)

                If Not oDic.StringTestAndSetAt("CreateCSVReport", _CreateReport) Then oDic.StringSetAt("CreateCSVReport", _CreateReport)
                If Not oDic.StringTestAndSetAt("enFormatSmartCounter", _enFormatSmartCounter) Then oDic.StringSetAt("enFormatSmartCounter", _enFormatSmartCounter)
                If Not oDic.StringTestAndSetAt("ServerNameSQL", _sServerNameSQL) Then oDic.StringSetAt("ServerNameSQL", _sServerNameSQL)
                If Not oDic.StringTestAndSetAt("DatabaseNameSQL", _sDatabaseNameSQL) Then oDic.StringSetAt("DatabaseNameSQL", _sDatabaseNameSQL)
                If Not oDic.StringTestAndSetAt("UserSQL", _sUserSQL) Then oDic.StringSetAt("UserSQL", _sUserSQL)
                If Not oDic.StringTestAndSetAt("PassWordSQL", _sPassWordSQL) Then oDic.StringSetAt("PassWordSQL", _sPassWordSQL)
                If Not oDic.StringTestAndSetAt("PathLogsSQL", _sPathLogsSQL) Then oDic.StringSetAt("PathLogsSQL", _sPathLogsSQL)
                If Not oDic.StringTestAndSetAt("WarningMessage", _WarningMessage) Then oDic.StringSetAt("WarningMessage", _WarningMessage)
                If Not oDic.StringTestAndSetAt("NbrWarning", _NbrWarning.ToString) Then oDic.StringSetAt("NbrWarning", _NbrWarning.ToString)
                If Not oDic.StringTestAndSetAt("NbrShowAutoCounterWeb", _NbrShowAutoCounterWeb.ToString) Then oDic.StringSetAt("NbrShowAutoCounterWeb", _NbrShowAutoCounterWeb.ToString)
            End If

            Return True
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in SaveOptionsSmartCounter", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Calls GetNextValue iRangeNbr times on the same in-memory counter and joins the results with
    ''' ";": three values v1, v2 and v3 give "v1;v2;v3". No ClCounters is passed and nothing is
    ''' saved here; CreateReservRange persists the counter afterwards. With iRangeNbr 0 the string
    ''' is empty, Remove(-1, 1) throws, and an empty string is returned.
    ''' </summary>
    Private Function CalculRangeValues(oSelectCounter As clTypeCounter, iRangeNbr As Integer, sAutoName As String) As String

        Try
            Dim vResult As String = String.Empty
            For i As Integer = 1 To iRangeNbr
                If oSelectCounter.Auto <> clTypeCounter.enmAuto._False Then
                    vResult &= oSelectCounter.GetNextValue(False, sAutoName, Nothing) & ";"
                Else
                    vResult &= oSelectCounter.GetNextValue(False, "", Nothing) & ";"
                End If
            Next
            ' Removes the trailing ";" left by the last pass of the loop.
            vResult = vResult.Remove(vResult.Length - 1, 1)
            Return vResult
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'CalculRangeValues'", False)
            clLibStandard.WriteErrInLog(ex, Err)

            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Writes a new file whose RangeCounter root holds one serialised counter, tagged with
    ''' RangeCounter="TRUE" and the user, count, comment and date of the reservation.
    ''' GetRangeCounter reads this layout back. Errors are logged and rethrown, so CreateReservRange
    ''' can show its own message. ToShortDateString uses the current culture's format.
    ''' </summary>
    Public Sub CreateRangeCounterFile(oRangeCounter As clTypeCounter, SCXMLfileName As String, clRangeCounter As clRangeCounter)


        Dim xmlDoc As New XmlDocument

        Try
            xmlDoc.LoadXml("<RangeCounter></RangeCounter>")

            Dim root As System.Xml.XmlElement = xmlDoc.DocumentElement

            Dim xmlNewNode As XmlNode = oRangeCounter.SaveCounter(xmlDoc, False, True, True)

            Dim xmlNewAttribute As XmlAttribute = xmlDoc.CreateAttribute("RangeCounter")
            xmlNewAttribute.Value = "TRUE"
            xmlNewNode.Attributes.Append(xmlNewAttribute)
            xmlNewAttribute = Nothing
            xmlNewAttribute = xmlDoc.CreateAttribute("RangeUser")
            xmlNewAttribute.Value = clRangeCounter.User
            xmlNewNode.Attributes.Append(xmlNewAttribute)
            xmlNewAttribute = Nothing
            xmlNewAttribute = xmlDoc.CreateAttribute("RangeNbr")
            xmlNewAttribute.Value = clRangeCounter.Number
            xmlNewNode.Attributes.Append(xmlNewAttribute)
            xmlNewAttribute = Nothing
            xmlNewAttribute = xmlDoc.CreateAttribute("RangeComment")
            xmlNewAttribute.Value = clRangeCounter.Comment
            xmlNewNode.Attributes.Append(xmlNewAttribute)
            xmlNewAttribute = Nothing
            xmlNewAttribute = xmlDoc.CreateAttribute("RangeDate")
            xmlNewAttribute.Value = clRangeCounter.CreationDate.ToShortDateString
            xmlNewNode.Attributes.Append(xmlNewAttribute)
            root.AppendChild(xmlNewNode)

            xmlDoc.Save(SCXMLfileName)

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'CreateRangeCounterFile'", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites "&lt;csvPath&gt;\&lt;reservation&gt;.csv" using the system default encoding. The
    ''' file holds a translated header, one summary row, a blank line, a title line and then one
    ''' line per value. With blConcat each value is prefixed by the auto name, or by the counter
    ''' name when there is none: auto name "PLT-" and values "001;002" give "PLT-001" and "PLT-002".
    ''' Errors are only logged.
    ''' </summary>
    Public Sub CreateRangeValuesCSV(sCounterName As String, sAutoName As String, sReservationName As String, Nbr As Integer, UserID As String, sComment As String, CreationDate As Date, lstRangeValues As String, csvPath As String, blConcat As Boolean)

        Dim oStreamWriter As StreamWriter = Nothing

        Try

            oStreamWriter = New StreamWriter((csvPath & "\" & sReservationName & ".csv"), False, System.Text.Encoding.Default)
            oStreamWriter.AutoFlush = True

            Dim arrayValues() = lstRangeValues.Split(";")

            Dim sHeader As String = clLibStandard.Traduction2("msg058", "", "", "", "", "", "") & ";" & clLibStandard.Traduction2("msg059", "", "", "", "", "", "") & ";" & clLibStandard.Traduction2("msg060", "", "", "", "", "", "") & ";" & clLibStandard.Traduction2("msg061", "", "", "", "", "", "") & ";" & clLibStandard.Traduction2("msg062", "", "", "", "", "", "") & ";" & clLibStandard.Traduction2("msg063", "", "", "", "", "", "") & ";" & clLibStandard.Traduction2("msg087", "", "", "", "", "", "")
            Dim sMainData As String = sCounterName & ";" & sAutoName & ";" & sReservationName & ";" & Nbr & ";" & UserID & ";" & sComment & ";" & CreationDate.ToShortDateString

            oStreamWriter.WriteLine(sHeader)
            oStreamWriter.WriteLine(sMainData)
            oStreamWriter.WriteLine("")
            oStreamWriter.WriteLine(clLibStandard.Traduction2("msg064", "", "", "", "", "", ""))

            For Each item As String In arrayValues

                If blConcat Then

                    If sAutoName <> String.Empty Then
                        oStreamWriter.WriteLine(sAutoName & item)
                    Else
                        oStreamWriter.WriteLine(sCounterName & item)
                    End If

                Else
                    oStreamWriter.WriteLine(item)
                End If

            Next

            oStreamWriter.Flush()
            oStreamWriter.Close()
            oStreamWriter = Nothing

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'CreateRangeValuesCSV'", False)
            clLibStandard.WriteErrInLog(ex, Err)
        End Try


    End Sub

    ''' <summary>
    ''' Reserves a block of values. It reads the count and names from the form, computes the values,
    ''' builds a list-type reservation counter and a clRangeCounter record, and writes the range
    ''' file. It then attaches the record to the source counter and saves that counter to SQL or
    ''' XML. Every failure shows a message and returns False. The computed values go back through
    ''' lstRangeValues.
    ''' </summary>
    Public Function CreateReservRange(swffRangeCounter As frmRangeCounter, SelectCounter As clTypeCounter, SCXMLfileName As String, _clCounter As ClCounters, _LightLibrary As ClLightLibrary, ByRef lstRangeValues As String) As Boolean

        Try
            Dim iRangeNbr As Integer = CInt(swffRangeCounter.NumericUpDown1.Value)
            Dim vCounterValue As String = String.Empty

            ' The starting value is read before CalculRangeValues runs. For an auto counter it is
            ' read under the auto name typed in the form.
            Select Case SelectCounter.Auto
                Case clTypeCounter.enmAuto._False
                    vCounterValue = SelectCounter.ValueCounter("")
                Case clTypeCounter.enmAuto._True
                    vCounterValue = SelectCounter.ValueCounter(swffRangeCounter.swfcbCounterAutoName.Text)
            End Select

            Try
                ' This step shows its own msg073 message, so a calculation failure is reported
                ' separately from a file-writing failure.
                lstRangeValues = _clCounter.CalculRangeValues(SelectCounter, iRangeNbr, swffRangeCounter.swfcbCounterAutoName.Text)
            Catch ex As Exception
                MessageBox.Show(_LightLibrary.Traduction2("msg073", "", "", "", "", "", "") & vbNewLine & vbNewLine & ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try

            ' creation du clType conuter
            Dim ReservCounter As New clTypeCounter(_LightLibrary, SelectCounter.Name & "_" & swffRangeCounter.swftbReserveName.Text, clTypeCounter.enmTypeCounter._List,
                                                   lstRangeValues.Split(";").First, vCounterValue, "1", SelectCounter.Format, lstRangeValues.Split(";").Last, lstRangeValues)
            ' Giving the reservation the same ID as its source is what lets ImportRangeCounter
            ' find the original counter later.
            ReservCounter.ID = SelectCounter.ID

            If SelectCounter.Auto = clTypeCounter.enmAuto._True Then
                ReservCounter.Auto = clTypeCounter.enmAuto._True
                ReservCounter.AutoName = swffRangeCounter.swfcbCounterAutoName.Text
            Else
                ReservCounter.Auto = clTypeCounter.enmAuto._False
            End If

            ' creation du clRangeCounter
            Dim Rcounter As clRangeCounter

            If SelectCounter.Auto = clTypeCounter.enmAuto._True Then
                Rcounter = New clRangeCounter(swffRangeCounter.swftbReserveName.Text, clTypeCounter.enmAuto._True, swffRangeCounter.swfcbCounterAutoName.Text, swffRangeCounter.NumericUpDown1.Value, lstRangeValues.Split(";").First, lstRangeValues, swffRangeCounter.swftbUserID.Text, swffRangeCounter.swftbComment.Text, Date.Now)
            Else
                Rcounter = New clRangeCounter(swffRangeCounter.swftbReserveName.Text, clTypeCounter.enmAuto._False, SelectCounter.Name, swffRangeCounter.NumericUpDown1.Value, lstRangeValues.Split(";").First, lstRangeValues, swffRangeCounter.swftbUserID.Text, swffRangeCounter.swftbComment.Text, Date.Now)
            End If

            Try
                _clCounter.CreateRangeCounterFile(ReservCounter, SCXMLfileName, Rcounter)
            Catch ex As Exception
                MessageBox.Show(_LightLibrary.Traduction2("msg054", "", "", "", "", "", "") & vbNewLine & vbNewLine & ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try

            ' Creates the list on first use so that the new range can be added.
            If SelectCounter._lstRangeCounter IsNot Nothing Then
                SelectCounter._lstRangeCounter.Add(Rcounter)
            Else
                SelectCounter._lstRangeCounter = New Generic.List(Of clRangeCounter)
                SelectCounter._lstRangeCounter.Add(Rcounter)
            End If

            ' The source counter is saved with its new range list. SQL and SQLite go through the
            ' EF service. For XML, the node with the same id is replaced and the file saved.
            If _clCounter._enFormatSmartCounter = enmFormatOptions.SQL Or _clCounter._enFormatSmartCounter = enmFormatOptions.SQLITE Then
                EF_ServicesNew.Instance.SaveCounterSQL(SelectCounter)
            ElseIf _clCounter._enFormatSmartCounter = enmFormatOptions.XML Then
                Dim myxml As XmlDocument = New Xml.XmlDocument
                myxml.Load(_clCounter._PathXmlCounter)
                Dim root As XmlNode = myxml.DocumentElement
                ' Only the "Counters" layout is matched here. If no node has this id, the XML file
                ' is not changed, but True is still returned.
                Dim myNode As Xml.XmlNode = root.SelectSingleNode("Counter[@id='" & SelectCounter.ID & "']")
                If Not myNode Is Nothing Then
                    Dim myNewValue As XmlNode = SelectCounter.SaveCounter(myxml, False, False, False)
                    If Not myNewValue Is Nothing Then
                        root.ReplaceChild(myNewValue, myNode)
                        myxml.Save(_clCounter._PathXmlCounter)
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'CreateReservRange'", False)
            clLibStandard.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Reads counters from a range file written by CreateRangeCounterFile. A missing file gives
    ''' Nothing, a root other than RangeCounter gives an empty list, and a parse error is logged and
    ''' gives an empty list.
    ''' </summary>
    Public Function GetRangeCounter(ByVal sFilePathSCXML) As Generic.List(Of clTypeCounter)

        Try
            Dim MyLstCounter As Generic.List(Of clTypeCounter) = New Generic.List(Of clTypeCounter)
            Dim MyXml As XmlDocument = New Xml.XmlDocument
            If Not File.Exists(sFilePathSCXML) Then Return Nothing
            MyXml.Load(sFilePathSCXML)
            Dim root As XmlNode = MyXml.DocumentElement
            If root.Name = "RangeCounter" Then
                For Each myNode As XmlNode In root.ChildNodes
                    MyLstCounter.Add(New clTypeCounter(clLibStandard, myNode, clTypeCounter.enmVersion.Counter))
                Next
            End If
            MyXml = Nothing

            Return MyLstCounter
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'GetRangeCounter'", False)
            clLibStandard.WriteErrInLog(ex, Err)
            Return New Generic.List(Of clTypeCounter)
        End Try

    End Function

    ''' <summary>
    ''' For list-of-counter types the new auto entry is added to each sub-counter except text ones,
    ''' each starting at that sub-counter's own StartCounter. Other types get a single entry on the
    ''' counter itself. Nothing is saved here.
    ''' </summary>
    Public Sub AddAutoCounter(ActiveCounter As clTypeCounter, NewAutoCounter As String)

        Try
            If ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter Then
                For Each oH As clhigthCounter In ActiveCounter.HightCounter
                    If oH.Type <> clTypeCounter.enmTypeCounter._Text Then oH._lstCounterAuto.Add(New clAutoCounter(NewAutoCounter, oH.StartCounter))
                Next
            Else
                ActiveCounter._lstCounterAuto.Add(New clAutoCounter(NewAutoCounter, ActiveCounter.StartCounter))
            End If
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'AddAutoCounter'", False)
            clLibStandard.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' For list-of-counter types the user is asked once for each non-text sub-counter that has the
    ''' auto name, and each prompt is pre-filled with that entry's value. Otherwise a single prompt
    ''' uses sValue. An empty answer, such as a cancel, leaves the value unchanged.
    ''' </summary>
    Public Sub ModifyAutoCounter(ActiveCounter As clTypeCounter, sAutoName As String, sValue As String, owner As IWin32Window)

        Try
            If ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter Then
                For Each oH As clhigthCounter In ActiveCounter.HightCounter
                    If oH.Type <> clTypeCounter.enmTypeCounter._Text Then
                        Dim oAuto As clAutoCounter = oH._lstCounterAuto.Find(Function(a As clAutoCounter) a.Name = sAutoName)
                        If Not oAuto Is Nothing Then
                            Dim result As String = clLibStandard.InputBox(sAutoName, clLibStandard.Traduction2("msg086", "", "", "", "", "", ""), oAuto.Value, owner)
                            If result <> String.Empty Then oAuto.Value = result
                        End If

                    End If
                Next
            Else
                Dim oAuto As clAutoCounter = ActiveCounter._lstCounterAuto.Find(Function(a As clAutoCounter) a.Name = sAutoName)
                If Not oAuto Is Nothing Then
                    Dim result As String = clLibStandard.InputBox(sAutoName, clLibStandard.Traduction2("msg086", "", "", "", "", "", ""), sValue, owner)
                    If result <> String.Empty Then oAuto.Value = result
                End If
            End If

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'ModifyAutoCounter'", False)
            clLibStandard.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Imports a reservation by matching its ID against the current store. If the existing counter
    ''' is a range counter, the user confirms, reviews it in the import-mode settings dialog, and
    ''' the range is replaced. If the counter exists but is not a range counter, msg078 is shown. If
    ''' no counter matches, the dialog is shown and the range is saved as new. Returns True only
    ''' when the import went through.
    ''' </summary>
    Public Function ImportRangeCounter(RangeCounter As clTypeCounter) As Boolean

        Try

            Dim iCounter As clTypeCounter = GetCounterbyId(RangeCounter.ID)

            If iCounter IsNot Nothing Then

                If iCounter.RangeCounter Then

                    If iCounter.RangeCounter Then

                        If MessageBox.Show(clLibStandard.Traduction2("msg075", "", "", "", "", "", ""), PRODUCT_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                            Try

                                ' A cancelled dialog stops the import before anything is replaced.
                                If ShowSettings(RangeCounter) = False Then
                                    Return False
                                End If

                                RangeCounter.ReplaceRangeCounter(Me)
                            Catch ex As Exception
                                MessageBox.Show(clLibStandard.Traduction2("msg077", "", "", "", "", "", "") & ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return False
                            End Try

                        Else
                            Return False
                        End If
                    Else
                        MessageBox.Show(clLibStandard.Traduction2("msg078", "", "", "", "", "", ""), PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False

                    End If
                Else
                    MessageBox.Show(clLibStandard.Traduction2("msg078", "", "", "", "", "", ""), PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False

                End If

            Else

                ' Test des propriétés smart prop

                Try

                    ' Same review step for a counter that does not exist yet. A cancel returns
                    ' False before SaveRangeCounter runs.
                    If ShowSettings(RangeCounter) = False Then
                        Return False
                    End If

                    RangeCounter.SaveRangeCounter(Me)
                    MessageBox.Show(clLibStandard.Traduction2("msg076", "", "", "", "", "", ""), PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Catch ex As Exception
                    MessageBox.Show(clLibStandard.Traduction2("msg077", "", "", "", "", "", "") & ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try

            End If

            Return True
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'ImportRangeCounter'", False)
            clLibStandard.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the mapper the web paths use. Each mapping constructs the destination through a
    ''' constructor that receives clLibStandard. Range fields, IsModify, the EF service fields and
    ''' the link and range lists are ignored, so they keep their constructor values. Start, end and
    ''' step values are renamed, and the boolean Auto becomes 0 or 1. On failure the error is logged
    ''' and shown, and _mapper stays as it was.
    ''' </summary>
    Public Sub LoadAutoMapper()
        Try

            Dim oMapConfig = New MapperConfiguration(Sub(cfg)

                                                         ' Maps a sub-counter. HightCounter and
                                                         ' _lstCounterAuto are ignored here, so sub-counters
                                                         ' come out with no nested counters and no auto
                                                         ' entries taken from the web object.
                                                         cfg.CreateMap(Of SmartCounterWeb.SmartCounter, clhigthCounter)().ConstructUsing(Function(src) New clhigthCounter(clLibStandard)).ForMember(Function(dest) dest.RangeComment, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.RangeCounter, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.RangeDate, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.RangeNbr, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.RangeUser, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.IsModify, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.HightCounter, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest._EFServicesNew, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest._EFServices, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.LinkFileList, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest._lstCounterAuto, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest._lstRangeCounter, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.Level, Sub(opt) opt.MapFrom(Function(src) src.Level)) _
              .ForMember(Function(dest) dest.StartCounter, Sub(opt) opt.MapFrom(Function(src) src.StartValue)) _
              .ForMember(Function(dest) dest.EndCounter, Sub(opt) opt.MapFrom(Function(src) src.EndValue)) _
              .ForMember(Function(dest) dest.StepCounter, Sub(opt) opt.MapFrom(Function(src) src.StepValue)) _
              .ForMember(Function(dest) dest.List, Sub(opt) opt.MapFrom(Function(src) src.CustomList)) _
              .ForMember(Function(dest) dest.Auto, Sub(opt) opt.MapFrom(Function(src) If(src.Auto = False, 0, 1))) _
              .ForMember(Function(dest) dest.Name, Sub(opt) opt.MapFrom(Function(src) src.Name)) _
              .ForMember(Function(dest) dest.AutoName, Sub(opt) opt.MapFrom(Function(src) src.AutoName)) _
              .ForMember(Function(dest) dest.SeparatorList, Sub(opt) opt.MapFrom(Function(src) src.SeparatorList)) _
              .ForMember(Function(dest) dest.Format, Sub(opt) opt.MapFrom(Function(src) src.Format)) _
              .ForMember(Function(dest) dest.ValueCounter, Sub(opt) opt.MapFrom(Function(src) src.Value))

                                                         ' Auto entries are built from their name and value
                                                         ' through the constructor.
                                                         cfg.CreateMap(Of SmartCounterWeb.AutoCounters, clAutoCounter)().ConstructUsing(Function(src) New clAutoCounter(src.Name, src.Value))

                                                         ' The top-level map fills _lstCounterAuto from
                                                         ' AutoCounters and HightCounter from SubCounters.
                                                         ' The SmartCounter-to-clhigthCounter map above is
                                                         ' used for those sub-counters.
                                                         cfg.CreateMap(Of SmartCounterWeb.SmartCounter, clTypeCounter)().ConstructUsing(Function(src) New clTypeCounter(clLibStandard)).ForMember(Function(dest) dest.RangeComment, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.RangeCounter, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.RangeDate, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.RangeNbr, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.RangeUser, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.IsModify, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest._EFServicesNew, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest._EFServices, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest.LinkFileList, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest._lstRangeCounter, Sub(opt) opt.Ignore()) _
              .ForMember(Function(dest) dest._lstCounterAuto, Sub(opt) opt.MapFrom(Function(src) src.AutoCounters)) _
              .ForMember(Function(dest) dest.HightCounter, Sub(opt) opt.MapFrom(Function(src) src.SubCounters)) _
              .ForMember(Function(dest) dest.StartCounter, Sub(opt) opt.MapFrom(Function(src) src.StartValue)) _
              .ForMember(Function(dest) dest.EndCounter, Sub(opt) opt.MapFrom(Function(src) src.EndValue)) _
              .ForMember(Function(dest) dest.StepCounter, Sub(opt) opt.MapFrom(Function(src) src.StepValue)) _
              .ForMember(Function(dest) dest.List, Sub(opt) opt.MapFrom(Function(src) src.CustomList)) _
              .ForMember(Function(dest) dest.Auto, Sub(opt) opt.MapFrom(Function(src) If(src.Auto = False, 0, 1))) _
              .ForMember(Function(dest) dest.Name, Sub(opt) opt.MapFrom(Function(src) src.Name)) _
              .ForMember(Function(dest) dest.AutoName, Sub(opt) opt.MapFrom(Function(src) src.AutoName)) _
              .ForMember(Function(dest) dest.SeparatorList, Sub(opt) opt.MapFrom(Function(src) src.SeparatorList)) _
              .ForMember(Function(dest) dest.Format, Sub(opt) opt.MapFrom(Function(src) src.Format)) _
              .ForMember(Function(dest) dest.ValueCounter, Sub(opt) opt.MapFrom(Function(src) src.Value))


                                                     End Sub)

            _mapper = oMapConfig.CreateMapper()

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'LoadAutoMapper'", False)
            clLibStandard.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters. The translation file is loaded before the options so that log and message
    ''' text is available, and the options are loaded before the EF instance is primed, because the
    ''' instance receives the connection fields. This constructor also registers the
    ''' assembly-resolve handler.
    ''' </summary>
    Private Sub New(Optional ovault As EPDM.Interop.epdm.IEdmVault5 = Nothing)
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf MyResolveEventHandler

        _ovault = ovault

        clLibStandard = New ClLightLibrary
        clLibSW = New ClSwPDMLibrary(clLibStandard, 0)
        If ovault IsNot Nothing Then clLibSW._riemVault = ovault
        ' The translation resource name is built from the type's namespace plus
        ' ".NLSSmartCounter.xml", so moving the class to another namespace changes which resource
        ' is looked up.
        clLibStandard.LoadXml(Me.GetType.Namespace & ".NLSSmartCounter.xml")
        LoadOptionsSmartCounter()

        LoadAutoMapper()

        Dim oEFServices As EF_ServicesNew = EF_ServicesNew.Instance(_sServerNameSQL, _sDatabaseNameSQL, _sUserSQL, _sPassWordSQL, _sPathLogsSQL, clLibStandard, _enFormatSmartCounter, Path.Combine(_sDatabasePathSQLite, _sDatabaseNameSQLite & ".sqlite"))
    End Sub

    ''' <summary>
    ''' Reuses a library supplied by the caller and does not register the assembly-resolve handler.
    ''' A failure to build the mapper is logged and clears ControllerWeb, and construction goes on.
    ''' </summary>
    Private Sub New(_clLibStandard As ClLightLibrary, Optional ovault As EPDM.Interop.epdm.IEdmVault5 = Nothing, Optional licenceSw As String = "", Optional orderId As String = "")

        _ovault = ovault
        clLibStandard = _clLibStandard
        clLibSW = New ClSwPDMLibrary(clLibStandard, 0)
        If ovault IsNot Nothing Then clLibSW._riemVault = ovault
        clLibStandard.LoadXml(Me.GetType.Namespace & ".NLSSmartCounter.xml")
        LoadOptionsSmartCounter()
        Try
            LoadAutoMapper()
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'ClCounters'", False)
            clLibStandard.WriteErrInLog(ex, Err)
            ControllerWeb = Nothing
        End Try

        Dim oEFServices As EF_ServicesNew = EF_ServicesNew.Instance(_sServerNameSQL, _sDatabaseNameSQL, _sUserSQL, _sPassWordSQL, _sPathLogsSQL, clLibStandard, _enFormatSmartCounter, Path.Combine(_sDatabasePathSQLite, _sDatabaseNameSQLite & ".sqlite"))

    End Sub
    ''' <summary>
    ''' instance is the single shared ClCounters. fileLock is the lock GetNextValueXML holds around
    ''' its read, increment and save.
    ''' </summary>
    Private Shared instance As ClCounters = Nothing
    Private Shared ReadOnly mylock As New System.Object
    Private Shared ReadOnly fileLock As New System.Object
    ''' <summary>
    ''' Creates the instance on the first call. The ovault passed later no longer changes the
    ''' instance itself; it is only used if the web controller still needs to be created. The
    ''' controller is created when the format is WEB or isWeb is True, and its setup is waited for
    ''' synchronously. If setup fails, ControllerWeb is left Nothing, which the web methods check
    ''' before use.
    ''' </summary>
    Public Shared Function GetInstance(Optional ovault As EPDM.Interop.epdm.IEdmVault5 = Nothing, Optional isWeb As Boolean = False) As ClCounters

        If instance Is Nothing Then
            instance = New ClCounters(ovault)
        End If

        If instance.ControllerWeb Is Nothing And (instance._enFormatSmartCounter = enmFormatOptions.WEB Or isWeb) Then
            Try
                instance.ControllerWeb = New SmartCounterWebController("", ovault)
                Task.Run(Function()
                             Return instance.ControllerWeb.SetupController()
                         End Function).GetAwaiter().GetResult()
            Catch ex As Exception
                instance.clLibStandard.WriteInLog("Error in 'ClCounters'", False)
                instance.clLibStandard.WriteErrInLog(ex, Err)
                instance.ControllerWeb = Nothing

            End Try
        End If

        Return instance
    End Function

    ''' <summary>
    ''' Handles assembly load failures for names containing "Registrations", except resource
    ''' satellite assemblies. It reads the install folder from the registry and loads
    ''' Registrations.Net.dll or Registrations.exe from it. Any other name, or a file that does not
    ''' exist, returns Nothing so the normal load failure goes on.
    ''' </summary>
    Private Shared Function MyResolveEventHandler(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly

        Dim MyResult As System.Reflection.Assembly = Nothing

        If args.Name.Contains("Registrations") AndAlso Not args.Name.Contains("Registrations.resources") Then
            Dim myPath As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Sysaza\solteMex\App Paths", "Registrations.exe", Nothing)
            Dim myFile As String = ""
            If args.Name.Contains("Registrations.Net") Then
                myFile = "Registrations.Net.dll"
            Else
                myFile = "Registrations.exe"
            End If

            ' The folder and file name are joined by plain concatenation, so the registry value
            ' must end with a path separator for the file check to find the assembly.
            Dim MyFullPath As Object = myPath + myFile
            If Not File.Exists(MyFullPath) Then Return Nothing
            MyResult = System.Reflection.Assembly.LoadFile(MyFullPath)
        End If

        Return MyResult
    End Function

End Class
