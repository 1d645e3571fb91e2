''' <summary>
''' A dialog for choosing one source for a value: fixed text, a counter, a vault variable (three
''' separate lists), or a localized system variable, each with its own radio button and input
''' control. loadData fills the lists from the vault and the translation helper. The radio handlers
''' and the Shown handler keep only the selected source's controls enabled. Each Options button
''' opens swffVarOptions and stores the chosen extraction rule as a string in that combo's Tag,
''' which the caller reads back after OK.
''' </summary>
Public Class swffProperties
    ''' <summary>
    ''' Closing with Cancel lets the caller ignore every choice made in the dialog.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.close()
    End Sub

    ''' <summary>
    ''' Leaves the vault and standard fields as Nothing, so loadData needs the two-argument
    ''' constructor; it dereferences myPDMstandard without a check.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' When this is Nothing or not logged in, loadData leaves the three variable lists empty and
    ''' disables the counter option.
    ''' </summary>
    Private edmVault As EPDM.Interop.epdm.EdmVault5
    ''' <summary>
    ''' Supplies the UI language and the mcmyCAD translation helper used for every localized text on
    ''' this form and on the options dialog.
    ''' </summary>
    Private myPDMstandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' These three flags must be set before loadData, because loadData reads them once to decide
    ''' which optional system-variable entries to insert.
    ''' </summary>
    Public Property blAddNewFileExtension As Boolean
    Public Property blAddLayer As Boolean
    Public Property blAddConfiguration As Boolean

    ''' <summary>
    ''' Only stores the references; nothing is loaded until the caller runs loadData.
    ''' </summary>
    Sub New(ByVal _edmVault As EPDM.Interop.epdm.EdmVault5, ByVal _myPDMstandard As myPDMStandard2013.Standard)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        edmVault = _edmVault
        myPDMstandard = _myPDMstandard
    End Sub

    ''' <summary>
    ''' Items are appended, not replaced, so calling this twice duplicates every entry in all four
    ''' combo boxes.
    ''' </summary>
    Sub loadData()
        Dim pos As EPDM.Interop.epdm.IEdmPos5
        Dim v As EPDM.Interop.epdm.IEdmVariable5
        ' The counter control's language is set before any branch, so it is localized even when
        ' the vault is unavailable.
        UcListCounter1.ChangeLanguage(myPDMstandard.iLanguage)
        ' The cast to IEdmVault7 runs only after the Nothing check, because AndAlso
        ' short-circuits.
        If Me.edmVault IsNot Nothing AndAlso DirectCast(Me.edmVault, EPDM.Interop.epdm.IEdmVault7).IsLoggedIn Then
            Dim VMgr As EPDM.Interop.epdm.IEdmVariableMgr5 = DirectCast(Me.edmVault, EPDM.Interop.epdm.IEdmVariableMgr5)
            Dim vars As New List(Of String)
            ' Walks the vault's variable list with the position/GetNext pattern until the position
            ' reports IsNull; an empty vault yields an empty list.
            pos = VMgr.GetFirstVariablePosition
            While Not pos.IsNull
                v = VMgr.GetNextVariable(pos)
                vars.Add(v.Name)
            End While
            ' The same name list feeds all three variable combos, so they always offer identical
            ' choices.
            swfcbePDMVar.Items.AddRange(vars.ToArray)
            swfcbePDMVarFolder.Items.AddRange(vars.ToArray)
            swfcbeFirstSonVar.Items.AddRange(vars.ToArray)
            UcListCounter1.LoadData(Me.edmVault, False)
        Else
            ' Without a logged-in vault the counter cannot load, so its radio button is disabled
            ' and cannot be selected.
            swfrbCounter.Enabled = False
            UcListCounter1.Enabled = False
        End If

        ' Each entry is the translated text for a message key, so the combo shows localized names
        ' rather than keys.
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg041", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg048", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg044", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg043", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg047", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg042", "", "", "", "", "", ""))
        ' The three optional entries sit in the middle of the list, so each enabled flag shifts
        ' every later item down by one index.
        If blAddNewFileExtension Then swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg056", "", "", "", "", "", ""))
        If blAddLayer Then swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg056-1", "", "", "", "", "", ""))
        If blAddConfiguration Then swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg056-2", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg046", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg049", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg049.1", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg049.2", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg049.3", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg057", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("ConcatNameFile.msg057-1", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg030", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg031", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg032", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg033", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg034", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg035", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg036", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg037", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg038", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg039", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg040", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg045", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg066", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg067", "", "", "", "", "", ""))
        swfcbSysVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("SerialNumber.msg068", "", "", "", "", "", ""))

    End Sub

    ''' <summary>
    ''' Each radio handler enables its own input control and gives it focus when checked, and
    ''' disables it when unchecked.
    ''' </summary>
    Private Sub swfrbFixe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbFixe.CheckedChanged
        If swfrbFixe.Checked Then
            swftbFixe.Enabled = True
            swftbFixe.Focus()
        Else
            swftbFixe.Enabled = False
        End If

    End Sub

    Private Sub swfrbePDMVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbePDMVar.CheckedChanged
        If swfrbePDMVar.Checked Then

            swfcbePDMVar.Enabled = True
            swfbOptionsVarPDM.Enabled = True
            swfcbePDMVar.Focus()
        Else
            swfcbePDMVar.Enabled = False
            swfbOptionsVarPDM.Enabled = False
        End If
    End Sub

    Private Sub swfrbCounter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbCounter.CheckedChanged
        If swfrbCounter.Checked Then
            UcListCounter1.Enabled = True
            UcListCounter1.Focus()
        Else
            UcListCounter1.Enabled = False
        End If

    End Sub

    Private Sub swfrbSysVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbSysVar.CheckedChanged
        If swfrbSysVar.Checked Then
            swfcbSysVar.Enabled = True
            swfbOptionsVarSys.Enabled = True
            swfcbSysVar.Focus()
        Else
            swfcbSysVar.Enabled = False
            swfbOptionsVarSys.Enabled = False
        End If
    End Sub

    Private Sub swfrbePDMVarFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbePDMVarFolder.CheckedChanged
        If swfrbePDMVarFolder.Checked Then
            swfcbePDMVarFolder.Enabled = True
            swfbOptionsVarPDMFolder.Enabled = True
            swfcbePDMVarFolder.Focus()
        Else
            swfcbePDMVarFolder.Enabled = False
            swfbOptionsVarPDMFolder.Enabled = False
        End If
    End Sub
    Private Sub swfrbeFirstSonVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbeFirstSonVar.CheckedChanged
        If swfrbeFirstSonVar.Checked Then
            swfcbeFirstSonVar.Enabled = True
            swfbOptionsVarFirstSon.Enabled = True
            swfcbeFirstSonVar.Focus()
        Else
            swfcbeFirstSonVar.Enabled = False
            swfbOptionsVarFirstSon.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' OK only closes the dialog; the caller reads the radio states, combo selections and Tag
    ''' strings afterwards.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.close()
    End Sub

    Private Sub swfbOptionsVarPDM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOptionsVarPDM.Click
        LoadVarOptions(swfcbePDMVar)
    End Sub

    Private Sub swfbOptionsVarSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOptionsVarSys.Click
        LoadVarOptions(swfcbSysVar)
    End Sub

    Private Sub swfbOptionsVarPDMFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOptionsVarPDMFolder.Click
        LoadVarOptions(swfcbePDMVarFolder)
    End Sub
    Private Sub swfbOptionsVarFirstSon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbOptionsVarFirstSon.Click
        LoadVarOptions(swfcbeFirstSonVar)
    End Sub
    ''' <summary>
    ''' Edits the extraction rule kept in the given control's Tag. The current rule is parsed into
    ''' the options dialog, and after OK the rule is rebuilt from the dialog's selected option.
    ''' </summary>
    Private Sub LoadVarOptions(ByVal swfControl As Control)
        Dim swff As New swffVarOptions
        Dim var As String = ""
        ' Dropping this form's TopMost lets the child dialog stay above it; the flag is set back
        ' to True at the end either way.
        Me.TopMost = False
        swff.TopMost = True
        ' Localizes the options dialog before it is shown.
        Me.myPDMstandard.mcmyCAD.TraductionsForm(swff, swff, Nothing)
        Try
            ' All "|" characters are removed, so the leading marker written below does not affect
            ' the prefix tests.
            If swfControl.Tag IsNot Nothing Then var = swfControl.Tag.ToString.Replace("|", "")
            ' The prefix tests are ordered from most specific to least, because "SBR#" also
            ' matches the "SBR#0:" and "SBR#-" forms. For example, "SBR#0:3:" becomes {"3",""} and
            ' sets option 1 with first = 3.
            If var.StartsWith("SBR#0:") Then
                '|SBR#0:3:
                '|SBR#0:2:
                Dim t() As String = var.Replace("SBR#0:", "").Split(":")
                ' Value and Text are assigned from strings through implicit conversion. A segment
                ' that cannot convert throws, and the Catch below ends parsing with the dialog
                ' only partly filled.
                swff.swfrbOption1.Checked = True
                swff.swfupFirst.Value = t(0)
                swff.swfupFirst.Text = t(0)
            ElseIf var.StartsWith("SBR#-") Then
                '|SBR#-1
                '|SBR#-1:
                Dim t() As String = var.Replace("SBR#-", "").Split(":")
                ' A single number or an empty second segment means option 3. For example,
                ' "SBR#-2:3:" splits to {"2","3",""}, so it becomes option 4 with end-start 2 and
                ' end-number 3.
                If t.Length = 1 OrElse t(1) = "" Then
                    swff.swfrbOption3.Checked = True
                    swff.swfupLast.Value = t(0)
                    swff.swfupLast.Text = t(0)
                Else
                    swff.swfrbOption4.Checked = True
                    swff.swfupEndStart.Value = t(0)
                    swff.swfupEndStart.Text = t(0)
                    swff.swfupEndNumber.Value = t(1)
                    swff.swfupEndNumber.Text = t(1)
                End If
            ElseIf var.StartsWith("SBR#") Then
                '|SBR#15:2:
                Dim t() As String = var.Replace("SBR#", "").Split(":")
                ' "SBR#15:" gives {"15",""}, so option 2 with from = 15; "SBR#15:2:" gives option
                ' 5 with start 15 and number 2.
                If t.Length = 1 OrElse t(1) = "" Then
                    swff.swfrbOption2.Checked = True
                    swff.swfupFrom.Value = t(0)
                    swff.swfupFrom.Text = t(0)
                Else
                    swff.swfrbOption5.Checked = True
                    swff.swfupStartBegin.Value = t(0)
                    swff.swfupStartBegin.Text = t(0)
                    swff.swfupStartNumber.Value = t(1)
                    swff.swfupStartNumber.Text = t(1)
                End If
            ElseIf var.StartsWith("SPLIT#") Then
                '|SPLIT#:1
                '|SPLIT#/:1
                '|SPLIT#,:1
                Dim t() As String = var.Replace("SPLIT#", "").Split(":")
                ' The split form is "SPLIT#<char>:<n>:". Splitting on ":" puts the separator in
                ' t(0) and the number in t(1).
                swff.swfrbSplit.Checked = True
                swff.swftxtSplitChar.Text = t(0)
                ' A Tag lacking the second segment makes t(1) go out of range, and parsing stops
                ' at the Catch.
                swff.swfupSplit.Value = t(1)
                swff.swfupSplit.Text = t(1)
            End If
        Catch ex As Exception

        End Try

        ' Cancel leaves the Tag untouched; only OK rewrites it.
        If swff.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Select Case True takes the first checked option in this order. Every result starts
            ' with "|" and ends with ":", the same shape the parser above accepts.
            Select Case True
                Case swff.swfrbOption1.Checked
                    var = "|SBR#0:" & swff.swfupFirst.Text & ":"
                Case swff.swfrbOption2.Checked
                    var = "|SBR#" & swff.swfupFrom.Text & ":"
                Case swff.swfrbOption3.Checked
                    ' Options 3 and 4 share the "SBR#-" prefix; the parser tells them apart by
                    ' whether a second number is present.
                    var = "|SBR#-" & swff.swfupLast.Text & ":"
                Case swff.swfrbOption4.Checked
                    var = "|SBR#-" & swff.swfupEndStart.Text & ":" & swff.swfupEndNumber.Text & ":"
                Case swff.swfrbOption5.Checked
                    var = "|SBR#" & swff.swfupStartBegin.Text & ":" & swff.swfupStartNumber.Text & ":"
                Case swff.swfrbSplit.Checked
                    var = "|SPLIT#" & swff.swftxtSplitChar.Text & ":" & swff.swfupSplit.Text & ":"
                ' With no option checked, the Tag becomes an empty string, which clears any
                ' earlier rule for that control.
                Case Else
                    var = ""
            End Select
            swfControl.Tag = var
        End If
        ' The dialog is disposed explicitly because a form shown with ShowDialog is not disposed
        ' when it closes.
        swff.Dispose()
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' Disables every source control first, then enables only the one whose radio button is
    ''' checked. This gives a consistent state whatever radios the caller preset before showing the
    ''' form.
    ''' </summary>
    Private Sub swffProperties_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        swftbFixe.Enabled = False
        swfcbePDMVar.Enabled = False
        swfbOptionsVarPDM.Enabled = False
        swfcbePDMVarFolder.Enabled = False
        swfbOptionsVarPDMFolder.Enabled = False
        UcListCounter1.Enabled = False
        swfcbSysVar.Enabled = False
        swfbOptionsVarSys.Enabled = False
        swfcbeFirstSonVar.Enabled = False
        swfbOptionsVarFirstSon.Enabled = False

        ' If several radios were checked, only the first in this order gets its controls enabled.
        ' If none is checked, everything stays disabled.
        Select Case True
            Case swfrbFixe.Checked
                swftbFixe.Enabled = True
                swftbFixe.Focus()
            Case swfrbCounter.Checked
                UcListCounter1.Enabled = True
                UcListCounter1.Focus()
            Case swfrbePDMVar.Checked
                swfcbePDMVar.Enabled = True
                swfbOptionsVarPDM.Enabled = True
                swfcbePDMVar.Focus()
            Case swfrbePDMVarFolder.Checked
                swfcbePDMVarFolder.Enabled = True
                swfbOptionsVarPDMFolder.Enabled = True
                swfcbePDMVarFolder.Focus()
            Case swfrbSysVar.Checked
                swfcbSysVar.Enabled = True
                swfbOptionsVarSys.Enabled = True
                swfcbSysVar.Focus()
            Case swfrbeFirstSonVar.Checked
                swfcbeFirstSonVar.Enabled = True
                swfbOptionsVarFirstSon.Enabled = True
                swfcbeFirstSonVar.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' The Load handler does nothing; all filling happens in loadData, which the caller invokes.
    ''' </summary>
    Private Sub swffProperties_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

End Class
