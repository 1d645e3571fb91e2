' Lets the user edit the column layout of the parent SelectFilesAndFolders form, along with a few
' saved options. Load reads the saved settings and builds one list row per parent column. A row is
' checked when its column's width is not zero. Renames and added columns go to the parent at once.
' Removed rows only leave the list until Apply, which widens or zeroes the parent columns, drops
' those with no row and saves the settings and column count. Two pieces of state link the
' handlers: each row's first-subitem Tag holds a parent column position, and the inline editor's
' Tag holds the subitem being renamed.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Public Class frmSettings
    ''' <summary>
    ''' Set only by the constructor. Every column handler reads and changes the parent's swflvFiles
    ''' through it, so the form must be built with New(oForm).
    ''' </summary>
    Private oFormParent As SelectFilesAndFolders

    ''' <summary>
    ''' Saves the configuration choices, shows or hides the parent columns from the check state of
    ''' each list row, removes the columns whose row was deleted and then saves the column count.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbApply.Click
        Dim bShowHide As Boolean = True

        'Save state group 1    
        myCADstandard.mcmyCAD.SaveXMLSetting("frmSettings", "swfrbPropActiveConfig.Checked", swfrbPropActiveConfig.Checked.ToString, "2025", "SelectFilesAndFolders", "", "")
        ' These keys and section arguments match the GetXMLSetting calls in frmSettings_Load, so
        ' the values read back there are the ones written here.
        myCADstandard.mcmyCAD.SaveXMLSetting("frmSettings", "swfrbPropConfig.Checked", swfrbPropConfig.Checked.ToString, "2025", "SelectFilesAndFolders", "", "")
        myCADstandard.mcmyCAD.SaveXMLSetting("frmSettings", "swftNameConfig.Text", swftNameConfig.Text, "2025", "SelectFilesAndFolders", "", "")

        Dim Index As Integer

        'Suppression et Masquage des colonnes
        For Each item As ListViewItem In swflvColumnsList.Items
            ' For a checked row, only a matching parent column at width 0 is reset to 150. A
            ' visible column at 80 stays at 80, and a hidden one returns at 150 rather than its
            ' old width.
            If item.Checked = True Then
                If bShowHide = True Then
                    'AFFICHER
                    'on parcour tout les colonnes disponible et on affiche celles qui sont cochées
                    For Each objColumn As ColumnHeader In oFormParent.swflvFiles.Columns
                        If objColumn.Text = item.Text Then
                            Index = objColumn.Index
                            ' Position 0 is never resized here. Row 0 also cannot be unchecked,
                            ' because of swflvColumnsList_ItemCheck.
                            If Index <> 0 Then
                                'on affiche la colonne
                                If objColumn.Width = 0 Then
                                    objColumn.Width = 150
                                End If
                                myCADstandard.myCAD_WriteInLog("Show column '" & objColumn.Text & "' (SelectFilesAndFolders)", False, Nothing)
                            End If
                        End If
                    Next

                    '//////////////////////////////////////////////////////
                    'on verif si la colonnes existe, si non on la crées
                    '///////////////////////////////////////////////////////
                    'on vérifie si la colonne existe dans la listview
                    Dim bFindBis As Boolean = False
                    ' Appends a parent column for a checked row when no parent column carries its
                    ' text.
                    For Each obj As ColumnHeader In oFormParent.swflvFiles.Columns
                        If item.Text = obj.Text Then
                            bFindBis = True
                            Exit For
                        End If
                    Next
                    If Not bFindBis Then
                        oFormParent.swflvFiles.Columns.Add(item.Text)
                    End If
                    '//////////////////////////////////////////////////////
                End If
            Else
                'ON MASQUES LES COLONNES NON CHECKÉ
                For Each objColumn As ColumnHeader In oFormParent.swflvFiles.Columns
                    If objColumn.Text = item.Text Then
                        Index = objColumn.Index
                        ' Width 0 is the hidden state, and it is also what frmSettings_Load reads
                        ' as unchecked on the next opening.
                        If Index <> 0 AndAlso Index >= 1 Then
                            objColumn.Width = 0
                            myCADstandard.myCAD_WriteInLog("Hide column '" & objColumn.Text & "' (SelectFilesAndFolders)", False, Nothing)
                        End If
                    End If
                Next
            End If
        Next

        'DELETE COLOUM
        For Each init As ColumnHeader In oFormParent.swflvFiles.Columns
            ' Parent columns whose name matches no list row are removed.
            Dim bKeep As Boolean = False
            ' Rows removed with the Delete key or swfbDelete only leave the list. This text match
            ' is where their parent columns are removed.
            For Each row As ListViewItem In swflvColumnsList.Items
                If row.Text = init.Text Then
                    bKeep = True
                    Exit For
                End If
            Next
            If Not bKeep Then
                oFormParent.swflvFiles.Columns.Remove(init)
            End If
        Next

        'Sauvegarde le nombre de colonnes
        myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders", "swflvFiles.Columns.Count", oFormParent.swflvFiles.Columns.Count.ToString, "2025", "SelectFilesAndFolders", "", "")

        ' Setting the result before closing lets a ShowDialog caller tell Apply apart from Cancel.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel does not undo the parent changes already made: columns added by swfAdd_Click and
    ''' names typed in the inline editor were written to the parent at once.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swfbDrawingsFolder_Click(sender As Object, e As EventArgs) Handles swfbSelectionDrawings3.Click
        Dim sFolder As String
        sFolder = swftbSelectionDrawings3.Text
        Dim oFolderBrowserDialog As New FolderBrowserDialog
        ' Ne pas créer un répertoire
        oFolderBrowserDialog.ShowNewFolderButton = False
        ' The browser starts at the typed path only when that folder exists. The text box changes
        ' only when the user confirms with OK.
        If System.IO.Directory.Exists(sFolder) Then
            oFolderBrowserDialog.SelectedPath = sFolder
        End If
        If oFolderBrowserDialog.ShowDialog = DialogResult.OK Then
            swftbSelectionDrawings3.Text = oFolderBrowserDialog.SelectedPath
        End If
    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Group 1
        swfrbPropActiveConfig.Checked = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmSettings", "swfrbPropActiveConfig.Checked", swfrbPropActiveConfig.Checked.ToString, "2025", "SelectFilesAndFolders", ""))
        swfrbPropConfig.Checked = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmSettings", "swfrbPropConfig.Checked", swfrbPropConfig.Checked.ToString, "2025", "SelectFilesAndFolders", ""))
        swftNameConfig.Text = myCADstandard.mcmyCAD.GetXMLSetting("frmSettings", "swftNameConfig.Text", swftNameConfig.Text, "2025", "SelectFilesAndFolders", "")

        'Récupére les colonnes 
        Dim i As Integer = 0
        ' One row per parent column, in column order. For widths 200, 0 and 150, the rows are
        ' checked, unchecked and checked, with tags 0, 1 and 2. The second subitem shows the width
        ' as text.
        For Each entete As ColumnHeader In oFormParent.swflvFiles.Columns
            Dim item As ListViewItem
            item = swflvColumnsList.Items.Add(entete.Text)
            item.SubItems(0).Tag = i
            item.SubItems.Add(entete.Width.ToString)
            If entete.Width = 0 Then item.Checked = False Else item.Checked = True
            i = i + 1
        Next

        ' Translation runs before the tree nodes are renamed, so nodes 0 and 1 take the translated
        ' captions of the two group controls.
        myCADstandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
        swftvOptions.Nodes(0).Text = swfupGroupe2.Text
        swftvOptions.Nodes(1).Text = UserPanel3.Text

        ' Node 3 is removed only when the returned value is exactly "False". Any other value keeps
        ' it.
        If myCADstandard.mcRegister.GetValue(clRegister.e_RootRegistry.HKEY_LOCAL_MACHINE, "SOFTWARE\Talsaro\SolteMex 2025", "myPDMtools") = "False" Then
            swftvOptions.Nodes(3).Remove()
        End If
    End Sub

    Private Sub swfrbSelectionDrawings_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbSelectionDrawings1.CheckedChanged, swfrbSelectionDrawings2.CheckedChanged, swfrbSelectionDrawings3.CheckedChanged
        ' Only the third choice enables the path text box and its browse button. The first two
        ' disable both.
        Select Case CType(sender, Control).Name
            Case "swfrbSelectionDrawings1", "swfrbSelectionDrawings2"
                swftbSelectionDrawings3.Enabled = False
                swfbSelectionDrawings3.Enabled = False
            Case "swfrbSelectionDrawings3"
                swftbSelectionDrawings3.Enabled = True
                swfbSelectionDrawings3.Enabled = True
        End Select
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles swftvOptions.AfterSelect
        ' The tab is chosen by the node's SelectedImageIndex, not by its position. Only values 1
        ' and 3 switch tabs; any other value leaves the current tab.
        Select Case swftvOptions.SelectedNode.SelectedImageIndex
            Case 1
                swftbOptions.SelectTab(1)
            Case 3
                swftbOptions.SelectTab(3)
        End Select
    End Sub

    Private Sub swflvColumnsList_Click(sender As Object, e As EventArgs) Handles swflvColumnsList.Click
        Dim lwItem As ListViewItem
        Dim intPosX As Integer
        Dim I As Integer
        Dim itmItem As ListViewItem.ListViewSubItem
        Dim rItem As Rectangle

        Try
            swftbNameColunm.Visible = False
            ' Clearing Tag first detaches the editor from the previous row. The Text assignments
            ' below then rename nothing until Tag is set again.
            swftbNameColunm.Tag = Nothing
            If swflvColumnsList.SelectedItems.Count = 0 Then Exit Sub
            lwItem = swflvColumnsList.SelectedItems(0)

            ' Rows 0 to 5 cannot be renamed or deleted: the delete button is disabled and no
            ' editor opens. Row 6 and later can be edited.
            If lwItem.Index < 6 Then
                swfbDelete.Enabled = False
                Exit Sub
            Else
                swfbDelete.Enabled = True
            End If

            'Get the x coordinate
            intPosX = System.Windows.Forms.Cursor.Position.X - Me.Left - 200
            'Check what subitem it is
            For I = 0 To swflvColumnsList.Columns.Count
                If I = 0 Then
                    ' The editor opens only when the click lands in the name cell. If the cursor X
                    ' is 700 and the form's Left is 300, intPosX is 700 - 300 - 200 = 200. That
                    ' opens the editor if the width subitem starts beyond 200.
                    If 0 < intPosX AndAlso intPosX < lwItem.SubItems(I + 1).Bounds.X Then
                        rItem = New Rectangle(24, rItem.Y, swflvColumnsList.Columns(I).Width - 24, rItem.Height)
                        itmItem = lwItem.SubItems(I)
                        rItem = itmItem.Bounds
                        swftbNameColunm.Text = itmItem.Text
                        swftbNameColunm.Visible = True
                        ' The 22-pixel shift keeps the editor clear of the row's check box.
                        swftbNameColunm.Left = rItem.X + swflvColumnsList.Left + 22
                        swftbNameColunm.Top = rItem.Y + swflvColumnsList.Top
                        swftbNameColunm.Width = swflvColumnsList.Columns(I).Width - 20
                        swftbNameColunm.Height = rItem.Height
                        swftbNameColunm.Text = itmItem.Text
                        swftbNameColunm.Tag = itmItem
                        swftbNameColunm.Focus()
                        swftbNameColunm.SelectionStart = 0
                        ' Selecting all the text makes the first keystroke replace the old name.
                        If swftbNameColunm.Text <> "" Then swftbNameColunm.SelectionLength = Len(swftbNameColunm.Text)
                        Exit For
                    End If
                Else
                    swftbNameColunm.Visible = False
                End If
            Next
        Catch ex As Exception
            swftbNameColunm.Visible = False
        End Try
    End Sub

    Private Sub swflvColumnsList_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles swflvColumnsList.ItemCheck
        ' Row 0 cannot be unchecked: the user gets a message and the new state is forced back to
        ' Checked. Any check change also hides the inline editor.
        If e.Index = 0 AndAlso e.NewValue = CheckState.Unchecked Then
            myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg19", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, "")
            e.NewValue = CheckState.Checked
        End If

        swftbNameColunm.Visible = False
    End Sub

    Private Sub swftxtNameColunm_KeyDown(sender As Object, e As KeyEventArgs) Handles swftbNameColunm.KeyDown
        ' Enter and Escape only hide the editor. Because swftxtNameColunm_TextChanged applies
        ' every keystroke, Escape does not restore the old name.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then
            swftbNameColunm.Visible = False
        End If
    End Sub

    Private Sub swftxtNameColunm_TextChanged(sender As Object, e As EventArgs) Handles swftbNameColunm.TextChanged
        Try
            ' Each keystroke renames both the row and the parent column at the position in the
            ' row's Tag. A row with Tag 2 renames parent Columns(2). Any exception, such as a
            ' position the parent no longer has, is ignored.
            Dim itmType As ListViewItem.ListViewSubItem = CType(swftbNameColunm.Tag, ListViewItem.ListViewSubItem)
            If Not (itmType Is Nothing) Then
                itmType.Text = swftbNameColunm.Text
                oFormParent.swflvFiles.Columns(CInt(itmType.Tag)).Text = swftbNameColunm.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swflvColumnsList_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvColumnsList.KeyDown
        If swflvColumnsList.SelectedItems.Count = 0 Then Exit Sub
        Dim item As ListViewItem = swflvColumnsList.SelectedItems(0)

        Select Case e.KeyCode
            Case Keys.Delete
                ' Walking the selection backwards keeps the lower selected entries in place while
                ' higher ones are removed. Parent columns stay until Apply.
                For i As Integer = swflvColumnsList.SelectedItems.Count - 1 To 0 Step -1
                    ' The Delete key keeps rows 0 to 5.
                    If swflvColumnsList.SelectedItems(i).Index > 5 Then
                        swflvColumnsList.SelectedItems(i).Remove()
                    End If
                Next
        End Select

    End Sub

    Private Sub swfAdd_Click(sender As Object, e As EventArgs) Handles swfbAddColumn.Click
        swftbNameColunm.Visible = False

restart:
        ' TopMost is dropped while the InputBox is open so the prompt can show above this form,
        ' then restored.
        Me.TopMost = False
        Dim newCol As String = InputBox(myCADstandard.mcmyCAD.Traduction("msg16", "", "", "", "", ""), myCADstandard.mcmyCAD.Traduction("msg17", "", "", "", "", ""))
        Me.TopMost = True
        ' An empty answer, which is also what a cancelled InputBox returns, ends the add.
        If newCol = "" Then Exit Sub

        'on vérifie si la colonne existe dans la listview
        Dim index As Integer = 0
        ' The loop leaves index equal to the parent's column count, which is the position
        ' Columns.Add gives the new column. With 7 columns, the Tag and the new column's position
        ' are both 7.
        For Each obj As ColumnHeader In oFormParent.swflvFiles.Columns
            ' Duplicates are checked against every parent column. A clash asks for the name
            ' again.
            If obj.Text = newCol Then
                'cette colonne est déjà présente
                myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg38", "", "", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, "")
                ' A duplicate name shows the message and prompts again, until the name is unique
                ' or empty.
                GoTo restart
            End If
            index = index + 1
        Next

        Dim item As ListViewItem = swflvColumnsList.Items.Add(newCol)
        ' The row and the parent column both start at width 100 and visible, so Apply keeps that
        ' width.
        item.SubItems.Add("100")
        'creé un tag 
        item.SubItems(0).Tag = index
        item.Checked = True

        'ajoute la colonne 
        oFormParent.swflvFiles.Columns.Add(newCol, 100)

    End Sub

    ''' <summary>
    ''' Uses the same keep-rows-0-to-5 rule as the Delete key. Any exception while removing is
    ''' ignored.
    ''' </summary>
    Private Sub swfbDelete_Click(sender As Object, e As EventArgs) Handles swfbDelete.Click
        swftbNameColunm.Visible = False
        Try
            For i As Integer = swflvColumnsList.SelectedItems.Count - 1 To 0 Step -1
                'Supprimer toutes les colonnes sauf les 6 premiéres
                If swflvColumnsList.SelectedItems(i).Index > 5 Then
                    swflvColumnsList.SelectedItems(i).Remove()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The parent must be set here because frmSettings_Load reads the parent's columns.
    ''' </summary>
    Sub New(oForm As SelectFilesAndFolders)
        ' This call is required by the designer.
        InitializeComponent()
        'Get parent form
        oFormParent = oForm
    End Sub

    Private Sub swfbOptions_Click(sender As Object, e As EventArgs) Handles swfbOptions.Click
        'Afficher propriétés
        swftvOptions.SelectedNode = Nothing
        swftbOptions.SelectTab(1)
    End Sub

    Private Sub swflvColumnsList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvColumnsList.SelectedIndexChanged

    End Sub

    Private Sub swfcbEdmpExtractDoc_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbEdmpExtractDoc.CheckedChanged
        ' The archive and comment options are enabled only while the extract option is checked.
        If swfcbEdmpExtractDoc.Checked = False Then
            swfcbEdmpArchiveDoc.Enabled = False
            swfcbEdmpAddComment.Enabled = False
        Else
            swfcbEdmpArchiveDoc.Enabled = True
            swfcbEdmpAddComment.Enabled = True
        End If
    End Sub

    Private Sub btnImmatriculate_Click(sender As Object, e As EventArgs) Handles btnImmatriculate.Click
        Try
            ' Passes the current vault both by name and cast to IEdmVault11. Any exception is
            ' ignored.
            myCADstandard.mcmyCAD.RegistrationsPDM("myPDMtools", "myPDMtools", "2025", myCADEpdm.GetVault.Name, CType(myCADEpdm.GetVault, IEdmVault11), clmyCAD.enmShowRegistration.OnError, False)
        Catch ex As Exception

        End Try
    End Sub
End Class
