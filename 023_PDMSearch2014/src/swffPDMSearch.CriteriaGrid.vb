Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports System.IO
Imports myPDMStandard2013.myCommonMethods
Imports System.Data.OleDb
Imports myPDMStandard2013.myPDMtools
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports myPDMSWManager2013

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form


#Region "Boutons ajout + supression des lignes de la table"
    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.DataGridView1.EndEdit()

        Try
            'Test la présence d'un chemin si on est sur de l'arbo
            If swfrbPath.Checked Then
                If swftbEmplacement.Text = "" Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg001"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Else
                ' ou d'un fichier si en composition
                If swftbFile.Text = "" Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg060"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            If swfrbFile.Checked Then
                'Verification que c'est accessible
                'Pas forcement tres utile car on verifie à la validation avant de rentrer sur cette fenetre, pour le cas ou il aurait ete enleve en meme temps
                Dim oFolder As IEdmFolder5 = Nothing
                Dim oFile = cVault.GetFileFromPath(swftbFile.Text, oFolder)

                If oFile Is Nothing Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg061"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
                End If
            End If

            If Me.DataGridView1.Rows.Count > 0 Then
                'Quand on Ajoute une ligne on a envie que celle precedente soit valide.
                If Me.DataGridView1.Item(1, Me.DataGridView1.Rows.Count - 1).Value = String.Empty Then
                    Me.DataGridView1.Rows.Item(Me.DataGridView1.Rows.Count - 1).ErrorText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg067")
                    Exit Sub
                Else
                    Me.DataGridView1.Rows.Item(Me.DataGridView1.Rows.Count - 1).ErrorText = String.Empty
                End If
            End If


            'Ajouter une ligne 
            Dim I As Integer = Me.DataGridView1.Rows.Add()
            Dim oPosVariable As IEdmPos5 = Nothing


            ' "Et/Ou":
            Dim c0 As New DataGridViewComboBoxCell
            c0.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.ET"))
            c0.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU"))
            Me.DataGridView1.Item(0, I) = c0
            Me.DataGridView1.Item(0, I).Value = c0.Items.Item(0)

            Me.DataGridView1.Refresh()

            ' Critere
            Dim c1 As New DataGridViewComboBoxCell
            Dim aList As New List(Of String)
            c1.Sorted = True
            Dim oVariableMgr As IEdmVariableMgr5
            oVariableMgr = CType(cVault, IEdmVariableMgr5)
            Dim oVariable As IEdmVariable5
            ' QueryInterface for IEdmVariableMgr5 interface
            'Get first variable in list of variables defined in this vault 
            oPosVariable = oVariableMgr.GetFirstVariablePosition()
            'Loop through each variable
            While Not oPosVariable.IsNull
                'Get handle to next variable
                oVariable = oVariableMgr.GetNextVariable(oPosVariable)
                aList.Add(oVariable.Name)
            End While

            aList.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064"))
            aList.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065"))
            c1.Items.AddRange(aList.ToArray)
            Me.DataGridView1.Item(1, I) = c1

            Me.ToolStripButton2.Enabled = True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans ToolStripButton1.Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        'Supprimer une ligne
        Try
            Me.DataGridView1.EndEdit()
            Me.DataGridView1.Rows.Remove(Me.DataGridView1.CurrentRow)
            If Me.DataGridView1.Rows.Count = 0 Then Me.ToolStripButton2.Enabled = False
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans ToolStripButton2.Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Try
            If e.ColumnIndex = 3 Then
                Dim stValueSelected As String = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value

                If swfrbPath.Checked Then
                    If DataGridView1.Item(1, e.RowIndex).Value <> "" Then
                        Select Case True
                            Case DataGridView1.Item(1, e.RowIndex).Value.ToString = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064")
                                SearchPossiblesValues(e.RowIndex, stValueSelected, True, eSysCrit.Etat)
                            Case DataGridView1.Item(1, e.RowIndex).Value.ToString = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065")
                                SearchPossiblesValues(e.RowIndex, stValueSelected, True, eSysCrit.Nom_du_fichier)
                            Case Else
                                SearchPossiblesValues(e.RowIndex, stValueSelected, False)
                        End Select
                    End If
                Else
                    If DataGridView1.Item(1, e.RowIndex).Value <> "" Then
                        SearchPossiblesValuesInStructure(e.RowIndex, stValueSelected)
                    End If
                End If
            End If

            'Si on change de variable, il est necessaire de vider la liste de valeurs precedentes, car cela n'aura peut etre plus de sens
            If e.ColumnIndex = 1 Then
                DirectCast(Me.DataGridView1(3, e.RowIndex), DataGridViewComboBoxCell).Items.Clear()
                Me.DataGridView1(3, e.RowIndex).Value = Nothing
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans DataGridView1.CellBeginEdit")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            If e.RowIndex = 0 AndAlso e.ColumnIndex = 0 Then
                DirectCast(Me.DataGridView1(0, 0), DataGridViewComboBoxCell).ReadOnly = True
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans DataGridView1.CellClick")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try
            'Mettre a jour le tag du node, car tout y est!
            Dim oNode As TreeNode = Me.swftvLevels.SelectedNode

            'Recuperer les infos de la DatagridView
            Dim vlstGlobCriteres As New List(Of List(Of String))
            Dim lstCriteres As List(Of String)
            ' recuperer les criteres
            For Each dataGridViewRow As DataGridViewRow In Me.DataGridView1.Rows
                lstCriteres = New List(Of String)
                Dim i As Integer = 0
                For Each r2 As DataGridViewCell In dataGridViewRow.Cells
                    If Not r2.Value Is Nothing Then
                        If i = 0 Then
                            If r2.Value = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.ET") Then
                                lstCriteres.Add("ET")
                            Else
                                lstCriteres.Add(r2.Value)
                            End If
                        Else
                            lstCriteres.Add(r2.Value)
                        End If
                    Else
                        lstCriteres.Add("")
                    End If
                    i += 1
                Next
                vlstGlobCriteres.Add(lstCriteres)
            Next

            Dim oPars As New TaskConfigData.clPDMSearchLevels
            oPars.lstCriteres = vlstGlobCriteres


            Select Case True
                Case swfrbPath.Checked
                    oPars.enMode = Type_SearchMode.Path
                    oPars.stPath = Me.swftbEmplacement.Text
                Case swfrbFile.Checked
                    oPars.enMode = Type_SearchMode.File
                    oPars.stPath = Me.swftbFile.Text
            End Select

            oPars.stNiveau = oNode.Text
            oNode.Tag = oPars
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans DataGridView1.CellEndEdit")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
#End Region





#Region "Systeme de Construction Dynamique des valeurs possibles"
    Private Sub SearchPossiblesValues(ByVal RowIndex As Integer, ByVal sValueSelected As String, ByVal blSysCrit As Boolean, Optional ByVal eSys As eSysCrit = Nothing)

        Try
            'Changement du curseur de souris
            Cursor.Current = Cursors.WaitCursor

            'Recuperer le Node courant
            Dim oNode As TreeNode = Me.swftvLevels.SelectedNode
            Dim stQuery As String = ""


            If blSysCrit Then
                Select Case eSys
                    Case eSysCrit.Etat
                        stQuery = "select distinct S.Name From Status S, Documents D where d.CurrentStatusID = S.StatusID and documentid in ("
                    Case eSysCrit.Nom_du_fichier
                        stQuery = "select distinct D.Filename From Documents D where documentid in ("
                End Select
            Else

                If Not DataGridView1.Rows(RowIndex).Cells(4).Value = True Then
                    'Recuperer les infos Propres a la variable 
                    stQuery = "select distinct Valuecache from Ax_VariableValue where VariableID = 'ID' and LastVersion = 1 and documentid in ("
                Else
                    stQuery = "select distinct Valuecache from Ax_VariableValue where VariableID = 'ID' and documentid in ("
                End If

            End If


            Dim liste As New List(Of String)

            'Dans quelles conditions doit executer la requete appartient la liste (Utile seulement pour les criteres dans la boucle de creation de requete)
            Dim MeslstMesCrit As New List(Of List(Of String))

            'Recuperer les infos de la DatagridView(Precedente qu'on utilise comme CRITERE et qu'on a pas choisi Systematiquement en COMME)
            If DataGridView1.Rows.Count > 0 AndAlso RowIndex <> 0 Then
                For Each dataGridViewRow As DataGridViewRow In DataGridView1.Rows
                    If dataGridViewRow.Index < RowIndex Then

                        Dim lstlstCrit As New List(Of String)
                        For Each r2 As DataGridViewCell In dataGridViewRow.Cells
                            lstlstCrit.Add(r2.Value)
                        Next
                        MeslstMesCrit.Add(lstlstCrit)
                    End If
                Next
            End If

            'Critere choisi
            Dim oVarMgr As IEdmVariableMgr5 = CType(Me.cVault, IEdmVariableMgr5)

            Dim oVar = oVarMgr.GetVariable(DataGridView1.Rows(RowIndex).Cells(1).Value)
            Dim oVariable As IEdmVariable5 = oVar
            If blSysCrit = False Then
                stQuery = stQuery.Replace("'ID'", oVariable.ID)
            End If

            'Gestion du Chemin dans la requete
            Dim stPath As String
            stPath = Replace(swftbEmplacement.Text, CType(Me.cVault, IEdmVault7).RootFolderPath, "")
            stPath = stPath.Replace("*", "%")
            If stPath.Contains("%") = False Then stPath &= "%"
            stPath = stPath.Replace("'", "''")

            liste.Add("select DocumentID from Ax_DocumentsProjects where FullName like '" & stPath & "'")

            If DataGridView1(0, RowIndex).Value = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU") Then MeslstMesCrit.Clear()


            If tsbFilterWithPreviewCrit.Checked = False Then
                For Each lstCR In MeslstMesCrit
                    Dim oVar2 = oVarMgr.GetVariable(lstCR(1))
                    Dim oVariable2 As IEdmVariable5 = oVar2

                    'Doit on Appliquer ce critère ?
                    Dim stCrit As String = ""
                    If Not oVariable2 Is Nothing Then
                        Select Case oVariable2.VariableType
                            Case EdmVariableType.EdmVarType_Int, EdmVariableType.EdmVarType_Float
                                stCrit = BuildSQL_Operator_Number(lstCR(0), lstCR(2), lstCR(4), oVariable2, lstCR(3))
                            Case Else
                                stCrit = BuildSQL_Operator(lstCR(0), lstCR(2), lstCR(4), oVariable2, lstCR(3))
                        End Select
                    Else
                        Select Case lstCR(1)
                            Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064")
                                stCrit = BuildSQL_Operator_system_State(lstCR(0), lstCR(2), lstCR(3))
                            Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065")
                                stCrit = BuildSQL_Operator_system_NameOfFile(lstCR(0), lstCR(2), lstCR(3))
                        End Select
                    End If



                    liste.Add(stCrit)
                Next
            End If


            For Each var As String In liste
                stQuery &= var
            Next

            Dim iIndex As Integer = 0
            ' A level with no path adds nothing, and no "in (" is opened for it.
            If oNode.Text.Contains("+") Then
                Dim stLessReq As String = BuildLess(oNode.FirstNode, iIndex)
                If stLessReq <> "" Then stQuery &= "intersect select Documentid from XRefs" & vbTab & "where xrefDocument in (" & stLessReq
            End If

            If oNode.Text.Contains("-") Then
                Dim stMoreReq As String = BuildMore(oNode.Parent, iIndex)
                If stMoreReq <> "" Then stQuery &= "intersect select xrefDocument from XRefs where Documentid in (" & stMoreReq
            End If

            For iIndex = 0 To iIndex
                stQuery &= ")"
            Next

            'C'est uniquement pour avoir les valeurs par ordre croissant sur les variables
            If Not blSysCrit Then
                stQuery &= " order by Valuecache"
            End If

            'Executer la requete et recuperer la datatables dans une collection pour affichage dans la DatagridView
            Dim liste2 = ExcecuteQuery(stQuery, RowIndex, sValueSelected)
            DisplayValuesInCombo(liste2, RowIndex, sValueSelected)

            'Retour du curseur de souris
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans SearchPossiblesValues")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    Private Sub SearchPossiblesValuesInStructure(ByVal RowIndex As Integer, ByVal sValueSelected As String)

        Try
            'Changement du curseur de souris
            Cursor.Current = Cursors.WaitCursor

            'Recuperer la liste des REFS
            Dim lstFichiers As New List(Of clRefs)
            Dim oIEdmReference As IEdmReference9 = Nothing
            Dim levelToExplore As Integer = 0
            Dim sComputedPath As String = ""
            GetReferencedFiles(oIEdmReference, swftbFile.Text, levelToExplore, lstFichiers, cVault, sComputedPath)
            'Et le convertir pour en faire une table dans sql
            'mettre des parentheses
            Dim sRefs As String = ""
            Dim i As Integer = 1

            For Each olstComFich In lstFichiers
                sRefs &= "(" & i & "," & olstComFich.ID & "),"
                i += 1
            Next
            'retirer la derniere virugle
            sRefs = sRefs.Remove(sRefs.Length - 1, 1)

            'Recuperer l'instruction SQL
            Dim sQuery As String = ""
            Dim sqlStream As Stream
            Select Case DataGridView1.Rows(RowIndex).Cells(1).Value.ToString
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064")
                    sqlStream = Assembly.GetCallingAssembly.GetManifestResourceStream("PDMSearch_2014.SearchPossibleValues_State_InStructure.sql")
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065")
                    sqlStream = Assembly.GetCallingAssembly.GetManifestResourceStream("PDMSearch_2014.SearchPossibleValues_NameOfFile_InStructure.sql")
                Case Else
                    sqlStream = Assembly.GetCallingAssembly.GetManifestResourceStream("PDMSearch_2014.SearchPossibleValuesInStructure.sql")
            End Select

            Using oReader As New System.IO.StreamReader(sqlStream)
                sQuery = oReader.ReadToEnd
            End Using
            sQuery = sQuery.Replace("'MesRefs'", sRefs)

            Dim oVar = DirectCast(Me.cVault, IEdmVariableMgr5).GetVariable(DataGridView1.Rows(RowIndex).Cells(1).Value)

            Dim oVariable As IEdmVariable5 = oVar
            If Not oVariable Is Nothing Then
                sQuery = sQuery.Replace("'MonId'", oVariable.ID)
            End If

            'Dans quelles conditions doit executer la requete appartient la liste 
            Dim MeslstMesCrit As New List(Of List(Of String))
            'Recuperer les infos de la DatagridView(Precedente qu'on utilise comme CRITERE et qu'on a pas choisi Systematiquement en COMME)
            If DataGridView1.Rows.Count > 0 AndAlso RowIndex <> 0 Then
                For Each dataGridViewRow As DataGridViewRow In DataGridView1.Rows
                    If dataGridViewRow.Index < RowIndex Then

                        Dim lstlstCrit As New List(Of String)
                        For Each r2 As DataGridViewCell In dataGridViewRow.Cells
                            lstlstCrit.Add(r2.Value)
                        Next
                        MeslstMesCrit.Add(lstlstCrit)
                    End If
                Next
            End If
            Dim stMesCrit As String = ""

            If DataGridView1(0, RowIndex).Value = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU") Then MeslstMesCrit.Clear()


            If tsbFilterWithPreviewCrit.Checked = False Then

                For Each lstCR In MeslstMesCrit
                    Dim oVar2 = DirectCast(Me.cVault, IEdmVariableMgr5).GetVariable(lstCR(1))
                    Dim oVariable2 As IEdmVariable5 = oVar2

                    'Doit on Appliquer ce critère ?
                    If Not oVariable2 Is Nothing Then
                        Select Case oVariable2.VariableType
                            Case EdmVariableType.EdmVarType_Int, EdmVariableType.EdmVarType_Float
                                stMesCrit &= BuildSQL_Operator_Number(lstCR(0), lstCR(2), lstCR(4), oVariable2, lstCR(3))
                            Case Else
                                stMesCrit &= BuildSQL_Operator(lstCR(0), lstCR(2), lstCR(4), oVariable2, lstCR(3))
                        End Select
                    Else
                        Select Case lstCR(1)
                            Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064")
                                stMesCrit &= BuildSQL_Operator_system_State(lstCR(0), lstCR(2), lstCR(3))
                            Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065")
                                stMesCrit &= BuildSQL_Operator_system_NameOfFile(lstCR(0), lstCR(2), lstCR(3))
                        End Select
                    End If


                Next
            End If
            sQuery = sQuery.Replace("'MesCrit'", stMesCrit)

            'Executer la requete et recuperer la datatables dans une collection pour affichage dans la DatagridView
            Dim liste2 = ExcecuteQuery(sQuery, RowIndex, sValueSelected)
            DisplayValuesInCombo(liste2, RowIndex, sValueSelected)

            'Retour du curseur de souris
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans SearchPossiblesValuesInStructure")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Function ExcecuteQuery(ByVal _FinalQuery As String, ByVal RowIndex As Integer, ByVal sValueSelected As String) As List(Of String)
        Dim lstValues As New List(Of String)

        Try
            'La connection n'est pas encore disponible car on passe par la Voie de l'arbre
            Using oConnection
                ' Creation de la commande
                Dim oCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(_FinalQuery)
                oConnection.ConnectionString = stConnectionSQL
                oCommand.Connection = oConnection
                ' Ouverture de la connexion
                oConnection.Open()
                ' Appel du Reader
                Dim commandRS As System.Data.OleDb.OleDbDataReader = oCommand.ExecuteReader()

                ' Boucle pour remplir la liste avec la requete
                While commandRS.Read
                    lstValues.Add(commandRS(0).ToString)
                End While

                If Not sValueSelected Is Nothing AndAlso Not lstValues.Contains(sValueSelected) Then lstValues.Add(sValueSelected)

            End Using
            Return lstValues

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans ExcecuteQuery_And_Display_Values")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return lstValues
        End Try

    End Function

#End Region

End Class
