' Edits a list of data-recovery menu entries, each held as a clMenu object in the Tag of a
' ListViewItem in swflvMenus. LoadData must run before any handler, because it stores the vault,
' the shared standard helper, the add-in folder and the shared options manager that every other
' method reads, and then fills the list from a config string. Add and Modify open frmMenu and copy
' its controls back into the clMenu, while Delete removes the entry's key from the vault's
' "DataRecovery" dictionary before removing the list item. StoreData writes the activation options
' into the shared options manager and serialises the entries in their on-screen order, so the
' Up/Down buttons decide the saved order.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.DataRecovery
Imports myPDMStandard2013.myPDMtools

Namespace DataRecovery
Partial Friend Class ucDataRecovery
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' These three fields are set only by LoadData; until then the other handlers would find them
    ''' Nothing.
    ''' </summary>
    Private edmVault As IEdmVault5
    Private myPDMStandard As myPDMStandard2013.Standard
    Private stPathFolderAddins As String


    ''' <summary>
    ''' Filled from the config string in LoadData and read only there; StoreData builds a new
    ''' manager from the list instead of updating this one.
    ''' </summary>
    Private DataRecovery_rtcmTaskConfigMng As DataRecoveryConfigurationManagement(Of DataRecoveryConfigData)
    ''' <summary>
    ''' Shared options object handed in ByRef by the caller; StoreData writes the DataRecovery
    ''' activation flag and menu name into its Configuration.
    ''' </summary>
    Private rtcmmyPDMtoolsConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData)

    ''' <summary>
    ''' Creates a new entry with a free ID and default values, and adds it to the list only if the
    ''' dialog returns OK.
    ''' </summary>
    Private Sub swftsAddMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftsAddMenu.Click, AjouterToolStripMenuItem.Click
        Dim rnd As New Random
        Dim st_id As String = String.Empty
        Dim lst As New List(Of String)
        Dim lstID As New List(Of String)

        ' Tag.sID is read late-bound, so every item's Tag must hold a clMenu; the names go to
        ' frmMenu and the IDs feed the search below.
        For Each lviItem As ListViewItem In swflvMenus.Items
            lst.Add(lviItem.Text)
            lstID.Add(lviItem.Tag.sID)
        Next

        ' Picks the first unused ID from 500 upward: with 500 and 501 taken, the loop stops at
        ' 502. Once 500 to 599 are all in use it stops at 600, and the check below shows a message
        ' and adds nothing.
        Dim iCpt = 500
        Do While (lstID.Exists(Function(x) x = iCpt.ToString))
            iCpt += 1
            If iCpt = 600 Then Exit Do
        Loop

        If iCpt = 600 Then MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction("DataRecovery.msg015", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK) : Exit Sub

        st_id = iCpt.ToString

        Dim clMenuItem As New DataRecoveryConfigData.clMenu With {
        .sNameMenu = String.Empty,
        .sDescription = String.Empty,
        .Type = DataRecoveryConfigData.enType.PasswordRecovery,
        .sUser = String.Empty,
        .sPassWord = String.Empty,
        .sID = st_id,
        .TimeProcess = DataRecoveryConfigData.enTimeProcess.ProcessNow,
        .Time = "00:01"} ' Par défaut.

        ' EditMode False tells the shared frmMenu dialog that it is creating an entry rather than
        ' editing one.
        Dim frmMenuItem As New frmMenu(clMenuItem, edmVault, stPathFolderAddins, rtcmmyPDMtoolsConfigMng, myPDMStandard, lst)
        myPDMStandard.mcmyCAD.TraductionsForm(frmMenuItem, frmMenuItem, Nothing)
        frmMenuItem.EditMode = False

        If frmMenuItem.ShowDialog(Me.ParentForm) = DialogResult.OK Then
            clMenuItem.sNameMenu = frmMenuItem.swftbContextMenuDataRecovery.Text
            clMenuItem.sDescription = frmMenuItem.swftbDescription.Text
            ' Type and TimeProcess take the combo boxes' SelectedIndex, so the order of the combo
            ' items must match the order of the enum values.
            clMenuItem.Type = frmMenuItem.swfcbType.SelectedIndex
            clMenuItem.sUser = frmMenuItem.swftbUser.Text
            clMenuItem.sPassWord = frmMenuItem.swftbPassword.Text
            clMenuItem.TimeProcess = frmMenuItem.swfcbExecutionTime.SelectedIndex
            clMenuItem.Time = frmMenuItem.DateTimePicker1.Text
            ' The group list is rebuilt from scratch, keeping the Tag of each checked
            ' access-option row.
            clMenuItem.lstGroupsID.Clear()
            For Each itm As ListViewItem In frmMenuItem.swflvAccessOptionsMenuDataRecovery.Items
                If itm.Checked Then clMenuItem.lstGroupsID.Add(itm.Tag)
            Next

            ' New entries go at the end of the list and start checked; the one description
            ' sub-item is what Addmenu later reads as SubItems(1).
            Dim lviNewMenu As ListViewItem = swflvMenus.Items.Add(clMenuItem.sNameMenu)
            lviNewMenu.SubItems.Add(clMenuItem.sDescription)
            lviNewMenu.Tag = clMenuItem
            lviNewMenu.ImageIndex = 0
            lviNewMenu.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Inverts the checked state of the selected item, then opens the same edit dialog as Modify.
    ''' </summary>
    Private Sub swflvMenus_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles swflvMenus.DoubleClick
        If swflvMenus.SelectedItems.Count > 0 Then
            swflvMenus.SelectedItems(0).Checked = Not swflvMenus.SelectedItems(0).Checked
            Addmenu()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub swftsModifyMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftsModifyMenu.Click, ModifierToolStripMenuItem.Click
        Addmenu()
    End Sub

    ''' <summary>
    ''' Despite its name, edits the selected entry in place: the clMenu in the Tag is changed
    ''' directly, and the list text is refreshed only when the dialog returns OK.
    ''' </summary>
    Private Sub Addmenu()
        If swflvMenus.SelectedItems.Count > 0 Then
            Dim lviItemSelect As ListViewItem = swflvMenus.SelectedItems(0)
            Dim clMenuItem As DataRecoveryConfigData.clMenu
            clMenuItem = lviItemSelect.Tag

            ' The names passed to the dialog include the edited entry's own current name.
            Dim lstName As New List(Of String)
            For Each lviItem As ListViewItem In swflvMenus.Items
                lstName.Add(lviItem.Text)
            Next

            Dim frmMenuItem As New frmMenu(clMenuItem, edmVault, stPathFolderAddins, rtcmmyPDMtoolsConfigMng, myPDMStandard, lstName)
            myPDMStandard.mcmyCAD.TraductionsForm(frmMenuItem, frmMenuItem, Nothing)
            frmMenuItem.EditMode = True

            If frmMenuItem.ShowDialog(Me.ParentForm) = DialogResult.OK Then
                clMenuItem.sNameMenu = frmMenuItem.swftbContextMenuDataRecovery.Text
                clMenuItem.sDescription = frmMenuItem.swftbDescription.Text
                clMenuItem.Type = frmMenuItem.swfcbType.SelectedIndex
                clMenuItem.TimeProcess = frmMenuItem.swfcbExecutionTime.SelectedIndex
                clMenuItem.sUser = frmMenuItem.swftbUser.Text
                clMenuItem.sPassWord = frmMenuItem.swftbPassword.Text
                clMenuItem.Time = frmMenuItem.DateTimePicker1.Text
                clMenuItem.lstGroupsID.Clear()
                For Each itm As ListViewItem In frmMenuItem.swflvAccessOptionsMenuDataRecovery.Items
                    If itm.Checked Then clMenuItem.lstGroupsID.Add(itm.Tag)
                Next

                lviItemSelect.Text = clMenuItem.sNameMenu
                lviItemSelect.SubItems(1).Text = clMenuItem.sDescription
                lviItemSelect.Tag = clMenuItem

            End If
        End If

    End Sub

    ''' <summary>
    ''' The list item is removed only when the dictionary key for sID is removed; if RemoveKey
    ''' fails, the entry stays visible and the failure is logged.
    ''' </summary>
    Private Sub swftsDeleteMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftsDeleteMenu.Click, SupprimerToolStripMenuItem.Click
        If swflvMenus.SelectedItems.Count > 0 Then
            If MessageBox.Show(Me.ParentForm, myPDMStandard.mcmyCAD.Traduction2("DataRecovery.msg013", swflvMenus.SelectedItems(0).Text, "", "", "", "", ""), "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim myclMenu As DataRecoveryConfigData.clMenu = swflvMenus.SelectedItems(0).Tag

                Dim clsDictionary As New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(CType(edmVault, IEdmVault11), "DataRecovery", True)
                If clsDictionary.RemoveKey(myclMenu.sID) Then
                    swflvMenus.SelectedItems(0).Remove()
                Else
                    myPDMStandard.myCAD_WriteInLog("Une erreur est survenue lors de la suppression de la clée dans la base de donnée...", False, Nothing)
                End If
            End If
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Returns the serialised menu list. If saving fails or gives an empty string, the function's
    ''' result is never assigned and so stays Nothing; if an exception occurs, it returns
    ''' String.Empty.
    ''' </summary>
    Function StoreData() As String

        ' Chargement des données existantes.
        Dim myActualConfig As String = String.Empty

        Try
            ' Side effect: the activation options go straight into the shared options object, not
            ' into the returned string.
            rtcmmyPDMtoolsConfigMng.Configuration.DataRecovery_Activate = DataRecovery_swfcbActivate.Checked
            swftxtNameContextDataRecovery.Enabled = DataRecovery_swfcbActivate.Checked
            rtcmmyPDMtoolsConfigMng.Configuration.DataRecovery_ActivateName = swftxtNameContextDataRecovery.Text

            ' Store the configuration.
            Dim dDataRecovery As New DataRecoveryConfigurationManagement(Of DataRecoveryConfigData)

            ' Entries are written in display order, and each clMenu's blChecked is first updated
            ' from its list checkbox.
            For Each lviItem As ListViewItem In swflvMenus.Items
                Dim myclMenu As DataRecoveryConfigData.clMenu = lviItem.Tag
                myclMenu.blChecked = lviItem.Checked
                dDataRecovery.Configuration.lstClMenu.Add(myclMenu)
            Next

            If dDataRecovery.SaveConfigurationToConfigString(myActualConfig) AndAlso myActualConfig <> String.Empty Then
                ' cas ou tout est ok.

                ' Stockage.
                StoreData = myActualConfig
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'StoreData'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            StoreData = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Fields are assigned before the Try so that, if parsing fails, the logging in the Catch and
    ''' the later handlers still have myPDMStandard and the other references.
    ''' </summary>
    Public Sub LoadData(ByVal stLoadConfig As String, ByVal _edmVault As EdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _stPathFolderAddins As String, ByRef _rtcmTaskConfigMng As myPDMtools_SaveLoadOptions(Of TaskConfigData))
        edmVault = _edmVault
        myPDMStandard = _myPDMStandard
        stPathFolderAddins = _stPathFolderAddins
        rtcmmyPDMtoolsConfigMng = _rtcmTaskConfigMng

        Try
            DataRecovery_rtcmTaskConfigMng = New DataRecoveryConfigurationManagement(Of DataRecoveryConfigData)
            DataRecovery_rtcmTaskConfigMng.LoadConfigurationFromConfigString(stLoadConfig)

            ' Chargement des données existantes.
            DataRecovery_swfcbActivate.Checked = rtcmmyPDMtoolsConfigMng.Configuration.DataRecovery_Activate
            ' An empty stored name falls back to the default context-menu path shown here.
            If String.IsNullOrEmpty(rtcmmyPDMtoolsConfigMng.Configuration.DataRecovery_ActivateName) Then
                swftxtNameContextDataRecovery.Text = "myPDMtools\DataRecovery"
            Else
                swftxtNameContextDataRecovery.Text = rtcmmyPDMtoolsConfigMng.Configuration.DataRecovery_ActivateName
            End If

            ' Chargement des données existantes.
            swflvMenus.Items.Clear()
            For Each myclMenu As DataRecoveryConfigData.clMenu In DataRecovery_rtcmTaskConfigMng.Configuration.lstClMenu
                Dim lviItem As ListViewItem = swflvMenus.Items.Add(myclMenu.sNameMenu)
                lviItem.SubItems.Add(myclMenu.sDescription)
                lviItem.Tag = myclMenu
                lviItem.ImageIndex = 0
                lviItem.Checked = myclMenu.blChecked
            Next

            ' Nothing is selected after the list is refilled, so the buttons that need a selection
            ' start disabled; swflvMenus_SelectedIndexChanged turns them back on.
            swftsModifyMenu.Enabled = False
            swftsDeleteMenu.Enabled = False
            ModifierToolStripMenuItem.Enabled = False
            SupprimerToolStripMenuItem.Enabled = False
            CopierLesArgumentsToolStripMenuItem.Enabled = False
            btnUpItem.Enabled = False
            BtnDownItem.Enabled = False

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'LoadData'", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Disables the control while DataRecovery.exe is launched from the add-in folder with the
    ''' vault name, the logged-in user's name and the configured language.
    ''' </summary>
    Private Sub swfbStartDataRecovery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfbStartDataRecovery.Click
        Enabled = False

        Dim myProcess As New Process
        Dim stExportAddinPath As String = IO.Path.Combine(stPathFolderAddins, "DataRecovery.exe")

        Dim stOptionDebug As String = 0
        If rtcmmyPDMtoolsConfigMng.Configuration.General_CreateLog Then stOptionDebug = 1

        myProcess.StartInfo.FileName = stExportAddinPath
        Dim user As IEdmUser5 = CType(edmVault, IEdmUserMgr5).GetLoggedInUser()
        myProcess.StartInfo.Arguments = String.Format("View:=""{0}"" Login:=""{1}"" language:=""{2}""", edmVault.Name, user.Name, rtcmmyPDMtoolsConfigMng.Configuration.General_Language)
        myProcess.Start()
        ' Dispose only releases this Process object; it does not stop the program that was
        ' started.
        myProcess.Dispose()

        'at the end
        myPDMStandard.mcStandard.Wait(3)
        Enabled = True

    End Sub

    ''' <summary>
    ''' Copies a command line that runs the selected entry unattended: SettingsID carries the
    ''' entry's sID, which is also its dictionary key, and the password is passed through
    ''' EncodingText rather than as typed.
    ''' </summary>
    Private Sub CopierLesArgumentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopierLesArgumentsToolStripMenuItem.Click
        If swflvMenus.SelectedItems.Count > 0 Then

            Dim itm As ListViewItem = swflvMenus.SelectedItems(0)
            If itm Is Nothing Then Exit Sub

            Dim myclMenu As DataRecoveryConfigData.clMenu
            myclMenu = itm.Tag

            Dim stArg As String = String.Empty

            Clipboard.SetText(String.Format("View:=""{0}"" Login:=""{1}"" PassWord:=""{2}"" SettingsMode:=""{3}"" SettingsID:=""{4}"" AutoMode:=""{5}""", New Object() {edmVault.Name, myclMenu.sUser, myPDMStandard.mcStandard.EncodingText(myclMenu.sPassWord, "OL"), "True", myclMenu.sID, "True"}))

        End If

    End Sub

    ''' <summary>
    ''' Moves the selected item up one place by removing it and inserting it again at the index
    ''' captured before removal; for example, index 2 goes to 1. The first item is left where it is.
    ''' </summary>
    Private Sub btnUpItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpItem.Click
        If swflvMenus.SelectedItems.Count > 0 Then

            Dim itm As ListViewItem = swflvMenus.SelectedItems(0)
            If itm Is Nothing Then Exit Sub

            Dim index As Integer = itm.Index
            If index > 0 Then
                swflvMenus.Items.Remove(itm)
                swflvMenus.Items.Insert(index - 1, itm)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The index is captured before removal, so with three items a selected index 1 is removed,
    ''' leaving a count of 2, and is inserted at 2, the new end. The last item is not moved.
    ''' </summary>
    Private Sub BtnDownItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDownItem.Click
        If swflvMenus.SelectedItems.Count > 0 Then

            Dim itm As ListViewItem = swflvMenus.SelectedItems(0)
            If itm Is Nothing Then Exit Sub

            Dim index As Integer = itm.Index
            If index < swflvMenus.Items.Count - 1 Then
                swflvMenus.Items.Remove(itm)
                swflvMenus.Items.Insert(index + 1, itm)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only the Delete key acts, and only while an item is selected.
    ''' </summary>
    Private Sub swflvMenus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swflvMenus.KeyDown
        If swflvMenus.SelectedItems.Count > 0 Then
            If e.KeyCode = Keys.Delete Then
                Dim itm As ListViewItem = swflvMenus.SelectedItems(0)
                If itm IsNot Nothing Then
                    ' Like the toolbar Delete, the Delete key asks for confirmation and removes
                    ' the dictionary key before the list item.
                    swftsDeleteMenu_Click(sender, EventArgs.Empty)
                End If
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enables the edit, delete and copy actions only while something is selected. Up is disabled
    ''' on the first item and Down on the last, so a single item disables both.
    ''' </summary>
    Private Sub swflvMenus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvMenus.SelectedIndexChanged
        If swflvMenus.SelectedItems.Count = 0 Then
            swftsModifyMenu.Enabled = False
            swftsDeleteMenu.Enabled = False
            ModifierToolStripMenuItem.Enabled = False
            SupprimerToolStripMenuItem.Enabled = False
            CopierLesArgumentsToolStripMenuItem.Enabled = False
            btnUpItem.Enabled = False
            BtnDownItem.Enabled = False
        Else
            swftsModifyMenu.Enabled = True
            swftsDeleteMenu.Enabled = True
            ModifierToolStripMenuItem.Enabled = True
            SupprimerToolStripMenuItem.Enabled = True
            CopierLesArgumentsToolStripMenuItem.Enabled = True
            Dim index As Integer = swflvMenus.SelectedItems(0).Index
            If index = 0 Then
                If swflvMenus.Items.Count = 1 Then
                    btnUpItem.Enabled = False
                    BtnDownItem.Enabled = False

                Else
                    btnUpItem.Enabled = False
                    BtnDownItem.Enabled = True
                End If
            ElseIf index = swflvMenus.Items.Count - 1 Then
                btnUpItem.Enabled = True
                BtnDownItem.Enabled = False
            Else
                btnUpItem.Enabled = True
                BtnDownItem.Enabled = True
            End If
        End If

    End Sub

    Private Sub ucDataRecovery_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Both picture boxes share this handler; the clicked control's Tag, read late-bound, chooses
    ''' the help topic.
    ''' </summary>
    Private Sub swfpbDataRecovery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfpbHelp.Click, swfpbDataRecovery.Click
        myPDMStandard.mcmyCAD.ShowHelp(sender.tag, "", Nothing)
    End Sub

    ''' <summary>
    ''' Keeps the name box editable only while the feature is enabled, including when LoadData sets
    ''' the checkbox.
    ''' </summary>
    Private Sub DataRecovery_swfcbActivate_CheckedChanged(sender As Object, e As EventArgs) Handles DataRecovery_swfcbActivate.CheckedChanged
        swftxtNameContextDataRecovery.Enabled = DataRecovery_swfcbActivate.Checked
    End Sub

End Class
End Namespace
