Imports EPDM.Interop.epdm
Imports EPDM.Interop.EdmBtnMgr
Imports myPDMStandard2013.myPDMtools.TaskConfigData
Imports myPDMStandard2013.myPDMPanel
Imports System.ComponentModel
Imports myPDMStandard2013.myPDMTreeListView
Imports System.Windows.Media
Imports myPDMStandard2013

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

    Private Sub swfbSearch_Click(sender As Object, e As EventArgs)
        Try
            Dim sQuery As String
            Dim LstId As List(Of String)
            Dim nNodeLevelN As TreeNode
            Dim stPathGeneric As String
            Dim stFichierFound As String
            Dim i As Integer
            Dim stSqlProp As String

            'VERIF DES CHAMPS
            If swftbEmplacement.Text = "" Then Return

            swftbEmplacement.Focus()
            swfbSearch.Focus()

            If swfbSearch.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg008", "", "", "", "", "", "") Then
                BackgroundWorker1.CancelAsync()
                swfbSearch.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg009", "", "", "", "", "", "")
                swfbSearch.ImageIndex = 11
                swfbSearch.Refresh()
                Display_End()
                Return
            End If

            'INITIALISATION
            Initialize()
            Display_Begin()

            'TRAITEMENT
            sQuery = ""
            LstId = New List(Of String)
            stFichierFound = swftbEmplacement.Text
            nNodeLevelN = Search_NodeN(swftvLevels.Nodes.Item(0))

            For i = 0 To lstPreview.Count - 1
                Dim cmVar As IEdmVariable5
                cmVar = CType(cVault, IEdmVariableMgr5).GetVariable(lstPreview.Item(i))
                If lstPreview.Item(i).Contains("[") = False Then
                    LstId.Add(lstPreview.Item(i) & ";" & cmVar.ID)
                Else
                    LstId.Add(lstPreview.Item(i) & ";" & "")
                End If
            Next

            'Construction de la requete SQL
            Dim clPDMSearchLevels As New clPDMSearchLevels
            clPDMSearchLevels = nNodeLevelN.Tag
            stPathGeneric = Replace(clPDMSearchLevels.stPath, cVault.RootFolderPath, "")
            stPathGeneric = stPathGeneric.Replace("*", "%")
            stPathGeneric = stPathGeneric.Replace("'", "''")

            sQuery = "select distinct documentid as 'ID', DocumentName as 'Nom Fichier', DocumentPath as 'Emplacement', "
            For Each item In LstId
                Dim z() As String = item.Split(";")
                Dim Prop As String = ""

                If z(1) = "" Then
                    Prop = GetspecialValue(z(0))
                Else
                    Prop = "dbo.AX_GetVarValue( " & z(1) & " ,  DocumentID) as '" & z(0).Replace("'", "''") & "', "
                End If
                sQuery += Prop
            Next
            sQuery = sQuery.Remove(Len(sQuery) - 2, 2)
            sQuery &= " from Ax_DocumentsProjects where DocumentID in (select documentid from Ax_DocumentsProjects where FullName like 'MonChemin' "
            If clPDMSearchLevels.lstCriteres Is Nothing = False Then 'Affichage des Criteres dans la Base de donnee
                Dim var As IEdmVariable5
                For Each item As List(Of String) In clPDMSearchLevels.lstCriteres
                    var = CType(cVault, IEdmVariableMgr5).GetVariable(item(1))
                    stSqlProp = ""
                    If var Is Nothing = False Then
                        Select Case var.VariableType
                            Case EdmVariableType.EdmVar_Float, EdmVariableType.EdmVar_Int
                                stSqlProp = BuildSQL_Operator_Number(item(0), item(2), item(4), var, item(3))
                            Case Else
                                stSqlProp = BuildSQL_Operator(item(0), item(2), item(4), var, item(3))
                        End Select
                    Else
                        Select Case item(1)
                            Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064", "", "", "", "", "", "") '"Etat"
                                stSqlProp = BuildSQL_Operator_system_State(item(0), item(2), item(3))
                            Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065", "", "", "", "", "", "") '"Nom de fichier"
                                stSqlProp = BuildSQL_Operator_system_NameOfFile(item(0), item(2), item(3))
                        End Select
                    End If
                    sQuery += stSqlProp
                Next
            End If

            If nNodeLevelN.Parent Is Nothing = False Then
                Dim nodeParent As TreeNode = nNodeLevelN.Parent

                Dim clN2 As New clPDMSearchLevels
                clN2 = nodeParent.Tag
                Dim a As Integer = 0
                If clN2.stPath <> "" Then
                    sQuery &= BuildMoreSearch(nodeParent, a)
                    For a = 0 To a - 1
                        sQuery &= ")"
                    Next
                End If
            End If

            If nNodeLevelN.FirstNode Is Nothing = False Then
                Dim nodeChild As TreeNode = nNodeLevelN.FirstNode
                Dim clN2 As New clPDMSearchLevels
                clN2 = nodeChild.Tag
                Dim a As Integer = 0
                If clN2.stPath <> "" Then
                    'on verifie que la node 
                    sQuery &= BuildLessSearch(nodeChild, a)
                    For a = 0 To a - 1
                        sQuery &= ")"
                    Next
                End If
            End If

            sQuery &= ") order by documentid"

            If stPathGeneric.Contains("%") = False Then
                sQuery = sQuery.Replace("MonChemin", stPathGeneric & "%")
            Else
                sQuery = sQuery.Replace("MonChemin", stPathGeneric)
            End If

            BackgroundWorker1.RunWorkerAsync(sQuery)

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans swfbSearch_Click", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    Friend Function BuildMoreSearch(ByVal Node As TreeNode, ByRef i As Integer) As String
        Try
            Dim clCrit As New clPDMSearchLevels
            Dim sQuery As String = ""
            Dim TemporaryQuery As String = ""
            clCrit = Node.Tag
            i = i + 1
            Dim Path As String = clCrit.stPath.Replace(cVault.RootFolderPath, "").Replace("*", "%").Replace("'", "''") & "%"
            TemporaryQuery &= "intersect select XrefDocument from XRefs where DocumentID in ( select documentid from Ax_DocumentsProjects where FullName like '" & Path & "'"

            Dim var As IEdmVariable5
            Dim SQLProp As String = ""
            For Each item As List(Of String) In clCrit.lstCriteres
                var = CType(cVault, IEdmVariableMgr5).GetVariable(item(1))
                SQLProp = ""
                If var Is Nothing = False Then
                    Select Case var.VariableType
                        Case EdmVariableType.EdmVar_Float, EdmVariableType.EdmVar_Int
                            SQLProp = BuildSQL_Operator_Number(item(0), item(2), item(4), var, item(3))
                        Case Else
                            SQLProp = BuildSQL_Operator(item(0), item(2), item(4), var, item(3))
                    End Select
                Else
                    Select Case item(1)
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064", "", "", "", "", "", "") '"Etat"
                            SQLProp = BuildSQL_Operator_system_State(item(0), item(2), item(3))
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065", "", "", "", "", "", "") '"Nom de fichier"
                            SQLProp = BuildSQL_Operator_system_NameOfFile(item(0), item(2), item(3))
                    End Select
                End If
                TemporaryQuery &= SQLProp
            Next
            sQuery = TemporaryQuery
            Dim Tmp As String = "intersect select XrefDocument from XRefs where DocumentID in ("
            sQuery = sQuery.Substring(Tmp.Length + 1)
            ExecuteSQLFoundID(sQuery, clCrit)
            If Node.Parent Is Nothing = False Then
                TemporaryQuery &= BuildMoreSearch(Node.Parent, i)
            End If

            Return TemporaryQuery

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans BuildMoreSearch", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try
    End Function

    Friend Function BuildLessSearch(ByVal Node As TreeNode, ByRef i As Integer) As String
        Try
            Dim clCrit As New clPDMSearchLevels
            Dim sQuery As String = ""
            Dim TemporaryQuery As String = ""
            clCrit = Node.Tag
            i = i + 1
            Dim Path As String = clCrit.stPath.Replace(cVault.RootFolderPath, "").Replace("*", "%").Replace("'", "''") & "%"
            TemporaryQuery &= "intersect select Documentid from XRefs where xrefDocument in ( select documentid from Ax_DocumentsProjects where FullName like '" & Path & "'"

            Dim var As IEdmVariable5
            Dim SQLProp As String = ""
            For Each item As List(Of String) In clCrit.lstCriteres
                var = CType(cVault, IEdmVariableMgr5).GetVariable(item(1))
                SQLProp = ""
                If var Is Nothing = False Then
                    Select Case var.VariableType
                        Case EdmVariableType.EdmVar_Float, EdmVariableType.EdmVar_Int
                            SQLProp = BuildSQL_Operator_Number(item(0), item(2), item(4), var, item(3))
                        Case Else
                            SQLProp = BuildSQL_Operator(item(0), item(2), item(4), var, item(3))
                    End Select
                Else
                    Select Case item(1)
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064", "", "", "", "", "", "") '"Etat"
                            SQLProp = BuildSQL_Operator_system_State(item(0), item(2), item(3))
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065", "", "", "", "", "", "") '"Nom de fichier"
                            SQLProp = BuildSQL_Operator_system_NameOfFile(item(0), item(2), item(3))
                    End Select
                End If
                TemporaryQuery &= SQLProp
            Next
            sQuery = TemporaryQuery
            Dim Tmp As String = "intersect select Documentid from XRefs where xrefDocument in ("
            sQuery = sQuery.Substring(Tmp.Length + 1)
            ExecuteSQLFoundID(sQuery, clCrit)
            If Node.FirstNode Is Nothing = False Then
                TemporaryQuery &= BuildLessSearch(Node.FirstNode, i)
            End If

            Return TemporaryQuery

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans BuildLessSearch", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try
    End Function

    Private Function GetspecialValue(ByVal sSysVar As String) As String
        Try
            Dim sQuery As String = ""
            Select Case sSysVar
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg030", "", "", "", "", "", "") 'Chemin complet
                    sQuery = "dbo.AX_GetspecialValue(3 ,  DocumentID) as 'Chemin complet', "
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg031", "", "", "", "", "", "") 'Categorie
                    sQuery = "dbo.AX_GetspecialValue(4 ,  DocumentID) as 'Categorie', "
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg032", "", "", "", "", "", "") 'Derniere version
                    sQuery = "dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', "
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg033", "", "", "", "", "", "") 'Etat
                    sQuery = "dbo.AX_GetspecialValue(6 ,  DocumentID) as 'Etat', "
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034", "", "", "", "", "", "") 'Extrait par
                    sQuery = "dbo.AX_GetspecialValue(7 ,  DocumentID) as 'Extrait par', "
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035", "", "", "", "", "", "") 'Extrait dans le dossier
                    sQuery = "dbo.AX_GetspecialValue(8 ,  DocumentID) as 'Extrait dans le dossier', "
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036", "", "", "", "", "", "") 'Extrait sur le poste
                    sQuery = "dbo.AX_GetspecialValue(9 ,  DocumentID) as 'Extrait sur le poste', "
            End Select
            Return sQuery

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans GetspecialValue", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try
    End Function

    Private Sub Display_Begin()
        UserPanelSearchLevelN.Enabled = False
        UserPanelSearchLevelN.Refresh()
        UserPanelSearchLevels.Enabled = False
        UserPanelSearchLevels.Refresh()

        swflNbrFiles.Visible = False
        swflNbrFiles.Refresh()

        swftsFavorite.Enabled = False
        swfbClosePDMSearch.Enabled = False

        swfpbProgress.Visible = True
        swfpbProgress.Refresh()

        swflSearchProcess.Text = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg010", "", "", "", "", "", "")
        swflSearchProcess.Visible = True
        swflSearchProcess.Refresh()

        swfbSearch.Enabled = False
        swfbSearch.Refresh()

        TreeListView1.mcListTreeView.Enabled = False
        TreeListView1.mcListTreeView.BeginUpdate()

        swfbStopProcess.Visible = True
        swfbClosePDMSearch.Visible = False

    End Sub

    Private Sub Display_End()
        UserPanelSearchLevelN.Enabled = True
        UserPanelSearchLevelN.Refresh()
        UserPanelSearchLevels.Enabled = True
        UserPanelSearchLevels.Refresh()

        swfbClosePDMSearch.Enabled = True
        swftsFavorite.Enabled = True

        swfpbProgress.Visible = False
        swfpbProgress.Refresh()

        swflSearchProcess.Visible = False
        swflSearchProcess.Refresh()

        swfbSearch.Text = myPDMStandard.mcmyCAD.Traduction("swffPDMSearch.UserPanelSearch1.Text", "", "", "", "", "")
        swfbSearch.ImageIndex = 13
        swfbSearch.Refresh()
        swfbSearch.Enabled = True

        TreeListView1.mcListTreeView.EndUpdate()
        TreeListView1.mcListTreeView.Enabled = True

        swfbStopProcess.Visible = False
        swfbClosePDMSearch.Visible = True

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        swflNbrFiles.Visible = False
    End Sub

    Private Function Search(ByVal QuerySQL As String, ByVal worker As BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try

            Dim lstResultSearch As New List(Of List(Of String))
            Using oConnection
                Dim oCommand As New OleDb.OleDbCommand(QuerySQL)
                oConnection.ConnectionString = stConnectionSQL
                oCommand.Connection = oConnection
                oConnection.Open()
                Dim drSearch As OleDb.OleDbDataReader

                drSearch = oCommand.ExecuteReader()

                While drSearch.Read()
                    ''On verifie si le BackGroungWorker ne doit pas être Annulé
                    If worker.CancellationPending = True Then
                        e.Cancel = True
                        Exit While
                    End If
                    Dim lstTemp As New List(Of String)

                    Dim values(drSearch.FieldCount - 1) As Object
                    For i = 0 To drSearch.GetValues(values) - 1
                        lstTemp.Add(drSearch.GetName(i) & ";" & values(i).ToString)
                    Next

                    lstResultSearch.Add(lstTemp)

                    Dim fold As IEdmFolder5
                    fold = cVault.GetFolderFromPath(cVault.RootFolderPath & lstTemp(2).Split(";")(1))

                    Dim lstResult As New List(Of clRefs)
                    If blMultiNiv Then
                        lstResult = SearchRefSQL(lstTemp)
                    End If

                    If fold IsNot Nothing AndAlso fold.HasRightsEx(1, 0) = True Then
                        Me.Invoke(New Action(Of List(Of String), List(Of clRefs))(AddressOf DisplayResultTreeListView2), lstTemp, lstResult)
                        worker.ReportProgress(1)
                    End If
                End While

                drSearch.Close()
                oConnection.Close()
            End Using
            Return lstResultSearch

        Catch ex As Exception
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg049", "", "", "", "", "", ""), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans Search", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try
    End Function

    Private Sub DisplayResultTreeListView2(ByVal lstResult As List(Of String), ByVal lstRefs As List(Of clRefs))
        TopMost = False
        Try
            Dim lstviDocument As New ListViewItem
            Dim i As Integer = 0

            For Each Item As String In lstResult
                If i = 1 Then
                    lstviDocument = TreeListView1.mcListTreeView.Items.Add(Item.Split(";").Last.ToString)
                    lstviDocument.Tag = cVault.RootFolderPath & lstResult(2).Split(";")(1) & lstResult(1).Split(";")(1)
                    ApplyImageIndex(lstviDocument, True)
                End If
                i += 1
                If i > 2 Then
                    lstviDocument.SubItems.Add(Item.Split(";")(1))
                End If
            Next

            If lstRefs Is Nothing = False Then
                If lstclFoundValues.Count > 0 Then
                    lstviDocument.StateImageIndex = 1

                    For Each item In lstclFoundValues
                        Dim clRef As clRefs

                        clRef = lstRefs.Find(AddressOf item.RefMatchID)

                        If clRef Is Nothing = False Then
                            Dim lstCurentList As New ListViewItem
                            Dim lstNew As New ListViewItem

                            Dim file5 As IEdmFile5 = cVault.GetObject(EdmObjectType.EdmObject_File, item.ID)
                            Dim lstRefValues As New List(Of String)

                            If file5 Is Nothing = False Then

                                lstRefValues = GetRefVariablesValues(lstResult, item.ID)

                                lstCurentList = TreeListView1.mcListTreeView.Items.Add(file5.Name)
                                lstCurentList.ForeColor = System.Drawing.Color.Blue
                                lstCurentList.IndentCount = 1
                                lstCurentList.Tag = cVault.RootFolderPath & clRef.sPath & file5.Name
                                lstCurentList.ToolTipText = item.clCrit.stNiveau

                                ApplyImageIndex(lstCurentList, False)

                                For Each itemRefValues In lstRefValues
                                    lstCurentList.SubItems.Add(itemRefValues)
                                Next

                            End If
                        End If
                    Next
                Else
                    lstviDocument.StateImageIndex = 2
                    lstviDocument.IndentCount = 0

                End If
            Else
                lstviDocument.StateImageIndex = 2
            End If

            TreeListView1.mcListTreeView.Refresh()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans 'DisplayResultTreeListView2'", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return
        End Try
    End Sub

    Private Function GetRefVariablesValues(ByVal lstVar As List(Of String), ByVal sId As String) As List(Of String)
        Dim lstResult As New List(Of String)
        Dim sQuery As String = "select distinct DocumentPath as 'Emplacement', "
        Try
            For Each Item In lstVarToDisplay
                Dim x() As String = Item.Split(";")
                If x(1) = "" Then
                    sQuery += GetspecialValue(x(0))
                Else
                    sQuery &= "dbo.AX_GetVarValue( " & x(1) & " ,  DocumentID) as '" & x(0).Replace("'", "''") & "', "
                End If
            Next

            sQuery = sQuery.Remove(Len(sQuery) - 2, 2)
            sQuery &= " from Ax_DocumentsProjects where DocumentID = ?"

            Dim oCommand As New OleDb.OleDbCommand(sQuery)
            oCommand.Connection = oConnection
            oCommand.Parameters.AddWithValue("@DocumentID", sId)
            Using drSearch As OleDb.OleDbDataReader = oCommand.ExecuteReader()
                While drSearch.Read()
                    Dim values(drSearch.FieldCount - 1) As Object
                    For i = 0 To drSearch.GetValues(values) - 1
                        lstResult.Add(values(i).ToString)
                    Next
                End While
            End Using

            Return lstResult
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans GetRefVariablesValues", False, Nothing)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try
    End Function

End Class
