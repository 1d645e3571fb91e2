' Validates the parameter controls for the query type picked in swfcbQueries and packs them, as
' strings in a fixed order, into a parameter list. For the check-type queries it instead takes a
' list of PDMCheckBomBadStatus or PDMCheckNamesFiles records. The result is wrapped in a clQuery
' and stored as the Tag of a row in swflvQuery. Each Select Case branch checks its required fields
' first, showing a localized warning and returning False at the first gap, then swaps the visible
' settings panel and appends its values. The clQuery key is found by matching the combo's display
' text against the values of SharedData.DcQuery, and on success the whole editor is reset for the
' next query.
Imports myPDMStandard
Imports myPDMStandard2013
Imports myPDMWrapper
Imports myPDMStandard2013.myPDMtools.TaskConfigData

Partial Public Class ucAddQuery2
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' With blModify True the Tag of the first selected row in swflvQuery is replaced; with False a
    ''' new row is appended. Returns True once the row is written and the editor reset, and False
    ''' when a required field is empty, when modifying with no row selected, or when an exception is
    ''' caught (the function then ends without Return, so Boolean's default False comes back).
    ''' </summary>
    Friend Function AddQueryInList(ByVal blModify As Boolean) As Boolean

        ' Position in this list is the only thing that tells one value from another, so each
        ' branch must append in the same order every time. Case Else sets it to Nothing, while
        ' cases 19 to 22 may leave it empty but never Nothing.
        Dim lstParams As New List(Of String)
        ' Set only by cases 19, 20 and 21; whether it is Nothing decides which clQuery constructor
        ' is used further down.
        Dim lstBadStatus As List(Of PDMCheckBomBadStatus) = Nothing
        ' Set only by case 22; when not Nothing it overrides whatever clQuery was built from
        ' lstBadStatus.
        Dim lstVerifName As List(Of PDMCheckNamesFiles) = Nothing
        ' Every step, including the list-view update and the reset, sits inside this Try, so a
        ' failure anywhere shows the message, writes two log entries and yields False.
        Try

            ' The branch is chosen by the combo's index, but the stored query key is looked up
            ' later by the combo's display text, so both the index order and the item texts must
            ' stay in line with SharedData.DcQuery.
            Select Case swfcbQueries.SelectedIndex
                ' Parameters: users/groups text, mode, then either two dates (mode "0") or one
                ' period label (mode "1"). Example: manual gives 4 entries, automatic with index 2
                ' gives 3.
                Case 2
                    ' Each warning text comes from mcmyCAD.Traduction2 by message key, so what the
                    ' user reads depends on the loaded translations.
                    If swftbUsersAndGroupsAllOp.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg023", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    ' A period must be picked only when the automatic radio is on; in manual mode
                    ' the two date pickers always supply values.
                    If swfrbAuto.Checked = True AndAlso swfcbAuto.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If swftbUsersAndGroupsAllOp.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    ' The If guards only write Visible when it is currently True; the net effect
                    ' is that every listed panel ends hidden before this query's own panel is
                    ' shown.
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    ' This visibility is short-lived on success, because the reset after the
                    ' Select Case hides every panel again; it persists only if a later check
                    ' returns False.
                    PDMReport_swfpAllOperationsUser.Visible = True

                    ' Users/groups text goes in first and unmodified.
                    lstParams.Add(swftbUsersAndGroupsAllOp.Text)
                    If swfrbManual.Checked = True Then
                        ' The integer 0 is converted to the string "0" when added to the List(Of
                        ' String); the mode flag "0" means a manual date range.
                        lstParams.Add(0)
                        ' .Date keeps the day and drops the time, and the conversion to String
                        ' uses the current culture's date format, so the stored text differs
                        ' between locales.
                        lstParams.Add(swfdtpDate_Begin.Value.Date)
                        lstParams.Add(swfdtpDate_End.Value.Date)
                    Else
                        ' Mode "1" means a relative period is stored instead of dates.
                        lstParams.Add(1)
                        ' The label for the chosen period is stored, not its index. Example: index
                        ' 3 stores the translated text of msg182. An index outside 0 to 5 adds
                        ' nothing, leaving only two entries.
                        Select Case swfcbAuto.SelectedIndex
                            Case 0
                                ' Because this is a translated string, the stored value depends on
                                ' the interface language active when the query was added.
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg179", "", "", "", "", "", ""))
                            Case 1
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg180", "", "", "", "", "", ""))
                            Case 2
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg181", "", "", "", "", "", ""))
                            Case 3
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg182", "", "", "", "", "", ""))
                            Case 4
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg183", "", "", "", "", "", ""))
                            Case 5
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg184", "", "", "", "", "", ""))
                        End Select
                    End If

                ' Parameters: the machine name alone, one entry.
                Case 3
                    ' Comparing to "" behaves the same as the String.Empty checks in the other
                    ' branches.
                    If swftbMachineName.Text = "" Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg024", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpCheckOutFiles.Visible = True

                    ' Taken as typed; no trimming or format check.
                    lstParams.Add(swftbMachineName.Text)

                ' Parameters, six entries: match mode ("0" file name, "1" otherwise), variable
                ' name, empty-value flag, only-extension flag, extension text, ignore flag.
                ' Nothing is validated before the panel switch here.
                Case 5
                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpDuplicate.Visible = True

                    ' The match mode is written as a character flag, and its meaning is inverted
                    ' relative to the radio: checked gives "0".
                    If swfrbFileNameDuplicate.Checked = True Then
                        lstParams.Add("0")
                    Else
                        lstParams.Add("1")
                    End If

                    ' The variable name is taken from the combo's Text, so a typed name that is
                    ' not in the list is accepted.
                    lstParams.Add(swfcbVariableDuplicate.Text)

                    ' "1" when the empty-value box is ticked, "0" otherwise.
                    If swfcbVariableValueEmptyValue.Checked = True Then
                        lstParams.Add("1")
                    Else
                        lstParams.Add("0")
                    End If

                    ' The extension text is required only when this box is ticked.
                    If swfcbOnlyExt.Checked = True Then
                        lstParams.Add("1")
                        ' This check runs after three entries are already in lstParams; returning
                        ' here discards the local list, but the panel switch above stays in
                        ' effect.
                        If swftbExt.Text = String.Empty Then
                            Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                            MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    Else
                        lstParams.Add("0")
                    End If
                    ' Added in both states of the box, keeping the entry count at six; an unticked
                    ' box may carry an empty string here.
                    lstParams.Add(swftbExt.Text)

                    ' Last flag; "1" when ticked.
                    If swfcbIgnore.Checked = True Then
                        lstParams.Add("1")
                    Else
                        lstParams.Add("0")
                    End If

                ' Parameters: one folder path. No emptiness check, so an empty path is stored as
                ' an empty string.
                Case 6
                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpDeleteFiles.Visible = True
                    ' The folder text is stored exactly as shown in the box.
                    lstParams.Add(swftbFolder.Text)
                ' Parameters: the two free-text boxes, in order TextBox1 then TextBox2, with no
                ' validation.
                Case 8
                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpRevisions.Visible = True
                    ' Order matters: TextBox1 is always entry 0 and TextBox2 entry 1.
                    lstParams.Add(TextBox1.Text)
                    lstParams.Add(TextBox2.Text)

                ' Parameters: workflow, source state, target state, path, users/groups, mode, then
                ' two dates or one period label, then the numeric value and the option index.
                ' Example: manual mode gives 10 entries, automatic gives 9.
                Case 9
                    ' Or evaluates both sides; either empty text blocks the query. The source
                    ' state (swfcbStateWasInStateSource) and the path are not checked.
                    If swfcbFluxWasInState.Text = String.Empty Or swfcbStateWasInState.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    ' As in case 2, a period is required only in automatic mode.
                    If swfrbAutoWasInState.Checked = True AndAlso swfcbAutoWasInState.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    ' The users/groups filter is mandatory for this query.
                    If swftbUsersAndGroupsWasIn.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    End If

                    ' Index 6 is the one extra period choice this branch offers (msg252), and it
                    ' is the only one that needs the numeric box filled.
                    If swfrbAutoWasInState.Checked = True AndAlso swfcbAutoWasInState.SelectedIndex = 6 Then

                        ' A value of -1 or an empty text box counts as not set; any other value,
                        ' including 0, passes.
                        If NumericUpDown1.Value = -1 OrElse NumericUpDown1.Text = String.Empty Then
                            Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                            MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False

                        End If

                    End If

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpWasInState.Visible = True
                    ' The workflow comes first; entries 1 and 2 are the source and target states,
                    ' in that order.
                    lstParams.Add(swfcbFluxWasInState.Text)
                    lstParams.Add(swfcbStateWasInStateSource.Text)
                    lstParams.Add(swfcbStateWasInState.Text)
                    ' The path is optional and may be an empty string.
                    lstParams.Add(swftbPathWasInState.Text)
                    lstParams.Add(swftbUsersAndGroupsWasIn.Text)
                    ' The same mode and date conversions as case 2 apply here.
                    If swfrbManualWasInState.Checked = True Then
                        lstParams.Add(0)
                        lstParams.Add(swfdtpWasInStateBegin.Value.Date)
                        lstParams.Add(swfdtpWasInStateEnd.Value.Date)
                    Else
                        ' Automatic mode; the label appended next may be any of seven, 0 to 6.
                        lstParams.Add(1)
                        ' Example: index 6 stores the translated msg252 text, and the numeric
                        ' value added below is the count checked above.
                        Select Case swfcbAutoWasInState.SelectedIndex
                            Case 0
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg179", "", "", "", "", "", ""))
                            Case 1
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg180", "", "", "", "", "", ""))
                            Case 2
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg181", "", "", "", "", "", ""))
                            Case 3
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg182", "", "", "", "", "", ""))
                            Case 4
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg183", "", "", "", "", "", ""))
                            Case 5
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg184", "", "", "", "", "", ""))
                            Case 6
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg252", "", "", "", "", "", ""))

                        End Select

                    End If
                    ' Added in every mode, even when the period does not use it, so the trailing
                    ' layout stays fixed. Decimal.ToString uses the current culture, so a value of
                    ' 3 becomes "3".
                    lstParams.Add(NumericUpDown1.Value.ToString)
                    ' The index of the option combo, written as text; "-1" when nothing is
                    ' selected.
                    lstParams.Add(swfcbOptionWasIn.SelectedIndex.ToString())

                ' Parameters: one entry per project in the list box, in list order. Example: three
                ' projects give three entries. This branch changes no panel.
                Case 11
                    ' An empty project list is rejected before anything is added.
                    If swflbProjects.Items.Count = 0 Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    ' Each item is read as a String, so the list box must hold plain strings.
                    For Each project As String In swflbProjects.Items
                        lstParams.Add(project)

                    Next

                ' Parameters: users/groups, task name, mode, then two dates or one period label.
                Case 14

                    ' The users/groups check runs twice in this branch with the same message, at
                    ' the start and again before the panel switch.
                    If swftbUsersAndGroupsTasks.Text = "" Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    ' Tests the manual radio being off rather than the automatic radio being on;
                    ' either way a period is required whenever manual is not selected.
                    If swfrbTaskDatesManual.Checked = False AndAlso swfcbAutoTasks.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    ' A task name must be chosen or typed.
                    If swfcbTaskNames.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    End If
                    If swftbUsersAndGroupsTasks.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    End If

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpTasks.Visible = True
                    ' Users/groups first, then the task name.
                    lstParams.Add(swftbUsersAndGroupsTasks.Text)
                    lstParams.Add(swfcbTaskNames.Text)
                    ' The same mode flag and date handling as case 2; the dates again follow the
                    ' current culture.
                    If swfrbTaskDatesManual.Checked = True Then
                        lstParams.Add(0)
                        lstParams.Add(swfdtpTasksBegin.Value.Date)
                        lstParams.Add(swfdtpTasksEnd.Value.Date)

                    Else
                        lstParams.Add(1)
                        Select Case swfcbAutoTasks.SelectedIndex
                            Case 0
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg179", "", "", "", "", "", ""))
                            Case 1
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg180", "", "", "", "", "", ""))
                            Case 2
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg181", "", "", "", "", "", ""))
                            Case 3
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg182", "", "", "", "", "", ""))
                            Case 4
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg183", "", "", "", "", "", ""))
                            Case 5
                                lstParams.Add(mcmyCAD.Traduction2("PDMReport.msg184", "", "", "", "", "", ""))
                        End Select
                    End If
                ' Parameters: first-level flag as "True"/"False", then the extension list text.
                Case 17
                    ' An extension text is mandatory for this query.
                    If swftbExtBomLatest.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpBOMLatest.Visible = True
                    ' Boolean.TrueString and FalseString give "True" and "False", unlike the
                    ' "1"/"0" flags used in other branches.
                    If swfcbFirstLevel.Checked = True Then
                        lstParams.Add(Boolean.TrueString)
                    Else
                        lstParams.Add(Boolean.FalseString)
                    End If
                    ' The extension text is stored unparsed.
                    lstParams.Add(swftbExtBomLatest.Text)

                ' Parameters: the prohibited-characters text as one entry.
                Case 18
                    If swftbCharProhibited.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpCharProhibited.Visible = True
                    ' The whole text is one parameter; any splitting into characters happens
                    ' elsewhere.
                    lstParams.Add(swftbCharProhibited.Text)

                ' Settings come from UcDrw3D1.StoreData and travel in lstBadStatus, which selects
                ' the four-argument clQuery constructor.
                Case 19
                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpDrw3D.Visible = True
                    ' Nothing is added to lstParams here. It stays an empty list, not Nothing,
                    ' and the settings travel in lstBadStatus.
                    lstBadStatus = UcDrw3D1.StoreData()

                ' Same pattern as case 19, but the settings come from the second control,
                ' UcDrw3D2, and the 3D-in-3D panel is shown.
                Case 20
                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfp3Din3D.Visible = True
                    ' lstParams stays an empty list; only lstBadStatus carries data.
                    lstBadStatus = UcDrw3D2.StoreData()

                ' Parameters: first-level flag ("True"/"False") and extensions, plus the status
                ' rules in lstBadStatus.
                Case 21
                    ' The extension text is mandatory here.
                    If swftbExtensionsBomBadStatus.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    ' StoreData is called once for this count check and again at the end of the
                    ' branch; the list actually stored comes from the second call.
                    If UcBadStatus1.StoreData.Count = 0 Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    End If
                    ' The flag and extensions are appended before the panel switch, unlike the
                    ' other branches, but nothing depends on that order.
                    If PDMReport_swfcbFirstNiv_BomBadStatus.Checked = True Then
                        lstParams.Add(Boolean.TrueString)
                    Else
                        lstParams.Add(Boolean.FalseString)
                    End If
                    ' The extension text is the second and last string entry.
                    lstParams.Add(swftbExtensionsBomBadStatus.Text)

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpBomBadStatus.Visible = True
                    ' A non-empty lstBadStatus makes the later code use the constructor that takes
                    ' the status list.
                    lstBadStatus = UcBadStatus1.StoreData()

                ' The names to check come from UcVerifyName1; an empty set is rejected.
                Case 22
                    ' As in case 21, StoreData is called once to count and once more to take the
                    ' list.
                    If UcVerifyName1.StoreData.Count = 0 Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    End If

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False
                    PDMReport_swfpVerifyName.Visible = True

                    ' lstParams stays empty; the names travel in lstVerifName.
                    lstVerifName = UcVerifyName1.StoreData()

                ' Parameters: workflow, target state, path.
                Case 23

                    ' Workflow and state are both required; the path is not.
                    If swfcbFluxGoToState.Text = String.Empty Or swfcbStateGoToState.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpGoToState.Visible = True

                    ' Workflow first, state second, path third; the path may be an empty string.
                    lstParams.Add(swfcbFluxGoToState.Text)
                    lstParams.Add(swfcbStateGoToState.Text)
                    lstParams.Add(swftbPathGoToState.Text)

                ' Parameters, six entries: variable name, option index, value, folder path,
                ' only-extension flag, extension text.
                Case 24
                    ' Only the variable name is required; value and folder may be empty.
                    If swfcbVariableValueConditions.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpVariable.Visible = True


                    lstParams.Add(swfcbVariableValueConditions.Text)
                    ' The option combo's index as text, "-1" when nothing is selected.
                    lstParams.Add(swfcbOptionsVariable.SelectedIndex.ToString)
                    lstParams.Add(swftbVariableValue.Text)
                    lstParams.Add(swftbPathFolderVariable.Text)

                    ' The same flag-then-text pattern as case 5.
                    If swfcbOnlyExt_VarValue.Checked = True Then
                        lstParams.Add("1")
                        ' This return happens after five entries are already added; the local list
                        ' is discarded.
                        If swftbExt_VarValue.Text = String.Empty Then
                            Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                            MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    Else
                        lstParams.Add("0")

                    End If
                    ' Always added, so the count stays six whether or not the box is ticked.
                    lstParams.Add(swftbExt_VarValue.Text)

                ' Parameters, four entries: only-extension flag, extension text, references-only
                ' flag, references extension text.
                Case 26
                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False

                    PDMReport_swfpOutVault.Visible = True

                    ' Here the extension check comes before the flag is appended.
                    If swfcbOnlyExt_OutVault.Checked = True Then
                        If swftbExt_OutVault.Text = String.Empty Then
                            Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                            MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                        ' "1" is written only after the extension has been confirmed non-empty.
                        lstParams.Add("1")
                    Else
                        lstParams.Add("0")

                    End If
                    ' Always added, empty or not, to keep the fixed position.
                    lstParams.Add(swftbExt_OutVault.Text)

                    ' The second flag/text pair follows the same rule for the reference
                    ' extensions.
                    If swfcbOnlyExtRefs_OutVault.Checked = True Then
                        If swftbExtRefs_OutVault.Text = String.Empty Then
                            Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                            MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                        lstParams.Add("1")
                    Else
                        lstParams.Add("0")

                    End If
                    ' The last entry; four in total for this query.
                    lstParams.Add(swftbExtRefs_OutVault.Text)

                ' Parameters: the custom query's name and its text, both required.
                Case 27
                    If swftbCustomQueryName.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    If swftbCustomQuery.Text = String.Empty Then
                        Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg083", "", "", "", "", "", "")
                        MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False
                    If PDMReport_swfpNoSetting.Visible = True Then PDMReport_swfpNoSetting.Visible = False
                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False
                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpVariable.Visible = True Then PDMReport_swfpVariable.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpCustomQuery.Visible = True

                    ' Name first, query text second.
                    lstParams.Add(swftbCustomQueryName.Text)
                    lstParams.Add(swftbCustomQuery.Text)
                ' Every index not listed above falls here, including -1 when nothing is selected;
                ' these queries take no parameters.
                Case Else

                    If PDMReport_swfpAllOperationsUser.Visible = True Then PDMReport_swfpAllOperationsUser.Visible = False


                    If PDMReport_swfpCheckOutFiles.Visible = True Then PDMReport_swfpCheckOutFiles.Visible = False

                    If PDMReport_swfpWasInState.Visible = True Then PDMReport_swfpWasInState.Visible = False

                    If PDMReport_swfpRevisions.Visible = True Then PDMReport_swfpRevisions.Visible = False
                    If PDMReport_swfpDeleteFiles.Visible = True Then PDMReport_swfpDeleteFiles.Visible = False
                    If PDMReport_swfpTasks.Visible = True Then PDMReport_swfpTasks.Visible = False
                    If PDMReport_swfpBOMLatest.Visible = True Then PDMReport_swfpBOMLatest.Visible = False
                    If PDMReport_swfpCharProhibited.Visible = True Then PDMReport_swfpCharProhibited.Visible = False
                    If PDMReport_swfpDrw3D.Visible = True Then PDMReport_swfpDrw3D.Visible = False
                    If PDMReport_swfp3Din3D.Visible = True Then PDMReport_swfp3Din3D.Visible = False
                    If PDMReport_swfpBomBadStatus.Visible = True Then PDMReport_swfpBomBadStatus.Visible = False
                    If PDMReport_swfpVerifyName.Visible = True Then PDMReport_swfpVerifyName.Visible = False
                    If PDMReport_swfpGoToState.Visible = True Then PDMReport_swfpGoToState.Visible = False
                    If PDMReport_swfpOutVault.Visible = True Then PDMReport_swfpOutVault.Visible = False

                    PDMReport_swfpNoSetting.Visible = True
                    ' Nothing rather than an empty list, so the clQuery for a settings-free query
                    ' receives no parameter list at all.
                    lstParams = Nothing

            End Select

            ' When modifying, a target row must be selected; the panel switch above has already
            ' been applied when this returns.
            If blModify AndAlso swflvQuery.SelectedItems.Count = 0 Then

                Dim msg As String = mcmyCAD.Traduction2("PDMReport.msg201", "", "", "", "", "", "")
                MessageBox.Show(msg, "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else

                ' The query key is the dictionary key whose value equals the combo's display text.
                ' Example: if the selected item reads the same as the value stored under key K,
                ' clQuery is built with K.
                For Each kvp As KeyValuePair(Of String, String) In SharedData.DcQuery
                    ' The comparison is exact and case-sensitive, so a combo text that differs
                    ' from every DcQuery value writes nothing and still returns True.
                    If kvp.Value = swfcbQueries.SelectedItem.ToString Then
                        ' The modify branch has no Exit For, so the loop continues and a later
                        ' matching entry would overwrite the Tag again.
                        If blModify Then
                            Dim oClquery As myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery = Nothing
                            ' lstBadStatus is non-Nothing only after cases 19, 20 or 21, which
                            ' pick the constructor with the status list and Nothing for names.
                            If lstBadStatus Is Nothing Then
                                oClquery = New myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery(kvp.Key, lstParams)
                            Else

                                oClquery = New myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery(kvp.Key, lstParams, lstBadStatus, Nothing)
                            End If
                            ' Only case 22 sets lstVerifName; the clQuery built just above is then
                            ' replaced by one carrying the names and Nothing for statuses.
                            If lstVerifName IsNot Nothing Then
                                oClquery = New myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery(kvp.Key, lstParams, Nothing, lstVerifName)

                            End If
                            ' Only the first selected row receives the new query; its text, image
                            ' and tooltip are left as they were.
                            swflvQuery.SelectedItems(0).Tag = oClquery


                        Else
                            ' Same constructor choice as the modify branch, repeated for a new
                            ' row.
                            Dim oClquery As myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery = Nothing
                            If lstBadStatus Is Nothing Then
                                oClquery = New myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery(kvp.Key, lstParams)
                            Else

                                oClquery = New myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery(kvp.Key, lstParams, lstBadStatus, Nothing)
                            End If
                            ' As above, a names list replaces the query built from the parameters.
                            If lstVerifName IsNot Nothing Then
                                oClquery = New myPDMStandard2013.PDMReport.PDMReportConfigData.clQuery(kvp.Key, lstParams, Nothing, lstVerifName)

                            End If
                            ' The row text is the combo's display text, the same string that
                            ' matched the DcQuery value.
                            Dim swlItm As ListViewItem = swflvQuery.Items.Add(swfcbQueries.SelectedItem.ToString)
                            swlItm.Tag = oClquery

                            ' Image 0 of the list view's image list marks every newly added query
                            ' row.
                            swlItm.ImageIndex = 0

                            ' The tooltip is read by the same key, so DcQueryToolTipText must hold
                            ' an entry for every key in DcQuery.
                            swlItm.ToolTipText = SharedData.DcQueryToolTipText(kvp.Key)
                            ' Stops at the first match, so one row is added even if several values
                            ' are equal.
                            Exit For
                        End If
                    End If
                Next kvp

            End If
            ' Redraws the parameter panel before the reset below.
            PDMReport_UserPanel_ParamQuery.Refresh()


            ' Clearing the selection means a following modify call must have a row selected again.
            swflvQuery.SelectedItems.Clear()
            ' Setting the index to -1 raises the combo's SelectedIndexChanged event in WinForms,
            ' so any handler attached to it runs at this point.
            swfcbQueries.SelectedIndex = -1
            ' Every settings panel is hidden, including those (SizeOfProject, Duplicate,
            ' CustomQuery) that the branches above do not all hide.
            PDMReport_swfpCheckOutFiles.Visible = False
            PDMReport_swfpNoSetting.Visible = False
            PDMReport_swfpDeleteFiles.Visible = False
            PDMReport_swfpRevisions.Visible = False
            PDMReport_swfpWasInState.Visible = False
            PDMReport_swfpSizeOfProject.Visible = False
            PDMReport_swfpDuplicate.Visible = False
            PDMReport_swfpTasks.Visible = False
            PDMReport_swfpAllOperationsUser.Visible = False
            PDMReport_swfpBOMLatest.Visible = False
            PDMReport_swfpCharProhibited.Visible = False
            PDMReport_swfpDrw3D.Visible = False
            PDMReport_swfp3Din3D.Visible = False
            PDMReport_swfpBomBadStatus.Visible = False
            PDMReport_swfpVerifyName.Visible = False
            PDMReport_swfpGoToState.Visible = False
            PDMReport_swfpVariable.Visible = False
            PDMReport_swfpOutVault.Visible = False
            PDMReport_swfpCustomQuery.Visible = False

            ' Restores the button caption to the msg202 text, whatever it showed during editing.
            swfbAdd.Text = mcmyCAD.Traduction2("PDMReport.msg202", "", "", "", "", "", "")


            ' Re-enables the query combo for the next selection.
            swfcbQueries.Enabled = True
            ' Reached only after the row is written and the form reset.
            Return True

        Catch ex As Exception
            ' The exception text is shown to the user before it is logged.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            ' Logs a fixed message naming this method, then the exception details; the function
            ' then falls through and returns False.
            myCAD_WriteInLog("PDMReport: erreur dans 'AddQueryInList'", False, Nothing)
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Function
End Class
