' Handles the events of the swffOptionPDF options form. It keeps the translation grid
' swfdgvMappingLayersName in step with the layer names typed into swfdgvLayerSW and
' swfdgvMappingVar, and it shows, hides, enables or resizes option controls as combo boxes, check
' boxes and radio buttons change. Each layer-name cell keeps its last committed name in its Tag.
' CellEndEdit compares that Tag with the new value to rename, add or remove translation rows.
' UpdateRowName runs whenever a row leaves either source grid and drops the translation rows that
' no Tag points to any more. The insert-image settings pass between
' rtcmTaskConfigMng.Configuration and a swffTampon dialog as vault file and folder IDs plus a
' path.
Imports DocPublication_2014.DocPublication.classTask
Imports EPDM.Interop.epdm
Imports myPDMSWManager
Imports System.IO

Namespace DocPublication
Partial Public Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps swfdgvMappingLayersName in step with an edited layer cell; its column 0 holds a layer
    ''' name and column 1 holds that name's translation. In the edited cell, Tag holds the
    ''' previously committed name and Value holds the new one. sender is Object, so every member
    ''' access on it is late-bound. Any exception is swallowed, which leaves the grids as far as the
    ''' steps got.
    ''' </summary>
    Private Sub swfdgvMappingVar_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles swfdgvMappingVar.CellEndEdit, swfdgvLayerSW.CellEndEdit
        Try
            If sender Is Nothing Then Return
            Dim AddNewLine As Boolean = False

            ' Only cells of swfdgvLayerSW, or column 1 of swfdgvMappingVar, name layers. On a
            ' cell's first edit its Tag is still Nothing and becomes the new value. For example, a
            ' first entry "Cote" gets Tag "Cote", the first pass below removes any "cote" row, no
            ' row then matches the Tag, and a fresh row is added.
            If sender.name = "swfdgvLayerSW" Or (sender.name = "swfdgvMappingVar" And e.ColumnIndex = 1) Then
                'Gérer Old Tag / New Tag
                If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

                '***************************************************************************
                '* On include l'éventualité d'avoir deux fois la même couche à traduire...
                Dim isOneDoublon As Boolean = False
                ' isOneDoublon turns True when the old name (the Tag) is still used as a value in
                ' the other grid, compared ignoring case; the translation row for that name must
                ' then stay. Only the other grid is searched, not the sender's own rows.
                Select Case sender.name
                    Case Is = "swfdgvLayerSW"
                        For Each row As DataGridViewRow In swfdgvMappingVar.Rows
                            If row.Cells(1).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).tag IsNot Nothing AndAlso row.Cells(1).Value.ToString.ToLower = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString.ToLower Then
                                isOneDoublon = True
                                Exit For
                            End If
                        Next
                    Case Is = "swfdgvMappingVar"
                        For Each row As DataGridViewRow In swfdgvLayerSW.Rows
                            If row.Cells(0).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing AndAlso row.Cells(0).Value.ToString.ToLower = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString.ToLower Then
                                isOneDoublon = True
                                Exit For
                            End If
                        Next
                End Select
                '***************************************************************************

                If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                    ' A cleared cell drops the translation row of its old name, unless the other
                    ' grid still uses that name. This match, like the Tag match further down, is a
                    ' late-bound Object comparison and so is case-sensitive, unlike the ToLower
                    ' matches elsewhere.
                    If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing AndAlso isOneDoublon = False Then
                        For Each row As DataGridViewRow In swfdgvMappingLayersName.Rows
                            If row.Cells(0).Value = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Then
                                swfdgvMappingLayersName.Rows.Remove(row)
                            End If
                        Next
                    End If
                    ' Nothing more is done for a cleared cell; its Tag keeps the old name.
                    Return
                End If

                ' Si une valeur est rentrée...
                '****************************************************************************************************
                ' --- On vérifie si la couche existe déjà...

                For Each row As DataGridViewRow In swfdgvMappingLayersName.Rows
                    ' Any row already carrying the new name, ignoring case, is removed first so
                    ' the steps below do not list it twice; only the first such row is removed.
                    If row.Cells(0).Value IsNot Nothing AndAlso row.Cells(0).Value.ToString.ToLower = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToLower Then
                        swfdgvMappingLayersName.Rows.Remove(row)
                        Exit For
                    End If
                Next

                ' --- si elle est toujours vide, on la remplie
                '****************************************************************************************************
                For Each row As DataGridViewRow In swfdgvMappingLayersName.Rows
                    ' Finds the row of the old name. If the other grid shares that name, the row
                    ' must stay. The old row's translation is then recorded in
                    ' LayerMappingName_Items under the new name, and the new row added below picks
                    ' it up. Otherwise the row is renamed in place and keeps its translation, and
                    ' AddNewLine = True means no row is added. Example: Tag "Cote", new value
                    ' "Dim", row "Cote"→"X". Unshared, the row becomes "Dim"→"X"; shared,
                    ' "Cote"→"X" stays and "Dim"→"X" is added.
                    If row.Cells(0).Value = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Then
                        If isOneDoublon Then
                            AddNewLine = False
                            rtcmTaskConfigMng.Configuration.oOptionsSolidWorks.LayerMappingName_Items.Add(New String() {CStr(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), CStr(row.Cells(1).Value)})
                            Exit For
                        End If

                        row.Cells(0).Value = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                        AddNewLine = True
                        Exit For
                    End If
                Next

                ' Reached for a name with no row to rename, or for a shared old name. A trailing
                ' row whose column 0 is empty is reused instead of adding another.
                If AddNewLine = False Then
                    If swfdgvMappingLayersName.Rows.Count = 0 Then
                        swfdgvMappingLayersName.Rows.Add()
                    Else
                        ' A Nothing value compares equal to "" here, so a blank last row is reused
                        ' as well.
                        If swfdgvMappingLayersName.Rows(swfdgvMappingLayersName.Rows.Count - 1).Cells(0).Value <> "" Then
                            swfdgvMappingLayersName.Rows.Add()
                        End If
                    End If

                    swfdgvMappingLayersName.Rows(swfdgvMappingLayersName.Rows.Count - 1).Cells(0).Value = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

                    ' --- Proposer une traduction
                    Dim ElmtTrouve As String() = rtcmTaskConfigMng.Configuration.oOptionsSolidWorks.LayerMappingName_Items.Find(Function(p) p(0).ToLower = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToLower)
                    If ElmtTrouve Is Nothing Then
                        swfdgvMappingLayersName.Rows(swfdgvMappingLayersName.Rows.Count - 1).Cells(1).Value = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    Else
                        swfdgvMappingLayersName.Rows(swfdgvMappingLayersName.Rows.Count - 1).Cells(1).Value = ElmtTrouve(1)
                    End If

                    ' The new name becomes the committed name used by the next edit and by
                    ' UpdateRowName.
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub swfdgvMappingVar_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles swfdgvMappingVar.EditingControlShowing
        If TypeOf e.Control Is ComboBox Then
            ' DropDown style lets the user type a layer name that is not in the combo box list,
            ' instead of only picking from it.
            CType(e.Control, ComboBox).DropDownStyle = ComboBoxStyle.DropDown
        End If
    End Sub

    Private Sub swfdgvMappingVar_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles swfdgvMappingVar.CellContentClick

    End Sub

    Private Sub swffOptionPDF_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Shared by both radio buttons, and also called with Nothing arguments, so it reads only the
    ''' radio states. ControlInPanel is True (1 converts to True), so the tests just ask which radio
    ''' is checked: that panel is expanded and the other collapsed. A switch raises CheckedChanged
    ''' on both radios, running this twice with the same outcome.
    ''' </summary>
    Private Sub swfrbMapSW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfrbMapSW.CheckedChanged, swfrbMapePDM.CheckedChanged
        Dim ControlInPanel As Boolean = 1
        If ControlInPanel = swfrbMapSW.Checked Then
            UserPanelLayerPDM.Expand = 0
            UserPanelLayerSW.Expand = 1
        ElseIf ControlInPanel = swfrbMapePDM.Checked Then
            UserPanelLayerPDM.Expand = 1
            UserPanelLayerSW.Expand = 0
        End If
        UserPanelLayerPDM.AllControlLocalize(False)

        ' Sets swfrbMapSW 2 pixels below UserPanelLayerSW's current top, after the panels have
        ' been expanded or collapsed.
        swfrbMapSW.Location = New Point(swfrbMapSW.Location.X, UserPanelLayerSW.Location.Y + 2)
    End Sub

    Private Sub swfdgvLayerSW_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles swfdgvLayerSW.RowsRemoved, swfdgvMappingVar.RowsRemoved
        ' Removing a row from either source grid can orphan a translation row, so the translation
        ' grid is pruned after every removal.
        UpdateRowName()
    End Sub

    ''' <summary>
    ''' Removes each swfdgvMappingLayersName row whose name (column 0) is not the Tag of any
    ''' swfdgvMappingVar column 1 cell or swfdgvLayerSW column 0 cell. Tags are compared rather than
    ''' Values because Tag holds the name each cell last committed. The comparisons are late-bound
    ''' and case-sensitive.
    ''' </summary>
    Private Sub UpdateRowName()
        ' The rows are copied into a List first, so removing grid rows inside the loop does not
        ' disturb the enumeration.
        For Each DataGridViewRow1 As DataGridViewRow In swfdgvMappingLayersName.Rows.Cast(Of DataGridViewRow).ToList()
            Dim isExiste As Boolean = False
            For Each DataGridViewRow2 As DataGridViewRow In swfdgvMappingVar.Rows
                If DataGridViewRow2.Cells(1).Tag = DataGridViewRow1.Cells(0).Value Then
                    isExiste = True
                    Exit For
                End If
            Next
            If isExiste = False Then
                For Each DataGridViewRow2 As DataGridViewRow In swfdgvLayerSW.Rows
                    If DataGridViewRow2.Cells(0).Tag = DataGridViewRow1.Cells(0).Value Then
                        isExiste = True
                        Exit For
                    End If
                Next
            End If

            If isExiste = False Then swfdgvMappingLayersName.Rows.Remove(DataGridViewRow1)
        Next
    End Sub

    Private Sub swftvSettings_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles swftvSettings.AfterSelect

    End Sub

    Private Sub swfcbGenerateByLayer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfcbGenerateByLayer.CheckedChanged
        ' The layer options apply only when generating by layer, so both controls follow the check
        ' box.
        swfpLayer.Enabled = swfcbGenerateByLayer.Checked
        swfcbPrintLayer.Enabled = swfcbGenerateByLayer.Checked
    End Sub

    ''' <summary>
    ''' Attaching a handler, even an empty one, stops the DataGridView from showing its default
    ''' error dialog, so invalid cell values in the three grids are ignored silently.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles swfdgvMappingVar.DataError, swfdgvMappingLayersName.DataError, swfdgvLayerSW.DataError

    End Sub

	Private Sub swftpSettings_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swftpSettings.TabIndexChanged
		' Re-applies the layer panel expand/collapse from the current radio states; that handler
		' does not use the Nothing arguments.
		swfrbMapSW_CheckedChanged(Nothing, Nothing)
	End Sub

    Private Sub swftvSettings_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles swftvSettings.NodeMouseDoubleClick
        Return
    End Sub
	
    Private Sub swfcbTools_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbTools.SelectedIndexChanged
        ' Index 1 shows PanelAutoCAD, hides the paper, swfAddTamponLayout, swfbTamponParam and
        ' version controls, and sets the form height to 350. Any other index restores those
        ' controls at height 685. Width is 677 either way, and ResizePanel runs after the
        ' visibility and size are set.
        If swfcbTools.SelectedIndex = 1 Then
            PanelAutoCAD.Visible = True
            swfupPaper.Visible = False
            swfAddTamponLayout.Visible = False
            swfbTamponParam.Visible = False
            Me.Height = 350
            Me.Width = 677
            upOptionDraftSight.Visible = False
            swflVersionDraftsight.Visible = False
            swfcbVersionDraftsight.Visible = False
        Else
            PanelAutoCAD.Visible = False
            swfupPaper.Visible = True
            swfAddTamponLayout.Visible = True
            swfbTamponParam.Visible = True
            Me.Height = 685
            Me.Width = 677
            upOptionDraftSight.Visible = True
            swflVersionDraftsight.Visible = True
            swfcbVersionDraftsight.Visible = True
        End If
        ResizePanel()
    End Sub

    Private Sub swfcbVersionDraftsight_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbVersionDraftsight.SelectedIndexChanged
        ' Index 1 collapses row 0 of tlpDraftSight to zero height and hides swfcbMonochome, while
        ' upOptionDraftSight grows to 140. Other indexes set the row and the panel to 30 each.
        If swfcbVersionDraftsight.SelectedIndex = 1 Then
            tlpDraftSight.RowStyles(0).Height = 0
            swfcbMonochome.Visible = False
            upOptionDraftSight.Height = 140
        Else
            tlpDraftSight.RowStyles(0).Height = 30
            swfcbMonochome.Visible = True
            upOptionDraftSight.Height = 30

        End If
    End Sub

    Private Sub swfbTamponParam_Click(sender As Object, e As EventArgs) Handles swfbTamponParam.Click
        ' The dialog is disposed by Using. The image is stored as a vault file ID and folder ID,
        ' resolved back to a local path when the dialog opens, with the typed path kept alongside.
        Using swfTampon As New swffTampon(edmVault, myCADStandard)
		' An ID of 0 means no vault file is recorded, so the path box keeps its default. Any
		' failure while resolving the stored IDs blanks the path.
		If rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageID <> 0 Then
			Try
				Dim File As IEdmFile5
				File = edmVault.GetObject(EdmObjectType.EdmObject_File, rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageID)
				swfTampon.swftbInsertImagePathName.Text = File.GetLocalPath(rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageFolderID)
			Catch ex As Exception
				swfTampon.swftbInsertImagePathName.Text = ""
			End Try
		End If
		myCADStandard.mcmyCAD.TraductionsForm(swfTampon, swfTampon, Nothing)
        ' A stored radio value of 0 is treated as unset and shown as option 1.
        If rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageRadio = 0 Then
			swfTampon.swfcbInsertImageRadio.Value = 1
		Else
			swfTampon.swfcbInsertImageRadio.Value = rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageRadio
		End If
		swfTampon.swfnudInsertImageX.Value = rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageX
		swfTampon.swfnudInsertImageY.Value = rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageY
		swfTampon.swfnudInsertImageRotate.Value = rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageRotate
		If swfTampon.ShowDialog() = Windows.Forms.DialogResult.OK Then
			' File here is System.IO.File, because the IEdmFile5 local of that name is scoped to
			' the earlier Try block. The IDs change only if the path exists on disk and
			' GetFileFromPath finds it in the vault, filling Folder by reference; otherwise the
			' previous IDs stay.
			If File.Exists(swfTampon.swftbInsertImagePathName.Text) Then
				Dim Folder As IEdmFolder5 = Nothing
				Dim oFile As IEdmFile5
				oFile = edmVault.GetFileFromPath(swfTampon.swftbInsertImagePathName.Text, Folder)
				If oFile IsNot Nothing Then
					rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageID = oFile.ID
					rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageFolderID = Folder.ID
				End If
			End If
			
			' On OK the path text and placement values are saved whether or not the file was found
			' in the vault. CInt rounds the NumericUpDown decimals to the nearest integer with
			' halves going to even, so 2.5 gives 2.
			rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImagePathName = swfTampon.swftbInsertImagePathName.Text
			rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageRadio = CInt(swfTampon.swfcbInsertImageRadio.Value)
			rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageY = CInt(swfTampon.swfnudInsertImageY.Value)
			rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageX = CInt(swfTampon.swfnudInsertImageX.Value)
			rtcmTaskConfigMng.Configuration.PDF_Drafsight_InsertImageRotate = CInt(swfTampon.swfnudInsertImageRotate.Value)
		End If
        End Using
	End Sub

    Private Sub swfcbAnalyseBlock_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAnalyseBlock.CheckedChanged
        ' swfupDuringCheck is usable only while block analysis is checked.
        swfupDuringCheck.Enabled = swfcbAnalyseBlock.Checked
    End Sub

    Private Sub swfbZoomAll_CheckedChanged(sender As Object, e As EventArgs) Handles swfbZoomAll.CheckedChanged
        ' The orientation choice applies only with zoom-all checked.
        swfcbOrientation.Enabled = swfbZoomAll.Checked
    End Sub

    Private Sub swfcbExportPDF_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbExportPDF.SelectedIndexChanged
        ' When DocBundleTask is set, option 1 is refused: the translated msg125 message is shown
        ' and the selection is forced to 2. Setting SelectedIndex raises this event again, which
        ' applies the visibility for index 2 before this call does the same.
        If DocBundleTask AndAlso swfcbExportPDF.SelectedIndex = 1 Then
            MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg125", "", "", "", "", "", ""), "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Information)
            swfcbExportPDF.SelectedIndex = 2
        End If

        ' Options 3 and 4 show the sheet-name label, the text box and swflJoker1; every other
        ' option hides them.
        Select Case swfcbExportPDF.SelectedIndex
            Case Is = 3, 4
                swflNameSheetPDF.Visible = True
                swftxtNameSheetPDF.Visible = True
                swflJoker1.Visible = True
            Case Else
                swflNameSheetPDF.Visible = False
                swftxtNameSheetPDF.Visible = False
                swflJoker1.Visible = False
        End Select
    End Sub

    Private Sub swfcbExportJPGTif_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbExportJPGTif.SelectedIndexChanged
        ' Option 1 is refused under DocBundleTask in the same way, and here the forced index 2 is
        ' also the one that shows the sheet-name fields and swflJoker2.
        If DocBundleTask AndAlso swfcbExportJPGTif.SelectedIndex = 1 Then
            MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg125", "", "", "", "", "", ""), "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Information)
            swfcbExportJPGTif.SelectedIndex = 2
        End If

        Select Case swfcbExportJPGTif.SelectedIndex
            Case Is = 2
                swflNameSheetJPG.Visible = True
                swftxtNameSheetJPG.Visible = True
                swflJoker2.Visible = True
            Case Else
                swflNameSheetJPG.Visible = False
                swftxtNameSheetJPG.Visible = False
                swflJoker2.Visible = False
        End Select
    End Sub

    Private Sub swfcbExportDXF_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbExportDXF.SelectedIndexChanged
        ' Follows the same rules as the PDF list: option 1 is refused under DocBundleTask, and
        ' options 3 and 4 show the sheet-name fields and swflJoker0.
        If DocBundleTask AndAlso swfcbExportDXF.SelectedIndex = 1 Then
            MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg125", "", "", "", "", "", ""), "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Information)
            swfcbExportDXF.SelectedIndex = 2
        End If

        Select Case swfcbExportDXF.SelectedIndex
            Case Is = 3, 4
                swflNameSheetDXF.Visible = True
                swftxtNameSheetDXF.Visible = True
                swflJoker0.Visible = True
            Case Else
                swflNameSheetDXF.Visible = False
                swftxtNameSheetDXF.Visible = False
                swflJoker0.Visible = False
        End Select
    End Sub

End Class
End Namespace
