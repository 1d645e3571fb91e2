''' <summary>
''' Dialog that gathers the choices for reserving a range of counter values: the counter, an
''' optional auto-counter name, the reservation name, the user, a quantity and CSV options. The full
''' constructor stores the shared library, counter list, vault and starting counter name. Load fills
''' the counter combo, restores saved defaults from XML settings and selects the starting counter,
''' which runs the selection handler to load auto-counter names or the last value. ActiveCounter is
''' shared by every handler and handed to the child dialogs. OK validates the fields, saves the
''' defaults and closes with DialogResult.OK, while Cancel closes with Cancel.
''' </summary>
Public Class frmRangeCounter

    Dim LightLibrary As ClLightLibrary
    Dim lstCounter As List(Of clTypeCounter)
    Dim edmVault As EPDM.Interop.epdm.IEdmVault5
    Dim ActiveCounterName As String
    Dim clCounter As ClCounters
    Dim ActiveCounter As clTypeCounter

    ''' <summary>
    ''' Setting True disables the counter combo so the caller's counter cannot be changed, and False
    ''' enables it again; nothing can read the value back.
    ''' </summary>
    Public WriteOnly Property SelectCounter() As Boolean
        Set(value As Boolean)
            swfcbCounterName.Enabled = Not value
        End Set
    End Property

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' The list and ClCounters are stored as references, so changes made through the child dialogs
    ''' act on the caller's objects.
    ''' </summary>
    Public Sub New(_LightLibrary As ClLightLibrary, _lstCounter As List(Of clTypeCounter), ByVal _edmVault As EPDM.Interop.epdm.IEdmVault5, ByVal _ActiveCounterName As String, _clCounter As ClCounters)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LightLibrary = _LightLibrary
        lstCounter = _lstCounter
        edmVault = _edmVault
        ActiveCounterName = _ActiveCounterName
        clCounter = _clCounter

    End Sub

    Private Sub frmRangeCounter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ValueReserv As String
        Dim UserID As String = String.Empty

        ' Any failure is logged, and the steps after the failing one are skipped, leaving the form
        ' partly filled.
        Try
            'Selectionne le compteur actif
            ActiveCounter = lstCounter.Find(Function(m) m.Name = ActiveCounterName)

            'Remplie la liste des compteurs
            lstCounter.ForEach(Sub(m1) swfcbCounterName.Items.Add(m1.Name))

            'Remplie la valeur des paramètres par defaut
            ValueReserv = LightLibrary.GetXMLSetting("Variables", "NbrReserv", "1", "2025", "SmartCounter", "")

            ' The stored setting is converted to Boolean implicitly, so a text such as "False"
            ' unchecks the box.
            swfcbCSV.Checked = LightLibrary.GetXMLSetting("Variables", "CreateCSV", "False", "2025", "SmartCounter", "")

            ' The default is the box's current designer state, so when no value is saved the box
            ' keeps the state it already has.
            swfcbConcat.Checked = LightLibrary.GetXMLSetting("Variables", "Concat", swfcbConcat.Checked.ToString(), "2025", "SmartCounter", "")

            swfcbOpenCSV.Checked = LightLibrary.GetXMLSetting("Variables", "OpenCSV", "False", "2025", "SmartCounter", "")
            ' Opening the CSV only makes sense when one is created, so this repeats the rule in
            ' swfcbCSV_CheckedChanged for the restored values.
            If swfcbCSV.Checked = True Then
                swfcbOpenCSV.Enabled = True
            Else
                swfcbOpenCSV.Checked = False
                swfcbOpenCSV.Enabled = False
            End If

            ' CInt parses the saved text, for example "1" gives 1. Text that is not a number
            ' throws, and the catch then skips the counter selection and the user field.
            NumericUpDown1.Value = CInt(ValueReserv)
            NumericUpDown1.Text = CInt(ValueReserv)

            'selectionne le nom du compteur actif
            swfcbCounterName.SelectedItem = ActiveCounterName


            'Recuperes le nom d'utilisateur de EPDM ou de windows
            If Not edmVault Is Nothing Then
                ' The vault user name is used only when a vault is given and logged in; in every
                ' other case the Windows account name is used.
                If edmVault.IsLoggedIn Then
                    ' The vault is cast to its user manager to get the logged-in user, then to
                    ' IEdmUser8 to read Name.
                    UserID = CType(CType(edmVault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser(), EPDM.Interop.epdm.IEdmUser8).Name
                Else
                    UserID = Environment.UserName
                End If
            Else
                UserID = Environment.UserName
            End If

            'Remplie le champs utilisateur
            swftbUserID.Text = UserID

            ' The reservations button shows only when the active counter already holds at least
            ' one range.
            If ActiveCounter Is Nothing OrElse ActiveCounter._lstRangeCounter Is Nothing Then

                swfbWatchReserv.Visible = False
            Else
                If ActiveCounter._lstRangeCounter.Count > 0 Then
                    swfbWatchReserv.Visible = True
                Else
                    swfbWatchReserv.Visible = False
                End If
            End If


        Catch ex As Exception
            LightLibrary.WriteInLog("Error in 'frmRangeCounter_Load'", False)
            LightLibrary.WriteErrInLog(ex, Err)
        End Try

    End Sub


    ''' <summary>
    ''' After the list dialog closes, the auto-name combo is cleared and the selection handler is
    ''' rerun. Because ActiveCounter still matches the combo text, the handler skips the lookup and
    ''' only rebuilds the auto-name list or the last value, picking up edits made in the dialog.
    ''' </summary>
    Private Sub swfbShowListAutoCounter_Click(sender As Object, e As EventArgs) Handles swfbShowListAutoCounter.Click
        Dim form As New swffListCounterAuto
        Try
            LightLibrary.TraductionsForm(form, form, Nothing)
            form.LoadData(ActiveCounter, clCounter, LightLibrary)
            form.ShowDialog(Me)

            swfcbCounterAutoName.Items.Clear()

            swfcbCounterName_SelectedIndexChanged(Nothing, Nothing)

            form.Dispose()
            form = Nothing

        Catch ex As Exception
            LightLibrary.WriteInLog("Error in 'swfbShowListAutoCounter_Click'", False)
            LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order, and bOK stops the later ones, so only the first failure shows a
    ''' message. First the required fields (msg079), then, when the auto-name combo is enabled, a
    ''' non-empty name (msg079) that must match one of its listed items (msg089).
    ''' </summary>
    Private Sub swfbOK_Click(sender As Object, e As EventArgs) Handles swfbOK.Click
        Dim bOK As Boolean = True

        'Verification des controles
        If swfcbCounterName.Text = String.Empty OrElse swftbReserveName.Text = String.Empty OrElse swftbUserID.Text = String.Empty Then
            MessageBox.Show(LightLibrary.Traduction2("msg079", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bOK = False
        End If


        If bOK AndAlso swfcbCounterAutoName.Enabled AndAlso swfcbCounterAutoName.Text = String.Empty Then
            MessageBox.Show(LightLibrary.Traduction2("msg079", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bOK = False
        End If

        If bOK AndAlso swfcbCounterAutoName.Enabled AndAlso Not swfcbCounterAutoName.Items.Contains(swfcbCounterAutoName.Text) Then
            MessageBox.Show(LightLibrary.Traduction2("msg089", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bOK = False
        End If


        ' Defaults are written only after every check passes, so a failed or cancelled dialog
        ' leaves the saved settings unchanged.
        If bOK Then
            'Sauvegardes des valeurs par défaut
            LightLibrary.SaveXMLSetting("Variables", "NbrReserv", NumericUpDown1.Text, "2025", "SmartCounter", "")
            LightLibrary.SaveXMLSetting("Variables", "CreateCSV", swfcbCSV.Checked, "2025", "SmartCounter", "")
            LightLibrary.SaveXMLSetting("Variables", "OpenCSV", swfcbOpenCSV.Checked, "2025", "SmartCounter", "")
            LightLibrary.SaveXMLSetting("Variables", "Concat", swfcbConcat.Checked, "2025", "SmartCounter", "")

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        ' Closing by Cancel saves no defaults.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swfcbCounterName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbCounterName.SelectedIndexChanged
        Try
            ' The counter is looked up again only when the combo names a different one, so reruns
            ' from the auto-counter dialog keep the same object.
            If ActiveCounter Is Nothing OrElse ActiveCounter.Name <> swfcbCounterName.Text Then
                ActiveCounterName = swfcbCounterName.Text
                ActiveCounter = lstCounter.Find(Function(m) m.Name = ActiveCounterName)

                If ActiveCounter._lstRangeCounter Is Nothing Then

                    swfbWatchReserv.Visible = False
                Else
                    If ActiveCounter._lstRangeCounter.Count > 0 Then
                        swfbWatchReserv.Visible = True
                    Else
                        swfbWatchReserv.Visible = False
                    End If
                End If
            End If

            ' Auto counters enable Panel1 and list auto-counter names, and the last value then
            ' comes from the auto-name selection. Other counters disable the panel and show the
            ' value read with an empty name.
            If ActiveCounter.Auto Then

                Panel1.Enabled = True
                swfcbCounterAutoName.Items.Clear()
                If ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter Then
                    ' Names come from the first higher counter that has auto counters, and Exit
                    ' For ignores the rest. For example, with A having none and B holding X and Y,
                    ' the combo gets X and Y.
                    For Each counterRoot As clTypeCounter In ActiveCounter.HightCounter
                        If Not counterRoot._lstCounterAuto Is Nothing AndAlso counterRoot._lstCounterAuto.Count > 0 Then
                            For Each item As clAutoCounter In counterRoot._lstCounterAuto
                                swfcbCounterAutoName.Items.Add(item.Name)
                            Next
                            Exit For
                        End If
                    Next
                Else
                    If Not ActiveCounter._lstCounterAuto Is Nothing Then
                        For Each item As clAutoCounter In ActiveCounter._lstCounterAuto
                            swfcbCounterAutoName.Items.Add(item.Name)
                        Next
                    End If
                End If

            Else
                swfcbCounterAutoName.Items.Clear()
                Panel1.Enabled = False

                'Recuperes la derniére valeur du compteur
                swftbLastValue.Text = ActiveCounter.ValueCounter(String.Empty)

            End If

        Catch ex As Exception
            LightLibrary.WriteInLog("Error in swfcbCounterName.SelectedIndexChanged", False)
            LightLibrary.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' The selected auto-counter name is passed to ValueCounter to get that counter's last value.
    ''' </summary>
    Private Sub swfcbCounterAutoName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbCounterAutoName.SelectedIndexChanged
        Try
            'Recuperes la derniére valeur du compteur
            swftbLastValue.Text = ActiveCounter.ValueCounter(swfcbCounterAutoName.Text)

        Catch ex As Exception
            LightLibrary.WriteInLog("Error in swfcbCounterAutoName.SelectedIndexChanged", False)
            LightLibrary.WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub swfbWatchReserv_Click(sender As Object, e As EventArgs) Handles swfbWatchReserv.Click
        ' The reservation viewer works on the same ActiveCounter and ClCounters objects; it is
        ' shown modally and disposed once closed.
        Dim form As New frmWatchReservations(ActiveCounter, LightLibrary, clCounter)

        LightLibrary.TraductionsForm(form, form, Nothing)
        form.ShowDialog(Me)
        form.Dispose()
    End Sub

    Private Sub swfcbCSV_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCSV.CheckedChanged
        ' Unchecking CSV creation also clears Open CSV, so the saved OpenCSV value is never True
        ' while CreateCSV is False.
        If swfcbCSV.Checked = True Then
            swfcbOpenCSV.Enabled = True
        Else
            swfcbOpenCSV.Checked = False
            swfcbOpenCSV.Enabled = False
        End If

    End Sub
End Class
