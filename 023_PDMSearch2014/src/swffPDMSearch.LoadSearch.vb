' Loads a saved search into the form's level tree and criteria grid, prepares the results list
' view, and moves criteria between tree nodes and the grid. PDMSearchLoad builds the tree in one
' of two ways: for SearchID 14 it uses the first root node, tagged with the grid's current rows,
' and for any other ID it builds a chain of nodes from a stored favorite. Selecting a node raises
' swftvLevels_AfterSelect, which rebuilds DataGridView1 from that node's Tag. Each Tag holds a
' clPDMSearchLevels object whose lstCriteres rows mirror the grid cells in column order.
' SearchLastNode and Search_NodeN walk those chains to find a particular node.
Imports myPDMStandard2013.StandardShared
Imports System.Runtime.InteropServices.Marshal

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

#Region "Variables Globales"

#End Region

#Region "Load Favorite"

    ''' <summary>
    ''' SearchID 14 keeps the current grid as a one-level search on the first root node without
    ''' reading the favorites list; any other ID rebuilds the tree from the matching configured
    ''' favorite.
    ''' </summary>
    Private Sub PDMSearchLoad(ByVal SearchID As Integer)
        Try
            ' An empty tree first gets a blue root node with image 2 and no Tag, so Nodes(0)
            ' exists for the SearchID 14 branch.
            If swftvLevels.Nodes.Count = 0 Then
                With swftvLevels.Nodes.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg003", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg003", "", "", "", "", "", ""), 2, 2)
                    .ForeColor = Color.Blue
                    .Tag = Nothing
                End With
                swftvLevels.Refresh()
            End If

            If SearchID = 14 Then
                Me.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg044", "", "", "", "", "", "")
                ' Selecting the root raises AfterSelect when the selection changes, and on a node
                ' with no Tag that handler blanks swftbEmplacement and the grid, so the path
                ' fields are filled only after this line.
                Me.swftvLevels.SelectedNode = swftvLevels.Nodes(0)
                Me.SplitContainer2.Panel1Collapsed = True
                Me.Width = 751

                ' Comparing with Nothing tests against the type's default value, so an unset id
                ' falls through to the folder branch; when both ids are set, the file case wins.
                If FileId <> Nothing Then
                    Dim cFile As EPDM.Interop.epdm.IEdmFile5
                    cFile = CType(cVault, EPDM.Interop.epdm.IEdmVault7).GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, FileId)
                    swfrbFile.Checked = True
                    ' GetLocalPath gives the file's local path as seen through folder FolderID.
                    swftbFile.Text = cFile.GetLocalPath(FolderID)

                ElseIf FolderID <> Nothing Then
                    Dim cFolder As EPDM.Interop.epdm.IEdmFolder5
                    cFolder = CType(cVault, EPDM.Interop.epdm.IEdmVault7).GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, FolderID)
                    swftbEmplacement.Text = cFolder.LocalPath & "\"
                Else
                    swftbEmplacement.Text = ""
                End If
                Me.Refresh()

                ' The criteria are read from whatever rows the grid holds at this point, possibly
                ' just cleared by AfterSelect.
                Dim mcSearchLevel As TreeNode = Me.swftvLevels.Nodes(0)

                'Récupération des critères de recherche dans le DataGrid
                Dim lstCriteres As New List(Of List(Of String))
                ' Each grid row becomes one list of cell values in column order, which is the
                ' layout AfterSelect reads back: operator, variable, condition, value, check box.
                For Each RowCrit As DataGridViewRow In Me.DataGridView1.Rows
                    Dim lstUneLigne As New List(Of String)
                    For Each cellCrit As DataGridViewCell In RowCrit.Cells
                        lstUneLigne.Add(cellCrit.Value)
                    Next

                    lstCriteres.Add(lstUneLigne)
                Next
                ' The level records the location box text, mode 0 and the root's text; stPath
                ' comes from swftbEmplacement even when a file was chosen above.
                Dim tagData As New myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels
                tagData.lstCriteres = lstCriteres
                tagData.stPath = Me.swftbEmplacement.Text
                tagData.enMode = 0
                tagData.stNiveau = mcSearchLevel.Text
                mcSearchLevel.Tag = tagData

                Exit Sub
            End If

            ' PREP dDROPDOWN - LOAD FAVORITE
            Dim mcSearch As myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchFavorite = Nothing
            ' Find returns Nothing when no favorite has this ID, so the next line throws and the
            ' Catch block reports it.
            mcSearch = rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Find(Function(p) p.SearchID = SearchID)

            Me.Text = mcSearch.NameSearch
            Me.swftvLevels.Nodes.Clear()
            Dim mcParent As TreeNode = Nothing
            Dim mcInc As Integer = 0
            For Each Level As myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels In mcSearch.lstCritères
                ' Each level sets the radio buttons in turn, so the mode of the last level in the
                ' list is the one left checked.
                Select Case Level.enMode
                    Case myPDMStandard2013.myPDMtools.Type_SearchMode.SearchPath
                        Me.swfrbPath.Checked = True
                    Case myPDMStandard2013.myPDMtools.Type_SearchMode.SearchFile
                        Me.swfrbFile.Checked = True
                End Select
                ' The first level becomes the root; each later one is added under the current
                ' parent, and because that parent has only the one child, Nodes(0) is the new
                ' node, giving a single chain. Example: levels "A", "B +", "C -" give A → B + → C
                ' -.
                If mcInc = 0 Then
                    mcParent = Me.swftvLevels.Nodes.Add(Level.stNiveau)
                Else
                    mcParent.Nodes.Add(Level.stNiveau)
                    mcParent = mcParent.Nodes(0)
                    Me.swftvLevels.ExpandAll()
                End If
                ' Select Case True takes the first matching test, so text containing both "+" and
                ' "-" gets image 1; text with neither gets image 2 and blue text, like the root
                ' created above.
                Select Case True
                    Case Level.stNiveau.Contains("+")
                        mcParent.ImageIndex = 1
                        mcParent.SelectedImageIndex = 1
                    Case Level.stNiveau.Contains("-")
                        mcParent.ImageIndex = 0
                        mcParent.SelectedImageIndex = 0
                    Case Else
                        mcParent.ForeColor = Color.Blue
                        mcParent.ImageIndex = 2
                        mcParent.SelectedImageIndex = 2
                End Select
                ' The Tag keeps the whole level so AfterSelect can restore its path and criteria.
                mcParent.Tag = Level
                mcInc += 1

            Next

            ' More than one level switches to advanced mode and disables file search; a single
            ' level uses simple mode.
            If mcSearch.lstCritères.Count > 1 Then
                Me.swfcbAdvanced.Checked = True
                Me.swfrbFile.Enabled = False
            Else
                Me.swfcbSimple.Checked = True
            End If
            Me.swftsbFavorites.SelectedItem = mcSearch.NameSearch

            ' The level panel is shown before the root is selected, and hidden again only when the
            ' favorite has exactly one level, matching the SearchID 14 layout.
            If Me.SplitContainer2.Panel1Collapsed = True Then
                Me.SplitContainer2.Panel1Collapsed = False
            End If
            ' Selecting the root raises AfterSelect, which loads the first level's criteria into
            ' the grid. An empty lstCritères leaves the tree empty, so Nodes(0) throws here and
            ' the Catch reports it.
            Me.swftvLevels.SelectedNode = Me.swftvLevels.Nodes(0)

            If mcSearch.lstCritères.Count = 1 Then
                Me.SplitContainer2.Panel1Collapsed = True
            End If

            ' Both branches leave the check box equal to blPreviewCrit.
            If mcSearch.blPreviewCrit Then
                Me.tsbFilterWithPreviewCrit.Checked = mcSearch.blPreviewCrit
            Else
                Me.tsbFilterWithPreviewCrit.Checked = False
            End If

            Me.Refresh()
        Catch ex As Exception
            ' Errors are shown to the user and written to the log, and the method returns without
            ' rethrowing.
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans PDMSearchLoad", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

#Region "INITIALIZE"

    ''' <summary>
    ''' Resets the results list view with multi-select, full-row selection, clickable headers and
    ''' tooltips, nine fixed groups, and columns made of two translated headers plus one per
    ''' lstPreview entry.
    ''' </summary>
    Private Sub Initialize()
        Try
            Me.Refresh()

            TreeListView1.mcListTreeView.Clear()

            'Définition des propriétés par défaut
            TreeListView1.mcListTreeView.MultiSelect = True
            TreeListView1.mcListTreeView.FullRowSelect = True
            TreeListView1.mcListTreeView.HeaderStyle = ColumnHeaderStyle.Clickable
            TreeListView1.mcListTreeView.ShowGroups = False
            TreeListView1.mcListTreeView.SmallImageList = Me.ImageList1
            ' Clear removes items and columns, and the properties set above stay in effect.
            TreeListView1.mcListTreeView.Clear()
            TreeListView1.mcListTreeView.ShowItemToolTips = True

            ' With ShowGroups set to False above, these groups are not drawn.
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Pièces SolidWorks", HorizontalAlignment.Left))
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Assemblages SolidWorks", HorizontalAlignment.Left))
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Plans SolidWorks", HorizontalAlignment.Left))
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Documents texte", HorizontalAlignment.Left))
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Documents Office", HorizontalAlignment.Left))
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Documents PDF", HorizontalAlignment.Left))
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Documents XML", HorizontalAlignment.Left))
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Documents JPG", HorizontalAlignment.Left))
            Me.TreeListView1.mcListTreeView.Groups.Add(New ListViewGroup("Documents Divers", HorizontalAlignment.Left))

            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg037", "", "", "", "", "", ""))
            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg038", "", "", "", "", "", ""))

            For Each strTraduction As String In lstPreview
                TreeListView1.mcListTreeView.Columns.Add(strTraduction)
            Next
            ' HeaderSize widens each column to fit its header text.
            TreeListView1.mcListTreeView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            ' This Clear removes the columns just built, and the block below rebuilds the same
            ' set, so the final layout is msg037, msg038, then the lstPreview entries in order.
            TreeListView1.mcListTreeView.Clear()

            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg037", "", "", "", "", "", ""))
            TreeListView1.mcListTreeView.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg038", "", "", "", "", "", ""))
            For Each strTraduction As String In lstPreview
                TreeListView1.mcListTreeView.Columns.Add(strTraduction)
            Next
            TreeListView1.mcListTreeView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            ' TopMost keeps the form above other windows that are not topmost.
            Me.TopMost = True

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans Initialize", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

#Region "Node avec un + complet"

    ''' <summary>
    ''' Depth-first search whose result in LastNode is the first leaf reached by always descending
    ''' into the first child. The caller must pass LastNode as Nothing, because a non-Nothing value
    ''' is left unchanged. Children are visited before the node itself, so the first node to find
    ''' LastNode still Nothing has no children. Example: for Root with children A (a leaf) and B,
    ''' the call on A sets LastNode to A, and B and Root then keep it. On the chains PDMSearchLoad
    ''' builds, this is the last level.
    ''' </summary>
    Private Sub SearchLastNode(ByVal Node As TreeNode, ByRef LastNode As TreeNode)
        Try
            For Each child As TreeNode In Node.Nodes
                SearchLastNode(child, LastNode)
            Next
            If LastNode Is Nothing Then
                LastNode = Node
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans SearchLastNode", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

#Region "Affectation des critères de recherche"

    ''' <summary>
    ''' Copies the selected node's saved level into the form as path fields plus one grid row per
    ''' stored criteria row, or blanks them when the node has no Tag.
    ''' </summary>
    Private Sub swftvLevels_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles swftvLevels.AfterSelect
        Try
            Dim nodeSelect As TreeNode = Me.swftvLevels.SelectedNode

            If nodeSelect IsNot Nothing Then
                Me.UserPanelSearchLevelN.Text = nodeSelect.Text
                Me.UserPanelSearchLevelN.Refresh()
                Dim tagData As New myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels
                ' The Tag is converted to the level type at run time, so a Tag of another type
                ' throws here and the Catch reports it.
                tagData = nodeSelect.Tag

                If tagData IsNot Nothing Then

                    ' Path-mode levels fill the location box. A SearchFile level checks the file
                    ' radio and puts stPath in the file box, and any other mode leaves both boxes
                    ' as they are.
                    If tagData.enMode <> myPDMStandard2013.myPDMtools.Type_SearchMode.SearchPath Then
                        Select Case True
                            Case tagData.enMode = myPDMStandard2013.myPDMtools.Type_SearchMode.SearchPath
                                Me.swfrbPath.Checked = True
                                Me.swftbEmplacement.Text = tagData.stPath
                            Case tagData.enMode = myPDMStandard2013.myPDMtools.Type_SearchMode.SearchFile
                                Me.swfrbFile.Checked = True
                                Me.swftbFile.Text = tagData.stPath
                        End Select
                    Else
                        Me.swftbEmplacement.Text = tagData.stPath
                    End If
                    ' Old rows are removed before the stored rows are added back.
                    Me.DataGridView1.Rows.Clear()

                    If tagData.lstCriteres IsNot Nothing Then
                        ' Stored rows come in two layouts. Rows of five or more entries (operator,
                        ' variable, condition, value, flag) are what PDMSearchLoad collects. Rows
                        ' of exactly four entries have no operator, so every index is one lower.
                        ' Example: a four-entry row reads its variable at index 0 and its value at
                        ' 2, and a five-entry row reads them at 1 and 3.
                        For Each lstUneLigne As List(Of String) In tagData.lstCriteres
                            'Ajoute une ligne
                            Dim indexAjoute As Integer = 0
                            indexAjoute = Me.DataGridView1.Rows.Add()

                            ' The operator cell offers the translations of PDMSearch.ET and
                            ' PDMSearch.OU. A four-entry row defaults to ET; otherwise the stored
                            ' text is compared with the ET translation and anything else becomes
                            ' OU.
                            Dim cmbBoolean As New DataGridViewComboBoxCell
                            cmbBoolean.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.ET", "", "", "", "", "", ""))
                            cmbBoolean.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU", "", "", "", "", "", ""))
                            Me.DataGridView1.Item(0, indexAjoute) = cmbBoolean
                            If lstUneLigne.Count = 4 Then
                                Me.DataGridView1.Item(0, indexAjoute).Value = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.ET", "", "", "", "", "", "")
                            ElseIf lstUneLigne(0) = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.ET", "", "", "", "", "", "") Then
                                Me.DataGridView1.Item(0, indexAjoute).Value = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.ET", "", "", "", "", "", "")
                            Else
                                Me.DataGridView1.Item(0, indexAjoute).Value = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU", "", "", "", "", "", "")
                            End If
                            ' Vault variables are read through a position cursor until it reports
                            ' IsNull. The list is rebuilt for every row, and the msg064 and msg065
                            ' translations are appended after it.
                            Dim var As EPDM.Interop.epdm.IEdmVariable5
                            Dim vVariable As EPDM.Interop.epdm.IEdmVariableMgr5 = CType(cVault, EPDM.Interop.epdm.IEdmVariableMgr5)
                            Dim cmbVariable As New DataGridViewComboBoxCell
                            Dim pos As EPDM.Interop.epdm.IEdmPos5 = Nothing
                            pos = vVariable.GetFirstVariablePosition()
                            While Not pos.IsNull
                                var = vVariable.GetNextVariable(pos)
                                cmbVariable.Items.Add(var.Name)
                            End While
                            cmbVariable.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064", "", "", "", "", "", ""))
                            cmbVariable.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065", "", "", "", "", "", ""))

                            Me.DataGridView1.Item(1, indexAjoute) = cmbVariable
                            ' A saved name goes into the cell only if the list contains it, so a
                            ' name no longer among the vault variables leaves the cell empty.
                            If lstUneLigne.Count = 4 Then
                                If cmbVariable.Items.Contains(lstUneLigne(0)) Then Me.DataGridView1.Item(1, indexAjoute).Value = lstUneLigne(0)
                            Else
                                If cmbVariable.Items.Contains(lstUneLigne(1)) Then Me.DataGridView1.Item(1, indexAjoute).Value = lstUneLigne(1)
                            End If
                            Dim cVariable As EPDM.Interop.epdm.IEdmVariable5
                            Dim cmbEditCriteres As DataGridViewComboBoxCell
                            Dim cmbValue As DataGridViewComboBoxCell
                            ' The variable object picks the condition list. Int or Float variables
                            ' get the six numeric conditions msg021 to msg026. Any other type, or
                            ' no variable object returned, gets the eight text conditions msg013
                            ' to msg020.
                            If lstUneLigne.Count = 4 Then
                                cVariable = vVariable.GetVariable(lstUneLigne(0))
                            Else
                                cVariable = vVariable.GetVariable(lstUneLigne(1))
                            End If
                            cmbEditCriteres = New DataGridViewComboBoxCell
                            If cVariable IsNot Nothing Then
                                If cVariable.VariableType = EPDM.Interop.epdm.EdmVariableType.EdmVarType_Int Or cVariable.VariableType = EPDM.Interop.epdm.EdmVariableType.EdmVarType_Float Then
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg021", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg022", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg023", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg024", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg025", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg026", "", "", "", "", "", ""))
                                Else
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019", "", "", "", "", "", ""))
                                    cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020", "", "", "", "", "", ""))
                                End If
                            Else
                                cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013", "", "", "", "", "", ""))
                                cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014", "", "", "", "", "", ""))
                                cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015", "", "", "", "", "", ""))
                                cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016", "", "", "", "", "", ""))
                                cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017", "", "", "", "", "", ""))
                                cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018", "", "", "", "", "", ""))
                                cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019", "", "", "", "", "", ""))
                                cmbEditCriteres.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020", "", "", "", "", "", ""))
                            End If
                            Me.DataGridView1.Item(2, indexAjoute) = cmbEditCriteres
                            ' As with the variable, a saved condition missing from the chosen list
                            ' is not set; for example, a condition from the numeric list is
                            ' dropped when the variable now resolves to a non-numeric type.
                            If lstUneLigne.Count = 4 Then
                                If cmbEditCriteres.Items.Contains(lstUneLigne(1)) Then Me.DataGridView1.Item(2, indexAjoute).Value = lstUneLigne(1)
                            Else
                                If cmbEditCriteres.Items.Contains(lstUneLigne(2)) Then Me.DataGridView1.Item(2, indexAjoute).Value = lstUneLigne(2)
                            End If

                            ' For four-entry rows only "x", in either case, counts as checked. In
                            ' VB a String compared with Nothing is also equal when empty, so empty
                            ' and missing entries both give False.
                            If lstUneLigne.Count = 4 Then
                                If lstUneLigne(3) = Nothing Then
                                    Me.DataGridView1.Item(4, indexAjoute).Value = CBool("False")
                                ElseIf lstUneLigne(3).ToLower = "x" Then
                                    Me.DataGridView1.Item(4, indexAjoute).Value = True
                                Else
                                    Me.DataGridView1.Item(4, indexAjoute).Value = False
                                End If
                            Else
                                ' Five-entry rows convert the text with CBool, so "True", "False"
                                ' or a number work, and text it can't convert gives False instead
                                ' of an exception.
                                If lstUneLigne(4) = Nothing Then
                                    Me.DataGridView1.Item(4, indexAjoute).Value = False
                                Else
                                    Dim blValue As Boolean = Nothing
                                    Try
                                        blValue = CBool(lstUneLigne(4))
                                    Catch ex As Exception
                                        blValue = False
                                    End Try
                                    Me.DataGridView1.Item(4, indexAjoute).Value = blValue
                                End If
                            End If

                            ' Column 3 is cast to a combo cell, which throws if the column holds
                            ' another cell type. The saved value is added to the items first
                            ' because a combo cell needs its value among its items for the grid to
                            ' display it without a data error.
                            cmbValue = Me.DataGridView1.Item(3, indexAjoute)
                            If lstUneLigne.Count = 4 Then
                                If Not cmbValue.Items.Contains(lstUneLigne(2)) Then cmbValue.Items.Add(lstUneLigne(2))
                                Me.DataGridView1.Item(3, indexAjoute).Value = lstUneLigne(2)
                            Else
                                If Not cmbValue.Items.Contains(lstUneLigne(3)) Then cmbValue.Items.Add(lstUneLigne(3))
                                Me.DataGridView1.Item(3, indexAjoute).Value = lstUneLigne(3)
                            End If
                        Next
                    End If
                Else
                    ' A node without a Tag, such as a new root from PDMSearchLoad, blanks the
                    ' location box, swfbFile and the grid.
                    Me.swftbEmplacement.Text = ""
                    Me.swfbFile.Text = ""
                    If Me.DataGridView1.Rows.Count > 0 Then
                        Me.DataGridView1.Rows.Clear()
                    End If
                End If

                Me.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans swftvLevels_AfterSelect", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

#End Region

#Region "Recherche de Noeud N"

    ''' <summary>
    ''' Follows the first-child chain from Node and returns the first node whose text ends in "N".
    ''' There is no Try here, so exceptions reach the caller: an empty node text makes Last throw,
    ''' and a childless node reached before any match passes Nothing into the next call, whose
    ''' Node.Text then throws.
    ''' </summary>
    Private Function Search_NodeN(ByVal Node As TreeNode) As TreeNode
        Dim mcNode As TreeNode = Nothing
        If Node.Text.Last = "N" Then
            mcNode = Node
        Else
            mcNode = Search_NodeN(Node.FirstNode)
        End If
        Return mcNode
    End Function

#End Region

End Class
