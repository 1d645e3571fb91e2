' Holds one counter definition (number, letter sequence, list entry, fixed text, or a composite of
' sub-counters ordered by Level) and computes its next value, optionally per named auto key.
' Constructors build it from defaults, from an XML node in the Counter or Incrementation layout,
' or from a my_Counter entity. GetNextValue walks sub-counters from the highest Level down through
' GetNextValueSimple, which reports wrap-around through a ByRef flag so the next part advances
' only after the previous one wrapped, like an odometer. GetVirtualValues applies the same rule
' without storing anything. Setters and advances raise blmodify, which SaveCounter requires unless
' forced.
Imports System.Windows.Forms
Imports System.Xml

Public Class clTypeCounter

    Public Const VERSION_Counter As String = "1"

    Private stID As String
    Private stName As String
    Private enType As enmTypeCounter
    Private stFormat As String
    Private stCustomList As String
    Private stStepCounter As String
    Private stStartCounter As String
    ''' <summary>
    ''' Base value kept as text for every type; numeric counters convert it with CInt when
    ''' advancing. It is the value used whenever no auto name applies.
    ''' </summary>
    Private stValueCounter As String
    Private stEndCounter As String
    ''' <summary>
    ''' Sub-counters of a _ListOfCounter counter, kept sorted by CompareLevel; stays Nothing for
    ''' other types loaded from XML.
    ''' </summary>
    Private lstHightCounter As List(Of clhigthCounter)
    ''' <summary>
    ''' Values keyed by auto name with case-insensitive lookup, written through ValueCounter(name)
    ''' and saved as CounterAuto children.
    ''' </summary>
    Private lstAutoCounter As List(Of clAutoCounter) = New List(Of clAutoCounter)
    ''' <summary>
    ''' Placeholders added by ValueCounterVirtual for auto names not found in lstAutoCounter;
    ''' SaveCounter and SaveSimpleCounter write only lstAutoCounter, so these entries are not
    ''' persisted.
    ''' </summary>
    Private lstAutoCounterVirtual As List(Of clAutoCounter) = New List(Of clAutoCounter)
    Private lstRangeCounter As List(Of clRangeCounter)
    Private enAuto As enmAuto
    Private stAutoName As String
    ''' <summary>
    ''' Dirty flag: set by setters that change a value and by non-preview advances, cleared after a
    ''' successful SaveCounter and at the end of XML loading. SaveCounter skips a clean counter
    ''' unless forced.
    ''' </summary>
    Private blmodify As Boolean
    ''' <summary>
    ''' Delimiter used to split the list text of _List counters into entries.
    ''' </summary>
    Private stSeparatorList As String = ";"
    ''' <summary>
    ''' When True, List holds a file path whose contents are read and split on every list advance,
    ''' instead of the entries themselves.
    ''' </summary>
    Private blLinkFileList As Boolean
    Private _library As ClLightLibrary

    Private my_Counter As my_Counter

    Private blRangeCounter As Boolean
    Private stRangeUser As String
    Private stRangeNbr As String
    Private stRangeComment As String
    Private dtRangeDate As Date
    ''' <summary>
    ''' Set to "1" by two constructors or from the XML Version attribute and left unset elsewhere,
    ''' which UpdateVersionRangeCounter reports as True.
    ''' </summary>
    Private Version As String
    ''' <summary>
    ''' One shared generator for all instances, so IDs created in quick succession do not repeat the
    ''' same sequence, as separately time-seeded Random instances can.
    ''' </summary>
    Private Shared ReadOnly GrainDAleaCommun As New Random()
    Public Property _EFServices As EF_Services
    Public Property _EFServicesNew As EF_ServicesNew

    Public Property ID As String
        Get
            Return stID
        End Get

        Set(value As String)
            stID = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes blmodify so callers can mark or clear the dirty state directly.
    ''' </summary>
    Public Property IsModify As Boolean
        Get
            Return blmodify
        End Get

        Set(value As Boolean)
            blmodify = value
        End Set
    End Property


    ''' <summary>
    ''' Like the other value setters, an equal value leaves blmodify untouched, so redundant writes
    ''' do not force a save.
    ''' </summary>
    Public Property SeparatorList As String
        Get
            Return stSeparatorList
        End Get

        Set(value As String)
            If stSeparatorList <> value Then
                stSeparatorList = value
                blmodify = True
            End If
        End Set
    End Property


    Public Property LinkFileList As Boolean
        Get
            Return blLinkFileList
        End Get

        Set(value As Boolean)
            If blLinkFileList <> value Then
                blLinkFileList = value
                blmodify = True
            End If
        End Set
    End Property

    Public Property Name As String
        Get
            Return stName
        End Get

        Set(value As String)
            If stName <> value Then
                stName = value
                blmodify = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Constructors also assign through this setter, so they can raise blmodify; the XML
    ''' constructor clears it again in its Finally block.
    ''' </summary>
    Public Property Type As enmTypeCounter
        Get
            Return enType
        End Get

        Set(value As enmTypeCounter)
            If enType <> value Then
                enType = value
                blmodify = True
            End If
        End Set
    End Property

    Public Property Format As String
        Get
            Return stFormat
        End Get

        Set(value As String)
            If stFormat <> value Then
                stFormat = value
                blmodify = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' For _List counters this is either the separator-delimited entries or, when LinkFileList is
    ''' True, the path of a file holding them.
    ''' </summary>
    Public Property List As String
        Get
            Return stCustomList
        End Get

        Set(value As String)
            If stCustomList <> value Then
                stCustomList = value
                blmodify = True
            End If
        End Set
    End Property

    Public Property StepCounter As String
        Get
            Return stStepCounter
        End Get

        Set(value As String)
            If stStepCounter <> value Then
                stStepCounter = value
                blmodify = True
            End If
        End Set
    End Property

    Public Property StartCounter As String
        Get
            Return stStartCounter
        End Get

        Set(value As String)
            If stStartCounter <> value Then
                stStartCounter = value
                blmodify = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' Default property, so obj(name) reads through here. Used by the virtual path: it reports
    ''' empty for unknown names so a simulation starts from StartCounter, and it never creates real
    ''' auto entries.
    ''' </summary>
    Default Public Property ValueCounterVirtual(stNameAuto As String) As String
        Get
            ' Text counters have a single fixed value, so the auto name is ignored.
            If Type = enmTypeCounter._Text Then
                Return stValueCounter
            End If

            If stNameAuto = "" Then
                Return stValueCounter
            End If

            ' The lookup searches lstAutoCounter only, so repeated reads of the same unknown name
            ' add one placeholder per call, each seeded with the start value.
            Dim objAutoV As clAutoCounter = lstAutoCounter.Find(Function(m1) m1.Name.ToLower = stNameAuto.ToLower)
            If Not objAutoV Is Nothing Then
                Return objAutoV.Value
            Else
                lstAutoCounterVirtual.Add(New clAutoCounter(stNameAuto, stStartCounter))
                Return ""
            End If
        End Get

        Set(value As String)
            ' An empty name writes the base value and a known name updates its entry; an unknown
            ' name goes to lstAutoCounterVirtual instead of lstAutoCounter, yet still raises
            ' blmodify.
            If stNameAuto = "" Then
                If stValueCounter <> value Then
                    stValueCounter = value
                    blmodify = True
                    Exit Property
                End If
            Else
                Dim objAS = lstAutoCounter.Find(Function(m1) m1.Name.ToLower = stNameAuto.ToLower)
                If Not objAS Is Nothing Then
                    If objAS.Value <> value Then
                        objAS.Value = value
                        blmodify = True
                        Exit Property
                    End If
                Else
                    lstAutoCounterVirtual.Add(New clAutoCounter(stNameAuto, value))
                    blmodify = True
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Persistent counterpart of the default property. Example: with base "5" and no "clientA"
    ''' entry, ValueCounter("clientA") returns "5"; assigning "6" to it adds clientA=6 to
    ''' lstAutoCounter and leaves the base at 5.
    ''' </summary>
    Public Property ValueCounter(stNameAuto As String) As String
        Get
            If Type = enmTypeCounter._Text Then
                Return stValueCounter
            End If

            If stNameAuto = "" Then
                Return stValueCounter
            End If

            Dim objAutoV As clAutoCounter = lstAutoCounter.Find(Function(m1) m1.Name.ToLower = stNameAuto.ToLower)
            If Not objAutoV Is Nothing Then
                Return objAutoV.Value
            Else
                Return stValueCounter
            End If
        End Get
        Set(value As String)
            ' Name matching is case-insensitive, so "ClientA" and "clienta" update the same entry.
            If stNameAuto = "" Then
                If stValueCounter <> value Then
                    stValueCounter = value
                    blmodify = True
                    Exit Property
                End If
            Else
                Dim objAS = lstAutoCounter.Find(Function(m1) m1.Name.ToLower = stNameAuto.ToLower)
                If Not objAS Is Nothing Then
                    If objAS.Value <> value Then
                        objAS.Value = value
                        blmodify = True
                        Exit Property
                    End If
                Else
                    lstAutoCounter.Add(New clAutoCounter(stNameAuto, value))
                    blmodify = True
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' stNameAuto is fixed to empty in both accessors, so this always reads and writes the base
    ''' value, the same as ValueCounter("").
    ''' </summary>
    Public Property ValueCounter As String
        Get
            Dim stNameAuto As String = ""
            If Type = enmTypeCounter._Text Then
                Return stValueCounter
            End If

            If stNameAuto = "" Then
                Return stValueCounter
            End If

            Dim objAutoV As clAutoCounter = lstAutoCounter.Find(Function(m1) m1.Name.ToLower = stNameAuto.ToLower)
            If Not objAutoV Is Nothing Then
                Return objAutoV.Value
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            Dim stNameAuto As String = ""
            If stNameAuto = "" Then
                If stValueCounter <> value Then
                    stValueCounter = value
                    blmodify = True
                    Exit Property
                End If
            Else
                Dim objAS = lstAutoCounter.Find(Function(m1) m1.Name.ToLower = stNameAuto.ToLower)
                If Not objAS Is Nothing Then
                    If objAS.Value <> value Then
                        objAS.Value = value
                        blmodify = True
                        Exit Property
                    End If
                Else
                    lstAutoCounter.Add(New clAutoCounter(stNameAuto, value))
                    blmodify = True
                End If
            End If
        End Set
    End Property

    Public Property EndCounter As String
        Get
            Return stEndCounter
        End Get

        Set(value As String)
            If stEndCounter <> value Then
                stEndCounter = value
                blmodify = True
            End If
        End Set
    End Property


    Public Property AutoName As String
        Get
            Return stAutoName
        End Get

        Set(value As String)
            If stAutoName <> value Then
                stAutoName = value
                blmodify = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter compares references, so assigning the same list instance or changing its items in
    ''' place does not raise blmodify.
    ''' </summary>
    Public Property HightCounter As List(Of clhigthCounter)
        Get
            Return lstHightCounter
        End Get

        Set(value As List(Of clhigthCounter))
            If lstHightCounter IsNot value Then
                lstHightCounter = value
                blmodify = True
            End If
        End Set
    End Property

    Public Property Auto As enmAuto
        Get
            Return enAuto
        End Get

        Set(value As enmAuto)
            If enAuto <> value Then
                enAuto = value
                blmodify = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The range properties are plain storage: unlike the settings above they do not raise
    ''' blmodify, so changing only these leaves an unforced SaveCounter returning Nothing.
    ''' </summary>
    Public Property RangeCounter As Boolean
        Get
            Return blRangeCounter
        End Get

        Set(value As Boolean)
            blRangeCounter = value
        End Set
    End Property

    Public Property RangeUser As String
        Get
            Return stRangeUser
        End Get

        Set(value As String)
            stRangeUser = value
        End Set
    End Property

    Public Property RangeNbr As String
        Get
            Return stRangeNbr
        End Get

        Set(value As String)
            stRangeNbr = value
        End Set
    End Property

    Public Property RangeComment As String
        Get
            Return stRangeComment
        End Get

        Set(value As String)
            stRangeComment = value
        End Set
    End Property

    ''' <summary>
    ''' SaveCounter writes this with ToShortDateString and the XML constructor reads it back by
    ''' implicit conversion, so both sides depend on the current culture's short date format.
    ''' </summary>
    Public Property RangeDate As Date
        Get
            Return dtRangeDate
        End Get

        Set(value As Date)
            dtRangeDate = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the auto-value list; replacing it does not mark the counter modified.
    ''' </summary>
    Public Property _lstCounterAuto As List(Of clAutoCounter)
        Get
            Return lstAutoCounter
        End Get
        Set(value As List(Of clAutoCounter))
            lstAutoCounter = value
        End Set
    End Property

    ''' <summary>
    ''' Can be Nothing for counters built by the parameterless or library-only constructors, which
    ''' is why SaveCounter checks it before writing range counters.
    ''' </summary>
    Public Property _lstRangeCounter As List(Of clRangeCounter)
        Get
            Return lstRangeCounter
        End Get
        Set(value As List(Of clRangeCounter))
            lstRangeCounter = value
        End Set
    End Property
    ''' <summary>
    ''' True when Version is empty. VB string comparison treats Nothing as "", so counters from
    ''' constructors that never set Version, or from XML without a Version attribute, also return
    ''' True.
    ''' </summary>
    Public Function UpdateVersionRangeCounter() As Boolean
        If Version = "" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds a counter from explicit settings with a fresh random ID, no auto naming and ";" as
    ''' list separator. blmodify ends True so the first SaveCounter writes it; lstRangeCounter and
    ''' lstHightCounter stay Nothing.
    ''' </summary>
    Public Sub New(olibrary As ClLightLibrary, _Name As String, _Type As enmTypeCounter, _StartCounter As String, _ValueCounter As String, _StepCounter As String, _Format As String,
                   _EndCounter As String, _List As String)

        Dim intAleatoire1 As Integer
        Dim intAleatoire2 As Integer

        _library = olibrary
        ' Initialisation du tirage aléatoire
        Dim GrainDAlea As Random = GrainDAleaCommun

        ' Random.Next excludes its upper bound, so each part has six digits (100000 to 999998) and
        ' the ID is "ID" plus 12 digits; 123456 and 654321 give "ID123456654321". The Integer
        ' becomes a String by implicit conversion.
        intAleatoire1 = GrainDAlea.Next(100000, 999999)
        intAleatoire2 = GrainDAlea.Next(100000, 999999)
        Dim stAleatoire As String = intAleatoire1
        stAleatoire = stAleatoire & intAleatoire2
        stID = "ID" & stAleatoire
        stName = _Name
        Type = _Type
        stStartCounter = _StartCounter
        stValueCounter = _ValueCounter
        stStepCounter = _StepCounter
        stFormat = _Format
        stEndCounter = _EndCounter
        stCustomList = _List
        stSeparatorList = ";"
        blLinkFileList = False
        enAuto = enmAuto._False
        stAutoName = ""
        blmodify = True
    End Sub

    ''' <summary>
    ''' Minimal counter holding only a value and a type, such as a _Text segment; start, step, end,
    ''' format and list are all empty.
    ''' </summary>
    Public Sub New(olibrary As ClLightLibrary, _ValueCounter As String, _Type As enmTypeCounter)
        Dim intAleatoire1 As Integer
        Dim intAleatoire2 As Integer

        _library = olibrary
        ' Initialisation du tirage aléatoire
        Dim GrainDAlea As Random = GrainDAleaCommun

        intAleatoire1 = GrainDAlea.Next(100000, 999999)
        intAleatoire2 = GrainDAlea.Next(100000, 999999)
        Dim stAleatoire As String = intAleatoire1
        stAleatoire = stAleatoire & intAleatoire2
        stID = "ID" & stAleatoire
        stName = ""
        Type = _Type
        stStartCounter = ""
        stValueCounter = _ValueCounter
        stStepCounter = ""
        stFormat = ""
        stEndCounter = ""
        stCustomList = ""
        stSeparatorList = ";"
        blLinkFileList = False
        enAuto = enmAuto._False
        stAutoName = ""
        blmodify = True
        ' The short date string is converted back to Date, so the stored range date carries no
        ' time of day.
        dtRangeDate = Date.Now.ToShortDateString
    End Sub

    ''' <summary>
    ''' Default numeric counter: start 0, value 0, step 1, format "0#", keeping the given
    ''' EF_Services. Version "1" makes UpdateVersionRangeCounter return False.
    ''' </summary>
    Public Sub New(olibrary As ClLightLibrary, _name As String, Optional EFServices As EF_Services = Nothing)

        Dim intAleatoire1 As Integer
        Dim intAleatoire2 As Integer

        _library = olibrary
        _EFServices = EFServices

        Version = "1"
        ' Initialisation du tirage aléatoire
        Dim GrainDAlea As Random = GrainDAleaCommun

        intAleatoire1 = GrainDAlea.Next(100000, 999999)
        intAleatoire2 = GrainDAlea.Next(100000, 999999)
        Dim stAleatoire As String = intAleatoire1
        stAleatoire = stAleatoire & intAleatoire2
        stID = "ID" & stAleatoire
        stName = _name
        Type = enmTypeCounter._Number
        ' Numeric literals are stored as their text, "0" and "1".
        stStartCounter = 0
        stValueCounter = 0
        stStepCounter = 1
        stFormat = "0#"
        stEndCounter = ""
        stCustomList = ""
        stSeparatorList = ";"
        blLinkFileList = False
        enAuto = enmAuto._False
        stAutoName = ""
        blmodify = True
        dtRangeDate = Date.Now.ToShortDateString
    End Sub

    ''' <summary>
    ''' Same defaults as the EF_Services overload, but keeps an EF_ServicesNew instance, which
    ''' SaveCounterSQL and DeleteCounterSQL use.
    ''' </summary>
    Public Sub New(olibrary As ClLightLibrary, _name As String, Optional EFServicesNew As EF_ServicesNew = Nothing)

        Dim intAleatoire1 As Integer
        Dim intAleatoire2 As Integer

        _library = olibrary
        _EFServicesNew = EFServicesNew

        Version = "1"
        ' Initialisation du tirage aléatoire
        Dim GrainDAlea As Random = GrainDAleaCommun

        intAleatoire1 = GrainDAlea.Next(100000, 999999)
        intAleatoire2 = GrainDAlea.Next(100000, 999999)
        Dim stAleatoire As String = intAleatoire1
        stAleatoire = stAleatoire & intAleatoire2
        stID = "ID" & stAleatoire
        stName = _name
        Type = enmTypeCounter._Number
        stStartCounter = 0
        stValueCounter = 0
        stStepCounter = 1
        stFormat = "0#"
        stEndCounter = ""
        stCustomList = ""
        stSeparatorList = ";"
        blLinkFileList = False
        enAuto = enmAuto._False
        stAutoName = ""
        blmodify = True
        dtRangeDate = Date.Now.ToShortDateString
    End Sub

    ''' <summary>
    ''' Resets every field to defaults, then fills them from the node according to emVersion. An
    ''' exception is logged and keeps whatever was read so far; Finally clears blmodify because the
    ''' loaded state matches its source.
    ''' </summary>
    Public Sub New(olibrary As ClLightLibrary, oxmlNode As XmlNode, emVersion As enmVersion)
        _library = olibrary
        stID = ""
        stName = ""
        Type = enmTypeCounter._Number
        stFormat = "0#"
        stCustomList = ""
        stStepCounter = ""
        stStartCounter = ""
        stValueCounter = ""
        stEndCounter = ""
        stSeparatorList = ";"
        blLinkFileList = False
        lstHightCounter = Nothing
        enAuto = enmAuto._False
        stAutoName = ""
        blRangeCounter = False
        stRangeUser = String.Empty
        stRangeNbr = String.Empty
        stRangeComment = String.Empty
        dtRangeDate = Date.Now.ToShortDateString

        Try

            If emVersion = enmVersion.Counter Then
                ' id, name and type are required in the Counter layout; a missing one throws, is
                ' logged, and stops loading. type holds the numeric enmTypeCounter value,
                ' converted implicitly.
                stID = oxmlNode.Attributes("id").InnerText
                stName = oxmlNode.Attributes("name").InnerText
                Type = oxmlNode.Attributes("type").InnerText
                If oxmlNode.Attributes("Version") IsNot Nothing Then
                    Version = oxmlNode.Attributes("Version").InnerText
                End If

                If oxmlNode.Attributes("RangeCounter") IsNot Nothing Then
                    ' Text such as "True" or "False" is converted implicitly to Boolean.
                    blRangeCounter = oxmlNode.Attributes("RangeCounter").InnerText
                End If

                If oxmlNode.Attributes("RangeUser") IsNot Nothing Then
                    stRangeUser = oxmlNode.Attributes("RangeUser").InnerText
                End If

                If oxmlNode.Attributes("RangeNbr") IsNot Nothing Then
                    stRangeNbr = oxmlNode.Attributes("RangeNbr").InnerText
                End If

                If oxmlNode.Attributes("RangeComment") IsNot Nothing Then
                    stRangeComment = oxmlNode.Attributes("RangeComment").InnerText
                End If

                If oxmlNode.Attributes("RangeDate") IsNot Nothing Then
                    ' Unparsable dates and years before 1990 fall back to today's date without a
                    ' time.
                    Try
                        dtRangeDate = oxmlNode.Attributes("RangeDate").InnerText
                        If dtRangeDate.Year < 1990 Then
                            dtRangeDate = Date.Now.ToShortDateString
                        End If
                    Catch ex As Exception
                        dtRangeDate = Date.Now.ToShortDateString
                    End Try
                End If

                If oxmlNode.Attributes("Auto") IsNot Nothing Then
                    ' Auto is stored as 0 or 1 and converted implicitly to enmAuto.
                    enAuto = oxmlNode.Attributes("Auto").InnerText
                End If
                If oxmlNode.Attributes("AutoName") IsNot Nothing Then
                    stAutoName = oxmlNode.Attributes("AutoName").InnerText
                End If

                ' Each CounterAuto child becomes an auto value; a child that fails to load is
                ' skipped so the others still load.
                lstAutoCounter = New List(Of clAutoCounter)
                For Each oxmlNodeSous As XmlNode In oxmlNode.SelectNodes("CounterAuto")
                    Try

                        lstAutoCounter.Add(New clAutoCounter(oxmlNodeSous))
                    Catch ex As Exception
                    End Try
                Next

                ' RangeCounter children load the same way, and failures are skipped silently.
                lstRangeCounter = New List(Of clRangeCounter)
                For Each oxmlNodeSous As XmlNode In oxmlNode.SelectNodes("RangeCounter")
                    Try

                        lstRangeCounter.Add(New clRangeCounter(oxmlNodeSous))
                    Catch ex As Exception
                    End Try
                Next

                ' Composite counters take their parts from SubCounter children and sort them by
                ' Level, so GetNextValue can walk them in order. Every other type reads its Value,
                ' Custom and Format children through LoadSimpleCounter.
                Select Case Type
                    Case enmTypeCounter._ListOfCounter
                        lstHightCounter = New List(Of clhigthCounter)
                        For Each oxmlNodeSous As XmlNode In oxmlNode.ChildNodes
                            If oxmlNodeSous.Name = "SubCounter" Then
                                lstHightCounter.Add(New clhigthCounter(olibrary, oxmlNodeSous))
                            End If
                        Next
                        lstHightCounter.Sort(AddressOf CompareLevel)
                    Case Else
                        If Not LoadSimpleCounter(oxmlNode) Then
                            ' A failed simple load shows a message box, but construction continues
                            ' and the unread fields keep their defaults.
                            MsgBox("retourner une erreur")
                        End If

                End Select

            ElseIf emVersion = enmVersion.Incrementation Then

                ' In the Incrementation layout the element name itself is the ID and the settings
                ' are child elements.
                stID = oxmlNode.Name

                If oxmlNode.SelectSingleNode("Commentaire") IsNot Nothing Then
                    stName = oxmlNode.SelectSingleNode("Commentaire").InnerText
                End If
                ' A blank Commentaire falls back to the ID so the counter has a display name.
                If stName.Trim = "" Then
                    stName = ID
                End If

                If oxmlNode.SelectSingleNode("ValeurIni") IsNot Nothing Then
                    stStartCounter = oxmlNode.SelectSingleNode("ValeurIni").InnerText
                End If

                If oxmlNode.SelectSingleNode("Pas") IsNot Nothing Then
                    ' Pas goes through CInt, so a non-numeric step throws and ends loading.
                    stStepCounter = CInt(oxmlNode.SelectSingleNode("Pas").InnerText)
                End If

                If oxmlNode.SelectSingleNode("Valeur") IsNot Nothing Then
                    stValueCounter = oxmlNode.SelectSingleNode("Valeur").InnerText
                End If

                Dim oxmlNodeT As XmlNode = oxmlNode.SelectSingleNode("Type")
                If oxmlNodeT IsNot Nothing Then
                    Type = CInt(oxmlNodeT.InnerText)
                End If

                ' The stored value is moved back one step because GetNextValueSimple advances
                ' before returning. Example: Valeur 10 and Pas 2 store 8, so the next GetNextValue
                ' yields 10.
                If Type = enmTypeCounter._Number Then
                    stValueCounter = stValueCounter - stStepCounter
                ElseIf Type = enmTypeCounter._Char Then
                    ' Letter values step back with DecrementAlphaValue once per unit of step.
                    For i As Integer = 1 To stStepCounter
                        stValueCounter = _library.DecrementAlphaValue(stValueCounter)
                    Next
                End If

                If oxmlNode.SelectSingleNode("Format") IsNot Nothing Then
                    stFormat = oxmlNode.SelectSingleNode("Format").InnerText
                End If

            End If
        Catch ex As Exception
            ' Errors are logged, not rethrown, so the caller receives a partly loaded counter.
            _library.WriteInLog("Error in New")
            _library.WriteErrInLog(ex, Err)
        Finally
            blmodify = False
        End Try
    End Sub

    ''' <summary>
    ''' Builds the counter from a my_Counter entity: defaults first, then identity, auto and range
    ''' settings, then auto values and range counters in new lists, and finally the value, bounds,
    ''' list and format fields.
    ''' </summary>
    Public Sub New(_my_Counter As my_Counter, EFServices As EF_Services, olibrary As ClLightLibrary)
        _library = olibrary
        Me.my_Counter = _my_Counter
        _EFServices = EFServices

        stID = ""
        stName = ""
        Type = enmTypeCounter._Number
        stFormat = "0#"
        stCustomList = ""
        stStepCounter = ""
        stStartCounter = ""
        stValueCounter = ""
        stEndCounter = ""
        stSeparatorList = ";"
        blLinkFileList = False
        lstHightCounter = Nothing
        enAuto = enmAuto._False
        stAutoName = ""

        stID = Me.my_Counter.sID
        stName = Me.my_Counter.stName
        Type = Me.my_Counter.enType
        enAuto = Me.my_Counter.enAuto
        stAutoName = Me.my_Counter.stAutoName

        blRangeCounter = Me.my_Counter.blRangeCounter
        stRangeUser = Me.my_Counter.stRangeUser
        stRangeNbr = Me.my_Counter.stRangeNbr
        stRangeComment = Me.my_Counter.stRangeComment
        dtRangeDate = Me.my_Counter.dtRangeDate

        lstAutoCounter = New List(Of clAutoCounter)
        lstRangeCounter = New List(Of clRangeCounter)

        ' Each stored auto value is wrapped in a new clAutoCounter built from its name and value.
        For Each oCountAuto As my_CounterAutoValue In Me.my_Counter.lstAutoCounter
            Dim oAuto As clAutoCounter = New clAutoCounter(oCountAuto.Name, oCountAuto.Value)
            lstAutoCounter.Add(oAuto)
        Next

        For Each oRangeCounter As my_RangeCounter In Me.my_Counter.lstRangeCounter
            lstRangeCounter.Add(New clRangeCounter(oRangeCounter.Name, oRangeCounter.CounterAuto, oRangeCounter.CounterName, oRangeCounter.Nbr, oRangeCounter.StartValue, oRangeCounter.lstValues, oRangeCounter.User, oRangeCounter.Comment, oRangeCounter.CreateDate))
        Next

        ' Composite counters get a new sub-counter list, which is then sorted by Level.
        Select Case Type
            Case enmTypeCounter._ListOfCounter
                lstHightCounter = New List(Of clhigthCounter)
                For Each oHigthCounter As my_HigthCounter In Me.my_Counter.lstHigthCounter

                Next
                lstHightCounter.Sort(AddressOf CompareLevel)

        End Select

        stValueCounter = Me.my_Counter.stValueCounter
        stStartCounter = Me.my_Counter.stStartCounter
        stStepCounter = Me.my_Counter.stStepCounter
        stEndCounter = Me.my_Counter.stEndCounter
        stCustomList = Me.my_Counter.stCustomList
        stSeparatorList = Me.my_Counter.stSeparatorList
        blLinkFileList = Me.my_Counter.blLinkFileList
        stFormat = Me.my_Counter.stFormat


    End Sub


    ''' <summary>
    ''' Same mapping as the EF_Services overload, keeping an EF_ServicesNew instance instead.
    ''' </summary>
    Public Sub New(_my_Counter As my_Counter, EFServices As EF_ServicesNew, olibrary As ClLightLibrary)
        _library = olibrary
        Me.my_Counter = _my_Counter
        _EFServicesNew = EFServices

        stID = ""
        stName = ""
        Type = enmTypeCounter._Number
        stFormat = "0#"
        stCustomList = ""
        stStepCounter = ""
        stStartCounter = ""
        stValueCounter = ""
        stEndCounter = ""
        stSeparatorList = ";"
        blLinkFileList = False
        lstHightCounter = Nothing
        enAuto = enmAuto._False
        stAutoName = ""

        stID = Me.my_Counter.sID
        stName = Me.my_Counter.stName
        Type = Me.my_Counter.enType
        enAuto = Me.my_Counter.enAuto
        stAutoName = Me.my_Counter.stAutoName

        blRangeCounter = Me.my_Counter.blRangeCounter
        stRangeUser = Me.my_Counter.stRangeUser
        stRangeNbr = Me.my_Counter.stRangeNbr
        stRangeComment = Me.my_Counter.stRangeComment
        dtRangeDate = Me.my_Counter.dtRangeDate

        lstAutoCounter = New List(Of clAutoCounter)
        lstRangeCounter = New List(Of clRangeCounter)

        For Each oCountAuto As my_CounterAutoValue In Me.my_Counter.lstAutoCounter
            Dim oAuto As clAutoCounter = New clAutoCounter(oCountAuto.Name, oCountAuto.Value)
            lstAutoCounter.Add(oAuto)
        Next

        For Each oRangeCounter As my_RangeCounter In Me.my_Counter.lstRangeCounter
            lstRangeCounter.Add(New clRangeCounter(oRangeCounter.Name, oRangeCounter.CounterAuto, oRangeCounter.CounterName, oRangeCounter.Nbr, oRangeCounter.StartValue, oRangeCounter.lstValues, oRangeCounter.User, oRangeCounter.Comment, oRangeCounter.CreateDate))
        Next

        Select Case Type
            Case enmTypeCounter._ListOfCounter
                lstHightCounter = New List(Of clhigthCounter)
                ' Each my_HigthCounter entry becomes a clhigthCounter carrying its Level and the
                ' EF_ServicesNew instance. Sorting keeps the same Level order that XML loading
                ' produces.
                For Each oHigthCounter As my_HigthCounter In Me.my_Counter.lstHigthCounter
                    lstHightCounter.Add(New clhigthCounter(Nothing, oHigthCounter.Level, oHigthCounter, _EFServicesNew))
                Next

                lstHightCounter.Sort(AddressOf CompareLevel)

        End Select

        stValueCounter = Me.my_Counter.stValueCounter
        stStartCounter = Me.my_Counter.stStartCounter
        stStepCounter = Me.my_Counter.stStepCounter
        stEndCounter = Me.my_Counter.stEndCounter
        stCustomList = Me.my_Counter.stCustomList
        stSeparatorList = Me.my_Counter.stSeparatorList
        blLinkFileList = Me.my_Counter.blLinkFileList
        stFormat = Me.my_Counter.stFormat


    End Sub

    ''' <summary>
    ''' Leaves all fields at their initial values; only the two auto-value lists are created, by
    ''' their field initializers.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Like the parameterless constructor, but with a library for logging, translations and letter
    ''' arithmetic.
    ''' </summary>
    Public Sub New(olibrary As ClLightLibrary)
        _library = olibrary
    End Sub

    ''' <summary>
    ''' Reads the first Value, Custom and Format children of a Counter node; missing attributes keep
    ''' the defaults set by the constructor. Returns False, after logging, only when reading throws.
    ''' </summary>
    Private Function LoadSimpleCounter(oxmlNode As XmlNode) As Boolean
        Try

            Dim oxmlValue As XmlNode = oxmlNode.SelectSingleNode("Value[1]")
            If oxmlValue IsNot Nothing Then
                If oxmlValue.Attributes("value") IsNot Nothing Then
                    stValueCounter = oxmlValue.Attributes("value").InnerText
                End If
                If oxmlValue.Attributes("StartValue") IsNot Nothing Then
                    Dim sStartValue = oxmlValue.Attributes("StartValue").InnerText
                    ' An empty StartValue becomes "0" for numbers and "A" for letters. List
                    ' counters keep it empty, and GetNextValueSimple later takes the first list
                    ' entry as the start.
                    If sStartValue <> String.Empty Then
                        stStartCounter = sStartValue
                    Else
                        Select Case Type
                            Case enmTypeCounter._Number
                                stStartCounter = "0"
                            Case enmTypeCounter._Char
                                stStartCounter = "A"
                        End Select
                    End If
                End If
                If oxmlValue.Attributes("step") IsNot Nothing Then
                    Dim sStepValue = oxmlValue.Attributes("step").InnerText
                    ' An empty step becomes "1"; a missing step attribute leaves the constructor's
                    ' empty value.
                    If sStepValue <> String.Empty Then
                        stStepCounter = sStepValue
                    Else
                        stStepCounter = "1"
                    End If

                End If
                If oxmlValue.Attributes("EndValue") IsNot Nothing Then
                    stEndCounter = oxmlValue.Attributes("EndValue").InnerText
                End If
            End If

            Dim oxmlCustom As XmlNode = oxmlNode.SelectSingleNode("Custom[1]")
            If oxmlCustom IsNot Nothing Then
                If oxmlCustom.Attributes("value") IsNot Nothing Then
                    stCustomList = oxmlCustom.Attributes("value").InnerText
                End If
                If oxmlCustom.Attributes("SeparatorList") IsNot Nothing Then
                    stSeparatorList = oxmlCustom.Attributes("SeparatorList").InnerText
                End If
                If oxmlCustom.Attributes("LinkFileList") IsNot Nothing Then
                    ' Stored as the text "True" or "False" and converted implicitly.
                    blLinkFileList = oxmlCustom.Attributes("LinkFileList").InnerText
                End If
            End If

            Dim oxmlFormat As XmlNode = oxmlNode.SelectSingleNode("Format[1]")
            If oxmlFormat IsNot Nothing Then
                If oxmlFormat.Attributes("value") IsNot Nothing Then
                    stFormat = oxmlFormat.Attributes("value").InnerText
                End If
            End If
            Return True
        Catch ex As Exception
            _library.WriteInLog("Error in LoadSimpleCounter")
            _library.WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a detached Counter element owned by XmlDoc; the caller decides where to attach it.
    ''' Returns Nothing when the counter is unchanged and neither blForceSave nor blConvertOldFormat
    ''' is set, or when building fails. blRange writes Auto as 0 and an empty AutoName.
    ''' </summary>
    Public Function SaveCounter(XmlDoc As XmlDocument, blConvertOldFormat As Boolean, Optional blForceSave As Boolean = False, Optional blRange As Boolean = False) As XmlNode
        Dim oxmlDocCPFSmart As XmlNode
        Dim oxmlAttribute As XmlAttribute

        If blForceSave = False AndAlso IsModify = False AndAlso blConvertOldFormat = False Then
            Return Nothing
        End If

        Try

            oxmlDocCPFSmart = XmlDoc.CreateNode(XmlNodeType.Element, "Counter", "")
            oxmlAttribute = XmlDoc.CreateAttribute("name")
            oxmlAttribute.Value = Name
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing


            ' Version is written as "1" on every save, so a reloaded counter makes
            ' UpdateVersionRangeCounter return False.
            oxmlAttribute = XmlDoc.CreateAttribute("Version")
            oxmlAttribute.Value = "1"
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("id")
            oxmlAttribute.Value = ID
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("Auto")
            If blRange = True Then
                oxmlAttribute.Value = 0
            Else
                oxmlAttribute.Value = Auto
            End If

            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("AutoName")
            If blRange = True Then
                oxmlAttribute.Value = String.Empty
            Else
                oxmlAttribute.Value = AutoName
            End If

            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            ' Enums are written as their numeric values, for example _List as "3", matching the
            ' implicit numeric conversion on load.
            oxmlAttribute = XmlDoc.CreateAttribute("type")
            oxmlAttribute.Value = Type
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("RangeCounter")
            ' Booleans are written as "True" or "False", which the loader converts back
            ' implicitly.
            oxmlAttribute.Value = RangeCounter
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("RangeUser")
            oxmlAttribute.Value = RangeUser
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("RangeNbr")
            oxmlAttribute.Value = RangeNbr
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("RangeComment")
            oxmlAttribute.Value = RangeComment
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("RangeDate")
            oxmlAttribute.Value = RangeDate.ToShortDateString
            oxmlDocCPFSmart.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            ' Both branches write range counters first. Composite counters then write one
            ' SubCounter per part in the current Level order, while other types write their Value,
            ' Custom and Format children directly.
            Select Case Type
                Case enmTypeCounter._ListOfCounter

                    If lstRangeCounter IsNot Nothing Then
                        For Each ORangeCounter As clRangeCounter In lstRangeCounter
                            oxmlDocCPFSmart.AppendChild(ORangeCounter.Save(XmlDoc))
                        Next
                    End If

                    Dim xmlSousNode As XmlNode
                    For Each oCounter As clhigthCounter In lstHightCounter
                        xmlSousNode = XmlDoc.CreateNode(XmlNodeType.Element, "SubCounter", "")

                        ' Sub-counters are written with an empty id.
                        oxmlAttribute = XmlDoc.CreateAttribute("id")
                        oxmlAttribute.Value = ""
                        xmlSousNode.Attributes.Append(oxmlAttribute)
                        oxmlAttribute = Nothing

                        oxmlAttribute = XmlDoc.CreateAttribute("name")
                        oxmlAttribute.Value = oCounter.Name
                        xmlSousNode.Attributes.Append(oxmlAttribute)
                        oxmlAttribute = Nothing

                        oxmlAttribute = XmlDoc.CreateAttribute("type")
                        oxmlAttribute.Value = oCounter.Type
                        xmlSousNode.Attributes.Append(oxmlAttribute)
                        oxmlAttribute = Nothing

                        oxmlAttribute = XmlDoc.CreateAttribute("Level")
                        oxmlAttribute.Value = oCounter.Level
                        xmlSousNode.Attributes.Append(oxmlAttribute)
                        oxmlAttribute = Nothing

                        ' Sub-counter auto values are written here because SaveSimpleCounter
                        ' writes auto values only for the counter that owns the method; text parts
                        ' are skipped.
                        If oCounter.enType <> enmTypeCounter._Text AndAlso oCounter.lstAutoCounter IsNot Nothing Then
                            For Each OautoCounter As clAutoCounter In oCounter.lstAutoCounter
                                xmlSousNode.AppendChild(OautoCounter.Save(XmlDoc))
                            Next
                        End If

                        ' blEndValue True adds EndValue, which parts need because GetNextValue
                        ' checks their end for carrying; the simple-counter branch omits it
                        ' because that path never checks the end.
                        SaveSimpleCounter(oCounter, XmlDoc, xmlSousNode, True)

                        oxmlDocCPFSmart.AppendChild(xmlSousNode)
                    Next

                Case Else
                    If lstRangeCounter IsNot Nothing Then
                        For Each ORangeCounter As clRangeCounter In lstRangeCounter
                            oxmlDocCPFSmart.AppendChild(ORangeCounter.Save(XmlDoc))
                        Next
                    End If
                    SaveSimpleCounter(Me, XmlDoc, oxmlDocCPFSmart)
            End Select
            ' Cleared only after the element is fully built, so an exception leaves the counter
            ' dirty for a later attempt.
            blmodify = False

            Return oxmlDocCPFSmart

        Catch ex As Exception
            _library.WriteInLog("Error in SaveCounter")
            _library.WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Persists this counter at once through a forced SaveCounter. In XML mode it loads the counter
    ''' file, appends a new Counter element under the root even if one with this ID exists, and
    ''' saves. SQL and SQLite go through the shared EF_ServicesNew.Instance. Errors are logged and
    ''' rethrown.
    ''' </summary>
    Public Sub SaveRangeCounter(clCounter As ClCounters)

        Try


            Select Case clCounter._enFormatSmartCounter
                Case ClCounters.enmFormatOptions.XML
                    Dim XmlDoc As New XmlDocument
                    If System.IO.File.Exists(clCounter._PathXmlCounter) = True Then
                        XmlDoc.Load(clCounter._PathXmlCounter)
                    End If
                    Dim oxmlNoeudCounter As XmlNode
                    Dim oxmlNodeMe As XmlNode

                    oxmlNoeudCounter = XmlDoc.DocumentElement

                    ' blForceSave is True, so a node is returned even for a clean counter.
                    oxmlNodeMe = SaveCounter(XmlDoc, False, True)
                    If oxmlNodeMe IsNot Nothing Then
                        oxmlNoeudCounter.AppendChild(oxmlNodeMe)
                    End If
                    XmlDoc.Save(clCounter._PathXmlCounter)
                Case ClCounters.enmFormatOptions.SQL, ClCounters.enmFormatOptions.SQLITE
                    EF_ServicesNew.Instance.SaveCounterSQL(Me)
            End Select
        Catch ex As Exception
            _library.WriteInLog("Error in SaveRangeCounter")
            _library.WriteErrInLog(ex, Err)
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Like SaveRangeCounter, but swaps the existing Counter element whose id attribute equals ID
    ''' for a freshly built one, so the element keeps its place in the file. It expects that element
    ''' to exist under the root. Errors are logged and rethrown.
    ''' </summary>
    Public Sub ReplaceRangeCounter(clCounter As ClCounters)
        Try
            Select Case clCounter._enFormatSmartCounter
                Case ClCounters.enmFormatOptions.XML
                    Dim XmlDoc As New XmlDocument
                    If System.IO.File.Exists(clCounter._PathXmlCounter) = True Then
                        XmlDoc.Load(clCounter._PathXmlCounter)
                    End If
                    Dim oxmlNoeudCounter As XmlNode
                    Dim oxmlNodeMe As XmlNode

                    oxmlNoeudCounter = XmlDoc.DocumentElement
                    ' The ID is inserted into an XPath predicate on the id attribute of direct
                    ' Counter children of the root.
                    Dim oxmlNodeOld As XmlNode = oxmlNoeudCounter.SelectSingleNode("Counter[@id='" & ID & "']")


                    oxmlNodeMe = SaveCounter(XmlDoc, False, True)
                    If oxmlNodeMe IsNot Nothing Then
                        oxmlNoeudCounter.ReplaceChild(oxmlNodeMe, oxmlNodeOld)
                    End If
                    XmlDoc.Save(clCounter._PathXmlCounter)
                Case ClCounters.enmFormatOptions.SQL, ClCounters.enmFormatOptions.SQLITE
                    EF_ServicesNew.Instance.SaveCounterSQL(Me)
            End Select
        Catch ex As Exception
            _library.WriteInLog("Error in ReplaceRangeCounter")
            _library.WriteErrInLog(ex, Err)
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Uses the EF_ServicesNew held by this instance, set by the EF_ServicesNew constructors or the
    ''' _EFServicesNew property, whereas the range savers use the shared Instance.
    ''' </summary>
    Public Function SaveCounterSQL() As Boolean
        Return _EFServicesNew.SaveCounterSQL(Me)
    End Function

    Public Function DeleteCounterSQL() As Boolean
        Return _EFServicesNew.DeleteCounterbyIdSQLNew(ID)
    End Function

    ''' <summary>
    ''' Appends Value, auto values, Custom and Format children to xmlDocCounter, the names
    ''' LoadSimpleCounter reads back with its [1] selectors. Settings come from oCounter, which may
    ''' be this counter or one of its parts. Returns False after logging if building fails.
    ''' </summary>
    Private Function SaveSimpleCounter(oCounter As clTypeCounter, XmlDoc As XmlDocument, ByRef xmlDocCounter As XmlNode, Optional blEndValue As Boolean = False) As Boolean
        Dim oxmlFile As XmlNode
        Dim oxmlAttribute As XmlAttribute
        Try
            oxmlFile = XmlDoc.CreateNode(XmlNodeType.Element, "Value", "")
            oxmlAttribute = XmlDoc.CreateAttribute("value")
            ' ValueCounter("") writes the base value; values per auto name are written as
            ' CounterAuto elements.
            oxmlAttribute.Value = oCounter.ValueCounter("")
            oxmlFile.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("StartValue")
            oxmlAttribute.Value = oCounter.StartCounter
            oxmlFile.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("step")
            oxmlAttribute.Value = oCounter.StepCounter
            oxmlFile.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            ' Only parts request EndValue, so a simple counter's EndCounter is not written by this
            ' path.
            If blEndValue = True Then
                oxmlAttribute = XmlDoc.CreateAttribute("EndValue")
                oxmlAttribute.Value = oCounter.EndCounter
                oxmlFile.Attributes.Append(oxmlAttribute)
                oxmlAttribute = Nothing
            End If


            xmlDocCounter.AppendChild(oxmlFile)

            ' lstAutoCounter here is this instance's list, not oCounter's, so it is written only
            ' when oCounter is this counter; SaveCounter has already written the parts' own
            ' values.
            If oCounter Is Me AndAlso lstAutoCounter IsNot Nothing Then
                For Each oAutoCounter As clAutoCounter In lstAutoCounter
                    xmlDocCounter.AppendChild(oAutoCounter.Save(XmlDoc))
                Next
            End If

            oxmlFile = XmlDoc.CreateNode(XmlNodeType.Element, "Custom", "")
            oxmlAttribute = XmlDoc.CreateAttribute("value")
            oxmlAttribute.Value = oCounter.List
            oxmlFile.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            oxmlAttribute = XmlDoc.CreateAttribute("SeparatorList")
            oxmlAttribute.Value = oCounter.SeparatorList
            oxmlFile.Attributes.Append(oxmlAttribute)

            oxmlAttribute = XmlDoc.CreateAttribute("LinkFileList")
            oxmlAttribute.Value = oCounter.LinkFileList
            oxmlFile.Attributes.Append(oxmlAttribute)

            xmlDocCounter.AppendChild(oxmlFile)

            oxmlFile = XmlDoc.CreateNode(XmlNodeType.Element, "Format", "")
            oxmlAttribute = XmlDoc.CreateAttribute("value")
            oxmlAttribute.Value = oCounter.Format
            oxmlFile.Attributes.Append(oxmlAttribute)
            oxmlAttribute = Nothing

            xmlDocCounter.AppendChild(oxmlFile)

            Return True
        Catch ex As Exception
            _library.WriteInLog("Error in SaveSimpleCounter")
            _library.WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    Private Function SaveSimpleCounterSQL(oCounter As clTypeCounter) As Boolean
        _EFServicesNew.SaveCounterSQL(oCounter)
    End Function

    ''' <summary>
    ''' Returns the current value without advancing: the stored value, or the start value when none
    ''' is stored. Composites join their parts with the lowest Level leftmost; a level-1 letter part
    ''' holding "B" and a level-2 number part with no value and start "1" give "B1". Numbers are not
    ''' formatted here.
    ''' </summary>
    Public Function GetValueHightCounter(Optional stNameAutoCalculed As String = "") As String
        Try
            Dim stNumber As String = ""
            Select Case Type
                Case enmTypeCounter._ListOfCounter
                    ' The list is reversed in place so the highest Level is visited first and
                    ' prepended. The second Reverse restores the sorted order, and the inner Try
                    ' ensures it runs even when a part fails.
                    HightCounter.Reverse()
                    Try
                        stNumber = ""
                        For Each ocounter As clhigthCounter In HightCounter
                            If ocounter.Type = enmTypeCounter._Text Then
                                stNumber = ocounter.ValueCounter(stNameAutoCalculed) & stNumber
                            Else
                                ' Parts take the parent's Auto mode before their value is read,
                                ' which can mark a part modified.
                                ocounter.Auto = Auto
                                If ocounter.ValueCounter(stNameAutoCalculed) <> "" Then
                                    stNumber = ocounter.ValueCounter(stNameAutoCalculed) & stNumber
                                Else
                                    stNumber = ocounter.StartCounter & stNumber
                                End If
                            End If
                        Next

                    Catch ex As Exception
                        stNumber = "error"
                    End Try
                    HightCounter.Reverse()
                    Return stNumber
                Case Else
                    ' ValueCounter falls back to the base value for unknown auto names, and an
                    ' empty result shows StartCounter.
                    If ValueCounter(stNameAutoCalculed) <> "" Then
                        stNumber = ValueCounter(stNameAutoCalculed)
                    Else
                        stNumber = StartCounter
                    End If
            End Select

            Return stNumber

        Catch ex As Exception
            _library.WriteInLog("Error in GetValueHightCounter")
            _library.WriteErrInLog(ex, Err)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Simulates the next NbrValues values without storing them, each computed from the previous
    ''' simulated value rather than from saved state. Example: a number counter holding "7" with
    ''' step 2 and Format "000" gives "009", "011", "013". Composites keep one previous value per
    ''' part and use GetNextValue's carry rule.
    ''' </summary>
    Public Function GetVirtualValues(NbrValues As Integer) As List(Of String)
        Dim stNumber As String
        Dim stNameAutoCalculed As String
        Dim Values As List(Of String)

        stNumber = ""
        stNameAutoCalculed = ""
        Values = New List(Of String)
        Dim value As String = ""

        ' Passed as blPreview, so every simulated call stays in preview mode.
        Dim blFirstCall As Boolean
        blFirstCall = True

        Select Case Type
            Case enmTypeCounter._ListOfCounter
                ' Slot idx holds what that part produced in the previous iteration, indexed in
                ' reversed Level order; empty means no earlier value, so the stored one is used.
                Dim stListValue As String() = New String(NbrValues - 1) {}
                For szIdx As Integer = 0 To stListValue.Count - 1
                    stListValue(szIdx) = String.Empty
                Next

                For ivalues As Integer = 1 To NbrValues
                    Dim firstIncr As Boolean = False
                    Dim hightCounterFirst As clhigthCounter = Nothing
                    ' Captured before the reversal, so this is the lowest-Level part. Once
                    ' reached, it is advanced without an end check, so it keeps rising instead of
                    ' wrapping.
                    If HightCounter.Count <> 0 Then
                        hightCounterFirst = (HightCounter.Item(0))
                    End If
                    HightCounter.Reverse()
                    Try
                        Dim blGetnextValue As Boolean = True

                        stNumber = ""
                        Dim idx As Integer = 0
                        For Each ocounter As clhigthCounter In HightCounter
                            Dim stValuePrevious As String = String.Empty
                            stValuePrevious = stListValue(idx)
                            If hightCounterFirst Is ocounter Then
                                firstIncr = True
                            End If

                            If ocounter.Type = enmTypeCounter._Text Then
                                Dim stLocValue = ocounter.ValueCounter(stNameAutoCalculed)
                                stNumber = stLocValue & stNumber
                                stListValue(idx) = stLocValue
                            Else
                                ocounter.Auto = Auto
                                ' blGetnextValue starts True for the rightmost part and stays True
                                ' only while each advanced part reports that it wrapped. The first
                                ' part that does not wrap stops the carry, and parts to its left
                                ' repeat their previous or stored value.
                                If blGetnextValue = True Then
                                    If firstIncr = True Then
                                        Dim stLocValue = GetNextValueSimpleVirtual(ocounter, False, blGetnextValue, blFirstCall, stNameAutoCalculed, stValuePrevious)
                                        stListValue(idx) = stLocValue
                                        stNumber = stLocValue & stNumber
                                    Else
                                        Dim stLocValue = GetNextValueSimpleVirtual(ocounter, True, blGetnextValue, blFirstCall, stNameAutoCalculed, stValuePrevious)
                                        stListValue(idx) = stLocValue
                                        stNumber = stLocValue & stNumber
                                    End If
                                Else
                                    ' Without a carry, the previous simulated value is reused; on
                                    ' the first iteration the stored value or the start value
                                    ' stands in, formatted for numbers.
                                    If stValuePrevious <> "" Then
                                        stListValue(idx) = stValuePrevious
                                        stNumber = stValuePrevious & stNumber
                                    ElseIf ocounter.ValueCounter(stNameAutoCalculed) <> "" Then
                                        If ocounter.Type = enmTypeCounter._Number Then
                                            Dim stLocValue = Strings.Format(CInt(ocounter.ValueCounter(stNameAutoCalculed)), ocounter.Format)
                                            stListValue(idx) = stLocValue
                                            stNumber = stLocValue & stNumber
                                        Else
                                            Dim stLocValue As String = ocounter.ValueCounter(stNameAutoCalculed)
                                            stListValue(idx) = stLocValue
                                            stNumber = stLocValue & stNumber
                                        End If

                                    Else
                                        If ocounter.Type = enmTypeCounter._Number Then
                                            Dim stLocValue = Strings.Format(CInt(ocounter.StartCounter), ocounter.Format)
                                            stListValue(idx) = stLocValue
                                            stNumber = stLocValue & stNumber
                                        Else
                                            Dim stLocValue = ocounter.StartCounter
                                            stListValue(idx) = stLocValue
                                            stNumber = stLocValue & stNumber
                                        End If
                                    End If

                                End If

                            End If
                            idx += 1
                        Next
                    Catch ex As Exception
                        ' A failure in any part makes this whole value "error", while the list is
                        ' still restored and the remaining values are produced.
                        stNumber = "error"
                    End Try
                    HightCounter.Reverse()
                    Values.Add(stNumber)
                Next
            Case Else
                ' For non-composite counters BlCheckEndValue is False, so values keep rising past
                ' EndCounter, and Nothing is passed for the ByRef end flag.
                Dim firstIncr As Boolean = False
                Dim stValuegetnext As String = String.Empty

                For ivalues As Integer = 1 To NbrValues
                    value = GetNextValueSimpleVirtual(Me, firstIncr, Nothing, blFirstCall, stNameAutoCalculed, stValuegetnext)
                    Values.Add(value)
                    stValuegetnext = value
                Next
        End Select
        Return Values
    End Function
    ''' <summary>
    ''' Advances the counter and returns the new value; blPreview computes it without storing.
    ''' Example: level 1 number (value 3, step 1, Format "0") and level 2 letter (value "C", end
    ''' "C", start "A"). The letter part wraps to "A" and sets the carry, then the number part
    ''' advances to 4, giving "4A".
    ''' </summary>
    Public Function GetNextValue(Optional blPreview As Boolean = False, Optional stNameAutoCalculed As String = "", Optional ClCounters As ClCounters = Nothing) As String
        Try
            Dim stNumber As String

            Select Case Type
                Case enmTypeCounter._ListOfCounter
                    Dim firstIncr As Boolean = False
                    Dim hightCounterFirst As clhigthCounter = Nothing
                    ' Reference to the lowest-Level part, taken before reversing, so the loop
                    ' knows when it reaches the leftmost part.
                    If HightCounter.Count <> 0 Then
                        hightCounterFirst = HightCounter.First
                    End If
                    HightCounter.Reverse()
                    Try
                        Dim blGetnextValue As Boolean = True

                        stNumber = ""
                        For Each ocounter As clhigthCounter In HightCounter
                            If hightCounterFirst Is ocounter Then
                                firstIncr = True
                            End If

                            If ocounter.Type = enmTypeCounter._Text Then
                                stNumber = ocounter.ValueCounter(stNameAutoCalculed) & stNumber
                            Else
                                ocounter.Auto = Auto
                                ' Same carry rule as GetVirtualValues, except that advanced parts
                                ' store their new values unless blPreview is set.
                                If blGetnextValue = True Then
                                    If firstIncr = True Then
                                        stNumber = GetNextValueSimple(ocounter, False, blGetnextValue, blPreview, stNameAutoCalculed, ClCounters) & stNumber
                                    Else
                                        stNumber = GetNextValueSimple(ocounter, True, blGetnextValue, blPreview, stNameAutoCalculed, ClCounters) & stNumber
                                    End If
                                Else
                                    If ocounter.ValueCounter(stNameAutoCalculed) <> "" Then
                                        If ocounter.Type = enmTypeCounter._Number Then
                                            stNumber = Strings.Format(CInt(ocounter.ValueCounter(stNameAutoCalculed)), ocounter.Format) & stNumber
                                        Else
                                            stNumber = ocounter.ValueCounter(stNameAutoCalculed) & stNumber
                                        End If

                                    Else
                                        ' A part that never held a value is seeded with its start
                                        ' value, under the auto name when Auto is _True, so later
                                        ' calls have a value to advance from.
                                        If ocounter.Type = enmTypeCounter._Number Then
                                            If blPreview = False Then
                                                ocounter.ValueCounter(If(ocounter.Auto = enmAuto._True, stNameAutoCalculed, "")) = CInt(ocounter.StartCounter)
                                            End If

                                            stNumber = Strings.Format(CInt(ocounter.StartCounter), ocounter.Format) & stNumber
                                        Else
                                            If blPreview = False Then
                                                ocounter.ValueCounter(If(ocounter.Auto = enmAuto._True, stNameAutoCalculed, "")) = ocounter.StartCounter
                                            End If

                                            stNumber = ocounter.StartCounter & stNumber
                                        End If
                                    End If

                                End If

                            End If
                        Next
                    Catch ex As Exception
                        stNumber = "error"
                    End Try
                    HightCounter.Reverse()
                    ' Marks the composite dirty so SaveCounter, which checks only this instance's
                    ' flag, writes the advanced parts.
                    If blPreview = False Then
                        blmodify = True
                    End If

                    Return stNumber
                Case Else
                    ' Simple counters never wrap in this path because BlCheckEndValue is False.
                    Return GetNextValueSimple(Me, False, Nothing, blPreview, stNameAutoCalculed, ClCounters)
            End Select

        Catch ex As Exception
            _library.WriteInLog("Error in GetNextValue")
            _library.WriteErrInLog(ex, Err)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Computes the value after stValueState, the last simulated value, without writing the
    ''' counter. When stValueState is empty, the stored value is read through the default property,
    ''' which returns empty for unknown auto names so they start from StartCounter. Results are
    ''' returned in preview mode; other calls mostly reach the final msg018 text.
    ''' </summary>
    Private Function GetNextValueSimpleVirtual(ByRef oCounter As clTypeCounter, BlCheckEndValue As Boolean, Optional ByRef blIsToEnd As Boolean = False, Optional blPreview As Boolean = True, Optional stNameAutoCounter As String = "", Optional stValueState As String = "") As String
        Dim stValue As String = ""
        Dim Values As List(Of String)


        Dim stAutoName As String = ""

        blIsToEnd = False
        Try


            If oCounter.Auto = enmAuto._True AndAlso stNameAutoCounter <> "" Then
                stAutoName = stNameAutoCounter
            End If

            If stValueState = "" Then
                stValueState = oCounter.ValueCounterVirtual(stAutoName)
            End If

            Select Case oCounter.Type
                Case enmTypeCounter._Number

                    ' An empty or below-start state yields the start value. Example with Format
                    ' "000", start 1, step 5, end 20: state "" gives "001", state "006" gives
                    ' "011", and state "021" with end checking gives "001" and sets blIsToEnd.
                    If stValueState = "" OrElse CInt(stValueState) < CInt(oCounter.StartCounter) Then
                        If blPreview = True Then
                            Return Strings.Format(CInt(oCounter.StartCounter), oCounter.Format)
                        End If
                    End If

                    If BlCheckEndValue = True AndAlso CInt(stValueState) >= CInt(oCounter.EndCounter) Then
                        blIsToEnd = True
                        If blPreview = True Then
                            Return Strings.Format(CInt(oCounter.StartCounter), oCounter.Format)
                        End If
                    Else
                        If blPreview = True Then
                            Return Strings.Format(CInt(stValueState) + CInt(oCounter.StepCounter), oCounter.Format)
                        End If
                    End If

                Case enmTypeCounter._Char

                    ' Letter values are compared through GetIntAlphaValue and advanced with
                    ' IncrementAlphaValue once per unit of StepCounter; the end test is exact
                    ' equality with EndCounter.
                    If stValueState = "" OrElse _library.GetIntAlphaValue(stValueState) < _library.GetIntAlphaValue(oCounter.StartCounter) Then
                        If blPreview = True Then
                            Return oCounter.StartCounter
                        End If
                    End If

                    If BlCheckEndValue = True AndAlso stValueState = oCounter.EndCounter Then
                        blIsToEnd = True
                        If blPreview = True Then
                            Return oCounter.StartCounter
                        End If
                    Else
                        For i As Integer = 1 To oCounter.StepCounter
                            stValueState = _library.IncrementAlphaValue(stValueState)
                        Next
                        If blPreview = True Then
                            Return stValueState
                        End If
                    End If

                Case enmTypeCounter._List

                    ' With LinkFileList set, entries are read from the file at List on each call;
                    ' a read failure returns the translated msg018 text plus the exception message
                    ' instead of a value.
                    If oCounter.blLinkFileList = True Then
                        Try
                            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(oCounter.List)


                            stValue = sr.ReadToEnd()
                            sr.Close()
                            sr.Dispose()

                        Catch ex As Exception
                            Return _library.Traduction2("msg018") & " " & ex.Message
                        End Try

                    Else
                        stValue = oCounter.List
                    End If


                    Values = _library.Split(stValue, oCounter.SeparatorList)

                    If Values.Count <> 0 Then
                        ' A missing or before-start state returns StartCounter, which is first set
                        ' to the first entry when empty.
                        If stValueState = "" OrElse _library.GetIntPosValue(stValueState, Values) < _library.GetIntPosValue(oCounter.StartCounter, Values) Then
                            If oCounter.StartCounter = "" Then
                                oCounter.StartCounter = Values(0)
                            End If
                            If blPreview = True Then
                                Return oCounter.StartCounter
                            Else
                                oCounter.ValueCounter(stAutoName) = oCounter.StartCounter
                                blmodify = True
                                Return oCounter.ValueCounter(stAutoName)
                            End If

                        End If

                        If BlCheckEndValue = True AndAlso stValueState = oCounter.EndCounter Then
                            blIsToEnd = True
                            If blPreview = True Then
                                Return oCounter.StartCounter
                            End If
                        Else


                            ' The next entry is found by position: the current index plus
                            ' StepCounter. With entries "A;B;C", state "B" and step 1, index 1
                            ' becomes 2 and "C" is returned; a state not in the list gives -1, so
                            ' step 1 yields the first entry.
                            Dim intPos As Integer = Values.FindIndex(Function(m1 As String) m1 = stValueState)


                            intPos = CInt(intPos + oCounter.StepCounter)


                            ' Past the last entry, an error text is returned instead of a value.
                            If Values.Count - 1 >= intPos Then
                                If blPreview = True Then
                                    Return Values(intPos)
                                End If
                            Else
                                Return _library.Traduction2("msg018") & _library.Traduction2("msg019")
                            End If
                        End If

                    Else
                        Return _library.Traduction2("msg018") & _library.Traduction2("msg020")
                    End If



                Case Else
            End Select
            Return _library.Traduction2("msg018")

        Catch ex As Exception
            _library.WriteInLog("Error in GetNextValueSimpleVirtual")
            _library.WriteErrInLog(ex, Err)
            Return _library.Traduction2("msg018") & ex.Message

        End Try
    End Function


    ''' <summary>
    ''' Advances one simple counter (this one or a composite's part) and stores the result in its
    ''' ValueCounter under stAutoName, unless blPreview. With BlCheckEndValue and a value at
    ''' EndCounter, it returns to StartCounter and sets blIsToEnd, which is how parts carry. Errors
    ''' come back as text beginning with the translated msg018, not as exceptions.
    ''' </summary>
    Private Function GetNextValueSimple(ByRef oCounter As clTypeCounter, BlCheckEndValue As Boolean, Optional ByRef blIsToEnd As Boolean = False, Optional blPreview As Boolean = False, Optional stNameAutoCounter As String = "", Optional ClCounter As ClCounters = Nothing) As String
        Dim stValue As String = ""
        Dim Values As List(Of String)

        Dim stAutoName As String = ""

        blIsToEnd = False

        Try


            ' The auto name applies only when the counter's Auto is _True and a name was given;
            ' otherwise the base value is used.
            If oCounter.Auto = enmAuto._True AndAlso stNameAutoCounter <> "" Then
                stAutoName = stNameAutoCounter
            End If

            Select Case oCounter.Type
                Case enmTypeCounter._Number

                    ' A missing value or one below StartCounter restarts at StartCounter. Example
                    ' with start 1, step 2, end 9, Format "00": stored "" gives "01"; stored 5
                    ' stores 7 and returns "07"; stored 9 with end checking stores 1, returns "01"
                    ' and sets blIsToEnd.
                    If oCounter.ValueCounter(stAutoName) = "" OrElse CInt(oCounter.ValueCounter(stAutoName)) < CInt(oCounter.StartCounter) Then
                        If blPreview = True Then
                            Return Strings.Format(CInt(oCounter.StartCounter), oCounter.Format)
                        Else
                            oCounter.ValueCounter(stAutoName) = oCounter.StartCounter
                            blmodify = True
                            Return Strings.Format(CInt(oCounter.ValueCounter(stAutoName)), oCounter.Format)
                        End If
                    End If
                    stValue = oCounter.ValueCounter(stAutoName)
                    If BlCheckEndValue = True AndAlso CInt(stValue) >= CInt(oCounter.EndCounter) Then
                        blIsToEnd = True
                        If blPreview = True Then
                            Return Strings.Format(CInt(oCounter.StartCounter), oCounter.Format)
                        Else
                            oCounter.ValueCounter(stAutoName) = oCounter.StartCounter
                        End If
                    Else
                        If blPreview = True Then
                            Return Strings.Format(CInt(stValue) + CInt(oCounter.StepCounter), oCounter.Format)
                        Else
                            oCounter.ValueCounter(stAutoName) = CInt(stValue) + CInt(oCounter.StepCounter)
                        End If
                    End If

                    ' This sets the dirty flag of the instance running the method, which for
                    ' composite parts is the parent.
                    blmodify = True
                    Return Strings.Format(CInt(oCounter.ValueCounter(stAutoName)), oCounter.Format)

                Case enmTypeCounter._Char

                    ' Letters follow the same flow; the end test is exact equality with
                    ' EndCounter, and each unit of StepCounter is one IncrementAlphaValue call.
                    If oCounter.ValueCounter(stAutoName) = "" OrElse _library.GetIntAlphaValue(oCounter.ValueCounter(stAutoName)) < _library.GetIntAlphaValue(oCounter.StartCounter) Then
                        If blPreview = True Then
                            Return oCounter.StartCounter
                        Else
                            oCounter.ValueCounter(stAutoName) = oCounter.StartCounter
                            blmodify = True
                            Return oCounter.ValueCounter(stAutoName)
                        End If
                    End If

                    stValue = oCounter.ValueCounter(stAutoName)
                    If BlCheckEndValue = True AndAlso stValue = oCounter.EndCounter Then
                        blIsToEnd = True
                        If blPreview = True Then
                            Return oCounter.StartCounter
                        Else
                            oCounter.ValueCounter(stAutoName) = oCounter.StartCounter
                        End If
                    Else
                        For i As Integer = 1 To oCounter.StepCounter
                            stValue = _library.IncrementAlphaValue(stValue)
                        Next
                        If blPreview = True Then
                            Return stValue
                        Else
                            oCounter.ValueCounter(stAutoName) = stValue
                        End If
                    End If

                    blmodify = True
                    Return oCounter.ValueCounter(stAutoName)
                Case enmTypeCounter._List

                    ' With LinkFileList set, the file at List is read again on every advance, so
                    ' edits to it apply at the next call.
                    If oCounter.blLinkFileList = True Then
                        Try
                            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(oCounter.List)


                            stValue = sr.ReadToEnd()
                            sr.Close()
                            sr.Dispose()

                        Catch ex As Exception
                            Return _library.Traduction2("msg018") & " " & ex.Message
                        End Try

                    Else
                        stValue = oCounter.List
                    End If


                    Values = _library.Split(stValue, oCounter.SeparatorList)


                    If Values.Count <> 0 Then

                        ' A missing or before-start value restarts at StartCounter, first
                        ' defaulting it to the first entry when empty, and is stored unless
                        ' previewing.
                        If oCounter.ValueCounter(stAutoName) = "" OrElse _library.GetIntPosValue(oCounter.ValueCounter(stAutoName), Values) < _library.GetIntPosValue(oCounter.StartCounter, Values) Then
                            If oCounter.StartCounter = "" Then
                                oCounter.StartCounter = Values(0)
                            End If
                            If blPreview = True Then
                                Return oCounter.StartCounter
                            Else
                                oCounter.ValueCounter(stAutoName) = oCounter.StartCounter
                                blmodify = True
                                Return oCounter.ValueCounter(stAutoName)
                            End If


                        End If

                        stValue = oCounter.ValueCounter(stAutoName)

                        If BlCheckEndValue = True AndAlso stValue = oCounter.EndCounter Then
                            blIsToEnd = True
                            If blPreview = True Then
                                Return oCounter.StartCounter
                            Else
                                oCounter.ValueCounter(stAutoName) = oCounter.StartCounter
                            End If
                        Else


                            ' The new position is the current index plus StepCounter; a value not
                            ' found in the list gives -1, so step 1 moves to the first entry.
                            Dim intPos As Integer = Values.FindIndex(Function(m1 As String) m1 = stValue)


                            intPos = CInt(intPos + oCounter.StepCounter)


                            If Values.Count - 1 >= intPos Then

                                ' When warnings are enabled, a message box appears once the new
                                ' index falls within the last _NbrWarning entries and the counter
                                ' has a name, in preview mode too. Example: 10 entries and
                                ' _NbrWarning 3 warn from index 7 on.
                                If ClCounter IsNot Nothing Then
                                    If ClCounter._WarningMessage = True AndAlso intPos >= Values.Count - ClCounter._NbrWarning AndAlso oCounter.Name <> String.Empty Then
                                        MessageBox.Show(oCounter.Name & ": " & _library.Traduction2("msg092"), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    End If
                                End If

                                If blPreview = True Then
                                    Return Values(intPos)
                                Else
                                    oCounter.ValueCounter(stAutoName) = Values(intPos)
                                End If
                            Else
                                ' Running past the last entry shows an error box for named
                                ' counters and returns an error text; the stored value is left
                                ' unchanged.
                                If oCounter.Name <> String.Empty Then
                                    MessageBox.Show(oCounter.Name & ": " & _library.Traduction2("msg093"), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If

                                Return _library.Traduction2("msg018") & _library.Traduction2("msg019")
                            End If


                        End If


                        blmodify = True
                        Return oCounter.ValueCounter(stAutoName)
                    Else
                        Return _library.Traduction2("msg018") & _library.Traduction2("msg020")
                    End If



                Case Else
                    Return _library.Traduction2("msg018")
            End Select


        Catch ex As Exception
            _library.WriteInLog("Error in GetNextValueSimple")
            _library.WriteErrInLog(ex, Err)
            Return _library.Traduction2("msg018") & ex.Message

        End Try
    End Function

    ''' <summary>
    ''' Orders parts by numeric Level, so "2" sorts before "10"; non-numeric levels count as 9999999
    ''' and sort last. Equal numeric levels yield 1 rather than 0, and 0 is returned only when an
    ''' exception occurs.
    ''' </summary>
    Friend Shared Function CompareLevel(ByVal x As clhigthCounter, ByVal y As clhigthCounter) As Integer
        Dim stX As String
        Dim stY As String

        Try
            stX = x.Level.ToString()
            stY = y.Level.ToString()
            If Not IsNumeric(stX) Then
                stX = "9999999"
            End If
            If Not IsNumeric(stY) Then
                stY = "9999999"
            End If
            If IsNumeric(stX) AndAlso IsNumeric(stY) Then
                If CDbl(stX) < CDbl(stY) Then
                    Return -1
                Else
                    Return 1
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Selects which XML layout the node constructor parses: a Counter element with attributes, or
    ''' an Incrementation-style element whose name is the ID and whose settings are child elements.
    ''' </summary>
    Public Enum enmVersion
        Counter
        Incrementation
    End Enum

    ''' <summary>
    ''' Persisted as 0 or 1 in the Auto attribute.
    ''' </summary>
    Public Enum enmAuto
        _False
        _True
    End Enum

    ''' <summary>
    ''' The numeric values are what the XML type attribute and the Incrementation Type element
    ''' store, so renumbering would change how saved counters load.
    ''' </summary>
    Public Enum enmTypeCounter
        _Number = 1
        _Char = 2
        _List = 3
        _ListOfCounter = 4
        _Text = 5
    End Enum
End Class
