' Builds the SQL text of a PDM search form: one fragment per criterion row, each selecting the
' DocumentIDs that match a test on a state name, a file name or a variable value. Each operator
' builder compares the chosen operator against translated labels, writes the matching SQL
' comparison and starts the fragment with "intersect", switching to "union" when the row's
' connector is the translated OU label. BuildLess walks a tree of folder levels: each level gets a
' path filter followed by its criteria, and then links to its first child through the XRefs table.
' The shared blOptionCase flag adds a case-sensitive collation to every text comparison. Every
' builder catches its own errors, shows and logs them, and returns an empty string so that the
' failing criterion adds nothing.
Imports EPDM.Interop.epdm

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Utilitaires"


    ''' <summary>
    ''' Alimente une combobox avec des éléments en fonction d'une colonne et fixe éventuellement la Value affichée
    ''' </summary>
    Private Sub DisplayValuesInCombo(ByVal lstValues As Generic.List(Of String), ByVal RowIndex As Integer, ByVal sValueSelected As String)

        ' Column index 3 of the row is expected to be a combo cell; if it is not, the cast throws
        ' and the error is only logged.
        Try
            Dim cb As DataGridViewComboBoxCell = DataGridView1.Item(3, RowIndex)
            ' Clearing the items does not reset the cell's Value, so a previous selection stays
            ' when sValueSelected is Nothing and the list holds more than one item.
            cb.Items.Clear()
            cb.Items.AddRange(lstValues.ToArray)
            If sValueSelected IsNot Nothing Then cb.Value = sValueSelected
            ' A single choice is always selected and overrides sValueSelected, e.g. a list {"A"}
            ' with "B" requested ends with Value "A".
            If cb.Items.Count = 1 Then cb.Value = cb.Items.Item(0)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'DisplayValuesInCombo'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region

#Region "Méthodes"

    ''' <summary>
    ''' Méthode qui retourne la partie de la requête SQL de recherche système réaliser par l'utilisateur
    ''' </summary>
    Function BuildSQL_Operator_system_State(ET_OU As String, sOperator As String, sValue As String) As String

        ' Returns the state criterion as a fragment starting with a set operator, ready to be
        ' appended after another select.
        Dim stReq As String = ""
        Try
            ' Doubling single quotes keeps the value inside its SQL literal, so a value such as
            ' l'axe is written as 'l''axe'.
            sValue = Replace(sValue, "'", "''")

            ' The operator is matched against the translated labels, so the labels stored in the
            ' row must come from the same translation; msg013 to msg020 give equal, not equal,
            ' contains, not contains, starts with, not starts with, ends with, not ends with.
            Select Case sOperator
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013")
                    ' Joins Status to Documents on the current state, so only a document's present
                    ' state is tested, and deleted documents are left out.
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name = '" & sValue & "'"
                    ' The collation is attached to the literal just written, making only this name
                    ' comparison case- and accent-sensitive.
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014")
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name != '" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015")
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name like '%" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016")
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name not like '%" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017")
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name like '" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018")
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name not like '" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019")
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name like '%" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020")
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name not like '%" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
                ' An unrecognised operator falls back to an exact match.
                Case Else
                    stReq = "intersect select DocumentID From Status S, Documents D where s.Name = '" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and d.CurrentStatusID = s.StatusID and d.Deleted = 0"
            End Select
            ' With OU the fragment adds its documents to the result instead of narrowing it, e.g.
            ' "intersect select DocumentID ..." becomes "union select DocumentID ...".
            If ET_OU = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU") Then stReq = stReq.Replace("intersect", "union")
            Return stReq
        Catch ex As Exception
            ' On failure the user sees the message, the error is logged, and the empty result
            ' leaves this criterion out of the query.
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans BuildSQL_Operator")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Same operators and same connector rule as the state criterion, tested on Documents.Filename
    ''' directly, with deleted documents left out.
    ''' </summary>
    Function BuildSQL_Operator_system_NameOfFile(ET_OU As String, sOperator As String, sValue As String) As String

        Dim stReq As String = ""
        Try
            sValue = Replace(sValue, "'", "''")

            Select Case sOperator
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013")
                    ' The optional collation goes before "and Deleted = 0", so it applies to the
                    ' file name comparison only.
                    stReq = "intersect select DocumentID From Documents where Filename = '" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014")
                    stReq = "intersect select DocumentID From Documents where Filename != '" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015")
                    stReq = "intersect select DocumentID From Documents where Filename like '%" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016")
                    stReq = "intersect select DocumentID From Documents where Filename not like '%" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017")
                    stReq = "intersect select DocumentID From Documents where Filename like '" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018")
                    stReq = "intersect select DocumentID From Documents where Filename not like '" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019")
                    stReq = "intersect select DocumentID From Documents where Filename like '%" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020")
                    stReq = "intersect select DocumentID From Documents where Filename not like '%" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
                Case Else
                    ' An unrecognised operator falls back to an exact file name match.
                    stReq = "intersect select DocumentID From Documents where Filename = '" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and Deleted = 0"
            End Select
            If ET_OU = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU") Then stReq = stReq.Replace("intersect", "union")
            Return stReq
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans BuildSQL_Operator")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds a variable criterion on the cached text value in AX_VariableValue, limited to the
    ''' given variable's ID; sAllVersion decides whether only the latest version of each document is
    ''' searched.
    ''' </summary>
    Function BuildSQL_Operator(ET_OU As String, sOperator As String, sAllVersion As String, edmVar As IEdmVariable5, sValue As String) As String

        Dim stReq As String = ""
        Try
            sValue = Replace(sValue, "'", "''")

            Select Case sOperator
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013")
                    ' edmVar must be set, since its ID is read in every branch; a Nothing variable
                    ' throws and the criterion returns an empty string.
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache = '" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache != '" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache like '%" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache not like '%" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache like '" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache not like '" & sValue & "%'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache like '%" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache not like '%" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
                ' An unrecognised operator falls back to an exact text match.
                Case Else
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueCache = '" & sValue & "'"
                    If blOptionCase = True Then stReq = stReq & " COLLATE FRENCH_CS_AS"
                    stReq = stReq & " and VariableID = " & edmVar.ID
            End Select
            If ET_OU = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU") Then stReq = stReq.Replace("intersect", "union")
            ' In Visual Basic a Nothing string also equals "", so "" and Nothing both add " and
            ' Lastversion = 1", while "X" keeps every version.
            If sAllVersion = "X" Or sAllVersion = "" Then
                If sAllVersion <> "X" Then stReq = stReq & " and Lastversion = 1"
                Return stReq
            End If
            If sAllVersion Is Nothing Then
                stReq = stReq & " and Lastversion = 1"
                Return stReq
            End If
            ' "True" keeps every version and "False" limits the search to the latest version, e.g.
            ' "False" appends " and Lastversion = 1".
            If sAllVersion = "False" Or sAllVersion = "True" Then
                If sAllVersion = "False" Then stReq = stReq & " and Lastversion = 1"
                Return stReq
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans BuildSQL_Operator")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Numeric variant of the variable criterion, comparing ValueFloat; no quotes are escaped
    ''' because a Decimal prints only digits, a sign and a point, and no collation applies.
    ''' </summary>
    Function BuildSQL_Operator_Number(ET_OU As String, sOperator As String, sAllVersion As String, edmVar As IEdmVariable5, sValue As Decimal) As String

        Dim stReq As String = ""
        Try

            ' msg021 to msg026 give =, !=, <, <=, > and >= in that order.
            Select Case sOperator
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg021")
                    ' The value is written with a point as decimal separator, whatever the
                    ' current culture.
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueFloat = " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg022")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueFloat != " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg023")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueFloat < " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg024")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueFloat <= " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg025")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueFloat > " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID
                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg026")
                    stReq = "intersect select DocumentID from AX_VariableValue where ValueFloat >= " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID
            End Select
            ' The connector and version rules below work as in BuildSQL_Operator.
            If ET_OU = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.OU") Then stReq = stReq.Replace("intersect", "union")
            If sAllVersion = "X" Or sAllVersion = "" Then
                If sAllVersion <> "X" Then stReq = stReq & " and Lastversion = 1"
                Return stReq
            End If
            If sAllVersion Is Nothing Then
                stReq = stReq & " and Lastversion = 1"
                Return stReq
            End If
            If sAllVersion = "False" Or sAllVersion = "True" Then
                If sAllVersion = "False" Then stReq = stReq & " and Lastversion = 1"
                Return stReq
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans BuildSQL_Operator_Number")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the query for one folder level and, through its first child node, for each nested
    ''' level below it. Each nested level opens a "(" that this method never closes, and i is
    ''' incremented once for every level with a path, so i counts the levels that produced a
    ''' fragment. A system criterion is built from the name in its row.
    ''' </summary>
    Private Function BuildLess(Node As TreeNode, ByRef i As Integer) As String

        ' Accumulates this level's fragments and, when a child adds something, the open join to
        ' the child's query.
        Dim stReq As String = ""
        Dim lstCrits As New Generic.List(Of String)
        Dim stCrit As String = ""

        Dim itemInfo As New myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels
        Try

            ' The node's Tag must hold the level data; any other object makes the cast throw and
            ' the level returns an empty string.
            itemInfo = CType(Node.Tag, myPDMStandard2013.myPDMtools.TaskConfigData.clPDMSearchLevels)
            ' An empty path ends the recursion here without incrementing i, so a child with no
            ' path adds nothing and its parent opens no "(" for it.
            If itemInfo.stPath = "" Then Return stReq
            i += 1

            ' Removes the vault root path with a case-sensitive match, because FullName is stored
            ' relative to the root, e.g. root C:\Vault and path C:\Vault\Projets\* give
            ' \Projets\*.
            Dim stLogicalpath As String = Replace(itemInfo.stPath, cVault.RootFolderPath, "", 1, -1, CompareMethod.Binary)
            ' A user wildcard "*" becomes SQL "%", so \Projets\* becomes \Projets\%.
            stLogicalpath = stLogicalpath.Replace("*", "%")
            stLogicalpath = stLogicalpath.Replace("'", "''")
            ' A path with no wildcard becomes a prefix match, e.g. \Projets becomes \Projets%,
            ' which also takes in subfolders.
            If stLogicalpath.Contains("%") = False Then stLogicalpath = stLogicalpath & "%"

            ' The path filter comes first and carries no set operator, so every criterion fragment
            ' after it, starting with intersect or union, applies to the documents of this folder.
            lstCrits.Add("select DocumentID from Ax_DocumentsProjects where FullName like '" & stLogicalpath & "'")

            ' Each criterion holds, in order: connector, variable or system name, operator, value,
            ' and the all-versions flag.
            For Each lst As Generic.List(Of String) In itemInfo.lstCriteres
                ' A name that is not a vault variable gives Nothing and is then tried as a system
                ' criterion.
                Dim Var As IEdmVariable5 = CType(cVault, IEdmVariableMgr5).GetVariable(lst(1))
                stCrit = ""
                ' An unknown name is a system criterion, state or file name; any other name adds
                ' nothing. Integer and float variables use the numeric operators, every other
                ' type the text operators.
                If Not Var Is Nothing Then
                    Select Case Var.VariableType
                        Case EdmVariableType.EdmVar_Int, EdmVariableType.EdmVar_Float
                            ' CDec reads the value with the current culture; text that is not a
                            ' number throws here and ends the whole level with an empty string.
                            stCrit = BuildSQL_Operator_Number(lst(0), lst(2), lst(4), Var, CDec(lst(3)))
                        Case Else
                            stCrit = BuildSQL_Operator(lst(0), lst(2), lst(4), Var, lst(3))
                    End Select
                Else
                    Select Case lst(1)
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg064")
                            stCrit = BuildSQL_Operator_system_State(lst(0), lst(2), lst(3))
                        Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg065")
                            stCrit = BuildSQL_Operator_system_NameOfFile(lst(0), lst(2), lst(3))
                    End Select
                End If
                ' An empty criterion is still added, which has no effect on the concatenation
                ' below.
                lstCrits.Add(stCrit)
            Next

            ' Fragments are joined in the order of the rows with no separator, so the set
            ' operators combine with the query built so far from left to right.
            For Each stCrit In lstCrits
                stReq += stCrit
            Next

            ' Only the first child is followed; other children of this node are ignored. A child
            ' that adds nothing opens no "(".
            If Node.FirstNode IsNot Nothing Then
                ' The count before the child call is kept so it can be put back if the child adds
                ' nothing.
                Dim iLevels As Integer = i
                ' The recursion passes i by reference, so the child and its own descendants
                ' increment the same counter.
                Dim stChildReq As String = BuildLess(Node.FirstNode, i)

                If stChildReq = "" Then
                    ' A child that fails after counting itself also returns an empty string;
                    ' restoring i keeps the count equal to the parentheses actually opened.
                    i = iLevels
                ElseIf Node.FirstNode.Text.Contains("+") Then
                    ' The child's query follows the open "(", e.g. ...in (select DocumentID from
                    ' Ax_DocumentsProjects where FullName like '\B%', with the parenthesis left
                    ' open.
                    stReq = stReq & "intersect select xrefDocument from XRefs where Documentid in (" & stChildReq
                Else
                    stReq = stReq & "intersect select Documentid from XRefs where xrefDocument in (" & stChildReq
                End If
            End If

            Return stReq

        Catch ex As Exception

            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans BuildLess")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

            ' An empty result makes the parent restore i and skip the join to this level.
            Return ""
        End Try
    End Function

#End Region


End Class
