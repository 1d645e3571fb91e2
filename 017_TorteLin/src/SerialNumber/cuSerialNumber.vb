' Provides the editor for the serial-number entries of a task configuration. Each entry is a
' ListView row with four columns: name, format, save variable and configuration. The row's Tag
' holds the matching clSerialNumber object. loadData builds the rows from SerialNumber_lst, and
' storeData writes the Tags back to that list in display order. Between those two calls, add,
' modify, paste, delete and move change only the rows and their Tags. loadData must run first,
' because it sets myPDMStandard and the Shared edmVault that nearly every other method uses.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace SerialNumber
Class cuSerialNumber
    ''' <summary>
    ''' Set only by loadData and used for translations, dialogs and logging; until loadData runs it
    ''' is Nothing and most handlers would fail.
    ''' </summary>
    Dim myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Shared, so every instance of this control uses the vault passed to the most recent loadData
    ''' call; counter lookup, the edit dialog and variable-ID lookup all read it.
    ''' </summary>
    Shared edmVault As EPDM.Interop.epdm.EdmVault5
    ''' <summary>
    ''' Sets the column headers, replaces the rows with the stored entries, restores the rename
    ''' option and menu text, then shows or hides the help buttons. Any exception is shown in a
    ''' message box and logged, and rows added before the failure stay in the list.
    ''' </summary>
    Public Sub loadData(
            ByVal _edmVault As EPDM.Interop.epdm.EdmVault5,
            ByVal r_rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData),
            ByVal _myPDMStandard As myPDMStandard2013.Standard)
        myPDMStandard = _myPDMStandard
        edmVault = _edmVault
        Try
            ' Header indexes 0 to 3 must match the order in which LoadSerialNumber and
            ' AddSerialNumber add the text and three sub-items of each row.
            Me.swflvSerialNumber.Columns(0).Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg007")
            Me.swflvSerialNumber.Columns(1).Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg008")
            Me.swflvSerialNumber.Columns(2).Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg050")
            Me.swflvSerialNumber.Columns(3).Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg063")

            If r_rtcmTaskConfigMng.Configuration.SerialNumber_lst IsNot Nothing Then
                Dim lstSerialNumber = r_rtcmTaskConfigMng.Configuration.SerialNumber_lst
                ' Rows are cleared only when the stored list exists, so a configuration without a
                ' list leaves whatever rows the control already shows.
                Me.swflvSerialNumber.Items.Clear()
                If lstSerialNumber IsNot Nothing Then
                    ' Rows are added in list order, and storeData reads them back in row order, so
                    ' the stored order survives a load/store round trip unless the user moves
                    ' rows.
                    lstSerialNumber.ForEach(AddressOf Me.LoadSerialNumber)
                End If
            End If
            Me.swfcbOptionRename.Checked = r_rtcmTaskConfigMng.Configuration.SerialNumber_blRename
            ' Only Nothing triggers the translated default path; a stored empty string is kept and
            ' shown as empty.
            If r_rtcmTaskConfigMng.Configuration.SerialNumber_blRenameName Is Nothing Then
                Me.swftxtNameMenuSerial.Text = "myPDMtools\" & myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg026")
            Else
                Me.swftxtNameMenuSerial.Text = r_rtcmTaskConfigMng.Configuration.SerialNumber_blRenameName
            End If

            ' When IsInternet is False both picture boxes are hidden, and with them the only way
            ' to reach ShowHelp.
            If myPDMStandard.mcmyCAD.IsInternet = False Then
                Me.swfpbOptions.Visible = False
                Me.swfpbHelp.Visible = False
            Else
                Me.swfpbOptions.Visible = True
                Me.swfpbHelp.Visible = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            Me.myPDMStandard.myCAD_WriteInLog("SerialNumber: error in 'loadData'", False)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one row from a stored entry. The Tag receives the entry object itself, so storeData
    ''' later puts those same objects back into the configuration list.
    ''' </summary>
    Sub LoadSerialNumber(ByVal tcInfoSerialNumber As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber)
        Dim lv As New ListViewItem
        Try
            lv = swflvSerialNumber.Items.Add(tcInfoSerialNumber.Name)
            lv.ImageIndex = 0
            ' The format column shows the counter name instead of the counter ID stored in the
            ' entry; see RealoadCounterName.
            lv.SubItems.Add(RealoadCounterName(tcInfoSerialNumber.Format, tcInfoSerialNumber.CounterID))
            lv.SubItems.Add(tcInfoSerialNumber.VarSaveCounter)
            ' A missing configuration still gets an empty sub-item, so every row has four
            ' sub-items; ModifySerialNumber reads SubItems(3) and AddSerialNumber reads
            ' lv.SubItems(3) without checking.
            If tcInfoSerialNumber.Configuration IsNot Nothing Then
                lv.SubItems.Add(tcInfoSerialNumber.Configuration)
            Else
                lv.SubItems.Add("")
            End If
            ' storeData, GetFistVar, paste and the clipboard buttons all cast this Tag to
            ' clSerialNumber.
            lv.Tag = tcInfoSerialNumber
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            Me.myPDMStandard.myCAD_WriteInLog("SerialNumber: error in 'LoadSerialNumber'", False)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the format text with every "Counter#..." token rewritten to "Counter#" plus the
    ''' counter's name. With no counter ID the format is returned as is. An unknown ID shows a
    ''' warning and returns the original format. Otherwise the format is split on "|" and rebuilt.
    ''' For example, "|Counter#12|-A" gives the tokens "", "Counter#12" and "-A", which become "|",
    ''' then "|Counter#Main" for a counter named Main, then "|Counter#Main|-A".
    ''' </summary>
    Private Function RealoadCounterName(ByVal stValue As Object, ByVal stIdCounter As Object) As String
        Dim stFormat As String
        Try
            If stIdCounter = "" Then Return stValue

            ' Gets the counter collection for the shared vault from the torneLix SmartCounter
            ' library, then looks up the entry's counter by its ID.
            Dim Counters As torneLix.RD.Tools.SmartCounter.ClCounters = torneLix.RD.Tools.SmartCounter.ClCounters.GetInstance(edmVault, False)
            Dim c As torneLix.RD.Tools.SmartCounter.clTypeCounter = Nothing
            Dim FilePath As String = ""
            c = Counters.GetCounterbyId(stIdCounter)
            If c Is Nothing Then
                MessageBox.Show(stValue & vbCrLf & vbCrLf & "-> " & myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg013"), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return stValue
            Else
                '###################################################################################################################
                'Récupèrer le save dans le cadre des tâches
                '###################################################################################################################
                For Each sttemp As String In CType(stValue.split("|"), String())
                    ' An empty token, from a leading, doubled or trailing "|", adds a separator,
                    ' so "A||B" is rebuilt as "A||B" and "X|" as "X|".
                    If sttemp = "" Then
                        FilePath &= "|"
                    Else
                        ' The prefix test ignores case, but the replacement always writes
                        ' "Counter#" with this exact casing.
                        If sttemp.ToLower().StartsWith("Counter#".ToLower()) Then
                            sttemp = "Counter#" & c.Name
                        End If
                        ' The first non-empty token is appended without a separator; when FilePath
                        ' is just "|", the separator was already added by an empty token before
                        ' it.
                        If FilePath = "" Or FilePath = "|" Then
                            FilePath &= sttemp
                        Else
                            FilePath &= "|" & sttemp
                        End If
                    End If
                Next
                stFormat = FilePath
            End If

        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            Me.myPDMStandard.myCAD_WriteInLog("SerialNumber: error in 'RealoadCounterName'", False)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return stFormat

    End Function
    ''' <summary>
    ''' Used by callers to learn how many serial-number entries are currently defined, including
    ''' unsaved edits.
    ''' </summary>
    Public Function GetSerialNumberCount() As Integer
        Return swflvSerialNumber.Items.Count
    End Function
    ''' <summary>
    ''' Returns the serial variable of the first row in display order, so moving rows changes the
    ''' result. It returns Nothing when there are no rows and "" if the first Tag cannot be read as
    ''' a clSerialNumber.
    ''' </summary>
    Public Function GetFistVar() As String
        Try
            If swflvSerialNumber.Items.Count = 0 Then Return Nothing
            Return CType(swflvSerialNumber.Items(0).Tag, myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber).stUpdateVarSerial
        Catch ex As Exception
            Return ""
        End Try
    End Function
    '###################################################################################################################
    'Mise en place de la sauvegarde
    '###################################################################################################################

    Public Function storeData(ByRef r_rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal myPDMStandard As myPDMStandard2013.Standard) As Boolean
        Try
            If swflvSerialNumber IsNot Nothing Then
                If r_rtcmTaskConfigMng.Configuration.SerialNumber_lst Is Nothing Then
                    r_rtcmTaskConfigMng.Configuration.SerialNumber_lst = New List(Of myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber)
                End If
                ' The list is emptied and refilled from the rows, so deleted rows disappear from
                ' the stored list and the row order becomes the stored order.
                r_rtcmTaskConfigMng.Configuration.SerialNumber_lst.Clear()
                For Each lv As ListViewItem In Me.swflvSerialNumber.Items
                    r_rtcmTaskConfigMng.Configuration.SerialNumber_lst.Add(CType(lv.Tag, myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber))
                Next

            End If

            r_rtcmTaskConfigMng.Configuration.SerialNumber_blRename = swfcbOptionRename.Checked
            r_rtcmTaskConfigMng.Configuration.SerialNumber_blRenameName = swftxtNameMenuSerial.Text

            ' Only whether any entry has blForceUpdate set matters; Find stops at the first one.
            If r_rtcmTaskConfigMng.Configuration.SerialNumber_lst.Count > 0 Then
                Dim ilst = r_rtcmTaskConfigMng.Configuration.SerialNumber_lst.Find(Function(ByVal m1 As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber)
                                                                                       Return m1.blForceUpdate
                                                                                   End Function)
                If ilst IsNot Nothing Then
                    ' Forced update needs a working SQL connection, so the general SQL user and
                    ' password from the same configuration are checked against the vault before
                    ' saving.
                    If (myPDMStandard.mcPdm.IsValideConnectionSQL(r_rtcmTaskConfigMng.Configuration.General_UserSQL, r_rtcmTaskConfigMng.Configuration.General_SQLPassWord, edmVault) = False) Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg048"), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            End If
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            myPDMStandard.myCAD_WriteInLog("SerialNumber: error in 'storeData'", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function
    '###################################################################################################################
    'Supprimer un numéro de série
    '###################################################################################################################

    Private Sub swftsDeleteSerialNumber_Click(sender As Object, e As EventArgs) Handles swftsDeleteSerialNumber.Click, swftsmDelete.Click
        DeleteSerialNumber()
    End Sub

    '###################################################################################################################
    'Ajouter un numéro de série
    '###################################################################################################################

    Private Sub swftsAddSerialNumber_Click(sender As Object, e As EventArgs) Handles swftsAddSerialNumber.Click, swftsmAdd.Click
        AddSerialNumber()
    End Sub

    ''' <summary>
    ''' Only disables when the selection becomes empty; MouseClick, the move buttons and
    ''' SelectedIndexChanged do the enabling.
    ''' </summary>
    Private Sub swflvSerialNumber_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles swflvSerialNumber.ItemSelectionChanged
        If swflvSerialNumber.SelectedItems.Count = 0 Then
            swftsModifySerialNumber.Enabled = False
            swftsDeleteSerialNumber.Enabled = False
            swftsmModify.Enabled = False
            swftsmDelete.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' In-control copy buffer holding a clone of a row; it stays set until the next copy, and paste
    ''' is enabled only while it is not Nothing.
    ''' </summary>
    Dim CopyListView As ListViewItem
    Private Sub swftsmCopy_Click(sender As Object, e As EventArgs) Handles swftsmCopy.Click
        ' Copies only the first selected row, even when several are selected.
        CopyListView = swflvSerialNumber.SelectedItems(0).Clone
    End Sub
    ''' <summary>
    ''' Adds a fresh clone of the buffered row, so the same copy can be pasted many times. It
    ''' renames the row to the translated default name and gives its entry command IDs after the
    ''' existing rows. The buffer's own text is also changed to that default name.
    ''' </summary>
    Private Sub swftsmPaste_Click(sender As Object, e As EventArgs) Handles swftsmPaste.Click
        If CopyListView IsNot Nothing Then
            CopyListView.Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg001")
            Dim lvi As ListViewItem = swflvSerialNumber.Items.Add(CopyListView.Clone)
            Dim tcSerialNumber As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber = lvi.Tag
            ' The new row is already in the list when Count is read, so with three rows after the
            ' add IdCmd is 50 + 3*2 = 56 and IdCmdChild is 57.
            If swflvSerialNumber.Items.Count = 0 Then
                tcSerialNumber.IdCmd = 50
                tcSerialNumber.IdCmdChild = 51
            Else
                tcSerialNumber.IdCmd = 50 + swflvSerialNumber.Items.Count * 2
                tcSerialNumber.IdCmdChild = tcSerialNumber.IdCmd + 1
            End If
            tcSerialNumber.Name = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg001")
            lvi.Tag = tcSerialNumber
        End If

    End Sub

    ''' <summary>
    ''' Recomputed each time the menu opens. The copy and clipboard items need a selected row, and
    ''' paste needs a buffered row.
    ''' </summary>
    Private Sub ContextMenuStripSerialNumber_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStripSerialNumber.Opening
        If swflvSerialNumber.SelectedItems.Count = 0 Then
            swftsmCopy.Enabled = False
            CopyButtonForce.Enabled = False
            CopyButtonUpdate.Enabled = False
        Else
            swftsmCopy.Enabled = True
            CopyButtonForce.Enabled = True
            CopyButtonUpdate.Enabled = True
        End If

        If CopyListView Is Nothing Then
            swftsmPaste.Enabled = False
        Else
            swftsmPaste.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the list. Delete asks for confirmation like the menu does, Ctrl+A
    ''' selects every row, Ctrl+C fills the copy buffer, and Ctrl+V reuses the paste handler, which
    ''' ignores its arguments.
    ''' </summary>
    Private Sub swflvSerialNumber_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvSerialNumber.KeyDown

        Select Case e.KeyCode
            Case Keys.Delete
                DeleteSerialNumber()
            Case Keys.A
                If e.Control Then
                    For Each lv As ListViewItem In swflvSerialNumber.Items
                        lv.Selected = True
                    Next
                End If
            Case Keys.C
                If e.Control Then
                    If swflvSerialNumber.SelectedItems.Count = 0 Then Exit Sub
                    CopyListView = swflvSerialNumber.SelectedItems(0).Clone

                End If
            Case Keys.V
                If e.Control Then
                    swftsmPaste_Click(Nothing, Nothing)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A left click enables only the toolbar modify and delete buttons; a right click also enables
    ''' the context-menu items, before the menu's Opening handler runs.
    ''' </summary>
    Private Sub swflvSerialNumber_MouseClick(sender As Object, e As MouseEventArgs) Handles swflvSerialNumber.MouseClick
        Dim lvi As ListViewItem
        lvi = swflvSerialNumber.SelectedItems(0)
        If e.Button = MouseButtons.Left Then
            swftsModifySerialNumber.Enabled = True
            swftsDeleteSerialNumber.Enabled = True
        End If
        If e.Button = MouseButtons.Right Then
            swftsModifySerialNumber.Enabled = True
            swftsmModify.Enabled = True
            swftsDeleteSerialNumber.Enabled = True
            swftsmDelete.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Asks once for all selected rows, then removes them. The message uses the names joined with
    ''' ", ", trailing separator included; for rows A and B that is "A, B, ". Removal runs from the
    ''' last selected index down to 0, because each Remove shrinks SelectedItems and forward
    ''' indexing would skip rows.
    ''' </summary>
    Private Sub DeleteSerialNumber()
        Dim stName As String = ""
        If swflvSerialNumber.SelectedItems.Count <> 0 Then
            For Each lvi As ListViewItem In swflvSerialNumber.SelectedItems
                stName &= lvi.Text & ", "
            Next
            If MessageBox.Show(String.Format(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg002"), stName), "SerialNumber", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If swflvSerialNumber.SelectedItems.Count <> 0 Then
                    For i As Integer = swflvSerialNumber.SelectedItems.Count - 1 To 0 Step -1
                        swflvSerialNumber.SelectedItems(i).Remove()
                    Next
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Passes the existing row names to a swffSerialNumber dialog, pre-filled with translated
    ''' default menu paths. On OK it adds a row with four sub-items and attaches a new
    ''' clSerialNumber built from the dialog. On Cancel nothing changes. Exceptions are only logged.
    ''' </summary>
    Private Sub AddSerialNumber()
        Dim tcCommand As myPDMStandard2013.myPDMtools.TaskConfigData.SerialNumberConfiguration
        Try
            Dim lv As New ListViewItem

            Dim lstNameSerialnumber As New List(Of String)
            For Each lvi As ListViewItem In swflvSerialNumber.Items
                lstNameSerialnumber.Add(lvi.Text)
            Next

            Dim ffFolerFilter As New swffSerialNumber(lstNameSerialnumber, myPDMStandard, edmVault)
            myPDMStandard.mcmyCAD.TraductionsForm(ffFolerFilter, ffFolerFilter)
            ffFolerFilter.UcConcatFileName1.loadData(edmVault, myPDMStandard.iLanguage)
            ffFolerFilter.swftbMenuRenameFiles.Text = "myPDMtools\" & myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg026")
            ffFolerFilter.swftbMenuRenameChilds.Text = "myPDMtools\" & myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg031")

            If ffFolerFilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                lv = Me.swflvSerialNumber.Items.Add(ffFolerFilter.swftbName.Text)
                lv.ImageIndex = 0
                'Col 2
                lv.SubItems.Add(ffFolerFilter.UcConcatFileName1.TextValue)
                'Col 3
                If ffFolerFilter.swfcbSave.Checked Then
                    lv.SubItems.Add(ffFolerFilter.swfcbVarSave.Text)
                Else
                    lv.SubItems.Add("")
                End If
                'Col 4
                If ffFolerFilter.swfrbFirst.Checked Then
                    lv.SubItems.Add("")
                    tcCommand = 0
                ElseIf ffFolerFilter.swfrbConfigName.Checked Then
                    lv.SubItems.Add(ffFolerFilter.swftbConfig.Text)
                    tcCommand = 1
                Else
                    lv.SubItems.Add("")
                    tcCommand = 2
                End If
                ' Command IDs start at 50 in steps of two, with the child ID one above the main
                ' ID. Count already includes the new row, so the first row added to an empty list
                ' gets 52 and 53.
                Dim idcmd1 = 0
                Dim idcmd2 = 0
                If swflvSerialNumber.Items.Count = 0 Then
                    idcmd1 = 50
                    idcmd2 = 51
                Else
                    idcmd1 = 50 + swflvSerialNumber.Items.Count * 2
                    idcmd2 = idcmd1 + 1

                End If

                ' The configuration argument comes from the row's fourth column, which is empty
                ' unless the named-configuration option was chosen.
                Dim tcSerialNumber As New myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber(ffFolerFilter.swftbName.Text, ffFolerFilter.UcConcatFileName1.TextValueWithIDCounter, ffFolerFilter.UcConcatFileName1.IDCounter, ffFolerFilter.swfcbSerialVar.Text,
                                                                                       ffFolerFilter.swfcbVarSave.Text, ffFolerFilter.swfcbUpdateVar.Checked, lv.SubItems(3).Text,
                                                                                       ffFolerFilter.swfcbAddMenuRenameFiles.Checked, ffFolerFilter.swftbMenuRenameFiles.Text,
                                                                                       ffFolerFilter.swfcbAddMenuRenameChilds.Checked, ffFolerFilter.swftbMenuRenameChilds.Text, ffFolerFilter.swfcbConfirm.Checked,
                                                                                       ffFolerFilter.swfcbRecurcive.Checked, ffFolerFilter.swfcbForceUpdate.Checked, idcmd1, idcmd2, tcCommand) With {.RenameDrawSameSerial = ffFolerFilter.swfcbDrawSame3D.Checked}
                tcSerialNumber.IsCheckedExtention = ffFolerFilter.swfcbExtention.Checked
                tcSerialNumber.ListExtention = ffFolerFilter.swftxtExtention.Text
                tcSerialNumber.blUpdateRename = ffFolerFilter.swfcbUpdateRename.Checked

                tcSerialNumber.blFilterVar = ffFolerFilter.swfcbVarFilter.Checked
                tcSerialNumber.FilterVarName = ffFolerFilter.swfcbVarFilterName.Text
                tcSerialNumber.FilterVarValue = ffFolerFilter.swfcbVarFilterValue.Text
                tcSerialNumber.NoStartToCheckin = ffFolerFilter.swfcbNoExecute.Checked
                tcSerialNumber.NewCounterforEachConfiguration = ffFolerFilter.swfcbTakeNumberAllConfig.Checked

                ' The vault is used as its variable manager to resolve the chosen variable names
                ' to IDs; an ID is stored only when the name resolves, otherwise the entry keeps
                ' its default ID.
                Dim vm As EPDM.Interop.epdm.IEdmVariableMgr7 = edmVault
                Dim v As EPDM.Interop.epdm.IEdmVariable5
                Dim vs As EPDM.Interop.epdm.IEdmVariable5
                v = vm.GetVariable(ffFolerFilter.swfcbVarSave.Text)
                vs = vm.GetVariable(ffFolerFilter.swfcbSerialVar.Text)
                If vs IsNot Nothing Then tcSerialNumber.VarSerialNumberID = vs.ID
                If v IsNot Nothing Then tcSerialNumber.VarSaveCounterID = v.ID
                lv.Tag = tcSerialNumber
            End If
        Catch ex As Exception
            Me.myPDMStandard.myCAD_WriteInLog("SerialNumber: error in 'AddSerialNumber'", False)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' The toolbar button and the context-menu item share this handler.
    ''' </summary>
    Private Sub swftsModifySerialNumber_Click(sender As Object, e As EventArgs) Handles swftsModifySerialNumber.Click, swftsmModify.Click
        ModifySerialNumber()
    End Sub

    ''' <summary>
    ''' Edits the single selected row in the same dialog, pre-filled from the row's Tag and
    ''' sub-items. On OK it rewrites the row text and replaces the Tag with a new clSerialNumber
    ''' that keeps the old command IDs. With no selection, SelectedItems(0) throws and the exception
    ''' is only logged.
    ''' </summary>
    Private Sub ModifySerialNumber()
        Dim tcCommand As myPDMStandard2013.myPDMtools.TaskConfigData.SerialNumberConfiguration
        Try
            If swflvSerialNumber.SelectedItems.Count > 1 Then
                ' With several rows selected a warning is shown; OK is the only button, so the
                ' method always exits here in that case.
                If MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg003"), "SerialNumber", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then Exit Sub
            End If

            'Récupère la liste des noms
            Dim lstNameSerialnumber As New List(Of String)
            For Each lvi As ListViewItem In swflvSerialNumber.Items
                ' The list handed to the dialog holds the other rows' names in lower case; the
                ' edited row is left out by a case-insensitive name match.
                If lvi.Text.ToLower <> swflvSerialNumber.SelectedItems(0).Text.ToLower Then
                    lstNameSerialnumber.Add(lvi.Text.ToLower)
                End If
            Next

            Dim ffFolerFilter As New swffSerialNumber(lstNameSerialnumber, myPDMStandard, edmVault)
            Dim lvl As New ListViewItem

            myPDMStandard.mcmyCAD.TraductionsForm(ffFolerFilter, ffFolerFilter)
            ffFolerFilter.Text = myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg004") & swflvSerialNumber.SelectedItems(0).Text

            ffFolerFilter.UcConcatFileName1.loadData(edmVault, myPDMStandard.iLanguage)
            lvl = swflvSerialNumber.SelectedItems(0)
            Dim classSerialnames As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber = CType(lvl.Tag, myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber)
            ffFolerFilter.swftbName.Text = classSerialnames.Name
            ffFolerFilter.UcConcatFileName1.TextValue = classSerialnames.Format

            ffFolerFilter.swfcbSerialVar.Text = classSerialnames.stUpdateVarSerial
            ffFolerFilter.swfcbUpdateRename.Checked = classSerialnames.blUpdateRename

            ffFolerFilter.swfcbVarFilter.Checked = classSerialnames.blFilterVar
            ffFolerFilter.swfcbVarFilterName.Text = classSerialnames.FilterVarName
            ffFolerFilter.swfcbVarFilterValue.Text = classSerialnames.FilterVarValue
            ' The format column shows the counter name, so the counter ID is taken from the Tag
            ' and placed on the dialog's counter control as "|Counter#<id>|".
            If lvl.SubItems(1).Text.Contains("Counter") Then
                Dim counterControl As Control = ffFolerFilter.UcConcatFileName1.UcConcatValue.CounterControl
                If counterControl IsNot Nothing Then
                    counterControl.Tag = "|Counter#" & classSerialnames.CounterID & "|"
                End If
            End If

            ' The save-variable option is restored from the third column; a non-empty value means
            ' the option was on.
            If lvl.SubItems(2).Text <> "" Then
                ffFolerFilter.swfcbSave.Checked = True
                ffFolerFilter.swfcbVarSave.Text = lvl.SubItems(2).Text
            Else
                ffFolerFilter.swfcbSave.Checked = False
                ffFolerFilter.swfcbVarSave.Text = ""
            End If
            If classSerialnames.blUpdateVarSerial Then
                ffFolerFilter.swfcbUpdateVar.Checked = classSerialnames.blUpdateVarSerial
            Else
                ffFolerFilter.swfcbUpdateVar.Checked = False
            End If
            ' Only the specific choice restores the configuration name, and only the all choice
            ' enables the per-configuration counter checkbox.
            Select Case classSerialnames.sConfigurationOption
                Case myPDMStandard2013.myPDMtools.TaskConfigData.SerialNumberConfiguration.first
                    ffFolerFilter.swfrbFirst.Checked = True
                    ffFolerFilter.swfrbConfigName.Checked = False
                    ffFolerFilter.swfrbAllConfig.Checked = False
                Case myPDMStandard2013.myPDMtools.TaskConfigData.SerialNumberConfiguration.specific
                    ffFolerFilter.swfrbFirst.Checked = False
                    ffFolerFilter.swfrbConfigName.Checked = True
                    ffFolerFilter.swfrbAllConfig.Checked = False
                    ffFolerFilter.swftbConfig.Text = classSerialnames.Configuration
                Case myPDMStandard2013.myPDMtools.TaskConfigData.SerialNumberConfiguration.all
                    ffFolerFilter.swfrbFirst.Checked = False
                    ffFolerFilter.swfrbConfigName.Checked = False
                    ffFolerFilter.swfrbAllConfig.Checked = True
                    ffFolerFilter.swfcbTakeNumberAllConfig.Enabled = True
            End Select

            If classSerialnames.blAddMenuRenameFiles Then
                ffFolerFilter.swfcbAddMenuRenameFiles.Checked = classSerialnames.blAddMenuRenameFiles
            Else
                ffFolerFilter.swfcbAddMenuRenameFiles.Checked = False
            End If
            ' In VB a string compared with Nothing treats Nothing as "", so an empty stored menu
            ' text also gets the default, which is the translated path followed directly by the
            ' entry name.
            If classSerialnames.stAddMenuRenameFiles <> Nothing Then
                ffFolerFilter.swftbMenuRenameFiles.Text = classSerialnames.stAddMenuRenameFiles
            Else
                ffFolerFilter.swftbMenuRenameFiles.Text = "myPDMtools\" & myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg026") & classSerialnames.Name
            End If

            If classSerialnames.blAddMenuRenameChilds Then
                ffFolerFilter.swfcbAddMenuRenameChilds.Checked = classSerialnames.blAddMenuRenameChilds
            Else
                ffFolerFilter.swfcbAddMenuRenameChilds.Checked = False
            End If
            If classSerialnames.stAddMenuRenameChilds <> Nothing Then
                ffFolerFilter.swftbMenuRenameChilds.Text = classSerialnames.stAddMenuRenameChilds
            Else
                ffFolerFilter.swftbMenuRenameChilds.Text = "myPDMtools\" & myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg031") & classSerialnames.Name
            End If

            If classSerialnames.blConfirm Then
                ffFolerFilter.swfcbConfirm.Checked = classSerialnames.blConfirm
            Else
                ffFolerFilter.swfcbConfirm.Checked = False
            End If
            If classSerialnames.stUpdateVarSerial <> Nothing Then
                ffFolerFilter.swfcbSerialVar.Text = classSerialnames.stUpdateVarSerial
            Else
                ffFolerFilter.swfcbSerialVar.Text = ""
            End If

            If classSerialnames.blRecurcive <> Nothing Then
                ffFolerFilter.swfcbRecurcive.Checked = CBool(classSerialnames.blRecurcive)
            Else
                ffFolerFilter.swfcbRecurcive.Checked = False
            End If
            If classSerialnames.blForceUpdate <> Nothing Then
                ffFolerFilter.swfcbForceUpdate.Checked = classSerialnames.blForceUpdate
            Else
                ffFolerFilter.swfcbForceUpdate.Checked = False
            End If


            ffFolerFilter.swfcbExtention.Checked = classSerialnames.IsCheckedExtention

            If classSerialnames.ListExtention IsNot Nothing Then
                ffFolerFilter.swftxtExtention.Text = classSerialnames.ListExtention
            Else
                ffFolerFilter.swftxtExtention.Text = ""
            End If

            ffFolerFilter.swfcbDrawSame3D.Checked = classSerialnames.RenameDrawSameSerial
            ffFolerFilter.swfcbNoExecute.Checked = classSerialnames.NoStartToCheckin
            ffFolerFilter.swfcbTakeNumberAllConfig.Checked = classSerialnames.NewCounterforEachConfiguration

            If ffFolerFilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                lvl.Text = ffFolerFilter.swftbName.Text
                'Col 2
                lvl.SubItems(1).Text = ffFolerFilter.UcConcatFileName1.TextValue
                'Col 3
                If ffFolerFilter.swfcbSave.Checked Then
                    lvl.SubItems(2).Text = ffFolerFilter.swfcbVarSave.Text
                Else
                    lvl.SubItems(2).Text = ""
                End If
                'Col 4
                If ffFolerFilter.swfrbFirst.Checked Then
                    lvl.SubItems(3).Text = ""
                    tcCommand = 0
                ElseIf ffFolerFilter.swfrbConfigName.Checked Then
                    lvl.SubItems(3).Text = ffFolerFilter.swftbConfig.Text
                    tcCommand = 1
                Else
                    lvl.SubItems(3).Text = ""
                    tcCommand = 2
                End If

                ' Entries without valid IDs get new ones here. The only row gets 50/51; otherwise
                ' the IDs are the last row's IDs plus two, so a last row at 56/57 gives 58/59.
                If classSerialnames.IdCmd = Nothing Or classSerialnames.IdCmd < 50 Then
                    If swflvSerialNumber.Items.Count = 1 Then
                        classSerialnames.IdCmd = 50
                        classSerialnames.IdCmdChild = 51
                    Else
                        Dim oldclassSerialnames As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber = CType(swflvSerialNumber.Items(swflvSerialNumber.Items.Count - 1).Tag, myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber)
                        classSerialnames.IdCmd = oldclassSerialnames.IdCmd + 2
                        classSerialnames.IdCmdChild = oldclassSerialnames.IdCmdChild + 2
                    End If
                End If

                ' Unlike AddSerialNumber, the configuration argument is the dialog's configuration
                ' text box whatever option is chosen, while the fourth column is cleared for the
                ' first and all options.
                Dim n As New myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber(ffFolerFilter.swftbName.Text, ffFolerFilter.UcConcatFileName1.TextValueWithIDCounter, ffFolerFilter.UcConcatFileName1.IDCounter, ffFolerFilter.swfcbSerialVar.Text,
                                                                                   ffFolerFilter.swfcbVarSave.Text, ffFolerFilter.swfcbUpdateVar.Checked, ffFolerFilter.swftbConfig.Text,
                                                                                   ffFolerFilter.swfcbAddMenuRenameFiles.Checked, ffFolerFilter.swftbMenuRenameFiles.Text,
                                                                                   ffFolerFilter.swfcbAddMenuRenameChilds.Checked, ffFolerFilter.swftbMenuRenameChilds.Text, ffFolerFilter.swfcbConfirm.Checked,
                                                                                   ffFolerFilter.swfcbRecurcive.Checked, ffFolerFilter.swfcbForceUpdate.Checked, classSerialnames.IdCmd, classSerialnames.IdCmdChild, tcCommand) With {.RenameDrawSameSerial = ffFolerFilter.swfcbDrawSame3D.Checked}
                n.blUpdateRename = ffFolerFilter.swfcbUpdateRename.Checked
                n.IsCheckedExtention = ffFolerFilter.swfcbExtention.Checked
                n.ListExtention = ffFolerFilter.swftxtExtention.Text

                n.blFilterVar = ffFolerFilter.swfcbVarFilter.Checked
                n.FilterVarName = ffFolerFilter.swfcbVarFilterName.Text
                n.FilterVarValue = ffFolerFilter.swfcbVarFilterValue.Text
                n.NoStartToCheckin = ffFolerFilter.swfcbNoExecute.Checked
                n.NewCounterforEachConfiguration = ffFolerFilter.swfcbTakeNumberAllConfig.Checked

                Dim v As EPDM.Interop.epdm.IEdmVariable5
                Dim vs As EPDM.Interop.epdm.IEdmVariable5
                Dim vm As EPDM.Interop.epdm.IEdmVariableMgr7 = edmVault
                v = vm.GetVariable(ffFolerFilter.swfcbVarSave.Text)
                vs = vm.GetVariable(ffFolerFilter.swfcbSerialVar.Text)
                If vs IsNot Nothing Then n.VarSerialNumberID = vs.ID
                If v IsNot Nothing Then n.VarSaveCounterID = v.ID

                ' The new object replaces the Tag, so storeData writes it, not the object that
                ' loadData placed there.
                lvl.Tag = n
            End If
        Catch ex As Exception
            Me.myPDMStandard.myCAD_WriteInLog("SerialNumber: error in 'ModifySerialNumber'", False)
            Me.myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected row up one place by removing it and inserting it at its old index minus
    ''' one; this changes the stored order and what GetFistVar returns. It requires a selection, and
    ''' SelectedIndexChanged disables the button when there is none.
    ''' </summary>
    Private Sub btnUpItem_Click(sender As Object, e As EventArgs) Handles btnUpItem.Click
        Dim lv As ListViewItem = swflvSerialNumber.SelectedItems(0)
        Dim iItem As Integer

        If Not lv Is Nothing Then
            iItem = lv.Index
            If iItem > 0 Then
                swflvSerialNumber.Items.Remove(lv)
                swflvSerialNumber.Items.Insert(iItem - 1, lv)
            End If
        End If
        swftsModifySerialNumber.Enabled = True
        swftsDeleteSerialNumber.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves the selected row down one place in the same way, only when it is not already last.
    ''' </summary>
    Private Sub BtnDownItem_Click(sender As Object, e As EventArgs) Handles BtnDownItem.Click
        Dim lv As ListViewItem = swflvSerialNumber.SelectedItems(0)
        Dim iItem As Integer

        If Not lv Is Nothing Then
            iItem = lv.Index
            If iItem < swflvSerialNumber.Items.Count - 1 Then
                swflvSerialNumber.Items.Remove(lv)
                swflvSerialNumber.Items.Insert(iItem + 1, lv)
            End If
        End If
        swftsModifySerialNumber.Enabled = True
        swftsDeleteSerialNumber.Enabled = True
    End Sub

    Private Sub swflvSerialNumber_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles swflvSerialNumber.MouseDoubleClick
        ModifySerialNumber()
    End Sub

    Private Sub SerialNumber_UserPanel1_Paint(sender As Object, e As PaintEventArgs) Handles SerialNumber_UserPanel1.Paint

    End Sub

    ''' <summary>
    ''' Keeps the move buttons consistent with the selection: the first row cannot move up and the
    ''' last cannot move down. A list with a single selected row disables both, because index 0 is
    ''' also the last index.
    ''' </summary>
    Private Sub swflvSerialNumber_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvSerialNumber.SelectedIndexChanged
        Try
            If swflvSerialNumber.SelectedItems.Count = 0 Then
                btnUpItem.Enabled = False
                BtnDownItem.Enabled = False
            Else
                btnUpItem.Enabled = True
                BtnDownItem.Enabled = True
                If swflvSerialNumber.SelectedItems(0).Index = 0 Then
                    btnUpItem.Enabled = False
                End If
                If swflvSerialNumber.SelectedItems(0).Index = swflvSerialNumber.Items.Count - 1 Then
                    BtnDownItem.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Both picture boxes share this handler; the clicked control's Tag, read late-bound, is passed
    ''' to ShowHelp.
    ''' </summary>
    Private Sub swfpbOptions_Click(sender As Object, e As EventArgs) Handles swfpbOptions.Click, swfpbHelp.Click
        myPDMStandard.mcmyCAD.ShowHelp(sender.tag)
    End Sub

    ''' <summary>
    ''' Puts "SerialNumber.Increment." followed by the entry name on the system clipboard, only when
    ''' exactly one row is selected.
    ''' </summary>
    Private Sub CopyButtonForce_Click(sender As Object, e As EventArgs) Handles CopyButtonForce.Click
        If Me.swflvSerialNumber.SelectedItems.Count = 1 Then
            Dim lvi As ListViewItem = Me.swflvSerialNumber.SelectedItems(0)
            Dim n As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber = lvi.Tag
            Clipboard.SetText("SerialNumber.Increment." & n.Name)
        End If
    End Sub


    ''' <summary>
    ''' Same as the increment button but with the "SerialNumber.Update." prefix.
    ''' </summary>
    Private Sub CopyButtonUpdate_Click(sender As Object, e As EventArgs) Handles CopyButtonUpdate.Click
        If Me.swflvSerialNumber.SelectedItems.Count = 1 Then
            Dim lvi As ListViewItem = Me.swflvSerialNumber.SelectedItems(0)
            Dim n As myPDMStandard2013.myPDMtools.TaskConfigData.clSerialNumber = lvi.Tag
            Clipboard.SetText("SerialNumber.Update." & n.Name)

        End If
    End Sub

    Private Sub cuSerialNumber_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
End Namespace
