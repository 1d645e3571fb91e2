Imports System.Threading
Imports PDMSearch_2014.swffPDMSearch
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports System.Windows.Forms
Imports myPDMStandard2013.myPDMtools.TaskConfigData
Imports RDWpfTitle

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

#Region "Gestion Arborescence"

    Private Function BuildMore(ByVal Node As TreeNode, ByRef i As Integer) As String

        BuildMore = ""
        Dim buildSQL As String = ""
        Dim myListvalue As New List(Of String)
        Dim stSqlQueryAdd As String
        Dim stSQLPath As String
        Dim myPDMSearchLevels As New clPDMSearchLevels

        Try
            myPDMSearchLevels = DirectCast(Node.Tag, clPDMSearchLevels)
            If myPDMSearchLevels.stPath = "" Then
                Return buildSQL
            End If

            i = i + 1
            stSQLPath = Replace(myPDMSearchLevels.stPath, cVault.RootFolderPath, "", , , CompareMethod.Binary)
            stSQLPath = stSQLPath.Replace("*", "%")
            stSQLPath = stSQLPath.Replace("'", "''")
            If stSQLPath.Contains("%") = False Then stSQLPath = stSQLPath & "%"
            myListvalue.Add("select DocumentID from Ax_DocumentsProjects where FullName like '" & stSQLPath & "'")


            For Each lstCritere As List(Of String) In myPDMSearchLevels.lstCriteres
                Dim myVariable As IEdmVariable5
                myVariable = cVault.GetVariable(lstCritere(1))
                stSqlQueryAdd = ""

                If myVariable IsNot Nothing Then
                    Select Case myVariable.VariableType
                        Case EdmVariableType.EdmVarType_Int, EdmVariableType.EdmVarType_Float
                            stSqlQueryAdd = BuildSQL_Operator_Number(lstCritere(0), lstCritere(2), lstCritere(4), myVariable, lstCritere(3))
                        Case Else
                            stSqlQueryAdd = BuildSQL_Operator(lstCritere(0), lstCritere(2), lstCritere(4), myVariable, lstCritere(3))
                    End Select
                Else
                    Select Case lstCritere(1)
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064")
                            stSqlQueryAdd = BuildSQL_Operator_system_State(lstCritere(0), lstCritere(2), lstCritere(3))
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065")
                            stSqlQueryAdd = BuildSQL_Operator_system_NameOfFile(lstCritere(0), lstCritere(2), lstCritere(3))
                    End Select
                End If
                myListvalue.Add(stSqlQueryAdd)
            Next

            For Each strListValue As String In myListvalue
                buildSQL = buildSQL & strListValue
            Next


            If Not Node.Parent Is Nothing Then
                Dim iLevels As Integer = i
                Dim stParentSQL As String = BuildMore(Node.Parent, i)

                'Node.Parent.Text.Contains("-") signifie moins 
                If stParentSQL = "" Then
                    i = iLevels
                ElseIf Node.Parent.Text.Contains("-") Then
                    buildSQL = buildSQL & "intersect select Documentid from XRefs where xrefDocument in (" & stParentSQL
                Else
                    buildSQL = buildSQL & "intersect select xrefDocument from XRefs where Documentid in (" & stParentSQL
                End If
            End If

            Return buildSQL

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans BuildMore")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try

    End Function

    Private Sub DataGridView1_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        If Me.DataGridView1.CurrentCellAddress.X = Me.DataGridView1.Columns(3).DisplayIndex Then
            If e.FormattedValue <> String.Empty Then
                Dim combo As DataGridViewComboBoxCell = _
                   DirectCast(Me.DataGridView1.CurrentCell, _
                   DataGridViewComboBoxCell)

                If Not combo.Items.Contains(e.FormattedValue) Then
                    Dim newCombo As New DataGridViewComboBoxCell()

                    newCombo.ReadOnly = False
                    newCombo.DisplayStyle = _
                       DataGridViewComboBoxDisplayStyle.ComboBox

                    newCombo.Items.AddRange(combo.Items)
                    newCombo.Items.Add(e.FormattedValue)

                    Try
                        Me.DataGridView1(3, e.RowIndex) = newCombo
                    Catch ex As Exception
                        myPDMStandard.myCAD_WriteInLog("Erreur dans DataGridView1.CellValidating")
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                        Exit Sub
                    End Try
                End If

                Me.DataGridView1(3, e.RowIndex).Value = e.FormattedValue
            Else
                Me.DataGridView1(3, e.RowIndex).Value = e.FormattedValue
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        'Gère pour une variable sélectionnée le contenu de la deuxième ComboBox
        Try
            If e.ColumnIndex = 3 Then
                Exit Sub
            End If

            If e.ColumnIndex = 2 Then
                Exit Sub
            End If


            If e.RowIndex <> -1 AndAlso e.ColumnIndex = 1 Then
                Dim cVariableMgr As IEdmVariableMgr5 = Nothing
                cVariableMgr = cVault
                If Me.DataGridView1.Rows(e.RowIndex).Cells(1).Value Is Nothing Then
                    Exit Sub
                End If

                Dim myVariable As IEdmVariable5 = cVariableMgr.GetVariable(Me.DataGridView1.Rows(e.RowIndex).Cells(1).Value)

                Dim combo1 As New DataGridViewComboBoxCell

                If myVariable Is Nothing Then
                    combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013"))
                    combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014"))
                    combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015"))
                    combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016"))
                    combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017"))
                    combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018"))
                    combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019"))
                    combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020"))
                Else

                    If myVariable.VariableType = EdmVariableType.EdmVarType_Int Or myVariable.VariableType = EdmVariableType.EdmVarType_Float Then

                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg021"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg022"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg023"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg024"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg025"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg026"))


                    Else
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019"))
                        combo1.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020"))
                    End If
                End If

                Me.DataGridView1(2, e.RowIndex) = combo1
                Me.DataGridView1(2, e.RowIndex).Value = combo1.Items(0)
                Me.DataGridView1.Refresh()

            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans DataGridView1.CellValueChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        If Me.DataGridView1.CurrentCellAddress.X = Me.DataGridView1.Columns(3).DisplayIndex Then

            ' Required to enabled editting for ComboBox cells.
            Dim comboBox As ComboBox = DirectCast(e.Control, ComboBox)


            If comboBox IsNot Nothing Then
                comboBox.DropDownStyle = ComboBoxStyle.DropDown
            End If

        End If
    End Sub


    Private Sub swftvLevels_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles swftvLevels.BeforeSelect
        'Stocke AVANT de passer sur un nouveau Node les valeur contenues dans la datagrid (variable + condition + value) pour ensuite les écrire en résumé dans le GDT     

        Try
            Dim Node As TreeNode = swftvLevels.SelectedNode
            If Node Is Nothing Then
                Exit Sub
            End If

            If swftbEmplacement.Text = "" Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg001"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If

            Dim lstDataGrid As New List(Of List(Of String))
            Dim row As DataGridViewRow
            For Each row In DataGridView1.Rows
                Dim lstItemGrid As New List(Of String)
                Dim cel As DataGridViewCell
                For Each cel In row.Cells
                    If Not cel.Value Is Nothing Then
                        lstItemGrid.Add(cel.Value)
                    Else
                        lstItemGrid.Add("")
                    End If

                Next
                lstDataGrid.Add(lstItemGrid)
            Next

            Dim myPDMSearchLevels As New clPDMSearchLevels
            myPDMSearchLevels.lstCriteres = lstDataGrid
            myPDMSearchLevels.stPath = swftbEmplacement.Text
            myPDMSearchLevels.stNiveau = Node.Text
            Node.Tag = myPDMSearchLevels

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftvLevels.BeforeSelect")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region

#Region "Gestion Search"


    Private Sub swftsbFavorites_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftsbFavorites.SelectedIndexChanged

        'Remplace la DataGrid de Search par la DataGrid du FavorisSearch
        Try

            If swftsbFavorites.SelectedIndex = -1 Then Exit Sub

            'Récupère la recherche sélectionnée dans la liste des Favorites
            Dim clFav As PDMSearchFavorite = Nothing
            clFav = rcmConfigManagement.Configuration.PDMSearch_lstFavorite.Find(Function(m1 As PDMSearchFavorite) m1.NameSearch = swftsbFavorites.Text)

            PDMSearchLoad(clFav.SearchID)


        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftsbFavorites.SelectedIndexChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swfbSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbSearch.Click
        Try

            lstclFoundValues.Clear()

            If swfbSearch.Text = myPDMStandard.mcmyCAD.Traduction("swffPDMSearch.UserPanelSearch1.Text") Then
                swftbSearch.SelectTab(0)
                swfbSearch.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg009")

                tsbShowFiles.Enabled = False
                swftsbExcel.Enabled = False
                swftsbNew.Enabled = True
                swftsbSave.Enabled = True
                swftsbSaveAs.Enabled = True
                swftsbFavorites.Enabled = True
                swftsbDeleteSearch.Enabled = True
                swfcbSimple.Visible = True
                swfcbAdvanced.Visible = True
                swfbSearch.ImageIndex = 11
                Me.Refresh()
                Exit Sub
            End If

            Select Case True
                Case swfrbPath.Checked = True
                    ProcessDefautSearch()
                Case swfrbFile.Checked = True
                    ProcessStructFileSearch()
            End Select


        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swfbSearch_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub ProcessDefautSearch()
        'Traitement par défaut (Dans un chemin) en mode Search'

        Try

            If swftbEmplacement.Text = "" Then Exit Sub


            DataGridView1.EndEdit()


            blMultiNiv = False

            tsbShowFiles.Enabled = True
            swftsbExcel.Enabled = True
            swftsbNew.Enabled = False
            swftsbSave.Enabled = False
            swftsbSaveAs.Enabled = False
            swftsbFavorites.Enabled = False
            swftsbDeleteSearch.Enabled = False
            swfcbSimple.Visible = False
            swfcbAdvanced.Visible = False

            Me.swftbEmplacement.Focus()
            Me.swfbSearch.Focus()

            Call Initialize()
            Call Display_Begin()

            Dim SQL_Query As String = ""

            Dim Node As TreeNode = Search_NodeN(swftvLevels.Nodes.Item(0))

            lstVarToDisplay.Clear()

            'Ajoute les variables sélectionnées par l'utilisateur
            For i As Integer = 0 To lstPreview.Count - 1

                Dim cVariableMgr As IEdmVariableMgr5 = Nothing
                cVariableMgr = cVault

                'Gère l'insertion d'un nom de variable ou d'un nom de fonction

                If Not lstPreview.Item(i).Contains("[") Then
                    Dim myVariable As IEdmVariable5 = cVariableMgr.GetVariable(lstPreview.Item(i))

                    If Not myVariable Is Nothing Then
                        lstVarToDisplay.Add(lstPreview.Item(i) & ";" & myVariable.ID)
                    Else
                        myPDMStandard.myCAD_WriteInLog(lstPreview.Item(i) & ": Variable " & myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg066") & "...")
                        lstVarToDisplay.Add("NOT FOUND;NOT FOUND")
                    End If

                Else
                    lstVarToDisplay.Add(lstPreview.Item(i) & Nothing & ";" & Nothing)
                End If

            Next

            'Récupérer pour le NODE Actuel le STRPATH
            Dim myPDMSearchLevels As New clPDMSearchLevels
            myPDMSearchLevels = DirectCast(Node.Tag, clPDMSearchLevels)
            Dim stSQLPath As String = ""
            stSQLPath = Replace(myPDMSearchLevels.stPath, cVault.RootFolderPath, "", , , CompareMethod.Binary)
            stSQLPath = stSQLPath.Replace("*", "%")
            stSQLPath = stSQLPath.Replace("'", "''")

            'SEARCH
            SQL_Query = "select distinct documentid as 'ID', DocumentName as 'Nom Fichier', DocumentPath as 'Emplacement', "

            For Each stVar As String In lstVarToDisplay
                Dim splitstListVariables() As String = stVar.Split(";")
                Dim BuildstListVariables As String = ""
                Select Case splitstListVariables(1)
                    Case ""
                        BuildstListVariables = GetspecialValue(splitstListVariables(0))
                    Case "NOT FOUND"
                        BuildstListVariables = "'" & myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg066").Replace("'", "''") & "', "
                    Case Else
                        BuildstListVariables = "dbo.AX_GetVarValue( " & splitstListVariables(1) & " ,  DocumentID) as '" & splitstListVariables(0).Replace("'", "''") & "', "
                End Select

                SQL_Query = SQL_Query & BuildstListVariables

            Next

            SQL_Query = SQL_Query.Remove(Len(SQL_Query) - 2, 2)


            'le chemin de la requête
            SQL_Query = SQL_Query & " from Ax_DocumentsProjects where DocumentID in (select documentid from Ax_DocumentsProjects where FullName like 'MonChemin' "


            If Not myPDMSearchLevels.lstCriteres Is Nothing Then
                For Each lstCritere As List(Of String) In myPDMSearchLevels.lstCriteres
                    Dim myVariable As IEdmVariable5 = cVault.GetVariable(lstCritere(1))
                    Dim stSQLQuery As String = ""

                    If Not myVariable Is Nothing Then
                        Select Case myVariable.VariableType
                            Case EdmVariableType.EdmVarType_Int, EdmVariableType.EdmVarType_Float
                                stSQLQuery = BuildSQL_Operator_Number(lstCritere(0), lstCritere(2), lstCritere(4), myVariable, lstCritere(3))
                            Case Else
                                stSQLQuery = BuildSQL_Operator(lstCritere(0), lstCritere(2), lstCritere(4), myVariable, lstCritere(3))
                        End Select
                    Else
                        Select Case lstCritere(1)
                            Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064")
                                stSQLQuery = BuildSQL_Operator_system_State(lstCritere(0), lstCritere(2), lstCritere(3))
                            Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065")
                                stSQLQuery = BuildSQL_Operator_system_NameOfFile(lstCritere(0), lstCritere(2), lstCritere(3))
                        End Select

                    End If

                    SQL_Query = SQL_Query & stSQLQuery

                Next

            End If


            If Not Node.Parent Is Nothing Then
                blMultiNiv = True
                Dim Grdparent As TreeNode = Node.Parent
                Dim _Criteria As New clPDMSearchLevels
                _Criteria = DirectCast(Grdparent.Tag, clPDMSearchLevels)

                If _Criteria.stPath <> "" Then
                    Dim i As Integer = 0

                    SQL_Query = SQL_Query & BuildMoreSearch(Grdparent, i)

                    For j As Integer = 0 To i - 1
                        SQL_Query = SQL_Query & ")"
                    Next

                End If
            End If

            If Not Node.FirstNode Is Nothing Then
                blMultiNiv = True
                Dim GrdChild As TreeNode = Node.FirstNode
                Dim _Criteria As New clPDMSearchLevels
                _Criteria = DirectCast(GrdChild.Tag, clPDMSearchLevels)


                If _Criteria.stPath <> "" Then
                    Dim i As Integer = 0

                    SQL_Query = SQL_Query & BuildLessSearch(GrdChild, i)

                    For j As Integer = 0 To i - 1
                        SQL_Query = SQL_Query & ")"
                    Next

                End If
            End If

            SQL_Query = SQL_Query & ") order by documentid"
            If stSQLPath.Contains("%") = False Then
                SQL_Query = SQL_Query.Replace("MonChemin", stSQLPath & "%")
            Else
                SQL_Query = SQL_Query.Replace("MonChemin", stSQLPath)
            End If


            cts = New CancellationTokenSource
            Dim myTask As Task(Of List(Of List(Of String))) = Search2(SQL_Query, cts)


            Me.TreeListView1.mcListTreeView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

            For Each ch As ColumnHeader In Me.TreeListView1.mcListTreeView.Columns
                If ch.Width < 150 Then ch.Width = 150
            Next

            Me.UserPanel1.Refresh()
            swflNbrFiles.Visible = True
            swflNbrFiles.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg012") & (myTask.Result.Count)
            swflNbrFiles.Refresh()

            swftbSearch.SelectTab(1)
            TreeListView1.mcListTreeView.Refresh()
            Me.Refresh()
            Call Display_End()


        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'ProcessDefautSearch'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try


    End Sub


#End Region

End Class
