' Event handlers for the main form's list views, folder picker, search button, picture-box buttons
' and eDrawings viewer toolbar. Three list views share the same keyboard logic: Ctrl+A selects all
' rows, and Ctrl+C copies the selected rows as tab-separated text. The Previous, Next and Open
' picture boxes act as buttons by swapping images from swfilIcones on hover, press, release and
' leave, and only while they are enabled. Each toolbar or menu group is handled by one method that
' branches on the sender's Name and sets operators, orientation, view states or style on the
' eDrawing control wrapper. Loading where-used data and switching the shown eDrawing are passed on
' to clFunction.
Imports EModelView

Imports myPDMStandard
Imports EPDM.Interop.epdm
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Logging
Imports System.ComponentModel
Imports System.Linq
Imports myPDMSWManager
Imports eDrawingHostControl

Partial Public Class swffMain
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

    Private Sub swflvPropertiesePDM_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles swflvPropertiesePDM.KeyDown

        ' Only A and C matter here, and only with Control held. Other keys, and a plain A or C,
        ' fall through with no effect.
        Select Case e.KeyCode

            Case Keys.A

                If (e.Control) Then

                    ' Selecting each item raises the list view's own selection events once per
                    ' row.
                    For Each lvitem As ListViewItem In swflvPropertiesePDM.Items

                        lvitem.Selected = True

                    Next

                End If

            Case Keys.C

                If (e.Control) Then

                    ' With nothing selected the clipboard is not touched, so it keeps its earlier
                    ' content.
                    If (swflvPropertiesePDM.SelectedItems.Count <> 0) Then

                        Dim myString As String = ""

                        For Each lvitem As ListViewItem In swflvPropertiesePDM.SelectedItems

                            ' Each row adds "Text<TAB>second column<CRLF>". For example, rows
                            ' (Name, A1) and (Rev, B) give "Name\tA1\r\nRev\tB\r\n", with a
                            ' trailing line break. Every selected item must have a second subitem,
                            ' because index 1 is read directly.
                            myString = myString & lvitem.Text & vbTab & lvitem.SubItems.Item(1).Text & vbCrLf

                        Next

                        ' Only the built string is placed on the clipboard, as text.
                        Clipboard.SetDataObject(myString)

                    End If

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Same Ctrl+A / Ctrl+C behaviour as the properties list, applied to the references list. Its
    ''' items also need a second column.
    ''' </summary>
    Private Sub swflvReferences_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles swflvReferences.KeyDown

        Select Case e.KeyCode

            Case Keys.A

                If (e.Control) Then

                    For Each lvitem As ListViewItem In swflvReferences.Items

                        lvitem.Selected = True

                    Next

                End If

            Case Keys.C

                If (e.Control) Then

                    If (swflvReferences.SelectedItems.Count <> 0) Then

                        Dim myString As String = ""

                        For Each lvitem As ListViewItem In swflvReferences.SelectedItems

                            ' The output has the same layout as in the properties list: first
                            ' column, a tab, the second column, then CRLF.
                            myString = myString & lvitem.Text & vbTab & lvitem.SubItems.Item(1).Text & vbCrLf

                        Next

                        Clipboard.SetDataObject(myString)

                    End If

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Same Ctrl+A / Ctrl+C behaviour, applied to the where-used list.
    ''' </summary>
    Private Sub swflvWhereUsed_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles swflvWhereUsed.KeyDown

        Select Case e.KeyCode

            Case Keys.A

                If (e.Control) Then

                    For Each lvitem As ListViewItem In swflvWhereUsed.Items

                        lvitem.Selected = True

                    Next

                End If


            Case Keys.C

                If (e.Control) Then

                    If (swflvWhereUsed.SelectedItems.Count <> 0) Then

                        Dim myString As String = ""

                        For Each lvitem As ListViewItem In swflvWhereUsed.SelectedItems

                            ' Where-used rows are copied as their first two columns only. Any
                            ' further columns are left out.
                            myString = myString & lvitem.Text & vbTab & lvitem.SubItems.Item(1).Text & vbCrLf

                        Next

                        Clipboard.SetDataObject(myString)

                    End If

                End If

        End Select

    End Sub

    Private Sub swfbPathReferences_Click(sender As Object, e As EventArgs) Handles swfbPathReferences.Click

        Dim myPath As String

        myPath = swftbPathReferences.Text

        ' The dialog starts at the typed path only if that folder exists. Otherwise it keeps its
        ' previous SelectedPath.
        If (Directory.Exists(myPath)) Then

            swffbFolder.SelectedPath = myPath

        End If


        ' The dialog result is not checked. After Cancel, SelectedPath still holds the value it
        ' was opened with, so the text box is set to that same folder.
        swffbFolder.ShowDialog()

        myPath = swffbFolder.SelectedPath

        ' Only an existing directory is written back, so a blank or stale selection leaves the
        ' text box unchanged.
        If (Directory.Exists(myPath)) Then

            swftbPathReferences.Text = myPath

        End If

    End Sub

    Private Sub swfbShearch_Click(sender As Object, e As EventArgs) Handles swfbShearch.Click

        ' The wait cursor covers the whole DefineWhereUsed call, which runs on the UI thread.
        Cursor = Cursors.WaitCursor

        ' The search gets the target list, the current address text, the reference folder and the
        ' info picture box. Everything about the lookup is decided inside clFunction.
        clFunction.DefineWhereUsed(swflvWhereUsed, swfcbAddress.Text, swftbPathReferences.Text, swfpbInfo)

        ' The cursor is set to Arrow rather than restored to whatever it was before the search.
        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Previous button images: hover uses index 3, pressed uses 4, and normal uses 6. The image
    ''' list order must match these indices. The empty Catch swallows any failure, such as a missing
    ''' index, so the image simply stays as it was.
    ''' </summary>
    Private Sub swfpbPrevious_MouseDown(sender As Object, e As MouseEventArgs) Handles swfpbPrevious.MouseDown

        Try

            If (swfpbPrevious.Enabled) Then

                swfpbPrevious.Image = swfilIcones.Images.Item(4)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' MouseHover fires once after the pointer rests on the control, not on every move.
    ''' </summary>
    Private Sub swfpbPrevious_MouseHover(sender As Object, e As EventArgs) Handles swfpbPrevious.MouseHover

        Try

            If (swfpbPrevious.Enabled) Then

                swfpbPrevious.Image = swfilIcones.Images.Item(3)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaving restores the normal image (6), which cancels both the hover and pressed looks.
    ''' </summary>
    Private Sub swfpbPrevious_MouseLeave(sender As Object, e As EventArgs) Handles swfpbPrevious.MouseLeave

        Try

            If (swfpbPrevious.Enabled) Then

                swfpbPrevious.Image = swfilIcones.Images.Item(6)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Release goes back to the normal image (6), not the hover image, even though the pointer may
    ''' still be over the control.
    ''' </summary>
    Private Sub swfpbPrevious_MouseUp(sender As Object, e As MouseEventArgs) Handles swfpbPrevious.MouseUp

        Try

            If (swfpbPrevious.Enabled) Then

                swfpbPrevious.Image = swfilIcones.Images.Item(6)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Next button images: hover 7, pressed 8, disabled 9, normal 10.
    ''' </summary>
    Private Sub swfpbNext_MouseHover(sender As Object, e As EventArgs) Handles swfpbNext.MouseHover

        Try

            If (swfpbNext.Enabled) Then

                swfpbNext.Image = swfilIcones.Images.Item(7)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaving restores the normal Next image (10).
    ''' </summary>
    Private Sub swfpbNext_MouseLeave(sender As Object, e As EventArgs) Handles swfpbNext.MouseLeave

        Try

            If (swfpbNext.Enabled) Then

                swfpbNext.Image = swfilIcones.Images.Item(10)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Pressing shows image 8 while the button is held.
    ''' </summary>
    Private Sub swfpbNext_MouseDown(sender As Object, e As MouseEventArgs) Handles swfpbNext.MouseDown

        Try

            If (swfpbNext.Enabled) Then

                swfpbNext.Image = swfilIcones.Images.Item(8)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Release restores normal image 10, matching the enabled state set in EnabledChanged.
    ''' </summary>
    Private Sub swfpbNext_MouseUp(sender As Object, e As MouseEventArgs) Handles swfpbNext.MouseUp

        Try

            If (swfpbNext.Enabled) Then

                swfpbNext.Image = swfilIcones.Images.Item(10)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Open button images: hover 0, pressed 1, normal 2.
    ''' </summary>
    Private Sub swfpbOpen_MouseDown(sender As Object, e As MouseEventArgs) Handles swfpbOpen.MouseDown

        Try

            If (swfpbOpen.Enabled) Then

                swfpbOpen.Image = swfilIcones.Images.Item(1)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The hover image applies only while the Open box is enabled.
    ''' </summary>
    Private Sub swfpbOpen_MouseHover(sender As Object, e As EventArgs) Handles swfpbOpen.MouseHover

        Try

            If (swfpbOpen.Enabled) Then

                swfpbOpen.Image = swfilIcones.Images.Item(0)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaving restores the normal Open image (2).
    ''' </summary>
    Private Sub swfpbOpen_MouseLeave(sender As Object, e As EventArgs) Handles swfpbOpen.MouseLeave

        Try

            If (swfpbOpen.Enabled) Then

                swfpbOpen.Image = swfilIcones.Images.Item(2)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Release restores image 2, as on leave.
    ''' </summary>
    Private Sub swfpbOpen_MouseUp(sender As Object, e As MouseEventArgs) Handles swfpbOpen.MouseUp

        Try

            If (swfpbOpen.Enabled) Then

                swfpbOpen.Image = swfilIcones.Images.Item(2)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This keeps the Next image in step with its Enabled state: image 9 when disabled, image 10
    ''' when enabled. The mouse handlers skip disabled boxes, so this is the only place the disabled
    ''' image is set.
    ''' </summary>
    Private Sub swfpbNext_EnabledChanged(sender As Object, e As EventArgs) Handles swfpbNext.EnabledChanged

        Try

            If (Not swfpbNext.Enabled) Then

                swfpbNext.Image = swfilIcones.Images.Item(9)

            Else

                swfpbNext.Image = swfilIcones.Images.Item(10)

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub swfcbListEDrawing1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles swfcbListEDrawing1.SelectedIndexChanged

        ' The selected index and the address text go to clFunction.EdrawingView together with the
        ' control wrapper. SelectedIndex is -1 when the selection is cleared, and that value is
        ' passed through as is.
        clFunction.EdrawingView(swfEDrawingView.eDrawingControlWrapper, swfcbListEDrawing1.SelectedIndex, swfcbAddress.Text)

    End Sub

    Private Sub swfcbListEDrawing1_VisibleChanged(sender As Object, e As System.EventArgs) Handles swfcbListEDrawing1.VisibleChanged

        ' The label is kept visible or hidden together with the combo box.
        swflListEDrawing.Visible = swfcbListEDrawing1.Visible

    End Sub

    Private Sub swfpbEDWMesure_Click(sender As System.Object, e As System.EventArgs)

        ' "m_Markup Is Nothing = False" reads as "m_Markup is not Nothing", so the operator is set
        ' only once a markup object exists.
        If (m_Markup Is Nothing = False) Then

            m_Markup.ViewOperator = EMVOperators.eMVMeasure

        End If

    End Sub

    Private Sub swfpbEDWMove_Click(sender As System.Object, e As System.EventArgs)

        ' The same null guard applies before switching to component move.
        If (m_Markup Is Nothing = False) Then

            m_Markup.ViewOperator = EMVOperators.eMVComponentMove

        End If

    End Sub

    Private Sub swffMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' The viewer is refreshed once the form is first displayed.
        swfEDrawingView.Refresh()

    End Sub

    Private Sub tsbEdrawingSelect_Click(sender As System.Object, e As System.EventArgs) Handles tsbEdrawingSelect.Click,
    tsbEdrawingPan.Click,
    tsbEdrawingRotate.Click,
    tsbEdrawingZoomUpDown.Click,
    tsbEdrawingZoomRectangle.Click,
    tsbEdrawingZoomToFit.Click

        Try

            ' DirectCast requires the sender to be a ToolStripButton. The Case strings must match
            ' the designer names exactly, or the click does nothing.
            Select Case DirectCast(sender, ToolStripButton).Name

                Case "tsbEdrawingSelect"

                    swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.eMVSelect

                Case "tsbEdrawingPan"

                    swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.eMVPan

                Case "tsbEdrawingRotate"

                    swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.eMVRotate

                Case "tsbEdrawingZoomUpDown"

                    swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.eMVZoomUpDown

                Case "tsbEdrawingZoomRectangle"

                    swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.eMVZoomRectangle

                Case "tsbEdrawingZoomToFit"

                    ' Zoom to fit is applied as a one-off orientation change. Afterwards the
                    ' operator goes back to Select, so no zoom mode stays active.
                    swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVZoomToFit

                    swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.eMVSelect

            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub tsbEdrawingDisplay_Click(sender As System.Object, e As System.EventArgs) Handles tsbEdrawingDisplayPerspective.Click,
    tsbEdrawingDisplayOcclusion.Click

        ' These senders are menu items, so their Checked state at the moment Click is raised is
        ' copied into the viewer.
        Select Case DirectCast(sender, ToolStripMenuItem).Name

            Case "tsbEdrawingDisplayPerspective"

                ' Perspective is a view-state flag, toggled directly from the item's check mark.
                swfEDrawingView.eDrawingControlWrapper.ViewState(EMVViewState.eMVPerspectiveViewState) = tsbEdrawingDisplayPerspective.Checked

            Case "tsbEdrawingDisplayOcclusion"

                ' Ambient occlusion follows the check mark of its menu item.
                swfEDrawingView.eDrawingControlWrapper.AmbientOcclusionEnabled = tsbEdrawingDisplayOcclusion.Checked

        End Select

    End Sub

    Private Sub tsbEdrawingOrientation_Click(sender As System.Object, e As System.EventArgs) Handles tsbEdrawingOrientationIso.Click,
    tsbEdrawingOrientationFront.Click,
    tsbEdrawingOrientationBack.Click,
    tsbEdrawingOrientationLeft.Click,
    tsbEdrawingOrientationRight.Click,
    tsbEdrawingOrientationUp.Click,
    tsbEdrawingOrientationDown.Click

        ' Each orientation item maps to one fixed view. The Up and Down items map to the top and
        ' bottom views.
        Select Case DirectCast(sender, ToolStripMenuItem).Name

            Case "tsbEdrawingOrientationIso"

                swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVIsometricView

            Case "tsbEdrawingOrientationFront"

                swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVFrontView

            Case "tsbEdrawingOrientationBack"

                swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVBackView

            Case "tsbEdrawingOrientationLeft"

                swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVLeftView

            Case "tsbEdrawingOrientationRight"

                swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVRightView

            Case "tsbEdrawingOrientationUp"

                swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVTopView

            Case "tsbEdrawingOrientationDown"

                swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVBottomView

        End Select

    End Sub

    Private Sub tsbEdrawingStyleEdge_Click(sender As System.Object, e As System.EventArgs) Handles tsbEdrawingStyleEdge.Click,
    tsbEdrawingStyleSolidEdge.Click,
    tsbEdrawingStyleSolid.Click

        Select Case DirectCast(sender, ToolStripMenuItem).Name

            Case "tsbEdrawingStyleEdge"

                ' Edge style turns translucency off and leaves ShowShadedEdges at its last value.
                swfEDrawingView.eDrawingControlWrapper.ViewState(EMVViewState.eMVTranslucentViewState) = False

                ' The dropdown button takes the image of the chosen style, so it shows the current
                ' style.
                tsbEdrawingStyle.Image = tsbEdrawingStyleEdge.Image

            Case "tsbEdrawingStyleSolidEdge"

                ' Shaded-with-edges sets the translucent view state on and turns shaded edges on.
                swfEDrawingView.eDrawingControlWrapper.ViewState(EMVViewState.eMVTranslucentViewState) = True
                swfEDrawingView.eDrawingControlWrapper.ShowShadedEdges = True

                tsbEdrawingStyle.Image = tsbEdrawingStyleSolidEdge.Image

            Case "tsbEdrawingStyleSolid"

                ' Solid style keeps the same view state but turns shaded edges off. Only this flag
                ' differs from the solid-edge style.
                swfEDrawingView.eDrawingControlWrapper.ViewState(EMVViewState.eMVTranslucentViewState) = True
                swfEDrawingView.eDrawingControlWrapper.ShowShadedEdges = False

                tsbEdrawingStyle.Image = tsbEdrawingStyleSolid.Image

        End Select

    End Sub

    Private Sub tsbEdrawingToolsMeasure_Click(sender As System.Object, e As System.EventArgs) Handles tsbEdrawingOrientationHome.Click,
    tsbEdrawingToolsMeasure.Click,
    tsbEdrawingToolsMoveComponent.Click,
    tsbEdrawingToolsExplode.Click

        ' The branch is chosen by Name.
        Select Case DirectCast(sender, ToolStripMenuItem).Name

            ' Home resets the orientation and unchecks move component. It also shows the
            ' solid-edge style image, though no view state is changed in this branch.
            Case "tsbEdrawingOrientationHome"

                swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.eMVHomeView

                tsbEdrawingToolsMoveComponent.Checked = False

                tsbEdrawingStyle.Image = tsbEdrawingStyleSolidEdge.Image

            Case "tsbEdrawingToolsMeasure"

                ' Measure and move component are set as view operators, the same mechanism the
                ' operator toolbar buttons use.
                swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.eMVMeasure

            Case "tsbEdrawingToolsMoveComponent"

                swfEDrawingView.eDrawingControlWrapper.ViewOperator = EMVOperators.eMVComponentMove

            Case "tsbEdrawingToolsExplode"

                ' The explode value of EMVMarkupViewState is cast to EMVViewState to serve as the
                ' ViewState key.
                swfEDrawingView.eDrawingControlWrapper.ViewState(CType(EMVMarkupViewState.eMVMarkupExplode, EMVViewState)) = tsbEdrawingToolsExplode.Checked

        End Select

    End Sub

    Private Sub tsbEdrawingSaveAs_Click(sender As System.Object, e As System.EventArgs) Handles tsbEdrawingSaveAs.Click

        swfEDrawingView.eDrawingControlWrapper.Save(String.Empty, True, String.Empty)

    End Sub

    Private Sub tsbEdrawingPrint_Click(sender As System.Object, e As System.EventArgs) Handles tsbEdrawingPrint.Click

        ' The print uses the WYSIWYG print type, so the printout follows what the viewer currently
        ' shows.
        swfEDrawingView.eDrawingControlWrapper.Print5(True, String.Empty, False, False, True, EMVPrintType.eWYSIWYG, 0, 0, 0, True, 1, 1, String.Empty)

    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' components is only disposed when disposing is True and the designer created a
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
