' A WinForms user control that edits a list of counters held by a ClCounters object and writes
' them back either to an XML file or, for SQL and SQLite, through the shared EF_ServicesNew
' instance. LoadData must run first, because it sets _LightLibrary and _clCounter, which almost
' every handler uses, and fills the counter combo from GetAllCounter. Selecting a name in the
' combo first writes the pending edits of the previous counter into _lstCounter at _ActiveIndex
' through SetCounterParms, then loads the new counter into the panels. Edits are tracked by each
' counter's IsModify flag and by blHightCounterModify. SaveData or SaveDataSQL flushes the active
' counter the same way, then persists the whole list.
Imports System.Xml

Public Class UcSmartCounter
    Public Event counterFormatChanged As EventHandler
    'Controls de la liste de compteur
    Private _lstCounter As List(Of clTypeCounter)

    'Compteur en cours de traitement
    Private _ActiveCounter As clTypeCounter

    'Contient les options de smartCounter 
    Private _clCounter As ClCounters
    ''' <summary>
    ''' Set or Get gestionare de compteur
    ''' </summary>
    ''' <returns></returns>
    Public Property ClCounter() As ClCounters
        Get
            Return _clCounter
        End Get
        Set(ByVal value As ClCounters)
            _clCounter = value
        End Set
    End Property

    'Index du compteur en cours de traitement
    Private _ActiveIndex As Integer


    'Compteur en cours de traitement
    Private blHightCounterModify As Boolean

    'Useful dll
    Private _LightLibrary As ClLightLibrary

    ''' <summary>
    ''' Vault handle from LoadData; swfbFirstChars_Click lists its variable names, and it is passed
    ''' to frmRangeCounter.
    ''' </summary>
    Private _oedmVault As EPDM.Interop.epdm.EdmVault5
    ''' <summary>
    ''' Clears the loaded state so the next LoadData starts fresh. _LightLibrary is kept, so a later
    ''' LoadData that receives a library keeps the existing one, because its ElseIf only assigns
    ''' when the field is Nothing.
    ''' </summary>
    Public Sub ucSmartCounter_rest()
        _lstCounter = Nothing
        _ActiveCounter = Nothing
        _clCounter = Nothing
        _ActiveIndex = 0
        _oedmVault = Nothing
        ' swfcbCounter_SelectedIndexChanged compares OldOptions with the current format, so
        ' resetting it to XML makes that comparison start from a known value.
        OldOptions = ClCounters.enmFormatOptions.XML
        swfcbCounter.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Add new counter in counter list
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfAddCounter_Click(sender As Object, e As EventArgs) Handles swfAddCounter.Click
        ' Prompts for a unique name, creates a counter bound to the current storage format, then
        ' selects it so the selection handler loads it into the panels.
        Try
            Dim strName As String = ""


' Jump target for a rejected duplicate; strName keeps the rejected text, so the input box reopens
' with it as the default.
addcountername:

            ' TopMost is saved before the parent form is sent back so the input box can show above
            ' it; it is restored at the end of the successful path.
            Dim blOnTop As Boolean = Me.ParentForm.TopMost
            Me.ParentForm.SendToBack()
            strName = _LightLibrary.InputBox(_LightLibrary.Traduction2("msg015", "", "", "", "", "", ""), _LightLibrary.Traduction2("msg025", "", "", "", "", "", ""), strName, Me)
            ' An empty result, which is what a cancelled input box gives here, ends the handler
            ' without adding anything.
            If strName = "" Then Exit Sub
            If _lstCounter IsNot Nothing Then
                For Each oCounter In _lstCounter
                    ' Names are compared as exact strings against every existing counter; a match
                    ' shows a warning and asks again.
                    If oCounter.Name = strName Then
                        MessageBox.Show(Me, _LightLibrary.Traduction2("msg017", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        GoTo addcountername
                    End If
                Next
            Else
                ' _lstCounter is Nothing when GetAllCounter returned nothing in LoadData, so the
                ' first added counter creates the list.
                _lstCounter = New List(Of clTypeCounter)
            End If
            If _lstCounter.Count = 0 Then
                _ActiveCounter = Nothing
            End If

            ' XML counters get no EF service. SQL and SQLite counters share
            ' EF_ServicesNew.Instance, which is created here on first need.
            If _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.XML Then
                _lstCounter.Add(New clTypeCounter(_LightLibrary, strName, CType(Nothing, EF_ServicesNew)))

            ElseIf (_clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQL) Or (_clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQLITE) Then

                ' The SQLite file path is the configured folder combined with the database name
                ' plus ".sqlite". For example, folder "Data" and name "SmartCounter" give
                ' "Data\SmartCounter.sqlite".
                If EF_ServicesNew.Instance Is Nothing Then
                    EF_ServicesNew.RemoveInstanceSQL()
                    Dim oEFServices As EF_ServicesNew = EF_ServicesNew.Instance(_clCounter._sServerNameSQL, _clCounter._sDatabaseNameSQL, _clCounter._sUserSQL, _clCounter._sPassWordSQL, _clCounter._sPathLogsSQL, _LightLibrary, _clCounter._enFormatSmartCounter, IO.Path.Combine(_clCounter._sDatabasePathSQLite, _clCounter._sDatabaseNameSQLite & ".sqlite"))
                End If

                _lstCounter.Add(New clTypeCounter(_LightLibrary, strName, EF_ServicesNew.Instance))

            End If

            ' Items.Add returns the new item's index. Setting SelectedIndex to it raises
            ' swfcbCounter_SelectedIndexChanged, which flushes the previous counter and loads this
            ' one.
            Me.swfcbCounter.SelectedIndex = Me.swfcbCounter.Items.Add(strName)
            ' This runs after the selection handler, so it overrides the Panel2 visibility that
            ' the handler set from the range list.
            Me.Panel2.Visible = False
            Me.ParentForm.TopMost = blOnTop
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfAddCounter_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the counter named in the combo after a Yes/No confirmation. SQL and SQLite remove it
    ''' from the store at once; XML only drops it from the list, and SaveData later removes its
    ''' node.
    ''' </summary>
    Private Sub swfbDeleteCounter_Click(sender As Object, e As EventArgs) Handles swfbDeleteCounter.Click
        Try
            'Delete counter
            If swfcbCounter.Text <> "" Then
                If MessageBox.Show(Me, _LightLibrary.Traduction2("msg013", swfcbCounter.Text, "", "", "", "", ""),
                    _LightLibrary.Traduction2("msg014", "", "", "", "", "", ""),
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    ' The store delete goes through _ActiveCounter, which the selection handler
                    ' keeps on the counter shown in the combo. If it fails, the handler exits
                    ' before the in-memory list is touched.
                    If (_clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQL) Or (_clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQLITE) Then

                        If Not _ActiveCounter.DeleteCounterSQL Then
                            MessageBox.Show(Me,
          "Une erreur est survenu lors de la suppression du compteur.",
                      _LightLibrary.Traduction2("msg014", "", "", "", "", "", ""),
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If

                    ' Names are kept unique by the add and rename checks, so FindIndex by name
                    ' hits the single matching counter.
                    Dim intIndex As Integer = _lstCounter.FindIndex(Function(m1 As clTypeCounter) (m1.Name = swfcbCounter.Text))
                    _lstCounter.RemoveAt(intIndex)

                    ' _ActiveCounter is cleared before the combo is rebuilt, so the selection
                    ' change that follows does not write the deleted counter back into the list at
                    ' a stale index.
                    _ActiveCounter = Nothing
                    swfcbCounter.Items.Clear()
                    _lstCounter.ForEach(Function(m1 As clTypeCounter) swfcbCounter.Items.Add(m1.Name))
                    ' Selecting index 0 loads the first remaining counter. With none left, the
                    ' handler is called directly with empty combo text, which disables the buttons
                    ' and the options panel.
                    If swfcbCounter.Items.Count <> 0 Then
                        swfcbCounter.SelectedIndex = 0
                    Else
                        swfcbSimplifiedRules.Checked = True
                        swfcbCounter_SelectedIndexChanged(Nothing, Nothing)
                    End If
                End If
            End If
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfbDeleteCounter_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Renames the selected counter. The new name must differ from every other counter's name, and
    ''' range entries that follow the counter's name are renamed with it.
    ''' </summary>
    Private Sub swfbModifyName_Click(sender As Object, e As EventArgs) Handles swfbModifyName.Click
        Try
            'Modify name of counter
            Dim strName As String = swfcbCounter.Text

            ' The counter is found by its current name before the prompt, because strName is
            ' overwritten by the input box.
            Dim oCounter As clTypeCounter = _lstCounter.Find(Function(m1 As clTypeCounter) (m1.Name = strName))
            Dim blOnTop As Boolean = Me.ParentForm.TopMost
            Me.ParentForm.SendToBack()
' Jump target for a rejected name; the input box reopens with the rejected text.
modifycountername:

            strName = _LightLibrary.InputBox(_LightLibrary.Traduction2("msg015", "", "", "", "", "", ""), _LightLibrary.Traduction2("msg016", "", "", "", "", "", ""), strName, Me)
            If strName = "" Then Exit Sub

            For Each m1 In _lstCounter
                ' Comparison is by reference, so the counter being renamed is skipped and keeping
                ' the same name is accepted.
                If m1 IsNot oCounter Then
                    If m1.Name = strName Then
                        MessageBox.Show(Me, _LightLibrary.Traduction2("msg018", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        GoTo modifycountername
                    End If
                End If
            Next
            oCounter.Name = strName
            ' Only range entries whose CounterAuto is _False take the new name; entries with other
            ' CounterAuto values keep their CounterName.
            If oCounter._lstRangeCounter IsNot Nothing Then
                For Each clRange As clRangeCounter In oCounter._lstRangeCounter
                    If clRange.CounterAuto = clTypeCounter.enmAuto._False Then
                        clRange.CounterName = strName
                    End If
                Next
            End If
            Me.ParentForm.TopMost = blOnTop
            ' The list order does not change, so after the combo is rebuilt the saved index still
            ' points at the renamed counter.
            Dim intIndex As Integer = swfcbCounter.SelectedIndex
            swfcbCounter.Items.Clear()
            _lstCounter.ForEach(Function(m1 As clTypeCounter) swfcbCounter.Items.Add(m1.Name))
            swfcbCounter.SelectedIndex = intIndex
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfbModifyName_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Fills frmProperty with the vault's variable names and appends the chosen value to the
    ''' auto-name text. Multiple picks are joined with "&lt;And&gt;", so picking "A" then "B" gives
    ''' "A&lt;And&gt;B".
    ''' </summary>
    Private Sub swfbFirstChars_Click(sender As Object, e As EventArgs) Handles swfbFirstChars.Click
        'Add the first char of property into textbox
        Try
            Dim frm As New frmProperty
            frm.Version = "2025"
            _LightLibrary.TraductionsForm(frm, frm, Nothing)
            Dim lstProperty As New List(Of String)
            ' Without a vault, or when it is not logged in, both property combos stay empty but
            ' the dialog still opens.
            If _oedmVault IsNot Nothing Then
                If _oedmVault.IsLoggedIn Then
                    Dim vars5 As EPDM.Interop.epdm.IEdmVariableMgr5 = _oedmVault
                    Dim pos As EPDM.Interop.epdm.IEdmPos5 = vars5.GetFirstVariablePosition

                    ' GetNextVariable returns the variable at pos and advances pos; the loop ends
                    ' when pos becomes null.
                    While Not pos.IsNull
                        Dim var5 As EPDM.Interop.epdm.IEdmVariable5 = vars5.GetNextVariable(pos)

                        lstProperty.Add(var5.Name)
                    End While
                End If
            End If
            frm.swfcbRefDocProperty.Items.AddRange(lstProperty.ToArray)

            frm.swfcbRefPDMFolderProperty.Items.AddRange(lstProperty.ToArray)

            ' The dialog is centered on the parent when the control is hosted in one, otherwise on
            ' the screen.
            If Not Me.Parent Is Nothing Then
                frm.StartPosition = FormStartPosition.CenterParent
            Else
                frm.StartPosition = FormStartPosition.CenterScreen
            End If

            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If swftxtNameCounter.Text = "" Then
                    swftxtNameCounter.Text = frm.Value
                Else
                    swftxtNameCounter.Text += "<And>" & frm.Value
                End If
            End If
            ' The form is closed and disposed after ShowDialog returns, whichever button was used.
            frm.Close()
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfbFirstChars_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Handles both rule checkboxes. Select Case True takes the first checked one, so Simplified
    ''' wins if both are checked, and with neither checked only the trailing radio handler call
    ''' runs.
    ''' </summary>
    Private Sub swfcbSimplifiedRules_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbSimplifiedRules.CheckedChanged, swfcbAdvancedRules.CheckedChanged
        'Indicated if SmartCounter show advanced options or not
        Try
            Select Case True
                Case swfcbSimplifiedRules.Checked
                    ' Simplified mode forces the easy counter, hides the auto and multi-level
                    ' panels, and moves the standard panel to the top at Y=3.
                    swfpAuto.Visible = False
                    swfrbEasyCounter.Checked = True
                    swfcbCounterAuto.Visible = False
                    swfPanelStandart.Location = New Point(swfPanelStandart.Location.X, 3)
                    swfrbEasyCounter.Visible = False
                    swfrbHightCounter.Visible = False
                    swfpHightCounter.Visible = False
                Case swfcbAdvancedRules.Checked
                    ' Advanced mode places the standard panel at Y=80 and the multi-level panel at
                    ' Y=200. AllControlLocalize, reached through the call at the end, then
                    ' re-stacks them.
                    swfpAuto.Visible = True
                    ' The auto panel stays collapsed unless the auto checkbox is ticked.
                    If Not swfcbCounterAuto.Checked Then swfpAuto.Expand = False
                    swfcbCounterAuto.Visible = True
                    swfPanelStandart.Location = New Point(swfPanelStandart.Location.X, 80)
                    swfpHightCounter.Location = New Point(swfPanelStandart.Location.X, 200)
                    swfrbEasyCounter.Visible = True
                    swfrbHightCounter.Visible = True
                    swfpHightCounter.Visible = True
                    ' Only the panel matching the chosen radio button is expanded.
                    If swfrbEasyCounter.Checked Then
                        swfPanelStandart.Expand = True
                        swfpHightCounter.Expand = False
                    Else
                        swfPanelStandart.Expand = False
                        swfpHightCounter.Expand = True
                    End If
            End Select
            ' Called directly so panel expansion and layout are synced even when no radio button
            ' changed.
            swfrbHightCounter_CheckedChanged(Nothing, Nothing)
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfcbSimplifiedRules_CheckedChanged", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between a single counter and a list of counters. The easy choice pushes the
    ''' ucTypeCounter fields into the active counter; the other choice sets its type to
    ''' _ListOfCounter.
    ''' </summary>
    Private Sub swfrbHightCounter_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbEasyCounter.CheckedChanged, swfrbHightCounter.CheckedChanged
        'choice between simple counter or complexe counter
        Try
            If swfrbEasyCounter.Checked Then
                swfPanelStandart.Expand = True
                swfpHightCounter.Expand = False
                UcTypeCounter1_mcTypeCounter_ValueChanged()
            Else
                If _ActiveCounter IsNot Nothing Then
                    _ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter
                End If
                swfPanelStandart.Expand = False
                swfpHightCounter.Expand = True
            End If
            ' Every pass marks the active counter dirty, including programmatic calls. The
            ' selection handler clears this flag again after it finishes loading.
            blHightCounterModify = True
            AllControlLocalize()
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfrbHightCounter_CheckedChanged", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Re-stacks the UserPanel children of swfpAllOptions in top-to-bottom order with a 10-pixel
    ''' gap. Each panel after the first gets Top = previous Top + Height + 10, so a first panel at 3
    ''' with height 60 puts the next at 73.
    ''' </summary>
    Public Sub AllControlLocalize()
        Try

            Dim oPanel As Control = swfpAllOptions
            Dim nYPrev As Integer = 0
            Dim nYMax As Integer = 0
            Dim oColControls As New Microsoft.VisualBasic.Collection
            For Each oControl As Control In oPanel.Controls
                If oControl.GetType.Name = "UserPanel" Then
                    ' Panels are keyed by their Top value, so a second panel with the same Top is
                    ' left out of the re-stacking.
                    If Not oColControls.Contains(oControl.Top.ToString) Then
                        oColControls.Add(oControl, oControl.Top.ToString)
                        If nYMax < oControl.Top Then nYMax = oControl.Top
                    End If
                End If
            Next
            ' nYMax is the largest Top found and becomes the upper bound of SortCollection's scan.
            oColControls = SortCollection(oColControls, nYMax)

            For Each oControl As Control In oColControls
                ' nYPrev is 0 only before the first panel, so the first panel keeps its current
                ' Top.
                If nYPrev <> 0 Then
                    oControl.Top = nYPrev + 10
                    ' The radio buttons that sit on the standard and multi-level panels follow
                    ' them, 3 pixels below the panel's top.
                    If oControl.Name = "swfPanelStandart" Then
                        swfrbEasyCounter.Top = oControl.Top + 3
                    ElseIf oControl.Name = "swfpHightCounter" Then
                        swfrbHightCounter.Top = oControl.Top + 3
                    End If
                End If

                nYPrev = oControl.Top + oControl.Height
            Next
            ' The options panel height tracks UserPanel2 minus 90, and the anchors let it resize
            ' with its container.
            swfpAllOptions.Height = UserPanel2.Height - 90
            swfpAllOptions.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in AllControlLocalize", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Orders controls by Top by probing every integer key from -1000 to inMax. For example, keys
    ''' "80" and "3" come out as 3 then 80. A control with Top below -1000 is not returned, and an
    ''' error returns an empty collection.
    ''' </summary>
    Private Function SortCollection(oColControls As Microsoft.VisualBasic.Collection, inMax As Integer) As Microsoft.VisualBasic.Collection
        'Tri une collection de controle en fonction de leurs position
        Try
            Dim ResultCollection As New Microsoft.VisualBasic.Collection
            For i As Integer = -1000 To inMax
                If oColControls.Contains(i.ToString) Then
                    ResultCollection.Add(oColControls.Item(i.ToString))
                End If
            Next
            Return ResultCollection
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in SortCollection", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
        Return New Microsoft.VisualBasic.Collection
    End Function

    ''' <summary>
    ''' Syncs the auto panel and ucTypeCounter with the auto checkbox, marks the counter dirty and
    ''' re-stacks the panels. The auto-name textbox and the list button are usable only while auto
    ''' is on.
    ''' </summary>
    Private Sub swfcbCounterAuto_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCounterAuto.CheckedChanged
        'Indicated if counter is automaic or not
        Try
            swfpAuto.Expand = swfcbCounterAuto.Checked
            ucTypeCounter.IsCounterAuto = swfcbCounterAuto.Checked
            blHightCounterModify = True
            AllControlLocalize()
            If swfcbCounterAuto.Checked Then
                swftxtNameCounter.Enabled = True
                swfbShowList.Enabled = True
            Else
                swftxtNameCounter.Enabled = False
                swfbShowList.Enabled = False
            End If
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfcbCounterAuto_CheckedChanged", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Initialize control with standard procedur
    ''' </summary>
    ''' <param name="clLightLib">Useful library</param>
    ''' <param name="oedmVault">Reference to EPDM datacard</param>
    ''' <returns></returns>
    Public Function LoadData(Optional clLightLib As ClLightLibrary = Nothing, Optional oedmVault As EPDM.Interop.epdm.EdmVault5 = Nothing, Optional _clCounter As ClCounters = Nothing) As Boolean

        ' Sets up the library, the counter manager and the combo. A library is created from the
        ' embedded "NLSSmartCounter.xml" resource of this namespace only when none is passed; a
        ' passed one is used only if the field is still empty.
        Try
            _oedmVault = oedmVault
            If clLightLib Is Nothing Then
                _LightLibrary = New ClLightLibrary
                _LightLibrary.LoadXml(Me.GetType.Namespace & ".NLSSmartCounter.xml")
                Me.Tag = ""
                _LightLibrary.TraductionsForm(Me, Me, ToolTip1)
                Me.Tag = "No translation"
            ElseIf _LightLibrary Is Nothing Then
                _LightLibrary = clLightLib
                Me.Tag = ""
                _LightLibrary.TraductionsForm(Me, Me, ToolTip1)
                Me.Tag = "No translation"
            End If

            ' Run once so the auto-related controls start enabled or disabled to match the
            ' checkbox.
            swfcbCounterAuto_CheckedChanged(Nothing, Nothing)
            ' The parameter _clCounter shadows the field, which is why the field is reached
            ' through Me. With no manager passed, ClCounters.GetInstance supplies one for the
            ' vault.
            If _clCounter Is Nothing Then
                Me._clCounter = ClCounters.GetInstance(oedmVault, False)
            Else
                Me._clCounter = _clCounter
            End If

            _lstCounter = Me._clCounter.GetAllCounter()

            swfcbCounter.Items.Clear()
            ' GetAllCounter can return Nothing. The editing panel is then disabled and the combo
            ' stays empty.
            If _lstCounter Is Nothing Then
                UserPanel2.Enabled = False
            Else
                _lstCounter.ForEach(Function(m1 As clTypeCounter) swfcbCounter.Items.Add(m1.Name))
            End If
            ucTypeCounter.LoadData(_LightLibrary, Nothing)
            ' In XML mode a missing counter file or one with the ReadOnly attribute disables
            ' editing after a warning. The attribute test masks the flags, so ReadOnly combined
            ' with Archive still matches.
            If Me._clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.XML Then
                If Not System.IO.File.Exists(Me._clCounter._PathXmlCounter) Then
                    MessageBox.Show(Me.ParentForm, _LightLibrary.Traduction("msg029", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    UserPanel2.Enabled = False
                ElseIf (New System.IO.FileInfo(Me._clCounter._PathXmlCounter).Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                    MessageBox.Show(Me, _LightLibrary.Traduction("msg028", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    UserPanel2.Enabled = False
                End If

            End If


            Return True
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in LoadData", False)
            _LightLibrary.WriteErrInLog(ex, Err)
            ' Errors are logged and reported as False; callers see no exception.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Initialize control with SW procedur
    ''' </summary>
    ''' <param name="intLanguage">Language used</param>
    ''' <param name="clLightLib">Useful library</param>
    ''' <param name="oedmVault">Reference to EPDM datacard</param>
    Public Sub LoadData(ByVal intLanguage As Integer, Optional clLightLib As ClLightLibrary = Nothing, Optional oedmVault As EPDM.Interop.epdm.EdmVault5 = Nothing)
        ' Language-aware overload. A language of -1 leaves the library's current language; other
        ' values are applied before translation.
        If clLightLib Is Nothing Then
            _LightLibrary = New ClLightLibrary
            If intLanguage <> -1 Then
                _LightLibrary.LanguageOptions = intLanguage
            End If
            _LightLibrary.LoadXml(Me.GetType.Namespace & ".NLSSmartCounter.xml")
            Me.Tag = ""
            _LightLibrary.TraductionsForm(Me, Me, ToolTip1)
            Me.Tag = "No translation"
        ElseIf _LightLibrary Is Nothing Then
            _LightLibrary = clLightLib
            If intLanguage <> -1 Then
                _LightLibrary.LanguageOptions = intLanguage
            End If
            Me.Tag = ""
            _LightLibrary.TraductionsForm(Me, Me, ToolTip1)
            Me.Tag = "No translation"
        End If

        ucTypeCounter.LoadData(_LightLibrary, Nothing)
        ' _LightLibrary is already set here, so the other overload skips its library setup and
        ' goes straight to loading the counters.
        LoadData(_LightLibrary, oedmVault, Nothing)
    End Sub
    ''' <summary>
    ''' Save data into XML format
    ''' </summary>
    ''' <returns></returns>
    Public Function SaveData() As Boolean
        ' Persists the options and all counters. SQL and SQLite are delegated to SaveDataSQL; XML
        ' either rewrites an old-format file or updates the existing document node by node.
        Try
            If (_clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQL) Or (_clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQLITE) Then

                Return SaveDataSQL()
            End If

            Dim strPath As String = _clCounter._PathXmlCounter
            ' Options are saved before any counter check, so they are written even when the
            ' counter save later returns False.
            _clCounter.SaveOptionsSmartCounter()
            'Save active counter
            If _ActiveCounter IsNot Nothing Then
                ' The active counter's edits are flushed first. A list-of-counters counter with no
                ' sub-counters is refused with a warning and nothing is written to the counter
                ' file.
                If _ActiveCounter.IsModify Or blHightCounterModify Then
                    If _ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter Then
                        If _ActiveCounter.HightCounter Is Nothing OrElse _ActiveCounter.HightCounter.Count = 0 Then
                            MessageBox.Show(Me, _LightLibrary.Traduction2("msg009", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If
                    SetCounterParms()
                    ' The flush assumes _ActiveIndex still points at the active counter in
                    ' _lstCounter, as set by the selection handler.
                    If _lstCounter.Count <> 0 Then
                        _lstCounter(_ActiveIndex) = _ActiveCounter
                    End If
                    ' Afterwards no counter is active, so the next selection change does not write
                    ' back again.
                    _ActiveCounter = Nothing
                    _ActiveIndex = -1

                End If

            End If

            ' Old-format files are copied to "<path>.Backup", overwriting any earlier backup, and
            ' then rebuilt with a "Counters" root from every counter. Declining the prompt returns
            ' False without touching the file.
            If _clCounter._OldFormat Then
                If MessageBox.Show(Me, _LightLibrary.Traduction2("msg027", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    System.IO.File.Copy(strPath, strPath & ".Backup", True)
                    Dim xmlDocFile As New XmlDocument
                    Dim xmlRootNode As XmlNode = xmlDocFile.CreateNode(XmlNodeType.Element, "Counters", "")
                    xmlDocFile.AppendChild(xmlRootNode)
                    For Each _nCounter As clTypeCounter In _lstCounter
                        Dim xmlNode As XmlNode = _nCounter.SaveCounter(xmlDocFile, True, False, False)
                        If xmlNode IsNot Nothing Then
                            xmlRootNode.AppendChild(xmlNode)
                        End If
                    Next

                    xmlDocFile.Save(strPath)
                Else
                    Return False
                End If
            Else
                ' Current-format files are edited in place, and only when the root element is
                ' named "Counters". Any other root leaves the file unwritten, yet the method still
                ' returns True.
                Dim xmlDocFile As New XmlDocument
                xmlDocFile.Load(strPath)
                Dim xmlRootNode As XmlNode = xmlDocFile.DocumentElement
                Dim libelle As String = xmlRootNode.Name

                Select Case libelle
                    Case "Counters"

                        Dim lstCounterCopie As List(Of clTypeCounter) = New List(Of clTypeCounter)

                        Dim lstXmlNodeDelete As New List(Of XmlNode)
                        Dim lstName As New List(Of String)

                        ' The copy starts with every counter. Those whose IDs already have a node
                        ' are removed from it, so what remains are the new counters to append.
                        lstCounterCopie.AddRange(_lstCounter)
                        ' Replaces the nodes of modified counters, collects nodes with no matching
                        ' counter into lstXmlNodeDelete, and lists the IDs found in the file.
                        SaveModifyCounterXML(xmlDocFile, xmlRootNode, lstXmlNodeDelete, lstName)

                        ' Each listed ID removes the first counter in the copy that has that ID.
                        lstName.ForEach(Function(ID As String) lstCounterCopie.Remove(lstCounterCopie.Find(Function(allm1 As clTypeCounter) allm1.ID = ID)))
                        ' Nodes are removed only after the scan finishes, not while
                        ' SaveModifyCounterXML enumerates the root's children.
                        For Each oXmlNode As XmlNode In lstXmlNodeDelete
                            xmlRootNode.RemoveChild(oXmlNode)

                        Next

                        For Each _nCounter As clTypeCounter In lstCounterCopie

                            ' When UpdateVersionRangeCounter returns True, a message naming the
                            ' counter is shown before it is written.
                            If _nCounter.UpdateVersionRangeCounter Then
                                MessageBox.Show(Me, _LightLibrary.Traduction2("msg027-1", _nCounter.Name, "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If

                            Dim xmlNode As XmlNode = _nCounter.SaveCounter(xmlDocFile, False, False, False)
                            If xmlNode IsNot Nothing Then
                                xmlRootNode.AppendChild(xmlNode)
                            End If
                        Next

                        xmlDocFile.Save(strPath)
                End Select
            End If
            Return True
        Catch ex As Exception
            ' Any error is shown to the user as well as logged, and the save reports False.
            MessageBox.Show(Me, ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            _LightLibrary.WriteInLog("Error in SaveData", False)
            _LightLibrary.WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' SQL and SQLite save. It flushes the active counter as SaveData does, then calls
    ''' SaveCounterSQL on each counter and stops at the first failure; counters saved before that
    ''' stay saved.
    ''' </summary>
    Public Function SaveDataSQL() As Boolean
        Try
            _clCounter.SaveOptionsSmartCounter()
            ' The per-counter loop sits inside this If, so with no active counter only the options
            ' are saved and True is returned.
            If _ActiveCounter IsNot Nothing Then
                If _ActiveCounter.IsModify Or blHightCounterModify Then
                    If _ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter Then
                        If _ActiveCounter.HightCounter Is Nothing OrElse _ActiveCounter.HightCounter.Count = 0 Then
                            MessageBox.Show(Me, _LightLibrary.Traduction2("msg009", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If
                    SetCounterParms()
                    _lstCounter(_ActiveIndex) = _ActiveCounter
                    _ActiveCounter = Nothing
                    _ActiveIndex = -1

                End If
                For Each _nCounter In _lstCounter
                    ' Counters created while in XML mode carry no service, so they are given the
                    ' shared instance before saving.
                    If _nCounter._EFServicesNew Is Nothing Then
                        _nCounter._EFServicesNew = EF_ServicesNew.Instance
                    End If
                    If Not _nCounter.SaveCounterSQL Then
                        Return False
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            _LightLibrary.WriteInLog("Error in 'SaveDataSQL'", False)
            _LightLibrary.WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Check if the data is Modify
    ''' </summary>
    ''' <param name="xmlDocFile">reference to xml datard</param>
    ''' <param name="xmlRootNode">reference to xml root node</param>
    ''' <param name="oDeleteNodes">List of deleted counter in EPDM Datacard</param>
    ''' <param name="lstName">List of modifed name</param>
    Private Sub SaveModifyCounterXML(ByRef xmlDocFile As System.Xml.XmlDocument, ByRef xmlRootNode As XmlNode, ByRef oDeleteNodes As List(Of XmlNode), ByRef lstName As List(Of String))
        ' Matches each child node's "id" attribute against counter IDs. Unmatched nodes are queued
        ' for deletion, matched IDs are recorded once each, and modified counters get their node
        ' replaced by a fresh SaveCounter output. A child with no "id" attribute throws.
        Try

            'check modif
            For Each XmlNode As XmlNode In xmlRootNode.ChildNodes
                Dim strID As String = XmlNode.Attributes("id").InnerText
                Dim oCounter As clTypeCounter = _lstCounter.Find(Function(m1 As clTypeCounter) m1.ID = strID)
                'Delete counter
                If oCounter Is Nothing Then
                    If Not oDeleteNodes.Contains(XmlNode) Then
                        oDeleteNodes.Add(XmlNode)
                    End If
                Else
                    If Not lstName.Contains(strID) Then
                        lstName.Add(strID)
                    End If

                    'Update modif counter
                    If oCounter.IsModify Then
                        If oCounter.UpdateVersionRangeCounter Then
                            MessageBox.Show(Me, _LightLibrary.Traduction2("msg027-1", oCounter.Name, "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        xmlRootNode.ReplaceChild(oCounter.SaveCounter(xmlDocFile, False, False, False), XmlNode)

                        SaveModifyCounterXML(xmlDocFile, xmlRootNode, oDeleteNodes, lstName)
                    End If
                End If
            Next
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in SaveModifyCounterXML", False)
            _LightLibrary.WriteErrInLog(ex, Err)
            ' The exception is rethrown after logging so SaveData's handler shows it and returns
            ' False.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Called on every combo selection and directly by other handlers. It writes the previous
    ''' counter's pending edits back to the list, then loads the counter whose name is in the combo
    ''' into the controls.
    ''' </summary>
    Private Sub swfcbCounter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbCounter.SelectedIndexChanged
        'Introduce new counter or update counter
        Try
            swftbIncrementValue.Text = ""
            ' If the storage format changed since the options dialog opened, the list was
            ' reloaded. The old active counter is dropped without a write-back, because its index
            ' no longer applies.
            If _clCounter._enFormatSmartCounter <> OldOptions Then
                _ActiveCounter = Nothing
            End If
            If _ActiveCounter IsNot Nothing Then

                ' Pending edits are applied through SetCounterParms before the counter is stored
                ' back.
                If _ActiveCounter.IsModify Or blHightCounterModify Then
                    SetCounterParms()


                    ' A list-of-counters counter without sub-counters may not be left. The combo
                    ' is put back on its name, or a warning is shown if it is already there, and
                    ' loading stops.
                    If _ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter Then
                        If _ActiveCounter.HightCounter.Count = 0 Then
                            If swfcbCounter.Text = _ActiveCounter.Name Then
                                MessageBox.Show(Me, _LightLibrary.Traduction2("msg009", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            Else
                                swfcbCounter.Text = _ActiveCounter.Name
                                Exit Sub
                            End If
                        End If
                    End If
                    ' Write-back uses the index saved when this counter was loaded.
                    _lstCounter(_ActiveIndex) = _ActiveCounter

                End If
                _ActiveCounter = Nothing
                _ActiveIndex = -1


            End If

            ' Rename, delete and range buttons are usable only when the combo shows a name.
            If swfcbCounter.Text <> "" Then
                swfbModifyName.Enabled = True
                swfbDeleteCounter.Enabled = True
                swfbRangeCounter.Enabled = True

            Else
                swfbModifyName.Enabled = False
                swfbDeleteCounter.Enabled = False
                swfbRangeCounter.Enabled = False
            End If

            'Load new counter
            _ActiveCounter = Nothing
            ' Lookup is by name. When nothing matches, _ActiveIndex becomes -1 and the options
            ' panel is disabled.
            Dim oCounter As clTypeCounter = _lstCounter.Find(Function(m1 As clTypeCounter) m1.Name = swfcbCounter.Text)
            _ActiveIndex = _lstCounter.FindIndex(Function(m1 As clTypeCounter) m1.Name = swfcbCounter.Text)
            If oCounter Is Nothing Then
                swfpAllOptions.Enabled = False
                Exit Sub
            End If

            ' IsModify is saved here and restored at the end, so loading the counter into the
            ' controls leaves its modified state as it was.
            Dim blModifyCounter As Boolean = oCounter.IsModify

            swflvHightCounter.Items.Clear()

            swftxtNameCounter.Text = oCounter.AutoName
            ' List-of-counters counters switch the UI to advanced mode and fill the list view:
            ' level, image 1 for text entries and 0 otherwise, then type, value, start, step and
            ' end, with the object kept in Tag.
            If oCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter Then
                swfcbSimplifiedRules.Checked = False
                swfcbAdvancedRules.Checked = True
                swfrbHightCounter.Checked = True
                swfrbEasyCounter.Checked = False
                For Each hCounter In oCounter.HightCounter

                    Dim lsvItem As ListViewItem = swflvHightCounter.Items.Add(hCounter.Level)
                    If hCounter.Type = clTypeCounter.enmTypeCounter._Text Then
                        lsvItem.ImageIndex = 1
                    Else
                        lsvItem.ImageIndex = 0
                    End If
                    lsvItem.SubItems.Add(hCounter.Type.ToString)
                    lsvItem.SubItems.Add(hCounter.ValueCounter(""))
                    lsvItem.SubItems.Add(hCounter.StartCounter)
                    lsvItem.SubItems.Add(hCounter.StepCounter)
                    lsvItem.SubItems.Add(hCounter.EndCounter)
                    lsvItem.Tag = hCounter
                Next
            Else
                swfcbSimplifiedRules.Checked = True
                swfcbAdvancedRules.Checked = False
                ucTypeCounter.LoadData(_LightLibrary, oCounter)

            End If

            ' An automatic counter forces advanced rules, because the auto panel is hidden in
            ' simplified mode.
            If oCounter.Auto = clTypeCounter.enmAuto._True Then
                swfcbCounterAuto.Checked = True
                swfcbSimplifiedRules.Checked = False
                swfcbAdvancedRules.Checked = True
                swfbShowList.Enabled = True
            Else
                swfcbCounterAuto.Checked = False
                swfbShowList.Enabled = False
            End If
            swfpAuto.Expand = swfcbCounterAuto.Checked

            ' Rerun after the checkboxes are set so visibility and layout match.
            ' blHightCounterModify is then cleared, because these handlers set it to True.
            swfcbSimplifiedRules_CheckedChanged(Nothing, Nothing)
            swfpAllOptions.Enabled = True
            blHightCounterModify = False
            oCounter.IsModify = blModifyCounter
            ' The counter becomes active only now, so the change handlers fired during loading did
            ' not write into it.
            _ActiveCounter = oCounter
            UpdatePreview()

            ' Panel2 is shown only when the counter has at least one range entry.
            If _ActiveCounter._lstRangeCounter IsNot Nothing Then
                If _ActiveCounter._lstRangeCounter.Count > 0 Then
                    Panel2.Visible = True
                Else
                    Panel2.Visible = False
                End If
            Else
                Panel2.Visible = False
            End If

            ' A counter flagged RangeCounter cannot have its standard settings, rule mode or
            ' ranges edited.
            If _ActiveCounter.RangeCounter Then
                swfPanelStandart.Enabled = False
                swfbRangeCounter.Enabled = False
                swfbImportRangeCounter.Enabled = False
                swfcbSimplifiedRules.Enabled = False
                swfcbAdvancedRules.Enabled = False
            Else
                swfPanelStandart.Enabled = True
                swfbRangeCounter.Enabled = True
                swfbImportRangeCounter.Enabled = True
                swfcbSimplifiedRules.Enabled = True
                swfcbAdvancedRules.Enabled = True
            End If
            ' The list toolbar starts disabled until an item is selected.
            swfftsbUp.Enabled = False
            swfftsbDown.Enabled = False
            swfftsbDelete.Enabled = False
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfcbCounter_SelectedIndexChanged", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the given counter in simplified, non-automatic mode and makes it active. Its name is
    ''' then selected in the combo, added first if absent, which runs the selection handler with
    ''' this counter as the active one.
    ''' </summary>
    Public Sub ViewRangeCounter(TypeCounter As clTypeCounter)
        swflvHightCounter.Items.Clear()
        swfcbSimplifiedRules.Checked = True
        swfcbAdvancedRules.Checked = False
        ucTypeCounter.LoadData(_LightLibrary, TypeCounter)

        swfcbCounterAuto.Checked = False

        swfpAuto.Expand = swfcbCounterAuto.Checked

        swfcbSimplifiedRules_CheckedChanged(Nothing, Nothing)
        swfpAllOptions.Enabled = True
        blHightCounterModify = False
        _ActiveCounter = TypeCounter
        UpdatePreview()

        Panel2.Visible = False

        If Not swfcbCounter.Items.Contains(TypeCounter.Name) Then
            Dim intIndex As Integer = swfcbCounter.Items.Add(TypeCounter.Name)
            swfcbCounter.SelectedIndex = intIndex
        Else
            swfcbCounter.SelectedItem = TypeCounter.Name
        End If
    End Sub
    ''' <summary>
    ''' Copies the ucTypeCounter fields into the active counter whenever that control reports a
    ''' change. Nothing happens while no counter is active.
    ''' </summary>
    Private Sub UcTypeCounter1_mcTypeCounter_ValueChanged() Handles ucTypeCounter.mcTypeCounter_ValueChanged
        'Set parms ucTypeCounter on counter
        Try
            If _ActiveCounter IsNot Nothing Then
                _ActiveCounter.StartCounter = ucTypeCounter.swftbValueStart.Text
                _ActiveCounter.EndCounter = ucTypeCounter.swftbValueEnd.Text
                _ActiveCounter.ValueCounter("") = ucTypeCounter.swftbValue.Text
                _ActiveCounter.StepCounter = ucTypeCounter.swftbStep.Text
                _ActiveCounter.SeparatorList = ucTypeCounter.SeparatorList

                ' When the list is linked to a file, the value comes from the textbox Tag rather
                ' than its visible Text.
                If ucTypeCounter.bllinkFile Then
                    _ActiveCounter.List = ucTypeCounter.swftbList.Tag
                Else
                    _ActiveCounter.List = ucTypeCounter.swftbList.Text
                End If
                _ActiveCounter.Format = ucTypeCounter.swfcbFormat.Text

                _ActiveCounter.LinkFileList = ucTypeCounter.bllinkFile

                ' The type follows the checked radio button; with none checked the type is left as
                ' it was.
                Select Case True
                    Case ucTypeCounter.swfrb123.Checked
                        _ActiveCounter.Type = clTypeCounter.enmTypeCounter._Number
                    Case ucTypeCounter.swfrbAbc.Checked
                        _ActiveCounter.Type = clTypeCounter.enmTypeCounter._Char
                    Case ucTypeCounter.swfrbCustom.Checked
                        _ActiveCounter.Type = clTypeCounter.enmTypeCounter._List
                End Select
            End If
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in UcTypeCounter1_mcTypeCounter_ValueChanged", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the control state into the active counter. Auto comes from the checkbox: CInt(True)
    ''' is -1 and Abs gives 1, False gives 0, and the result is cast to enmAuto. With no active
    ''' counter it returns True without changes.
    ''' </summary>
    Private Function SetCounterParms() As Boolean
        Try
            If _ActiveCounter Is Nothing Then Return True
            _ActiveCounter.AutoName = swftxtNameCounter.Text
            _ActiveCounter.Auto = CType(Math.Abs(CInt(swfcbCounterAuto.Checked)), clTypeCounter.enmAuto)
            Select Case True
                Case swfrbHightCounter.Checked
                    _ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter
                    ' A list-of-counters counter always leaves here with a non-null HightCounter
                    ' list.
                    If _ActiveCounter.HightCounter Is Nothing Then
                        _ActiveCounter.HightCounter = New List(Of clhigthCounter)
                    End If
                    ' Only when the multi-level settings were touched is the sub-counter list
                    ' rebuilt from the list view Tags, in display order. Rows without a Tag are
                    ' skipped.
                    If blHightCounterModify Then
                        _ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter
                        _ActiveCounter.HightCounter = New List(Of clhigthCounter)
                        For Each lvi As ListViewItem In swflvHightCounter.Items
                            If lvi.Tag IsNot Nothing Then
                                _ActiveCounter.HightCounter.Add(lvi.Tag)
                            End If
                        Next
                    End If
                Case Else
                    Select Case True
                        Case ucTypeCounter.swfrb123.Checked
                            _ActiveCounter.Type = clTypeCounter.enmTypeCounter._Number
                        Case ucTypeCounter.swfrbAbc.Checked
                            _ActiveCounter.Type = clTypeCounter.enmTypeCounter._Char
                        Case ucTypeCounter.swfrbCustom.Checked
                            _ActiveCounter.Type = clTypeCounter.enmTypeCounter._List
                    End Select
            End Select


            Return True
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in SetCounterParms", False)
            _LightLibrary.WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes every selected row, marks the multi-level list dirty and renumbers through
    ''' UpdatePreview.
    ''' </summary>
    Private Sub swfftsbDelete_Click(sender As Object, e As EventArgs) Handles swfftsbDelete.Click
        'Delete value in list
        Try
            If swflvHightCounter.SelectedItems.Count = 0 Then Exit Sub
            blHightCounterModify = True
            For Each lsvItem As ListViewItem In swflvHightCounter.SelectedItems
                lsvItem.Remove()
            Next
            UpdatePreview()
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfftsbDelete_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the first selected row down one place by removing it and inserting a clone. With three
    ''' rows and the first selected, intIndex is 1, so the clone lands second. The last row does not
    ''' move.
    ''' </summary>
    Private Sub swfftsbDown_Click(sender As Object, e As EventArgs) Handles swfftsbDown.Click

        If swflvHightCounter.SelectedItems.Count = 0 Then Exit Sub
        Dim lvi As ListViewItem = swflvHightCounter.SelectedItems(0)
        Dim lvi2 As ListViewItem = lvi.Clone
        ' The dirty flag is set before the bounds check, so a press on the last row still marks
        ' the counter modified.
        blHightCounterModify = True
        Dim intIndex As Integer = lvi.Index + 1
        Try
            If intIndex <= swflvHightCounter.Items.Count - 1 Then
                lvi.Remove()
                swflvHightCounter.Items.Insert(intIndex, lvi2)
                lvi2.Selected = True
                lvi2.Text = lvi2.Text
                swflvHightCounter.Refresh() 'Regénére la liste
            End If
            UpdatePreview()
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfftsbDown_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the first selected row up one place. The clone is inserted at Index - 1 before the
    ''' original is removed; for a row at 2 the clone goes to 1 and the original, pushed to 3, is
    ''' then removed.
    ''' </summary>
    Private Sub swfftsbUp_Click(sender As Object, e As EventArgs) Handles swfftsbUp.Click
        If swflvHightCounter.SelectedItems.Count = 0 Then Exit Sub
        blHightCounterModify = True
        Dim lvi As ListViewItem = swflvHightCounter.SelectedItems(0)
        Dim lvi2 As ListViewItem = lvi.Clone
        Try
            If lvi.Index <> 0 Then
                swflvHightCounter.Items.Insert(lvi.Index - 1, lvi2)
                lvi.Remove()
                lvi2.Selected = True
                lvi2.Text = lvi2.Text
                swflvHightCounter.Refresh() 'Regénére la liste
            End If
            UpdatePreview()
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfftsbUp_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a sub-counter built in frmAddTypeCounter as a new row with image 0. The level column is
    ''' left blank until UpdatePreview renumbers the rows.
    ''' </summary>
    Private Sub swftsbAdd_Click(sender As Object, e As EventArgs) Handles swftsbAdd.Click
        'Add counter to serie
        Try
            Dim frm As New frmAddTypeCounter
            _LightLibrary.TraductionsForm(frm, frm, ToolTip1)
            frm.ucTypeCounter.LoadData(_LightLibrary, Nothing)
            If frm.ShowDialog(Me) = DialogResult.OK Then
                blHightCounterModify = True
                Dim clHcounter As clhigthCounter = frm.TypeCounter
                Dim lvi As ListViewItem = swflvHightCounter.Items.Add("", 0)
                lvi.SubItems.Add(clHcounter.Type.ToString)
                lvi.SubItems.Add(clHcounter.ValueCounter(""))
                lvi.SubItems.Add(clHcounter.StartCounter)
                lvi.SubItems.Add(clHcounter.StepCounter)
                lvi.SubItems.Add(clHcounter.EndCounter)
                lvi.Tag = clHcounter
                ' SetCounterParms runs right away, so the active counter's HightCounter already
                ' includes the new row.
                SetCounterParms()
                UpdatePreview()
            End If
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swftsbAdd_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a fixed text entry to the list with image 1. It shows the translated type label and the
    ''' text, and leaves start, step and end empty.
    ''' </summary>
    Private Sub swftsAddText_Click(sender As Object, e As EventArgs) Handles swftsAddText.Click
        'Add text to list
        Try
            Dim blontop As Boolean = Me.ParentForm.TopMost
            Me.ParentForm.SendToBack()
            Dim strText As String = _LightLibrary.InputBox(_LightLibrary.Traduction2("msg010", "", "", "", "", "", ""), _LightLibrary.Traduction2("msg011", "", "", "", "", "", ""), "", Me)
            If strText <> "" Then
                blHightCounterModify = True
                Dim lvi As ListViewItem = swflvHightCounter.Items.Add("", 1)
                lvi.SubItems.Add(_LightLibrary.Traduction2("msg012", "", "", "", "", "", ""))
                lvi.SubItems.Add(strText)
                lvi.SubItems.Add("")
                lvi.SubItems.Add("")
                lvi.SubItems.Add("")
                Dim clHcounter As New clhigthCounter(_LightLibrary, strText, 0)
                lvi.Tag = clHcounter

                UpdatePreview()
            End If
            Me.ParentForm.TopMost = blontop

        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swftsAddText_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key removes the selected rows, the same as the toolbar button.
    ''' </summary>
    Private Sub swflvHightCounter_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvHightCounter.KeyDown
        'Delete value of selection
        Select Case e.KeyCode
            Case Keys.Delete
                swfftsbDelete_Click(Nothing, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Leaving the list disables its toolbar; selecting a row enables it again.
    ''' </summary>
    Private Sub swflvHightCounter_LostFocus(sender As Object, e As EventArgs) Handles swflvHightCounter.LostFocus
        swfftsbUp.Enabled = False
        swfftsbDown.Enabled = False
        swfftsbDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' Edits the double-clicked entry. Text entries go through an input box; other entries reopen
    ''' frmAddTypeCounter. SubItems 1 to 5 are the type, value, start, step and end columns filled
    ''' at load.
    ''' </summary>
    Private Sub swflvHightCounter_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles swflvHightCounter.MouseDoubleClick
        'Modify counter
        Try
            If swflvHightCounter.SelectedItems.Count = 0 Then Exit Sub
            Dim lvi As ListViewItem = swflvHightCounter.SelectedItems(0)
            If lvi.Tag IsNot Nothing Then
                Dim oHCounter As clhigthCounter = lvi.Tag
                If oHCounter.Type = clTypeCounter.enmTypeCounter._Text Then
                    Dim blontop As Boolean = Me.ParentForm.TopMost
                    Me.ParentForm.SendToBack()
                    Dim strText As String = _LightLibrary.InputBox(_LightLibrary.Traduction2("msg010", "", "", "", "", "", ""), _LightLibrary.Traduction2("msg011", "", "", "", "", "", ""), oHCounter.ValueCounter(""), Me)
                    ' An empty input leaves the text entry unchanged.
                    If strText <> "" Then
                        blHightCounterModify = True
                        lvi.SubItems(1).Text = _LightLibrary.Traduction2("msg012", "", "", "", "", "", "")
                        lvi.SubItems(2).Text = strText
                        oHCounter.ValueCounter("") = strText
                        lvi.Tag = oHCounter
                        UpdatePreview()
                    End If
                    Me.ParentForm.TopMost = blontop
                Else
                    Dim frm As New frmAddTypeCounter
                    _LightLibrary.TraductionsForm(frm, frm, Nothing)
                    frm.ucTypeCounter.LoadData(_LightLibrary, oHCounter)
                    frm.swftxtName.Text = oHCounter.Name

                    If frm.ShowDialog(Me) = DialogResult.OK Then
                        blHightCounterModify = True
                        oHCounter = frm.TypeCounter
                        lvi.SubItems(1).Text = oHCounter.Type.ToString
                        lvi.SubItems(2).Text = oHCounter.ValueCounter("")
                        lvi.SubItems(3).Text = oHCounter.StartCounter
                        lvi.SubItems(4).Text = oHCounter.StepCounter
                        lvi.SubItems(5).Text = oHCounter.EndCounter
                        lvi.Tag = oHCounter
                        SetCounterParms()
                        UpdatePreview()
                    End If
                End If
            End If


        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swflvHightCounter_MouseDoubleClick", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Update Preview of next value of counter
    ''' </summary>
    Private Sub UpdatePreview()
        ' Renumbers the rows, syncs the counter through CalculPosition, then shows GetNextValue
        ' for the active counter as a preview. It has no Try of its own, so an error reaches the
        ' caller's handler where there is one.
        CalculPosition()

        swftbIncrementValue.Text = _ActiveCounter.GetNextValue(True, "", Nothing)
    End Sub

    ''' <summary>
    ''' Sets each row's Level to its 1-based position and shows that number as the row text; for
    ''' three rows the levels are 1, 2 and 3. It then calls SetCounterParms so the counter's
    ''' sub-counters follow the list order.
    ''' </summary>
    Private Sub CalculPosition()
        Try
            For i As Integer = 1 To swflvHightCounter.Items.Count
                Dim oHCounter As clhigthCounter = swflvHightCounter.Items(i - 1).Tag
                oHCounter.Level = i
                swflvHightCounter.Items(i - 1).Text = i
                swflvHightCounter.Items(i - 1).Tag = oHCounter
                oHCounter = Nothing
            Next
            SetCounterParms()
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in CalculPosition", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the list for the active counter, using the current manager and library.
    ''' </summary>
    Private Sub swfbShowList_Click(sender As Object, e As EventArgs) Handles swfbShowList.Click
        'show list counter
        Try
            Dim frm As New swffListCounterAuto
            _LightLibrary.TraductionsForm(frm, frm, Nothing)
            frm.LoadData(_ActiveCounter, _clCounter, _LightLibrary)
            frm.ShowDialog(Me)

            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in swfbShowList_Click", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Any change to the auto-name text marks the counter dirty, including the change made while a
    ''' counter loads; the selection handler clears the flag afterwards.
    ''' </summary>
    Private Sub swftxtNameCounter_TextChanged(sender As Object, e As EventArgs) Handles swftxtNameCounter.TextChanged
        blHightCounterModify = True
    End Sub

    Private Sub swfbOptions_Click(sender As Object, e As EventArgs) Handles swfbOptions.Click

    End Sub

    ''' <summary>
    ''' The storage format in force when the options dialog opened;
    ''' swfcbCounter_SelectedIndexChanged compares it with the current one.
    ''' </summary>
    Public OldOptions As ClCounters.enmFormatOptions
    ''' <summary>
    ''' Check if user stop his process before show options
    ''' </summary>
    Public Function IsOptionCanBeShowned() As Boolean
        ' Before options are shown, offers to save when any counter is modified. Declining still
        ' returns True; only a failed save returns False.
        Dim blmodify As Boolean
        If _ActiveCounter IsNot Nothing Then
            blmodify = (_ActiveCounter.IsModify Or blHightCounterModify)
        End If

        If _lstCounter IsNot Nothing Then
            If _lstCounter.FindAll(Function(m1 As clTypeCounter) m1.IsModify).Count <> 0 Then
                If MessageBox.Show(Me, _LightLibrary.Traduction2("msg008", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If Not SaveData() Then
                        Return False
                    End If
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' ' Show options
    ''' </summary>
    ''' <param name="_LightLibrary">Useful library</param>
    Public Sub Process_swfbOptions(ByVal _LightLibrary As ClLightLibrary, ByRef _clCounter As ClCounters)
        ' The parameters share their names with the fields, so in this method _LightLibrary and
        ' _clCounter refer to the passed objects; _ActiveCounter and _lstCounter are still the
        ' fields.
        Try
            Dim frm As New swffOptions(_LightLibrary, _clCounter)
            ' The current format is recorded before the dialog so a later selection change can
            ' detect a switch.
            OldOptions = _clCounter._enFormatSmartCounter
            frm.swftxtPathCounters.Text = _clCounter._PathXmlCounter
            frm.swfcbCreateReport.Checked = _clCounter._CreateReport


            'SQLITE
            frm.swftbPathSQLite.Text = _clCounter._sDatabasePathSQLite
            frm.swftbNameSQLite.Text = _clCounter._sDatabaseNameSQLite


            'WARNING MESSAGE
            frm.swfcbWarning.Checked = _clCounter._WarningMessage
            ' Value and Text are both set from the warning count.
            frm.swfnudWarning.Value = _clCounter._NbrWarning
            frm.swfnudWarning.Text = _clCounter._NbrWarning.ToString

            If _clCounter._WarningMessage = True Then

                frm.swfnudWarning.Enabled = True

            Else
                frm.swfnudWarning.Enabled = False
            End If



            ' The radio button and expanded panel follow the current format; any value other than
            ' SQL, SQLITE or WEB shows the XML panel.
            Select Case _clCounter._enFormatSmartCounter
                Case ClCounters.enmFormatOptions.SQL
                    frm.swfrbXML.Checked = False
                    frm.swfrbSQL.Checked = True
                    frm.swfrbWeb.Checked = False
                    frm.swfrbSQLite.Checked = False
                    frm.upSQL.Expand = True
                    frm.upSQLite.Expand = False
                    frm.upXML.Expand = False
                    frm.upSmartCounterWeb.Expand = False


                Case ClCounters.enmFormatOptions.SQLITE

                    frm.swfrbXML.Checked = False
                    frm.swfrbSQL.Checked = False
                    frm.swfrbWeb.Checked = False
                    frm.swfrbSQLite.Checked = True
                    frm.upSQL.Expand = False
                    frm.upSQLite.Expand = True
                    frm.upXML.Expand = False
                    frm.upSmartCounterWeb.Expand = False
                Case ClCounters.enmFormatOptions.WEB

                    frm.swfrbXML.Checked = False
                    frm.swfrbSQL.Checked = False
                    frm.swfrbWeb.Checked = True
                    frm.swfrbSQLite.Checked = False
                    frm.upSQL.Expand = False
                    frm.upSQLite.Expand = False
                    frm.upXML.Expand = False
                    frm.upSmartCounterWeb.Expand = True
                Case Else
                    frm.swfrbXML.Checked = True
                    frm.swfrbSQL.Checked = False
                    frm.swfrbWeb.Checked = False
                    frm.swfrbSQLite.Checked = False
                    frm.upSQL.Expand = False
                    frm.upSQLite.Expand = False
                    frm.upXML.Expand = True
                    frm.upSmartCounterWeb.Expand = False
            End Select

            frm.swftxtServerName.Text = _clCounter._sServerNameSQL
            ' The dialog shows the stored database name, or "SmartCounter" when none is stored.
            ' On OK that text is saved as _sDatabaseNameSQL.
            frm.swftxtDatabaseName.Text = If(_clCounter._sDatabaseNameSQL <> "", _clCounter._sDatabaseNameSQL, "SmartCounter")
            frm.swftxtUserSQL.Text = _clCounter._sUserSQL
            frm.swftxtPassWordSQL.Text = _clCounter._sPassWordSQL
            frm.swftbPathLogsSQL.Text = _clCounter._sPathLogsSQL

            Dim blmodify As Boolean
            If _ActiveCounter IsNot Nothing Then
                blmodify = (_ActiveCounter.IsModify Or blHightCounterModify)
            End If


            ' Unsaved counters are offered for saving before the dialog opens; a failed save ends
            ' the method without showing it.
            If _lstCounter IsNot Nothing Then
                If _lstCounter.FindAll(Function(m1 As clTypeCounter) m1.IsModify).Count <> 0 Then
                    If MessageBox.Show(Me, _LightLibrary.Traduction2("msg008", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If Not SaveData() Then
                            Return
                        End If
                    End If
                End If
            End If


            frm.LoadData()

            ' Only OK copies the dialog values back into the manager and reloads; cancelling still
            ' runs the UI reset below.
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then


                _clCounter._WarningMessage = frm.swfcbWarning.Checked
                _clCounter._NbrWarning = CType(frm.swfnudWarning.Value, Integer)

                _clCounter._CreateReport = frm.swfcbCreateReport.Checked

                _clCounter._sServerNameSQL = frm.swftxtServerName.Text
                _clCounter._sDatabaseNameSQL = frm.swftxtDatabaseName.Text
                _clCounter._sUserSQL = frm.swftxtUserSQL.Text
                _clCounter._sPassWordSQL = frm.swftxtPassWordSQL.Text
                _clCounter._sPathLogsSQL = frm.swftbPathLogsSQL.Text
                _clCounter._sDatabaseNameSQLite = frm.swftbNameSQLite.Text


                _clCounter._sDatabasePathSQLite = frm.swftbPathSQLite.Text

                Select Case True
                    Case frm.swfrbXML.Checked
                        _clCounter._PathXmlCounter = frm.swftxtPathCounters.Text
                        Select Case _clCounter._enFormatSmartCounter
                            Case ClCounters.enmFormatOptions.WEB
                        End Select
                        _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.XML

                    ' Switching to SQL or SQLite drops the current EF_ServicesNew instance and
                    ' creates a new one from the settings just entered.
                    Case frm.swfrbSQL.Checked
                        Select Case _clCounter._enFormatSmartCounter
                            Case ClCounters.enmFormatOptions.WEB
                        End Select

                        _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQL
                        EF_ServicesNew.RemoveInstanceSQL()
                        Dim oEFServices As EF_ServicesNew = EF_ServicesNew.Instance(_clCounter._sServerNameSQL, _clCounter._sDatabaseNameSQL, _clCounter._sUserSQL, _clCounter._sPassWordSQL, _clCounter._sPathLogsSQL, _LightLibrary, _clCounter._enFormatSmartCounter, IO.Path.Combine(_clCounter._sDatabasePathSQLite, _clCounter._sDatabaseNameSQLite & ".sqlite"))

                    Case frm.swfrbSQLite.Checked

                        Select Case _clCounter._enFormatSmartCounter
                            Case ClCounters.enmFormatOptions.WEB

                        End Select

                        _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQLITE
                        EF_ServicesNew.RemoveInstanceSQL()
                        Dim oEFServices As EF_ServicesNew = EF_ServicesNew.Instance(_clCounter._sServerNameSQL, _clCounter._sDatabaseNameSQL, _clCounter._sUserSQL, _clCounter._sPassWordSQL, _clCounter._sPathLogsSQL, _LightLibrary, _clCounter._enFormatSmartCounter, IO.Path.Combine(_clCounter._sDatabasePathSQLite, _clCounter._sDatabaseNameSQLite & ".sqlite"))


                    Case frm.swfrbWeb.Checked
                        Select Case _clCounter._enFormatSmartCounter
                        End Select
                        _clCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB
                End Select
                ' Options are saved before the counters are reloaded from the newly chosen store.
                _clCounter.SaveOptionsSmartCounter()

                ReloadCountersAfterOptionChanged(_clCounter)
            End If
            ' Runs after OK and after cancel, which enables the panels and selects the first
            ' counter when any exist.
            SetupUIAfterOptionShowned()
        Catch ex As Exception
            _LightLibrary.WriteInLog("Error in 'Test'", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Re-enables the main panel. The options panel stays off when there are no counters; otherwise
    ''' index 0 is selected, which loads the first counter through the selection handler.
    ''' </summary>
    Public Sub SetupUIAfterOptionShowned()
        If _lstCounter Is Nothing Then
            UserPanel2.Enabled = True
            swfpAllOptions.Enabled = False
            Exit Sub
        End If
        If _lstCounter.Count = 0 Then
            UserPanel2.Enabled = True
            swfpAllOptions.Enabled = False
        Else
            swfpAllOptions.Enabled = True
            UserPanel2.Enabled = True
            swfcbCounter.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list and combo contents from the manager. The name-dependent buttons are
    ''' disabled until a counter is selected.
    ''' </summary>
    Public Sub ReloadCountersAfterOptionChanged(_clCounter As ClCounters)
        swfcbCounter.Items.Clear()
        _lstCounter = _clCounter.GetAllCounter()
        If _lstCounter IsNot Nothing Then
            _lstCounter.ForEach(Function(m1 As clTypeCounter) swfcbCounter.Items.Add(m1.Name))
        End If
        swfbModifyName.Enabled = False
        swfbDeleteCounter.Enabled = False
        swfbRangeCounter.Enabled = False
    End Sub
    ''' <summary>
    ''' The rule checkboxes are shown only while the main panel is enabled.
    ''' </summary>
    Private Sub UserPanel2_EnabledChanged(sender As Object, e As EventArgs) Handles UserPanel2.EnabledChanged
        swfcbAdvancedRules.Visible = UserPanel2.Enabled
        swfcbSimplifiedRules.Visible = UserPanel2.Enabled

    End Sub

    ''' <summary>
    ''' Has no Handles clause. Each message box shows DecrementAlphaValue of a fixed input followed
    ''' by a fixed label text.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim _DecrementCounter As New ClLightLibrary
        MsgBox(_DecrementCounter.DecrementAlphaValue("A") & " : result A")
        MsgBox(_DecrementCounter.DecrementAlphaValue("B") & " : result A")
        MsgBox(_DecrementCounter.DecrementAlphaValue("AA") & " : result Z")
        MsgBox(_DecrementCounter.DecrementAlphaValue("AAA") & " : result ZZ")
        MsgBox(_DecrementCounter.DecrementAlphaValue("ZZ") & " : result ZY")
        MsgBox(_DecrementCounter.DecrementAlphaValue("R") & " : result Q")
    End Sub

    ''' <summary>
    ''' Reserves a range for the selected counter. Pending edits are flushed first, the range dialog
    ''' and a save dialog for an SCXML file follow, and after confirmation CreateReservRange writes
    ''' it and can also produce a CSV.
    ''' </summary>
    Private Sub swfbRangeCounter_Click(sender As Object, e As EventArgs) Handles swfbRangeCounter.Click

        ' The selection is kept as an object so it can be restored at the end, whichever way the
        ' dialogs close.
        Dim Counter As Object = swfcbCounter.SelectedItem
        ' Hiding the options panel around the direct handler call keeps the reload from being
        ' seen; the call flushes the active counter's edits into the list before the dialog reads
        ' it.
        swfpAllOptions.Visible = False
        swfcbCounter_SelectedIndexChanged(Nothing, Nothing)
        swfpAllOptions.Visible = True
        Dim frm As New frmRangeCounter(_LightLibrary, _lstCounter, _oedmVault, CType(Counter, String), _clCounter)
        frm.SelectCounter = True
        _LightLibrary.TraductionsForm(frm, frm, Nothing)
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            swfsfdSCXML.AddExtension = True
            swfsfdSCXML.Title = _LightLibrary.Traduction2("msg051", "", "", "", "", "", "")
            swfsfdSCXML.DefaultExt = "scxml"
            swfsfdSCXML.FileName = frm.swftbReserveName.Text

            swfsfdSCXML.Filter = "Document SCXML|*.scxml"
            If swfsfdSCXML.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If MessageBox.Show(Me, _LightLibrary.Traduction2("msg052", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim oCounter As clTypeCounter = _lstCounter.Find(Function(m As clTypeCounter) m.Name = frm.swfcbCounterName.Text)
                    Dim oCollName As String = String.Empty

                    ' CreateReservRange fills oCollName through its last argument, and the CSV
                    ' export below reuses that name.
                    If _clCounter.CreateReservRange(frm, oCounter, swfsfdSCXML.FileName, _clCounter, _LightLibrary, oCollName) Then

                        Panel2.Visible = True
                        swfpAllOptions.Visible = False
                        swfcbCounter_SelectedIndexChanged(Nothing, Nothing)
                        swfpAllOptions.Visible = True
                        If frm.swfcbCSV.Checked Then
                            ' The CSV goes into the folder of the chosen SCXML file and is named
                            ' after the reservation. For example, reservation "R1" gives "R1.csv"
                            ' there, which is also the file opened afterwards.
                            Dim strPath As String = IO.Path.GetDirectoryName(swfsfdSCXML.FileName)

                            ' A CSV failure is reported to the user, but the reservation already
                            ' created stays in place.
                            Try
                                _clCounter.CreateRangeValuesCSV(oCounter.Name, frm.swfcbCounterAutoName.Text, frm.swftbReserveName.Text, CInt(frm.NumericUpDown1.Value), frm.swftbUserID.Text, frm.swftbComment.Text, Date.Now, oCollName, strPath, frm.swfcbConcat.Checked)
                            Catch ex As Exception
                                Dim myError As String = _LightLibrary.Traduction2("msg057", "", "", "", "", "", "") + vbNewLine + vbNewLine + ex.Message

                                MessageBox.Show(Me, myError, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try

                            If frm.swfcbOpenCSV.Checked Then

                                Try
                                    Process.Start(strPath + "\" & frm.swftbReserveName.Text & ".csv")
                                Catch ex As Exception
                                    _LightLibrary.WriteInLog("Error in swfbRangeCounter_Click", False)
                                    _LightLibrary.WriteErrInLog(ex, Err)
                                    MessageBox.Show(Me, ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try
                            End If

                        End If
                    End If
                End If
            End If
        End If
        swfcbCounter.SelectedItem = Counter
    End Sub


    ''' <summary>
    ''' Imports the first counter read from an SCXML file. Only when ImportRangeCounter accepts it
    ''' is it appended to the list and selected, which loads it; an empty file list throws on First
    ''' and is logged.
    ''' </summary>
    Private Sub swfbImportRangeCounter_Click(sender As Object, e As EventArgs) Handles swfbImportRangeCounter.Click
        'import range and value number
        Try
            Dim openFile As New OpenFileDialog
            openFile.Title = _LightLibrary.Traduction2("RangeCounter.msg003", "", "", "", "", "", "")

            openFile.DefaultExt = "scxml"
            openFile.Filter = "Document SCXML|*.scxml"
            openFile.Multiselect = False

            If openFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim oPath As String = openFile.FileName
                Dim lstCounter As List(Of clTypeCounter) = _clCounter.GetRangeCounter(oPath)
                If _clCounter.ImportRangeCounter(lstCounter.First()) Then
                    _lstCounter.Add(lstCounter.First())
                    swfcbCounter.SelectedIndex = swfcbCounter.Items.Add(lstCounter.First().Name)
                End If

            End If
        Catch ex As Exception
            _LightLibrary.WriteInLog("error in ImportRange", False)
            _LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the reservations view for the active counter.
    ''' </summary>
    Private Sub swfbWatchReserv_Click(sender As Object, e As EventArgs) Handles swfbWatchReserv.Click
        Dim frmWatchReserv As New frmWatchReservations(_ActiveCounter, _LightLibrary, _clCounter)
        _LightLibrary.TraductionsForm(frmWatchReserv, frmWatchReserv, Nothing)
        frmWatchReserv.ShowDialog(Me)
        frmWatchReserv.Dispose()

    End Sub

    ''' <summary>
    ''' The toolbar buttons follow whether any row is selected; with no rows at all their state is
    ''' left unchanged.
    ''' </summary>
    Private Sub swflvHightCounter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvHightCounter.SelectedIndexChanged
        If swflvHightCounter.Items.Count > 0 Then
            If swflvHightCounter.SelectedItems.Count <> 0 Then
                swfftsbUp.Enabled = True
                swfftsbDown.Enabled = True
                swfftsbDelete.Enabled = True
            Else
                swfftsbUp.Enabled = False
                swfftsbDown.Enabled = False
                swfftsbDelete.Enabled = False
            End If
        End If
    End Sub

    Private Sub UserPanel2_Paint(sender As Object, e As PaintEventArgs) Handles UserPanel2.Paint

    End Sub

End Class
