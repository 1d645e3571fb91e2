' Edits the settings of a revision-table task for a PDM vault. LoadData reads a stored
' configuration string and the vault's variable names, then fills the controls. From then on most
' handlers write each change straight into rtcmTaskConfigMng.Configuration. StoreData copies the
' remaining control values (variable list, anchor, replace flag, row height, scale flag, menu
' name) and serializes the result back to a string. LoadData must run first, because every handler
' dereferences rtcmTaskConfigMng, which is only created there.
Imports myPDMStandard2013.TaskConfiguration
Imports EPDM.Interop.epdm

Namespace RevisionTable
Public Class ucOptionRevisionTable

    ''' <summary>
    ''' Holds the configuration object that LoadData fills, the handlers edit live, and StoreData
    ''' serializes.
    ''' </summary>
    Private rtcmTaskConfigMng As RevisionTableTaskConfigurationManagement(Of RevisionTableTaskConfigData)


    ReadOnly Property IsContextMenuActive() As Boolean
        Get
            ' Reports the checkbox itself, so it stays False when TaskAction has hidden the
            ' control and nothing checked it.
            Return swfckbAddMenu.Checked
        End Get
    End Property

    ReadOnly Property getNameContextMenu() As String
        Get
            ' Returns the text even when the menu checkbox is unticked, so callers should test
            ' IsContextMenuActive first.
            Return txtCmdMenu.Text
        End Get
    End Property

    'Variable pour savoir si c'est desktop mode (false) ou tache adminsitrative (true)
    Private _TaskAction As Boolean
    Public Property TaskAction() As Boolean
        Get
            Return _TaskAction
        End Get
        Set(ByVal value As Boolean)
            _TaskAction = value
            ' Only True changes the layout: the menu row is collapsed to zero height and its
            ' controls hidden, and setting False afterwards does not restore them.
            If _TaskAction = True Then
                swftloptions.RowStyles(0).Height = 0 'Hauteur = 0
                txtCmdMenu.Visible = False
                swfckbAddMenu.Visible = False
            End If
        End Set
    End Property

    Dim _EnableMenu As Boolean
    Dim myPDMStandard As myPDMStandard2013.Standard
    Dim _edmVault As EdmVault5 'Coffre actif
    Dim _swVersion As String

    Public Sub LoadData(ByVal stLoadConfig As String, ByVal edmVault As EdmVault5, _
                        ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _stNameTask As String, ByVal swVersion As String)

        'Instanciation de myPDMStandard 
        myPDMStandard = _myPDMStandard

        _edmVault = edmVault
        _swVersion = swVersion

        'Initialization de la config manager and load config
        rtcmTaskConfigMng = New RevisionTableTaskConfigurationManagement(Of RevisionTableTaskConfigData)()
        rtcmTaskConfigMng.LoadConfigurationFromConfigString(stLoadConfig)

        '---Début chargement des données--

        'Filling list of properties
        Dim epdmVarMgr1 As IEdmVariableMgr5 = edmVault
        Dim epdmPos1 As IEdmPos5 = epdmVarMgr1.GetFirstVariablePosition
        Dim epdmVar As IEdmVariable5
        Dim lstEdmVars As New List(Of String)
        ' This entry goes ahead of the vault variables, so it is always offered first in the combo
        ' box.
        lstEdmVars.Add("#KeepSOLIDWORKSInformation")
        ' GetNextVariable returns the variable at the current position and advances epdmPos1 until
        ' it becomes null.
        While Not epdmPos1.IsNull
            epdmVar = epdmVarMgr1.GetNextVariable(epdmPos1)
            lstEdmVars.Add(epdmVar.Name)
        End While
        swfcbVar.Items.AddRange(lstEdmVars.ToArray)

        If rtcmTaskConfigMng.Configuration.glProperties IsNot Nothing Then
            ' Each saved property name becomes one list row, in saved order, numbered from 1 by
            ' addToLst.
            rtcmTaskConfigMng.Configuration.glProperties.ForEach(AddressOf addToLst)
        End If

        'Type revision
        Select Case rtcmTaskConfigMng.Configuration.TypeRevision
            Case RevisionTableTaskConfigData.eTypeRevision.Add
                cbxModiLine.Checked = False
            Case RevisionTableTaskConfigData.eTypeRevision.Update
                cbxModiLine.Checked = True
        End Select

        'Position header
        Select Case rtcmTaskConfigMng.Configuration.HeaderPosition
            Case RevisionTableTaskConfigData.eHeaderPos.swTableHeader_Top
                swfrbHeaderUp.Checked = True
                swfrbHeaderDown.Checked = False
            Case RevisionTableTaskConfigData.eHeaderPos.swTableHeader_Bottom
                swfrbHeaderUp.Checked = False
                swfrbHeaderDown.Checked = True
            Case Else
                swfrbHeaderUp.Checked = True
                swfrbHeaderDown.Checked = False
        End Select

        'Insert lines
        Select Case rtcmTaskConfigMng.Configuration.InsertLines
            Case RevisionTableTaskConfigData.eInsertLine.swTableLine_AtBegin
                swfrbAtEnd.Checked = False
                swfrbAtBegin.Checked = True
            Case RevisionTableTaskConfigData.eInsertLine.swTableLine_AtEnd
                swfrbAtEnd.Checked = True
                swfrbAtBegin.Checked = False
            Case Else
                swfrbAtEnd.Checked = True
                swfrbAtBegin.Checked = False
        End Select

        'Max number of line
        swftxtNumberLg.Text = rtcmTaskConfigMng.Configuration.MaxRowNumber

        'Hauteur ligne
        swftxtHeightLine.Text = rtcmTaskConfigMng.Configuration.RowHeight

        'Menu contexte
        swfckbAddMenu.Checked = rtcmTaskConfigMng.Configuration.AddCommandMenu
        ' Enabled is set before the text on purpose: txtCmdMenu_TextChanged ignores changes while
        ' the box is disabled, so when the menu is unticked the default name below is not written
        ' into the configuration.
        txtCmdMenu.Enabled = swfckbAddMenu.Checked
        txtCmdMenu.Text = rtcmTaskConfigMng.Configuration.NameCommandMenu
        ' With an empty stored name and a task called "Plan", the box shows
        ' "myPDMtools\RevisionTable-Plan".
        If txtCmdMenu.Text = "" Then txtCmdMenu.Text = "myPDMtools\RevisionTable-" & _stNameTask

        'Modele tableau
        swftxtPathTableModel.Text = rtcmTaskConfigMng.Configuration.PathTableModel

        'numéro de feuille à ajouter
        swftxtSheetAdd.Text = rtcmTaskConfigMng.Configuration.NumberSheetToAdd

        'Nombre de ligne max 
        swfcbRowMax.Checked = rtcmTaskConfigMng.Configuration.IsMaxRowNumber

        'Ajouter hauteur de ligne
        swfcbRowHeight.Checked = rtcmTaskConfigMng.Configuration.IsRowHeight

        'Ajouter une table de révision
        swfcbAddTableRevision.Checked = rtcmTaskConfigMng.Configuration.AddRevisionTable

        ' These lines re-apply the enabled states after the checkboxes are loaded, because
        ' CheckedChanged does not fire when a box already holds the loaded value.
        swftxtNumberLg.Enabled = swfcbRowMax.Checked
        swftxtHeightLine.Enabled = swfcbRowHeight.Checked
        UserPanel5.Enabled = swfcbAddTableRevision.Checked


        'sw ancrage table
        Select Case rtcmTaskConfigMng.Configuration.AnchorTable
            ' Codes 1 to 4 map to the four anchor radio buttons. StoreData uses the same mapping,
            ' so both places must change together. Any other value leaves the radio buttons as the
            ' designer set them.
            Case 1 'Haut gauche
                swfrbAncHG.Checked = True
            Case 2 'Haut droite
                swfrbAncHD.Checked = True
            Case 4 'Bas droite
                swfrbAncBD.Checked = True
            Case 3 'Bas gauche
                swfrbAncBG.Checked = True
        End Select

        'Force independant scale
        swfcbForceIndependent.Checked = rtcmTaskConfigMng.Configuration.ForceIndependent

        'Replace version
        Dim Ver, Sub_Ver As Integer
        ' GetVersion returns the vault's major and minor version through its two arguments.
        _edmVault.GetVersion(Ver, Sub_Ver)

        'Si on a une version supérieur à 17.0, on propose l'option de remplacement
        If Ver >= 17 Then
            swfcbReplace.Checked = rtcmTaskConfigMng.Configuration.ReplaceVersion
        Else
            swfcbReplace.Checked = False
            ' On older vaults the option is forced off and locked, so StoreData saves
            ' ReplaceVersion as False.
            swfcbReplace.Enabled = False
        End If
    End Sub

    Private Sub addToLst(ByVal stVal As String)
        Dim lvItem As ListViewItem
        ' Image index 0 is used for the row. The sub-item holds the 1-based position, so the third
        ' row shows "3".
        lvItem = swflvVar.Items.Add(stVal, 0)
        lvItem.SubItems.Add(lvItem.Index + 1)
    End Sub

    Function StoreData() As String
        Dim stConfigData As String = ""

        '---Début storing ctrl values --
        Dim stListVar As New List(Of String)

        ' List view order is the saved order of glProperties, so the up and down buttons decide
        ' the stored sequence.
        For Each objItem As ListViewItem In swflvVar.Items
            stListVar.Add(objItem.Text)
        Next
        'Ancrage
        Select Case True
            Case swfrbAncHG.Checked : rtcmTaskConfigMng.Configuration.AnchorTable = 1
            Case swfrbAncHD.Checked : rtcmTaskConfigMng.Configuration.AnchorTable = 2
            Case swfrbAncBD.Checked : rtcmTaskConfigMng.Configuration.AnchorTable = 4
            Case swfrbAncBG.Checked : rtcmTaskConfigMng.Configuration.AnchorTable = 3
            Case Else : rtcmTaskConfigMng.Configuration.AnchorTable = 4
        End Select

        'Remplacer ?
        rtcmTaskConfigMng.Configuration.ReplaceVersion = swfcbReplace.Checked

        ' The displayed menu name is saved with the ticked box, also when it was never edited.
        If swfckbAddMenu.Checked Then rtcmTaskConfigMng.Configuration.NameCommandMenu = txtCmdMenu.Text


        ' Row height is only parsed here at save time; it has no TextChanged handler like the row
        ' count.
        rtcmTaskConfigMng.Configuration.RowHeight = myPDMStandard.mcMath.ConvertStrToDbl(swftxtHeightLine.Text)
        rtcmTaskConfigMng.Configuration.glProperties = stListVar

        rtcmTaskConfigMng.Configuration.ForceIndependent = swfcbForceIndependent.Checked

        '--Fin storing ctrl values --

        'saving data to configuration data string
        Try
            rtcmTaskConfigMng.SaveConfigurationToConfigString(stConfigData)
        Catch ex As Exception

        End Try

        'function return: configuration data string
        Return stConfigData
    End Function

    Private Sub cbxModiLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxModiLine.CheckedChanged
        If cbxModiLine.Checked = True Then
            rtcmTaskConfigMng.Configuration.TypeRevision = RevisionTableTaskConfigData.eTypeRevision.Update
        Else
            rtcmTaskConfigMng.Configuration.TypeRevision = RevisionTableTaskConfigData.eTypeRevision.Add
        End If
    End Sub

    Private Sub swftxtNumberLg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftxtNumberLg.TextChanged
        ' Val keeps only the leading number. "12abc" becomes "12" and an empty box becomes "0";
        ' the cleaned value is written back to the box and stored.
        swftxtNumberLg.Text = Val(swftxtNumberLg.Text)
        rtcmTaskConfigMng.Configuration.MaxRowNumber = CInt(Val(swftxtNumberLg.Text))
    End Sub


    Private Sub btnUpItem_Click(sender As System.Object, e As System.EventArgs) Handles btnUpItem.Click
        'Déplacer objet de la listview
        If swflvVar.SelectedItems.Count = 0 Then Exit Sub

        Dim CurrentNodeIndex As Integer
        Dim NewNodeIndex As Integer
        Dim objItem As ListViewItem = swflvVar.SelectedItems.Item(0)

        Try
            If objItem IsNot Nothing Then
                CurrentNodeIndex = objItem.Index
                ' A row already at index 0 stays in place. Otherwise it is removed and reinserted
                ' one slot higher, then every row is renumbered.
                If CurrentNodeIndex > 0 Then
                    NewNodeIndex = CurrentNodeIndex - 1
                    swflvVar.Items.Remove(objItem)
                    swflvVar.Items.Insert(NewNodeIndex, objItem)
                    RefreshListColunm()
                End If
            End If
        Catch Ex As Exception

        End Try

    End Sub

    Private Sub BtnDownItem_Click(sender As System.Object, e As System.EventArgs) Handles BtnDownItem.Click
        'Déplacer objet de la listview
        If swflvVar.SelectedItems.Count = 0 Then Exit Sub

        Try

            Dim CurrentNodeIndex As Integer
            Dim NewNodeIndex As Integer
            Dim objItem As ListViewItem = swflvVar.SelectedItems.Item(0)

            If objItem IsNot Nothing Then
                CurrentNodeIndex = objItem.Index
                ' The last row cannot move down. The remove-then-insert at index + 1 places the
                ' row just after its former next neighbour.
                If CurrentNodeIndex < swflvVar.Items.Count - 1 Then
                    NewNodeIndex = CurrentNodeIndex + 1
                    swflvVar.Items.Remove(objItem)
                    swflvVar.Items.Insert(NewNodeIndex, objItem)
                    RefreshListColunm()
                End If
            End If
        Catch Ex As Exception

        End Try

    End Sub

    Private Sub RefreshListColunm()
        'Rafraichi les numéros de colonnes
        For Each objItm As ListViewItem In swflvVar.Items
            ' Renumbers every row after an add, move or delete. For example, removing row 2 of 3
            ' turns the old "3" into "2".
            objItm.SubItems(1).Text = objItm.Index + 1
        Next
    End Sub

    Private Sub btnAddVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddVar.Click
        'Ajouter une variable à la liste
        If swfcbVar.Text <> "" Then
            Dim lvItem As ListViewItem
            lvItem = swflvVar.Items.Add(swfcbVar.Text, 0)
            lvItem.SubItems.Add(lvItem.Index + 1)
        End If
        RefreshListColunm()
    End Sub

    Private Sub SupprimerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupprimerToolStripMenuItem.Click

        'Supprimer des colonnes dans la liste
        If swflvVar.SelectedItems.Count = 0 Then Exit Sub
        ' The loop runs backwards because each Remove shrinks SelectedItems; a forward loop would
        ' skip every other selected row.
        For i As Integer = swflvVar.SelectedItems.Count - 1 To 0 Step -1
            swflvVar.SelectedItems.Item(i).Remove()
        Next
        RefreshListColunm()

    End Sub

    Private Sub swflvVar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles swflvVar.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete 'supprimer une colonne
                ' Delete reuses the context-menu handler, which ignores its sender and event
                ' arguments.
                SupprimerToolStripMenuItem_Click(Nothing, Nothing)
            Case Keys.A 'tous sélectionner
                ' Ctrl+A selects every row, so the next Delete removes them all.
                If e.Control = True Then
                    For Each itm As ListViewItem In swflvVar.Items
                        itm.Selected = True
                    Next
                End If
        End Select
    End Sub

    Private Sub swfckbAddMenu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfckbAddMenu.CheckedChanged, swfcbReplace.CheckedChanged
        ' This handler also runs for swfcbReplace changes, and then simply re-applies the menu
        ' checkbox state.
        txtCmdMenu.Enabled = swfckbAddMenu.Checked
        rtcmTaskConfigMng.Configuration.AddCommandMenu = swfckbAddMenu.Checked
    End Sub

    Private Sub swfcbRowMax_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfcbRowMax.CheckedChanged
        rtcmTaskConfigMng.Configuration.IsMaxRowNumber = swfcbRowMax.Checked
        swftxtNumberLg.Enabled = swfcbRowMax.Checked
    End Sub

    Private Sub swfcbRowHeight_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfcbRowHeight.CheckedChanged
        rtcmTaskConfigMng.Configuration.IsRowHeight = swfcbRowHeight.Checked
        swftxtHeightLine.Enabled = swfcbRowHeight.Checked
    End Sub

    Private Sub swfcbAddTableRevision_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfcbAddTableRevision.CheckedChanged
        rtcmTaskConfigMng.Configuration.AddRevisionTable = swfcbAddTableRevision.Checked
        UserPanel5.Enabled = swfcbAddTableRevision.Checked
    End Sub

    Private Sub swftxtSheetAdd_TextChanged(sender As System.Object, e As System.EventArgs) Handles swftxtSheetAdd.TextChanged
        ' The sheet number is stored exactly as typed, with no numeric parsing.
        rtcmTaskConfigMng.Configuration.NumberSheetToAdd = swftxtSheetAdd.Text
    End Sub

    Private Sub swftxtPathTableModel_TextChanged(sender As System.Object, e As System.EventArgs) Handles swftxtPathTableModel.TextChanged
        rtcmTaskConfigMng.Configuration.PathTableModel = swftxtPathTableModel.Text
    End Sub


    Private Sub swfrbHeaderUp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbHeaderUp.CheckedChanged
        ' Both header radios raise CheckedChanged when the choice moves, so only the one becoming
        ' checked writes the position. The insert-line pair below works the same way.
        If swfrbHeaderUp.Checked = True Then
            rtcmTaskConfigMng.Configuration.HeaderPosition = RevisionTableTaskConfigData.eHeaderPos.swTableHeader_Top
        End If
    End Sub

    Private Sub swfrbHeaderDown_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbHeaderDown.CheckedChanged
        If swfrbHeaderDown.Checked = True Then
            rtcmTaskConfigMng.Configuration.HeaderPosition = RevisionTableTaskConfigData.eHeaderPos.swTableHeader_Bottom
        End If
    End Sub

    Private Sub swfbSelectPathModel_Click(sender As System.Object, e As System.EventArgs) Handles swfbSelectPathModel.Click
        OpenFileDialog.Filter = myPDMStandard.mcmyCAD.Traduction2("RevisionTable.msg001", "", "", "", "", "", "")
        OpenFileDialog.InitialDirectory = _edmVault.RootFolderPath
        OpenFileDialog.Multiselect = False
        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The vault root is swapped for the "|I#VaultRootPath|" token: with root "C:\Vault",
            ' "C:\Vault\Models\t1" is stored as "|I#VaultRootPath|\Models\t1". Setting the text
            ' fires swftxtPathTableModel_TextChanged, which saves the path.
            swftxtPathTableModel.Text = Replace(OpenFileDialog.FileName, _edmVault.RootFolderPath, "|I#VaultRootPath|")
        End If
    End Sub

    Private Sub swfbDelete_Click(sender As System.Object, e As System.EventArgs) Handles swfbDelete.Click
        SupprimerToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub txtCmdMenu_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCmdMenu.TextChanged
        ' Edits are ignored while the menu option is off, so text shown in a disabled box never
        ' replaces the stored name.
        If Not txtCmdMenu.Enabled Then Exit Sub
        rtcmTaskConfigMng.Configuration.NameCommandMenu = txtCmdMenu.Text

    End Sub

    Private Sub swfrbAtEnd_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbAtEnd.CheckedChanged
        If swfrbAtEnd.Checked = True Then
            rtcmTaskConfigMng.Configuration.InsertLines = RevisionTableTaskConfigData.eInsertLine.swTableLine_AtEnd
        End If
    End Sub

    Private Sub swfrbAtBegin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbAtBegin.CheckedChanged
        ' Checking this radio unchecks swfrbAtEnd, whose handler then skips writing because that
        ' button is no longer checked.
        If swfrbAtBegin.Checked = True Then
            rtcmTaskConfigMng.Configuration.InsertLines = RevisionTableTaskConfigData.eInsertLine.swTableLine_AtBegin
        End If
    End Sub

    Private Sub ucOptionRevisionTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub UserPanel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles UserPanel1.Paint

    End Sub
End Class
End Namespace
