' A WinForms user control edits the settings of a counter whose values are numbers, letters or
' items from a custom separated list, and shows a preview of the counter's next value. LoadData
' must be called first. It stores the shared library object used for translation, splitting,
' logging and building counters, fills the fields from an existing counter, and sets blLoad only
' at its very end. While blLoad is False, the text-change handlers and CheckFormatValue do
' nothing, so filling fields from code neither raises the change event nor rewrites values. After
' loading, each edit, type switch, import, link or list edit raises mcTypeCounter_ValueChanged and
' builds a temporary counter through GetTempTypeCounter to refresh the preview.
Imports System.IO
Imports System.Text.RegularExpressions

Friend Class ucTypeCounter
    Inherits System.Windows.Forms.UserControl
    Dim mHighControl As Boolean
    ''' <summary>
    ''' Gate for all change reactions: False until LoadData finishes, and cleared for a moment by
    ''' the number and letter handlers while they reset fields.
    ''' </summary>
    Dim blLoad As Boolean = False
    ''' <summary>
    ''' Assigned only on the first LoadData call; later calls keep this first instance.
    ''' </summary>
    Dim _library As ClLightLibrary
    Private _IsCounterAuto As Boolean = False
    ''' <summary>
    ''' Set when LoadData gets no counter; from then on, list edits also move the end value to the
    ''' last non-empty list item.
    ''' </summary>
    Dim blnew As Boolean = False
    ''' <summary>
    ''' Separator handed to _library.Split for every list operation; LoadData sets it to ";" only
    ''' for a new counter.
    ''' </summary>
    Public Property SeparatorList As String
    Public Event mcTypeCounter_ValueChanged()

    ''' <summary>
    ''' True when the list is linked to a file; GetTempTypeCounter then passes the path kept in
    ''' swftbList.Tag instead of the displayed text.
    ''' </summary>
    Public Property bllinkFile As Boolean
    ''' <summary>
    ''' Turning the flag on clears and locks the current-value box; turning it off unlocks the box
    ''' but leaves it empty.
    ''' </summary>
    Public Property IsCounterAuto As Boolean
        Get
            Return _IsCounterAuto
        End Get
        Set(ByVal value As Boolean)
            _IsCounterAuto = value
            If _IsCounterAuto = True Then
                Me.swftbValue.Text = ""
                Me.swftbValue.Enabled = False
            Else
                Me.swftbValue.Enabled = True
            End If
        End Set
    End Property
    <System.ComponentModel.Bindable(True)> _
    Public Property ShowHighlight() As Boolean
        Get
            Return mHighControl
        End Get
        Set(ByVal Value As Boolean)
            mHighControl = Value
            If mHighControl = True Then
                Me.swfpHighter.Visible = True
            Else
                Me.swfpHighter.Visible = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' Select Case True takes the first checked radio button, so exactly one counter type is built
    ''' from the raw field texts. If no button is checked, Nothing is returned. Only the list type
    ''' also copies the link flag and separator onto the result.
    ''' </summary>
    Public Function GetTempTypeCounter() As clTypeCounter
        Dim oSetting As clTypeCounter = Nothing
        Select Case True
            Case Me.swfrb123.Checked
                oSetting = New clTypeCounter(_library, "", clTypeCounter.enmTypeCounter._Number, Me.swftbValueStart.Text, Me.swftbValue.Text, Me.swftbStep.Text, Me.swfcbFormat.Text, Me.swftbValueEnd.Text, Me.swftbList.Text)
            Case Me.swfrbAbc.Checked
                oSetting = New clTypeCounter(_library, "", clTypeCounter.enmTypeCounter._Char, Me.swftbValueStart.Text, Me.swftbValue.Text, Me.swftbStep.Text, Me.swfcbFormat.Text, Me.swftbValueEnd.Text, Me.swftbList.Text)
            Case Me.swfrbCustom.Checked
                ' For a linked list the stored list argument is the file path, not the file
                ' contents shown in the box.
                If Me.bllinkFile = True Then
                    oSetting = New clTypeCounter(_library, "", clTypeCounter.enmTypeCounter._List, Me.swftbValueStart.Text, Me.swftbValue.Text, Me.swftbStep.Text, Me.swfcbFormat.Text, Me.swftbValueEnd.Text, CStr(Me.swftbList.Tag))
                Else
                    oSetting = New clTypeCounter(_library, "", clTypeCounter.enmTypeCounter._List, Me.swftbValueStart.Text, Me.swftbValue.Text, Me.swftbStep.Text, Me.swfcbFormat.Text, Me.swftbValueEnd.Text, Me.swftbList.Text)
                End If
                oSetting.LinkFileList = Me.bllinkFile
                oSetting.SeparatorList = Me.SeparatorList
        End Select


        Return oSetting
    End Function
    ''' <summary>
    ''' Builds the same settings as GetTempTypeCounter but as a clhigthCounter with a final 0
    ''' argument. It throws a translated msg006 exception when the step or end is empty, or the list
    ''' too for the custom type. Link flag and separator are not copied here.
    ''' </summary>
    Public Function GetHightCounter() As clhigthCounter
        Dim oSetting As clTypeCounter = Nothing
        Select Case True
            Case Me.swfrb123.Checked
                If swftbStep.Text = "" Or swftbValueEnd.Text = "" Then Throw New Exception(_library.Traduction("msg006", "", "", "", "", ""))
                oSetting = New clhigthCounter(_library, "", clTypeCounter.enmTypeCounter._Number, Me.swftbValueStart.Text, Me.swftbValue.Text, Me.swftbStep.Text, Me.swfcbFormat.Text, Me.swftbValueEnd.Text, Me.swftbList.Text, 0)
            Case Me.swfrbAbc.Checked
                If swftbStep.Text = "" Or swftbValueEnd.Text = "" Then Throw New Exception(_library.Traduction("msg006", "", "", "", "", ""))
                oSetting = New clhigthCounter(_library, "", clTypeCounter.enmTypeCounter._Char, Me.swftbValueStart.Text, Me.swftbValue.Text, Me.swftbStep.Text, Me.swfcbFormat.Text, Me.swftbValueEnd.Text, Me.swftbList.Text, 0)
            Case Me.swfrbCustom.Checked
                If swftbStep.Text = "" Or swftbValueEnd.Text = "" Or swftbList.Text = "" Then Throw New Exception(_library.Traduction("msg006", "", "", "", "", ""))
                oSetting = New clhigthCounter(_library, "", clTypeCounter.enmTypeCounter._List, Me.swftbValueStart.Text, Me.swftbValue.Text, Me.swftbStep.Text, Me.swfcbFormat.Text, Me.swftbValueEnd.Text, Me.swftbList.Text, 0)
        End Select
        Return oSetting
    End Function

    ''' <summary>
    ''' Fires on both check and uncheck, and acts only on check. The flag is stashed in bLoad and
    ''' cleared so resetting the three fields does not raise a change event for each one. It is then
    ''' restored, and one event plus one preview follows.
    ''' </summary>
    Private Sub swfrbAbc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbAbc.CheckedChanged
        Dim bLoad As Boolean
        Try
            If sender.checked = True Then
                Me.swfcbFormat.Enabled = False
                If blLoad = True Then
                    bLoad = True
                    blLoad = False
                End If

                ' Letter counters default to the range A to Z with no current value.
                swftbValueStart.Text = "A"
                swftbValue.Text = ""
                swftbValueEnd.Text = "Z"
                swfpList.Enabled = False
                CheckFormatValue()
                blLoad = bLoad
                If blLoad = True Then
                    RaiseEvent mcTypeCounter_ValueChanged()
                    swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
                End If
            End If
        Catch ex As Exception
            _library.WriteInLog("Error in swfrbAbc_CheckedChanged", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' The format combo tracks this button's state, so leaving the number type also disables it.
    ''' </summary>
    Private Sub swfrb123_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrb123.CheckedChanged
        Dim bLoad As Boolean
        Try
            Me.swfcbFormat.Enabled = sender.checked
            If sender.checked = True Then

                If blLoad = True Then
                    bLoad = True
                    blLoad = False
                End If
                ' Integer defaults 0 and 100 are converted to text by the assignment.
                swftbValueStart.Text = 0
                swftbValue.Text = ""
                swftbValueEnd.Text = 100
                swfpList.Enabled = False
                CheckFormatValue()
                blLoad = bLoad
                If blLoad = True Then
                    RaiseEvent mcTypeCounter_ValueChanged()
                    swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
                End If
            End If
        Catch ex As Exception
            _library.WriteInLog("Error in swfrb123_CheckedChanged", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other two handlers, this one does not suspend blLoad. After loading, each start
    ''' and end assignment therefore also fires the field TextChanged handler. With list "x;y;z" and
    ''' separator ";", start becomes x and end z. A list that splits into one item clears both.
    ''' </summary>
    Private Sub swfrbCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbCustom.CheckedChanged
        Try

            If sender.checked = True Then
                swfpList.Enabled = True
                Me.swfcbFormat.Enabled = False
                If _library.Split(Me.swftbList.Text, Me.SeparatorList).Count > 1 Then
                    swftbValueStart.Text = _library.Split(Me.swftbList.Text, Me.SeparatorList)(0)
                    swftbValueEnd.Text = _library.Split(Me.swftbList.Text, Me.SeparatorList).FindLast(Function(m1) m1 <> "")
                Else
                    swftbValueStart.Text = ""
                    swftbValueEnd.Text = ""
                End If
                If blLoad = True Then
                    RaiseEvent mcTypeCounter_ValueChanged()
                    swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
                End If
            End If
        Catch ex As Exception
            _library.WriteInLog("Error in swfrbCustom_CheckedChanged", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub

    Public Sub LoadData(ByVal olibrary As ClLightLibrary, ByVal oCouter As clTypeCounter)
        blLoad = False
        Try
            ' Translation is applied only once, on the first call, while the control's Tag is
            ' temporarily empty.
            If _library Is Nothing Then
                _library = olibrary
                Me.Tag = ""
                _library.TraductionsForm(Me, Me, ToolTip1)
                Me.Tag = "No translation"

            End If
            If oCouter IsNot Nothing Then

                ' Checking a radio button runs its handler, which resets start, value and end to
                ' type defaults. That is why the counter's own values are copied in after this
                ' block.
                Select Case oCouter.Type
                    Case clTypeCounter.enmTypeCounter._Number
                        swfrb123.Checked = True
                        swfrbAbc.Checked = False
                        swfrbCustom.Checked = False
                    Case clTypeCounter.enmTypeCounter._Char
                        swfrbAbc.Checked = True
                        swfrb123.Checked = False
                        swfrbCustom.Checked = False
                    Case clTypeCounter.enmTypeCounter._List
                        swfrbCustom.Checked = True
                        swfrb123.Checked = False
                        swfrbAbc.Checked = False
                End Select
                ' Separator and link flag are restored before the list, because the branch below
                ' depends on the link flag.
                Me.SeparatorList = oCouter.SeparatorList
                Me.bllinkFile = oCouter.LinkFileList
                swftbValueStart.Text = oCouter.StartCounter
                swftbValue.Text = oCouter.ValueCounter("")
                swftbStep.Text = oCouter.StepCounter
                swfcbFormat.Text = oCouter.Format
                swftbValueEnd.Text = oCouter.EndCounter
                ' A linked file is read only for display, its path is kept in Tag and the box is
                ' locked. If reading fails, the path and lock are still kept, and the translated
                ' msg018 text is shown with the exception message.
                If bllinkFile = True Then
                    Try
                        Dim sreader As New StreamReader(oCouter.List)
                        swftbList.Text = sreader.ReadToEnd
                        sreader.Close()
                        sreader = Nothing
                        swftbList.Tag = oCouter.List
                        swftbList.Enabled = False
                    Catch ex As Exception
                        swftbList.Tag = oCouter.List
                        swftbList.Enabled = False
                        MessageBox.Show(Me, Me._library.Traduction2("msg018", "", "", "", "", "", "") & " " & ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Try
                Else
                    swftbList.Text = oCouter.List
                End If

                ' For list counters, a start that is empty or not found in the list text is
                ' replaced by the first list item. The test is a plain substring search over the
                ' whole text, not an item match.
                If oCouter.Type = clTypeCounter.enmTypeCounter._List Then
                    If swftbValueStart.Text = "" Or swftbList.Text.Contains(swftbValueStart.Text) = False Then
                        If swftbList.Text <> "" Then
                            swftbValueStart.Text = _library.Split(Me.swftbList.Text, Me.SeparatorList)(0)
                        End If


                    End If
                End If
                If oCouter.GetType.Name <> "clhigthCounter" Then swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
            Else
                ' The new-counter preview is computed before the default ";" separator is
                ' assigned.
                blnew = True
                swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
                Me.SeparatorList = ";"
            End If
            swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
            ' blLoad is raised before CheckFormatValue so the loaded fields are actually
            ' validated.
            blLoad = True
            CheckFormatValue()
        Catch ex As Exception
            _library.WriteInLog("Error in LoadData", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub



    ''' <summary>
    ''' Despite its name, this runs for the value, start, end, step and format fields when they lose
    ''' focus, not for the list box.
    ''' </summary>
    Private Sub swftbList_LostFocus(sender As Object, e As EventArgs) Handles swftbValue.LostFocus, swftbValueEnd.LostFocus, swftbValueStart.LostFocus, swftbStep.LostFocus, swfcbFormat.LostFocus
        Try

            CheckFormatValue()
        Catch ex As Exception
            _library.WriteInLog("Error in swftbList_TextChanged", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the five setting fields, not the list box. After loading, every keystroke raises the
    ''' change event and recomputes the preview.
    ''' </summary>
    Private Sub swftbList_TextChanged(sender As Object, e As EventArgs) Handles swfcbFormat.TextChanged, swftbValue.TextChanged, swftbValueEnd.TextChanged, swftbValueStart.TextChanged, swftbStep.TextChanged
        Try
            If blLoad = True Then
                RaiseEvent mcTypeCounter_ValueChanged()
                swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
            End If


        Catch ex As Exception
            _library.WriteInLog("Error in swftbList_TextChanged", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when it corrected a field. End-value corrections rewrite the field without
    ''' setting True. It does nothing before LoadData completes. Each rewrite fires the TextChanged
    ''' handler and so raises a change event.
    ''' </summary>
    Private Function CheckFormatValue() As Boolean
        CheckFormatValue = False
        If blLoad = True Then
            ' Val reads only a leading number, so an empty step, "0" or "x" all give 0 and become
            ' 1. A step of "3a" gives 3 and is left as typed.
            If Val(swftbStep.Text) = 0 Then
                swftbStep.Text = 1
                swftbStep.SelectionStart = Len(swftbStep.Text)
                CheckFormatValue = True
            End If
            If swfrb123.Checked = True Then
                ' A start that reads as 0, such as "abc", is rewritten as "0". A start like
                ' "12abc" is kept unchanged.
                If Val(swftbValueStart.Text) = 0 Then
                    swftbValueStart.Text = Val(swftbValueStart.Text)
                    swftbValueStart.SelectionStart = Len(swftbValueStart.Text)
                    CheckFormatValue = True
                End If
                ' An empty current value stays empty. Any other value that reads as 0 becomes "0".
                If Val(swftbValue.Text) = 0 Then
                    If swftbValue.Text <> "" Then swftbValue.Text = Val(swftbValue.Text)
                    swftbValue.SelectionStart = Len(swftbValue.Text)
                    CheckFormatValue = True
                End If
                ' An end reading as 0 falls back to 100, the same default the number radio button
                ' uses.
                If Val(swftbValueEnd.Text) = 0 Then
                    swftbValueEnd.Text = 100
                    swftbValueEnd.SelectionStart = Len(swftbValueEnd.Text)
                End If
            ElseIf swfrbAbc.Checked = True Then
                ' The pattern also accepts the empty string, so empty fields pass. A start with
                ' any non-letter is cleared. The current value is stripped of non-letters, so
                ' "A1B" becomes "AB". A bad end is reset to "Z".
                Dim sPattern As String = "^[a-zA-Z]*$"
                Dim oRg As New Regex(sPattern)
                If oRg.IsMatch(swftbValueStart.Text) = False Then
                    swftbValueStart.Text = ""
                    CheckFormatValue = True
                End If
                If oRg.IsMatch(swftbValue.Text) = False Then
                    swftbValue.Text = Regex.Replace(swftbValue.Text, "[^a-zA-Z]", "")
                    swftbValue.SelectionStart = Len(swftbValue.Text)
                    CheckFormatValue = True
                End If
                If oRg.IsMatch(swftbValueEnd.Text) = False Then
                    swftbValueEnd.Text = "Z"
                    swftbValueEnd.SelectionStart = Len(swftbValueEnd.Text)
                End If
            ElseIf swfrbCustom.Checked = True Then
                ' The current value must equal one split item exactly; otherwise it is cleared.
                Dim lst As List(Of String) = _library.Split(Me.swftbList.Text, Me.SeparatorList)
                If lst.Contains(swftbValue.Text) = False Then
                    swftbValue.Text = ""
                    CheckFormatValue = True
                End If
            End If
        End If
    End Function

    Private Sub swftbList_TextChanged_1(sender As Object, e As EventArgs) Handles swftbList.TextChanged
        Try
            If blLoad = True Then
                ' Only for the custom type after loading: when the start is empty or not found in
                ' the list text, and the list splits into more than one item, the start moves to
                ' the first item.
                If swfrbCustom.Checked = True AndAlso (swftbValueStart.Text = "" Or Me.swftbList.Text.Contains(swftbValueStart.Text) = False) AndAlso (Me.swftbList.Text <> "" Or Me.swftbList.Text.Contains(Me.swftbList.Text + SeparatorList) = False) AndAlso _library.Split(Me.swftbList.Text, Me.SeparatorList).Count > 1 Then
                    swftbValueStart.Text = _library.Split(Me.swftbList.Text, Me.SeparatorList)(0)
                End If
                ' For a new counter, every list edit also moves the end to the last non-empty
                ' item.
                If blnew AndAlso swfrbCustom.Checked = True Then
                    swftbValueEnd.Text = _library.Split(Me.swftbList.Text, Me.SeparatorList).FindLast(Function(m1) m1 <> "")
                End If
                RaiseEvent mcTypeCounter_ValueChanged()
                swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
            End If

        Catch ex As Exception
            _library.WriteInLog("Error in swftbList_TextChanged_1", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Also called directly with Nothing arguments after an import or link when the file lacks the
    ''' separator. The current separator is offered as the default, and an empty reply keeps it. The
    ''' parent's TopMost flag is saved before the prompt and restored afterwards. The change event
    ''' fires even when nothing changed.
    ''' </summary>
    Private Sub swftdbSeparator_Click(sender As Object, e As EventArgs) Handles swftdbSeparator.Click
        Try
            Dim NewSeparatorList As String
            Dim btopmost As Boolean = Me.ParentForm.TopMost
            Me.ParentForm.SendToBack()
            NewSeparatorList = _library.InputBox(_library.Traduction("msg002", "", "", "", "", ""), _library.Traduction("msg002", "", "", "", "", ""), Me.SeparatorList, Me)
            If NewSeparatorList <> "" Then
                Me.SeparatorList = NewSeparatorList
            End If
            Me.ParentForm.TopMost = btopmost
            RaiseEvent mcTypeCounter_ValueChanged()
            swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
        Catch ex As Exception
            _library.WriteInLog("Error in swftdbSeparator_Click", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Copies a file's contents into the list box as an inline list, so the link flag is cleared
    ''' and the box stays editable. A cancelled file dialog exits before any prompt. The separator
    ''' is asked for before the file is read, and checked against the contents after.
    ''' </summary>
    Private Sub swftdbImport_Click(sender As Object, e As EventArgs) Handles swftdbImport.Click
        Try
            OpenFileDialog.Multiselect = False
            OpenFileDialog.FileName = ""

            OpenFileDialog.Filter = _library.Traduction("msg001", "", "", "", "", "")
            If OpenFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Dim NewSeparator As String
            Dim btopmost As Boolean = Me.ParentForm.TopMost
            Me.ParentForm.SendToBack()
            NewSeparator = _library.InputBox(_library.Traduction("msg002", "", "", "", "", ""), _library.Traduction("msg002", "", "", "", "", ""), Me.SeparatorList, Me)
            If NewSeparator <> "" Then
                Me.SeparatorList = NewSeparator
            End If
            Me.ParentForm.TopMost = btopmost
            Dim sreader As New StreamReader(OpenFileDialog.FileName)
            swftbList.Text = sreader.ReadToEnd
            sreader.Close()
            sreader = Nothing

            ' Contents that lack the chosen separator produce the msg007 warning and a second
            ' separator prompt.
            If swftbList.Text.Contains(Me.SeparatorList) = False Then
                MessageBox.Show(Me, _library.Traduction2("msg007", Me.SeparatorList, "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK)
                swftdbSeparator_Click(Nothing, Nothing)
            End If
            Me.bllinkFile = False
            swftbList.Enabled = True
            RaiseEvent mcTypeCounter_ValueChanged()
            swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)

        Catch ex As Exception
            _library.WriteInLog("Error in swftdbImport_Click", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Editing a linked list turns it into an inline one, so the user is asked first, and answering
    ''' No leaves everything untouched. The parent stays non-topmost while the dialog is open. On
    ''' OK, both the list text and the separator are taken from the dialog, and the dialog is
    ''' disposed either way.
    ''' </summary>
    Private Sub swftdbEdit_Click(sender As Object, e As EventArgs) Handles swftdbEdit.Click
        Try
            Dim btopmost As Boolean = Me.ParentForm.TopMost
            Me.ParentForm.TopMost = False
            If Me.bllinkFile = True Then
                If MessageBox.Show(Me, _library.Traduction2("msg030", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Me.ParentForm.TopMost = btopmost
                    Exit Sub
                End If
            End If
            Dim oform As New swffEditList(Me.SeparatorList, _library)
            _library.TraductionsForm(oform, oform, Nothing)
            oform.swftbList.Text = swftbList.Text


            If oform.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.swftbList.Text = oform.swftbList.Text
                Me.SeparatorList = oform.SeparatorList
                Me.bllinkFile = False
                swftbList.Enabled = True
                RaiseEvent mcTypeCounter_ValueChanged()
                swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
            End If
            oform.Dispose()
            Me.ParentForm.TopMost = btopmost

        Catch ex As Exception
            _library.WriteInLog("Error in swftdbEdit_Click", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swfPanelStandart_Paint(sender As Object, e As PaintEventArgs) Handles swfPanelStandart.Paint

    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Same steps as the import, except that the file path is stored in swftbList.Tag and the link
    ''' flag is set. The box is locked, so counters are built from the file path while the box only
    ''' shows its contents.
    ''' </summary>
    Private Sub swftdbLinkFile_Click(sender As Object, e As EventArgs) Handles swftdbLinkFile.Click
        Try
            OpenFileDialog.Multiselect = False
            OpenFileDialog.FileName = ""

            OpenFileDialog.Filter = _library.Traduction("msg001", "", "", "", "", "")
            If OpenFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Dim NewSeparator As String
            Dim btopmost As Boolean = Me.ParentForm.TopMost
            Me.ParentForm.SendToBack()
            NewSeparator = _library.InputBox(_library.Traduction("msg002", "", "", "", "", ""), _library.Traduction("msg002", "", "", "", "", ""), Me.SeparatorList, Me)
            If NewSeparator <> "" Then
                Me.SeparatorList = NewSeparator
            End If
            Me.ParentForm.TopMost = btopmost
            Using sreader As New StreamReader(OpenFileDialog.FileName)
                swftbList.Text = sreader.ReadToEnd
                sreader.Close()
            End Using

            If swftbList.Text.Contains(Me.SeparatorList) = False Then
                MessageBox.Show(Me, _library.Traduction2("msg007", Me.SeparatorList, "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK)
                swftdbSeparator_Click(Nothing, Nothing)
            End If

            ' Path and flag are set after the text, so the list TextChanged handler triggered by
            ' the read still sees the previous link state.
            swftbList.Tag = OpenFileDialog.FileName
            Me.bllinkFile = True
            swftbList.Enabled = False
            RaiseEvent mcTypeCounter_ValueChanged()
            swftbNextValue.Text = GetTempTypeCounter.GetNextValue(True, "", Nothing)
        Catch ex As Exception
            _library.WriteInLog("Error in swftdbLinkFile_Click", False)
            _library.WriteErrInLog(ex, Err)
        End Try
    End Sub
End Class
