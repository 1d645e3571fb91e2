' A Windows Forms dialog that edits a task list's context-menu settings and its customizable
' column list, both held in a task configuration object. LoadData must run first: it keeps the
' vault and standard, translates the form, and fills the checkboxes, text box and list view from
' the configuration. Each list-view row is one column with its name, value and size; a non-empty
' Tag marks a protected column that cannot be deleted and whose name and variable cannot be
' edited. The add and edit buttons go through the ufAddVarAndname dialog, and the up and down
' buttons reorder rows. StoreData reloads the stored options from the vault, overwrites these two
' settings with what the form shows, serializes them and saves them back.
Imports EPDM.Interop.epdm

Public Class swfShowListOptions

    ''' <summary>
    ''' Set only in LoadData, so the add, edit and StoreData paths need LoadData to have run first.
    ''' </summary>
    Private _Vault As IEdmVault11
    Private _myStandard As myPDMStandard2013.Standard


    Private _NameList As String
    Public Property NameList As String
        Get
            Return _NameList
        End Get
        Set(value As String)
            _NameList = value
        End Set
    End Property

    Private Sub swfShowListOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Sub LoadData(ByVal v_riedmVault As IEdmVault11, ByRef r_rtcmTaskGeneral As myPDMStandard2013.myPDMTools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMTools.TaskConfigData), ByVal ePDMGStandard As myPDMStandard2013.Standard)  ''
        _Vault = v_riedmVault
        _myStandard = ePDMGStandard

        ePDMGStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

        Dim lm_ListMenu = r_rtcmTaskGeneral.Configuration.TaskList_ContextMenu

        ' With no saved menu, the name falls back to "Show lists" and the menu is unchecked; the
        ' allow-delete box keeps its designer value.
        If lm_ListMenu IsNot Nothing Then
            swftContextMenuName.Text = lm_ListMenu.NameContextMenu
            swfcbAddContextMenu.Checked = lm_ListMenu.CheckMenu
            swfcbAllowDeleted.Checked = lm_ListMenu.AllowDelete
        Else
            swftContextMenuName.Text = "Show lists"
            swfcbAddContextMenu.Checked = False
        End If

        ' Rows are added in stored order, and StoreData writes them back in list-view order, so
        ' the order on screen is the order saved.
        For Each li_ColunmInfo As myPDMStandard2013.myPDMTools.ColunmInfo In r_rtcmTaskGeneral.Configuration.GetTaskList_CustomizeColunm()
            ' An empty Tag means a user-added column: its name is shown as stored, with image 1,
            ' and Tag "" keeps it deletable and fully editable.
            If String.IsNullOrEmpty(li_ColunmInfo.Tag) Then
                With swflvColunmList.Items.Add(li_ColunmInfo.Name, 1)
                    .SubItems.Add(li_ColunmInfo.Value)
                    .SubItems.Add(li_ColunmInfo.Size)
                    .Tag = ""
                End With
            Else
                ' A tagged column shows the translation of its Tag as its name, with image 0.
                ' StoreData later saves that translated text as Name.
                With swflvColunmList.Items.Add(_myStandard.mcmyCAD.Traduction(li_ColunmInfo.Tag, "", "", "", "", ""), 0)
                    .SubItems.Add(li_ColunmInfo.Value)
                    .SubItems.Add(li_ColunmInfo.Size)
                    .Tag = li_ColunmInfo.Tag
                End With
            End If
        Next
        ' This mirrors the CheckedChanged handler, because that event is not raised when Checked
        ' is set to the value it already has, for example False to False.
        swfcbAllowDeleted.Enabled = swfcbAddContextMenu.Checked
        swftContextMenuName.Enabled = swfcbAddContextMenu.Checked
        ' Delete stays disabled until the selection holds an untagged row (see
        ' ItemSelectionChanged).
        swftsbDelete.Enabled = False
    End Sub

    Public Sub StoreData(ByRef r_rtcmTaskGeneral As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMTools.TaskConfigData))
        ' The passed-in object is replaced by a fresh load from the vault. Stored settings this
        ' form does not touch are kept, and only the menu and columns are overwritten.
        r_rtcmTaskGeneral = myPDMStandard2013.OptionsmPDMtools.LoadmyPDMtoolsOptions(_Vault, "2025")

        Dim lm_ListMenu = New myPDMStandard2013.myPDMTools.ListMenu
        lm_ListMenu.CheckMenu = swfcbAddContextMenu.Checked
        lm_ListMenu.NameContextMenu = swftContextMenuName.Text
        lm_ListMenu.AllowDelete = swfcbAllowDeleted.Checked
        r_rtcmTaskGeneral.Configuration.TaskList_ContextMenu = lm_ListMenu

        ' The column list is rebuilt from scratch, so rows that were deleted or moved are saved as
        ' the list view now shows them.
        r_rtcmTaskGeneral.Configuration.TaskList_CustomizeColunm = New List(Of myPDMStandard2013.myPDMtools.ColunmInfo)
        For Each li_lviItem As ListViewItem In swflvColunmList.Items
            ' Size is taken as the text of the third cell, and Tag carries the protection marker
            ' through to the saved configuration.
            r_rtcmTaskGeneral.Configuration.TaskList_CustomizeColunm.Add(New myPDMStandard2013.myPDMtools.ColunmInfo() With {.Name = li_lviItem.Text,
                                                                               .Value = li_lviItem.SubItems(1).Text,
                                                                               .Size = li_lviItem.SubItems(2).Text,
                                                                               .Tag = li_lviItem.Tag})
        Next

        Dim lm_TextConfig As String = ""
        ' The configuration is first serialized into a string, which is then written to the vault
        ' under the same key that was used to load it.
        r_rtcmTaskGeneral.SaveConfigurationToConfigString(lm_TextConfig)
        myPDMStandard2013.OptionsmPDMtools.SavemyPDMtoolsOptions(_Vault, "2025", lm_TextConfig)
    End Sub

    ''' <summary>
    ''' A new column starts at size 100 and, on OK, is appended at the end as an untagged, deletable
    ''' row.
    ''' </summary>
    Private Sub swftsbAdd_Click(sender As Object, e As EventArgs) Handles swftsbAdd.Click
        Using lm_uf As New ufAddVarAndname

            _myStandard.mcmyCAD.TraductionsForm(lm_uf, lm_uf, Nothing)
            lm_uf.swfnuSize.Value = 100
            lm_uf.ucfVarInfo.loadData(_Vault, _myStandard.iLanguage)

            If lm_uf.ShowDialog = DialogResult.OK Then
                With swflvColunmList.Items.Add(lm_uf.swftName.Text, 1)
                    .SubItems.Add(lm_uf.ucfVarInfo.TextValue)
                    .SubItems.Add(lm_uf.swfnuSize.Value)
                    .Tag = ""
                End With
            End If
        End Using

    End Sub


    Private Sub swftsbDelete_Click(sender As Object, e As EventArgs) Handles swftsbDelete.Click
        For Each li As ListViewItem In swflvColunmList.SelectedItems
            ' Tagged rows in the selection are skipped silently, so a mixed selection removes only
            ' the user-added rows.
            If String.IsNullOrEmpty(li.Tag) Then
                li.Remove()
            End If
        Next
    End Sub

    Private Sub swflvColunmList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvColunmList.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Ctrl+A selects all rows, Enter opens the edit dialog, and Delete behaves like the toolbar
    ''' button. Any exception is swallowed.
    ''' </summary>
    Private Sub swflvColunmList_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvColunmList.KeyDown
        Try
            If (e.Control) Then

                Select Case e.KeyCode
                    Case Keys.A
                        For Each lvitem As ListViewItem In swflvColunmList.Items
                            lvitem.Selected = True
                        Next

                End Select
            Else
                Select Case e.KeyCode
                    Case Keys.Enter
                        ' Nothing is passed for both arguments because the double-click handler
                        ' reads neither of them.
                        Call swflvColunmList_MouseDoubleClick(Nothing, Nothing)

                    Case Keys.Delete
                        For Each li As ListViewItem In swflvColunmList.SelectedItems
                            If String.IsNullOrEmpty(li.Tag) Then
                                li.Remove()
                            End If
                        Next
                End Select
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub swflvColunmList_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles swflvColunmList.MouseDoubleClick
        ' Editing needs exactly one selected row. For a tagged row the name and variable controls
        ' are disabled, leaving only the size editable.
        If swflvColunmList.SelectedItems.Count = 1 Then
            Using lm_uf As New ufAddVarAndname
                _myStandard.mcmyCAD.TraductionsForm(lm_uf, lm_uf, Nothing)
                lm_uf.ucfVarInfo.loadData(_Vault, _myStandard.iLanguage)

                If Not String.IsNullOrEmpty(swflvColunmList.SelectedItems(0).Tag) Then
                    lm_uf.swftName.Enabled = False
                    lm_uf.ucfVarInfo.Enabled = False
                End If
                lm_uf.swftName.Text = swflvColunmList.SelectedItems(0).Text
                lm_uf.ucfVarInfo.TextValue = swflvColunmList.SelectedItems(0).SubItems(1).Text

                ' The cell text is converted implicitly to the numeric control's value, for
                ' example "100" becomes 100.
                lm_uf.swfnuSize.Value = swflvColunmList.SelectedItems(0).SubItems(2).Text

                If lm_uf.ShowDialog = DialogResult.OK Then
                    swflvColunmList.SelectedItems(0).Text = lm_uf.swftName.Text
                    swflvColunmList.SelectedItems(0).SubItems(1).Text = lm_uf.ucfVarInfo.TextValue
                    swflvColunmList.SelectedItems(0).SubItems(2).Text = lm_uf.swfnuSize.Value
                End If
            End Using
        End If
    End Sub

    Private Sub swfbOK_Click(sender As Object, e As EventArgs) Handles swfbOK.Click
        ' Setting DialogResult lets the caller's ShowDialog report which button closed the form.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swflvColunmList_DoubleClick(sender As Object, e As EventArgs) Handles swflvColunmList.DoubleClick

    End Sub

    Private Sub swfcbAddContextMenu_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAddContextMenu.CheckedChanged
        swfcbAllowDeleted.Enabled = swfcbAddContextMenu.Checked
        swftContextMenuName.Enabled = swfcbAddContextMenu.Checked
    End Sub

    ''' <summary>
    ''' Delete is enabled if at least one selected row is untagged. The up and down buttons need
    ''' exactly one selected row.
    ''' </summary>
    Private Sub swflvColunmList_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles swflvColunmList.ItemSelectionChanged
        Dim lm_Check As Boolean = False
        For Each li As ListViewItem In swflvColunmList.SelectedItems
            If String.IsNullOrEmpty(li.Tag) Then
                lm_Check = True
            End If
        Next
        swftsbDelete.Enabled = lm_Check
        swfbDown.Enabled = (swflvColunmList.SelectedItems.Count = 1)
        swfUp.Enabled = (swflvColunmList.SelectedItems.Count = 1)
    End Sub

    Private Sub swfbDown_Click(sender As Object, e As EventArgs) Handles swfbDown.Click
        Try
            If swflvColunmList.SelectedItems.Count > 0 Then
                Dim listViewItem As ListViewItem = Me.swflvColunmList.SelectedItems(0)
                Dim index As Integer
                If listViewItem IsNot Nothing Then
                    index = listViewItem.Index

                    ' The row is already last when index + 2 exceeds the count: with 3 rows and
                    ' index 2, 3 < 4, so the method returns.
                    If swflvColunmList.Items.Count < index + 2 Then
                        Return
                    End If
                    ' The row is moved by removing it and reinserting it one place lower. The
                    ' index was read before the removal, so index + 1 lands just after its old
                    ' neighbour.
                    swflvColunmList.Items.Remove(listViewItem)

                    swflvColunmList.Items.Insert(index + 1, listViewItem)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub swfUp_Click(sender As Object, e As EventArgs) Handles swfUp.Click
        Try
            If swflvColunmList.SelectedItems.Count > 0 Then
                Dim listViewItem As ListViewItem = Me.swflvColunmList.SelectedItems(0)
                Dim index As Integer
                If listViewItem IsNot Nothing Then
                    index = listViewItem.Index

                    ' The top row (index 0) cannot move up. Any other row is removed and
                    ' reinserted at index - 1.
                    If index > 0 Then
                        index = listViewItem.Index
                        swflvColunmList.Items.Remove(listViewItem)
                        swflvColunmList.Items.Insert(index - 1, listViewItem)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
