' A user control that lists counters in a combo box and exposes the chosen counter's ID, name and
' previewed next value. LoadData fills _listCounter from ClCounters.GetInstance and adds the names
' to the combo box in the same order, so a combo box index is also a list index. Depending on the
' storage format reported, the list is loaded on the calling thread, on a dedicated thread, or by
' a Task whose continuation runs on the UI context. While loading, the combo box shows the single
' placeholder text msg043 and is disabled. stIdSelectCounter holds a requested selection across an
' asynchronous load so it can be applied once the list arrives.
Imports System.Threading
Imports torneLix.RD.Tools.SmartCounterWeb.ClWS_SmartCounter
Imports EPDM.Interop.epdm

Public Class ucListCounter

#Region "Declaration des variable"
    ''' <summary>
    ''' Created on the first LoadData call and reused afterwards; it supplies translated texts, the
    ''' language setting and logging.
    ''' </summary>
    Private _lightLib As ClLightLibrary
    Private _edmvaut As EdmVault5
    ''' <summary>
    ''' Loader thread started by LoadData for SQL and SQLITE formats; m_SelectCounter checks whether
    ''' it is alive, and the Disposed handler aborts it.
    ''' </summary>
    Public othread As Thread
    ''' <summary>
    ''' Names are added to the combo box in this list's order, so SelectedIndex is used directly as
    ''' an index into this list.
    ''' </summary>
    Dim _listCounter As New List(Of clTypeCounter)

    ''' <summary>
    ''' Counter ID asked for before the list was loaded; PopulateCounterCb or the web continuation
    ''' applies it after loading. An empty string means no pending request.
    ''' </summary>
    Dim stIdSelectCounter As String

    ''' <summary>
    ''' -1 means no language was chosen; LoadData passes the value to _lightLib only when it differs
    ''' from -1.
    ''' </summary>
    Private _language As Integer = -1

    Public Property language() As Integer
        Get
            Return _language
        End Get
        Set(value As Integer)
            _language = value
        End Set
    End Property

    Public Event CounterSelectChange(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Delegates kept in fields so Invoke can run these methods on the UI thread.
    ''' </summary>
    Private dGetm_selectFirstCounter As Func(Of Boolean) = AddressOf Getm_selectFirstCounter
    Private dPopulateCounterCb As Action = AddressOf PopulateCounterCb

#End Region

    ''' <summary>
    ''' SelectFirstCounter
    ''' </summary>
    Public Function m_selectFirstCounter() As Boolean
        ' From a non-UI thread, Invoke blocks until the UI thread has run the selection and
        ' returned its Boolean.
        If swfcbCounterSelect.InvokeRequired Then
            Return CBool(Invoke(dGetm_selectFirstCounter))
        Else
            Return Getm_selectFirstCounter()
        End If
    End Function

    ''' <summary>
    ''' If the library does not exist yet, only the stored value changes, and LoadData applies it
    ''' when it creates the library.
    ''' </summary>
    Public Function ChangeLanguage(ByVal intLanguage As Integer) As Boolean
        language = intLanguage
        If Not _lightLib Is Nothing Then
            _lightLib.LanguageOptions = language
        End If
        Return True
    End Function

    Private Function Getm_selectFirstCounter() As Boolean
        If _listCounter Is Nothing Then Return False
        If _listCounter.Count = 0 Then Return False
        swfcbCounterSelect.Text = _listCounter(0).Name
        ' Raised explicitly with null sender and arguments, in addition to any
        ' SelectedIndexChanged that setting Text may trigger.
        RaiseEvent CounterSelectChange(Nothing, Nothing)
        Return True
    End Function

    Public Function m_SelectCounter(ByVal StIdCounter As String) As Boolean
        Try
            If Not _listCounter Is Nothing Then
                ' When the list already exists, only the first requested ID is kept; later calls
                ' do not overwrite it.
                If stIdSelectCounter Is Nothing Then stIdSelectCounter = StIdCounter
                Dim _ctSelect = _listCounter.Find(Function(ByVal m1 As clTypeCounter) m1.ID = StIdCounter)
                If _ctSelect Is Nothing Then
                    ' Fallback with a prefix: asking for "42" matches an entry whose ID is
                    ' "Incrementing42".
                    _ctSelect = _listCounter.Find(Function(ByVal m1 As clTypeCounter) m1.ID = "Incrementing" & StIdCounter)
                End If
                If _ctSelect Is Nothing Then
                    Return False
                Else
                    swfcbCounterSelect.Text = _ctSelect.Name
                    Return True
                End If
            ElseIf Not othread Is Nothing Then
                If othread.IsAlive = True Then
                    stIdSelectCounter = StIdCounter
                Else
                    stIdSelectCounter = ""
                End If
            Else
                ' No list and no loader thread: a non-blank ID is stored for the next load and
                ' reported as accepted.
                If String.IsNullOrWhiteSpace(StIdCounter) Then
                    stIdSelectCounter = ""
                Else
                    stIdSelectCounter = StIdCounter
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
            _lightLib.WriteInLog("Error in m_SelectCounter", False)
            _lightLib.WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function


#Region "Preview"

    Public Function PreviewNewValue() As String
        Try
            ' The placeholder text means the list is still loading, so there is nothing to
            ' preview.
            If swfcbCounterSelect.Text = _lightLib.Traduction("msg043", "", "", "", "", "") Then Return ""
            ' If no item is selected, SelectedIndex is -1, the indexer throws, and the catch logs
            ' and returns an empty string.
            Return _listCounter(swfcbCounterSelect.SelectedIndex).GetNextValue(True, "", Nothing)
        Catch ex As Exception
            _lightLib.WriteInLog("Error in PreviewNewValue", False)
            _lightLib.WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function
#End Region

    Public ReadOnly Property m_IDSelectCounter() As String
        Get
            ' The placeholder check keeps the loading text from being mapped to a list entry.
            If swfcbCounterSelect.SelectedIndex <> -1 AndAlso swfcbCounterSelect.Text <> _lightLib.Traduction("msg043", "", "", "", "", "") Then
                Return _listCounter(swfcbCounterSelect.SelectedIndex).ID
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property m_nameSelectCounter() As String
        Get
            If swfcbCounterSelect.SelectedIndex <> -1 AndAlso swfcbCounterSelect.Text <> _lightLib.Traduction("msg043", "", "", "", "", "") Then
                Return _listCounter(swfcbCounterSelect.SelectedIndex).Name
            Else
                Return ""
            End If
        End Get
    End Property

#Region "Setting Counter"

    Private Sub swfbSettings_Click(sender As Object, e As EventArgs) Handles swfbSettings.Click
        Try
            ' The dialog opens with the current counter preselected; on OK the list is reloaded
            ' and the selection from the dialog is restored by name, or the first counter is
            ' chosen if the dialog's selection is empty.
            Dim swFormSetting = New swffSettingsCounter
            Dim stSel = swfcbCounterSelect.Text
            swFormSetting.Traduction(_lightLib)
            swFormSetting.CounterSelect = stSel
            If swFormSetting.LoadData(_lightLib, _edmvaut, Nothing, "", "") AndAlso swFormSetting.ShowDialog(ParentForm) = System.Windows.Forms.DialogResult.OK Then
                ' The True argument fetches SQL and web counters on this thread, so the new list exists
                ' before the selection is restored.
                LoadData(_edmvaut, True)
                If swFormSetting.CounterSelect = "" Then
                    Getm_selectFirstCounter()
                Else
                    swfcbCounterSelect.Text = swFormSetting.CounterSelect
                End If
            End If
            swFormSetting.Dispose()
        Catch ex As Exception
            _lightLib.WriteInLog("Error in swfbSettings_Click", False)
            _lightLib.WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region

    Public Sub LoadData(Optional ByVal ovault As EdmVault5 = Nothing, Optional ByVal blSyc As Boolean = False)
        Try
            _edmvaut = ovault
            If _lightLib Is Nothing Then
                _lightLib = New ClLightLibrary
                _lightLib.LoadXml(Me.GetType().Namespace & ".NLSSmartCounter.xml")
                If Not language = -1 Then
                    _lightLib.LanguageOptions = language
                End If
                swfttInfo.SetToolTip(Me.swfcbCounterSelect, _lightLib.Traduction("UcListCounter.swfcbCounterSelect.ToolTip", "", "", "", "", ""))
                swfttInfo.SetToolTip(Me.swfbSettings, _lightLib.Traduction("UcListCounter.swfbSettings.ToolTip", "", "", "", "", ""))
            End If

            ' Captured before Items.Clear so the previous selection can be restored by name after
            ' the reload.
            Dim stSel As String = swfcbCounterSelect.Text
            Dim _ClCounter = ClCounters.GetInstance(_edmvaut, False)


            swfcbCounterSelect.Items.Clear()
            ' Format value 0 is loaded on the calling thread; a Nothing result leaves the combo
            ' box disabled.
            If _ClCounter._enFormatSmartCounter = 0 Then
                _listCounter = _ClCounter.GetAllCounter()
                If Not _listCounter Is Nothing Then
                    _listCounter.ForEach(Sub(ByVal m1 As clTypeCounter) swfcbCounterSelect.Items.Add(m1.Name))
                    swfcbCounterSelect.Text = stSel
                    swfcbCounterSelect.Enabled = True
                Else
                    swfcbCounterSelect.Enabled = False
                End If
            ElseIf _ClCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQL OrElse _ClCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.SQLITE OrElse (blSyc AndAlso _ClCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB) Then
                swfcbCounterSelect.Enabled = False
                swfbSettings.Enabled = False
                swfcbCounterSelect.Items.Add(_lightLib.Traduction("msg043", "", "", "", "", ""))
                swfcbCounterSelect.SelectedIndex = 0

                If blSyc = True Then
                    _listCounter = _ClCounter.GetAllCounter()
                    swfcbCounterSelect.Items.Clear()
                    If Not _listCounter Is Nothing Then
                        _listCounter.ForEach(Sub(ByVal m1 As clTypeCounter) swfcbCounterSelect.Items.Add(m1.Name))
                        swfcbCounterSelect.Text = stSel
                    End If
                    swfcbCounterSelect.Enabled = True
                    swfbSettings.Enabled = True
                Else
                    othread = New System.Threading.Thread(AddressOf GetAllCounterSQLAsync)
                    ' Start passes _ClCounter as the object argument received by
                    ' GetAllCounterSQLAsync.
                    othread.Start(_ClCounter)
                End If
            ElseIf _ClCounter._enFormatSmartCounter = ClCounters.enmFormatOptions.WEB Then
                swfcbCounterSelect.Enabled = False
                swfbSettings.Enabled = False
                swfcbCounterSelect.Items.Add(_lightLib.Traduction("msg043", "", "", "", "", ""))
                swfcbCounterSelect.SelectedIndex = 0

                ' Web format without blSyc: the fetch runs on the thread pool so the UI stays
                ' responsive.
                Dim ct = Task.Run(Function() _ClCounter.GetAllCounter)
                ' FromCurrentSynchronizationContext runs this continuation on the UI thread when
                ' LoadData was called from it, so the controls are updated directly.
                ct.ContinueWith(Sub(ByVal t As Task(Of List(Of clTypeCounter)))
                                    _listCounter = t.Result
                                    swfcbCounterSelect.Items.Clear()
                                    swfcbCounterSelect.Enabled = True
                                    swfbSettings.Enabled = True
                                    If Not _listCounter Is Nothing Then
                                        _listCounter.ForEach(Sub(ByVal m1 As clTypeCounter) swfcbCounterSelect.Items.Add(m1.Name))
                                        ' A single counter is selected automatically; otherwise
                                        ' the pending ID is matched exactly, without the
                                        ' Incrementing fallback used by m_SelectCounter, and an
                                        ' unknown ID clears the text.
                                        If _listCounter.Count = 1 Then
                                            swfcbCounterSelect.Text = _listCounter(0).Name
                                        Else
                                            If stIdSelectCounter <> "" Then
                                                Dim _ctSelect = _listCounter.Find(Function(ByVal i As clTypeCounter) i.ID = stIdSelectCounter)
                                                If _ctSelect Is Nothing Then
                                                    swfcbCounterSelect.Text = ""
                                                Else
                                                    swfcbCounterSelect.Text = _ctSelect.Name
                                                End If
                                            End If
                                        End If
                                    End If
                                End Sub, Threading.Tasks.TaskScheduler.FromCurrentSynchronizationContext)
            End If
        Catch ex As Exception
            _lightLib.WriteInLog("Error in LoadData", False)
            _lightLib.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on othread: the list is fetched off the UI thread, and PopulateCounterCb moves the
    ''' combo box update onto the UI thread.
    ''' </summary>
    Private Sub GetAllCounterSQLAsync(ClCounters As ClCounters)
        _listCounter = ClCounters.GetAllCounter()
        PopulateCounterCb()

    End Sub

    Public Sub New()
        InitializeComponent()
        language = -1
    End Sub

    Private Sub PopulateCounterCb()
        ' A call from the loader thread re-enters this method on the UI thread through Invoke and
        ' then returns.
        If swfcbCounterSelect.InvokeRequired Then
            Invoke(dPopulateCounterCb)
            Return
        End If
        swfcbCounterSelect.Items.Clear()
        If Not _listCounter Is Nothing Then
            _listCounter.ForEach(Sub(ByVal m1 As clTypeCounter) swfcbCounterSelect.Items.Add(m1.Name))
            If _listCounter.Count = 1 Then
                swfcbCounterSelect.Text = _listCounter(0).Name
            Else
                If stIdSelectCounter <> "" Then
                    ' Going through m_SelectCounter applies the Incrementing prefix fallback to
                    ' the pending ID.
                    m_SelectCounter(stIdSelectCounter)
                End If
            End If
        End If
        ' Both controls are re-enabled even when the list is Nothing, ending the loading state set
        ' by LoadData.
        swfcbCounterSelect.Enabled = True
        swfbSettings.Enabled = True
    End Sub

    Private Sub swfcbCounterSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbCounterSelect.SelectedIndexChanged
        ' Forwards the combo box's own sender and arguments to listeners.
        RaiseEvent CounterSelectChange(sender, e)
    End Sub

    Private Sub ucListCounter_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Try
            ' A loader thread still running when the control is disposed is aborted; any exception
            ' from Abort is ignored.
            If Not othread Is Nothing AndAlso othread.IsAlive Then
                othread.Abort()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
