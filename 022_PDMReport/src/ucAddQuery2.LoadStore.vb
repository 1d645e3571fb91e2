Imports EPDM.Interop
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMReport
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports myPDMStandard2013.myPDMtools

Partial Public Class ucAddQuery2
    Inherits System.Windows.Forms.UserControl

    '*****************************************
    ' Declaration des variables partagées
    '*****************************************


    '*********************************************************************
    ' Chargement des valeurs dans les ComboBox et dans le ListView
    '*********************************************************************
    Public Sub LoadData(_edmVault As EdmVault5, _myPDMStandard As myPDMStandard2013.Standard, lstQueries As List(Of PDMReportConfigData.clQuery), _
        _rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData))

        ' These fields must be set before the loaders run: LoadTasksNames reads rtcmTaskConfigMng
        ' and loadWorkflows casts edmVault. Nothing here clears the lists first, so a second call
        ' appends duplicate entries.
        edmVault = _edmVault
        myPDMStandard = _myPDMStandard
        rtcmTaskConfigMng = _rtcmTaskConfigMng

        'Charge la Class des variables partagées
        SharedData = New clShared(myPDMStandard)

        ' Any exception in one step jumps to the Catch and skips every later step, so a failure in
        ' LoadQuery or loadWorkflows also leaves the ListView and the condition lists empty.
        Try
            ' Chargement de la requete sélectionnée Query
            LoadQuery()


            ' Charge les états
            loadWorkflows()

            ' Charge les dates
            LoadDates()

            ' Charge les taches
            LoadTasksNames()

            ' Charge les status obsolètes
            UcDrw3D1.LoadData(myPDMStandard, edmVault, Nothing, True)
            UcDrw3D2.LoadData(myPDMStandard, edmVault, Nothing, True)
            UcBadStatus1.LoadData(myPDMStandard, edmVault, Nothing, True)

            ' Chargement des nom 
            UcVerifyName1.LoadData(myPDMStandard, edmVault, Nothing, True)

            '*******************************************************************
            ' Rempli le listview avec la list contenu dans la structure Config
            '*******************************************************************
            If lstQueries IsNot Nothing Then

                For Each Query In lstQueries
                    Dim sQueryName As String = String.Empty
                    SharedData.DcQuery.TryGetValue(Query.Name, sQueryName)

                    Dim NewLvl = swflvQuery.Items.Add(sQueryName)
                    NewLvl.ImageIndex = 0   ' Item
                    ' The Tag holds the query object itself. StoreData returns these Tags in list
                    ' order, so they are what gets saved.
                    NewLvl.Tag = Query

                    ' Looked up by the same stored name as the display text. An unknown name
                    ' gives an empty tooltip, as it gives an empty text.
                    Dim sToolTip As String = String.Empty
                    SharedData.DcQueryToolTipText.TryGetValue(Query.Name, sToolTip)
                    NewLvl.ToolTipText = sToolTip
                Next
            End If

            '*********************************************************************
            ' Remplissage de la list des options WasIn et des options de variable
            '*********************************************************************
            swfcbOptionWasIn.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg210"))   ' Doit être présent
            swfcbOptionWasIn.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg211"))   ' Ne doit pas avoir été
            swfcbOptionWasIn.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg212"))   ' A été

            swfcbOptionsVariable.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg217"))   ' <=
            swfcbOptionsVariable.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg218"))   ' <
            swfcbOptionsVariable.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg219"))   ' >
            swfcbOptionsVariable.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg220"))   ' >=
            ' Starts on the first comparison operator so the combo is never left unselected.
            swfcbOptionsVariable.SelectedIndex = 0

            '*********************************************************************
            ' Charge les variables Liste des conditions de comparaison
            '*********************************************************************
            Dim oPos As IEdmPos5 = Nothing
            Dim oVariable As IEdmVariable5
            Dim oVariableMgr As IEdmVariableMgr5

            ' Options de condition de comparaison des varaiables
            swfcbVariableValueConditions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg030"))   ' Egal à
            swfcbVariableValueConditions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg031"))   ' Différnet de
            swfcbVariableValueConditions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg032"))   ' Contient
            swfcbVariableValueConditions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg033"))   ' Ne contient pas
            swfcbVariableValueConditions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034"))   ' Commence par
            swfcbVariableValueConditions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035"))   ' Ne Commence pas par
            swfcbVariableValueConditions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036"))   ' Fini par

            ' Both combos get the same seven conditions, then the vault variable names are
            ' appended after them. Indices 0 to 6 are conditions and 7 onward are variable names.
            swfcbVariableDuplicate.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg030"))   ' Egal à
            swfcbVariableDuplicate.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg031"))   ' Différnet de
            swfcbVariableDuplicate.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg032"))   ' Contient
            swfcbVariableDuplicate.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg033"))   ' Ne contient pas
            swfcbVariableDuplicate.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg034"))   ' Commence par
            swfcbVariableDuplicate.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg035"))   ' Ne Commence pas par
            swfcbVariableDuplicate.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg036"))   ' Fini par

            ' The vault object also serves as the variable manager.
            oVariableMgr = CType(edmVault, IEdmVariableMgr5)
            oPos = oVariableMgr.GetFirstVariablePosition()
            ' GetNextVariable advances oPos, and the loop stops when the position becomes null.
            While Not (oPos.IsNull)
                oVariable = oVariableMgr.GetNextVariable(oPos)
                swfcbVariableValueConditions.Items.Add(oVariable.Name)
                swfcbVariableDuplicate.Items.Add(oVariable.Name)
            End While

        Catch ex As Exception
            ' ralreTia_WriteInLog & ralreTia_WriteErrInLog
            myPDMStandard.ralreTia_WriteInLog("ucAddQuery2: Erreur dans 'LoadData'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try

    End Sub

    '*********************************************************************
    '
    ' Récuperation des données depuis ListView
    '
    '*********************************************************************
    Public Function StoreData() As List(Of PDMReportConfigData.clQuery)
        Dim lstQueries As New List(Of PDMReportConfigData.clQuery)

        Try
            ' Stock les requetes dans la structure Config
            For Each Item As ListViewItem In swflvQuery.Items
                ' On an exception the Catch returns only the queries copied before the failure,
                ' not an empty list.
                lstQueries.Add(CType(Item.Tag, PDMReportConfigData.clQuery))
            Next

            Return lstQueries

        Catch ex As Exception
            ' ralreTia_WriteInLog & ralreTia_WriteErrInLog
            myPDMStandard.ralreTia_WriteInLog("ucAddQuery2: Erreur dans 'StoreData'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
            Return lstQueries
        End Try

    End Function

    '*********************************************************************
    ' 
    ' Chargement des noms de taches
    ' 
    '*********************************************************************
    Private Sub LoadTasksNames()
        Dim serveur As String = ""
        Dim sBase As String = ""
        Dim sConnexionString As String = ""

        Try
            ' With no SQL user configured the task combo stays completely empty, without even the
            ' "none" entry.
            If String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.General_UserSQL) Then
                Exit Sub
            End If

            ' Server and database names are filled in by this call. When it fails, only a log line
            ' is written and the task combo stays empty.
            If myPDMStandard.mcPdm.GetDbServerAndDbName(serveur, sBase, edmVault) Then
                sConnexionString = myPDMStandard.mcPdm.FormatConnexionString(serveur, sBase, rtcmTaskConfigMng.Configuration.General_UserSQL, rtcmTaskConfigMng.Configuration.General_SQLPassWord)
            Else
                myPDMStandard.ralreTia_WriteInLog("Erreur dans dans la récuperation du nom du serveur et du nom de la base ePDM", False)
                Exit Sub
            End If

            ' Requete SQL
            Dim ReqSQL As String = "select TaskName from Tasks"

            Dim lstNames As New List(Of String)

            Service.ExecuteQuery(oConnection, sConnexionString, myPDMStandard, ReqSQL, lstNames)
            ' The "none" entry is added first, so index 0 means no task and real task names start
            ' at index 1.
            swfcbTaskNames.Items.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg189"))    ' Aucune
            swfcbTaskNames.Items.AddRange(lstNames.ToArray)

        Catch ex As Exception
            ' ralreTia_WriteInLog & ralreTia_WriteErrInLog
            myPDMStandard.ralreTia_WriteInLog("PDMReport: Erreur dans 'LoadTasksNames'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ' *********************************************************************
    ' Charge les Queries depuis SharedData.DcQuery
    ' *********************************************************************
    Private Sub LoadQuery()
        Try
            ' The combo order is the dictionary's enumeration order, which the index list in
            ' swfbAdd_Click depends on.
            For Each cKey As KeyValuePair(Of String, String) In SharedData.DcQuery
                swfcbQueries.Items.Add(cKey.Value)
            Next


        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMStandard.ralreTia_WriteInLog("PDMReport: erreur dans 'LoadQuery'", False)
            ' ralreTia_WriteInLog & ralreTia_WriteErrInLog
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub


    '*********************************************************************
    ' Listes les flux de travail
    '*********************************************************************
    Private Sub loadWorkflows()
        Try
            Dim pos As IEdmPos5
            Dim oWorkflow As IEdmWorkflow4

            Dim edmWorkflowMgr As IEdmWorkflowMgr6

            edmWorkflowMgr = CType(edmVault, IEdmWorkflowMgr6)

            ' Only the WasInState combo is sorted, so the same workflow can sit at different
            ' indices in the two combos. Match them by name, not by index.
            swfcbFluxWasInState.Sorted = True
            pos = edmWorkflowMgr.GetFirstWorkflowPosition()

            Do Until pos.IsNull = True
                oWorkflow = edmWorkflowMgr.GetNextWorkflow(pos)
                Dim wkflName As String = oWorkflow.Name
                swfcbFluxWasInState.Items.Add(wkflName)
                swfcbFluxGoToState.Items.Add(wkflName)
            Loop

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            ' ralreTia_WriteInLog & ralreTia_WriteErrInLog
            myPDMStandard.ralreTia_WriteInLog("PDMReport: erreur dans 'loadWorkflows'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub


    '*********************************************************************
    ' Chargement des dates
    '*********************************************************************
    Private Sub LoadDates()
        Dim Dates As New List(Of String)
        Try
            ' The same seven entries go into three combos in this order, so the "Variable" choice
            ' is always index 6 in each.
            Dates.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg179"))    ' Auto 0
            Dates.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg180"))    ' Auto 1
            Dates.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg181"))    ' Auto 2
            Dates.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg182"))    ' Auto 3
            Dates.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg183"))    ' Auto 4
            Dates.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg184"))    ' Auto 5
            Dates.Add(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg252"))    ' Variable


            swfcbAuto.Items.AddRange(Dates.ToArray)
            swfcbAutoWasInState.Items.AddRange(Dates.ToArray)
            swfcbAutoTasks.Items.AddRange(Dates.ToArray)


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

            ' ralreTia_WriteInLog & ralreTia_WriteErrInLog
            myPDMStandard.ralreTia_WriteInLog("PDMReport: erreur dans 'LoadDates'", False)
            myPDMStandard.ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ' *********************************************************************************
    ' Click sur le bouton pour Insérer ou Modifier la requête
    ' *********************************************************************************
    Private Sub swfbAdd_Click(sender As Object, e As EventArgs) Handles swfbAdd.Click

        ' Insert or modify mode is chosen by comparing the button caption with translated message
        ' msg202, so the caption must be set from that same translation or every click falls
        ' through to the modify branch.
        If swfbAdd.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg202") Then
            ' Insertion Dans la liste

            ' Si la requete n'existe pas dans la liste
            ' id 2 = Composant BOM à statut obsolète par rapport au statut de la Révision
            ' id 3 = Fichier de dessin à statut obsolète par rapport au statut de la Révision
            ' id 6 = Fichiers sans correspondance PDF
            ' id 8 = Affiche tous les fichiers ayant un nom non conforme
            ' id 9 = Fichier de dessin 2D inséré Sans correspondance PDF
            ' id 12 = Status Vérifié pour les fichiers 2D
            ' id 14 = Fichier(s) sans correspondance 3D
            ' id 23 = Variables à mettre à jour suivant l'état
            ' id 24 = Variables à mettre à jour suivant la fonction Simulation


            If Not {2, 3, 6, 8, 9, 12, 14, 23, 24}.ToList.Exists(Function(x) x = swfcbQueries.SelectedIndex) AndAlso swfcbQueries.SelectedItem IsNot Nothing Then
                ' Vérifie si la requete est deja dans la liste
                For Each lvItem As ListViewItem In Me.swflvQuery.Items
                    ' The indices listed above are positions in swfcbQueries, which follow the
                    ' enumeration order of SharedData.DcQuery in LoadQuery. Those queries skip
                    ' this check and may be added more than once. Duplicates are detected by
                    ' display text, not by query key.
                    If lvItem.Text = Me.swfcbQueries.Text Then
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg251"), "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Clearing the selection means a second click without a new choice fails
                        ' the -1 check below and shows the msg201 warning.
                        swfcbQueries.SelectedIndex = -1
                        Exit Sub
                    End If
                Next
            End If


            ' SelectedIndex is -1 when nothing is chosen, including right after a duplicate was
            ' rejected.
            If (swfcbQueries.SelectedIndex <> -1) Then
                AddQueryInList(False)
            Else
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg201"), "PDMReport", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Else
            ' Modification de la requete
            AddQueryInList(True)
        End If


    End Sub

End Class
