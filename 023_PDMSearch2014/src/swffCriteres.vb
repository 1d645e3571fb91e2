' Provides a dialog where the user picks a vault variable, an operator and a value, and turns a
' tree of search levels into one SQL text over the vault database. On load it lists the name of
' each vault variable. Diplay_Operators fills the operator list with translated labels that depend
' on the variable type. BuildSQL_Operator and BuildSQL_Operator_Number match those same labels to
' turn one criterion into an intersect clause. BuildMore climbs from a tree node through its
' parents and BuildLess descends through first children; each level contributes a path filter plus
' its criteria and is tied to the next level through the XRefs table.
' ExcecuteQuery_And_Display_Values runs a query on the OleDb connection and lists the first column
' of each row in the value box.
Imports System.Data.OleDb
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools

Public Class swffCriteres


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before Close lets a caller of ShowDialog tell OK from Cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Used both to list variables at load and to resolve each criterion's variable name to its
    ''' type and ID while building SQL.
    ''' </summary>
    Private edmVault As EPDM.Interop.epdm.IEdmVault5
    Private oConnection As OleDbConnection
    Private stConnectionString As String
    Private iIndex As Integer
    Private blModif As Boolean
    ''' <summary>
    ''' When True, every text comparison built by BuildSQL_Operator gets a case- and
    ''' accent-sensitive collation.
    ''' </summary>
    Private blOptionCase As Boolean
    Private blOptionWatchValue As Boolean

    Private oFormPDMSearch As swffPDMSearch
    Private myPDMStandard As myPDMStandard2013.Standard


    Public Sub New(ByVal _Vault As EPDM.Interop.epdm.IEdmVault5, ByRef _oConnection As OleDbConnection, ByVal _stConnectionString As String, _
                   ByVal _iIndex As Integer, ByVal _blModif As Boolean, ByVal _oFormPDMSearch As swffPDMSearch, _
                    ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _blOptionCase As Boolean, ByVal _blOptionWatchValue As Boolean)

        ' InitializeComponent runs before the fields are set so the designer controls exist when
        ' the Load handler fills them.
        Me.InitializeComponent()
        Me.oFormPDMSearch = _oFormPDMSearch
        Me.edmVault = _Vault
        ' The connection is kept in a field; ExcecuteQuery_And_Display_Values sets its connection
        ' string from stConnectionString on each run.
        Me.oConnection = _oConnection
        Me.stConnectionString = _stConnectionString
        Me.iIndex = _iIndex
        Me.blModif = _blModif
        Me.myPDMStandard = _myPDMStandard
        Me.blOptionCase = _blOptionCase
        Me.blOptionWatchValue = _blOptionWatchValue
    End Sub
    ''' <summary>
    ''' Only the translation and log object and the two options are set here; vault and connection
    ''' stay Nothing, and the Load listing and the SQL builders read the vault.
    ''' </summary>
    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _blOptionCase As Boolean, ByVal _blOptionWatchValue As Boolean)

        Me.InitializeComponent()
        Me.myPDMStandard = _myPDMStandard
        Me.blOptionCase = _blOptionCase
        Me.blOptionWatchValue = _blOptionWatchValue
    End Sub

    Private Sub swffCriteres_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oPos As EPDM.Interop.epdm.IEdmPos5 = Nothing
        Dim oVar As EPDM.Interop.epdm.IEdmVariable5
        Dim nItem As New ListViewItem

        Try
            Dim vMgr_Variable As EPDM.Interop.epdm.IEdmVariableMgr5
            vMgr_Variable = edmVault
            ' The position object walks the vault's variable list; IsNull turns true after the
            ' last GetNextVariable, so a vault with no variables adds nothing to the combo.
            oPos = vMgr_Variable.GetFirstVariablePosition

            Do Until oPos.IsNull
                oVar = vMgr_Variable.GetNextVariable(oPos)
                'Remplis la liste des variables
                swfcbVarSelected.Items.Add(oVar.Name)
            Loop
        Catch ex As Exception
            ' On failure the message is shown and logged, and the combo keeps the names added
            ' before the error.
            MessageBox.Show(Me, ex.Message, "PDMSearch", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans swffCriteres_Load")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the SQL for a node and, recursively, for each ancestor: the node's path select, then
    ''' one intersect clause per criterion, then a join through XRefs to the parent's query. i is
    ''' passed by reference and rises by one per level that contributes text.
    ''' </summary>
    Private Function BuildMore(ByVal Node As TreeNode, ByRef i As Integer) As String
        Dim Query As String = ""
        Dim lstQuery As New List(Of String)
        Dim stPathQuery As String
        Dim stTempQuery As String

        Dim SearchLevelsChild As TaskConfigData.clPDMSearchLevels = New TaskConfigData.clPDMSearchLevels
        Try
            ' The Tag must hold a clPDMSearchLevels; another type makes CType throw and the Catch
            ' returns an empty string.
            SearchLevelsChild = CType(Node.Tag, TaskConfigData.clPDMSearchLevels)

            ' A level with an empty path contributes nothing and leaves i unchanged.
            If SearchLevelsChild.stPath = "" Then Return Query

            i += 1

            ' A trailing backslash makes a prefix match: with root "C:\Vault" and path
            ' "C:\Vault\Parts\", the fragment becomes "\Parts\%'"; without it the path must match
            ' exactly. Single quotes are doubled so the literal stays closed.
            If SearchLevelsChild.stPath.Last = "\" Then
                stPathQuery = SearchLevelsChild.stPath.Replace(edmVault.RootFolderPath, "").Replace("'", "''") & "%'"
            Else
                stPathQuery = SearchLevelsChild.stPath.Replace(edmVault.RootFolderPath, "").Replace("'", "''") & "'"
            End If
            ' The user's star wildcard becomes the LIKE wildcard, so "\Parts\A*" ends as
            ' "\Parts\A%'".
            stPathQuery = stPathQuery.Replace("*", "%")
            ' The fragment already carries its closing quote, so this is a complete select of
            ' documents whose FullName matches.
            lstQuery.Add("select DocumentID from Ax_DocumentsProjects where FullName like '" & stPathQuery)

            ' Each criterion is read as a list of at least four strings: variable name, operator
            ' label, value and all-versions flag, indexed 0 to 3 below.
            For Each val As List(Of String) In SearchLevelsChild.lstCriteres
                Dim nVar As EPDM.Interop.epdm.IEdmVariableMgr5
                Dim oVar As EPDM.Interop.epdm.IEdmVariable5

                nVar = edmVault
                oVar = nVar.GetVariable(val.First)
                stTempQuery = ""

                ' Float and int variables use the numeric operators. Every other type, as in
                ' Diplay_Operators, uses the text operators.
                Select Case oVar.VariableType
                    Case EPDM.Interop.epdm.EdmVariableType.EdmVarType_Float, EPDM.Interop.epdm.EdmVariableType.EdmVarType_Int
                        ' The value string is converted to Decimal at this call; a non-numeric
                        ' value throws here and the Catch returns an empty query for this level.
                        stTempQuery = BuildSQL_Operator_Number(val(1), val(3), oVar, val(2))
                    Case Else
                        stTempQuery = BuildSQL_Operator(val(1), val(3), oVar, val(2))

                End Select
                lstQuery.Add(stTempQuery)
            Next

            ' Each criterion clause starts with "intersect", so appended after the path select it
            ' keeps only documents meeting the path and every criterion.
            For Each val As String In lstQuery
                Query += val
            Next


            ' The current i is saved before recursing; if the parent gives nothing, i is restored
            ' so it counts only levels whose text was appended.
            If Node.Parent IsNot Nothing Then
                Dim iLevels As Integer = i
                Dim stParentQuery As String = BuildMore(Node.Parent, i)

                If stParentQuery = "" Then
                    i = iLevels
                ElseIf Node.Parent.Text.Contains("-") Then
                    Query += "intersect select Documentid from XRefs where xrefDocument in (" & stParentQuery
                Else
                    Query += "intersect select xrefDocument from XRefs where Documentid in (" & stParentQuery
                End If
            End If

            Return Query
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans BuildMore")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)

            ' Any failure at this level yields an empty string, which the calling level treats
            ' like a level without a path.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Mirror of BuildMore that descends instead of climbing: the node's path and criteria, then a
    ''' join through XRefs to the query built for its first child, with i counting contributing
    ''' levels the same way.
    ''' </summary>
    Private Function BuildLess(ByVal Node As TreeNode, ByRef i As Integer) As String
        Dim Query As String = ""
        Dim lstQuery As New List(Of String)
        Dim stPathQuery As String
        Dim stTempQuery As String
        Dim SearchLevelsChild As TaskConfigData.clPDMSearchLevels = New TaskConfigData.clPDMSearchLevels
        Try

            SearchLevelsChild = CType(Node.Tag, TaskConfigData.clPDMSearchLevels)
            ' An empty path stops the descent here, and the caller restores its own count.
            If SearchLevelsChild.stPath = "" Then Return Query

            i += 1

            ' Same path rule as BuildMore: trailing backslash gives a prefix match, quotes are
            ' doubled, root folder removed.
            If SearchLevelsChild.stPath.Last = "\" Then
                stPathQuery = SearchLevelsChild.stPath.Replace(edmVault.RootFolderPath, "").Replace("'", "''") & "%'"
            Else
                stPathQuery = SearchLevelsChild.stPath.Replace(edmVault.RootFolderPath, "").Replace("'", "''") & "'"
            End If

            stPathQuery = stPathQuery.Replace("*", "%")
            lstQuery.Add("select DocumentID from Ax_DocumentsProjects where FullName like '" & stPathQuery)

            ' Criteria lists have the same layout as in BuildMore: name, operator label, value,
            ' all-versions flag.
            For Each val As List(Of String) In SearchLevelsChild.lstCriteres
                Dim nVar As EPDM.Interop.epdm.IEdmVariableMgr5
                Dim oVar As EPDM.Interop.epdm.IEdmVariable5

                nVar = edmVault
                oVar = nVar.GetVariable(val.First)
                stTempQuery = ""

                Select Case oVar.VariableType
                    Case EPDM.Interop.epdm.EdmVariableType.EdmVarType_Float, EPDM.Interop.epdm.EdmVariableType.EdmVarType_Int
                        stTempQuery = BuildSQL_Operator_Number(val(1), val(3), oVar, val(2))
                    Case Else
                        stTempQuery = BuildSQL_Operator(val(1), val(3), oVar, val(2))

                End Select
                lstQuery.Add(stTempQuery)
            Next

            For Each val As String In lstQuery
                Query += val
            Next

            ' Only the first child is followed at each level, so a node's other children are not
            ' part of this query.
            If Node.FirstNode IsNot Nothing Then
                Dim iLevels As Integer = i
                Dim stChildQuery As String = BuildLess(Node.FirstNode, i)

                If stChildQuery = "" Then
                    i = iLevels
                ElseIf Node.FirstNode.Text.Contains("+") Then
                    Query += "intersect select xrefDocument from XRefs where Documentid in (" & stChildQuery
                Else
                    Query += "intersect select Documentid from XRefs where xrefDocument in (" & stChildQuery
                End If
            End If

            Return Query
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans BuildLess")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Runs the given SQL and fills swfcbVarValue with the first column of every returned row as
    ''' text.
    ''' </summary>
    Private Sub ExcecuteQuery_And_Display_Values(ByVal _FinalQuery As String)
        Try
            Using oConnection
                Dim oComand As New OleDbCommand(_FinalQuery)

                ' The connection string is set before Open, so the connection must be closed when
                ' this is called.
                oConnection.ConnectionString = stConnectionString
                oComand.Connection = oConnection
                oConnection.Open()
                Dim oReader As OleDbDataReader = oComand.ExecuteReader

                ' Old values are cleared only after the reader has opened, so a failing query
                ' leaves the previous list in place.
                swfcbVarValue.Items.Clear()
                While oReader.Read

                    swfcbVarValue.Items.Add(oReader.Item(0).ToString)

                End While
                swfcbVarValue.Refresh()
                oReader.Close()
                oConnection.Close()


                ' A single result is selected at once so the user need not pick it.
                If swfcbVarValue.Items.Count = 1 Then
                    swfcbVarValue.SelectedItem = swfcbVarValue.Items(0)
                End If

            End Using
            _FinalQuery = ""
        Catch ex As Exception
            ' Query and connection errors are shown and logged rather than passed to the caller.
            MessageBox.Show(Me, ex.Message, "PDMSearch", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans ExcecuteQuery_And_Display_Values")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)

        End Try

    End Sub

    'REM : Affichage des différents operateurs en fonction des types de Variables
    Friend Sub Diplay_Operators(ByVal _Var As EPDM.Interop.epdm.IEdmVariable5)
        Try

            ' Int and float variables get six comparison labels, every other type the eight text
            ' labels; BuildSQL_Operator_Number and BuildSQL_Operator switch on these same
            ' translated strings, so both sides must use the same keys.
            swfcbOperator.Items.Clear()
            If (_Var.VariableType = EPDM.Interop.epdm.EdmVariableType.EdmVarType_Float Or _Var.VariableType = EPDM.Interop.epdm.EdmVariableType.EdmVarType_Int) Then
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg021"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg022"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg023"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg024"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg025"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg026"))
            Else
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019"))
                swfcbOperator.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020"))
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans Diplay_Operators")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub
    'Final Query pour des variables de type texte
    Friend Function BuildSQL_Operator(ByVal sOperator As String, _
                                    ByVal sAllVersion As String, _
                                    ByVal edmVar As EPDM.Interop.epdm.IEdmVariable5, _
                                    ByVal sValue As String) As String
        ' Builds one intersect clause for a text variable against ValueCache, filtered by the
        ' variable's ID and, unless sAllVersion is "X", by Lastversion = 1. Returns an empty
        ' string on error.
        Dim stQueryEnd As String = ""
        Try
            ' Quotes are doubled before the value goes inside the literal, so "l'axe" becomes
            ' 'l''axe'.
            sValue = Replace(sValue, "'", "''")

            ' The operator text is compared with the translated labels at run time; a label
            ' matching no case leaves the clause empty apart from the version filter.
            Select Case sOperator

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg013") 'Est égale à
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueCache = '" & sValue & "'"

                    ' The collation follows the closing quote, so it applies only to this
                    ' ValueCache comparison.
                    If blOptionCase Then stQueryEnd += " COLLATE FRENCH_CS_AS"

                    ' The VariableID filter restricts the match to rows of this variable; without
                    ' it a value held by any variable would match.
                    stQueryEnd += " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg014") 'N'est pas égale à
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueCache != '" & sValue & "'"

                    If blOptionCase Then stQueryEnd += " COLLATE FRENCH_CS_AS"

                    stQueryEnd += " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg015") 'Contient
                    ' "Contains" puts a wildcard on both sides: value "abc" gives like '%abc%'.
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueCache like '%" & sValue & "%'"

                    If blOptionCase Then stQueryEnd += " COLLATE FRENCH_CS_AS"

                    stQueryEnd += " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg016") 'Ne contient pas
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueCache not like '%" & sValue & "%'"

                    If blOptionCase Then stQueryEnd += " COLLATE FRENCH_CS_AS"

                    stQueryEnd += " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg017") 'Commence par
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueCache like '" & sValue & "%'"

                    If blOptionCase Then stQueryEnd += " COLLATE FRENCH_CS_AS"

                    stQueryEnd += " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg018") 'Ne commence pas par
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueCache not like '" & sValue & "%'"

                    If blOptionCase Then stQueryEnd += " COLLATE FRENCH_CS_AS"

                    stQueryEnd += " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg019") 'Finis par
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueCache like '%" & sValue & "'"

                    If blOptionCase Then stQueryEnd += " COLLATE FRENCH_CS_AS"

                    stQueryEnd += " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg020") 'Ne finis pas par
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueCache not like '%" & sValue & "'"

                    If blOptionCase Then stQueryEnd += " COLLATE FRENCH_CS_AS"

                    stQueryEnd += " and VariableID = " & edmVar.ID

            End Select

            'Si pas cochée ajout d'un filtre pour la recherche de tout les fichier 
            If sAllVersion <> "X" Then stQueryEnd += " and Lastversion = 1"

            ' With sAllVersion "X" no version filter is added, so older versions of a document can
            ' match too.
            Return stQueryEnd
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans BuildSQL_Operator")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)

            Return ""
        End Try
    End Function
    'Final Query pour des variables de type chiffre principalement
    Friend Function BuildSQL_Operator_Number(ByVal sOperator As String, _
                                            ByVal sAllVersion As String, _
                                            ByVal edmVar As EPDM.Interop.epdm.IEdmVariable5, _
                                            ByVal sValue As Decimal) As String
        ' Numeric counterpart of BuildSQL_Operator: compares ValueFloat with the value and adds
        ' the same VariableID and version filters; there is no quoting or collation, since the
        ' value is a Decimal.
        Dim stQueryEnd As String = ""
        Try
            Select Case sOperator

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg021") 'Est égale à
                    ' The value is written with a point as decimal separator, whatever the
                    ' current culture.
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueFloat = " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg022") 'N'est pas égale à 
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueFloat != " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg023") 'Est inférieur à
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueFloat < " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg024") 'Est inférieur ou égale à
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueFloat <= " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg025") 'Est supérieur à
                    ' Example: value 2.5, the "greater than" label, variable ID 7 and a flag other
                    ' than "X" give "intersect select DocumentID from AX_VariableValue where
                    ' ValueFloat > 2.5 and VariableID = 7 and Lastversion = 1".
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueFloat > " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID

                Case myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg026") 'Est supérieur ou égale à
                    stQueryEnd = "intersect select DocumentID from AX_VariableValue where ValueFloat >= " & sValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and VariableID = " & edmVar.ID

            End Select

            'Si pas cochée ajout d'un filtre pour la recherche de tout les fichier 
            If sAllVersion <> "X" Then stQueryEnd += " and Lastversion = 1"

            ' An unmatched operator returns only the version filter, or an empty string when
            ' sAllVersion is "X".
            Return stQueryEnd
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myPDMStandard.ralreTia_WriteInLog("Erreur dans BuildSQL_Operator_Number")
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)

            Return ""
        End Try
    End Function

End Class
