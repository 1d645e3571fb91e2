' Event handlers for a PDF export options form. They maintain a list of colour replacement pairs
' and pick an image file from the vault with a live preview and a height kept in proportion to the
' width. Paper-format combos and width/height text fields are kept in step in both directions, and
' three size-mode radio buttons expand the matching panel. A mapping dialog replaces the task
' configuration, after which LoadListMapping refills the format combos from its XML. Every
' user-facing message is looked up through ralreTiaStandard.mcmyCAD.Traduction2 by key.
Imports myPDMStandard2013
Imports System.IO

Namespace DocPublication
Partial Public Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source of translated messages and the object handed to frmMappingSizes.
    ''' </summary>
    Private ralreTiaStandard As Standard

    Private Sub swfbAddColorMap_Click(sender As Object, e As EventArgs) Handles swfbAddColorMap.Click
        ' Any runtime error in the handler jumps to ErrSub, which restores TopMost and shows
        ' message msg096.
        On Error GoTo ErrSub
        ' The dialog's own TopMost setting is cleared while the colour dialogs are open and
        ' restored before the handler returns.
        Dim top = Me.TopMost
        Me.TopMost = False

        Dim colorDialog As New ColorDialog
        colorDialog.CustomColors = {}
        ' The first dialog picks the colour to replace and the second picks its replacement;
        ' cancelling either restores TopMost and adds nothing.
        If colorDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then Me.TopMost = top : Exit Sub
        Dim oldColor As Color = colorDialog.Color

        If colorDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then Me.TopMost = top : Exit Sub
        Dim newColor As Color = colorDialog.Color

        Dim ColorToRemove() As String = {oldColor.R, oldColor.G, oldColor.B}
        Dim ColorToApply() As String = {newColor.R, newColor.G, newColor.B}

        Dim OleColorToRemove As Integer() = {ColorToRemove(0), ColorToRemove(1), ColorToRemove(2)}
        Dim OleColorToApply As Integer() = {ColorToApply(0), ColorToApply(1), ColorToApply(2)}

        ' The row text holds the replaced colour and its sub-item the new one, each as "R;G;B";
        ' for example, red mapped to blue gives "255;0;0" and "0;0;255".
        swflvMapColors.Items.Add(oldColor.R & ";" & oldColor.G & ";" & oldColor.B).SubItems.Add(newColor.R & ";" & newColor.G & ";" & newColor.B)
        Me.TopMost = top
        Exit Sub
ErrSub:
        Me.TopMost = top
        System.Windows.Forms.MessageBox.Show(ralreTiaStandard.mcmyCAD.Traduction2("DocPublication.msg096", "", "", "", "", "", ""), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Deletes every selected colour-mapping row; nothing happens when no row is selected.
    ''' </summary>
    Private Sub swfbRemoveColorMap_Click(sender As Object, e As EventArgs) Handles swfbRemoveColorMap.Click
        For Each item As ListViewItem In swflvMapColors.SelectedItems
            item.Remove()
        Next
    End Sub

    Private Sub swflvMapColors_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvMapColors.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' The Delete key reuses the remove button's handler, which reads neither argument.
                swfbRemoveColorMap_Click(swfbRemoveColorMap, Nothing)
        End Select
    End Sub

    Private Sub swfcbUseTempo_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbUseTempo.CheckedChanged
        ' The tempo check box enables or disables both tempo inputs together.
        swfnudTempo.Enabled = swfcbUseTempo.Checked
        swfnudTempoMo.Enabled = swfcbUseTempo.Checked
    End Sub

    Private Sub swfcbInsertImage_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbInsertImage.CheckedChanged
        Panel4.Enabled = swfcbInsertImage.Checked
    End Sub

    Private Sub swfbInsertImagePathName_Click(sender As Object, e As EventArgs) Handles swfbInsertImagePathName.Click
        Dim p_path As String = swftbInsertImagePathName.Text
        ' The same translated string serves as the file dialog filter and as an argument to the
        ' vault browse call.
        swfofdFile.Filter = ralreTiaStandard.mcmyCAD.Traduction2("DocPublication.msg094", "", "", "", "", "", "")
        Dim fileName As String = ""
        Dim folder As String = ""
        ' An invalid path in the text box makes GetFileName or GetDirectoryName throw, and the
        ' browse then starts with an empty name and folder.
        Try
            fileName = System.IO.Path.GetFileName(swftbInsertImagePathName.Text)
            folder = System.IO.Path.GetDirectoryName(swftbInsertImagePathName.Text)
        Catch ex As Exception
        End Try
        Dim filesInFodler As EPDM.Interop.epdm.EdmStrLst5 = edmVault.BrowseForFile(0, 8, ralreTiaStandard.mcmyCAD.Traduction2("DocPublication.msg094", "", "", "", "", "", ""), "", fileName, folder, ralreTiaStandard.mcmyCAD.Traduction2("DocPublication.msg095", "", "", "", "", "", ""))
        ' A Nothing list means nothing was chosen, and the current path is kept.
        If filesInFodler Is Nothing Then Exit Sub
        Dim tmpPos As EPDM.Interop.epdm.IEdmPos5 = filesInFodler.GetHeadPosition()
        While Not tmpPos.IsNull
            Dim filePath As String = filesInFodler.GetNext(tmpPos)
            Dim edmFile As EPDM.Interop.epdm.IEdmFile5 = Nothing
            Dim parentFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            Try
                ' A path that is not a vault file either throws or leaves edmFile Nothing, and
                ' both end in message msg092 with the text box unchanged.
                edmFile = edmVault.GetFileFromPath(filePath, parentFolder)
            Catch ex As Exception
            End Try
            If edmFile Is Nothing Then
                MessageBox.Show(ralreTiaStandard.mcmyCAD.Traduction2("DocPublication.msg092", "", "", "", "", "", ""), "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            swftbInsertImagePathName.Text = filePath
            ' Called explicitly because assigning the same text a TextBox already holds raises no
            ' TextChanged, so the preview would not refresh.
            swftbInsertImagePathName_TextChanged(Nothing, Nothing)
            ' Only the first returned path is used.
            Exit While
        End While
    End Sub

    Private Sub swftbInsertImagePathName_TextChanged(sender As Object, e As EventArgs) Handles swftbInsertImagePathName.TextChanged
        Try
            ' An existing file loads into the preview and allows the keep-ratio option. For a
            ' missing file the option is unchecked and disabled, so the proportional height
            ' calculation in the width handler is skipped.
            If System.IO.File.Exists(swftbInsertImagePathName.Text) Then
                swfpbInsertImagePreview.ImageLocation = swftbInsertImagePathName.Text
                swfcbInsertImageRadio.Enabled = True
            Else
                swfpbInsertImagePreview.Image = Nothing
                swfcbInsertImageRadio.Checked = False
                swfcbInsertImageRadio.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub swfnudInsertImageWidth_ValueChanged(sender As Object, e As EventArgs) Handles swfnudInsertImageWidth.ValueChanged
        Try
            ' Height is derived only while the keep-ratio option is checked. For an 800x600 image
            ' the ratio is 1.333, so a width of 200 gives a height of 150.
            If swfcbInsertImageRadio.Checked = True Then
                Using bmp As Bitmap = System.Drawing.Image.FromFile(swftbInsertImagePathName.Text)
                    If bmp Is Nothing Then Exit Sub
                    Dim ratioBmp As Double = bmp.Width / bmp.Height
                    ' A height outside the NumericUpDown range throws, and the Catch below leaves
                    ' the old height in place; an unreadable file is handled the same way.
                    swfnudInsertImageHeight.Value = Convert.ToDouble(swfnudInsertImageWidth.Value) / ratioBmp
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub swfcbInsertImageRadio_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbInsertImageRadio.CheckedChanged
        ' Height is locked while it follows the width, and is recomputed at once for the current
        ' width.
        swfnudInsertImageHeight.Enabled = Not swfcbInsertImageRadio.Checked
        swfnudInsertImageWidth_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub swfcbFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbFormat.SelectedIndexChanged
        ' Fills the width and height fields in millimetres in landscape order: ISO A4 is 297 by
        ' 210, and the letter sizes A to E are their inch sizes rounded to millimetres. Any other
        ' text leaves the fields unchanged. Each assignment raises that field's TextChanged
        ' handler, which derives the combo text from the pair again.
        Select Case swfcbFormat.Text
            Case "A4"
                swftxtLarg.Text = "297"
                swftxtHaut.Text = "210"
            Case "A3"
                swftxtLarg.Text = "420"
                swftxtHaut.Text = "297"
            Case "A2"
                swftxtLarg.Text = "594"
                swftxtHaut.Text = "420"
            Case "A1"
                swftxtLarg.Text = "841"
                swftxtHaut.Text = "594"
            Case "A0"
                swftxtLarg.Text = "1189"
                swftxtHaut.Text = "841"
            Case "A"
                swftxtLarg.Text = "279"
                swftxtHaut.Text = "216"
            Case "B"
                swftxtLarg.Text = "432"
                swftxtHaut.Text = "279"
            Case "C"
                swftxtLarg.Text = "559"
                swftxtHaut.Text = "432"
            Case "D"
                swftxtLarg.Text = "864"
                swftxtHaut.Text = "559"
            Case "E"
                swftxtLarg.Text = "1118"
                swftxtHaut.Text = "864"
        End Select
    End Sub

    Private Sub swfcbEdrwFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbEdrwFormat.SelectedIndexChanged
        ' The same size table as swfcbFormat_SelectedIndexChanged, applied to the second set of
        ' width and height fields.
        Select Case swfcbEdrwFormat.Text
            Case "A4"
                swfedrwtxtLarg.Text = "297"
                swfedrwtxtHaut.Text = "210"
            Case "A3"
                swfedrwtxtLarg.Text = "420"
                swfedrwtxtHaut.Text = "297"
            Case "A2"
                swfedrwtxtLarg.Text = "594"
                swfedrwtxtHaut.Text = "420"
            Case "A1"
                swfedrwtxtLarg.Text = "841"
                swfedrwtxtHaut.Text = "594"
            Case "A0"
                swfedrwtxtLarg.Text = "1189"
                swfedrwtxtHaut.Text = "841"
            Case "A"
                swfedrwtxtLarg.Text = "279"
                swfedrwtxtHaut.Text = "216"
            Case "B"
                swfedrwtxtLarg.Text = "432"
                swfedrwtxtHaut.Text = "279"
            Case "C"
                swfedrwtxtLarg.Text = "559"
                swfedrwtxtHaut.Text = "432"
            Case "D"
                swfedrwtxtLarg.Text = "864"
                swfedrwtxtHaut.Text = "559"
            Case "E"
                swfedrwtxtLarg.Text = "1118"
                swfedrwtxtHaut.Text = "864"
        End Select
    End Sub

    ''' <summary>
    ''' Reverse of the format combos: it finds the format whose exact width and height strings match
    ''' the fields. With edrw set it reads the second field set and writes to the second combo.
    ''' Matching compares strings, so "297.0" matches nothing, and any unmatched pair shows the
    ''' translated msg089 text.
    ''' </summary>
    Private Sub SelectFormatbySize(Optional ByVal edrw As Boolean = False)
        Dim largeur As String = swftxtLarg.Text
        Dim hauteur As String = swftxtHaut.Text
        Dim cb = swfcbFormat
        If edrw Then
            largeur = swfedrwtxtLarg.Text
            hauteur = swfedrwtxtHaut.Text
            cb = swfcbEdrwFormat
        End If
        Select Case True
            Case largeur = "297" And hauteur = "210"
                cb.Text = ("A4")
            Case largeur = "420" And hauteur = "297"
                cb.Text = ("A3")
            Case largeur = "594" And hauteur = "420"
                cb.Text = ("A2")
            Case largeur = "841" And hauteur = "594"
                cb.Text = ("A1")
            Case largeur = "1189" And hauteur = "841"
                cb.Text = ("A0")
            Case largeur = "279" And hauteur = "216"
                cb.Text = ("A")
            Case largeur = "432" And hauteur = "279"
                cb.Text = ("B")
            Case largeur = "559" And hauteur = "432"
                cb.Text = ("C")
            Case largeur = "864" And hauteur = "559"
                cb.Text = ("D")
            Case largeur = "1118" And hauteur = "864"
                cb.Text = ("E")
            Case Else
                cb.Text = ralreTiaStandard.mcmyCAD.Traduction2("DocPublication.msg089", "", "", "", "", "", "")
        End Select
    End Sub

    Private Sub swftxtLarg_TextChanged(sender As Object, e As EventArgs) Handles swftxtLarg.TextChanged
        ' Val keeps the leading number, so "0297" becomes "297", "12,5" becomes "12" and
        ' non-numeric text becomes "0". The assignment raises TextChanged again, but the second
        ' pass produces the same string, so the recursion stops.
        swftxtLarg.Text = Val(swftxtLarg.Text)
        SelectFormatbySize()
    End Sub

    Private Sub swftxtHaut_TextChanged(sender As Object, e As EventArgs) Handles swftxtHaut.TextChanged
        swftxtHaut.Text = Val(swftxtHaut.Text)
        SelectFormatbySize()
    End Sub

    Private Sub swfobConfigActive_CheckedChanged(sender As Object, e As EventArgs) Handles swfobConfigActive.CheckedChanged, swfobConfigAll.CheckedChanged, swfobConfigFirst.CheckedChanged, swfobConfigName.CheckedChanged
        ' Shared by all four configuration radio buttons, so the name field is enabled only while
        ' the "by name" option is checked.
        swftbNameConfig.Enabled = swfobConfigName.Checked
    End Sub

    Private Sub swfcbExportPDFDraftsight_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbExportPDFDraftsight.SelectedIndexChanged
        ' In a bundle task index 1 is refused and index 2 is selected instead. That assignment
        ' re-enters this handler with index 2 before the check below runs.
        If DocBundleTask AndAlso swfcbExportPDFDraftsight.SelectedIndex = 1 Then
            MessageBox.Show(ralreTiaStandard.mcmyCAD.Traduction2("DocPublication.msg125", "", "", "", "", "", ""), "DocPublication", MessageBoxButtons.OK, MessageBoxIcon.Information)
            swfcbExportPDFDraftsight.SelectedIndex = 2
        End If
        ' Indices 0 and 3 also clear the draft-model option so that no hidden checked state
        ' remains.
        If swfcbExportPDFDraftsight.SelectedIndex = 0 Or swfcbExportPDFDraftsight.SelectedIndex = 3 Then
            swfcbDraftModel.Enabled = False
            swfcbDraftModel.Checked = False
        Else
            swfcbDraftModel.Enabled = True
        End If
    End Sub

    Private Sub ResizePanel()
        ' Expands only the panel whose radio button is checked; with none checked, every panel
        ' keeps its current state.
        Select Case True
            Case swfrbVariable.Checked
                swfupManuel.Expand = False
                swfupVar.Expand = True
                swfupAuto.Expand = False
            Case swfrbManuel.Checked
                swfupManuel.Expand = True
                swfupVar.Expand = False
                swfupAuto.Expand = False
            Case swfrbAuto.Checked
                swfupManuel.Expand = False
                swfupVar.Expand = False
                swfupAuto.Expand = True
        End Select
        swfupManuel.AllControlLocalize(False)
    End Sub

    Private Sub swfOptionsSW_Click(sender As Object, e As EventArgs) Handles swfOptionsSW.Click, swfbMappingTable.Click
        Dim dial = New frmMappingSizes(ralreTiaStandard, rtcmTaskConfigMng)
        ' Both buttons open the mapping dialog on the current configuration. Only OK replaces the
        ' configuration and reloads the combos from it.
        If dial.ShowDialog = DialogResult.OK Then
            rtcmTaskConfigMng = dial.getOptionsFormat
            LoadListMapping()
        End If
    End Sub

    ''' <summary>
    ''' Fills the three format combos from the size-mapping XML. The embedded XMLFormatSize.xml
    ''' resource is used when no mapping is stored. Each child of the root contributes its Name
    ''' attribute, and a node without one is skipped by the inner Catch. A load failure in
    ''' xmlDoc.Load is not caught, so it propagates.
    ''' </summary>
    Private Sub LoadListMapping()
        Dim xmlDoc As New Xml.XmlDocument()
        Dim TmpStreamfile As IO.Stream
        ' With no stored mapping, the embedded default resource is read instead.
        If rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat Is Nothing Then
            Dim assembly = System.Reflection.Assembly.GetExecutingAssembly()
            TmpStreamfile = assembly.GetManifestResourceStream("DocPublication_2014.XMLFormatSize.xml")
        Else
            TmpStreamfile = rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat
            ' The stored stream is rewound because an earlier load may have left it at its end.
            TmpStreamfile.Position = 0
        End If

        Try
            xmlDoc.Load(TmpStreamfile)
        Finally
            ' Only the resource stream is disposed; the stored mapping stream stays open so later
            ' reloads can read it again.
            If TmpStreamfile IsNot Nothing AndAlso TmpStreamfile IsNot rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat Then TmpStreamfile.Dispose()
        End Try
        Dim cModelNode As Xml.XmlNode = xmlDoc.DocumentElement

        ' Cleared first so that a reload after the mapping dialog does not duplicate entries.
        swfcbFormatAuto.Items.Clear()
        swfcbByDefault.Items.Clear()
        swfcbedrwByDefault.Items.Clear()
        Try
            For Each nodParam As Xml.XmlNode In cModelNode.ChildNodes
                Try
                    swfcbFormatAuto.Items.Add(nodParam.Attributes("Name").InnerText)
                    swfcbByDefault.Items.Add(nodParam.Attributes("Name").InnerText)
                    swfcbedrwByDefault.Items.Add(nodParam.Attributes("Name").InnerText)
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub swfrbVariable_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbVariable.CheckedChanged
        ' Only the newly checked radio button acts. Unchecking the other two raises their
        ' handlers, which do nothing while unchecked.
        If swfrbVariable.Checked = True Then
            swfrbAuto.Checked = False
            swfrbManuel.Checked = False
            ResizePanel()
        End If
    End Sub

    Private Sub swfrbAuto_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbAuto.CheckedChanged
        If swfrbAuto.Checked = True Then
            swfrbManuel.Checked = False
            swfrbVariable.Checked = False
            ResizePanel()
        End If
    End Sub

    Private Sub swfrbManuel_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbManuel.CheckedChanged
        If swfrbManuel.Checked = True Then
            swfrbVariable.Checked = False
            swfrbAuto.Checked = False
            ResizePanel()
        End If
    End Sub

    Private Sub swfcbFormatAuto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbFormatAuto.SelectedIndexChanged
        ' The two combos mirror each other. The echoed assignment writes back the same text, so
        ' the pair settles after one round.
        swfcbByDefault.Text = swfcbFormatAuto.Text
    End Sub

    Private Sub swfcbByDefault_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbByDefault.SelectedIndexChanged
        swfcbFormatAuto.Text = swfcbByDefault.Text
    End Sub

    Private Sub swffOptionPDF_Shown(sender As Object, e As EventArgs)
        ' Applies the panel layout for whichever size-mode radio button is checked.
        ResizePanel()
    End Sub

    Private Sub swfcbTempExcel_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbTempExcel.CheckedChanged
        ' The Excel tempo panel is usable only while its check box is checked.
        swfupTempoExcel.Enabled = swfcbTempExcel.Checked
    End Sub

End Class
End Namespace
