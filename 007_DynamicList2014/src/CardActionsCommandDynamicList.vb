' Implements the DynamicList card action command. Run restores a DynamicListGroup from the
' action's serialized setting and passes it, with the vault, command data and card variable
' enumerator, to clDynamicList, which does the work; Run logs progress and may refresh a folder
' afterwards. Config chooses between NewGroup and ModifyGroup depending on whether the action
' already holds a setting. Both build an swffAddGroup dialog and attach an OK handler that packs
' the dialog fields into a new DynamicListGroup, serializes it back into the action and sets the
' action name to the group name. Runtime options in CardActions.Shared control logging and whether
' only the active configuration is used.
Imports System.Windows.Forms

Imports EPDM.Interop.epdm

Imports System.Runtime.InteropServices


Imports System.Collections.Generic

Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMtools.TaskConfigData




''' <summary>
''' Serializable; the only instance state is the fixed command kind in _command, so every instance
''' reports the same command.
''' </summary>
<Serializable>
Public Class CardActionsCommandDynamicList
	Implements CardActions.ICardActionsCommand
    ''' <summary>
    ''' Fixed to DynamicList; Command returns it and CommandName returns its enum member name.
    ''' </summary>
    Dim _command As CardActions.ECardActionsCommands = CardActions.ECardActionsCommands.DynamicList

    Public ReadOnly Property Command As CardActions.ECardActionsCommands Implements CardActions.ICardActionsCommand.Command
        Get
            Return _command
        End Get
    End Property

    Public ReadOnly Property CommandName As String Implements CardActions.ICardActionsCommand.CommandName
        Get
            Return _command.ToString
        End Get
    End Property

    ''' <summary>
    ''' The same icon index, 5, is returned for both the normal and the hover state.
    ''' </summary>
    Public ReadOnly Property IconIndex As Integer Implements CardActions.ICardActionsCommand.IconIndex
        Get
            Return 5
        End Get
    End Property

    Public ReadOnly Property IconHoverIndex As Integer Implements CardActions.ICardActionsCommand.IconHoverIndex
        Get
            Return 5
        End Get
    End Property

    ''' <summary>
    ''' Returns False unconditionally; this command evaluates no condition.
    ''' </summary>
    Public ReadOnly Property CommandConditionAvailable As Boolean Implements CardActions.ICardActionsCommand.CommandConditionAvailable
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when every step completes. Any exception is rethrown by the Catch, which
    ''' skips the Executed assignment and leaves ActionStatus at Executing. poCmd and mpoExtra are
    ''' ByRef, and the enumerator changed by the work is written back into poCmd.mpoExtra.
    ''' </summary>
    Public Function Run(action As CardActions.CardAction, standard As myPDMStandard2013.Standard, ByRef poCmd As EdmCmd, ByRef ppoData() As EdmCmdData, ByRef mpoExtra As Object, ByRef runData As CardActions.RunData) As Boolean Implements CardActions.ICardActionsCommand.Run
        'On signale le début du lancement
        action.ActionStatus = CardActions.ActionStatus.Executing
        Try
            ' The log file is opened before any message is written, using the configured path and
            ' the number of days to keep logs.
            If CardActions.Shared._rtOptions.Configuration.General_CreateLog Then
                standard.CreateLogFile(DL_GLOBAL.PRODUCT_NAME, CardActions.Shared._rtOptions.Configuration.General_Pathlog, CardActions.Shared._rtOptions.Configuration.General_DayLogKeep)
            End If
            ' A blank setting means no group was stored, so execution stops with an exception that
            ' the Catch rethrows.
            If String.IsNullOrWhiteSpace(action.SerializedActionSetting) Then
                Throw New System.Exception("No DynamicList found in action data.")
            End If
			' TryCast yields Nothing when the deserialized object is of another type, and that
			' case is reported as a casting error.
			Dim dlGroup As DynamicListGroup = TryCast(CardActions.Shared.DeserializeObject(action.SerializedActionSetting), DynamicListGroup)
			If (dlGroup Is Nothing) Then
				Throw New System.Exception("Error while casting the dynamic list group. Please contact the support.")
			End If

			' CType casts directly and throws InvalidCastException if the vault or the extra
			' object does not implement these interfaces.
			Dim iVault As IEdmVault9 = CType(poCmd.mpoVault, IEdmVault9)
			Dim edmEnum As IEdmEnumeratorVariable5 = CType(mpoExtra, IEdmEnumeratorVariable5)

            ' The DynamicList_OnlyActiveConfig runtime option is passed to the worker together
            ' with the group, the vault, the command data and the command itself.
            Dim dynamicList As New clDynamicList(dlGroup, iVault, ppoData, standard, CardActions.Shared._rtOptions.Configuration.DynamicList_OnlyActiveConfig, poCmd)
            standard.myCAD_WriteInLog(standard.mcmyCAD.Traduction2("myPDMtools.msg013", "", "", "", "", "", ""))

            ' The worker receives the card variable enumerator, the parent window handle and the
            ' files that the card action checked out, taken from runData.
            dynamicList.DynamicList_Work(edmEnum, poCmd.mlParentWnd, runData.CheckedOutByCardAction)

            ' Stored back into the ByRef command structure so the caller gets the enumerator as
            ' the work left it.
            poCmd.mpoExtra = edmEnum

            standard.myCAD_WriteInLog(standard.mcmyCAD.Traduction2("myPDMtools.msg014", "", "", "", "", "", ""))
            ' The folder refresh runs only when the worker asks for it and the current process
            ' name contains "explorer", compared in lower case.
            If dynamicList.RefreshExplorer Then
                If Process.GetCurrentProcess().ProcessName.ToLower.Contains("explorer") Then
                    standard.mcControl.RefreshWindows(dynamicList.PathFolder)
                End If
            End If

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try
        action.ActionStatus = CardActions.ActionStatus.Executed
        Return True
    End Function

    ''' <summary>
    ''' Dispatches on the serialized setting. A non-blank setting goes to ModifyGroup with the
    ''' deserialized group, and a blank one goes to NewGroup. A setting that deserializes to
    ''' something other than DynamicListGroup raises an exception instead of falling back to a new
    ''' group. The unused listeDL does not affect the result.
    ''' </summary>
    Public Function Config(action As CardActions.CardAction, standard As myPDMStandard2013.Standard, vault As EdmVault5) As System.Windows.Forms.Form Implements CardActions.ICardActionsCommand.Config
        Dim listeDL As New List(Of String)
        If Not String.IsNullOrWhiteSpace(action.SerializedActionSetting) Then
            'Modify dynamically group
            Dim dlGroup As DynamicListGroup = TryCast(CardActions.Shared.DeserializeObject(action.SerializedActionSetting), DynamicListGroup)
            If dlGroup Is Nothing Then
                Throw New System.Exception("Can't cast the dynamic list group")
            Else
                Return Me.ModifyGroup(dlGroup, action, standard, vault)
            End If
        Else
            'Add new group
            Return Me.NewGroup(action, standard, vault)
        End If
    End Function

    '-> Add group
    Public Function NewGroup(action As CardActions.CardAction, standard As myPDMStandard2013.Standard, vault As EdmVault5) As System.Windows.Forms.Form

        ' If anything fails while the form is set up, the error is logged and the function ends
        ' without a Return, so it yields Nothing.
        Try

            Dim formAddGroup As swffAddGroup
            ' An empty list is passed to the dialog, and the False flag opens it for a new group;
            ' ModifyGroup passes True and the existing group instead.
            Dim listeAction As New List(Of String)
            ' These locals are captured by the OK handler below and are filled only when OK is
            ' clicked.
            Dim sTypeList As Type_DynamiqueList
            Dim sLinkList As String = ""
            Dim sVarList As String = ""
            Dim tQuery As Type_Query
            Dim sQuery As String = ""

            formAddGroup = New swffAddGroup(vault, listeAction, standard, False)
            formAddGroup.swftbName.Focus()
            formAddGroup.swftbName.Text = action.Name
            standard.mcmyCAD.TraductionsForm(formAddGroup, formAddGroup)


            formAddGroup.swfbPreview.Text = standard.mcmyCAD.Traduction("DynamicList.msg014")


            formAddGroup.Text = "CardActions - " + action.Name



            ' Default CSV separator for a new group.
            formAddGroup.swftxtSeparator.Text = ";"

            Dim listOdbc As List(Of String) = cuGroup.Load_ODBC_Connectors(standard)

            For Each odbc As String In listOdbc
                formAddGroup.swfcbLstODBC.Items.Add(odbc)
            Next
            ' The ODBC controls start disabled and the query type starts at index 0.
            formAddGroup.swfcbLstODBC.Enabled = False
            formAddGroup.swftbUserODBC.Enabled = False
            formAddGroup.swftbPassWordODBC.Enabled = False

            formAddGroup.swfcbTypeQuery.SelectedIndex = 0

            Dim ToolTip_LstOdbc As New System.Windows.Forms.ToolTip()
            ToolTip_LstOdbc.SetToolTip(formAddGroup.swfcbLstODBC, standard.mcmyCAD.Traduction2("DynamicList.msg043", "", "", "", "", "", ""))

            formAddGroup.StartPosition = FormStartPosition.CenterParent
            ' Saving happens in this handler. It runs on each OK click but acts only if the form's
            ' DialogResult is already OK. It then builds the group, stores it in the action and
            ' closes the dialog. The form itself is returned before anything is saved.
            AddHandler formAddGroup.OK_Button.Click,
                Sub(s As Object, e As EventArgs)
                    If formAddGroup.DialogResult = DialogResult.OK Then
                        Dim tcGroup As DynamicListGroup
                        ' Text-file type: each grid row becomes "variable=value=bool=bool=bool",
                        ' and rows are joined by ";". Example: two rows give
                        ' "Project=P1=True=False=False;Client=C2=False=True=False" once the
                        ' trailing ";" is removed.
                        If formAddGroup.swfrbTypeText.Checked Then
                            sTypeList = Type_DynamiqueList.Macro_S
                            sLinkList = formAddGroup.swftbLinkText.Text

                            For Each dg_row As DataGridViewRow In formAddGroup.swfdvgComboFile.Rows
                                ' Cell 0 holds the level label and is not saved. The Boolean cells
                                ' go through CType, so an empty cell (Nothing) is written as
                                ' False.
                                sVarList = sVarList & dg_row.Cells(1).Value & "=" & dg_row.Cells(2).Value & "=" &
                                    CType(dg_row.Cells(3).Value, Boolean) & "=" &
                                    CType(dg_row.Cells(4).Value, Boolean) & "=" &
                                    CType(dg_row.Cells(5).Value, Boolean) & ";"
                            Next
                            ' Drops the final ";". This expects at least one row, because Left
                            ' with a length of -1 raises an ArgumentException.
                            sVarList = Left(sVarList, Len(sVarList) - 1)

                        ElseIf formAddGroup.swfrbTypeOleDB.Checked Then
                            sTypeList = Type_DynamiqueList.MacroOLE_DB

                            ' The query type is the combo index cast to Type_Query, so the order
                            ' of the combo items must match the order of the enum.
                            tQuery = formAddGroup.swfcbTypeQuery.SelectedIndex
                            sLinkList = formAddGroup.swftbLinkOleDB.Text

                            ' Each list view item adds its text to the query list and its second
                            ' column to the variable list. The two ";"-separated lists therefore
                            ' stay aligned by position, which ModifyGroup relies on when it reads
                            ' them back.
                            For Each it_Lv As ListViewItem In formAddGroup.swflvQuery.Items
                                sQuery = sQuery & it_Lv.Text & ";"
                                sVarList = sVarList & it_Lv.SubItems.Item(1).Text & ";"
                            Next

                            sQuery = Left(sQuery, Len(sQuery) - 1)
                            sVarList = Left(sVarList, Len(sVarList) - 1)

                            Select Case tQuery
                                Case Type_Query.ODBC
                                    ' For ODBC, the link typed in the OLE DB box is replaced by a
                                    ' DSN connection string built from the selected DSN, the user
                                    ' and the password.
                                    sLinkList = "DSN=" & formAddGroup.swfcbLstODBC.Text & ";Uid=" & formAddGroup.swftbUserODBC.Text & ";Pwd=" & formAddGroup.swftbPassWordODBC.Text & ";"
                            End Select

                        End If

                        ' The constructor argument order maps each dialog field to the group. For
                        ' the text type, tQuery keeps its default value and sQuery stays empty.
                        tcGroup = New DynamicListGroup(formAddGroup.swftbName.Text, formAddGroup.swftbWording.Text, formAddGroup.swftbDescription.Text, sTypeList, sLinkList, sQuery, sVarList, formAddGroup.swftxtSeparator.Text, formAddGroup.swfcbList.Checked, formAddGroup.swftxtSeparatorList.Text, tQuery, formAddGroup.swfcbLstODBC.Text, formAddGroup.swftbUserODBC.Text, formAddGroup.swftbPassWordODBC.Text)
                        action.Name = formAddGroup.swftbName.Text 'IMPORTANT: to put the same name.
                        action.SerializedActionSetting = CardActions.Shared.SerializeObject(tcGroup)
                        formAddGroup.Close()
                    End If
                End Sub
            Return formAddGroup
        Catch ex As Exception
            standard.myCAD_WriteInLog("Error in swftsAddGroup_Click")
            standard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    '-> Modify DL
    Public Function ModifyGroup(tcGroup As DynamicListGroup, action As CardActions.CardAction, standard As myPDMStandard2013.Standard, vault As EdmVault5) As System.Windows.Forms.Form
        ' Prefills the same dialog from an existing group and saves through an OK handler built
        ' like NewGroup's. On exception it logs and yields Nothing.
        Try
            Dim formAddGroup As swffAddGroup
            Dim listeGroupName As New List(Of String)
            Dim wordingGroup As String = ""
            Dim typeList As Type_DynamiqueList
            Dim linkList As String = ""
            Dim Query As String = ""
            Dim tQuery As Type_Query
            Dim linkListListe As String = ""
            Dim VarList As String()
            Dim VarListListe As String()

            ' Passing True and the existing group opens the dialog in edit mode.
            formAddGroup = New swffAddGroup(vault, listeGroupName, standard, True, tcGroup)
            standard.mcmyCAD.TraductionsForm(formAddGroup, formAddGroup)

            formAddGroup.swfbPreview.Text = standard.mcmyCAD.Traduction("DynamicList.msg014")

            formAddGroup.Text = standard.mcmyCAD.Traduction2("DynamicList.msg012", "", "", "", "", "", "") & action.Name
            formAddGroup.Text = "CardActions - " + action.Name
            formAddGroup.swftbName.Text = tcGroup.Name
            formAddGroup.swftbWording.Text = tcGroup.Wording
            formAddGroup.swftbDescription.Text = tcGroup.Description
            ' A group saved without a CSV separator falls back to ";".
            If tcGroup.CSVSeparator Is Nothing Then
                formAddGroup.swftxtSeparator.Text = ";"
            Else
                formAddGroup.swftxtSeparator.Text = tcGroup.CSVSeparator
            End If
            ' ODBC connector names are loaded for both list types.
            formAddGroup.swfcbLstODBC.Items.AddRange(cuGroup.Load_ODBC_Connectors(standard).ToArray)

            ' Text-file groups: select the text option, collapse the OLE DB panel and rebuild one
            ' grid row for each saved ";"-separated entry.
            If tcGroup.Type = Type_DynamiqueList.Macro_S Then

                Dim i As Integer = 0

                formAddGroup.swfrbTypeText.Checked = True
                formAddGroup.swftbLinkText.Text = tcGroup.PathName
                formAddGroup.swftsAddQuery.Enabled = False
                formAddGroup.swfupOleDB.Expand = False
                formAddGroup.swfcbList.Checked = tcGroup.LastMenuIsList
                formAddGroup.swftxtSeparatorList.Text = tcGroup.SeparatorLastMenu
                ' An empty last-menu separator defaults to ";".
                If formAddGroup.swftxtSeparatorList.Text = "" Then formAddGroup.swftxtSeparatorList.Text = ";"

                formAddGroup.swfcbLstODBC.Enabled = False
                formAddGroup.swftbUserODBC.Enabled = False
                formAddGroup.swftbPassWordODBC.Enabled = False


                ' A blank Var leaves the grid empty.
                If tcGroup.Var <> "" Then
                    VarList = tcGroup.Var.Split(";"c)
                    For Each it_var As String In VarList
                        ' i advances with it_var, so VarList(i) is always the current entry; i
                        ' also produces the row labels "Niv 1", "Niv 2" and so on.
                        Dim dr As Integer = formAddGroup.swfdvgComboFile.Rows.Add

                        'Column 1
                        formAddGroup.swfdvgComboFile(0, dr).Value = "Niv " & CStr((i + 1))

                        'Column 2
                        Dim var2 As IEdmVariable5
                        ' Each row gets its own combo cell listing every vault variable name. The
                        ' names come from the position-based
                        ' GetFirstVariablePosition/GetNextVariable loop, which stops when the
                        ' position is null.
                        Dim varMgr As IEdmVariableMgr5 = CType(vault, IEdmVariableMgr5)
                        Dim cellules As New DataGridViewComboBoxCell()
                        Dim posFirst As IEdmPos5
                        posFirst = varMgr.GetFirstVariablePosition

                        While Not posFirst.IsNull
                            var2 = varMgr.GetNextVariable(posFirst)
                            cellules.Items.Add(var2.Name)
                        End While
                        formAddGroup.swfdvgComboFile.Item(1, dr) = cellules

                        ' The saved variable is selected only if it still exists in the vault;
                        ' otherwise the cell stays empty.
                        If cellules.Items.Contains(VarList(i).Split("="c)(0)) Then
                            formAddGroup.swfdvgComboFile(1, dr).Value = VarList(i).Split("="c)(0)
                        End If

                        'Column 3
                        If VarList(i).Split("="c).Count <> 1 Then formAddGroup.swfdvgComboFile(2, dr).Value = VarList(i).Split("="c)(1)

                        'Columns 4 to 6
                        If VarList(i).Split("="c).Count = 4 Then
                            ' An entry with four fields fills two checkboxes and sets the third to
                            ' False, five fields fill all three, and any other count leaves them
                            ' unset. Example: "Project=P1=True=False" gives True, False, False.
                            formAddGroup.swfdvgComboFile(3, dr).Value = CType(VarList(i).Split("="c)(2), Boolean)
                            formAddGroup.swfdvgComboFile(4, dr).Value = CType(VarList(i).Split("="c)(3), Boolean)
                            formAddGroup.swfdvgComboFile(5, dr).Value = CType("false", Boolean)
                        ElseIf VarList(i).Split("="c).Count = 5 Then
                            formAddGroup.swfdvgComboFile(3, dr).Value = CType(VarList(i).Split("="c)(2), Boolean)
                            formAddGroup.swfdvgComboFile(4, dr).Value = CType(VarList(i).Split("="c)(3), Boolean)
                            formAddGroup.swfdvgComboFile(5, dr).Value = CType(VarList(i).Split("="c)(4), Boolean)
                        End If
                        i = i + 1
                    Next
                End If
            ElseIf tcGroup.Type = Type_DynamiqueList.MacroOLE_DB Then
                Dim i As Integer = 0
                ' OLE DB groups: restore the link, the query type index and the ODBC fields,
                ' collapse the file panel, and pair the saved queries with variables by position.
                formAddGroup.swfrbTypeOleDB.Checked = True
                formAddGroup.swftbLinkOleDB.Text = tcGroup.PathName
                formAddGroup.swfcbTypeQuery.SelectedIndex = tcGroup.TypeQuery
                formAddGroup.swfcbLstODBC.Text = tcGroup.sConnectorODBC
                formAddGroup.swftbUserODBC.Text = tcGroup.sUserODBC
                formAddGroup.swftbPassWordODBC.Text = tcGroup.sPassWordODBC

                formAddGroup.swfupFile.Expand = False
                VarListListe = tcGroup.QueryOledb.Split(";"c)
                VarList = tcGroup.Var.Split(";"c)
                For Each it_var As String In VarListListe
                    ' A query with no variable at the same index is skipped, so if the query list
                    ' is longer than the variable list, the extra queries do not appear in the
                    ' view.
                    If VarList.Count > i Then
                        Dim Itemlistview As New System.Windows.Forms.ListViewItem
                        Itemlistview = formAddGroup.swflvQuery.Items.Add(it_var)
                        Itemlistview.SubItems.Add(VarList(i))
                    End If
                    i = i + 1
                Next
            End If

            Dim ToolTip_TGen As New System.Windows.Forms.ToolTip()
            ToolTip_TGen.SetToolTip(formAddGroup.swfcbLstODBC, standard.mcmyCAD.Traduction2("DynamicList.msg043", "", "", "", "", "", ""))

            formAddGroup.Refresh()

            ' Mirrors the NewGroup handler: the edited fields are read into a fresh
            ' DynamicListGroup that replaces the serialized setting.
            AddHandler formAddGroup.OK_Button.Click,
                    Sub(s As Object, e As EventArgs)
                        If formAddGroup.DialogResult = DialogResult.OK Then
                            wordingGroup = formAddGroup.swftbWording.Text

                            If formAddGroup.swfrbTypeText.Checked = True Then
                                typeList = Type_DynamiqueList.Macro_S
                                linkList = formAddGroup.swftbLinkText.Text

                                For Each dg_row As DataGridViewRow In formAddGroup.swfdvgComboFile.Rows
                                    ' Same "variable=value=bool=bool=bool" format that the parsing
                                    ' above reads back.
                                    linkListListe = linkListListe & dg_row.Cells(1).Value & "=" & dg_row.Cells(2).Value & "=" &
                                        CType(dg_row.Cells(3).Value, Boolean) & "=" &
                                        CType(dg_row.Cells(4).Value, Boolean) & "=" &
                                        CType(dg_row.Cells(5).Value, Boolean) & ";"
                                Next
                                ' Needs at least one grid row, as in NewGroup.
                                linkListListe = Left(linkListListe, Len(linkListListe) - 1)
                            ElseIf formAddGroup.swfrbTypeOleDB.Checked = True Then
                                typeList = Type_DynamiqueList.MacroOLE_DB
                                tQuery = formAddGroup.swfcbTypeQuery.SelectedIndex
                                linkList = formAddGroup.swftbLinkOleDB.Text

                                Select Case tQuery
                                    ' Query type index 2 builds the DSN connection string and
                                    ' replaces the typed OLE DB link.
                                    Case 2
                                        linkList = "DSN=" & formAddGroup.swfcbLstODBC.Text & ";Uid=" & formAddGroup.swftbUserODBC.Text & ";Pwd=" & formAddGroup.swftbPassWordODBC.Text & ";"
                                End Select
                                For Each it_Lv As System.Windows.Forms.ListViewItem In formAddGroup.swflvQuery.Items
                                    Query = Query & it_Lv.Text & ";"
                                    linkListListe = linkListListe & it_Lv.SubItems.Item(1).Text & ";"
                                Next

                                Query = Left(Query, Len(Query) - 1)
                                linkListListe = Left(linkListListe, Len(linkListListe) - 1)
                            End If


                            ' wordingGroup was read at the start of the handler; every other field
                            ' is taken straight from the dialog.
                            Dim tcGroupModify = New DynamicListGroup(formAddGroup.swftbName.Text, wordingGroup, formAddGroup.swftbDescription.Text, typeList, linkList, Query, linkListListe, formAddGroup.swftxtSeparator.Text, formAddGroup.swfcbList.Checked, formAddGroup.swftxtSeparatorList.Text, tQuery, formAddGroup.swfcbLstODBC.Text, formAddGroup.swftbUserODBC.Text, formAddGroup.swftbPassWordODBC.Text)
                            action.Name = formAddGroup.swftbName.Text 'IMPORTANT: to put the same name.
                            action.SerializedActionSetting = CardActions.Shared.SerializeObject(tcGroupModify)
                            formAddGroup.Close()
                        End If
                    End Sub
            Return formAddGroup
        Catch ex As Exception
            ' Logs under the handler name, and the function then yields Nothing.
            standard.myCAD_WriteInLog("Error in swftsModifyGroup_Click")
            standard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function

End Class
