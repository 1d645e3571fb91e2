' Handles the events of the query editor. Selecting a row in swflvQuery finds its position in
' swfcbQueries and uses that number to pick which input controls get filled from the row's
' clQuery.lstParam. Older parameter layouts are rewritten in place on the stored query while being
' loaded. Other handlers refill state lists when a workflow changes, translate between a
' ";"-separated users/groups text and the picker dialog's id lists, and turn extension text boxes
' on or off with their checkboxes. All vault lookups go through the shared edmVault and
' myPDMStandard.
Option Explicit On

Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMReport.PDMReportConfigData
Imports System.ComponentModel

Partial Public Class ucAddQuery2
    Inherits UserControl

    ''' <summary>
    ''' Refills both state lists from the workflow now selected, so states from a previous workflow
    ''' cannot stay selectable.
    ''' </summary>
    Private Sub swfcbFluxWasInState_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfcbFluxWasInState.SelectedValueChanged
        swfcbStateWasInState.Items.Clear()

        swfcbStateWasInStateSource.Items.Clear()
        ' The source-state list gets one extra translated first entry that the target list lacks,
        ' so the same state sits one index lower in swfcbStateWasInState than here.
        swfcbStateWasInStateSource.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg215", "", "", "", "", "", ""))

        For Each myState As String In Service.StatesOfWorkFlow(swfcbFluxWasInState.Text, edmVault, myPDMStandard)
            swfcbStateWasInState.Items.Add(myState)
            swfcbStateWasInStateSource.Items.Add(myState)
        Next
    End Sub

    ''' <summary>
    ''' Loads the selected query into the editor. The case numbers are the item's position in
    ''' swfcbQueries, found by matching the row text, so reordering that combo changes which case
    ''' runs. Each case reads lstParam by fixed position. Several cases also upgrade older layouts
    ''' by rewriting the clQuery held in the row's Tag, so the stored query changes just by being
    ''' selected. With nothing selected, the delete button is disabled, the button caption and query
    ''' combo are reset, and the method ends early.
    ''' </summary>
    Private Sub swflvQuery_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swflvQuery.SelectedIndexChanged
        Dim oItem As ListViewItem = Nothing
        If Me.swflvQuery.SelectedItems.Count > 0 Then
            oItem = Me.swflvQuery.SelectedItems(0)
            Me.PDMReport_swftsDelete.Enabled = True
        Else
            Me.PDMReport_swftsDelete.Enabled = False
            swfbAdd.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg202", "", "", "", "", "", "")
            swfcbQueries.Enabled = True
            Exit Sub
        End If
        Dim myTag As clQuery
        ' IndexOf returns -1 when no combo item has the row's text, which clears the combo
        ' selection; no case matches, but the caption and combo lock at the end still run.
        Dim myId As Integer = swfcbQueries.Items.IndexOf(oItem.Text)
        swfcbQueries.SelectedIndex = myId
        Select Case myId
            'Users and groups
            Case 2
                If oItem.Tag IsNot Nothing Then
                    myTag = DirectCast(oItem.Tag, clQuery)

                    ' When the users slot holds the translated msg188 text, it is expanded into
                    ' the names of all vault users joined by ";", so the text box shows real
                    ' names.
                    If myTag.lstParam(0) = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg188", "", "", "", "", "", "") Then
                        Dim myString As String = String.Empty
                        For Each oUser As String In clService.GetAllUsersName(edmVault, myPDMStandard)
                            myString += oUser & ";"
                        Next
                        ' Drops the trailing ";" left by the loop, e.g. "Ann;Bob;" becomes
                        ' "Ann;Bob".
                        myString = myString.Remove(myString.Length - 1, 1)
                        myTag.lstParam(0) = myString
                    End If

                    ' Any value other than "0" or "1" in slot 1 is taken as the layout without the
                    ' flag (users; begin; end). It is rebuilt as users; "0"; begin; end, which
                    ' means manual dates.
                    If myTag.lstParam(1) <> "0" AndAlso myTag.lstParam(1) <> "1" Then
                        'We replace the manual value of a state with false, so we can just change it to true if we need to select a period
                        Dim lstString As New List(Of String)
                        lstString.Add(myTag.lstParam(0))
                        ' The integer 0 is stored as the string "0" by implicit conversion, e.g.
                        ' ["Ann", d1, d2] becomes ["Ann", "0", d1, d2].
                        lstString.Add(0)
                        lstString.Add(myTag.lstParam(1))
                        lstString.Add(myTag.lstParam(2))
                        myTag.lstParam.Clear()
                        myTag.lstParam = New List(Of String)(lstString)
                    End If

                    ' The string slot is compared numerically, so "0" selects manual dates (slots
                    ' 2 and 3), and anything else selects an automatic period taken from slot 2.
                    If myTag.lstParam(1) = 0 Then
                        swftbUsersAndGroupsAllOp.Text = myTag.lstParam(0)
                        swfrbManual.Checked = True
                        ' The stored date strings are converted implicitly to Date, so their
                        ' format must parse under the current culture.
                        swfdtpDate_Begin.Value = myTag.lstParam(2)
                        swfdtpDate_End.Value = myTag.lstParam(3)
                    Else
                        swftbUsersAndGroupsAllOp.Text = myTag.lstParam(0)
                        swfrbAuto.Checked = True
                        swfcbAuto.SelectedItem = myTag.lstParam(2)
                    End If
                End If

                'Computer name
            Case 3
                If oItem.Tag IsNot Nothing Then
                    myTag = DirectCast(oItem.Tag, clQuery)
                    'Fill in fields
                    swftbMachineName.Text = myTag.lstParam(0)
                End If

                'Duplicate
            Case 5
                ' Layout: 0 mode ("0" file name, otherwise variable), 1 variable name, 2
                ' empty-value flag, 3 only-extension flag, 4 extension list, 5 ignore flag.
                If oItem.Tag IsNot Nothing Then
                    myTag = DirectCast(oItem.Tag, clQuery)
                    'File name
                    If myTag.lstParam Is Nothing OrElse myTag.lstParam.Count = 0 Then
                        ' An empty or missing list just picks file-name mode; the other duplicate
                        ' controls keep whatever they last showed.
                        swfrbFileNameDuplicate.Checked = True
                    Else
                        If myTag.lstParam(0) = "0" Then
                            swfrbFileNameDuplicate.Checked = True
                            ' These are disabled here directly because CheckedChanged fires only
                            ' on a real change, so the radio handler does not run if file-name
                            ' mode was already checked.
                            swfcbVariableDuplicate.Enabled = False
                            swfcbVariableValueEmptyValue.Enabled = False
                        Else
                            swfrbVariableDuplicate.Checked = True
                        End If
                        swfcbVariableDuplicate.SelectedItem = myTag.lstParam(1)

                        If myTag.lstParam(2) = "0" Then
                            swfcbVariableValueEmptyValue.Checked = False
                        Else
                            swfcbVariableValueEmptyValue.Checked = True
                        End If

                        ' Shorter lists are padded to six entries before slots 3 to 5 are read,
                        ' e.g. ["1","Ref","0"] becomes ["1","Ref","0","0","","0"], and a 5-entry
                        ' list gains a final "0".
                        If myTag.lstParam.Count = 3 Then
                            myTag.lstParam.Add("0")
                            myTag.lstParam.Add("")
                            myTag.lstParam.Add("0")
                        End If

                        If myTag.lstParam.Count = 5 Then
                            myTag.lstParam.Add("0")
                        End If

                        If myTag.lstParam(3) = "0" Then
                            swfcbOnlyExt.Checked = False
                            swftbExt.Enabled = False
                        Else
                            swfcbOnlyExt.Checked = True
                            swftbExt.Enabled = True
                        End If
                        swftbExt.Text = myTag.lstParam(4)

                        If myTag.lstParam(5) = "0" Then
                            swfcbIgnore.Checked = False
                        Else
                            swfcbIgnore.Checked = True
                        End If
                    End If
                Else
                    swfrbFileNameDuplicate.Checked = True
                End If

                'Folder
            Case 6
                If oItem.Tag IsNot Nothing Then
                    myTag = DirectCast(oItem.Tag, clQuery)
                    swftbFolder.Text = myTag.lstParam(0)
                End If

                'Path
            Case 8
                If oItem.Tag IsNot Nothing Then
                    myTag = DirectCast(oItem.Tag, clQuery)
                    TextBox1.Text = myTag.lstParam(0)
                    TextBox2.Text = myTag.lstParam(1)
                End If

                'New WasInState
            Case 9
                ' Target layout: 0 workflow, 1 source state, 2 state, 3 path, 4 users/groups, 5
                ' flag ("0" manual, "1" auto). Manual then has 6 begin, 7 end, 8 option index.
                ' Auto has 6 period item and 7 option, or 7 count and 8 option when there are nine
                ' entries.
                If oItem.Tag IsNot Nothing Then
                    myTag = DirectCast(oItem.Tag, clQuery)

                    'Correctif
                    'WasInstance
                    'Before with 7 params : WorkFlow ; State for source ; State ; path ; user ; Manual value ; (Begin and end date or number in state)
                    If myTag.lstParam.Contains(0) = False AndAlso myTag.lstParam.Contains(1) = False Then
                        Dim lstString As New List(Of String)
                        lstString.Add(myTag.lstParam(0))
                        lstString.Add(String.Empty)
                        lstString.Add(myTag.lstParam(1))
                        lstString.Add(myTag.lstParam(4))
                        ' The all-users text placed here is expanded into real names by the users
                        ' step below.
                        lstString.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg188", "", "", "", "", "", ""))
                        lstString.Add(0)
                        lstString.Add(myTag.lstParam(2))
                        lstString.Add(myTag.lstParam(3))
                        lstString.Add("0")
                        myTag.lstParam.Clear()
                        myTag.lstParam = New List(Of String)(lstString)
                    End If

                    'We check if there is "previous state" or not before the manual value of the state
                    If myTag.lstParam(5) <> "0" AndAlso myTag.lstParam(5) <> "1" Then
                        myTag.lstParam.Insert(1, String.Empty)
                    End If

                    'To correct user and group
                    If myTag.lstParam(4) = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg188", "", "", "", "", "", "") Then
                        Dim myString As String = String.Empty
                        For Each oUser As String In clService.GetAllUsersName(edmVault, myPDMStandard)
                            myString += oUser & ";"
                        Next
                        myString = myString.Remove(myString.Length - 1, 1)
                        myTag.lstParam(4) = myString
                    End If

                    ' The option slot is missing or stored as "False"/"True"; it is normalised to
                    ' "0"/"1" because Convert.ToInt32 below throws on "True" or "False".
                    If myTag.lstParam(5) = 0 Then
                        If myTag.lstParam.Count < 9 Then
                            myTag.lstParam.Add("0")
                        ElseIf myTag.lstParam(8) = "False" Then
                            myTag.lstParam(8) = "0"
                        ElseIf myTag.lstParam(8) = "True" Then
                            myTag.lstParam(8) = "1"
                        End If

                        swfcbFluxWasInState.Text = myTag.lstParam(0)
                        swfcbStateWasInStateSource.Text = myTag.lstParam(1)
                        swfcbStateWasInState.Text = myTag.lstParam(2)
                        swftbPathWasInState.Text = myTag.lstParam(3)
                        swftbUsersAndGroupsWasIn.Text = myTag.lstParam(4)
                        swfrbManualWasInState.Checked = True
                        swfdtpWasInStateBegin.Value = myTag.lstParam(6)
                        swfdtpWasInStateEnd.Value = myTag.lstParam(7)
                        swfcbOptionWasIn.SelectedIndex = Convert.ToInt32(myTag.lstParam(8))
                    Else
                        ' In the automatic layout the option is slot 7; a missing one is appended
                        ' as "0".
                        If myTag.lstParam.Count < 8 Then
                            myTag.lstParam.Add("0")
                        ElseIf myTag.lstParam(7) = "False" Then
                            myTag.lstParam(7) = "0"
                        ElseIf myTag.lstParam(7) = "True" Then
                            myTag.lstParam(7) = "1"
                        End If
                        swfcbFluxWasInState.Text = myTag.lstParam(0)
                        swfcbStateWasInStateSource.Text = myTag.lstParam(1)
                        swfcbStateWasInState.Text = myTag.lstParam(2)
                        swftbPathWasInState.Text = myTag.lstParam(3)
                        swftbUsersAndGroupsWasIn.Text = myTag.lstParam(4)
                        swfrbAutoWasInState.Checked = True
                        swfcbAutoWasInState.SelectedItem = myTag.lstParam(6)
                        ' Eight entries mean slot 7 is the option. Nine mean slot 7 is the count,
                        ' e.g. [..,"1","Period","5","0"] puts 5 in NumericUpDown1 and option 0.
                        ' Other counts leave both controls unchanged.
                        If myTag.lstParam.Count = 8 Then
                            swfcbOptionWasIn.SelectedIndex = Convert.ToInt32(myTag.lstParam(7))
                        ElseIf myTag.lstParam.Count = 9 Then
                            NumericUpDown1.Value = Convert.ToInt32(myTag.lstParam(7))
                            NumericUpDown1.Text = myTag.lstParam(7)
                            swfcbOptionWasIn.SelectedIndex = Convert.ToInt32(myTag.lstParam(8))
                        End If
                    End If

                    ' Same label choice as swfcbOptionWasIn_SelectedIndexChanged, applied here
                    ' because setting SelectedIndex to its current value raises no change event.
                    If swfcbOptionWasIn.SelectedIndex = 2 Then
                        PDMReport_swflState.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg216", "", "", "", "", "", "")
                    Else
                        PDMReport_swflState.Text = myPDMStandard.mcmyCAD.Traduction2("UcAddQuery21.PDMReport_swflState.Text", "", "", "", "", "", "")
                    End If

                End If

                'Project
            Case 11
                If oItem.Tag IsNot Nothing Then
                    myTag = DirectCast(oItem.Tag, clQuery)

                    ' Cleared first so projects of the previously selected query do not remain;
                    ' each parameter is one project name.
                    swflbProjects.Items.Clear()
                    For Each oProject As String In myTag.lstParam
                        swflbProjects.Items.Add(oProject)
                    Next
                End If

            ' Layout: 0 users/groups, 1 task name, 2 flag ("0" manual), then 3 and 4 dates, or 3
            ' the automatic period.
            Case 14
                If oItem.Tag IsNot Nothing Then
                    myTag = DirectCast(oItem.Tag, clQuery)

                    'TO correct and recuperate user and group names and do not put ids inside
                    If myTag.lstParam(0) = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg188", "", "", "", "", "", "") Then
                        Dim myString As String = String.Empty
                        For Each oUser As String In clService.GetAllUsersName(edmVault, myPDMStandard)
                            myString += oUser & ";"
                        Next
                        myString = myString.Remove(myString.Length - 1, 1)
                        myTag.lstParam(0) = myString
                    End If

                    swftbUsersAndGroupsTasks.Text = myTag.lstParam(0)
                    swfcbTaskNames.SelectedItem = myTag.lstParam(1)

                    If myTag.lstParam(2) = 0 Then
                        swfrbTaskDatesManual.Checked = True

                        swfdtpTasksBegin.Value = myTag.lstParam(3)
                        swfdtpTasksEnd.Value = myTag.lstParam(4)
                    Else
                        swfrbTaskDatesAuto.Checked = True
                        swfcbAutoTasks.SelectedItem = myTag.lstParam(3)
                    End If
                End If

                'DEFINE LIST SW BomBadStatus first Level
            Case 17
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    ' Slot 0 holds Boolean text such as "True", parsed by Convert.ToBoolean, and
                    ' slot 1 holds the extension text.
                    swfcbFirstLevel.Checked = Convert.ToBoolean(myQuery.lstParam(0))
                    swftbExtBomLatest.Text = myQuery.lstParam(1)
                End If

                'DEFINE CHARACTERS PROHIBITED FOR VERIFY CHARACTERS PROHIBITED
            Case 18
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    swftbCharProhibited.Text = myQuery.lstParam(0)
                End If

                'DEFINE BOX SW BAD STATUS BomBadStatus
            Case 19
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    ' These cases load no text fields; the query's _lstBomBadStatus list is handed
                    ' to a child control, which does its own display.
                    UcDrw3D1.LoadData(myPDMStandard, edmVault, myQuery._lstBomBadStatus, True)
                End If

                'DEFINE BOX SW BAD STATUS BomBadStatus
            Case 20
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    UcDrw3D2.LoadData(myPDMStandard, edmVault, myQuery._lstBomBadStatus, True)
                End If


                'DEFINE PDF SW BAD STATUS BomBadStatus
            Case 21
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    PDMReport_swfcbFirstNiv_BomBadStatus.Checked = Convert.ToBoolean(myQuery.lstParam(0))
                    swftbExtensionsBomBadStatus.Text = myQuery.lstParam(1)
                    UcBadStatus1.LoadData(myPDMStandard, edmVault, myQuery._lstBomBadStatus, True)
                End If

            Case 22
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    ' Name rules are stored in _lstVerifyNames rather than in lstParam.
                    UcVerifyName1.LoadData(myPDMStandard, edmVault, myQuery._lstVerifyNames, True)
                End If

            Case 23
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    swfcbFluxGoToState.Text = myQuery.lstParam(0)
                    swfcbStateGoToState.Text = myQuery.lstParam(1)
                    swftbPathGoToState.Text = myQuery.lstParam(2)
                End If

                'Variable value
            Case 24
                ' Layout: 0 condition text, 1 option index, 2 value, 3 path, 4 only-extension
                ' flag, 5 extension filter; 4-entry lists are padded with "0" and "".
                If oItem.Tag IsNot Nothing Then
                    swflVaultName.Text = edmVault.Name

                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    'Corrective for variablevalue
                    'before with 4 params : conditions for the value of the variable ; type of condition (contains OR doesn't contains) ; variable value ;path
                    'now with 6 params (added : checkbox and the select file filter
                    If myQuery.lstParam.Count = 4 Then
                        myQuery.lstParam.Add("0")
                        myQuery.lstParam.Add("")
                    End If
                    swfcbVariableValueConditions.Text = myQuery.lstParam(0)
                    swfcbOptionsVariable.SelectedIndex = Convert.ToInt32(myQuery.lstParam(1))
                    swftbVariableValue.Text = myQuery.lstParam(2)
                    ' The stored path is shown relative to the vault root, e.g. root "C:\Vault"
                    ' and "C:\Vault\Proj\A" give "Proj\A".
                    swftbPathFolderVariable.Text = myQuery.lstParam(3).Replace(edmVault.RootFolderPath & "\", String.Empty)
                    ' CBool reads "0"/"1" as well as "False"/"True".
                    swfcbOnlyExt_VarValue.Checked = CBool(myQuery.lstParam(4))
                    swftbExt_VarValue.Text = myQuery.lstParam(5)
                    If swfcbOnlyExt_VarValue.Checked Then
                        swftbExt_VarValue.Enabled = True
                    Else
                        swftbExt_VarValue.Enabled = False
                    End If
                    ' The ignore checkbox follows the duplicate mode radio buttons, not this
                    ' query's parameters.
                    If swfrbVariableDuplicate.Checked Then
                        swfcbIgnore.Enabled = True
                    Else
                        swfcbIgnore.Enabled = False
                    End If
                End If

                'Documents Out Vault
            Case 26
                ' Layout: 0 and 1 are the only-extension flag and list for files, 2 and 3 the same
                ' pair for references; each text box is enabled to match its flag.
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery As clQuery = DirectCast(oItem.Tag, clQuery)
                    swfcbOnlyExt_OutVault.Checked = CBool(myQuery.lstParam(0))
                    swftbExt_OutVault.Text = myQuery.lstParam(1)
                    If swfcbOnlyExt_OutVault.Checked Then
                        swftbExt_OutVault.Enabled = True
                    Else
                        swftbExt_OutVault.Enabled = False
                    End If

                    swfcbOnlyExtRefs_OutVault.Checked = CBool(myQuery.lstParam(2))
                    swftbExtRefs_OutVault.Text = myQuery.lstParam(3)
                    If swfcbOnlyExtRefs_OutVault.Checked Then
                        swftbExtRefs_OutVault.Enabled = True
                    Else
                        swftbExtRefs_OutVault.Enabled = False
                    End If
                End If

                'Custom query
            Case 27
                If oItem.Tag IsNot Nothing Then
                    Dim myQuery = DirectCast(oItem.Tag, clQuery)
                    swftbCustomQueryName.Text = myQuery.lstParam(0)
                    swftbCustomQuery.Text = myQuery.lstParam(1)
                End If
        End Select
        ' Any selected row switches the add button to its msg203 caption and locks the query type
        ' combo until the selection is cleared.
        swfbAdd.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg203", "", "", "", "", "", "")
        swfcbQueries.Enabled = False

    End Sub

    Private Sub swflvQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swflvQuery.KeyDown
        ' The Delete key reuses the toolbar delete handler, so the two paths behave the same.
        If e.KeyCode = Keys.Delete Then
            PDMReport_swftsDelete_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub swfcmsDuplicate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfcmsDuplicate.Click
        ' Needs a selected row; swfcmsListQueries_Opening disables this menu item when there is
        ' none.
        Dim myItem As ListViewItem = CType(swflvQuery.SelectedItems(0).Clone, ListViewItem)
        swflvQuery.Items.Add(myItem)
        ' Selecting the new row raises swflvQuery_SelectedIndexChanged, which loads it into the
        ' editor.
        myItem.Selected = True
    End Sub

    Private Sub swfcmsListQueries_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles swfcmsListQueries.Opening
        ' Delete and duplicate are offered only when a row is selected, so the handlers that read
        ' SelectedItems(0) have a row to use.
        If swflvQuery.Items.Count = 0 OrElse swflvQuery.SelectedItems.Count = 0 Then
            swfcmsDelete.Enabled = False
            swfcmsDuplicate.Enabled = False
        Else
            swfcmsDelete.Enabled = True
            swfcmsDuplicate.Enabled = True
        End If
    End Sub

    Private Sub swflbProjects_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swflbProjects.SelectedIndexChanged
    End Sub

    Private Sub swflbProjects_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swflbProjects.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' The Delete key runs the same code as the delete-project button.
                swftsDeleteProject_Click(Nothing, Nothing)
        End Select
    End Sub

    Private Sub swfbAddUsersAndGroupsTasks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfbAddUsersAndGroupsTasks.Click
        ComputeUsersAndGroupsForTextBox(swftbUsersAndGroupsTasks)
    End Sub

    'TextBox to recover to compute users and groups
    Private Sub ComputeUsersAndGroupsForTextBox(ByRef myTextBox As TextBox)
        Try
            Dim slw_Users_Groups = New SelectUsersAndGroups
            slw_Users_Groups.Vault = edmVault
            ' The lists are created if absent so the Add calls below always have a list.
            If slw_Users_Groups.EdmUsers Is Nothing Then slw_Users_Groups.EdmUsers = New List(Of Integer)
            If slw_Users_Groups.EdmGroups Is Nothing Then slw_Users_Groups.EdmGroups = New List(Of Integer)

            'Look at if there is already data inside the USERTEXTBOX or not
            If myTextBox.Text <> String.Empty Then
                Dim lstString As New List(Of String)
                lstString = myTextBox.Text.Split(";"c).ToList

                For Each myString As String In lstString

                    Dim myUserId As Integer = clService.GetUserId(myString, edmVault, myPDMStandard)

                    If myUserId <> 0 Then
                        slw_Users_Groups.EdmUsers.Add(myUserId)
                    Else
                        Dim myGroupId As Integer = clService.GetGroupId(myString, edmVault, myPDMStandard)
                        If myGroupId <> 0 Then
                            slw_Users_Groups.EdmGroups.Add(myGroupId)
                        End If
                    End If

                Next
            End If

            slw_Users_Groups.winFormParent = Me.ParentForm
            ' EdmUsers and EdmGroups are read again after this call returns to rebuild the text.
            slw_Users_Groups.OpenSelectPdmRecipientsView()

            ' Cleared before rebuilding; ids for which GetObject returns Nothing are skipped.
            myTextBox.Text = String.Empty
            'we check if there is users inside 
            If slw_Users_Groups.EdmUsers IsNot Nothing Then
                For Each IdUser As Integer In slw_Users_Groups.EdmUsers
                    Dim oUser As IEdmUser5 = edmVault.GetObject(EdmObjectType.EdmObject_User, IdUser)
                    If oUser IsNot Nothing Then
                        myTextBox.Text &= oUser.Name & ";"
                    End If
                Next
            End If
            'To add groups at the bottom of users
            If slw_Users_Groups.EdmGroups IsNot Nothing Then
                For Each IdGroup As Integer In slw_Users_Groups.EdmGroups
                    Dim oGroup As IEdmUserGroup5 = edmVault.GetObject(EdmObjectType.EdmObject_UserGroup, IdGroup)
                    If oGroup IsNot Nothing Then
                        myTextBox.Text &= oGroup.Name & ";"
                    End If
                Next
            End If

            'To remove the last ";"
            If myTextBox.Text <> String.Empty Then
                ' The trailing ";" is removed only when at least one name was written, so an empty
                ' selection leaves an empty box.
                myTextBox.Text = myTextBox.Text.Remove(myTextBox.Text.Length - 1, 1)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swfbAddUsersAndGroupsWasIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfbAddUsersAndGroupsWasIn.Click
        ComputeUsersAndGroupsForTextBox(swftbUsersAndGroupsWasIn)
    End Sub

    Private Sub swfbAddUsersAndGroupsAllOp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swfbAddUsersAndGroupsAllOp.Click
        ComputeUsersAndGroupsForTextBox(swftbUsersAndGroupsAllOp)
    End Sub

    Private Sub swfcbFluxGoToState_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfcbFluxGoToState.SelectedValueChanged
        ' Unlike the WasInState source list, this target list gets no extra first entry, so its
        ' indexes match the workflow's state order.
        swfcbStateGoToState.Items.Clear()
        For Each myState As String In Service.StatesOfWorkFlow(swfcbFluxGoToState.Text, edmVault, myPDMStandard)
            swfcbStateGoToState.Items.Add(myState)
        Next
    End Sub

    Private Sub PDMReport_PathButton_GoToState_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PDMReport_PathButton_GoToState.Click
        Dim selectedFolder As IEdmFolder5 = SelectFolder()
        ' Nothing from SelectFolder leaves the path unchanged; the full local path is stored here,
        ' unlike the variable-value browse.
        If selectedFolder IsNot Nothing Then
            swftbPathGoToState.Text = selectedFolder.LocalPath
        End If
    End Sub


    Private Sub swfcbOptionWasIn_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbOptionWasIn.SelectedIndexChanged
        ' Option index 2 shows the msg216 label, and every other index restores the default
        ' translated label.
        If swfcbOptionWasIn.SelectedIndex = 2 Then
            PDMReport_swflState.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg216", "", "", "", "", "", "")
        Else
            PDMReport_swflState.Text = myPDMStandard.mcmyCAD.Traduction2("UcAddQuery21.PDMReport_swflState.Text", "", "", "", "", "", "")
        End If
    End Sub
    Private Sub PDMReport_swfbPathFolderVariable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PDMReport_swfbPathFolderVariable.Click
        Dim selectedFolder As IEdmFolder5 = SelectFolder()
        If selectedFolder IsNot Nothing Then
            ' Only the root text is removed, so "C:\Vault\Proj" with root "C:\Vault" gives
            ' "\Proj".
            swftbPathFolderVariable.Text = selectedFolder.LocalPath.Replace(edmVault.RootFolderPath, String.Empty)
        End If
    End Sub

    Private Sub swfrbVariableDuplicate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfrbVariableDuplicate.CheckedChanged, swfrbFileNameDuplicate.CheckedChanged
        ' Handles both radio buttons; only variable mode enables the variable combo, the
        ' empty-value checkbox and the ignore checkbox.
        If swfrbVariableDuplicate.Checked Then
            swfcbVariableDuplicate.Enabled = True
            swfcbVariableValueEmptyValue.Enabled = True
            swfcbIgnore.Enabled = True
        Else
            swfcbVariableDuplicate.Enabled = False
            swfcbVariableValueEmptyValue.Enabled = False
            swfcbIgnore.Enabled = False
        End If
    End Sub

    'VARIABLE DUPLICATE
    Private Sub swfcbOnlyExt_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbOnlyExt.CheckedChanged
        ' The extension text box is editable only while its only-extension checkbox is checked;
        ' the three handlers below follow the same rule.
        If swfcbOnlyExt.Checked Then
            swftbExt.Enabled = True
        Else
            swftbExt.Enabled = False
        End If
    End Sub

    Private Sub swfcbOnlyExt_VarValue_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbOnlyExt_VarValue.CheckedChanged
        If swfcbOnlyExt_VarValue.Checked Then
            swftbExt_VarValue.Enabled = True
        Else
            swftbExt_VarValue.Enabled = False
        End If
    End Sub

    Private Sub swfcbOnlyExt_OutVault_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbOnlyExt_OutVault.CheckedChanged
        If swfcbOnlyExt_OutVault.Checked Then
            swftbExt_OutVault.Enabled = True
        Else
            swftbExt_OutVault.Enabled = False
        End If
    End Sub

    Private Sub swfcbOnlyExtRefs_OutVault_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles swfcbOnlyExtRefs_OutVault.CheckedChanged
        If swfcbOnlyExtRefs_OutVault.Checked Then
            swftbExtRefs_OutVault.Enabled = True
        Else
            swftbExtRefs_OutVault.Enabled = False
        End If
    End Sub

    Private Sub swftbAddExemple_Click(ByVal sender As Object, ByVal e As EventArgs) Handles swftbAddExemple.Click
        swftbCustomQueryName.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg249", "", "", "", "", "", "")
        ' Sample query selecting the Filename and LockDomain columns of the Documents table under
        ' readable headings.
        swftbCustomQuery.Text = "select Filename as ""File name"", LockDomain as ""Checkout by"" from Documents"
    End Sub

    Private Sub swfcbAutoWasInState_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbAutoWasInState.SelectedIndexChanged
        ' Period index 6 shows NumericUpDown1 and its label; NumericUpDown1 is the count that the
        ' nine-entry WasInState layout fills from slot 7.
        If swfcbAutoWasInState.SelectedIndex = 6 Then
            NumericUpDown1.Visible = True
            Label1.Visible = True
        Else
            NumericUpDown1.Visible = False
            Label1.Visible = False
        End If
    End Sub
End Class
