' Hosts one of two counter editors, chosen by the storage format held in clCounter: the
' UcSmartCounter control for XML, SQL and SQLite, or ucMain for WEB. LoadData must run before the
' form is shown, because it stores the library and vault, fetches the counter settings, loads
' UcSmartCounter and wires both settings buttons. ProcessUI then swaps in the matching editor when
' the form is shown, after the options dialog closes, and when the control reports a format
' change. Process_swfbOptions copies the counter settings into an options dialog and, on OK,
' copies them back, saves them and rebuilds the data service for SQL or SQLite. OK either pushes
' web updates or saves, and a failed save blocks the next close.
Imports SmartCounterWeb.Controls.UserControls

Friend Class swffSettingsCounter_old

    ''' <summary>
    ''' Set in OK_Button_Click when SaveData fails; the next FormClosing cancels the close and
    ''' clears the flag, so only that one close is blocked.
    ''' </summary>
    Private blNotClose As Boolean
    Private clLibStandard As ClLightLibrary
    Private edmvault As EPDM.Interop.epdm.EdmVault5
    Private clCounter As ClCounters
    Private _licenceSw As String
    Private _orderId As String

    ''' <summary>
    ''' Returns False if fetching the counter instance or loading UcSmartCounter throws; clCounter
    ''' is then Nothing and no button handlers are attached. Each successful call attaches both
    ''' Click handlers again, so a second call makes one click run the options flow twice.
    ''' </summary>
    Public Function LoadData(Optional _clLibStandard As ClLightLibrary = Nothing, Optional _edmvault As EPDM.Interop.epdm.EdmVault5 = Nothing,
                                 Optional TypeCounter As clTypeCounter = Nothing, Optional LicenceSw As String = "", Optional OrderId As String = "") As Boolean
        clLibStandard = _clLibStandard
        edmvault = _edmvault
        _licenceSw = LicenceSw
        _orderId = OrderId

        Try
            clCounter = ClCounters.GetInstance(edmvault, False)
            UcSmartCounter.LoadData(clLibStandard, edmvault, clCounter)
        Catch ex As Exception
            clCounter = Nothing
            ' The null-conditional call skips logging when no library was passed.
            clLibStandard?.WriteErrInLog(ex, Err)
            Return False
        End Try

        ' TypeCounter is optional; when given, the control is told to show that counter's range.
        If TypeCounter IsNot Nothing Then
            UcSmartCounter.ViewRangeCounter(TypeCounter)
        End If

        ' The web editor's settings button and the classic control's options button both run the
        ' same options flow.
        AddHandler ucMain.swfbSettingButton.Click, AddressOf swfbSettingButton_Click
        AddHandler UcSmartCounter.swfbOptions.Click, AddressOf swfbSettingButton_Click

        Return True
    End Function

    ''' <summary>
    ''' ProcessUI runs after the dialog because OK can switch between the web editor and the classic
    ''' control.
    ''' </summary>
    Private Sub swfbSettingButton_Click(sender As Object, e As EventArgs)
        Process_swfbOptions(clLibStandard, clCounter)
        ProcessUI()
    End Sub

    ''' <summary>
    ''' In import mode the form, panel and OK button are retitled through translation keys, and
    ''' every counter selection and editing command is disabled. The control is reloaded last, so it
    ''' reflects counters after a format change.
    ''' </summary>
    Private Sub ShowOldSmartCounter()
        Controls.Add(UcSmartCounter)

        If CounterSelect <> "" Then
            UcSmartCounter.swfcbCounter.Text = CounterSelect
        End If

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

        UcSmartCounter.LoadData(clLibStandard, edmvault, clCounter)
    End Sub

    Private Sub ProcessUI()

        ' Suspending layout around the remove and add avoids a layout pass for each change.
        SuspendLayout()

        ' Both editors are removed first so that only one is hosted at a time; removing a control
        ' that is not a child has no effect.
        Controls.Remove(UcSmartCounter)
        Controls.Remove(ucMain)

        ' XML, SQL and SQLite share the classic control. Any other value adds nothing, which
        ' leaves the form without an editor.
        Select Case clCounter._enFormatSmartCounter
            Case ClCounters.enmFormatOptions.XML
                ShowOldSmartCounter()

            Case ClCounters.enmFormatOptions.SQL
                ShowOldSmartCounter()

            Case ClCounters.enmFormatOptions.SQLITE
                ShowOldSmartCounter()

            Case ClCounters.enmFormatOptions.WEB
                ' ShowSmartCounterWeb is an Async Sub, so ResumeLayout runs before the web data
                ' has finished loading.
                ShowSmartCounterWeb()

        End Select

        ResumeLayout()

    End Sub

    Private Sub CounterFormatChanged(sender As Object, e As EventArgs) Handles UcSmartCounter.counterFormatChanged
        ProcessUI()
    End Sub

    ''' <summary>
    ''' In web mode the changes are pushed through ucMain and the form closes without SaveData.
    ''' Otherwise a successful save keeps the selected counter name in CounterSelect. A failed save
    ''' reloads the control from storage and sets blNotClose, so the form stays open on the next
    ''' closing.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB Then
            ucMain.ProcessUpdates()
            Me.Close()
            Exit Sub
        End If

        If UcSmartCounter.SaveData() Then
            CounterSelect = UcSmartCounter.swfcbCounter.Text
            Me.Close()

        Else
            UcSmartCounter.LoadData(clLibStandard, edmvault, clCounter)
            blNotClose = True
        End If

    End Sub

    ''' <summary>
    ''' The editor is chosen only once the form appears, so LoadData must already have set
    ''' clCounter.
    ''' </summary>
    Private Sub swffSettingsCounter_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ProcessUI()
    End Sub

    Private Sub swffSettingsCounter_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If blNotClose Then
            blNotClose = False
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it; FormClosing still runs and honours
    ''' blNotClose.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub UcSmartCounter_Load(sender As Object, e As EventArgs) Handles UcSmartCounter.Load

    End Sub
    ''' <summary>
    ''' Before opening the dialog in a non-web mode, the current format is recorded in OldOptions
    ''' and the classic control may veto the dialog through IsOptionCanBeShowned. Exceptions are
    ''' logged through the passed library instead of being raised.
    ''' </summary>
    Public Sub Process_swfbOptions(_LightLibrary As ClLightLibrary, ByRef _clCounter As ClCounters)
        Try

            Using clFormOptions As New swffOptions(_LightLibrary, _clCounter)

                If _clCounter._enFormatSmartCounter <> ClCounters.enmFormatOptions.WEB Then
                    UcSmartCounter.OldOptions = _clCounter._enFormatSmartCounter
                    ' Exit Sub inside the Using block still disposes the dialog.
                    If UcSmartCounter.IsOptionCanBeShowned() = False Then Exit Sub
                End If

                '------------------------------------------------------------------------------------------
                ' XML
                '------------------------------------------------------------------------------------------
                clFormOptions.swftxtPathCounters.Text = _clCounter._PathXmlCounter

                '------------------------------------------------------------------------------------------
                ' Gettings MESSAGE
                '------------------------------------------------------------------------------------------
                clFormOptions.swfcbCreateReport.Checked = _clCounter._CreateReport

                '------------------------------------------------------------------------------------------
                ' Getting SQLITE Database
                clFormOptions.swftbPathSQLite.Text = _clCounter._sDatabasePathSQLite
                clFormOptions.swftbNameSQLite.Text = _clCounter._sDatabaseNameSQLite

                '------------------------------------------------------------------------------------------

                clFormOptions.swfcbWarning.Checked = _clCounter._WarningMessage
                ' NumericUpDown throws ArgumentOutOfRangeException when Value lies outside its
                ' Minimum and Maximum; that exception reaches the Catch and is only logged.
                clFormOptions.swfnudWarning.Value = _clCounter._NbrWarning
                clFormOptions.swfnudWarning.Text = _clCounter._NbrWarning.ToString
                ' The warning count can be edited only while warnings are enabled.
                If _clCounter._WarningMessage = True Then
                    clFormOptions.swfnudWarning.Enabled = True
                Else
                    clFormOptions.swfnudWarning.Enabled = False
                End If

                ' The radio buttons and the expanded panel mirror the current format; any format
                ' other than SQL, SQLite or WEB shows as XML.
                Select Case _clCounter._enFormatSmartCounter
                    Case ClCounters.enmFormatOptions.SQL
                        clFormOptions.swfrbXML.Checked = False
                        clFormOptions.swfrbSQL.Checked = True
                        clFormOptions.swfrbWeb.Checked = False
                        clFormOptions.swfrbSQLite.Checked = False

                        clFormOptions.upSQL.Expand = True
                        clFormOptions.upSQLite.Expand = False
                        clFormOptions.upXML.Expand = False
                        clFormOptions.upSmartCounterWeb.Expand = False

                    Case ClCounters.enmFormatOptions.SQLITE
                        clFormOptions.swfrbXML.Checked = False
                        clFormOptions.swfrbSQL.Checked = False
                        clFormOptions.swfrbWeb.Checked = False
                        clFormOptions.swfrbSQLite.Checked = True

                        clFormOptions.upSQL.Expand = False
                        clFormOptions.upSQLite.Expand = True
                        clFormOptions.upXML.Expand = False
                        clFormOptions.upSmartCounterWeb.Expand = False

                    Case ClCounters.enmFormatOptions.WEB
                        clFormOptions.swfrbXML.Checked = False
                        clFormOptions.swfrbSQL.Checked = False
                        clFormOptions.swfrbWeb.Checked = True
                        clFormOptions.swfrbSQLite.Checked = False

                        clFormOptions.upSQL.Expand = False
                        clFormOptions.upSQLite.Expand = False
                        clFormOptions.upXML.Expand = False
                        clFormOptions.upSmartCounterWeb.Expand = True

                    Case Else
                        clFormOptions.swfrbXML.Checked = True
                        clFormOptions.swfrbSQL.Checked = False
                        clFormOptions.swfrbWeb.Checked = False
                        clFormOptions.swfrbSQLite.Checked = False

                        clFormOptions.upSQL.Expand = False
                        clFormOptions.upSQLite.Expand = False
                        clFormOptions.upXML.Expand = True
                        clFormOptions.upSmartCounterWeb.Expand = False

                End Select

                clFormOptions.swftxtServerName.Text = _clCounter._sServerNameSQL
                ' The database name box shows the stored name, or "SmartCounter" when none is
                ' stored, and on OK its text is what gets saved.
                clFormOptions.swftxtDatabaseName.Text = If(_clCounter._sDatabaseNameSQL <> "", _clCounter._sDatabaseNameSQL, "SmartCounter")
                clFormOptions.swftxtUserSQL.Text = _clCounter._sUserSQL
                clFormOptions.swftxtPassWordSQL.Text = _clCounter._sPassWordSQL
                clFormOptions.swftbPathLogsSQL.Text = _clCounter._sPathLogsSQL

                clFormOptions.LoadData()

                If clFormOptions.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                    _clCounter._WarningMessage = clFormOptions.swfcbWarning.Checked
                    _clCounter._NbrWarning = CInt(clFormOptions.swfnudWarning.Value)

                    _clCounter._CreateReport = clFormOptions.swfcbCreateReport.Checked

                    ' The SQL and SQLite fields are written back whichever format is chosen, so
                    ' switching formats keeps the other settings.
                    _clCounter._sServerNameSQL = clFormOptions.swftxtServerName.Text
                    _clCounter._sDatabaseNameSQL = clFormOptions.swftxtDatabaseName.Text
                    _clCounter._sUserSQL = clFormOptions.swftxtUserSQL.Text
                    _clCounter._sPassWordSQL = clFormOptions.swftxtPassWordSQL.Text
                    _clCounter._sPathLogsSQL = clFormOptions.swftbPathLogsSQL.Text

                    _clCounter._sDatabaseNameSQLite = clFormOptions.swftbNameSQLite.Text
                    _clCounter._sDatabasePathSQLite = clFormOptions.swftbPathSQLite.Text

                    ' Select Case True takes the first checked radio button. The XML path is
                    ' stored only when XML is chosen, and if no button is checked the format stays
                    ' unchanged.
                    Select Case True
                        Case clFormOptions.swfrbXML.Checked
                            _clCounter._PathXmlCounter = clFormOptions.swftxtPathCounters.Text
                            _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.XML

                        Case clFormOptions.swfrbSQL.Checked
                            _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQL
                            ' The existing service instance is removed and a new one is built from
                            ' the fields just saved. The SQLite file is the path combined with the
                            ' name plus ".sqlite": path C:\Data and name Counters give
                            ' C:\Data\Counters.sqlite.
                            EF_ServicesNew.RemoveInstanceSQL()
                            Dim efService = EF_ServicesNew.Instance(_clCounter._sServerNameSQL, _clCounter._sDatabaseNameSQL, _clCounter._sUserSQL, _clCounter._sPassWordSQL, _clCounter._sPathLogsSQL, _LightLibrary,
                                                    _clCounter._enFormatSmartCounter, IO.Path.Combine(_clCounter._sDatabasePathSQLite, _clCounter._sDatabaseNameSQLite & ".sqlite"))

                        Case clFormOptions.swfrbSQLite.Checked
                            _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQLITE
                            EF_ServicesNew.RemoveInstanceSQL()
                            Dim efService = EF_ServicesNew.Instance(_clCounter._sServerNameSQL, _clCounter._sDatabaseNameSQL, _clCounter._sUserSQL, _clCounter._sPassWordSQL, _clCounter._sPathLogsSQL, _LightLibrary,
                                                    _clCounter._enFormatSmartCounter, IO.Path.Combine(_clCounter._sDatabasePathSQLite, _clCounter._sDatabaseNameSQLite & ".sqlite"))

                        Case clFormOptions.swfrbWeb.Checked
                            _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB
                    End Select

                    ' Runs on every OK, whatever format was chosen.
                    _clCounter.SaveOptionsSmartCounter()

                    If _clCounter._enFormatSmartCounter <> ClCounters.enmFormatOptions.WEB Then

                        ' Only the classic control holds a counter list to reload.
                        Me.UcSmartCounter.ReloadCountersAfterOptionChanged(_clCounter)

                    End If

                End If

                ' Runs after both OK and Cancel, as long as the resulting format is not WEB.
                If _clCounter._enFormatSmartCounter <> ClCounters.enmFormatOptions.WEB Then UcSmartCounter.SetupUIAfterOptionShowned()

            End Using

        Catch ex As Exception
            ' Writes a fixed marker line first, then the exception details.
            _LightLibrary.WriteInLog("Error in 'Test'", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Holds the counter name that is preselected in the classic control and passed to the web
    ''' editor; it is updated after each successful save.
    ''' </summary>
    Private _CounterSelect As String
    Public Property CounterSelect As String
        Get
            Return _CounterSelect
        End Get
        Set(value As String)
            _CounterSelect = value
        End Set
    End Property

    ''' <summary>
    ''' Pushes changes only in web mode and leaves the form open.
    ''' </summary>
    Private Sub swfbApply_Click(sender As Object, e As EventArgs)
        If clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB Then
            ucMain.ProcessUpdates()
        End If
    End Sub
    ''' <summary>
    ''' Must be set before the form is shown, because ShowOldSmartCounter reads it each time the
    ''' classic control is added.
    ''' </summary>
    Private _blImportMode As Boolean
    Public Property blImportMode As Boolean
        Get
            Return _blImportMode
        End Get
        Set(value As Boolean)
            _blImportMode = value
        End Set
    End Property
    ''' <summary>
    ''' Because this is an Async Sub, exceptions must be caught here; they are shown to the user in
    ''' a message box rather than logged. ucMain is added before loading, so it appears while its
    ''' data is still arriving.
    ''' </summary>
    Private Async Sub ShowSmartCounterWeb()
        Try
            Controls.Add(ucMain)
            ' The web controller comes from ClCounters.GetInstance called without a vault,
            ' together with the library's language options and the preselected counter.
            Await ucMain.LoadDatas(ClCounters.GetInstance(Nothing, False).ControllerWeb, clLibStandard.LanguageOptions, CounterSelect)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
End Class
