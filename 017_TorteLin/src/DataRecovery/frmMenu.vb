' Dialog that creates or edits one DataRecovery context-menu entry held in a clMenu object. Load
' copies the entry and the vault's user groups into the controls. The settings button checks the
' entered vault login and starts DataRecovery.exe in settings mode for the entry's ID, and OK
' accepts only after CheckSetting passes. The vault dictionary value stored under that ID is read
' when the form is shown. On Cancel, or on closing without saving, it is restored in edit mode or
' removed in new mode. EditMode must be set before the form loads, because Load, CheckSetting and
' removeSettingsKey all branch on it.
Imports System.Windows.Forms
Imports EPDM.Interop.epdm

Namespace DataRecovery
Friend Class frmMenu

    Private clMenu As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu
    Private edmVault As IEdmVault5
    Private stPathFolderAddins As String
    Private myPDMStandard As myPDMStandard2013.Standard
    Private rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Names of the existing menus. In new mode they supply the count for the default name and the
    ''' list for the duplicate-name check.
    ''' </summary>
    Private lstMenuName As List(Of String)
    Public Property EditMode As Boolean
    ''' <summary>
    ''' True once Cancel or a validated OK has already handled closing, so FormClosing does not ask
    ''' again.
    ''' </summary>
    Private blClickButtonOKCancel As Boolean
    ''' <summary>
    ''' Dictionary value for clMenu.sID as read in Shown. In edit mode, removeSettingsKey writes it
    ''' back to undo changes made to that key while the form was open.
    ''' </summary>
    Private SaveSettingDataRecovery As String

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Load, Shown and the button handlers all use the fields set here, so the form is meant to be
    ''' built through this overload.
    ''' </summary>
    Public Sub New(
   ByVal _clMenu As myPDMStandard2013.DataRecovery.DataRecoveryConfigData.clMenu,
    ByVal _edmVault As IEdmVault5,
      ByVal _stPathFolderAddins As String,
     ByVal _rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData),
         ByVal _myPDMStandard As myPDMStandard2013.Standard,
          ByVal _lstMenuName As List(Of String))

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        clMenu = _clMenu
        edmVault = _edmVault
        stPathFolderAddins = _stPathFolderAddins
        rtcmTaskConfigMng = _rtcmTaskConfigMng
        myPDMStandard = _myPDMStandard
        lstMenuName = _lstMenuName

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Private Sub frmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        swfcbType.Items.Clear()
        swfcbType.Items.Add(myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg007", "", "", "", "", ""))
        swfcbType.Items.Add(myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg008", "", "", "", "", ""))

        swfcbExecutionTime.Items.Clear()
        swfcbExecutionTime.Items.Add(myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg009", "", "", "", "", ""))
        swfcbExecutionTime.Items.Add(myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg010", "", "", "", "", ""))

        Dim oTmpListViewItem As ListViewItem
        Dim objGroup As IEdmUserGroup5
        Dim objPos As IEdmPos5

        ' GetNextUserGroup returns the group at objPos and advances objPos, so the loop ends once
        ' the position becomes null.
        objPos = DirectCast(edmVault, IEdmUserMgr5).GetFirstUserGroupPosition
        swflvAccessOptionsMenuDataRecovery.Items.Clear()
        Do Until objPos.IsNull
            objGroup = DirectCast(edmVault, IEdmUserMgr5).GetNextUserGroup(objPos)
            oTmpListViewItem = swflvAccessOptionsMenuDataRecovery.Items.Add("", 0)
            oTmpListViewItem.SubItems.Add(objGroup.Name)
            ' The group ID kept in Tag is what is matched against clMenu.lstGroupsID further down.
            oTmpListViewItem.Tag = objGroup.ID
        Loop
        ' Assigning the comparer sorts the rows at once by column 1, the group name, since column
        ' 0 holds only the check box and image.
        swflvAccessOptionsMenuDataRecovery.ListViewItemSorter = New TorteLin.myPDMtools.frmTaskOptions.ListViewItemComparer(1)

        swftbContextMenuDataRecovery.Text = clMenu.sNameMenu
        ' Setting SelectedIndex raises SelectedIndexChanged, which enables the time controls and
        ' fills the info label. A ComboBox throws if the stored value is outside -1 to 1.
        swfcbType.SelectedIndex = clMenu.Type
        swftbDescription.Text = clMenu.sDescription
        swfcbExecutionTime.SelectedIndex = clMenu.TimeProcess
        swftbUser.Text = clMenu.sUser
        swftbPassword.Text = clMenu.sPassWord
        DateTimePicker1.Text = clMenu.Time

        If EditMode Then
            ' In edit mode, presetting the Tag lets CheckSetting's first test pass without
            ' reopening the settings.
            swfbDataRecoverySettings.Tag = clMenu.sID
        End If

        'Coche les groupes
        For Each o As ListViewItem In swflvAccessOptionsMenuDataRecovery.Items
            If clMenu.lstGroupsID.Contains(o.Tag) Then
                o.Checked = True
            End If
        Next

        swfcbType.Enabled = True

        If EditMode = False Then
            ' A new entry gets a numbered default name; for example, with 3 existing menus it
            ' becomes "myPDMtools\DataRecovery 3". If that name already exists, CheckSetting
            ' rejects it.
            swftbContextMenuDataRecovery.Text = "myPDMtools\DataRecovery " & lstMenuName.Count
        End If

    End Sub

    Private Sub swfbDataRecoverySettings_Click(sender As Object, e As EventArgs) Handles swfbDataRecoverySettings.Click
        'Tester si le user existe et si le doit de déclencher ce menu
        '################################################
        Dim oVault As EdmVault5
        ' A separate vault object is used only to verify the entered credentials against the same
        ' vault name. The form's own edmVault login is left untouched.
        oVault = New EdmVault5Class()
        Try
            DirectCast(oVault, IEdmVault7).Login(swftbUser.Text, swftbPassword.Text, edmVault.Name)
            oVault = Nothing
        Catch ex As Exception
            ' Missing Vault Login
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DataRecovery.msg001-1", swftbUser.Text, "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        '################################################


        Try
            Dim sFilePath As String = IO.Path.Combine(stPathFolderAddins, "DataRecovery.exe")
            Dim oProc As Process = New Process()
            oProc.StartInfo.FileName = sFilePath
            ' The password is passed through EncodingText with "OL" before going onto the command
            ' line. SettingsMode True and AutoMode False start the tool for editing the settings
            ' of clMenu.sID.
            oProc.StartInfo.Arguments = String.Format("View:=""{0}"" Login:=""{1}"" PassWord:=""{2}"" SettingsMode:=""{3}"" SettingsID:=""{4}"" AutoMode:=""{5}""", edmVault.Name, swftbUser.Text, DirectCast(myPDMStandard.mcStandard, myPDMStandard2013.StandardShared).EncodingText(swftbPassword.Text, "OL"), "True", clMenu.sID, "False")
            oProc.Start()
            ' The Tag is set only after the process started, so a failed start leaves
            ' CheckSetting's first test failing in new mode.
            swfbDataRecoverySettings.Tag = clMenu.sID

        Catch ex As Exception
            MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg047", "", "", "", "", "", ""), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        blClickButtonOKCancel = True

        ' The dictionary key is cleaned up before closing, because the FormClosing prompt is
        ' skipped once the flag is set.
        removeSettingsKey()

        Me.Close()
    End Sub

    Private Sub removeSettingsKey()
        Dim DictionaryManagement As myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement
        DictionaryManagement = New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(DirectCast(edmVault, EPDM.Interop.epdm.IEdmVault11), "DataRecovery", True)
        If EditMode = False Then
            ' A new entry keeps no settings after Cancel.
            DictionaryManagement.RemoveKey(clMenu.sID)
        Else
            ' An edited entry gets back the value read in Shown.
            DictionaryManagement.SetValue(clMenu.sID, SaveSettingDataRecovery)
        End If
    End Sub


    Private Sub swfbOK_Click(sender As Object, e As EventArgs) Handles swfbOK.Click
        ' The flag is set only when validation passes. After a failed OK, a later window close
        ' still goes through the save prompt.
        If CheckSetting() = True Then

            blClickButtonOKCancel = True
            DialogResult = DialogResult.OK
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Checks run in this order and the first failure shows its message and returns False: settings
    ''' opened, duplicate name in new mode, empty name, empty user, then a trial login.
    ''' </summary>
    Private Function CheckSetting() As Boolean
        'First test
        If swfbDataRecoverySettings.Tag = Nothing Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg012", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '############################################################################################
        If EditMode = False Then
            ' The duplicate test runs before the empty-name test. In edit mode the name is not
            ' checked against lstMenuName at all.
            If lstMenuName.Contains(swftbContextMenuDataRecovery.Text) Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg011", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If
        '############################################################################################


        '############################################################################################
        'Verify datas
        If swftbContextMenuDataRecovery.Text = String.Empty Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg000", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If swftbUser.Text = String.Empty Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg001", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else

            '################################################
            Dim oVault As EdmVault5
            oVault = New EdmVault5Class()
            Try
                DirectCast(oVault, IEdmVault7).Login(swftbUser.Text, swftbPassword.Text, edmVault.Name)
                oVault = Nothing
            Catch ex As Exception
                ' Missing Vault Login
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("DataRecovery.msg001-1", swftbUser.Text, "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
            '################################################

        End If


        Return True
    End Function

    Private Sub swfcbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbType.SelectedIndexChanged

        ' Index 0 disables the execution time and the time picker. Index 1 enables both and shows
        ' two info messages.
        If swfcbType.SelectedIndex = 0 Then
            swfcbExecutionTime.Enabled = False
            DateTimePicker1.Enabled = False
            swflInfo.Text = myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg002", "", "", "", "", "")
        ElseIf swfcbType.SelectedIndex = 1 Then
            swfcbExecutionTime.Enabled = True
            DateTimePicker1.Enabled = True
            swflInfo.Text = myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg003", "", "", "", "", "") & vbNewLine & myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg004", "", "", "", "", "")
        End If

    End Sub

    Private Sub swfcbExecutionTime_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbExecutionTime.SelectedIndexChanged

        If swfcbExecutionTime.SelectedIndex = 0 Then
            Label9.Text = myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg005", "", "", "", "", "")
        ElseIf swfcbExecutionTime.SelectedIndex = 1 Then
            Label9.Text = myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg006", "", "", "", "", "")
        End If
        ' Label9 is refreshed right away so the new text appears at once.
        Label9.Refresh()

    End Sub

    Private Sub frmMenu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Cancel and a validated OK set this flag first, so only the title-bar close or Alt+F4
        ' reaches the save prompt, also after an OK that failed validation.
        If Not blClickButtonOKCancel Then

            ' Yes saves through validation, No discards, and Cancel keeps the form open.
            Dim DlgResult As DialogResult = MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg014", "", "", "", "", ""), "DataRecovery", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            Select Case DlgResult
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Return
                Case Windows.Forms.DialogResult.Yes
                    ' If validation fails, closing is cancelled so the user can correct the
                    ' fields.
                    If CheckSetting() = True Then
                        DialogResult = DialogResult.OK
                    Else
                        e.Cancel = True
                    End If
                    Return
                ' No has no code of its own and falls through to the same cleanup as the Cancel
                ' button.
                Case Windows.Forms.DialogResult.No
            End Select

            removeSettingsKey()
            DialogResult = DialogResult.Cancel

        End If

    End Sub


    Private Sub frmMenu_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Label9 is updated here as well, so it matches the execution time selected during Load.
        If swfcbExecutionTime.SelectedIndex = 0 Then
            Label9.Text = myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg005", "", "", "", "", "")
        ElseIf swfcbExecutionTime.SelectedIndex = 1 Then
            Label9.Text = myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg006", "", "", "", "", "")
        End If
        Label9.Refresh()

        Dim DictionaryManagement As myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement
        DictionaryManagement = New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(DirectCast(edmVault, EPDM.Interop.epdm.IEdmVault11), "DataRecovery", True)
        ' The key's current value is saved before any settings run, so removeSettingsKey can
        ' restore it later.
        SaveSettingDataRecovery = DictionaryManagement.GetValue(clMenu.sID)
        DictionaryManagement = Nothing

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If swfcbExecutionTime.SelectedIndex = 1 Then
            ' The check applies only with execution time index 1. There a time of 00:00 is moved
            ' to 00:01, compared through the picker's displayed text.
            If DateTimePicker1.Text = "00:00" Then
                DateTimePicker1.Text = "00:01"
            End If
        End If
    End Sub

End Class
End Namespace
