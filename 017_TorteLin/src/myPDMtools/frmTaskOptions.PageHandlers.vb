' Event handlers for an options form: they move between tab pages from a tree of options, edit the
' shared task configuration, pick folders, keep a list of folders to rebuild, check for a newer
' setup and import options from a file. Most handlers write straight into
' rtcmTaskConfigMng.Configuration, so there is no separate save step in this part of the class.
' The folder pickers pass their choices on through sSavePathPDF and sSaveExportPathBOM, which set
' where the next dialog starts. OpenFileDialog1.FileName is set by swfbLoadData_Click and then
' read again by LoadDocBundleBundleFavorites, so that loader only works after the dialog has
' returned a file.
Imports System.IO
Imports System.Security.Cryptography
Imports EPDM.Interop.epdm
Imports torneLix.RD.Tools.SmartCounter
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports myPDMStandard2013.Talsaro.Encryption
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013

Namespace myPDMtools
Partial Friend Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    Private Sub swftvOptions_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles swftvOptions.AfterSelect
        Try
            ' Each tree node's Name maps to a tab index, and the index does not follow the node
            ' number (node "5" opens tab 11). Nodes "0.0", "5.0" and "10.0" share tab 9, the
            ' access-rights list. The Tag set on that list tells LoadRightsGroups which
            ' configuration field to show.
            Select Case swftvOptions.SelectedNode.Name
                Case "0"
                    swftbOptions.SelectTab(0)
                Case "0.0"
                    swftbOptions.SelectTab(9)
                    swflvAccessOptions.Tag = "Options"
                    LoadRightsGroups(swflvAccessOptions.Tag)
                Case "0.1"
                    'Smart Counter
                    Dim SmartCounter = ClCounters.GetInstance(oVault, False)
                    SmartCounter.SetLanguage(ComboBoxLanguage.SelectedIndex)
                    SmartCounter.ShowSettings()
                Case "0.1.0"
                    swflvAccessOptionsRange.Tag = "RangeCounter"
                    swftbOptions.SelectTab(16)
                Case "0.2"
                    ' The update check is forced to show its window. The root node is then
                    ' reselected, which raises this handler again with "0" and shows tab 0, so the
                    ' tree never stays on this action node.
                    CheckUpGrad(True)
                    swftvOptions.SelectedNode = swftvOptions.Nodes(0)
                Case "1"
                    swftbOptions.SelectTab(1)
                Case "2"
                    swftbOptions.SelectTab(2)
                Case "3"
                    swftbOptions.SelectTab(3)
                    ' Both arguments are Nothing, which works because the handler reads neither
                    ' one. The call only brings the rebuild panels into line with the current
                    ' checkbox states when the tab opens.
                    swfcbAddAuto_CheckedChanged(Nothing, Nothing)
                Case "4"
                    swftbOptions.SelectTab(4)
                Case "5"
                    swftbOptions.SelectTab(11)
                Case "5.0"
                    swftbOptions.SelectTab(9)
                    swflvAccessOptions.Tag = "DataRecovery"
                    LoadRightsGroups(swflvAccessOptions.Tag)
                Case "6"
                    swftbOptions.SelectTab(5)
                    tpPDMSearch.Select()
                Case "7"
                    swftbOptions.SelectTab(6)
                    tpPDMCheck.Select()
                Case "8"
                    swftbOptions.SelectTab(7)
                Case "9"
                    swftbOptions.SelectTab(8)
                Case "10"
                    swftbOptions.SelectTab(10)
                Case "10.0"
                    swftbOptions.SelectTab(9)
                    swflvAccessOptions.Tag = "PDMProperties"
                    LoadRightsGroups(swflvAccessOptions.Tag)
                Case "11"
                    swftbOptions.SelectTab(12)
                Case "12"
                    swftbOptions.SelectTab(13)
                Case "13"
                    swftbOptions.SelectTab(14)
                Case "14"
                    swftbOptions.SelectTab(15)
                Case "15"
                    swftbOptions.SelectTab(18)
                Case "16"
                    swftbOptions.SelectTab(19)
                Case "17"
                    swftbOptions.SelectTab(20)
                Case "18"
                    swftbOptions.SelectTab(21)
                Case "18.0"
                    swftbOptions.SelectTab(22)
                Case "19"
                    swftbOptions.SelectTab(23)
            End Select

            ' The help picture is refreshed after any node change, but only when blInternet is
            ' set.
            If (blInternet) Then
                ShowHelpPicture()
            End If
        Catch ex As Exception
            ' error trap
            myPDMStandard.myCAD_WriteInLog("Error in swftvOptions_AfterSelect", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
            ' The form is enabled again on error, so a failed tab switch does not leave it locked.
            Me.Enabled = True
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the update window is shown. On any exception, including a rethrown
    ''' WebException, it logs the error and falls out through Exit Function, which returns the
    ''' default False.
    ''' </summary>
    Public Function CheckUpGrad(Optional _ForceDisplay As Boolean = False, Optional _Position As Integer = 0) As Boolean
        Try
            Dim LastUpgrad As String = String.Empty

            Dim isNextMajorVersionAvailable As Boolean = False
            Dim isNextVersionAvailable As Boolean = False

            Dim sWhatsNewsULR As String = String.Empty
            Dim sSetupDirectULR As String = String.Empty
            Dim sLynkoaDirectULR As String = String.Empty

            ' Splitting "2025 SP1.1" on "P" gives "2025 S" and "1.1", so the installed version
            ' becomes "2025.1.1".
            Dim InstalledVersion = "2025." & "2025 SP1.1".Split("P")(1)

            ' Together with the next line, this pads the version to three dotted parts. For
            ' example, "2025" becomes "2025.0" here and then "2025.0.0" on the next line. The
            ' current "2025.1.1" already has three parts, so neither line changes it.
            If InstalledVersion.Split(".").Count = 1 Then InstalledVersion &= ".0"
            If InstalledVersion.Split(".").Count = 2 Then InstalledVersion &= ".0"
            If LastUpgrad.Split(".").Count = 3 Then InstalledVersion &= ".0"

            Try

                Dim iVersionMajor As Integer
                Dim iVersionMinor As Integer

                ' The vault's major version is read first and passed on, so the lookup can take it
                ' into account. LastUpgrad and the three URL strings are filled in through the
                ' call's arguments.
                oVault.GetVersion(iVersionMajor, iVersionMinor)
                myPDMStandard.mcmyCAD.CheckUpGrad(InstalledVersion, LastUpgrad, sWhatsNewsULR, sSetupDirectULR, sLynkoaDirectULR, iVersionMajor)

            Catch wex As System.Net.WebException
                If _ForceDisplay Then
                    ' The message box appears only for a forced check and a message starting with
                    ' "002". The exception is rethrown in every case, so the outer handler logs it
                    ' and the method returns False.
                    If wex.Message.StartsWith("002") Then
                        MessageBox.Show("Le FTP contenant les versions n'est pas disponible pour myPDMtools", "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If

                Throw wex
            Catch ex2 As Exception
                Throw ex2
            End Try

            ' A newer version is reported only when the two strings differ and CompareVersion
            ' returns zero or more for them.
            isNextVersionAvailable = Not (InstalledVersion = LastUpgrad)

            If (isNextVersionAvailable) Then
                isNextVersionAvailable = (myPDMStandard.mcmyCAD.CompareVersion(InstalledVersion, LastUpgrad) >= 0)
            End If

            Dim frmUpDated As New frmUpdateAlert

            frmUpDated.pInstalledVersion = InstalledVersion
            frmUpDated.pLastSetupVersion = LastUpgrad
            frmUpDated.pNextVersionAvailable = isNextVersionAvailable
            ' isNextMajorVersionAvailable is never changed in this method, so False is passed on
            ' here.
            frmUpDated.pNextMajorVersionAvailable = isNextMajorVersionAvailable
            frmUpDated.pWhatsNewsULR = sWhatsNewsULR
            frmUpDated.pSetupDirectULR = sSetupDirectULR
            frmUpDated.pLynkoaDirectULR = sLynkoaDirectULR
            frmUpDated.pPosition = _Position
            frmUpDated.pSuiteName = "myPDMtools"
            frmUpDated.myPDMStandard = myPDMStandard

            ' Show is modeless, so the method returns True as soon as the window opens, without
            ' waiting for the user.
            frmUpDated.Show()

            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swfbSelectPathLog_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' sTag selects one of three stored rights strings. Any other value leaves the string empty
    ''' rather than Nothing, so items are still tested against it.
    ''' </summary>
    Private Sub LoadRightsGroups(sTag As String)
        Dim sAccessRights As String = ""

        'On detruit le tag qui sert à l'enregsitrement automatique de la liste
        swflvAccessOptions.Tag = Nothing

        'Load data
        Select Case sTag
            Case "Options"
                sAccessRights = rtcmTaskConfigMng.Configuration.General_AccesGroupeOptions
            Case "PDMProperties"
                sAccessRights = rtcmTaskConfigMng.Configuration.PDMProperties_AccessOptions
            Case "DataRecovery"
                sAccessRights = rtcmTaskConfigMng.Configuration.DataRecovery_AccessOptions
        End Select

        ' A group is checked when its whole ID is in the stored rights string. When that string
        ' is Nothing, every item is unchecked.
        For Each oItem As ListViewItem In swflvAccessOptions.Items
            If Not sAccessRights Is Nothing Then
                ' Each item's Tag holds the group ID to test, so every list item must have a
                ' non-null Tag or ToString fails.
                If Generate.AccessListsGroup(sAccessRights, oItem.Tag.ToString) Then
                    oItem.Checked = True
                Else
                    oItem.Checked = False
                End If
            Else
                oItem.Checked = False
            End If
        Next

        'On re-attribut le Tag de la liste
        swflvAccessOptions.Tag = sTag
    End Sub

#Region "Repertoire d'export"

    Private Sub swftxtExportPathBOM_TextChanged(sender As Object, e As System.EventArgs) Handles swftxtExportPathBOM.TextChanged
        ' The configuration is updated on every keystroke. It is also updated when
        ' swfbSelectPathBOM_Click sets the Text, so the dialog result is stored through this
        ' handler.
        rtcmTaskConfigMng.Configuration.AdvancedBOM_ExportDefautFolder = swftxtExportPathBOM.Text
    End Sub

    Private Sub swftxtExportPathPDF_TextChanged(sender As Object, e As System.EventArgs) Handles swftxtExportPathPDF.TextChanged
        rtcmTaskConfigMng.Configuration.AdvancedBOM_ExportDefautFolderPDF = swftxtExportPathPDF.Text
    End Sub

#End Region

    Private Sub swfbShowLicence_Click(sender As Object, e As System.EventArgs) Handles swfbShowLicence.Click
        ' The licence check is run for this suite and the current vault, with the option to show
        ' only expired registrations.
        myPDMStandard.mcmyCAD.RegistrationsPDM("myPDMtools", "myPDMtools", "2025", oVault.Name, oVault, clmyCAD.enmShowRegistration.OnlyExpired, False)
    End Sub

#Region "PDM Rebuild"

    ''' <summary>
    ''' This handler serves both checkboxes and recomputes both panels whatever the sender is. Only
    ''' the auto-add state is written to the configuration.
    ''' </summary>
    Private Sub swfcbAddAuto_CheckedChanged(sender As Object, e As System.EventArgs) Handles swfcbAddAuto.CheckedChanged, swfcbCheckState.CheckedChanged
        rtcmTaskConfigMng.Configuration.PDMRebuild_CheckAuto = swfcbAddAuto.Checked
        upPDMRebuildAuto.Expand = swfcbAddAuto.Checked
        upPDMRebuildStat.Expand = swfcbCheckState.Checked

        upPDMRebuildStat.AllControlLocalize(Localize:=True)
        swfcuPDMRebuild.AllControlLocalize(Localize:=False)
    End Sub

    'Files or all the directory
    Private Sub swfAllFolder_CheckedChanged(sender As Object, e As System.EventArgs) Handles swfSelectFolder.CheckedChanged, swfAllFolder.CheckedChanged
        ' Select Case True takes the first checked box, so "all folders" wins if both are checked.
        ' If neither is checked, the configuration and the panel are left as they were.
        Select Case True
            Case swfAllFolder.Checked
                rtcmTaskConfigMng.Configuration.PDMRebuild_CheckSelectFolder = False
                swfpFolderRebuild.Enabled = False
            Case swfSelectFolder.Checked
                rtcmTaskConfigMng.Configuration.PDMRebuild_CheckSelectFolder = True
                swfpFolderRebuild.Enabled = True
        End Select
    End Sub

    'Liste de folders for rebuild
    Private Sub swfbAddFolder_Click(sender As Object, e As System.EventArgs) Handles swfbAddFolder.Click
        Dim swufFolder As New swffSelectFolder(oVault)
        Dim nodesSelect As List(Of TreeNode) = New List(Of TreeNode)

        myPDMStandard.mcmyCAD.TraductionsForm(swufFolder, swufFolder, Nothing)

        ' On OK, checked nodes are collected from the dialog tree's root. Each one is added to the
        ' rebuild list, and duplicates are skipped.
        If (swufFolder.ShowDialog() = DialogResult.OK) Then
            GetFolderSelect(swufFolder.swftvSelection.Nodes(0), nodesSelect)

            nodesSelect.ForEach(Sub(n) addFolderInnode(n, swftvFolderRebuild))
        End If
    End Sub
    Private Sub GetFolderSelect(ByVal oNode As TreeNode, ByRef sFoldersName As List(Of TreeNode))
        ' Recursion stops at a checked node, so its checked descendants are not added on their
        ' own. For example, with A checked over a checked A1, and B unchecked over a checked B1,
        ' the list is [A, B1].
        If (oNode.Checked) Then
            sFoldersName.Add(oNode)
        Else
            For Each child As TreeNode In oNode.Nodes
                GetFolderSelect(child, sFoldersName)
            Next
        End If

    End Sub
    Private Function addFolderInnode(onodeToAdd As TreeNode, onode As TreeView) As Boolean
        Dim sRootPath = oVault.RootFolderPath
        Dim found As Boolean = False

        For Each subnode As TreeNode In onode.Nodes
            ' Nodes already in the rebuild tree store only the folder Id in their Tag, while
            ' incoming nodes carry an object with an Id member. This comparison matches the two by
            ' that Id.
            If (subnode.Tag = onodeToAdd.Tag.Id) Then
                found = True
                Exit For
            End If

        Next

        If (found = False) Then
            ' The shown text is the full tree path with every occurrence of the vault name
            ' removed. The Tag keeps the Id that the duplicate check above compares against.
            Dim newNode As TreeNode = onode.Nodes.Add(Replace(onodeToAdd.FullPath, oVault.Name, ""))
            newNode.Tag = onodeToAdd.Tag.Id
        End If
    End Function

#End Region

#Region "PDF report"

#Region "Repertoire d'export PDF"

    Private Sub swfbSelectPathPDF_Click(sender As Object, e As System.EventArgs) Handles swfbSelectPathPDF.Click
        Try
            Dim myPath As FolderSelect.FolderSelectDialog

            myPath = myPDMStandard.mcControl.OpenFolderDialog
            myPath.InitialDirectory = swftxtPathPDF.TextValueWithIDCounter
            myPath.Title = Label8.Text

            If myPath.ShowDialog(Handle) = DialogResult.OK Then
                ' The vault root is swapped for the "|I#VaultRootPath|" token, so the saved path
                ' is relative to the vault. For example, with root C:\Vault, choosing
                ' C:\Vault\Reports stores "|I#VaultRootPath|\Reports". A folder outside the vault
                ' is kept as is.
                swftxtPathPDF.TextValueWithIDCounter = Replace(myPath.SelectedPath, oVault.RootFolderPath, "|I#VaultRootPath|")
                ' This value becomes the starting folder of the BOM export dialog.
                sSavePathPDF = swftxtPathPDF.TextValueWithIDCounter
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swfbSelectPathLog_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
            Exit Sub
        End Try
    End Sub

#End Region

    Private Sub swfbSelectPathBOM_Click(sender As Object, e As System.EventArgs) Handles swfbSelectPathBOM.Click
        Try
            Dim myPath As FolderSelect.FolderSelectDialog

            myPath = myPDMStandard.mcControl.OpenFolderDialog

            ' The last PDF path chosen in this session takes priority over the BOM field's own
            ' text as the starting folder.
            If sSavePathPDF <> "" Then
                myPath.InitialDirectory = sSavePathPDF
            Else
                myPath.InitialDirectory = swftxtExportPathBOM.Text
            End If

            myPath.Title = Label10.Text

            If myPath.ShowDialog(Handle) = DialogResult.OK Then
                swftxtExportPathBOM.Text = Replace(myPath.SelectedPath, oVault.RootFolderPath, "|I#VaultRootPath|")
                ' This value in turn becomes the starting folder of the PDF export dialog, which
                ' completes the chain PDF, then BOM, then PDF export.
                sSaveExportPathBOM = swftxtExportPathBOM.Text
            End If


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swfbSelectPathLog_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
            Exit Sub
        End Try
    End Sub

    Private Sub swfbSelectPathExportPDF_Click(sender As Object, e As System.EventArgs) Handles swfbSelectPathExportPDF.Click
        Try
            Dim myPath As FolderSelect.FolderSelectDialog

            myPath = myPDMStandard.mcControl.OpenFolderDialog

            If (sSaveExportPathBOM <> "") Then
                myPath.InitialDirectory = sSaveExportPathBOM
            Else
                myPath.InitialDirectory = swftxtExportPathPDF.Text
            End If

            myPath.Title = AdvancedBOMLabel1.Text

            If (myPath.ShowDialog(Handle) = DialogResult.OK) Then
                ' The same vault-root token replacement is used as for the other export paths. The
                ' Text change then saves the path through swftxtExportPathPDF_TextChanged.
                swftxtExportPathPDF.Text = Replace(myPath.SelectedPath, oVault.RootFolderPath, "|I#VaultRootPath|")
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swfbSelectPathLog_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
            Exit Sub
        End Try
    End Sub

    Private Sub swfbSelectReport_Click(sender As Object, e As System.EventArgs) Handles swfbSelectReport.Click
        Try

            Dim myPath As FolderSelect.FolderSelectDialog

            myPath = myPDMStandard.mcControl.OpenFolderDialog
            myPath.InitialDirectory = swftbGlobReport.Text
            myPath.Title = UserPanel1.Text

            If myPath.ShowDialog(Handle) = DialogResult.OK Then
                ' Unlike the export paths, the report folder is stored as an absolute path, with
                ' no vault-root token.
                swftbGlobReport.Text = myPath.SelectedPath
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swfbSelectPathLog_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
            Exit Sub
        End Try
    End Sub

    Private Sub swfbSelectTask_Click(sender As Object, e As System.EventArgs) Handles swfbSelectTask.Click
        Try

            Dim myPath As FolderSelect.FolderSelectDialog

            myPath = myPDMStandard.mcControl.OpenFolderDialog
            myPath.InitialDirectory = swftbGlobTask.Text
            myPath.Title = upPathTask.Text

            If myPath.ShowDialog(Handle) = DialogResult.OK Then
                ' The task folder is also stored as an absolute path.
                swftbGlobTask.Text = myPath.SelectedPath
            End If


        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swfbSelectTask_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err(), Nothing)
            Exit Sub
        End Try
    End Sub

#Region "Bom Add level"

    Private Sub swfcbAddColumn_CheckedChanged(sender As Object, e As System.EventArgs) Handles swfcbAddColumn.CheckedChanged
        ' The level panel can be used only while the add-column option is checked.
        swfpLevel.Enabled = swfcbAddColumn.Checked
    End Sub

#End Region

    Private Sub swfbCancel_Click(sender As Object, e As System.EventArgs) Handles swfbCancel.Click
        ' Only the blClosed flag is set here; closing the form is left to other code.
        blClosed = True
    End Sub

    Private Sub swfbRemoveFolder_Click(sender As Object, e As System.EventArgs) Handles swfbRemoveFolder.Click
        Try
            ' With no node selected there is nothing to remove. Any exception from the removal is
            ' ignored.
            If swftvFolderRebuild.SelectedNode Is Nothing Then Exit Sub

            swftvFolderRebuild.SelectedNode.Remove()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBoxLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxLanguage.SelectedIndexChanged
        ' SelectedIndex is -1 when the combo box is cleared, so the language is applied only for a
        ' real selection.
        If ComboBoxLanguage.SelectedIndex >= 0 Then
            myPDMStandard.SetLanguage(ComboBoxLanguage.SelectedIndex)
            swfTitle.mcLanguage = ComboBoxLanguage.SelectedIndex
        End If
    End Sub

    Private Sub swfbLoadData_Click(sender As Object, e As EventArgs) Handles swfbLoadData.Click
        Try
            Dim sTextXML As String

            OpenFileDialog1.Filter = myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg041", "", "", "", "", "")
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.FileName = ""

            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
            If Not File.Exists(OpenFileDialog1.FileName) Then Exit Sub

            ' A file holding an "Options" XML setting is treated as a full export, and its
            ' favorites and menu IDs are reloaded from the same file. Any other file is read whole
            ' as UTF-8 configuration text.
            If myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", "Options", "", OpenFileDialog1.FileName) <> "" Then
                sTextXML = myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", "Options", "", OpenFileDialog1.FileName)
                LoadDocBundleBundleFavorites()
                LoadDocBundleAdvAddFavorites()
                LoadDataRecoveryMenuID()
                LoadPDMmessageFavorites()

            Else
                sTextXML = File.ReadAllText(OpenFileDialog1.FileName, System.Text.Encoding.UTF8)
            End If

            ' Empty text or a failed parse stops here with a warning, leaving the form's current
            ' data on screen.
            If sTextXML <> "" Then
                If Not rtcmTaskConfigMng.LoadConfigurationFromConfigString(sTextXML) Then
                    MsgBox(myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg042", "", "", "", "", ""), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Else
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg042", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' After a successful parse, the form is refilled from the new configuration, and the
            ' message-model list is forced to reload instead of reusing its cached data.
            LoadData(myPDMStandard)
            ListOfMsgModelsUc1.ForceNewLoad = True
            ListOfMsgModelsUc1.LoadPresenter()

            Me.Refresh()
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg043", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Me.Enabled = True

        Catch ex As Exception
            ' Any other error is shown to the user without being logged.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub LoadDocBundleBundleFavorites()
        Dim bundleService As New DocBundle.Services.BundleService
        Dim allFavorites As String()
        ' Favorite names are stored as one pipe-separated list under the service's prefix plus
        ' "ListFavorite". Each favorite's serialized data sits under the prefix plus its name.
        Dim sListFavorite As String = myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", bundleService.StartFavoriteName & "ListFavorite", "", OpenFileDialog1.FileName)
        ' If the file has no list, the vault's existing favorites are kept. They are cleared only
        ' when a replacement list is present.
        If String.IsNullOrEmpty(sListFavorite) Then Exit Sub
        allFavorites = sListFavorite.Split("|")

        bundleService.ClearFavorite(oVault)

        For Each favorite As String In allFavorites
            ' The lookup key uses the trimmed name, while the name passed to AddFavoriteSerialized
            ' keeps any surrounding spaces.
            Dim myXmlSerialized As String = myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", bundleService.StartFavoriteName & favorite.Trim, "", OpenFileDialog1.FileName)
            bundleService.AddFavoriteSerialized(oVault, favorite, myXmlSerialized)
        Next
    End Sub

#End Region

End Class
End Namespace
