' Handles the clicks and option changes of the add-query user control. Every folder-browse button
' goes through SelectFolder, which shows the vault's folder browser over this control. When a
' folder comes back, its local path goes into a text box or the projects list; when none does, the
' target is left as it was. Each manual/auto radio pair switches which of two panels is visible,
' and choosing auto selects the first entry of its combo box. Deleting queries removes the
' selected list view rows, hides every settings panel and unlocks the query combo so a new query
' type can be chosen.
Imports EPDM.Interop.epdm

Partial Public Class ucAddQuery2
    Inherits System.Windows.Forms.UserControl

    Private Sub PDMReport_Button3_Click(sender As System.Object, e As System.EventArgs) Handles PDMReport_Button3.Click
        Dim oFolder As IEdmFolder5
        oFolder = SelectFolder()
        If Not oFolder Is Nothing Then
            swftbPathWasInState.Text = oFolder.LocalPath
        End If
    End Sub

    ''' <summary>
    ''' Reads the shared edmVault field, which must already hold a vault object before any browse
    ''' button is clicked. The control's window handle is passed as the owner of the browse dialog.
    ''' </summary>
    Private Function SelectFolder() As EPDM.Interop.epdm.IEdmFolder5

        Dim oFolder As IEdmVault7

        oFolder = edmVault

        SelectFolder = oFolder.BrowseForFolder(Me.Handle.ToInt32, "")
    End Function

    Private Sub swftsAddProject_Click(sender As System.Object, e As System.EventArgs) Handles swftsAddProject.Click
        Dim oFolder As IEdmFolder5
        oFolder = SelectFolder()
        If Not oFolder Is Nothing Then
            swflbProjects.Items.Add(oFolder.LocalPath)
        End If
    End Sub

    Private Sub swftsDeleteProject_Click(sender As System.Object, e As System.EventArgs) Handles swftsDeleteProject.Click
        ' Selected items are copied into a separate list first, because removing entries while
        ' enumerating SelectedItems would change the collection being enumerated and raise an
        ' exception.
        Dim myselecteditems As New List(Of Object)

        Dim obj As Object
        Dim myitem As Object

        If Not swflbProjects.SelectedItems.Count = 0 Then
            For Each obj In swflbProjects.SelectedItems
                myselecteditems.Add(obj)
            Next
            For Each myitem In myselecteditems
                swflbProjects.Items.Remove(myitem)
            Next
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the newly checked and the unchecked radio button, so the Else
    ''' branch restores the other panel when the option is switched away.
    ''' </summary>
    Private Sub swfrbTaskDatesManual_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbTaskDatesManual.CheckedChanged
        If swfrbTaskDatesManual.Checked Then
            Panel10.Visible = True
            Panel9.Visible = False
        Else
            Panel10.Visible = False
            Panel9.Visible = True
        End If
    End Sub

    Private Sub swfrbTaskDatesAuto_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbTaskDatesAuto.CheckedChanged
        If swfrbTaskDatesAuto.Checked Then
            ' Index 0 needs swfcbAutoTasks to hold at least one item, otherwise setting
            ' SelectedIndex throws ArgumentOutOfRangeException; the same holds for the other auto
            ' combos below.
            swfcbAutoTasks.SelectedIndex = 0
        End If
    End Sub

    Private Sub swfrbManual_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbManual.CheckedChanged
        If swfrbManual.Checked Then
            Panel4.Visible = True
            Panel5.Visible = False
        Else
            Panel4.Visible = False
            Panel5.Visible = True
        End If
    End Sub

    Private Sub swfrbAuto_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbAuto.CheckedChanged
        If swfrbAuto.Checked Then
            swfcbAuto.SelectedIndex = 0
        End If
    End Sub

    Private Sub swfrbManualWasInState_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbManualWasInState.CheckedChanged
        If swfrbManualWasInState.Checked Then
            TableLayoutPanel14.Visible = True
            Panel7.Visible = False
        Else
            TableLayoutPanel14.Visible = False
            Panel7.Visible = True
        End If
    End Sub

    Private Sub swfrbAutoWasInState_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles swfrbAutoWasInState.CheckedChanged
        If swfrbAutoWasInState.Checked Then
            swfcbAutoWasInState.SelectedIndex = 0
        End If
    End Sub

    Private Sub PDMReport_Button2_Click(sender As System.Object, e As System.EventArgs) Handles PDMReport_Button2.Click
        Dim oFolder As IEdmFolder5
        oFolder = SelectFolder()
        If Not oFolder Is Nothing Then
            TextBox1.Text = oFolder.LocalPath
        End If
    End Sub

    Private Sub PDMReport_Button1_Click(sender As System.Object, e As System.EventArgs) Handles PDMReport_Button1.Click
        Dim oFolder As IEdmFolder5
        oFolder = SelectFolder()
        If Not oFolder Is Nothing Then
            swftbFolder.Text = oFolder.LocalPath
        End If
    End Sub

    ''' <summary>
    ''' Shared by the context menu delete item and the toolstrip delete button, so both run the same
    ''' reset.
    ''' </summary>
    Private Sub PDMReport_swftsDelete_Click(sender As System.Object, e As System.EventArgs) Handles swfcmsDelete.Click, PDMReport_swftsDelete.Click
        Dim myselecteditems As New List(Of ListViewItem)

        Dim myitem As ListViewItem

        ' Same copy-then-remove pattern as the project list, for the same reason.
        For Each myitem In swflvQuery.SelectedItems
            myselecteditems.Add(myitem)
        Next

        For Each myitem In myselecteditems
            swflvQuery.Items.Remove(myitem)
        Next

        PDMReport_UserPanel_ParamQuery.Refresh()

        swflvQuery.SelectedItems.Clear()
        ' Setting -1 leaves the query combo with no selection, so a later choice of any query,
        ' even the same one as before, counts as a new selection.
        swfcbQueries.SelectedIndex = -1

        ' All settings panels are hidden, because no query is selected once this handler finishes.
        PDMReport_swfpCheckOutFiles.Visible = False
        PDMReport_swfpNoSetting.Visible = False
        PDMReport_swfpDeleteFiles.Visible = False
        PDMReport_swfpRevisions.Visible = False
        PDMReport_swfpWasInState.Visible = False
        PDMReport_swfpSizeOfProject.Visible = False
        PDMReport_swfpDuplicate.Visible = False
        PDMReport_swfpTasks.Visible = False
        PDMReport_swfpAllOperationsUser.Visible = False

        PDMReport_swfpBOMLatest.Visible = False
        PDMReport_swfpCharProhibited.Visible = False
        PDMReport_swfpDrw3D.Visible = False
        PDMReport_swfp3Din3D.Visible = False
        PDMReport_swfpBomBadStatus.Visible = False
        PDMReport_swfpVerifyName.Visible = False
        PDMReport_swfpVariable.Visible = False
        PDMReport_swfpOutVault.Visible = False


        ' The add button caption comes from the translation lookup for key PDMReport.msg202, with
        ' the six remaining arguments left empty.
        swfbAdd.Text = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg202", "", "", "", "", "", "")

        ' Only the query combo stays usable, and delete and add remain disabled until the user
        ' makes a new choice.
        swfcbQueries.Enabled = True
        PDMReport_swftsDelete.Enabled = False
        swfbAdd.Enabled = False

    End Sub

End Class
