' Handles the file list's interactive behaviour: saving column layout after a reorder, hiding the
' inline preview when the control is short, dragging files out and showing a document's preview
' bitmap in a shared window. Both the drag and preview code read the full file path from sub-item
' 1 of a row. A reorder only sets blReorderColunm, and the next mouse entry writes the settings
' and clears it.
Imports myPDMSWManager
Imports System.IO
Partial Public Class SelectFilesAndFolders
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer

    Private Sub SelectFilesAndFolders_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        ' save the new column position
        If blReorderColunm = True Then
            With swflvFiles.Columns
                ' Indices are zero-based, so with 6 columns inti - 1 runs from 0 to 5.
                For inti As Integer = 1 To .Count
                    ' A visible column 5 stores only its display order, under a separate EPDM key.
                    ' A zero-width column 5 gets the full Text, Width and DisplayIndex save.
                    If inti - 1 = 5 AndAlso Not swflvFiles.Columns(inti - 1).Width = 0 Then
                        Programme.myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders", "swflvFiles.ColumnsEPDM" & inti - 1 & ".DisplayIndex", .Item(inti - 1).DisplayIndex.ToString, "2025", "SelectFilesAndFolders", "", "")
                    Else
                        Programme.myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders", "swflvFiles.Columns" & inti - 1 & ".Text", .Item(inti - 1).Text, "2025", "SelectFilesAndFolders", "", "")
                        Programme.myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders", "swflvFiles.Columns" & inti - 1 & ".Width", .Item(inti - 1).Width.ToString, "2025", "SelectFilesAndFolders", "", "")
                        Programme.myCADstandard.mcmyCAD.SaveXMLSetting("SelectFilesAndFolders", "swflvFiles.Columns" & inti - 1 & ".DisplayIndex", .Item(inti - 1).DisplayIndex.ToString, "2025", "SelectFilesAndFolders", "", "")
                    End If

                Next
            End With
            ' Clearing the flag stops later mouse entries from rewriting the settings until
            ' another reorder.
            blReorderColunm = False
        End If
    End Sub

    Private Sub SelectFilesAndFolders_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' At 230 pixels or less, the preview box is hidden.
        If Me.Height > 230 Then
            swfpbPreview.Visible = True
        Else
            swfpbPreview.Visible = False
        End If
    End Sub

    Private Sub swflvFiles_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles swflvFiles.ItemDrag
        ' Prüfen, ob das Element ein Dokument (oder beliebige Datei) ist
        Dim strDoc As String = DirectCast(e.Item, ListViewItem).SubItems(1).Text
        ' Only left-button drags of paths that exist on disk start a copy drag.
        If (e.Button = MouseButtons.Left AndAlso IO.File.Exists(strDoc)) Then

            ' DataObject mit dem Dateipfad erzeugen
            Dim dataObj As New DataObject(DataFormats.FileDrop, New String() {strDoc})
            ' Ziehvorgang starten
            Me.DoDragDrop(dataObj, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub swflvFiles_DoubleClick(sender As Object, e As EventArgs) Handles swflvFiles.DoubleClick
        ShowPreview()
    End Sub

    Private Sub ShowPreview()
        Dim swItem As ListViewItem = Nothing
        Dim img As Image = Nothing
        ' With zero or several selected rows, img stays Nothing and nothing is shown.
        If swflvFiles.SelectedItems.Count = 1 Then
            swItem = swflvFiles.SelectedItems(0)
            Dim openError As SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError = SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorFail
            Dim swDMDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13 = swDoc.mcDocument.GetDocument(swItem.SubItems(1).Text, True, openError)
            ' A document that fails to open yields Nothing, so no bitmap is requested.
            If Not swDMDoc Is Nothing Then
                img = swDoc.mcDocument.GetPreviewBitmap2(swDMDoc.FullName, "")
            End If
        End If
        If Not img Is Nothing Then
            Dim frmPreview1 As frmPreview = Nothing
            ' An open frmPreview is reused instead of opening a second one. If several are open,
            ' the last one found gets the image.
            For Each frmApp As Form In Application.OpenForms
                If frmApp.Name = "frmPreview" Then
                    frmPreview1 = CType(frmApp, frmPreview)
                End If
            Next
            If frmPreview1 Is Nothing Then
                frmPreview1 = New frmPreview(img)
                frmPreview1.StartPosition = FormStartPosition.CenterParent
                frmPreview1.Show(Me)
            Else
                ' Only direct child controls are searched, so a nested picture box would not be
                ' updated.
                For Each ctrlApp As Control In frmPreview1.Controls
                    If ctrlApp.Name = "swfpbPreview" Then
                        CType(ctrlApp, PictureBox).Image = img
                    End If
                Next
            End If

        End If
    End Sub

    Private Sub miPreview_Click(sender As Object, e As EventArgs) Handles miPreview.Click
        ShowPreview()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base class is disposed even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
