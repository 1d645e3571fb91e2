' Edits a naming pattern as a row of buttons held by UcConcatValue and turns that row back into a
' pipe-delimited string. A pattern mixes plain text with fields written between pipes. AddControls
' parses a whole string into text blocks and typed field buttons. AddField and the button-click
' handler open the swffProperties dialog to add one field or to retarget an existing one. loadData
' must run first: it sets the vault and the translator, and it fills the dcSysValues map from
' translated labels to I# tokens, which system fields need both when they are parsed and when they
' are picked. Edits raise ucConcatFileName_textChanged with Nothing as sender and arguments, so a
' listener gets no data from the event and must read the value back.
Imports EPDM.Interop.epdm

Imports myPDM.Translate
Imports System.Windows.Forms
Imports myPDMCommand

Imports torneLix.RD.Tools

Imports myPDM

Public Class ucConcatFileName

    ''' <summary>
    ''' Vault handed to loadData. It stays Nothing when AddField loads on its own, and while it is
    ''' Nothing this code never switches the counter options on in either dialog.
    ''' </summary>
    Private edmVault As IEdmVault11
    ''' <summary>
    ''' Translator and logger created by loadData. Most catch blocks and every translated label go
    ''' through it, so they rely on loadData having run.
    ''' </summary>
    Private myPDMStandard As Standard
    Public Event ucConcatFileName_textChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Maps each translated system-field label, as the user sees it, to its I# token. It is read
    ''' both ways: by label in AddSysVar and in the edit handler, and by token (ignoring case) in
    ''' AddControls.
    ''' </summary>
    Private dcSysValues As New Dictionary(Of String, String)
    ''' <summary>
    ''' Forwarded to the dialog as blAddNewFileExtension, as ShowLayer and ShowConfiguration are
    ''' forwarded to blAddLayer and blAddConfiguration, both when adding a field and when editing
    ''' one.
    ''' </summary>
    Private _ShowAddNewFileExtension As Boolean

    Public Property ShowAddNewFileExtension() As Boolean
        Get
            Return _ShowAddNewFileExtension
        End Get
        Set(ByVal value As Boolean)
            _ShowAddNewFileExtension = value
        End Set
    End Property

    Private _ShowLayer As Boolean

    Public Property ShowLayer() As Boolean
        Get
            Return _ShowLayer
        End Get
        Set(ByVal value As Boolean)
            _ShowLayer = value
        End Set
    End Property


    Private _ShowConfiguration As Boolean

    Public Property ShowConfiguration() As Boolean
        Get
            Return _ShowConfiguration
        End Get
        Set(ByVal value As Boolean)
            _ShowConfiguration = value
        End Set
    End Property

    ''' <summary>
    ''' Radio option that AddField pre-selects. Members after the six base ones are aliases, so
    ''' several names share one value and code can only tell the six base values apart.
    ''' </summary>
    Public Enum enCheckedDefaut
        FixValue
        VarFile
        ' The name the report task page of 022 uses.
        Variable = VarFile
        ''' <summary>
        ''' Has no initializer, so it takes the previous member's value plus one: Variable equals
        ''' VarFile, which is 1, so this is 2. A new member placed after an alias without an
        ''' explicit value would follow that alias instead.
        ''' </summary>
        VarFolderParent
        VarFirstChild
        Counter
        SysVar
        ' The name 020 uses: no type pre-selected, as FixValue.
        NothingByDefault = FixValue
        ' Names the forms of 024 and 029 use.
        AllFile = VarFile
        NoChecked = FixValue
        ' Names the option dialogs of 005 use.
        zreather = FixValue
        ' Names the pages of 017 use: nothing pre-selected, or the system values (file name, ID).
        None = FixValue
        DefautNoCheck = FixValue
        IDmyPDM = SysVar
        FullFileName = SysVar
        NotChecked = FixValue
        Numérique = FixValue
        ' Another name the task pages of 017 use: no type pre-selected, as FixValue.
        Unchecked = FixValue
        ' Names the forms of 003 use.
        V0 = FixValue
        Checked = VarFile
        [False] = FixValue
        All = VarFile
    End Enum

    ''' <summary>
    ''' Only AddField reads this. The edit handler pre-selects from the clicked button's type
    ''' instead.
    ''' </summary>
    Private _CheckedDefaut As enCheckedDefaut
    Public Property CheckedDefaut() As enCheckedDefaut
        Get
            Return _CheckedDefaut
        End Get
        Set(ByVal value As enCheckedDefaut)
            _CheckedDefaut = value
        End Set
    End Property

    ''' <summary>
    ''' Reads through UcConcatValue.GetValue(False), while TextValueWithIDCounter passes True. Both
    ''' setters rebuild the buttons through SetValue.
    ''' </summary>
    Public Property TextValue() As String
        Get
            Return UcConcatValue.GetValue(False)
        End Get
        Set(ByVal value As String)
            SetValue(value)
        End Set
    End Property

    Private blShowFixValue As Boolean
    Private blShowPDMVar As Boolean
    Private blShowPDMVarFolder As Boolean
    Private blShowListCounter As Boolean
    Private blShowSysVar As Boolean
    Private blShowFirstSonVar As Boolean

    ''' <summary>
    ''' DefaultValue only tells the designer what default to show and serialize. The backing fields
    ''' start False, so a control created in code disables every option group in the dialogs until
    ''' these flags are set.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True), System.ComponentModel.Bindable(True)> _
 Public Property mcShowFixValue() As Boolean
        Get
            Return blShowFixValue
        End Get
        Set(ByVal value As Boolean)
            blShowFixValue = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), System.ComponentModel.Bindable(True)> _
Public Property mcShowPDMVar() As Boolean
        Get
            Return blShowPDMVar
        End Get
        Set(ByVal value As Boolean)
            blShowPDMVar = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), System.ComponentModel.Bindable(True)> _
Public Property mcShowPDMVarFolder() As Boolean
        Get
            Return blShowPDMVarFolder
        End Get
        Set(ByVal value As Boolean)
            blShowPDMVarFolder = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), System.ComponentModel.Bindable(True)> _
Public Property mcShowListCounter() As Boolean
        Get
            Return blShowListCounter
        End Get
        Set(ByVal value As Boolean)
            blShowListCounter = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), System.ComponentModel.Bindable(True)> _
Public Property mcShowSysVar() As Boolean
        Get
            Return blShowSysVar
        End Get
        Set(ByVal value As Boolean)
            blShowSysVar = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), System.ComponentModel.Bindable(True)> _
    Public Property mcShowFirstSonVar() As Boolean
        Get
            Return blShowFirstSonVar
        End Get
        Set(ByVal value As Boolean)
            blShowFirstSonVar = value
        End Set
    End Property

    ''' <summary>
    ''' Clears every button and rebuilds them from the string, so unlike a paste it replaces the
    ''' pattern. It does nothing when UcConcatValue does not exist yet, and any exception is
    ''' swallowed without logging.
    ''' </summary>
    Public Function SetValue(ByVal stValue As String) As Boolean
        Try

            If Not UcConcatValue Is Nothing Then
                UcConcatValue.DeleteAllControls()
                AddControls(stValue)
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Appends the parsed pattern to the buttons already present. Callers that want a replacement
    ''' clear first, as SetValue does. An empty string adds nothing and raises no event.
    ''' </summary>
    Private Function AddControls(ByVal stValue As String) As Boolean
        Try
            If stValue = "" Then
                Return True
            End If
            Dim lstsValues As New List(Of String)
            ' A pipe, any run of characters that are not pipes, then a pipe. Matches do not
            ' overlap, so the closing pipe of one field is never reused as the opening pipe of the
            ' next.
            Dim stpattern1 As String = "[|]{1}([^|]*)[|]{1}"
            ' Marks each field with a leading ¤ so that it is still recognisable after the split.
            ' For example, "ABC|D#Proj|-|Counter#5|" becomes "ABC|¤D#Proj|-|¤Counter#5|".
            Dim stValuei As String = System.Text.RegularExpressions.Regex.Replace(stValue, stpattern1, AddressOf replaceField)
            ' Continuing the example, the split gives "ABC", "¤D#Proj", "-", "¤Counter#5" and a
            ' trailing "". Pieces without ¤ are plain text.
            Dim stText() As String = stValuei.Split("|")

            For Each a As String In stText

                ' Skips the empty pieces that come from adjacent pipes or from a pipe at either
                ' end.
                If a <> "" Then

                    If a.StartsWith("¤") Then
                        a = Replace(a, "¤", "")
                        ' Type markers are tested with Contains in this order (Counter#, D#, I#,
                        ' SO#), and the first one found decides the type. A piece with none of
                        ' them becomes a file variable.
                        If a.Contains("Counter#") Then
                            ' GetInstance is called with the vault, and when it returns Nothing
                            ' the counter piece is dropped without adding a button.
                            Dim swcClassCounter As SmartCounter.ClCounters = SmartCounter.ClCounters.GetInstance(edmVault, False)

                            If Not swcClassCounter Is Nothing Then
                                Dim swcCounter As SmartCounter.clTypeCounter = Nothing
                                Dim sCounterID As String = ""
                                ' The piece no longer holds pipes after the split, so this yields
                                ' one element. "Counter#5" gives the ID "5".
                                Dim sValueCounter() As String = a.Split("|")

                                For Each swcValueCounter As String In sValueCounter
                                    If swcValueCounter.ToLower.StartsWith("Counter#".ToLower) Then
                                        sCounterID = swcValueCounter.Replace("Counter#", "")
                                    End If
                                Next
                                swcCounter = swcClassCounter.GetCounterbyId(sCounterID)
                                If Not swcCounter Is Nothing Then
                                    ' Shows the counter's own name when the ID resolves, and
                                    ' otherwise shows the bare ID. Either way the tag keeps the
                                    ' original "|Counter#5|" form, so the pattern text survives
                                    ' unchanged.
                                    UcConcatValue.AddButton(UCConcatButton.TypeButton.Counter, swcCounter.Name, "|" & a & "|")
                                Else
                                    UcConcatValue.AddButton(UCConcatButton.TypeButton.Counter, a.Replace("Counter#", ""), "|" & a & "|")
                                End If
                                swcClassCounter = Nothing
                            End If
                            'full folder name
                        ElseIf a.Contains("D#") Then
                            ' Drops any SBR# marker and keeps only the text after the last colon
                            ' as the caption, so for "|P:D#Proj|" the caption is "Proj". The full
                            ' piece stays in the tag.
                            Dim stString() As String = a.Replace("SBR#", "").Split(":")
                            UcConcatValue.AddButton(UCConcatButton.TypeButton.VarFolder, stString(stString.Length - 1).Replace("D#", ""), "|" & a & "|")
                        ElseIf a.Contains("I#") Then
                            Dim stString() As String = a.Replace("SBR#", "").Split(":")
                            ' Looks up the label whose token equals the last colon segment,
                            ' ignoring case. When no entry matches, for example because loadData
                            ' has not filled the map, First throws, the rest of the string is not
                            ' parsed and the error is logged.
                            Dim stKeyValue As KeyValuePair(Of String, String) = dcSysValues.Where(Function(m) m.Value.ToLower = stString(stString.Length - 1).ToLower).First
                            Dim stKey As String = stKeyValue.Key
                            UcConcatValue.AddButton(UCConcatButton.TypeButton.Sys, stKey, "|" & a & "|")
                        ElseIf a.Contains("SO#") Then
                            Dim stString() As String = a.Replace("SBR#", "").Split(":")
                            UcConcatValue.AddButton(UCConcatButton.TypeButton.FirstSon, stString(stString.Length - 1).Replace("SO#", ""), "|" & a & "|")
                        Else
                            Dim stString() As String = a.Replace("SBR#", "").Split(":")
                            UcConcatValue.AddButton(UCConcatButton.TypeButton.VarFile, stString(stString.Length - 1), "|" & a & "|")
                        End If
                    Else
                        ' Plain text uses the same string as caption and value, with no pipes,
                        ' which is how text and fields stay distinguishable when the value is read
                        ' back.
                        UcConcatValue.AddButton(UCConcatButton.TypeButton.Text, a, a)
                    End If
                End If
            Next
            ' Raised once after the whole string is parsed, not once per button.
            RaiseEvent ucConcatFileName_textChanged(Nothing, Nothing)


        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Function

    ''' <summary>
    ''' Match evaluator for the regex in AddControls. It strips both delimiting pipes and returns
    ''' the field between pipes with a ¤ after the opening one.
    ''' </summary>
    Public Function replaceField(ByVal stpatern As System.Text.RegularExpressions.Match) As String
        Dim stValueReplace As String = stpatern.Value.Replace("|", "")
        Return "|¤" & stValueReplace & "|"

    End Function

    ''' <summary>
    ''' Unlike TextValue, this getter returns "" instead of throwing when UcConcatValue does not
    ''' exist or GetValue fails.
    ''' </summary>
    Public Property TextValueWithIDCounter() As String
        Get
            Try
                If Not UcConcatValue Is Nothing Then
                    Return UcConcatValue.GetValue(True)
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            Try
                SetValue(value)
            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' True when UcConcatValue reports a counter button.
    ''' </summary>
    Public ReadOnly Property IsCounterInText() As Boolean
        Get
            If UcConcatValue.CounterControl Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get

    End Property


    ''' <summary>
    ''' Recovers the ID from the counter button's tag: "|Counter#5|" without its pipes is
    ''' "Counter#5", and skipping the 8 characters of "Counter#" leaves "5". It returns "" when
    ''' there is no counter.
    ''' </summary>
    Public ReadOnly Property IDCounter() As String
        Get
            If UcConcatValue.CounterControl Is Nothing Then
                Return ""
            Else
                Return UcConcatValue.CounterControl.Tag.replace("|", "").Substring(8)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Must run before parsing or adding system fields. It can be called again to switch the
    ''' language, because it rebuilds both the translator and the label map.
    ''' </summary>
    Public Sub loadData(ByVal _edmVault As IEdmVault11, ByVal intLanguage As Integer)

        edmVault = _edmVault
        myPDMStandard = New Standard("VELNONOR2014", intLanguage, "")
        ' Loads the translation table that every Traduction2 call below and in the dialogs reads.
        myPDMStandard.mcmyCAD.LoadXml("myPDMStandard2013.NLSConcatNameFile.xml")
        ' Hands the translator, the vault and this control to the button row so that its buttons
        ' share them.
        UcConcatValue.loadData(myPDMStandard, _edmVault, Me)

        Try

            ' Cleared first so that a second call, for example in another language, does not hit
            ' duplicate keys. Keys are translated labels, so two messages translating to the same
            ' text make Add throw, and the entries after it are then missing.
            dcSysValues.Clear()
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg030"), "I#TodayDate")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg031"), "I#secondes")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg032"), "I#minutes")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg033"), "I#hours")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg034"), "I#dayletters")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg035"), "I#daydigits")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg036"), "I#monthletters")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg037"), "I#monthdigits")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg038"), "I#year")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg039"), "I#timestamp")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg040"), "I#workflowname")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg041"), "I#vaultrootpath")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg042"), "I#fileextension")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg043"), "I#name")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg044"), "I#relativedirectory")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg045"), "I#State")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg046"), "I#Version")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg047"), "I#filename")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg048"), "I#absolutedirectory")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg049"), "I#ConnectedUser")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg049.1"), "I#InitConnectedUser")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg049.2"), "I#FullConnectedUser")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg049.3"), "I#DataConnectedUser")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg056"), "I#NewFileExtension")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg056-1"), "I#LayerName")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg057"), "I#pdmweid")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("ConcatNameFile.msg057-1"), "I#IDdirectory")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg056-2"), "I#configuration")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg066"), "I#DestinationStateName")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg067"), "I#SourceStateName")
            dcSysValues.Add(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg068"), "I#UserStartChangeState")
            ' Re-parses the current pattern now that the map and translator exist, so system-field
            ' captions are rebuilt from the current labels.
            Dim stValue As String = TextValueWithIDCounter
            If stValue <> "" Then
                TextValueWithIDCounter = stValue
            End If


        Catch ex As Exception
            myPDMStandard.mcmyCAD.myCAD_WriteInLog("Error in ucConcatFileName_Load", False)
            myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err)

        End Try


    End Sub

    ''' <summary>
    ''' Adds one element at the end of the pattern through the dialog. If loadData never ran, it
    ''' loads with no vault and language -1, which keeps counter options off.
    ''' </summary>
    Public Sub AddField()
        Try
            If myPDMStandard Is Nothing Then
                loadData(Nothing, -1)
            End If


            ' The dialog receives the vault and translator, and the three Show flags choose extra
            ' entries before loadData fills it.
            Dim swcProp As New myPDMStandard2013.swffProperties(edmVault, myPDMStandard)
            swcProp.blAddNewFileExtension = ShowAddNewFileExtension
            swcProp.blAddConfiguration = ShowConfiguration
            swcProp.blAddLayer = ShowLayer
            swcProp.loadData()
            swcProp.TopMost = True
            myPDMStandard.mcmyCAD.TraductionsForm(swcProp, swcProp)
            If IsCounterInText Then
                swcProp.swfrbCounter.Enabled = False
                swcProp.UcListCounter1.Enabled = False
            Else
                If Not edmVault Is Nothing Then
                    swcProp.swfrbCounter.Enabled = True
                    swcProp.UcListCounter1.Enabled = True
                End If

            End If
            ' Focus goes to the fixed-text box before the enable flags are applied below.
            swcProp.swftbFixe.Focus()

            ' Each option group follows its show flag. Disabling it blocks both the radio button
            ' and its input, so the user cannot pick that type.
            If blShowFixValue = False Then
                swcProp.swfrbFixe.Enabled = False
                swcProp.swftbFixe.Enabled = False
            Else
                swcProp.swfrbFixe.Enabled = True
                swcProp.swftbFixe.Enabled = True
            End If
            If blShowPDMVar = False Then
                swcProp.swfrbePDMVar.Enabled = False
                swcProp.swfcbePDMVar.Enabled = False
                swcProp.swfbOptionsVarPDM.Enabled = False
            Else
                swcProp.swfrbePDMVar.Enabled = True
                swcProp.swfcbePDMVar.Enabled = True
                swcProp.swfbOptionsVarPDM.Enabled = True
            End If

            If blShowPDMVarFolder = False Then
                swcProp.swfrbePDMVarFolder.Enabled = False
                swcProp.swfcbePDMVarFolder.Enabled = False
                swcProp.swfbOptionsVarPDMFolder.Enabled = False
            Else
                swcProp.swfrbePDMVarFolder.Enabled = True
                swcProp.swfcbePDMVarFolder.Enabled = True
                swcProp.swfbOptionsVarPDMFolder.Enabled = True
            End If

            If blShowListCounter = False Then
                swcProp.UcListCounter1.Enabled = False
                swcProp.swfrbCounter.Enabled = False
            Else
                If Not edmVault Is Nothing Then
                    swcProp.UcListCounter1.Enabled = True
                    swcProp.swfrbCounter.Enabled = True
                End If
            End If

            If blShowSysVar = False Then
                swcProp.swfrbSysVar.Enabled = False
                swcProp.swfcbSysVar.Enabled = False
                swcProp.swfbOptionsVarSys.Enabled = False
            Else
                swcProp.swfrbSysVar.Enabled = True
                swcProp.swfcbSysVar.Enabled = True
                swcProp.swfbOptionsVarSys.Enabled = True
            End If

            If blShowFirstSonVar = False Then
                swcProp.swfrbeFirstSonVar.Enabled = False
                swcProp.swfcbeFirstSonVar.Enabled = False
                swcProp.swfbOptionsVarFirstSon.Enabled = False
            Else
                swcProp.swfrbeFirstSonVar.Enabled = True
                swcProp.swfcbeFirstSonVar.Enabled = True
                swcProp.swfbOptionsVarFirstSon.Enabled = True
            End If


            ' FixValue and every alias equal to it skip this block and leave whichever radio the
            ' dialog selects by default.
            If CheckedDefaut <> enCheckedDefaut.FixValue Then
                Select Case CheckedDefaut
                    Case enCheckedDefaut.FixValue
                        swcProp.swfrbFixe.Checked = True
                    Case enCheckedDefaut.VarFile
                        swcProp.swfrbePDMVar.Checked = True
                    Case enCheckedDefaut.VarFolderParent
                        swcProp.swfrbePDMVarFolder.Checked = True
                    Case enCheckedDefaut.VarFirstChild
                        swcProp.swfrbeFirstSonVar.Checked = True
                    Case enCheckedDefaut.Counter
                        swcProp.swfrbCounter.Checked = True
                    Case enCheckedDefaut.SysVar
                        swcProp.swfrbSysVar.Checked = True
                End Select
            End If


            ' Nothing is added on cancel or when the chosen input is empty.
            If swcProp.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Tests the radios in this order, and the first checked one decides what is added.
                Select Case True
                    Case swcProp.swfrbFixe.Checked
                        If swcProp.swftbFixe.Text <> "" Then
                            UcConcatValue.AddButton(UCConcatButton.TypeButton.Text, swcProp.swftbFixe.Text, swcProp.swftbFixe.Text)
                        End If
                    Case swcProp.swfrbePDMVar.Checked
                        If swcProp.swfcbePDMVar.Text <> "" Then
                            AddePDMVar(swcProp.swfcbePDMVar.Text, swcProp.swfcbePDMVar.Tag)
                        End If
                    Case swcProp.swfrbePDMVarFolder.Checked
                        If swcProp.swfcbePDMVarFolder.Text <> "" Then
                            AddePDMVarFolder(swcProp.swfcbePDMVarFolder.Text, swcProp.swfcbePDMVarFolder.Tag)
                        End If
                    Case swcProp.swfrbCounter.Checked
                        ' At most one counter is added through this dialog. If one already exists,
                        ' a Yes to the translated question retargets that button's caption and tag
                        ' instead of adding a second counter.
                        Dim ctrCounter1 As Control = Me.UcConcatValue.CounterControl
                        If ctrCounter1 Is Nothing Then
                            If swcProp.UcListCounter1.m_nameSelectCounter <> "" Then
                                AddCounter(swcProp.UcListCounter1.m_nameSelectCounter, swcProp.UcListCounter1.m_IDSelectCounter)
                            End If
                        Else
                            If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg061"), "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                ctrCounter1.Text = swcProp.UcListCounter1.m_nameSelectCounter
                                ctrCounter1.Tag = "|Counter#" & swcProp.UcListCounter1.m_IDSelectCounter & "|"

                            End If
                        End If


                    Case swcProp.swfrbSysVar.Checked
                        If swcProp.swfcbSysVar.Text <> "" Then
                            AddSysVar(swcProp.swfcbSysVar.Text, swcProp.swfcbSysVar.Tag)
                        End If
                    Case swcProp.swfrbeFirstSonVar.Checked
                        If swcProp.swfcbeFirstSonVar.Text <> "" Then
                            AddFirstSonVar(swcProp.swfcbeFirstSonVar.Text, swcProp.swfcbeFirstSonVar.Tag)
                        End If

                End Select
            End If
            ' Raised after every dialog, including a cancel, so listeners may see the event
            ' without any change.
            RaiseEvent ucConcatFileName_textChanged(Nothing, Nothing)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Toolbar entry point. AddField is also public so that hosts can open the dialog themselves.
    ''' </summary>
    Private Sub swfbAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbAddField.Click
        AddField()
    End Sub


    ''' <summary>
    ''' Builds the stored form of a file variable. With no prefix in the tag, "Name" becomes
    ''' "|Name|". With a tag such as "|P:" kept from an edited button, it becomes "|P:Name|".
    ''' </summary>
    Private Sub AddePDMVar(ByVal sVar As String, ByVal sTag As String)
        Try
            Dim stValue As String = ""
            If sTag Is Nothing Or sTag = "" Then
                stValue = "|" & sVar & "|"

            Else
                stValue = sTag & sVar & "|"
            End If
            UcConcatValue.AddButton(UCConcatButton.TypeButton.VarFile, sVar, stValue)
        Catch ex As Exception
            myPDMStandard.mcmyCAD.myCAD_WriteInLog("Error in AddePDMVar", False)
            myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Sub

    ''' <summary>
    ''' Same as AddePDMVar with a D# marker after the prefix: "Proj" becomes "|D#Proj|" or
    ''' "|P:D#Proj|". AddControls keys on that marker.
    ''' </summary>
    Private Sub AddePDMVarFolder(ByVal sVar As String, ByVal sTag As String)
        Try
            Dim stValue As String = ""
            If sTag Is Nothing Or sTag = "" Then
                stValue = "|D#" & sVar & "|"
            Else
                stValue = sTag & "D#" & sVar & "|"
            End If
            UcConcatValue.AddButton(UCConcatButton.TypeButton.VarFolder, sVar, stValue)
        Catch ex As Exception
            myPDMStandard.mcmyCAD.myCAD_WriteInLog("Error in AddePDMVar", False)
            myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Sub

    ''' <summary>
    ''' Stores the token and shows the label. A label that maps to "I#year" is stored as "|I#year|".
    ''' A label missing from dcSysValues makes Item throw, and then no button is added and the error
    ''' is logged.
    ''' </summary>
    Private Sub AddSysVar(ByVal stSysVar As String, ByVal sTag As String)
        Try
            Dim stValue As String = ""
            If sTag Is Nothing Or sTag = "" Then
                stValue = "|" & dcSysValues.Item(stSysVar) & "|"

            Else
                stValue = sTag & dcSysValues.Item(stSysVar) & "|"
            End If
            UcConcatValue.AddButton(UCConcatButton.TypeButton.Sys, stSysVar, stValue)
        Catch ex As Exception
            myPDMStandard.mcmyCAD.myCAD_WriteInLog("Error in AddePDMVar", False)
            myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Sub


    ''' <summary>
    ''' The tag holds the ID, not the name, so "|Counter#5|" keeps working after the counter is
    ''' renamed, and AddControls restores the current name.
    ''' </summary>
    Private Sub AddCounter(ByVal sCounter As String, ByVal sCounterID As String)
        Try
            Dim stValue As String = "|Counter#" & sCounterID & "|"
            UcConcatValue.AddButton(UCConcatButton.TypeButton.Counter, sCounter, stValue)
        Catch ex As Exception
            myPDMStandard.mcmyCAD.myCAD_WriteInLog("Error in AddePDMVar", False)
            myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Sub

    ''' <summary>
    ''' Same as AddePDMVar with an SO# marker: "Ref" becomes "|SO#Ref|" or "|P:SO#Ref|".
    ''' </summary>
    Private Sub AddFirstSonVar(ByVal sVar As String, ByVal sTag As String)
        Try
            Dim stValue As String = ""
            If sTag Is Nothing Or sTag = "" Then
                stValue = "|SO#" & sVar & "|"
            Else
                stValue = sTag & "SO#" & sVar & "|"
            End If
            UcConcatValue.AddButton(UCConcatButton.TypeButton.FirstSon, sVar, stValue)
        Catch ex As Exception
            myPDMStandard.mcmyCAD.myCAD_WriteInLog("Error in AddFirstSonVar", False)
            myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(ex, Err)

        End Try
    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Opens the same dialog preloaded with the clicked button's type and value, so that the user
    ''' can retarget that element.
    ''' </summary>
    Private Sub UcConcatValue_ButtonC_Click(ByRef sender As Object) Handles UcConcatValue.ButtonC_Click
        Try

            Dim swcDefine As New myPDMStandard2013.swffProperties(edmVault, myPDMStandard)
            swcDefine.TopMost = True
            swcDefine.blAddLayer = ShowLayer
            swcDefine.blAddNewFileExtension = ShowAddNewFileExtension
            swcDefine.blAddConfiguration = ShowConfiguration
            myPDMStandard.mcmyCAD.TraductionsForm(swcDefine, swcDefine)
            ' The OK button gets its own translated caption, which marks this dialog as an edit
            ' rather than an add.
            swcDefine.Button_OK.Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg059")
            swcDefine.loadData()
            ' The sender is the clicked field button itself. Its ImageIndex gives its type and its
            ' Tag gives its stored value.
            Dim bApC As Button = sender

            If blShowFixValue = False Then
                swcDefine.swfrbFixe.Enabled = False
                swcDefine.swftbFixe.Enabled = False
            Else
                swcDefine.swfrbFixe.Enabled = True
                swcDefine.swftbFixe.Enabled = True
            End If
            If blShowPDMVar = False Then
                swcDefine.swfrbePDMVar.Enabled = False
                swcDefine.swfcbePDMVar.Enabled = False
                swcDefine.swfbOptionsVarPDM.Enabled = False
            Else
                swcDefine.swfrbePDMVar.Enabled = True
                swcDefine.swfcbePDMVar.Enabled = True
                swcDefine.swfbOptionsVarPDM.Enabled = True
            End If

            If blShowPDMVarFolder = False Then
                swcDefine.swfrbePDMVarFolder.Enabled = False
                swcDefine.swfcbePDMVarFolder.Enabled = False
                swcDefine.swfbOptionsVarPDMFolder.Enabled = False
            Else
                swcDefine.swfrbePDMVarFolder.Enabled = True
                swcDefine.swfcbePDMVarFolder.Enabled = True
                swcDefine.swfbOptionsVarPDMFolder.Enabled = True
            End If

            If blShowListCounter = False Then
                swcDefine.UcListCounter1.Enabled = False
                swcDefine.swfrbCounter.Enabled = False
            Else
                If Not edmVault Is Nothing Then
                    swcDefine.UcListCounter1.Enabled = True
                    swcDefine.swfrbCounter.Enabled = True
                End If

            End If

            If blShowSysVar = False Then
                swcDefine.swfrbSysVar.Enabled = False
                swcDefine.swfcbSysVar.Enabled = False
                swcDefine.swfbOptionsVarSys.Enabled = False
            Else
                swcDefine.swfrbSysVar.Enabled = True
                swcDefine.swfcbSysVar.Enabled = True
                swcDefine.swfbOptionsVarSys.Enabled = True
            End If

            If blShowFirstSonVar = False Then
                swcDefine.swfrbeFirstSonVar.Enabled = False
                swcDefine.swfcbeFirstSonVar.Enabled = False
                swcDefine.swfbOptionsVarFirstSon.Enabled = False
            Else
                swcDefine.swfrbeFirstSonVar.Enabled = True
                swcDefine.swfcbeFirstSonVar.Enabled = True
                swcDefine.swfbOptionsVarFirstSon.Enabled = True
            End If

            ' ImageIndex encodes the type: 0 folder variable, 1 file variable, 2 system field, 3
            ' counter, 4 first-son variable. The OK branch below writes the same numbers back.
            Select Case bApC.ImageIndex
                Case 0
                    swcDefine.swfrbePDMVarFolder.Checked = True
                    swcDefine.swfcbePDMVarFolder.Text = bApC.Text.TrimStart()
                    If bApC.Tag.ToString.Contains(":") Then
                        ' Keeps everything up to and including the last colon as the combo's tag,
                        ' so the rebuilt value reuses the prefix. The tag "|P:D#Proj|" gives
                        ' "|P:", and on OK that becomes "|P:" plus D#, the caption and a pipe.
                        swcDefine.swfcbePDMVarFolder.Tag = bApC.Tag.ToString.Substring(0, bApC.Tag.ToString.LastIndexOf(":")) & ":"
                    End If
                    swcDefine.swfcbePDMVarFolder.Focus()
                Case 1
                    swcDefine.swfrbePDMVar.Checked = True
                    swcDefine.swfcbePDMVar.Text = bApC.Text.TrimStart()
                    If bApC.Tag.ToString.Contains(":") Then

                        swcDefine.swfcbePDMVar.Tag = bApC.Tag.ToString.Substring(0, bApC.Tag.ToString.LastIndexOf(":")) & ":"
                    End If
                    swcDefine.swfcbePDMVar.Focus()
                Case 2
                    swcDefine.swfrbSysVar.Checked = True
                    swcDefine.swfcbSysVar.Text = bApC.Text.TrimStart()
                    If bApC.Tag.ToString.Contains(":") Then
                        swcDefine.swfcbSysVar.Tag = bApC.Tag.ToString.Substring(0, bApC.Tag.ToString.LastIndexOf(":")) & ":"
                    End If
                    swcDefine.swfcbSysVar.Focus()
                Case 3
                    swcDefine.swfrbCounter.Checked = True
                    ' Pre-selects the counter by ID. The tag without its pipes, "Counter#5", with
                    ' its 8-character marker skipped, gives "5".
                    swcDefine.UcListCounter1.m_SelectCounter(bApC.Tag.replace("|", "").Substring(8))
                    swcDefine.UcListCounter1.Focus()
                Case 4
                    swcDefine.swfrbeFirstSonVar.Checked = True
                    swcDefine.swfcbeFirstSonVar.Text = bApC.Text.TrimStart()
                    If bApC.Tag.ToString.Contains(":") Then
                        swcDefine.swfcbeFirstSonVar.Tag = bApC.Tag.ToString.Substring(0, bApC.Tag.ToString.LastIndexOf(":")) & ":"
                    End If
                    swcDefine.swfcbeFirstSonVar.Focus()
            End Select

            ' The event is raised only on OK, and the element keeps its place in the row.
            If swcDefine.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Select Case True
                    Case swcDefine.swfrbFixe.Checked
                        ' Fixed text is a text block, not a button: it is added just right of the
                        ' button, which is then removed, so the element keeps its position as
                        ' every other type, updated in place, does.
                        If swcDefine.swftbFixe.Text <> "" Then
                            UcConcatValue.AddButton(UCConcatButton.TypeButton.Text, swcDefine.swftbFixe.Text, swcDefine.swftbFixe.Text, bApC.Left + 1)
                        End If
                        UcConcatValue.ControlSuppress(bApC)
                    Case swcDefine.swfrbePDMVar.Checked
                        Dim stValue As String = ""
                        ' Rebuilds the value the way AddePDMVar does, then updates the button's
                        ' tooltip, caption, tag and image in place rather than adding a new
                        ' button.
                        If swcDefine.swfcbePDMVar.Tag Is Nothing Or swcDefine.swfcbePDMVar.Tag = "" Then
                            stValue = "|" & swcDefine.swfcbePDMVar.Text & "|"
                        Else
                            stValue = swcDefine.swfcbePDMVar.Tag & swcDefine.swfcbePDMVar.Text & "|"

                        End If
                        UcConcatValue.swfttInfo.SetToolTip(bApC, swcDefine.swfcbePDMVar.Text)
                        bApC.Text = swcDefine.swfcbePDMVar.Text
                        bApC.Tag = stValue
                        bApC.ImageIndex = 1
                    Case swcDefine.swfrbePDMVarFolder.Checked
                        Dim stValue As String = ""
                        If swcDefine.swfcbePDMVarFolder.Tag Is Nothing Or swcDefine.swfcbePDMVarFolder.Tag = "" Then
                            stValue = "|D#" & swcDefine.swfcbePDMVarFolder.Text & "|"
                        Else
                            stValue = swcDefine.swfcbePDMVarFolder.Tag & "D#" & swcDefine.swfcbePDMVarFolder.Text & "|"

                        End If
                        UcConcatValue.swfttInfo.SetToolTip(bApC, swcDefine.swfcbePDMVarFolder.Text)
                        bApC.Text = swcDefine.swfcbePDMVarFolder.Text
                        bApC.Tag = stValue
                        bApC.ImageIndex = 0
                    ' The counter case writes the tag directly and does not ask for confirmation,
                    ' unlike AddField, because it changes this button itself.
                    Case swcDefine.swfrbCounter.Checked
                        bApC.Text = swcDefine.UcListCounter1.m_nameSelectCounter
                        bApC.Tag = "|Counter#" & swcDefine.UcListCounter1.m_IDSelectCounter & "|"
                        UcConcatValue.swfttInfo.SetToolTip(bApC, swcDefine.UcListCounter1.m_nameSelectCounter)
                        bApC.ImageIndex = 3
                    Case swcDefine.swfrbSysVar.Checked
                        Dim stValue As String = ""
                        If swcDefine.swfcbSysVar.Tag Is Nothing Or swcDefine.swfcbSysVar.Tag = "" Then
                            ' The combo shows the label, so the token is looked up in dcSysValues.
                            ' A label missing from the map throws, and the catch below logs it.
                            stValue = "|" & dcSysValues.Item(swcDefine.swfcbSysVar.Text) & "|"

                        Else
                            stValue = swcDefine.swfcbSysVar.Tag & dcSysValues.Item(swcDefine.swfcbSysVar.Text) & "|"
                        End If
                        UcConcatValue.swfttInfo.SetToolTip(bApC, swcDefine.swfcbSysVar.Text)
                        bApC.Text = swcDefine.swfcbSysVar.Text
                        bApC.Tag = stValue
                        bApC.ImageIndex = 2
                    Case swcDefine.swfrbeFirstSonVar.Checked
                        Dim stValue As String = ""
                        If swcDefine.swfcbeFirstSonVar.Tag Is Nothing Or swcDefine.swfcbeFirstSonVar.Tag = "" Then
                            stValue = "|SO#" & swcDefine.swfcbeFirstSonVar.Text & "|"
                        Else
                            stValue = swcDefine.swfcbeFirstSonVar.Tag & "SO#" & swcDefine.swfcbeFirstSonVar.Text & "|"
                        End If
                        UcConcatValue.swfttInfo.SetToolTip(bApC, swcDefine.swfcbeFirstSonVar.Text)
                        bApC.Text = swcDefine.swfcbeFirstSonVar.Text
                        bApC.Tag = stValue
                        bApC.ImageIndex = 4
                End Select
                RaiseEvent ucConcatFileName_textChanged(Nothing, Nothing)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try


    End Sub


    ''' <summary>
    ''' Forwards the row's delete notification, so removing a button also signals a change.
    ''' </summary>
    Private Sub UcConcatValue_DeleteButton() Handles UcConcatValue.DeleteButton
        RaiseEvent ucConcatFileName_textChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Appends the clipboard text as a pattern without clearing, so a copied pattern is added after
    ''' the existing elements. Empty clipboard text adds nothing.
    ''' </summary>
    Private Sub UcConcatValue_PasteFormat() Handles UcConcatValue.PasteFormat
        Dim stClip As String = Clipboard.GetText()
        If Not stClip Is Nothing Then
            AddControls(stClip)
        End If


    End Sub




    Private Sub UcConcatValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcConcatValue.Load

    End Sub

    ''' <summary>
    ''' Passes tab-stop changes on to the button row.
    ''' </summary>
    Private Sub UcConcatValue_TabStopChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcConcatValue.TabStopChanged
        UcConcatValue.ActivateTab()

    End Sub

    ''' <summary>
    ''' Forwards a text change inside the row as this control's own change event.
    ''' </summary>
    Private Sub UcConcatValue_TextChange() Handles UcConcatValue.TextChange
        RaiseEvent ucConcatFileName_textChanged(Nothing, Nothing)

    End Sub

End Class
