' Builds a name pattern as a horizontal strip of pieces inside the swfpDefineName panel: text
' boxes hold literal text, and buttons with an image index hold counters, variables and other
' elements. Each piece is a control in that panel plus a myControl entry in loButtons, which
' records its focus flag. The pattern string is the pieces' Tag values joined from left to right.
' Adding, dragging, deleting and editing pieces all end in Localize, which packs the pieces edge
' to edge by their current X. loadData must run first, because translations and the enlarge dialog
' use the objects it stores.
Imports EPDM.Interop.epdm
Public Class UCConcatButton
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' One entry per piece, each holding either a button or a text box. It is kept alongside
    ''' swfpDefineName.Controls, so every removal has to update both.
    ''' </summary>
    Private loButtons As List(Of myControl)
    Private inPosX As Integer
    ''' <summary>
    ''' Left position given to the next added piece. ControlGotFocus sets it to the focused piece's
    ''' Left + 10, so after sorting by X a new piece lands just after the focused one.
    ''' </summary>
    Private inFocusPosX As Integer
    ''' <summary>
    ''' Used as the caption of every error box in this class. Each error box shows the failing
    ''' method and the exception message.
    ''' </summary>
    Const stControlName As String = "ConcatNameFile"
    Public Enum TypeButton
        Text
        VarFile
        VarFolder
        Counter
        Sys
        ''' <summary>
        ''' FIXVar and Variable below share VarFile's value, so they take the same VarFile branch in
        ''' AddButton and get image index 1.
        ''' </summary>
        FirstSon
        ' Names 017 uses for a file variable.
        FIXVar = VarFile
        Variable = VarFile
    End Enum
    ''' <summary>
    ''' Raised from EventButtonClick. DeleteButton follows removals, PasteFormat follows the paste
    ''' menu item, and TextChange follows text edits, drops and drag-overs.
    ''' </summary>
    Public Event ButtonC_Click(ByRef sender As Object)
    Public Event DeleteButton()
    Public Event PasteFormat()
    Public Event TextChange()
    ''' <summary>
    ''' Returns the first button whose image index is 3, which AddButton gives only to Counter
    ''' pieces. Returns Nothing when no counter exists.
    ''' </summary>
    Public ReadOnly Property CounterControl As Control
        Get
            For Each oButton As myControl In loButtons
                If oButton.btButton IsNot Nothing AndAlso oButton.btButton.ImageIndex = 3 Then
                    Return oButton.btButton
                End If
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Creates a piece at the stored insert position, registers it in both collections, re-packs
    ''' the strip and focuses the piece. It returns Nothing if creation throws, after the error box
    ''' is shown.
    ''' </summary>
    Function AddButton(ByVal oType As TypeButton, ByVal stValue As String, ByVal stTag As String, Optional ByVal _inFocusPosX As Integer = 0) As Control
        Try
            Dim ocontrol As Control = Nothing

            ' A zero argument keeps the stored position. This means a click at X = 0, as
            ' ActivateTab sends, inserts after the focused piece instead of at the panel's start.
            If _inFocusPosX <> 0 Then
                inFocusPosX = _inFocusPosX
            End If


            If oType = TypeButton.Text Then
                ocontrol = New TextBox
                ocontrol.Margin = New Padding(0)
                ocontrol = New TextBox With {
                    .Text = stValue,
                    .BorderStyle = BorderStyle.None,
                    .Font = New Font(ocontrol.Font.Name, 8.25),
                    .Height = 21
                }
                ' The provisional Left only fixes the sort order. Localize then moves the piece to
                ' its packed slot.
                CType(ocontrol, TextBox).Left = inFocusPosX
                Using oGraphics As Graphics = ocontrol.CreateGraphics, oFont As New Font(ocontrol.Font.Name, 8.25)
                    ' Sizes the box to its text in an 8.25 pt font, so literal text takes no more
                    ' room than it needs.
                    CType(ocontrol, TextBox).Width = CType(oGraphics.MeasureString(CType(ocontrol, TextBox).Text, oFont).Width, Integer)
                End Using
                CType(ocontrol, TextBox).TextAlign = HorizontalAlignment.Center
                swfpDefineName.Controls.Add(ocontrol)
                ocontrol.Text = stValue
                ocontrol.Tag = stTag
                ' Every new entry starts focused. ControlGotFocus, called below, clears the flag
                ' on all the other entries.
                loButtons.Add(New myControl(Me) With {.tbTextBox = ocontrol, .HasFocus = True})
                ocontrol.Margin = New Padding(0)
                ocontrol.Padding = New Padding(0)
            Else
                ocontrol = New Button
                ' Only buttons get the context menu. Text boxes keep their default one.
                ocontrol.ContextMenuStrip = ContextMenu

                ocontrol.Text = stValue
                ocontrol.Tag = stTag
                ocontrol.Font = New Font(ocontrol.Font.Name, 8.25)

                ocontrol.Size = New Size(110, 23)
                ocontrol.MaximumSize = New Size(50, 23)
                ocontrol.MaximumSize = New Size(115, 23)
                CType(ocontrol, Button).FlatStyle = FlatStyle.Standard
                CType(ocontrol, Button).TextAlign = System.Drawing.ContentAlignment.TopCenter
                CType(ocontrol, Button).Image = PictureBox1.Image
                CType(ocontrol, Button).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
                CType(ocontrol, Button).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
                CType(ocontrol, Button).UseVisualStyleBackColor = True
                Using oGraphics As Graphics = ocontrol.CreateGraphics, oFont As New Font(ocontrol.Font.Name, 9.25)
                    ' Width is the text measured at 9.25 pt plus 20 px of room for the image. For
                    ' example, a text measuring 60 px gives an 80 px button.
                    ocontrol.Width = CType(oGraphics.MeasureString(ocontrol.Text, oFont).Width + 20, Integer)
                End Using
                ocontrol.Left = inFocusPosX
                ' The tooltip shows the full caption without leading spaces, since long captions
                ' may not fit the button.
                Me.swfttInfo.SetToolTip(ocontrol, stValue.TrimStart)
                CType(ocontrol, Button).ImageList = Me.ImageList
                CType(ocontrol, Button).ImageAlign = System.Drawing.ContentAlignment.TopLeft

                ' Text was handled above, so a type not listed here keeps a button with no image
                ' index.
                Select Case oType

                    Case TypeButton.Counter
                        CType(ocontrol, Button).ImageIndex = 3

                    Case TypeButton.Sys
                        CType(ocontrol, Button).ImageIndex = 2

                    Case TypeButton.VarFile
                        CType(ocontrol, Button).ImageIndex = 1

                    Case TypeButton.VarFolder
                        CType(ocontrol, Button).ImageIndex = 0

                    Case TypeButton.FirstSon
                        CType(ocontrol, Button).ImageIndex = 4

                End Select
                swfpDefineName.Controls.Add(ocontrol)

                loButtons.Add(New myControl(Me) With {.btButton = ocontrol, .HasFocus = True})

                ocontrol.Margin = New Padding(0)
                ocontrol.Padding = New Padding(0)
            End If
            ' Packing has to come before focusing, so that inFocusPosX is taken from the piece's
            ' final Left.
            Localize()
            ControlGotFocus(ocontrol)

            Return ocontrol
        Catch ex As Exception
            MessageBox.Show(String.Format("Erreur : {0} {1} {2}", System.Reflection.MethodBase.GetCurrentMethod(), Environment.NewLine, ex.Message), stControlName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Called with a piece's text box after its text changes. An emptied box removes its piece;
    ''' otherwise the box is resized and its Tag follows its text.
    ''' </summary>
    Public Sub TextBox_TextChanged(ByVal sender As Object)
        Try
            Dim oTextBox As TextBox = sender
            If oTextBox.Text = String.Empty Then
                swfpDefineName.Controls.Remove(oTextBox)
                Dim oControl As myControl
                For Each oControl In loButtons
                    ' Exit For right after Remove, so the enumerator is never advanced over the
                    ' changed list.
                    If oControl.tbTextBox Is sender Then
                        loButtons.Remove(oControl)
                        Exit For
                    End If
                Next
                Localize()
                If loButtons.Count > 0 Then
                    ' Focuses the last entry's button. When the last entry is a text box this
                    ' passes Nothing, which matches no entry and clears every focus flag.
                    ControlGotFocus(loButtons.Last.btButton)
                End If
            Else
                Using oGraphics As Graphics = oTextBox.CreateGraphics, oFont As New Font(oTextBox.Font.Name, 8.25)
                    oTextBox.Width = oGraphics.MeasureString(oTextBox.Text, oFont).Width
                End Using
                ' The Tag is what GetValue joins, so typed text enters the pattern through this
                ' line.
                oTextBox.Tag = oTextBox.Text
                Localize()
            End If
            RaiseEvent TextChange()
        Catch ex As Exception
            MessageBox.Show(String.Format("Erreur : {0} {1} {2}", System.Reflection.MethodBase.GetCurrentMethod(), Environment.NewLine, ex.Message), stControlName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Must be called before the menus, clicks, lost-focus checks or the enlarge dialog are used,
    ''' because all of them read myPDMStandard. The menu captions are translated here by their
    ''' resource keys.
    ''' </summary>
    Friend Sub loadData(ByVal _myPDMStandard As Standard, ByVal _edmVault As IEdmVault5, ByVal _ucConcateFileName As ucConcatFileName)
        Me.myPDMStandard = _myPDMStandard

        EdmVault = _edmVault
        Me.ucConcatFileName = _ucConcateFileName

        SupprimerToolStripMenuItem.Text = Me.myPDMStandard.mcmyCAD.Traduction2("SupprimerToolStripMenuItem.Text", "", "", "", "", "", "")
        CopierToolStripMenuItem.Text = Me.myPDMStandard.mcmyCAD.Traduction2("CopierToolStripMenuItem.Text", "", "", "", "", "", "")
        CollerToolStripMenuItem.Text = Me.myPDMStandard.mcmyCAD.Traduction2("CollerToolStripMenuItem.Text", "", "", "", "", "", "")
        EnLargeToolStripMenuItem.Text = Me.myPDMStandard.mcmyCAD.Traduction2("EnLargeToolStripMenuItem.Text", "", "", "", "", "", "")
        CopierTousLesChampsToolStripMenuItem.Text = Me.myPDMStandard.mcmyCAD.Traduction2("CopierTousLesChampsToolStripMenuItem.Text", "", "", "", "", "", "")
        SupprimerTousLesChampsToolStripMenuItem.Text = Me.myPDMStandard.mcmyCAD.Traduction2("SupprimerTousLesChampsToolStripMenuItem.Text", "", "", "", "", "", "")
    End Sub
    ''' <summary>
    ''' Sorts all panel controls by X, then places them end to end from X = 1 and numbers their
    ''' TabIndex from 1. Buttons sit at Top 0 and text boxes at Top 3. The dragged control is not
    ''' moved, but the position still advances by its width, which keeps a gap for it. For example,
    ''' widths 50, 30 and 70 with the middle one dragged give Lefts 1 and 81, leaving 51 to 80 free.
    ''' </summary>
    Private Sub Localize(Optional ByVal _DragButton As Control = Nothing)
        Try
            Dim inPosX As Integer = 1
            Dim inTotalWidth As Integer = 0
            Dim olstControl As New List(Of Control)
            For Each oControl As Control In swfpDefineName.Controls
                olstControl.Add(oControl)
                inTotalWidth += oControl.Width
            Next

            olstControl = olstControl.OrderBy(Function(m) m.Location.X).ToList

            Dim inIndex As Integer = 1
            For Each oControl As Control In olstControl
                If _DragButton IsNot oControl Then
                    If TypeOf (oControl) Is Button Then
                        oControl.Top = 0
                    End If
                    If TypeOf (oControl) Is TextBox Then
                        oControl.Top = 3
                    End If
                    oControl.Left = inPosX

                Else
                    ' While dragging, the panel scrolls to keep the dragged control visible when
                    ' it is in the left half of the view, or when the content is wider than the
                    ' visible area.
                    If oControl.Left + swfpPanelSize.AutoScrollPosition.X < swfpPanelSize.Width / 2 Then
                        swfpPanelSize.ScrollControlIntoView(oControl)
                    End If
                    If -swfpPanelSize.AutoScrollPosition.X + swfpPanelSize.Width < inTotalWidth Then
                        swfpPanelSize.ScrollControlIntoView(oControl)
                    End If
                End If
                oControl.TabIndex = inIndex
                inPosX += oControl.Width + 0
                inIndex += 1
            Next

        Catch ex As Exception
            MessageBox.Show(String.Format("Erreur : {0} {1} {2}", System.Reflection.MethodBase.GetCurrentMethod(), Environment.NewLine, ex.Message), stControlName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub swfpDefineName_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles swfpDefineName.DragDrop
        ' Only sets the drop effect. Pieces are moved by the ButtonDrag and TextBoxDrag calls
        ' instead.
        e.Effect = DragDropEffects.Move
    End Sub
    ''' <summary>
    ''' Joins every panel control's Tag in ascending Left order, returning "" after showing an error
    ''' box.
    ''' </summary>
    Private Function SetValue() As String
        Try
            Dim olstControl As New List(Of Control)
            For Each oControl As Control In swfpDefineName.Controls
                olstControl.Add(oControl)
            Next
            olstControl.Sort(AddressOf ComparePosX)
            Dim stvalue As String = String.Empty
            For Each oControl As Control In olstControl
                stvalue &= oControl.Tag
            Next
            Return stvalue
        Catch ex As Exception
            MessageBox.Show(String.Format("Erreur : {0} {1} {2}", System.Reflection.MethodBase.GetCurrentMethod(), Environment.NewLine, ex.Message), stControlName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' With True, this returns the raw joined Tags. With False, any Tag containing "Counter#"
    ''' becomes "|Counter#" plus the piece's caption without leading spaces plus "|". For example,
    ''' Tags "A" and a counter captioned " Main" give "A|Counter#Main|". Errors return "" silently.
    ''' </summary>
    Friend Function GetValue(ByVal blIdCounter As Boolean) As String
        Try
            Dim olstControl As New List(Of Control)
            For Each oControl As Control In swfpDefineName.Controls
                olstControl.Add(oControl)
            Next
            olstControl.Sort(AddressOf ComparePosX)
            Dim stvalue As String = String.Empty
            Dim stScvalue As String
            For Each oControl As Control In olstControl
                If blIdCounter Then
                    stvalue &= oControl.Tag
                Else
                    ' A control with no Tag throws here, which ends the method with "".
                    stScvalue = oControl.Tag.ToString
                    If stScvalue.Contains("Counter#") Then
                        stScvalue = "|Counter#" & oControl.Text.TrimStart & "|"
                    End If
                    stvalue &= stScvalue
                End If
            Next
            Return stvalue
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Centres the button on the pointer: the new Left is Left + DeltaX - Width / 2. For example,
    ''' Left 100, DeltaX 50 and Width 60 give 120. BringToFront keeps it drawn over the pieces it
    ''' crosses, and Localize(sender) packs the others around it live.
    ''' </summary>
    Public Sub ButtonDrag(ByVal sender As Control, ByVal DeltaX As Integer)
        Try
            Dim btButton As Button = sender
            sender.BringToFront()
            btButton.Location = New System.Drawing.Point(btButton.Location.X + DeltaX - btButton.Width / 2, btButton.Location.Y)
            Localize(sender)
        Catch ex As Exception
            MessageBox.Show(String.Format("Erreur : {0} {1} {2}", System.Reflection.MethodBase.GetCurrentMethod(), Environment.NewLine, ex.Message), stControlName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' On release, a full Localize snaps the dropped button into the slot that its X now sorts to,
    ''' and then listeners are told the pattern may have changed.
    ''' </summary>
    Public Sub ButtonUp(ByVal sender As Control, ByVal DeltaX As Integer)
        Try
            Dim btButton As Button = sender
            Localize()
            RaiseEvent TextChange()
        Catch ex As Exception
            MessageBox.Show(String.Format("Erreur : {0} {1} {2}", System.Reflection.MethodBase.GetCurrentMethod(), Environment.NewLine, ex.Message), stControlName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same centring as ButtonDrag, but without packing, so neighbours shift only when
    ''' TextBoxUp runs.
    ''' </summary>
    Public Sub TextBoxDrag(ByVal sender As Control, ByVal DeltaX As Integer)
        Try
            Dim oTextBox As TextBox = sender
            sender.BringToFront()
            oTextBox.Location = New System.Drawing.Point(oTextBox.Location.X + DeltaX - oTextBox.Width / 2, oTextBox.Location.Y)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Snaps the text box into place. Unlike ButtonUp, it raises no TextChange, and errors are
    ''' ignored.
    ''' </summary>
    Public Sub TextBoxUp(ByVal sender As Control, ByVal DeltaX As Integer)
        Try
            Dim oTextBox As TextBox = sender
            Localize()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub TextBox_LostFocus(ByVal sender As Control)
        If sender Is Nothing Then Exit Sub
        ' A box still showing the placeholder text that a panel click inserts is removed when it
        ' loses focus. No packing or event follows here.
        If sender.Text = Me.myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg060", "", "", "", "", "", "") Then
            Dim oControl As myControl
            For Each oControl In loButtons
                If oControl.tbTextBox Is sender Then
                    loButtons.Remove(oControl)
                    Exit For
                End If
            Next
            swfpDefineName.Controls.Remove(sender)
        End If
    End Sub

    Public Sub DeleteAllControls()
        Try
            loButtons.Clear()
            ' Disposing a control removes it from its parent's Controls, so the loop walks a
            ' snapshot copy.
            For Each oControl As Control In swfpDefineName.Controls.Cast(Of Control).ToList()
                oControl.Dispose()
            Next
            swfpDefineName.Controls.Clear()
            Localize()
            RaiseEvent DeleteButton()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Removes the given piece from both collections, disposes it, re-packs, focuses the last
    ''' entry's button and raises DeleteButton. The sender argument is never Nothing-checked, and
    ''' errors are ignored.
    ''' </summary>
    Public Sub ControlSuppress(ByVal sender As Control)
        Try
            Dim oControl As myControl
            For Each oControl In loButtons
                If oControl.btButton Is sender Or oControl.tbTextBox Is sender Then
                    loButtons.Remove(oControl)
                    Exit For
                End If
            Next

            swfpDefineName.Controls.Remove(sender)
            sender.Dispose()
            Localize()
            If loButtons.Count > 0 Then
                ControlGotFocus(loButtons.Last.btButton)
            End If
            RaiseEvent DeleteButton()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ControlCopy(ByVal sender As Control)
        Try
            ' Ignores sender and copies the whole raw pattern. Clipboard.SetText throws on an
            ' empty string, which the Catch swallows when the strip is empty.
            Clipboard.SetText(GetValue(True))
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ControlPaste(ByVal sender As Control)
        Try
            ' Puts the sender's Tag on the clipboard.
            Clipboard.SetText(sender.Tag)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub EventButtonOneClick(ByVal sender As Control)
        Try
            ControlGotFocus(sender)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub EventButtonClick(ByVal sender As Control)
        Try
            RaiseEvent ButtonC_Click(sender)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks the entry holding sender as focused and every other entry as not focused. It also
    ''' moves the insert position to the focused piece's Left + 10.
    ''' </summary>
    Public Sub ControlGotFocus(ByVal sender As Control)
        Try
            For Each oControl As myControl In loButtons
                If oControl.btButton IsNot Nothing Then
                    If oControl.btButton Is sender Then
                        oControl.HasFocus = True
                        oControl.oButton.Select()
                        inFocusPosX = oControl.btButton.Left + 10
                    Else
                        If (oControl.btButton IsNot Nothing) Then
                            oControl.HasFocus = False
                        End If
                    End If
                Else
                    If oControl.tbTextBox IsNot Nothing Then
                        If oControl.tbTextBox Is sender Then
                            oControl.HasFocus = True
                            oControl.tbTextBox.Select()
                            oControl.tbTextBox.BackColor = Color.White
                            inFocusPosX = oControl.tbTextBox.Left + 10
                        Else
                            If oControl.tbTextBox IsNot Nothing Then
                                oControl.HasFocus = False
                                oControl.tbTextBox.BackColor = Color.White
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Orders controls by ascending Left. List.Sort is not stable, so controls with equal Left may
    ''' come out in either order.
    ''' </summary>
    Public Function ComparePosX(ByVal x1 As Control, ByVal x2 As Control) As Integer
        Return x1.Left.CompareTo(x2.Left)
    End Function
    ''' <summary>
    ''' Keeps the inner panel at least 2 px narrower than the outer one. For example, an outer width
    ''' of 400 gives at least 398. An inner panel already wider, because its content extends past
    ''' the view, is left as it is so the outer panel can scroll.
    ''' </summary>
    Private Sub swfpPanelSize_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfpPanelSize.SizeChanged
        If swfpDefineName.Controls.Count = 0 Then
            swfpDefineName.Width = swfpPanelSize.Width - 2
            Exit Sub
        End If
        Dim olstControl As New List(Of Control)
        For Each oControl As Control In swfpDefineName.Controls
            olstControl.Add(oControl)
        Next
        olstControl.Sort(AddressOf ComparePosX)
        If olstControl(olstControl.Count - 1).Location.X + olstControl(olstControl.Count - 1).Width < swfpPanelSize.Width Then
            swfpDefineName.Width = swfpPanelSize.Width - 2
        End If
        If swfpDefineName.Width < swfpPanelSize.Width - 2 Then
            swfpDefineName.Width = swfpPanelSize.Width - 2
        End If
    End Sub
    Private Sub CopierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopierToolStripMenuItem.Click
        Try
            ' Find returns the first entry flagged as focused, or Nothing if none is flagged.
            Dim ocontrol As myControl = loButtons.Find(Function(m1) m1.HasFocus = True)
            If ocontrol IsNot Nothing Then
                If ocontrol.btButton IsNot Nothing Then
                    Clipboard.SetText(ocontrol.btButton.Tag)
                ElseIf ocontrol.tbTextBox IsNot Nothing Then
                    Clipboard.SetText(ocontrol.tbTextBox.Tag)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CollerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollerToolStripMenuItem.Click
        RaiseEvent PasteFormat()
    End Sub

    Private Sub CopierTousLesChampsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopierTousLesChampsToolStripMenuItem.Click
        Clipboard.SetText(GetValue(True))
    End Sub

    Private Sub SupprimerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupprimerToolStripMenuItem.Click
        ' Removes the focused piece whether it is a button or a text box, then re-packs, refocuses
        ' and raises DeleteButton like ControlSuppress. This handler has no Try block.
        Dim ocontrol As myControl = loButtons.Find(Function(m1) m1.HasFocus = True)
        If ocontrol IsNot Nothing Then
            If ocontrol.btButton IsNot Nothing Then
                swfpDefineName.Controls.Remove(ocontrol.btButton)
                ocontrol.btButton.Dispose()
                loButtons.Remove(ocontrol)
            End If
            If ocontrol.tbTextBox IsNot Nothing Then
                swfpDefineName.Controls.Remove(ocontrol.tbTextBox)
                ocontrol.tbTextBox.Dispose()
                loButtons.Remove(ocontrol)
            End If
            Localize()
            If loButtons.Count > 0 Then
                ControlGotFocus(loButtons.Last.btButton)
            End If
            RaiseEvent DeleteButton()
        End If
    End Sub

    Private Sub SupprimerTousLesChampsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupprimerTousLesChampsToolStripMenuItem.Click
        DeleteAllControls()
    End Sub
    ''' <summary>
    ''' Simulates a left click at (0, 0), which either puts the caret in the rightmost text box or
    ''' adds a placeholder box at the stored insert position.
    ''' </summary>
    Friend Sub ActivateTab()
        swfpDefineName_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub
    Private Sub swfpDefineName_MouseClick(ByVal sender As Object, ByVal e As Object) Handles swfpDefineName.MouseClick
        Try
            If e.Button = MouseButtons.Left Then

                ' Sorting by pLeft makes Last the rightmost entry. The sorted copy replaces the
                ' list.
                loButtons = loButtons.OrderBy(Function(m) m.pLeft).ToList
                If loButtons.Count <> 0 AndAlso loButtons.Last.tbTextBox IsNot Nothing Then
                    loButtons.Last.tbTextBox.Focus()
                    loButtons.Last.tbTextBox.SelectionStart = loButtons.Last.tbTextBox.Text.Length
                    loButtons.Last.tbTextBox.SelectionLength = 0
                Else

                    ' The placeholder text is used as both text and Tag. If it is left unchanged,
                    ' TextBox_LostFocus removes the box.
                    Dim oControl As Control = AddButton(TypeButton.Text, Me.myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg060", "", "", "", "", "", ""), Me.myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg060", "", "", "", "", "", ""), e.X)
                    Localize()
                    ' Selecting all lets the first keystroke replace the placeholder.
                    CType(oControl, TextBox).SelectAll()
                    oControl.Focus()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    Private Sub EnLargeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnLargeToolStripMenuItem.Click
        ' Opens the dialog on a copy of the raw pattern with every element kind enabled. On OK,
        ' the edited raw pattern is handed to the owning ucConcatFileName, and the dialog is
        ' disposed either way.
        Dim ofForm As swffEnLarge = New swffEnLarge(EdmVault, Me.myPDMStandard, GetValue(True))
        ofForm.TopMost = True
        Me.myPDMStandard.mcmyCAD.TraductionsForm(ofForm, ofForm, Nothing)
        ofForm.Text = Me.myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg065", "", "", "", "", "", "")
        ofForm.swfbCancel.Text = Me.myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg064", "", "", "", "", "", "")
        ofForm.swfbOK.Text = Me.myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg063", "", "", "", "", "", "")
        ofForm.UserPanel2.Text = Me.myPDMStandard.mcmyCAD.Traduction2("SerialNumber.msg065", "", "", "", "", "", "")

        ofForm.UcConcatFileNameEnLarge.mcShowFirstSonVar = True
        ofForm.UcConcatFileNameEnLarge.mcShowFixValue = True
        ofForm.UcConcatFileNameEnLarge.mcShowListCounter = True
        ofForm.UcConcatFileNameEnLarge.mcShowPDMVar = True
        ofForm.UcConcatFileNameEnLarge.mcShowPDMVarFolder = True
        ofForm.UcConcatFileNameEnLarge.mcShowSysVar = True
        Dim ofResult As DialogResult = ofForm.ShowDialog()
        If ofResult = Windows.Forms.DialogResult.OK Then
            Dim stValue As String = ofForm.UcConcatFileNameEnLarge.UcConcatValue.GetValue(True)
            Me.ucConcatFileName.SetValue(stValue)
        End If
        ofForm.Dispose()
    End Sub

    Private myPDMStandard As Standard
    Private EdmVault As IEdmVault5
    Private ucConcatFileName As ucConcatFileName
    Public Sub New()
        ' Created before InitializeComponent, so every member that walks loButtons finds a list.
        loButtons = New List(Of myControl)
        InitializeComponent()
    End Sub

    Private Sub swfpDefineName_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles swfpDefineName.DragOver
        ' Listeners get TextChange on each drag-over event, not only when the drop happens.
        RaiseEvent TextChange()
    End Sub
End Class
