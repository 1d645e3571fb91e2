' Runs a dialog that builds an ordered list of file rename conditions in a list view, where each
' row shows five columns and carries its full condition object in its Tag. Adding or modifying a
' row opens a frmRenameConditions dialog. The code reads back whichever option is checked there
' and copies the fields both into a clRenameConditions object and into the row's display text.
' LoadData fills the list from a configuration string, and StoreData serializes the Tag objects
' back in row order, so a caller loads before showing the form and stores after it returns OK.
Imports myPDMStandard2013.StandardShared
Namespace TaskActions
Friend Class frmRenameFiles

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' OK is refused while the list is empty, so a closed dialog with result OK always holds at
        ' least one condition row.
        If swflvConditions.Items.Count = 0 Then
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg059", "", "", "", "", "", ""), Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The vault is only passed on to each frmRenameConditions dialog so it can load its own data.
    ''' </summary>
    Private edmVault As EPDM.Interop.epdm.IEdmVault5
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Translated condition labels, where the entry at position n is the text shown for condition
    ''' index n.
    ''' </summary>
    Private lstConditions As List(Of String)
    Public Sub New(ByVal _edmVault As EPDM.Interop.epdm.IEdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard)
        InitializeComponent()
        edmVault = _edmVault
        myPDMStandard = _myPDMStandard
        ' Entry order must match the order of the condition combo boxes, because their
        ' SelectedIndex and the stored Condition value are both used as indexes here. For example,
        ' index 2 shows the msg036 text. There are eight entries, so only indexes 0 to 7 resolve.
        lstConditions = New List(Of String) From {myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg034", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg035", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg036", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg037", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg038", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg039", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg040", "", "", "", "", "", ""), myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg040-1", "", "", "", "", "", "")}
    End Sub
    Private Sub swftsbAddCondition_Click(sender As Object, e As EventArgs) Handles swftsbAddCondition.Click
        Try
            ' A fresh dialog is built for each add, so no values from an earlier add carry over.
            Dim frmCondition As New frmRenameConditions(edmVault, myPDMStandard)
            ' Translations are applied before LoadData so the dialog's controls are already
            ' translated when its data is filled in.
            myPDMStandard.mcmyCAD.TraductionsForm(frmCondition, frmCondition, Nothing)
            frmCondition.LoadData()
            frmCondition.Name = Me.Name
            If frmCondition.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim mcmsCondition As New TaskActionsConfigData.clRenameConditions
                Dim lvi As ListViewItem = Nothing
                ' Select Case True takes the first checked option in the order Always, VarValue,
                ' SysVarValue. If none is checked, no row is added and lvi stays Nothing, so
                ' setting its Tag below throws and ends in the Catch handler.
                Select Case True
                    Case frmCondition.swfrbAlways.Checked
                        mcmsCondition.NameCondition = frmCondition.swftbNameCondition.Text
                        mcmsCondition.GroupCondition = TaskActionsConfigData.enmGroupCondition.Always
                        mcmsCondition.VarToRename = frmCondition.swfcbVarRename.Text
                        ' An Always condition stores "*" as both property and value with an Equale
                        ' test. Its row shows the label at index 0 in the condition column.
                        mcmsCondition.PropertyName = "*"
                        mcmsCondition.Condition = TaskActionsConfigData.enmTypeEgality.Equale
                        mcmsCondition.Value = "*"
                        lvi = swflvConditions.Items.Add(frmCondition.swftbNameCondition.Text)
                        lvi.SubItems.Add("*")
                        lvi.SubItems.Add(lstConditions.Item(0))
                        lvi.SubItems.Add("*")
                        lvi.SubItems.Add(mcmsCondition.VarToRename)
                    Case frmCondition.swfrbVarValue.Checked
                        mcmsCondition.NameCondition = frmCondition.swftbNameCondition.Text
                        mcmsCondition.GroupCondition = TaskActionsConfigData.enmGroupCondition.VarValue
                        mcmsCondition.PropertyName = frmCondition.swfcbVar.Text
                        ' Condition takes the combo's SelectedIndex, so the stored number is the
                        ' combo position and also the lstConditions index used on the next line. A
                        ' SelectedIndex of -1 would make that lookup throw.
                        mcmsCondition.Condition = frmCondition.swfcbTypeCondition.SelectedIndex
                        mcmsCondition.Value = frmCondition.swftbVarValue.Text
                        mcmsCondition.VarToRename = frmCondition.swfcbVarRename.Text
                        lvi = swflvConditions.Items.Add(frmCondition.swftbNameCondition.Text)
                        lvi.SubItems.Add(mcmsCondition.PropertyName)
                        lvi.SubItems.Add(lstConditions.Item(frmCondition.swfcbTypeCondition.SelectedIndex))
                        lvi.SubItems.Add(mcmsCondition.Value)
                        lvi.SubItems.Add(mcmsCondition.VarToRename)
                    Case frmCondition.swfrbSysVarValue.Checked
                        mcmsCondition.NameCondition = frmCondition.swftbNameCondition.Text
                        mcmsCondition.GroupCondition = TaskActionsConfigData.enmGroupCondition.SysVarValue
                        ' For system values, the property text comes from the concatenation
                        ' control's TextValue rather than from a combo box.
                        mcmsCondition.PropertyName = frmCondition.UcConcatFileNameGroup.TextValue
                        mcmsCondition.Condition = frmCondition.swfcbSysTypeCondition.SelectedIndex
                        mcmsCondition.Value = frmCondition.swftbSysVarValue.Text
                        mcmsCondition.VarToRename = frmCondition.swfcbVarRename.Text
                        lvi = swflvConditions.Items.Add(frmCondition.swftbNameCondition.Text)
                        lvi.SubItems.Add(mcmsCondition.PropertyName)
                        lvi.SubItems.Add(lstConditions.Item(frmCondition.swfcbSysTypeCondition.SelectedIndex))
                        lvi.SubItems.Add(mcmsCondition.Value)
                        lvi.SubItems.Add(mcmsCondition.VarToRename)
                End Select
                ' These two flags are copied for every option, after the Select, so each kind of
                ' condition keeps them.
                mcmsCondition.blIncrementFile = frmCondition.swfcbIncrement.Checked
                mcmsCondition.blRenameDrwWith3D = frmCondition.swfcbDrawSame3D.Checked
                ' The Tag object is what StoreData saves, so the row text is only a display copy
                ' of it.
                lvi.Tag = mcmsCondition
                ' Selecting the new row raises SelectedIndexChanged, which enables the delete
                ' button.
                lvi.Selected = True
            End If

        Catch ex As Exception
            ' Errors are both logged and shown to the user, and the list keeps whatever rows
            ' existed before the failure.
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            MessageBox.Show(Me, ex.Message, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the toolbar button and the context menu item, it removes every selected row,
    ''' including each row's Tag object.
    ''' </summary>
    Private Sub swftsbDeleteCondition_Click(sender As Object, e As EventArgs) Handles swftsbDeleteCondition.Click, tsmDelete.Click
        Try
            For Each lvi As ListViewItem In swflvConditions.SelectedItems
                lvi.Remove()
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            MessageBox.Show(Me, ex.Message, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by double-click and the Modify menu item. Only the first selected row is edited, even
    ''' when several are selected.
    ''' </summary>
    Private Sub swflvConditions_DoubleClick(sender As Object, e As EventArgs) Handles swflvConditions.DoubleClick, tsmModify.Click
        Try
            If swflvConditions.SelectedItems.Count = 0 Then Exit Sub
            Dim lvi As ListViewItem = swflvConditions.SelectedItems.Item(0)
            If lvi Is Nothing = False Then
                Dim frmCondition As New frmRenameConditions(edmVault, myPDMStandard)
                myPDMStandard.mcmyCAD.TraductionsForm(frmCondition, frmCondition, Nothing)
                frmCondition.Name = Me.Name
                frmCondition.LoadData()
                ' The Tag is expected to hold a clRenameConditions set by the add handler or by
                ' LoadData.
                Dim mcmsCondition As TaskActionsConfigData.clRenameConditions = lvi.Tag
                ' The dialog is prefilled from the stored object so the user edits the current
                ' values. Checking the matching option also selects which fields are read back
                ' below.
                Select Case mcmsCondition.GroupCondition
                    Case TaskActionsConfigData.enmGroupCondition.Always
                        frmCondition.swftbNameCondition.Text = mcmsCondition.NameCondition
                        frmCondition.swfrbAlways.Checked = True
                        frmCondition.swfcbVarRename.Text = mcmsCondition.VarToRename
                    Case TaskActionsConfigData.enmGroupCondition.VarValue
                        frmCondition.swftbNameCondition.Text = mcmsCondition.NameCondition
                        frmCondition.swfrbVarValue.Checked = True
                        frmCondition.swfcbVar.Text = mcmsCondition.PropertyName
                        ' CInt reverses the mapping made on add, turning the stored condition back
                        ' into the combo position.
                        frmCondition.swfcbTypeCondition.SelectedIndex = CInt(mcmsCondition.Condition)
                        frmCondition.swftbVarValue.Text = mcmsCondition.Value
                        frmCondition.swfcbVarRename.Text = mcmsCondition.VarToRename
                    Case TaskActionsConfigData.enmGroupCondition.SysVarValue
                        frmCondition.swftbNameCondition.Text = mcmsCondition.NameCondition
                        frmCondition.swfrbSysVarValue.Checked = True
                        frmCondition.UcConcatFileNameGroup.TextValue = mcmsCondition.PropertyName
                        frmCondition.swfcbSysTypeCondition.SelectedIndex = CInt(mcmsCondition.Condition)
                        frmCondition.swftbSysVarValue.Text = mcmsCondition.Value
                        frmCondition.swfcbVarRename.Text = mcmsCondition.VarToRename
                End Select
                frmCondition.swfcbIncrement.Checked = mcmsCondition.blIncrementFile
                frmCondition.swfcbDrawSame3D.Checked = mcmsCondition.blRenameDrwWith3D
                If frmCondition.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' A new object replaces the old Tag instead of changing it in place. If the
                    ' dialog is cancelled, neither the row text nor its object is touched.
                    Dim mcmsConditionNew As New TaskActionsConfigData.clRenameConditions
                    Select Case True
                        Case frmCondition.swfrbAlways.Checked
                            mcmsConditionNew.NameCondition = frmCondition.swftbNameCondition.Text
                            mcmsConditionNew.GroupCondition = TaskActionsConfigData.enmGroupCondition.Always
                            mcmsConditionNew.VarToRename = frmCondition.swfcbVarRename.Text
                            mcmsConditionNew.PropertyName = "*"
                            mcmsConditionNew.Value = "*"
                            lvi.Text = mcmsConditionNew.NameCondition
                            ' SubItems 1 to 4 exist because both the add handler and LoadData give
                            ' every row exactly four subitems after its main text.
                            lvi.SubItems(1).Text = "*"
                            lvi.SubItems(2).Text = lstConditions.Item(0)
                            lvi.SubItems(3).Text = "*"
                            lvi.SubItems(4).Text = mcmsConditionNew.VarToRename
                        Case frmCondition.swfrbVarValue.Checked
                            mcmsConditionNew.NameCondition = frmCondition.swftbNameCondition.Text
                            mcmsConditionNew.GroupCondition = TaskActionsConfigData.enmGroupCondition.VarValue
                            mcmsConditionNew.PropertyName = frmCondition.swfcbVar.Text
                            mcmsConditionNew.Condition = frmCondition.swfcbTypeCondition.SelectedIndex
                            mcmsConditionNew.Value = frmCondition.swftbVarValue.Text
                            mcmsConditionNew.VarToRename = frmCondition.swfcbVarRename.Text
                            lvi.Text = mcmsConditionNew.NameCondition
                            lvi.SubItems(1).Text = mcmsConditionNew.PropertyName
                            lvi.SubItems(2).Text = lstConditions.Item(frmCondition.swfcbTypeCondition.SelectedIndex)
                            lvi.SubItems(3).Text = mcmsConditionNew.Value
                            lvi.SubItems(4).Text = mcmsConditionNew.VarToRename
                        Case frmCondition.swfrbSysVarValue.Checked
                            mcmsConditionNew.NameCondition = frmCondition.swftbNameCondition.Text
                            mcmsConditionNew.GroupCondition = TaskActionsConfigData.enmGroupCondition.SysVarValue
                            mcmsConditionNew.PropertyName = frmCondition.UcConcatFileNameGroup.TextValue
                            mcmsConditionNew.Condition = frmCondition.swfcbSysTypeCondition.SelectedIndex
                            mcmsConditionNew.Value = frmCondition.swftbSysVarValue.Text
                            mcmsConditionNew.VarToRename = frmCondition.swfcbVarRename.Text
                            lvi.Text = mcmsConditionNew.NameCondition
                            lvi.SubItems(1).Text = mcmsConditionNew.PropertyName
                            lvi.SubItems(2).Text = lstConditions.Item(frmCondition.swfcbSysTypeCondition.SelectedIndex)
                            lvi.SubItems(3).Text = mcmsConditionNew.Value
                            lvi.SubItems(4).Text = mcmsConditionNew.VarToRename
                    End Select
                    mcmsConditionNew.blIncrementFile = frmCondition.swfcbIncrement.Checked
                    mcmsConditionNew.blRenameDrwWith3D = frmCondition.swfcbDrawSame3D.Checked
                    ' The row's Tag is replaced only after all its texts are updated, so the saved
                    ' object matches what the row now shows.
                    lvi.Tag = mcmsConditionNew
                End If
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            MessageBox.Show(Me, ex.Message, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The delete button follows the selection, so it is only enabled while at least one row is
    ''' selected.
    ''' </summary>
    Private Sub swflvConditions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvConditions.SelectedIndexChanged
        If swflvConditions.SelectedItems.Count = 0 Then
            swftsbDeleteCondition.Enabled = False
        Else
            swftsbDeleteCondition.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the serialized conditions, or an empty string when saving reports failure or an
    ''' exception occurs. In the exception case the error is logged.
    ''' </summary>
    Public Function StoreData() As String
        Try
            Dim mcmcCon As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            Dim mcmszConfig As String = String.Empty
            For Each lvi As ListViewItem In swflvConditions.Items
                ' Rows are added in list view order, so the saved configuration keeps the order
                ' the user sees.
                mcmcCon.Configuration.lstConditions.Add(lvi.Tag)
            Next
            If mcmcCon.SaveConfigurationToConfigString(mcmszConfig) = True Then
                Return mcmszConfig
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Appends rows for every condition in the string without clearing the list first, so it is
    ''' meant to be called once on a fresh form.
    ''' </summary>
    Public Sub LoadData(ByVal sConditions As String)
        Try
            Dim mcmcCon As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            mcmcCon.LoadConfigurationFromConfigString(sConditions)
            For Each mcmsCondition As TaskActionsConfigData.clRenameConditions In mcmcCon.Configuration.lstConditions
                Dim lvi As ListViewItem = swflvConditions.Items.Add(mcmsCondition.NameCondition)
                lvi.SubItems.Add(mcmsCondition.PropertyName)
                ' The stored Condition is used directly as a label index. A value outside 0 to 7
                ' throws, which stops loading, and only the rows added before it remain.
                lvi.SubItems.Add(lstConditions.Item(mcmsCondition.Condition))
                lvi.SubItems.Add(mcmsCondition.Value)
                lvi.SubItems.Add(mcmsCondition.VarToRename)
                lvi.Tag = mcmsCondition
            Next
        Catch ex As Exception
            ' Failures here are only logged, with no message to the user. The form then opens with
            ' whatever rows were loaded.
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shown fires after the caller's LoadData, so the add dialog opens at once only when there
    ''' were no stored conditions.
    ''' </summary>
    Private Sub frmRenameFiles_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If swflvConditions.Items.Count = 0 Then swftsbAddCondition.PerformClick()
    End Sub
End Class
End Namespace
