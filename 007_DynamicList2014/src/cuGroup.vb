' Manages the list of dynamic-list groups in a task's options. Each ListView row shows a group's
' fields in its subitems and carries the full DynamicListGroup in its Tag, and storeData saves
' only those Tags. loadData must run first: it sets the vault and Standard fields that every
' handler uses for translation and logging, then fills the list from the saved configuration
' through LoadGroup. The add and modify handlers open the swffAddGroup dialog, join its Text-file
' levels or OleDB queries into semicolon-separated strings, and rebuild the Tag. Delete,
' copy/paste, reordering and the viewer act on the current selection, and row order in the list is
' the order that gets saved.
Imports EPDM.Interop.epdm
Imports System.ComponentModel
Imports myPDMStandard2013

Public Class cuGroup
    ''' <summary>
    ''' Set only by loadData. Every handler reads this for translations and for writing errors to
    ''' the log, so no handler may run before loadData.
    ''' </summary>
    Dim myEpdmStandard As Standard
    Dim edmVault As IEdmVault5
    ''' <summary>
    ''' Rebuilt as a new list on each Get_Query call, holding the first column of every row the
    ''' query returned.
    ''' </summary>
    Dim stQueryResult As List(Of String)
    Dim tbQueryModify As List(Of String)

    ''' <summary>
    ''' Written by the open handler from the selected row's type text. The add and modify handlers
    ''' declare their own local of the same name and leave this field untouched.
    ''' </summary>
    Dim enType As myPDMtools.Type_DynamiqueList
    ''' <summary>
    ''' Subitem layout shared by every handler: 0 name, 1 wording, 2 description, 3 type as text, 4
    ''' file link or connection string, 5 OleDB queries joined by ";", 6 variable definitions joined
    ''' by ";".
    ''' </summary>
    Private Sub swftsAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsAddGroup.Click, swftsmAdd.Click
        Try
            ' Names are passed unchanged here. The modify handler, by contrast, passes lowercased
            ' names and leaves out the group being edited.
            Dim ListGroup As New List(Of String)

            For Each itm As ListViewItem In Me.swflvGroup.Items
                ListGroup.Add(itm.Text)
            Next

            Dim SwfAddGrp As New swffAddGroup(edmVault, ListGroup, myEpdmStandard, False, Nothing)
            Dim itmGrop As New ListViewItem
            Dim stPathName As String = ""
            Dim stPathName_Query As String = ""
            Dim stVar As String = ""
            Dim enType As myPDMtools.Type_DynamiqueList
            ' Never assigned on the Text branch, so a Text group is stored with the enum's zero
            ' value.
            Dim enTypeQuery As myPDMtools.Type_Query

            SwfAddGrp.swftbName.Focus()

            myEpdmStandard.mcmyCAD.TraductionsForm(SwfAddGrp, SwfAddGrp, Nothing)

            ' Default CSV separator for a new group; the user can change it in the dialog.
            SwfAddGrp.swftxtSeparator.Text = ";"

            Dim ListODBC As List(Of String) = Load_ODBC_Connectors(myEpdmStandard)

            For Each stODBC As String In ListODBC
                SwfAddGrp.swfcbLstODBC.Items.Add(stODBC)
            Next stODBC

            ' The ODBC connector list and its credential boxes start disabled for a new group.
            SwfAddGrp.swfcbLstODBC.Enabled = False
            SwfAddGrp.swftbUserODBC.Enabled = False
            SwfAddGrp.swftbPassWordODBC.Enabled = False

            ' Selects the first query type by default. Index 0 maps to the zero value of
            ' Type_Query through the cast used on OK.
            SwfAddGrp.swfcbTypeQuery.SelectedIndex = 0
            Dim toolTip1 As New ToolTip()
            toolTip1.SetToolTip(SwfAddGrp.swfcbLstODBC, myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg043"))

            SwfAddGrp.StartPosition = FormStartPosition.CenterParent
            If SwfAddGrp.ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.OK Then

                If SwfAddGrp.swfrbTypeText.Checked = True Then

                    itmGrop = Me.swflvGroup.Items.Add(SwfAddGrp.swftbName.Text)
                    itmGrop.ImageIndex = 0
                    itmGrop.SubItems.Add(SwfAddGrp.swftbWording.Text)
                    itmGrop.SubItems.Add(SwfAddGrp.swftbDescription.Text)

                    enType = myPDMtools.Type_DynamiqueList.Text
                    stPathName = SwfAddGrp.swftbLinkText.Text

                    itmGrop.SubItems.Add(myPDMtools.Type_DynamiqueList.Text.ToString())
                    itmGrop.SubItems.Add(SwfAddGrp.swftbLinkText.Text)
                    itmGrop.SubItems.Add("")

                    For Each itm As DataGridViewRow In SwfAddGrp.swfdvgComboFile.Rows

                        stVar = stVar & itm.Cells(1).Value & "=" & itm.Cells(2).Value & "=" & CBool(itm.Cells(3).Value) & "=" & CBool(itm.Cells(4).Value) & "=" & CBool(itm.Cells(5).Value) & ";"

                    Next
                    ' Removes the trailing ";" from the last row. For example, rows (Part, X,
                    ' True, False, False) and (Rev, empty, False, False, False) give
                    ' "Part=X=True=False=False;Rev==False=False=False". The guard keeps Left from
                    ' getting a negative length when the grid has no rows.
                    If stVar <> "" Then stVar = Microsoft.VisualBasic.Left(stVar, Len(stVar) - 1)
                    itmGrop.SubItems.Add(stVar)

                ElseIf SwfAddGrp.swfrbTypeOleDB.Checked = True Then

                    enType = myPDMtools.Type_DynamiqueList.OleDB
                    ' The query-type combo index is cast straight to Type_Query, so the combo
                    ' items must stay in the same order as the enum values.
                    enTypeQuery = CType(SwfAddGrp.swfcbTypeQuery.SelectedIndex, myPDMtools.Type_Query)
                    stPathName = SwfAddGrp.swftbLinkOleDB.Text

                    ' Each query row gives one level: its text goes into the query list, and its
                    ' second column goes into the variable list at the same position.
                    For Each Niveaux As ListViewItem In SwfAddGrp.swflvQuery.Items
                        stPathName_Query = stPathName_Query & Niveaux.Text & ";"
                        stVar = stVar & Niveaux.SubItems(1).Text & ";"
                    Next

                    stPathName_Query = Microsoft.VisualBasic.Left(stPathName_Query, Len(stPathName_Query) - 1)

                    stVar = Microsoft.VisualBasic.Left(stVar, Len(stVar) - 1)

                    itmGrop = Me.swflvGroup.Items.Add(SwfAddGrp.swftbName.Text)
                    itmGrop.ImageIndex = 0
                    itmGrop.SubItems.Add(SwfAddGrp.swftbWording.Text)
                    itmGrop.SubItems.Add(SwfAddGrp.swftbDescription.Text)
                    itmGrop.SubItems.Add(myPDMtools.Type_DynamiqueList.OleDB.ToString())

                    ' For ODBC the OleDB link text is replaced by a DSN connection string built
                    ' from the connector name and credentials. For example, connector Parts and
                    ' user u1 give "DSN=Parts;Uid=u1;Pwd=<password>;". That string is both shown
                    ' in column 4 and saved as PathName.
                    If enTypeQuery = myPDMtools.Type_Query.ODBC Then
                        stPathName = "DSN=" & SwfAddGrp.swfcbLstODBC.Text & ";" & "Uid=" & SwfAddGrp.swftbUserODBC.Text & ";" & "Pwd=" & SwfAddGrp.swftbPassWordODBC.Text & ";"
                        itmGrop.SubItems.Add(stPathName)

                    Else
                        itmGrop.SubItems.Add(stPathName)

                    End If

                    itmGrop.SubItems.Add(stPathName_Query)
                    itmGrop.SubItems.Add(stVar)

                End If
                ' The Tag is built from the dialog whatever type was chosen, so separators, the
                ' list flag and the ODBC fields are always stored. storeData persists this object,
                ' not the subitem texts.
                Dim stGrpinfo As New myPDMtools.TaskConfigData.DynamicListGroup(SwfAddGrp.swftbName.Text, SwfAddGrp.swftbWording.Text, SwfAddGrp.swftbDescription.Text, enType, stPathName, stPathName_Query, stVar, SwfAddGrp.swftxtSeparator.Text, SwfAddGrp.swfcbList.Checked, SwfAddGrp.swftxtSeparatorList.Text, enTypeQuery, SwfAddGrp.swfcbLstODBC.Text, SwfAddGrp.swftbUserODBC.Text, SwfAddGrp.swftbPassWordODBC.Text)
                itmGrop.Tag = stGrpinfo

                ' A form shown with ShowDialog is not disposed when it closes, which is why
                ' Dispose follows below.
                SwfAddGrp.Close()
            End If
            toolTip1.Dispose()
            ' Runs on both OK and cancel. If an exception is thrown earlier, the catch only logs
            ' it.
            SwfAddGrp.Dispose()
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in swftsAddGroup_Click", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swflvGroup_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swflvGroup.KeyDown
        Try
            Select Case e.KeyCode

                Case Windows.Forms.Keys.Delete
                    Dim stGrpName As String = ""
                    For Each itm As ListViewItem In Me.swflvGroup.SelectedItems
                        ' Every selected name is joined with ", " and passed as the argument of
                        ' the translated confirmation message.
                        stGrpName = stGrpName & itm.Text & ", "
                    Next
                    If MessageBox.Show(String.Format(myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg010"), stGrpName), "DynamicList", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If Me.swflvGroup.SelectedItems.Count <> 0 Then
                            ' Works backwards because each Remove shrinks SelectedItems. Walking
                            ' forwards would shift the indexes and skip items.
                            For idx As Integer = Me.swflvGroup.SelectedItems.Count - 1 To 0 Step -1
                                Me.swflvGroup.SelectedItems.Item(idx).Remove()
                            Next idx
                        End If
                    Else
                        Exit Sub
                    End If

                ' Ctrl+C stores a clone of the first selected row for a later paste. With nothing
                ' selected, Item(0) throws and the catch logs it.
                Case Windows.Forms.Keys.C
                    If e.Control Then
                        CopyListView = CType(swflvGroup.SelectedItems.Item(0).Clone, ListViewItem)
                    End If

                Case Windows.Forms.Keys.V
                    If e.Control Then
                        If Not CopyListView Is Nothing Then
                            ' Renames the stored copy to the translated new-group text before
                            ' cloning, so the pasted row and its Tag both get that name.
                            CopyListView.Text = myEpdmStandard.mcmyCAD.Traduction2("frmTaskOptions.DynamicList_newGroup.Text")
                            swflvGroup.Items.Add(ClonePastedGroup())
                        End If
                    End If

            End Select

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in swflvGroup_KeyDown", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Same confirmation and backward removal as the Delete key in swflvGroup_KeyDown, reached from
    ''' the toolbar or the context menu.
    ''' </summary>
    Private Sub swftsDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsDeleteGroup.Click, swftsmDelete.Click
        Try
            Dim stGrpName As String = ""
            For Each itm As ListViewItem In Me.swflvGroup.SelectedItems
                stGrpName = stGrpName & itm.Text & ", "
            Next
            If MessageBox.Show(String.Format(myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg010"), stGrpName), "DynamicList", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If Me.swflvGroup.SelectedItems.Count <> 0 Then
                    For idx As Integer = Me.swflvGroup.SelectedItems.Count - 1 To 0 Step -1
                        Me.swflvGroup.SelectedItems.Item(idx).Remove()
                    Next idx
                End If
            End If
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in swftsDeleteGroup_Click", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swftsModifyGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsModifyGroup.Click, swftsmModify.Click
        Try
            ' With several rows selected, the warning has only an OK button, so the method always
            ' exits after it. With none selected, Item(0) below throws and the catch logs it.
            If Me.swflvGroup.SelectedItems.Count > 1 Then
                If MessageBox.Show(myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg011"), "DynamicList", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then Exit Sub
            End If

            Dim ListGroup As New List(Of String)

            For Each itm As ListViewItem In Me.swflvGroup.Items
                ' Collects the other groups' names in lowercase and leaves out the edited group's
                ' own name.
                If Not itm.Text.ToLower = Me.swflvGroup.SelectedItems.Item(0).Text.ToLower Then
                    ListGroup.Add(itm.Text.ToLower)
                End If
            Next

            Dim itmGrop As New ListViewItem
            itmGrop = Me.swflvGroup.SelectedItems.Item(0)
            ' The dialog gets the current DynamicListGroup from the Tag together with the edit
            ' flag True.
            Dim SwfAddGrp As New swffAddGroup(edmVault, ListGroup, myEpdmStandard, True, CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup))
            Dim stPathName As String = ""
            Dim stPathName_Query As String = ""
            Dim stVarName As String = ""
            Dim tbVar() As String = Nothing
            Dim itmAddGrop As New ListViewItem
            Dim tbListLevelAndVar() As String = Nothing
            Dim stWording As String = ""
            Dim enType As myPDMtools.Type_DynamiqueList
            Dim enTypeQuery As myPDMtools.Type_Query
            myEpdmStandard.mcmyCAD.TraductionsForm(SwfAddGrp, SwfAddGrp, Nothing)

            SwfAddGrp.Text = myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg012") & itmGrop.Text

            SwfAddGrp.swftbName.Text = itmGrop.Text
            SwfAddGrp.swftbWording.Text = itmGrop.SubItems(1).Text
            SwfAddGrp.swftbDescription.Text = itmGrop.SubItems(2).Text
            ' A group saved without a CSV separator falls back to ";".
            If CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).CSVSeparator Is Nothing Then
                SwfAddGrp.swftxtSeparator.Text = ";"
            Else
                SwfAddGrp.swftxtSeparator.Text = CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).CSVSeparator
            End If


            SwfAddGrp.swfcbLstODBC.Items.AddRange(Load_ODBC_Connectors(myEpdmStandard).ToArray)

            ' The fields to prefill are chosen by the Tag's Type, not by the type text in column
            ' 3.
            If CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).Type = myPDMtools.Type_DynamiqueList.Text Then
                Dim Index As Integer = 0

                SwfAddGrp.swfrbTypeText.Checked = True
                SwfAddGrp.swftbLinkText.Text = itmGrop.SubItems(4).Text

                SwfAddGrp.swftsAddQuery.Enabled = False
                SwfAddGrp.swfupOleDB.Expand = False

                ' Only Text groups restore the last-menu list flag and its separator, and an empty
                ' separator defaults to ";".
                SwfAddGrp.swfcbList.Checked = CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).LastMenuIsList
                SwfAddGrp.swftxtSeparatorList.Text = CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).SeparatorLastMenu
                If SwfAddGrp.swftxtSeparatorList.Text = "" Then SwfAddGrp.swftxtSeparatorList.Text = ";"

                SwfAddGrp.swfcbLstODBC.Enabled = False
                SwfAddGrp.swftbUserODBC.Enabled = False
                SwfAddGrp.swftbPassWordODBC.Enabled = False


                If Not itmGrop.SubItems(6).Text = "" Then
                    ' Each ";" part is one level, stored as var=value=flag=flag=flag. Index counts
                    ' the levels and labels each row "Niv 1", "Niv 2" and so on.
                    tbListLevelAndVar = itmGrop.SubItems(6).Text.Split(CChar(";"))
                    For Each st As String In tbListLevelAndVar
                        Dim indexRow As Integer = SwfAddGrp.swfdvgComboFile.Rows.Add()

                        SwfAddGrp.swfdvgComboFile.Item(0, indexRow).Value = "Niv " & Index + 1

                        ' Every row gets its own combo cell, filled with the name of every
                        ' variable in the vault. The names come from the variable manager's
                        ' position enumeration, which runs until the position is null.
                        Dim IEdmVaultMag As IEdmVariableMgr5 = CType(edmVault, IEdmVariableMgr5)
                        Dim swfCellCombofile As New DataGridViewComboBoxCell

                        Dim IEdmPosVariables As IEdmPos5 = Nothing
                        IEdmPosVariables = IEdmVaultMag.GetFirstVariablePosition

                        While Not IEdmPosVariables.IsNull
                            Dim IEdmVariable As IEdmVariable5 = IEdmVaultMag.GetNextVariable(IEdmPosVariables)
                            swfCellCombofile.Items.Add(IEdmVariable.Name)
                        End While

                        SwfAddGrp.swfdvgComboFile.Item(1, indexRow) = swfCellCombofile

                        ' The saved variable is selected only when it still exists among the
                        ' vault's names. Otherwise the cell stays empty rather than holding a
                        ' value the combo cell cannot show.
                        If swfCellCombofile.Items.Contains(tbListLevelAndVar(Index).Split(CChar("="))(0)) = True Then
                            SwfAddGrp.swfdvgComboFile.Item(1, indexRow).Value = tbListLevelAndVar(Index).Split(CChar("="))(0)
                        End If
                        ' Parts with only a name leave the value column empty. Four parts fill the
                        ' first two flags and set the third to False. Five parts fill all three
                        ' flags. Counts of 2 or 3 set only the value.
                        If tbListLevelAndVar(Index).Split(CChar("=")).Count <> 1 Then
                            SwfAddGrp.swfdvgComboFile.Item(2, indexRow).Value = tbListLevelAndVar(Index).Split(CChar("="))(1)
                        End If
                        If tbListLevelAndVar(Index).Split(CChar("=")).Count = 4 Then
                            SwfAddGrp.swfdvgComboFile.Item(3, indexRow).Value = CBool(tbListLevelAndVar(Index).Split(CChar("="))(2))
                            SwfAddGrp.swfdvgComboFile.Item(4, indexRow).Value = CBool(tbListLevelAndVar(Index).Split(CChar("="))(3))
                            SwfAddGrp.swfdvgComboFile.Item(5, indexRow).Value = CBool("false")
                        ElseIf tbListLevelAndVar(Index).Split(CChar("=")).Count = 5 Then
                            SwfAddGrp.swfdvgComboFile.Item(3, indexRow).Value = CBool(tbListLevelAndVar(Index).Split(CChar("="))(2))
                            SwfAddGrp.swfdvgComboFile.Item(4, indexRow).Value = CBool(tbListLevelAndVar(Index).Split(CChar("="))(3))
                            SwfAddGrp.swfdvgComboFile.Item(5, indexRow).Value = CBool(tbListLevelAndVar(Index).Split(CChar("="))(4))
                        End If
                        Index += 1
                    Next
                End If

            ElseIf CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).Type = myPDMtools.Type_DynamiqueList.OleDB Then
                Dim Index As Integer = 0

                SwfAddGrp.swfrbTypeOleDB.Checked = True
                SwfAddGrp.swftbLinkOleDB.Text = itmGrop.SubItems(4).Text
                SwfAddGrp.swfcbTypeQuery.SelectedIndex = CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).TypeQuery
                SwfAddGrp.swfcbLstODBC.Text = CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).sConnectorODBC
                SwfAddGrp.swftbUserODBC.Text = CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).sUserODBC
                SwfAddGrp.swftbPassWordODBC.Text = CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup).sPassWordODBC

                SwfAddGrp.swfupFile.Expand = False

                ' Column 5 holds the queries and column 6 the variables, matched by position. A
                ' query without a matching variable is skipped; for example, "Q1;Q2" with "V1"
                ' gives one row, Q1/V1.
                Dim tboleDBVariable() As String = itmGrop.SubItems(5).Text.Split((CChar(";")))
                tbListLevelAndVar = itmGrop.SubItems(6).Text.Split(CChar(";"))

                For Each st As String In tboleDBVariable
                    If tbListLevelAndVar.Count > Index Then
                        SwfAddGrp.swflvQuery.Items.Add(st).SubItems.Add(tbListLevelAndVar(Index))
                    End If
                    Index += 1
                Next

            End If

            Dim toolTip1 As New ToolTip()
            toolTip1.SetToolTip(SwfAddGrp.swfcbLstODBC, myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg043"))
            SwfAddGrp.Refresh()
            If SwfAddGrp.ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.OK Then

                ' The wording is captured on its own here because the Tag constructor below uses
                ' stWording rather than rereading the text box.
                stWording = SwfAddGrp.swftbWording.Text
                If SwfAddGrp.swfrbTypeText.Checked = True Then
                    ' The selected row is updated in place, so it keeps its position in the list
                    ' and therefore in the saved order.
                    itmGrop.Text = SwfAddGrp.swftbName.Text
                    itmGrop.ImageIndex = 0
                    itmGrop.SubItems(1).Text = SwfAddGrp.swftbWording.Text
                    itmGrop.SubItems(2).Text = SwfAddGrp.swftbDescription.Text

                    enType = myPDMtools.Type_DynamiqueList.Text
                    stPathName = SwfAddGrp.swftbLinkText.Text

                    itmGrop.SubItems(3).Text = myPDMtools.Type_DynamiqueList.Text.ToString()
                    itmGrop.SubItems(4).Text = SwfAddGrp.swftbLinkText.Text
                    ' A Text group has no queries, so column 5 is cleared even if the group was
                    ' OleDB before.
                    itmGrop.SubItems(5).Text = ""

                    For Each itm As DataGridViewRow In SwfAddGrp.swfdvgComboFile.Rows

                        stVarName = stVarName & itm.Cells(1).Value & "=" & itm.Cells(2).Value & "=" & CBool(itm.Cells(3).Value) & "=" & CBool(itm.Cells(4).Value) & "=" & CBool(itm.Cells(5).Value) & ";"

                    Next

                    If stVarName <> "" Then stVarName = Microsoft.VisualBasic.Left(stVarName, Len(stVarName) - 1)

                    itmGrop.SubItems(6).Text = stVarName

                ElseIf SwfAddGrp.swfrbTypeOleDB.Checked = True Then
                    itmGrop.Text = SwfAddGrp.swftbName.Text
                    itmGrop.ImageIndex = 0
                    itmGrop.SubItems(1).Text = SwfAddGrp.swftbWording.Text
                    itmGrop.SubItems(2).Text = SwfAddGrp.swftbDescription.Text

                    enType = myPDMtools.Type_DynamiqueList.OleDB
                    enTypeQuery = CType(SwfAddGrp.swfcbTypeQuery.SelectedIndex, myPDMtools.Type_Query)
                    stPathName = SwfAddGrp.swftbLinkOleDB.Text

                    itmGrop.SubItems(3).Text = myPDMtools.Type_DynamiqueList.OleDB.ToString()

                    ' Same DSN string as in the add handler, rebuilt from the dialog's current
                    ' ODBC fields.
                    If enTypeQuery = myPDMtools.Type_Query.ODBC Then
                        stPathName = "DSN=" & SwfAddGrp.swfcbLstODBC.Text & ";" & "Uid=" & SwfAddGrp.swftbUserODBC.Text & ";" & "Pwd=" & SwfAddGrp.swftbPassWordODBC.Text & ";"
                        itmGrop.SubItems(4).Text = stPathName
                    Else
                        itmGrop.SubItems(4).Text = stPathName
                    End If


                    For Each Niveaux As ListViewItem In SwfAddGrp.swflvQuery.Items
                        stPathName_Query = stPathName_Query & Niveaux.Text & ";"
                        stVarName = stVarName & Niveaux.SubItems(1).Text & ";"
                    Next

                    ' Both trims are guarded, so a group left with no query rows gets empty
                    ' strings.
                    If stPathName_Query <> "" Then stPathName_Query = Microsoft.VisualBasic.Left(stPathName_Query, Len(stPathName_Query) - 1)
                    If stVarName <> "" Then stVarName = Microsoft.VisualBasic.Left(stVarName, Len(stVarName) - 1)

                    itmGrop.SubItems(5).Text = stPathName_Query
                    itmGrop.SubItems(6).Text = stVarName

                End If
                ' Replaces the old Tag completely. Fields the dialog did not show for this type
                ' are still read from its controls.
                Dim stGrpinfo As New myPDMtools.TaskConfigData.DynamicListGroup(SwfAddGrp.swftbName.Text, stWording, SwfAddGrp.swftbDescription.Text, enType, stPathName, stPathName_Query, stVarName, SwfAddGrp.swftxtSeparator.Text, SwfAddGrp.swfcbList.Checked, SwfAddGrp.swftxtSeparatorList.Text, enTypeQuery, SwfAddGrp.swfcbLstODBC.Text, SwfAddGrp.swftbUserODBC.Text, SwfAddGrp.swftbPassWordODBC.Text)
                itmGrop.Tag = stGrpinfo
            End If
            toolTip1.Dispose()
            SwfAddGrp.Dispose()
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in swftsModifyGroup_Click", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Lists the ODBC data source names defined for the current user as the subkey names under
    ''' HKCU\SOFTWARE\ODBC\ODBC.INI. It is Shared, so callers pass in the Standard used for logging.
    ''' </summary>
    Public Shared Function Load_ODBC_Connectors(ByVal myEpdmStandard As Standard) As List(Of String)
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\ODBC\ODBC.INI", False)
            Dim ODBC_list As New List(Of String)
            ' A missing key gives an empty list, and so does any exception after it has been
            ' logged.
            If Not regKey Is Nothing Then
                ODBC_list = regKey.GetSubKeyNames.ToList
            End If
            Return ODBC_list
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in Load_ODBC_Connectors", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
            Return New List(Of String)
        End Try
    End Function
    ''' <summary>
    ''' Opens the selected group in the swffShow viewer. More than one selected row exits after the
    ''' OK-only warning.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsOpen.Click, swftsmOpen.Click
        Try
            If Me.swflvGroup.SelectedItems.Count > 1 Then
                If MessageBox.Show(myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg013"), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then Exit Sub
            End If

            Dim itmGrop As New ListViewItem
            itmGrop = Me.swflvGroup.SelectedItems.Item(0)
            ' Sets the class-level enType by comparing the type text in column 3 with each enum
            ' value's name.
            If itmGrop.SubItems(3).Text = myPDMtools.Type_DynamiqueList.OleDB.ToString Then enType = myPDMtools.Type_DynamiqueList.OleDB
            If itmGrop.SubItems(3).Text = myPDMtools.Type_DynamiqueList.Text.ToString Then enType = myPDMtools.Type_DynamiqueList.Text


            ' The viewer receives the group's Tag. Its TableLayoutPanel1 is hidden and the close
            ' button gets a translated caption before it is shown.
            Dim SwfShow As New swffShow(edmVault, myEpdmStandard, CType(itmGrop.Tag, myPDMtools.TaskConfigData.DynamicListGroup), Nothing)

            myEpdmStandard.mcmyCAD.TraductionsForm(SwfShow, SwfShow, Nothing)

            SwfShow.TableLayoutPanel1.Visible = False
            SwfShow.Text = myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg014") & itmGrop.Text
            SwfShow.swfbClose.Text = myEpdmStandard.mcmyCAD.Traduction2("DynamicList.msg054")
            SwfShow.ShowDialog()
            ' The modal viewer is disposed explicitly once it is closed.
            SwfShow.Dispose()
            SwfShow = Nothing

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Runs insertSQL on the given connection and keeps the first column of each row, as text, in
    ''' stQueryResult. The connection must be closed on entry because it is opened here, and it is
    ''' closed again afterwards, including on error.
    ''' </summary>
    Sub Get_Query(ByVal insertSQL As String, ByVal _connection As System.Data.OleDb.OleDbConnection)

        Try
            ' Create the DbCommand.
            Using command As New System.Data.OleDb.OleDbCommand(insertSQL)
            ' The result list is replaced before the query runs, so if reading fails it holds only
            ' the rows read before the error.
            stQueryResult = New List(Of String)
            ' Assign the connection to the command object.
            command.Connection = _connection

            _connection.Open()

            Using reader As System.Data.OleDb.OleDbDataReader = command.ExecuteReader()

            Do While reader.Read
                stQueryResult.Add(reader(0).ToString)
            Loop
            reader.Close()
            End Using

            _connection.Close()
            End Using
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in Get_Query", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
            _connection.Close()
        End Try

    End Sub

    Public Sub loadData(ByVal _Vault As IEdmVault5, ByVal r_rtcmTaskConfigMng As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData), _myEpdmStandard As Standard)
        ' These are assigned before the Try so that the catch below, and every other handler, can
        ' use the Standard for logging.
        edmVault = _Vault
        myEpdmStandard = _myEpdmStandard

        Try
            swftxtExampleDynamicL.Text = myEpdmStandard.mcmyCAD.Traduction2("frmTaskOptions.swftxtExampleDynamicL.Text")
            Dim TCDynamicListGroup As List(Of myPDMtools.TaskConfigData.DynamicListGroup) = r_rtcmTaskConfigMng.Configuration.DynamicList_GroupList

            ' The list is cleared first, so calling loadData again reloads the list instead of
            ' adding duplicates.
            swflvGroup.Items.Clear()
            ' A missing group list, which is what storeData saves when there are no groups, leaves
            ' the list empty.
            If TCDynamicListGroup IsNot Nothing Then
                TCDynamicListGroup.ForEach(AddressOf LoadGroup)
            End If

            DynamicList_swfcbOnlyActiveConfig.Checked = r_rtcmTaskConfigMng.Configuration.DynamicList_OnlyActiveConfig
            ' Hides columns 4 and 5, the link or connection string and the query list, by setting
            ' their width to 0.
            swflvGroup.Columns.Item(4).Width = 0
            swflvGroup.Columns.Item(5).Width = 0

        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in loadData", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Adds one row whose subitems follow the layout the add and modify handlers use, then keeps
    ''' the group object itself as the row's Tag.
    ''' </summary>
    Public Sub LoadGroup(ByVal tcInfoGroup As myPDMtools.TaskConfigData.DynamicListGroup)
        Dim item As New ListViewItem
        Try
            item = Me.swflvGroup.Items.Add(tcInfoGroup.Name)
            item.ImageIndex = 0
            item.SubItems.Add(tcInfoGroup.Wording)
            item.SubItems.Add(tcInfoGroup.Description)
            item.SubItems.Add(tcInfoGroup.Type.ToString)
            item.SubItems.Add(tcInfoGroup.PathName)
            item.SubItems.Add(tcInfoGroup.QueryOledb)
            item.SubItems.Add(tcInfoGroup.Var)
            ' In VB, comparing a string with Nothing is also true for an empty string. These lines
            ' make sure no ODBC field stays Nothing before the group goes into the Tag.
            If tcInfoGroup.blODBC = Nothing Then tcInfoGroup.blODBC = False
            If tcInfoGroup.sConnectorODBC = Nothing Then tcInfoGroup.sConnectorODBC = ""
            If tcInfoGroup.sUserODBC = Nothing Then tcInfoGroup.sUserODBC = ""
            If tcInfoGroup.sPassWordODBC = Nothing Then tcInfoGroup.sPassWordODBC = ""

            item.Tag = tcInfoGroup
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in LoadGroup", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the rows' Tags back into the configuration in the list's current order, together with
    ''' the only-active-config flag. Returns False only when an exception was logged.
    ''' </summary>
    Public Function storeData(ByRef r_rtcmTaskConfigMng As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)) As Boolean
        Dim itmGrop As New ListViewItem
        Try
            ' With no rows, the group list is saved as Nothing rather than as an empty list, which
            ' matches the null check in loadData.
            If Me.swflvGroup.Items.Count = 0 Then
                r_rtcmTaskConfigMng.Configuration.DynamicList_GroupList = Nothing
                r_rtcmTaskConfigMng.Configuration.DynamicList_OnlyActiveConfig = DynamicList_swfcbOnlyActiveConfig.Checked
                Return True
            End If

            itmGrop = swflvGroup.Items(0)

            Dim ListGrp As New List(Of myPDMtools.TaskConfigData.DynamicListGroup)
            For Each itm As ListViewItem In Me.swflvGroup.Items
                ListGrp.Add(CType(itm.Tag, myPDMtools.TaskConfigData.DynamicListGroup))
            Next
            r_rtcmTaskConfigMng.Configuration.DynamicList_GroupList = ListGrp
            r_rtcmTaskConfigMng.Configuration.DynamicList_OnlyActiveConfig = DynamicList_swfcbOnlyActiveConfig.Checked

            Return True
        Catch ex As Exception
            myEpdmStandard.myCAD_WriteInLog("Error in storeData", False)
            myEpdmStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only disables the actions when the selection becomes empty. Enabling happens in the
    ''' mouse-click and move handlers.
    ''' </summary>
    Private Sub swflvGroup_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles swflvGroup.ItemSelectionChanged
        If swflvGroup.SelectedItems.Count = 0 Then
            swftsModifyGroup.Enabled = False
            swftsDeleteGroup.Enabled = False
            swftsOpen.Enabled = False
            swftsmModify.Enabled = False
            swftsmDelete.Enabled = False
            swftsmOpen.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A left click enables only the toolbar buttons. A right click also enables the context-menu
    ''' items and the button that copies the add-in name.
    ''' </summary>
    Private Sub swflvGroup_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swflvGroup.MouseClick
        Dim itmGrop As New ListViewItem
        ' Reads the first selected row, so a click that selects nothing throws here.
        itmGrop = swflvGroup.SelectedItems.Item(0)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            swftsModifyGroup.Enabled = True
            swftsDeleteGroup.Enabled = True
            swftsOpen.Enabled = True
        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then
            swftsModifyGroup.Enabled = True
            swftsmModify.Enabled = True
            swftsDeleteGroup.Enabled = True
            swftsmDelete.Enabled = True
            swftsOpen.Enabled = True
            swftsmOpen.Enabled = True
            swftsbNameAddins.Enabled = True
        End If
    End Sub

    Private Sub DétailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DétailToolStripMenuItem.Click
        swflvGroup.View = View.Details
    End Sub

    Private Sub GrandesIcônesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrandesIcônesToolStripMenuItem.Click
        swflvGroup.View = View.LargeIcon
    End Sub

    Private Sub PetitesIcônesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PetitesIcônesToolStripMenuItem.Click
        swflvGroup.View = View.SmallIcon
    End Sub

    Private Sub ListeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListeToolStripMenuItem.Click
        swflvGroup.View = View.List
    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Moves the first selected row up one place by removing it and inserting it at its old index
    ''' minus one. Because storeData saves rows in list order, this changes the saved order.
    ''' </summary>
    Private Sub btnUpItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpItem.Click
        If (swflvGroup.SelectedItems.Count > 0) Then
            Dim item As ListViewItem = swflvGroup.SelectedItems.Item(0)
            If (Not (item) Is Nothing) Then
                Dim idx As Integer = item.Index
                If (idx > 0) Then
                    swflvGroup.Items.Remove(item)
                    swflvGroup.Items.Insert((idx - 1), item)
                End If
            End If
            swftsModifyGroup.Enabled = True
            swftsDeleteGroup.Enabled = True
            swftsOpen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of btnUpItem_Click. The last row cannot move further down, because the index must
    ''' stay below Count - 1.
    ''' </summary>
    Private Sub BtnDownItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDownItem.Click
        If (swflvGroup.SelectedItems.Count > 0) Then
            Dim item As ListViewItem = swflvGroup.SelectedItems.Item(0)
            If (Not (item) Is Nothing) Then
                Dim idx As Integer = item.Index
                If (idx < (swflvGroup.Items.Count - 1)) Then
                    swflvGroup.Items.Remove(item)
                    swflvGroup.Items.Insert((idx + 1), item)
                End If
            End If
            swftsModifyGroup.Enabled = True
            swftsDeleteGroup.Enabled = True
            swftsOpen.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Holds a clone of the last copied row, shared by the context-menu and Ctrl+C/Ctrl+V handlers.
    ''' While it is Nothing, paste is disabled.
    ''' </summary>
    Dim CopyListView As ListViewItem
    Private Sub CopierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsmCopy.Click

        CopyListView = CType(swflvGroup.SelectedItems.Item(0).Clone, ListViewItem)
    End Sub

    Private Sub CollerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsmPaste.Click
        If Not CopyListView Is Nothing Then
            CopyListView.Text = myEpdmStandard.mcmyCAD.Traduction2("frmTaskOptions.DynamicList_newGroup.Text")
            swflvGroup.Items.Add(ClonePastedGroup())
        End If
    End Sub

    ''' <summary>
    ''' Each paste clones the stored copy again, so several pastes give separate rows. The Tag is
    ''' rebuilt as a new DynamicListGroup named after the row, so the saved group carries the pasted
    ''' name rather than the source group's name.
    ''' </summary>
    Private Function ClonePastedGroup() As ListViewItem
        Dim itmNew As ListViewItem = CType(CopyListView.Clone(), ListViewItem)
        Dim grp As myPDMtools.TaskConfigData.DynamicListGroup = CType(CopyListView.Tag, myPDMtools.TaskConfigData.DynamicListGroup)
        If grp IsNot Nothing Then
            itmNew.Tag = New myPDMtools.TaskConfigData.DynamicListGroup(itmNew.Text, grp.Wording, grp.Description, grp.Type, grp.PathName, grp.QueryOledb, grp.Var, grp.CSVSeparator, grp.LastMenuIsList, grp.SeparatorLastMenu, grp.TypeQuery, grp.sConnectorODBC, grp.sUserODBC, grp.sPassWordODBC)
        End If
        Return itmNew
    End Function
    ''' <summary>
    ''' The copy item is enabled only when a row is selected, and paste only after something has
    ''' been copied.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If swflvGroup.SelectedItems.Count = 0 Then
            swftsmCopy.Enabled = False
        Else
            swftsmCopy.Enabled = True
        End If

        If CopyListView Is Nothing Then
            swftsmPaste.Enabled = False
        Else
            swftsmPaste.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Puts "myPDMtools.DynamicList." plus the selected group name on the clipboard; a group named
    ''' Material gives "myPDMtools.DynamicList.Material".
    ''' </summary>
    Private Sub swftsbNameAddins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsbNameAddins.Click
        If swflvGroup.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            Dim stName As String = "myPDMtools.DynamicList." & swflvGroup.SelectedItems.Item(0).Text
            Clipboard.SetText(stName)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a group triggers no action; editing goes through the modify toolbar button
    ''' and menu item.
    ''' </summary>
    Private Sub swftsModifyGroup_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swflvGroup.MouseDoubleClick

    End Sub

    Private Sub swflvGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swflvGroup.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Passes the clicked control's Tag, read late-bound from sender, to the help viewer.
    ''' </summary>
    Private Sub swfpbHelp_Click(sender As Object, e As EventArgs) Handles swfpbHelp.Click
        myEpdmStandard.mcmyCAD.ShowHelp(sender.tag())
    End Sub
End Class
