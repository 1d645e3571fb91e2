' Hosts one of two counter editors in Panel1: UcSmartCounter for the XML, SQL and SQLite formats,
' or ucMain for the web format. The choice comes from the format stored in the shared ClCounters
' instance. LoadData must set clCounter before ucSettingsCounter_Load runs, because ProcessUI
' reads its format. Either editor's options button opens swffOptions through Process_swfbOptions;
' that method writes the chosen format back, and ProcessUI then swaps the editor. OK saves through
' whichever editor is shown; outside unique-form mode it also starts a short button lock, while
' Cancel raises event_ResetUC.
Imports SmartCounterWeb.Controls.UserControls

Public Class ucSettingsCounter
    Public Delegate Sub ResetUC()
    Public Event event_ResetUC As ResetUC
    ''' <summary>
    ''' Set when an old-format save fails; the parent's FormClosing handler uses it to cancel
    ''' exactly one close and then clears it.
    ''' </summary>
    Private blNotClose As Boolean
    Private clLibStandard As ClLightLibrary
    Private edmvault As EPDM.Interop.epdm.EdmVault5

    Private clCounter As ClCounters

    Private sLicenceSw As String
    Private sOrderId As String
    Private _typeCounter As clTypeCounter
    ''' <summary>
    ''' Counts Timer1 ticks while OK and Cancel are locked; reset to 0 when the lock ends.
    ''' </summary>
    Private i_timer As Integer = 0
    ''' <summary>
    ''' True when this control is the whole dialog. OK and Cancel then act on the parent form,
    ''' Traduction keeps the designer button texts, and no lock timer runs.
    ''' </summary>
    Public blIsUniqueForm As Boolean = False
    Private _CounterSelect As String
    Private _blImportMode As Boolean
    Public Sub New()


        ' Outside the designer, builds the child controls and loads the text table named after
        ' this type's namespace. Both editors' options buttons are routed to one handler.
        If Not Me.DesignMode Then

            InitializeComponent()
            clLibStandard = New ClLightLibrary
            clLibStandard.LoadXml(Me.GetType.Namespace & ".NLSSmartCounter.xml")
            AddHandler ucMain.swfbSettingButton.Click, AddressOf swfbSettingButton_Click
            AddHandler UcSmartCounter.swfbOptions.Click, AddressOf swfbSettingButton_Click
        End If
    End Sub
    ''' <summary>
    ''' ParentForm must already be set when the host calls this, or hooking FormClosing fails;
    ''' ProcessUI then places the editor that matches the stored format.
    ''' </summary>
    Public Sub ucSettingsCounter_Load()
        AddHandler Me.ParentForm.FormClosing, AddressOf ucSettingsCounter_ParentFormClosing

        ProcessUI()
    End Sub
    ''' <summary>
    ''' Arguments passed as Nothing keep the previous library and vault, but the type counter,
    ''' licence and order id are always overwritten, so empty strings replace old values. If
    ''' ClCounters.GetInstance throws, clCounter is left Nothing, the error is logged when a library
    ''' exists, and False is returned. A given type counter makes the old editor show its range.
    ''' </summary>
    Public Function LoadData(
                       Optional ByVal _clLibStandard As ClLightLibrary = Nothing,
                        Optional ByVal _edmvault As EPDM.Interop.epdm.EdmVault5 = Nothing,
                        Optional TypeCounter As clTypeCounter = Nothing,
                        Optional ByVal LicenceSw As String = "",
                        Optional ByVal OrderId As String = "") As Boolean

        If _clLibStandard IsNot Nothing Then
            clLibStandard = _clLibStandard
        End If

        If _edmvault IsNot Nothing Then
            edmvault = _edmvault
        End If

        _typeCounter = TypeCounter
        sLicenceSw = LicenceSw
        sOrderId = OrderId
        Try
            clCounter = ClCounters.GetInstance(edmvault, False)
        Catch ex As Exception
            clCounter = Nothing
            clLibStandard?.WriteErrInLog(ex, Err)
            Return False
        End Try

        If TypeCounter IsNot Nothing Then
            UcSmartCounter.ViewRangeCounter(TypeCounter)
        End If

        Return True
    End Function
    ''' <summary>
    ''' Translates every control text and tooltip. When embedded rather than standalone, OK and
    ''' Cancel take the msg098 and msg099 texts instead.
    ''' </summary>
    Public Sub Traduction()
        clLibStandard.TraductionsForm(Me, Me, ToolTip1)
        If Not blIsUniqueForm Then
            OK_Button.Text = clLibStandard.Traduction2("msg098", "", "", "", "", "", "")
            Cancel_Button.Text = clLibStandard.Traduction2("msg099", "", "", "", "", "", "")
        End If

    End Sub
    ''' <summary>
    ''' Maps a two-letter code, case-insensitively, to the library's numeric language index; any
    ''' other code falls back to 1, the same index as "en". Example: "DE" becomes "de", then "2", so
    ''' LanguageOptions is 2.
    ''' </summary>
    Public Sub SetLanguage(language As String)
        Select Case language.ToLower
            Case "fr"
                language = "0"

            Case "en"
                language = "1"

            Case "de"
                language = "2"

            Case "zh"
                language = "3"

            Case "pl"
                language = "4"

            Case "ko"
                language = "5"

            Case "es"
                language = "6"

            Case "tr"
                language = "7"

            Case "pt"
                language = "8"

            Case "it"
                language = "9"

            Case Else
                language = "1"

        End Select

        clLibStandard.LanguageOptions = CInt(language)
    End Sub
    ''' <summary>
    ''' Both editors' options buttons land here; the dialog may change the storage format, so
    ''' ProcessUI is rerun to swap editors.
    ''' </summary>
    Private Sub swfbSettingButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Process_swfbOptions(clLibStandard, clCounter)
        ProcessUI()
    End Sub


    ''' <summary>
    ''' Adds the old-format editor and preselects the remembered counter when one is set.
    ''' </summary>
    Private Sub ShowOldSmartCounter()
        Panel1.Controls.Add(UcSmartCounter)

        If Me.CounterSelect <> "" Then
            UcSmartCounter.swfcbCounter.Text = Me.CounterSelect
        End If

        ' Import mode retitles the panel and OK, and disables every control that could change the
        ' counter, its rules, the options or the ranges, so the user can only confirm.
        If blImportMode Then

            Me.Text = clLibStandard.Traduction2("msg081", "", "", "", "", "", "")
            UcSmartCounter.UserPanel2.Text = clLibStandard.Traduction2("msg082", "", "", "", "", "", "")
            OK_Button.Text = clLibStandard.Traduction2("msg083", "", "", "", "", "", "")
            UcSmartCounter.swfcbCounter.Enabled = False
            UcSmartCounter.swfbDeleteCounter.Enabled = False
            UcSmartCounter.swfbModifyName.Enabled = False
            UcSmartCounter.swfAddCounter.Enabled = False
            UcSmartCounter.swfbImportRangeCounter.Enabled = False
            UcSmartCounter.swfcbSimplifiedRules.Enabled = False
            UcSmartCounter.swfcbAdvancedRules.Enabled = False
            UcSmartCounter.swfbOptions.Enabled = False
            UcSmartCounter.swfbRangeCounter.Enabled = False

        End If


        ' Loads the editor's data after the lock-down so it fills the controls as configured
        ' above.
        UcSmartCounter.LoadData(clLibStandard, edmvault, clCounter)
    End Sub
    ''' <summary>
    ''' Both editors are removed before one is added, so repeated calls never stack them;
    ''' Suspend/ResumeLayout batch the change. A format matching none of the four cases leaves
    ''' Panel1 empty.
    ''' </summary>
    Private Sub ProcessUI()

        Me.SuspendLayout()
        Panel1.Controls.Remove(UcSmartCounter)
        Panel1.Controls.Remove(ucMain)

        Select Case clCounter._enFormatSmartCounter
            Case ClCounters.enmFormatOptions.XML
                ShowOldSmartCounter()
            Case ClCounters.enmFormatOptions.SQL
                ShowOldSmartCounter()
            Case ClCounters.enmFormatOptions.SQLITE
                ShowOldSmartCounter()
            Case ClCounters.enmFormatOptions.WEB
                ShowSmartCounterWeb()
        End Select
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Raised by the old editor when its format changes, so the matching editor is shown.
    ''' </summary>
    Private Sub CounterFormatChanged(sender As Object, e As EventArgs) Handles UcSmartCounter.counterFormatChanged
        ProcessUI()
    End Sub
    ''' <summary>
    ''' For the web format, ucMain pushes its pending updates. Otherwise SaveData is tried: on
    ''' success the selected counter is remembered, and on failure the editor is reloaded from
    ''' stored data and the next parent close is cancelled once.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB Then
            ucMain.ProcessUpdates()
            If blIsUniqueForm Then
                Me.ParentForm.Close()
            End If
        Else
            If UcSmartCounter.SaveData() Then
                Me.CounterSelect = UcSmartCounter.swfcbCounter.Text
                If blIsUniqueForm Then
                    Me.ParentForm.Close()
                End If
            Else
                UcSmartCounter.LoadData(clLibStandard, Me.edmvault, clCounter)
                blNotClose = True
            End If
        End If

        ' In embedded mode, OK starts the timed lock of both buttons with the validation indicator
        ' shown.
        If Not blIsUniqueForm Then
            Timer1.Start()
        End If
    End Sub
    ''' <summary>
    ''' Cancels only the first close after a failed save, because the flag is cleared here.
    ''' </summary>
    Private Sub ucSettingsCounter_ParentFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If blNotClose Then
            blNotClose = False
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Standalone, the parent form's result becomes Cancel; embedded, the host is told to reset
    ''' through event_ResetUC.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If blIsUniqueForm Then
            Me.ParentForm.DialogResult = DialogResult.Cancel
        Else
            RaiseEvent event_ResetUC()
        End If
    End Sub
    Public Property CounterSelect() As String
        Get
            Return _CounterSelect
        End Get
        Set(ByVal value As String)
            _CounterSelect = value
        End Set
    End Property
    Public Property blImportMode() As Boolean
        Get
            Return _blImportMode
        End Get
        Set(ByVal value As Boolean)
            _blImportMode = value
        End Set
    End Property
    ''' <summary>
    ''' For non-web formats the old editor first receives the current format and may veto the
    ''' dialog. The dialog is filled from _clCounter; only on OK are all fields copied back, the
    ''' format is chosen, and the options are saved. Any exception is logged and not rethrown.
    ''' </summary>
    Public Sub Process_swfbOptions(
                 ByVal _LightLibrary As ClLightLibrary,
                 ByRef _clCounter As ClCounters)
        Try
            If _clCounter._enFormatSmartCounter <> ClCounters.enmFormatOptions.WEB Then
                UcSmartCounter.OldOptions = _clCounter._enFormatSmartCounter
                If Not UcSmartCounter.IsOptionCanBeShowned Then Exit Sub
            End If
            Dim swff As New swffOptions(_LightLibrary, _clCounter)

            swff.swftxtPathCounters.Text = _clCounter._PathXmlCounter
            swff.swfcbCreateReport.Checked = _clCounter._CreateReport
            swff.swftbPathSQLite.Text = _clCounter._sDatabasePathSQLite
            swff.swftbNameSQLite.Text = _clCounter._sDatabaseNameSQLite
            swff.swfcbWarning.Checked = _clCounter._WarningMessage
            ' Sets both Value and Text so the numeric box shows the stored count.
            swff.swfnudWarning.Value = _clCounter._NbrWarning
            swff.swfnudWarning.Text = _clCounter._NbrWarning.ToString

            If _clCounter._WarningMessage Then
                swff.swfnudWarning.Enabled = True
            Else
                swff.swfnudWarning.Enabled = False
            End If

            ' Checks the radio button for the current format and expands only its panel; any
            ' format other than SQL, SQLite or WEB, XML included, shows the XML section.
            Select Case _clCounter._enFormatSmartCounter
                Case ClCounters.enmFormatOptions.SQL
                    swff.swfrbXML.Checked = False
                    swff.swfrbSQL.Checked = True
                    swff.swfrbWeb.Checked = False
                    swff.swfrbSQLite.Checked = False
                    swff.upSQL.Expand = True
                    swff.upSQLite.Expand = False
                    swff.upXML.Expand = False
                    swff.upSmartCounterWeb.Expand = False

                Case ClCounters.enmFormatOptions.SQLITE
                    swff.swfrbXML.Checked = False
                    swff.swfrbSQL.Checked = False
                    swff.swfrbWeb.Checked = False
                    swff.swfrbSQLite.Checked = True
                    swff.upSQL.Expand = False
                    swff.upSQLite.Expand = True
                    swff.upXML.Expand = False
                    swff.upSmartCounterWeb.Expand = False
                Case ClCounters.enmFormatOptions.WEB
                    swff.swfrbXML.Checked = False
                    swff.swfrbSQL.Checked = False
                    swff.swfrbWeb.Checked = True
                    swff.swfrbSQLite.Checked = False
                    swff.upSQL.Expand = False
                    swff.upSQLite.Expand = False
                    swff.upXML.Expand = False
                    swff.upSmartCounterWeb.Expand = True
                Case Else
                    swff.swfrbXML.Checked = True
                    swff.swfrbSQL.Checked = False
                    swff.swfrbWeb.Checked = False
                    swff.swfrbSQLite.Checked = False
                    swff.upSQL.Expand = False
                    swff.upSQLite.Expand = False
                    swff.upXML.Expand = True
                    swff.upSmartCounterWeb.Expand = False
            End Select

            swff.swftxtServerName.Text = _clCounter._sServerNameSQL
            ' The database name box shows the stored name, or "SmartCounter" when none is stored.
            ' On OK, the box's value is saved.
            swff.swftxtDatabaseName.Text = If(_clCounter._sDatabaseNameSQL <> "", _clCounter._sDatabaseNameSQL, "SmartCounter")
            swff.swftxtUserSQL.Text = _clCounter._sUserSQL
            swff.swftxtPassWordSQL.Text = _clCounter._sPassWordSQL
            swff.swftbPathLogsSQL.Text = _clCounter._sPathLogsSQL

            swff.LoadData()

            ' Cancelling the dialog leaves every counter setting untouched; the dialog is still
            ' disposed below.
            If swff.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _clCounter._WarningMessage = swff.swfcbWarning.Checked
                _clCounter._NbrWarning = CInt(swff.swfnudWarning.Value)
                _clCounter._CreateReport = swff.swfcbCreateReport.Checked
                _clCounter._sServerNameSQL = swff.swftxtServerName.Text
                _clCounter._sDatabaseNameSQL = swff.swftxtDatabaseName.Text
                _clCounter._sUserSQL = swff.swftxtUserSQL.Text
                _clCounter._sPassWordSQL = swff.swftxtPassWordSQL.Text
                _clCounter._sPathLogsSQL = swff.swftbPathLogsSQL.Text
                _clCounter._sDatabaseNameSQLite = swff.swftbNameSQLite.Text
                _clCounter._sDatabasePathSQLite = swff.swftbPathSQLite.Text

                ' Select Case True takes the first checked button in the order XML, SQL, SQLite,
                ' Web; the XML path is stored only when XML is chosen.
                Select Case True
                    Case swff.swfrbXML.Checked
                        _clCounter._PathXmlCounter = swff.swftxtPathCounters.Text
                        _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.XML

                    Case swff.swfrbSQL.Checked
                        _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQL
                        ' For SQL and SQLite the cached EF_ServicesNew instance is dropped and
                        ' rebuilt with the new settings. The SQLite file path is folder plus name
                        ' plus ".sqlite"; for example, folder C:\Data and name Counters give
                        ' C:\Data\Counters.sqlite.
                        EF_ServicesNew.RemoveInstanceSQL()
                        Dim SQLite_Path_FileDB As String = System.IO.Path.Combine(_clCounter._sDatabasePathSQLite, _clCounter._sDatabaseNameSQLite & ".sqlite")
                        Dim oServices = EF_ServicesNew.Instance(_clCounter._sServerNameSQL, _clCounter._sDatabaseNameSQL, _clCounter._sUserSQL, _clCounter._sPassWordSQL,
                                _clCounter._sPathLogsSQL, _LightLibrary, _clCounter._enFormatSmartCounter, SQLite_Path_FileDB)

                    Case swff.swfrbSQLite.Checked
                        _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQLITE
                        EF_ServicesNew.RemoveInstanceSQL()
                        Dim SQLite_Path_FileDB As String = System.IO.Path.Combine(_clCounter._sDatabasePathSQLite, _clCounter._sDatabaseNameSQLite & ".sqlite")
                        Dim oServices = EF_ServicesNew.Instance(_clCounter._sServerNameSQL, _clCounter._sDatabaseNameSQL, _clCounter._sUserSQL, _clCounter._sPassWordSQL,
                                _clCounter._sPathLogsSQL, _LightLibrary, _clCounter._enFormatSmartCounter, SQLite_Path_FileDB)

                    Case swff.swfrbWeb.Checked
                        _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB

                End Select

                ' Saved after the format is set, so the chosen format is persisted with the other
                ' options.
                _clCounter.SaveOptionsSmartCounter()

                ' Only the old editor reloads its counters here; the web editor is loaded by
                ' ProcessUI.
                If _clCounter._enFormatSmartCounter <> ClCounters.enmFormatOptions.WEB Then
                    UcSmartCounter.ReloadCountersAfterOptionChanged(_clCounter)
                End If

            End If
            swff.Dispose()

            ' Runs whether the dialog was accepted or cancelled, so the old editor's UI is reset
            ' either way.
            If _clCounter._enFormatSmartCounter <> ClCounters.enmFormatOptions.WEB Then
                UcSmartCounter.SetupUIAfterOptionShowned()
            End If

        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in 'Test'", False)
            _LightLibrary.WriteErrInLog(ex, Err)

        End Try

    End Sub
    ''' <summary>
    ''' Pushes the web editor's updates without closing or locking; does nothing for other formats.
    ''' </summary>
    Private Sub swfbApply_Click(sender As Object, e As EventArgs)
        If clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB Then
            ucMain.ProcessUpdates()
        End If
    End Sub

    ''' <summary>
    ''' The first five ticks keep the indicator visible and both buttons disabled while i_timer
    ''' counts from 0 to 5; the sixth tick sees 5, restores the buttons and stops.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If i_timer < 5 Then
            swfpb_Validation.Visible = True
            OK_Button.Enabled = False
            Cancel_Button.Enabled = False
            i_timer += 1

        Else
            swfpb_Validation.Visible = False
            OK_Button.Enabled = True
            Cancel_Button.Enabled = True
            i_timer = 0
            Timer1.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Async Sub, so ProcessUI returns before ucMain has finished loading. The web controller comes
    ''' from a fresh GetInstance call with no vault, and any failure appears as a warning box
    ''' instead of escaping.
    ''' </summary>
    Private Async Sub ShowSmartCounterWeb()

        Try
            Panel1.Controls.Add(ucMain)
            Await ucMain.LoadDatas(ClCounters.GetInstance(Nothing, False).ControllerWeb, clLibStandard.LanguageOptions, Me.CounterSelect)

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try


    End Sub
End Class
