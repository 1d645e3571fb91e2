' Moves favorites and dictionary entries between the vault (oVault) and an XML settings file, and
' handles the option controls on this form. Saving starts in swfbSaveData_Click: it calls
' SaveOptions, asks for a file, writes the configuration string, then runs four helpers that all
' write to SaveFileDialog1.FileName. The Load helpers read from OpenFileDialog1.FileName and push
' the values back into the vault through the DocBundle services or DictionaryManagement. The other
' handlers launch add-in executables, keep the workflow-state list and the role strings in
' rtcmTaskConfigMng.Configuration up to date, and add or remove numbered viewer rows.
Imports EPDM.Interop.epdm
Imports myPDMStandard.mcPDM_BOMAdvanced
Imports myPDMStandard.mcStandard

Namespace myPDMtools
Partial Friend Class frmTaskOptions
    Inherits Form

    ''' <summary>
    ''' Reads the favorites that SaveDocBundleAdvAddFavorites wrote and rebuilds the vault's
    ''' advanced-add favorites from them. Each name in the list points to its own setting key, built
    ''' from StartFavoriteName plus the trimmed name, which holds that favorite's serialized form.
    ''' </summary>
    Private Sub LoadDocBundleAdvAddFavorites()

        Dim serviceDocBundleAdvAdd As New DocBundle.Services.AdvancedAddService
        ' The names list is "|"-separated, as written by SaveDocBundleAdvAddFavorites. Without
        ' one, the vault's favorites are kept.
        Dim sListFavorite As String = myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", serviceDocBundleAdvAdd.StartFavoriteName & "ListFavorite", "", OpenFileDialog1.FileName)
        If String.IsNullOrEmpty(sListFavorite) Then Exit Sub
        Dim items As String() = sListFavorite.Split(New [Char]() {"|"c})
        ' Clearing happens only after a non-empty list has been found, and before any add, so the
        ' vault ends up with exactly the favorites named in the file.
        serviceDocBundleAdvAdd.ClearFavorite(oVault)
        For Each favoriteName As String In items
            ' The key uses the trimmed name, as the save helper does, but the name passed on to
            ' AddFavoriteSerialized is left untrimmed. A name with no key of its own gets the ""
            ' default given here.
            Dim serializedString = myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", serviceDocBundleAdvAdd.StartFavoriteName & favoriteName.Trim, "", OpenFileDialog1.FileName)
            serviceDocBundleAdvAdd.AddFavoriteSerialized(oVault, favoriteName, serializedString)
        Next

    End Sub

    ''' <summary>
    ''' Copies the single ListOfMsgModel string from the file into the vault's "myPDMtools"
    ''' dictionary, unchanged. When the file has no value, the vault's value is left alone. Errors
    ''' are logged and not rethrown.
    ''' </summary>
    Private Sub LoadPDMmessageFavorites()

        Try
            Dim stListOfMsgModel As String = myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", "ListOfMsgModel", "", OpenFileDialog1.FileName)
            If Not String.IsNullOrEmpty(stListOfMsgModel) Then
                Dim DictionaryManagement As New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "myPDMtools", True)
                DictionaryManagement.SetValue("ListOfMsgModel", stListOfMsgModel)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in SavePDMmessageFavorites")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the vault's "DataRecovery" dictionary from two parallel lists split on "§|§" and
    ''' paired by position. Example: IDs "10§|§11" with values "A§|§B" give SetValue("10","A") and
    ''' SetValue("11","B").
    ''' </summary>
    Private Sub LoadDataRecoveryMenuID()

        Try

            Dim stListMenuID() As String = myPDMStandard.mcStrings.Split(myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", "DataRecovey_ListMenuID", "", OpenFileDialog1.FileName), "§|§")
            Dim stListMenuValue() As String = myPDMStandard.mcStrings.Split(myPDMStandard.mcmyCAD.GetXMLSetting("myPDMtools", "DataRecovey_ListMenuValue", "", OpenFileDialog1.FileName), "§|§")

            Dim iIndex As Integer = 0
            Dim DictionaryManagement As New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "DataRecovery", True)

            For Each stItem As String In stListMenuID
                Try
                    ' When the value list is shorter than the ID list, this index fails only for
                    ' the unmatched IDs. The inner Catch logs each failure and the loop goes on.
                    DictionaryManagement.SetValue(stItem, stListMenuValue(iIndex))
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog("Error in LoadDataRecoveryMenuID.SetValue")
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                End Try
                ' The index is advanced outside the inner Try, so a failed pair does not shift the
                ' pairing of the items after it.
                iIndex += 1
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in LoadDataRecoveryMenuID")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub
    ''' <summary>
    ''' Does the reverse of LoadDataRecoveryMenuID. It joins every key and every value of the
    ''' "DataRecovery" dictionary in the same order, so position i in one list matches position i in
    ''' the other.
    ''' </summary>
    Private Sub SaveDataRecoveryMenuID()

        Try

            Dim stListMenuID As String = ""
            Dim stListMenuValue As String = ""

            Dim DictionaryManagement As New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "DataRecovery", True)
            For Each stItem As KeyValuePair(Of String, String) In DictionaryManagement.GetAllPair()
                ' The first pair starts both strings without a separator, and later pairs are
                ' prefixed with "§|§". This gives the format that mcStrings.Split reads back.
                If stListMenuID = "" Then
                    stListMenuID = stItem.Key
                    stListMenuValue = stItem.Value
                Else
                    stListMenuID = stListMenuID & "§|§" & stItem.Key
                    stListMenuValue = stListMenuValue & "§|§" & stItem.Value
                End If
            Next
            myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", "DataRecovey_ListMenuID", stListMenuID, , , , SaveFileDialog1.FileName)
            myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", "DataRecovey_ListMenuValue", stListMenuValue, , , , SaveFileDialog1.FileName)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in LoadDataRecoveryMenuID")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the form's options and the vault-side favorites to a file the user picks. If
    ''' SaveOptions returns False, the method stops before the dialog opens.
    ''' </summary>
    Private Sub swfbSaveData_Click(sender As Object, e As EventArgs) Handles swfbSaveData.Click
        Try
            Dim stData As String = ""

            If Not SaveOptions() Then
                Exit Sub
            End If

            SaveFileDialog1.Filter = myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg041")
            SaveFileDialog1.FilterIndex = 1
            ' The file name is cleared so the dialog is not filled in with the last file.
            SaveFileDialog1.FileName = ""

            Dim bOK As Boolean = SaveFileDialog1.ShowDialog <> DialogResult.Cancel

            If bOK Then

                ' stData is filled by reference. If it stays empty, no setting is written, not
                ' even the favorites.
                rtcmTaskConfigMng.SaveConfigurationToConfigString(stData)
                If stData <> "" Then
                    ' Any existing file is deleted first, so the keys of an earlier save are not
                    ' kept next to the new ones. If the delete fails, the error is ignored and the
                    ' writes go into the existing file.
                    If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                        Try
                            System.IO.File.Delete(SaveFileDialog1.FileName)
                        Catch ex As Exception

                        End Try
                    End If

                    myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", "Options", stData, , , , SaveFileDialog1.FileName)

                    ' All four helpers write into the same file chosen above. Each one handles or
                    ' raises its own errors: the two favorites helpers have no Try, so their
                    ' exceptions reach the message box below.
                    SavePDMmessageFavorites()
                    SaveDocBundleBundleFavorites()
                    SaveDocBundleAdvAddFavorites()
                    SaveDataRecoveryMenuID()
                End If

            End If
            Me.Refresh()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' For each bundle favorite, writes one key (StartFavoriteName plus the trimmed name) holding
    ''' its serialized string, then writes the "|"-joined name list. Example: favorites "Main" and
    ''' "Old" give two keys and ListFavorite = "Main|Old". When LoadAllFavorites returns Nothing,
    ''' nothing is written.
    ''' </summary>
    Private Sub SaveDocBundleBundleFavorites()

        Dim serviceDocBundleEx As New DocBundle.Services.BundleService
        Dim items As List(Of String) = serviceDocBundleEx.LoadAllFavorites(oVault)
        If Not items Is Nothing Then

            Dim Names As String = ""
            Dim SerializedStrings As String = ""

            For Each favoriteName As String In items
                SerializedStrings = serviceDocBundleEx.GetSerializedString(oVault, favoriteName)
                myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", serviceDocBundleEx.StartFavoriteName & favoriteName.Trim, SerializedStrings, , , , SaveFileDialog1.FileName)
                ' The separator is added only once Names is non-empty, so the list has no leading
                ' "|".
                Names &= If(String.IsNullOrEmpty(Names), "", "|") & favoriteName
            Next

            myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", serviceDocBundleEx.StartFavoriteName & "ListFavorite", Names, , , , SaveFileDialog1.FileName)
        End If

    End Sub
    ''' <summary>
    ''' Stores the vault's ListOfMsgModel value in the file. Any exception is swallowed without
    ''' logging, so a failure here leaves that key out of the file without any notice.
    ''' </summary>
    Private Sub SavePDMmessageFavorites()

        Try

            Dim DictionaryManagement As New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "myPDMtools", True)
            myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", "ListOfMsgModel", DictionaryManagement.GetValue("ListOfMsgModel"), , , , SaveFileDialog1.FileName)

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same format as the bundle helper, but for AdvancedAddService. LoadDocBundleAdvAddFavorites
    ''' reads back the ListFavorite key and the per-name keys written here.
    ''' </summary>
    Private Sub SaveDocBundleAdvAddFavorites()

        Dim serviceDocBundleAdvAdd As New DocBundle.Services.AdvancedAddService
        Dim items As List(Of String) = serviceDocBundleAdvAdd.LoadAllFavorites(oVault)
        If Not items Is Nothing Then

            Dim Names As String = ""
            Dim SerializedStrings As String = ""

            For Each favoriteName As String In items
                SerializedStrings = serviceDocBundleAdvAdd.GetSerializedString(oVault, favoriteName)
                myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", serviceDocBundleAdvAdd.StartFavoriteName & favoriteName.Trim, SerializedStrings, , , , SaveFileDialog1.FileName)
                Names &= If(String.IsNullOrEmpty(Names), "", "|") & favoriteName
            Next

            myPDMStandard.mcmyCAD.SaveXMLSetting("myPDMtools", serviceDocBundleAdvAdd.StartFavoriteName & "ListFavorite", Names, , , , SaveFileDialog1.FileName)

        End If

    End Sub

    ''' <summary>
    ''' Starts PDMProperties.exe from stPathFolderAddins, passing its settings as Name:="value"
    ''' pairs. The form is disabled while the process starts and during the Wait(3) call. It is
    ''' enabled again after the Try, so this also happens when the start fails.
    ''' </summary>
    Private Sub swfbPDMPropertiesStart_Click(sender As Object, e As EventArgs) Handles swfbPDMPropertiesStart.Click
        Me.Enabled = False
        Try
            Dim PP As New Process
            Dim stPathPDMProperties As String = IO.Path.Combine(stPathFolderAddins, "PDMProperties.exe")

            ' The 0 or 1 is turned into a string, giving CreateLog:="0" or CreateLog:="1".
            Dim sCreateLog As String = 0
            If swfcbCreateLog.Checked Then sCreateLog = 1

            PP.StartInfo.FileName = stPathPDMProperties
            ' Login is the name of the user logged in to oVault, obtained by casting the vault to
            ' IEdmUserMgr5.
            Dim oEdmUser As IEdmUser5 = CType(oVault, IEdmUserMgr5).GetLoggedInUser
            ' View gets the vault name, and language gets the combo box index rather than its
            ' text. The sa password from swftbPassWord_sa is placed in the command line as it is
            ' typed.
            PP.StartInfo.Arguments = String.Format(
                "CreateLog:=""{0}"" PathLog:=""{1}"" DayLog:=""{2}"" View:=""{3}"" Login:=""{4}"" UserSQL:=""{5}"" SaPassWord:=""{6}"" language:=""{7}""",
                 sCreateLog, swftxtPathLog.Text, swfnudDayLog.Value.ToString, oVault.Name, oEdmUser.Name, swftbUserSQL.Text, swftbPassWord_sa.Text, ComboBoxLanguage.SelectedIndex)
            PP.Start()
            myPDMStandard.mcStandard.Wait(3)
        Catch ex As Exception
            MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg047"), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the whole role string from every checked item each time one changes, so the result
    ''' always matches the list. Example: checked items tagged "Admin" and "Design" give
    ''' "|Admin|Design". While the list's Tag is Nothing, the event is ignored.
    ''' </summary>
    Private Sub swflvAccessOptions_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles swflvAccessOptions.ItemChecked
        If Not swflvAccessOptions.Tag Is Nothing Then

            Dim stListRole As String = ""
            For i As Integer = 0 To swflvAccessOptions.Items.Count - 1
                If swflvAccessOptions.Items(i).Checked Then
                    stListRole &= "|" & swflvAccessOptions.Items(i).Tag.ToString
                End If
            Next
            ' The list's Tag decides which configuration property receives the string. A Tag other
            ' than these three changes nothing.
            Select Case swflvAccessOptions.Tag
                Case "Options"
                    rtcmTaskConfigMng.Configuration.General_AccesGroupeOptions = stListRole
                Case "PDMProperties"
                    rtcmTaskConfigMng.Configuration.PDMProperties_AccessOptions = stListRole
                Case "DataRecovery"
                    rtcmTaskConfigMng.Configuration.DataRecovery_AccessOptions = stListRole
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Adds a row only when the dialog returns OK. The row shows the workflow and the state, and
    ''' its Tag holds "flowInfo;stateInfo", both looked up by their display text.
    ''' </summary>
    Private Sub swfbAddState_Click(sender As Object, e As EventArgs) Handles swfbAddState.Click
        Dim frm As New swffAddState
        frm.LoadData(myPDMStandard, oVault)
        If frm.ShowDialog = DialogResult.OK Then
            With swflvState
                Dim oItem As ListViewItem = .Items.Add(frm.swfcbxWorkFlowsSucces.Text, 0)
                oItem.SubItems.Add(frm.swfcbxStatesSucces.Text)
                oItem.Tag = myPDMStandard.mcPdm.getInfoFlowByText(CType(oVault, IEdmVault10), True, frm.swfcbxWorkFlowsSucces.Text) & ";" & myPDMStandard.mcPdm.getInfoStateByText(CType(oVault, IEdmVault10), frm.swfcbxWorkFlowsSucces.Text, True, frm.swfcbxStatesSucces.Text)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Removes every selected row. With nothing selected, nothing happens.
    ''' </summary>
    Private Sub swfbDeleteState_Click(sender As Object, e As EventArgs) Handles swfbDeleteState.Click
        With swflvState
            If .SelectedItems.Count <> 0 Then
                For Each oItem As ListViewItem In .SelectedItems
                    oItem.Remove()
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Delete removes the selected rows, and Ctrl+A selects every row. A plain A key press does
    ''' nothing.
    ''' </summary>
    Private Sub swflvState_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvState.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                If swflvState.SelectedItems.Count <> 0 Then
                    For Each oI As ListViewItem In swflvState.SelectedItems
                        oI.Remove()
                    Next
                End If
            Case Keys.A
                If e.Control Then
                    For Each oI As ListViewItem In swflvState.Items
                        oI.Selected = True
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Starts DataRecovery.exe with the same arguments as the PDMProperties launcher, except that
    ''' the language key is spelled "Language".
    ''' </summary>
    Private Sub swfbStartDataRecovery_Click(sender As Object, e As EventArgs)
        Me.Enabled = False
        Try
            Dim PP As New Process
            Dim stPathDataRecovery As String = IO.Path.Combine(stPathFolderAddins, "DataRecovery.exe")

            Dim sCreateLog As String = 0
            If swfcbCreateLog.Checked Then sCreateLog = 1

            PP.StartInfo.FileName = stPathDataRecovery
            Dim oEdmUser As IEdmUser5 = CType(oVault, IEdmUserMgr5).GetLoggedInUser
            PP.StartInfo.Arguments = String.Format(
                "CreateLog:=""{0}"" PathLog:=""{1}"" DayLog:=""{2}"" View:=""{3}"" Login:=""{4}"" UserSQL:=""{5}"" SaPassWord:=""{6}"" Language:=""{7}""",
                 sCreateLog, swftxtPathLog.Text, swfnudDayLog.Value.ToString, oVault.Name, oEdmUser.Name, swftbUserSQL.Text, swftbPassWord_sa.Text, ComboBoxLanguage.SelectedIndex)
            PP.Start()
            myPDMStandard.mcStandard.Wait(3)
        Catch ex As Exception
            MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg047"), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Makes the number of viewer rows match the spin box. Rows whose three-digit name suffix is
    ''' above the new value are disposed, and rows above the highest existing suffix are created.
    ''' Example: going from 2 to 4 creates rows 003 and 004, placed 70 and 105 pixels below row 001.
    ''' Going from 4 to 2 disposes the 003 and 004 controls.
    ''' </summary>
    Private Sub swfnudNumberProperties_ValueChanged(sender As Object, e As EventArgs) Handles swfnudNumberProperties.ValueChanged
        Dim stEnd As String
        Dim listControlToRemove As New List(Of Control)
        Dim nb As Integer = 0
        Dim nbMax As Integer = 0
        Dim dPropertiesVerticalDecalage As Integer = 35
        Dim iHeigt As Integer
        Try
            ' Only direct children of swpViewerAttribut are scanned (see GetControls). Any child
            ' whose name ends in three digits, row 001 included, counts as part of a row.
            For Each oRow As Control In GetControls({swpViewerAttribut})
                stEnd = Microsoft.VisualBasic.Right(oRow.Name, 3)
                If IsNumeric(stEnd) Then
                    If CInt(stEnd) > swfnudNumberProperties.Value Then
                        listControlToRemove.Add(oRow)
                    End If
                    If nbMax < CInt(stEnd) Then nbMax = CInt(stEnd)
                End If
            Next

            For Each oControl As Control In listControlToRemove
                oControl.Dispose()
                ' The Tag records the value only when at least one control was disposed.
                swfnudNumberProperties.Tag = swfnudNumberProperties.Value
            Next

            iHeigt = swpViewerAttribut.Height

            swflViewerLigne001.Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swflViewerLigne001.Text") & 1

            If swfnudNumberProperties.Value > 1 Then
                ' The panel is set tall enough for all the rows while they are created, then put
                ' back to its earlier height after the loop.
                swpViewerAttribut.Height = swflViewerLigne001.Top + dPropertiesVerticalDecalage * swfnudNumberProperties.Value

                For i As Integer = 2 To swfnudNumberProperties.Value

                    ' The "00#" format gives a three-digit suffix, so 3 becomes "003", which the
                    ' Right(name, 3) parse above reads back.
                    stEnd = Format(i, "00#")

                    ' Rows up to the highest number found above already exist, so only higher
                    ' numbers are created.
                    If nbMax < i Then


                        Dim swflViewerLigne As New Label
                        Dim Viewer_swfuccName As New myPDMStandard2013.ucConcatFileName

                        ' Each new control is hidden while it is named, parented and positioned
                        ' from its row-001 template, and shown once set up.
                        swflViewerLigne.Visible = False
                        swflViewerLigne.Name = "swflViewerLigne" & stEnd
                        swflViewerLigne.Parent = swpViewerAttribut
                        swflViewerLigne.Top = swflViewerLigne001.Top + dPropertiesVerticalDecalage * (i - 1)
                        swflViewerLigne.Left = swflViewerLigne001.Left
                        swflViewerLigne.Anchor = swflViewerLigne001.Anchor
                        swflViewerLigne.Width = swflViewerLigne001.Width
                        swflViewerLigne.Anchor = swflViewerLigne001.Anchor
                        swflViewerLigne.Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swflViewerLigne001.Text") & i
                        swflViewerLigne.Visible = True

                        Viewer_swfuccName.Visible = False
                        Viewer_swfuccName.Name = "Viewer_swfuccName" & stEnd
                        Viewer_swfuccName.Parent = swpViewerAttribut
                        Viewer_swfuccName.Top = Viewer_swfuccName001.Top + (dPropertiesVerticalDecalage * (i - 1))
                        Viewer_swfuccName.Left = Viewer_swfuccName001.Left
                        Viewer_swfuccName.Anchor = Viewer_swfuccName001.Anchor
                        Viewer_swfuccName.Width = Viewer_swfuccName001.Width
                        Viewer_swfuccName.Anchor = Viewer_swfuccName001.Anchor
                        Viewer_swfuccName.mcShowFixValue = True
                        Viewer_swfuccName.mcShowListCounter = False
                        Viewer_swfuccName.mcShowPDMVar = True
                        Viewer_swfuccName.mcShowPDMVarFolder = True
                        Viewer_swfuccName.mcShowSysVar = True
                        ' The row loads its lists from the vault in the configured language. Any
                        ' exception in this handler is swallowed by the empty Catch.
                        Viewer_swfuccName.loadData(oVault, rtcmTaskConfigMng.Configuration.General_Language)
                        Viewer_swfuccName.Visible = True

                    End If
                Next

                swpViewerAttribut.Height = iHeigt
            End If

            Label11.SendToBack()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Linear search that returns the first control whose Name matches exactly, or Nothing when no
    ''' control matches.
    ''' </summary>
    Public Function GetControlByName(ByRef stName As String, ByRef oControls As List(Of Control)) As Control
        For Each oControl As Control In oControls
            If oControl.Name = stName Then
                Return oControl
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Get all the controls insides the parents
    ''' </summary>
    Public Function GetControls(ByVal oParents As Control()) As List(Of Control)

        Dim lstControl As New List(Of Control)

        For Each control As Control In oParents
            ' Only one level is collected: the children of each parent, not their nested controls.
            For Each oControl As Control In control.Controls
                lstControl.Add(oControl)
            Next
        Next

        Return lstControl

    End Function

    Private Sub Viewer_swfcbShowAttribut_CheckedChanged(sender As Object, e As EventArgs) Handles Viewer_swfcbShowAttribut.CheckedChanged
        ' The attribute panel is usable only while its show checkbox is ticked.
        upPDMViewerAttribut.Enabled = Viewer_swfcbShowAttribut.Checked
    End Sub

    Private Sub CuControlPDMSearch1_Click(sender As Object, e As EventArgs) Handles CuControlPDMSearch1.Click
        tpPDMSearch.Select()
    End Sub

    Private Sub CuControlPDMCheck1_Click(sender As Object, e As EventArgs) Handles CuControlPDMCheck1.Click
        tpPDMCheck.Select()
    End Sub

    Private Sub swfcbAdvancedBOMForceUser_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAdvancedBOMForceUser.CheckedChanged
        swfpUserAdvancedBOM.Enabled = swfcbAdvancedBOMForceUser.Checked
    End Sub

    ''' <summary>
    ''' A double-click on the tab enables UpDocBundle. Nothing in this file disables it again.
    ''' </summary>
    Private Sub tpDocBundle_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tpDocBundle.MouseDoubleClick
        UpDocBundle.Enabled = True
    End Sub
    Private Sub frmTaskOptions_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Resizing waits until Shown, when the form has its final on-screen size.
        CuControlPDMCheck1.ResizeForm()
    End Sub

    ''' <summary>
    ''' Same rebuild as the access-options list, but the result always goes to
    ''' RangeCounter_AccessOptions and no Tag switch is made.
    ''' </summary>
    Private Sub swflvAccessOptionsRange_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles swflvAccessOptionsRange.ItemChecked
        If Not swflvAccessOptionsRange.Tag Is Nothing Then

            Dim stListRole As String = ""
            For i As Integer = 0 To swflvAccessOptionsRange.Items.Count - 1
                If swflvAccessOptionsRange.Items(i).Checked Then
                    stListRole &= "|" & swflvAccessOptionsRange.Items(i).Tag.ToString
                End If
            Next

            rtcmTaskConfigMng.Configuration.RangeCounter_AccessOptions = stListRole

        End If
    End Sub

    Private Sub HelpPicture_Click(sender As Object, e As EventArgs) Handles swfpbHelpAdvancedBOM.Click, swfpbLicence.Click, swfpbOptions.Click, _
                                                                        swfpbPDMrebuild.Click, swfpbPDMViewer.Click, sfpbDocBundle.Click, swfpbTraceWorkflow.Click

        ' One handler serves every help picture. The late-bound sender.tag of the clicked picture
        ' picks the help topic.
        myPDMStandard.mcmyCAD.ShowHelp(sender.tag)

    End Sub

    Private Sub swfcbActiveRange_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbActiveRange.CheckedChanged
        ' The second range panel follows the active-range checkbox.
        If swfcbActiveRange.Checked Then
            Range_UserPanel2.Enabled = True
        Else
            Range_UserPanel2.Enabled = False
        End If
    End Sub

    Private Sub swfcbActiveImportRange_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbActiveImportRange.CheckedChanged
        ' The first range panel follows the import-range checkbox.
        If swfcbActiveImportRange.Checked Then
            Range_UserPanel1.Enabled = True
        Else
            Range_UserPanel1.Enabled = False
        End If
    End Sub

    Private Sub swfcbRangeForceCounter_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbRangeForceCounter.CheckedChanged
        ' The counter list can be chosen only while the counter is forced.
        If swfcbRangeForceCounter.Checked = False Then
            swfcbLstCounter.Enabled = False
        Else
            swfcbLstCounter.Enabled = True
        End If
    End Sub

    Private Sub TableLayoutPanel14_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel14.Paint

    End Sub

    Private Sub swfcbActiveAvancedBOM_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbActiveAvancedBOM.CheckedChanged
        ' The menu name, the options panel and the force-user checkbox follow the advanced BOM
        ' checkbox, and the force-user checkbox in turn enables the user panel.
        swftxtNameMenuAdvancedBOM.Enabled = swfcbActiveAvancedBOM.Checked
        swfupAdvancedBomOptions.Enabled = swfcbActiveAvancedBOM.Checked
        swfcbAdvancedBOMForceUser.Enabled = swfcbActiveAvancedBOM.Checked

    End Sub

    Private Sub swfcbCreateLog_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCreateLog.CheckedChanged
        ' The log settings panel can be edited only when logging is on. Its state is also sent to
        ' both launchers as CreateLog.
        UserPanel4.Enabled = swfcbCreateLog.Checked
    End Sub

    Private Sub swfckPDMRebuild_CheckedChanged(sender As Object, e As EventArgs) Handles swfckPDMRebuild.CheckedChanged
        ' The rebuild menu name can be edited only while PDM rebuild is checked.
        swftxtNameMenuPDMRebuild.Enabled = swfckPDMRebuild.Checked
    End Sub

    Private Sub swfcbPDMRebuildReplace_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbPDMRebuildReplace.CheckedChanged

    End Sub

    Private Sub upPDMRebuildAuto_Paint(sender As Object, e As PaintEventArgs) Handles upPDMRebuildAuto.Paint

    End Sub

End Class
End Namespace
