' Shows the automatic counters of one counter in a list view and lets the user add or modify them.
' LoadData stores the counter, the counter manager and the helper library in fields, then fills
' the list, so it must run before any menu action, because the handlers read those fields. Add and
' modify pass the change to the manager, mark the counter as modified, clear the list and call
' LoadData again to rebuild it. Selection, click and context-menu events enable the Modify
' commands only while a row is selected.
Option Strict Off
Option Explicit On
Friend Class swffListCounterAuto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by LoadData; every handler below reads them, so they are Nothing until LoadData has
    ''' run.
    ''' </summary>
    Dim ActiveCounter As clTypeCounter
    Dim clCounter As ClCounters
    Dim LightLibrary As ClLightLibrary


    Sub New() 
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub LoadData(ByVal _ActiveCounter As clTypeCounter, _clCounter As ClCounters, _LightLibrary As ClLightLibrary)
        ActiveCounter = _ActiveCounter
        clCounter = _clCounter
        LightLibrary = _LightLibrary
        Try

            ' For a list-of-counters counter, the names come only from the first child whose auto
            ' list is non-empty, and each value is read through the parent's GetValueHightCounter;
            ' Exit For stops after that child.
            If ActiveCounter.Type = clTypeCounter.enmTypeCounter._ListOfCounter Then
                For Each m1 As clTypeCounter In ActiveCounter.HightCounter
                    If m1._lstCounterAuto IsNot Nothing AndAlso m1._lstCounterAuto.Count > 0 Then
                        ' ForEach discards the Boolean result, so a failure on one name is
                        ' swallowed inside AddHightTolsView and the remaining names still load.
                        m1._lstCounterAuto.ForEach(Function(m) AddHightTolsView(ActiveCounter, m))
                        Exit For
                    End If
                Next
            Else

                If ActiveCounter._lstCounterAuto IsNot Nothing Then
                    ActiveCounter._lstCounterAuto.ForEach(AddressOf AddTolsView)
                End If
            End If
        Catch ex As Exception
            ' Logs, then rethrows so the caller sees the failure; the add and modify handlers
            ' catch it when they reload.
            LightLibrary.WriteInLog("Error in 'LoadData'", False)
            Throw
        End Try
    End Sub

    Private Sub AddTolsView(ocounterAuto As clAutoCounter)
        swflvListAuto.Items.Add(ocounterAuto.Name, 0).SubItems.Add(ocounterAuto.Value)
    End Sub

    Private Function AddHightTolsView(_ActiveCounter As clTypeCounter, ocounterAuto As clAutoCounter) As Boolean
        Try
            ' Items.Add runs before the value is fetched, so if GetValueHightCounter throws, the
            ' row stays with only its name and False is returned.
            swflvListAuto.Items.Add(ocounterAuto.Name, 0).SubItems.Add(_ActiveCounter.GetValueHightCounter(ocounterAuto.Name))
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click, swftsAdd.Click
        Try
            Dim _Name As String = LightLibrary.InputBox(LightLibrary.Traduction2("msg084", "", "", "", "", "", ""), LightLibrary.Traduction2("msg085", "", "", "", "", "", ""), "", Me)
            ' An empty name adds nothing, but the list is still cleared and reloaded below.
            If _Name <> String.Empty Then
                ' Matches the whole name in the first column starting at row 0, not a prefix; the
                ' Count guard keeps start index 0 valid on an empty list. A duplicate only warns
                ' and leaves the counter unchanged.
                If swflvListAuto.Items.Count > 0 AndAlso swflvListAuto.FindItemWithText(_Name, False, 0, False) IsNot Nothing Then
                    MessageBox.Show(Me, LightLibrary.Traduction2("msg091", "", "", "", "", "", ""), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
                clCounter.AddAutoCounter(ActiveCounter, _Name)
                ActiveCounter.IsModify = True

            End If


            ' LoadData only appends rows, so without this clear every reload would duplicate the
            ' list.
            swflvListAuto.Items.Clear()
            LoadData(ActiveCounter, clCounter, LightLibrary
                     )
        Catch ex As Exception
            LightLibrary.WriteInLog("Error in 'AddToolStripMenuItem_Click'", False)
            LightLibrary.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ModifyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModifyToolStripMenuItem.Click, swftsModify.Click
        Try
            ' Only the first selected row is modified.
            Dim selitem = If(swflvListAuto.SelectedItems.Count > 0, swflvListAuto.SelectedItems(0), Nothing)
            Dim _Name As String = String.Empty
            Dim _Value As String = String.Empty
            If selitem IsNot Nothing Then
                _Name = selitem.Text
                ' Column 1 holds the value that LoadData added as the row's sub-item.
                _Value = selitem.SubItems(1).Text
                clCounter.ModifyAutoCounter(ActiveCounter, _Name, _Value, Me)
                ActiveCounter.IsModify = True


                swflvListAuto.Items.Clear()
                LoadData(ActiveCounter, clCounter, LightLibrary
                         )
                ' The reload leaves no row selected, so the toolbar Modify is turned off to match.
                swftsModify.Enabled = False
            End If
        Catch ex As Exception
            LightLibrary.WriteInLog("Error in 'ModifyToolStripMenuItem_Click'", False)
            LightLibrary.WriteErrInLog(ex, Err)
            MessageBox.Show(ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If swflvListAuto.SelectedItems.Count = 0 Then
            ModifyToolStripMenuItem.Enabled = False
            swftsModify.Enabled = False
        Else
            ModifyToolStripMenuItem.Enabled = True
            swftsModify.Enabled = True
        End If
    End Sub
    Private Sub swflvListAuto_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles swflvListAuto.MouseClick

        If swflvListAuto.SelectedItems.Count > 0 Then
            swftsModify.Enabled = True
        Else
            swftsModify.Enabled = False
        End If
    End Sub

    Private Sub swflvListAuto_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles swflvListAuto.ItemSelectionChanged

        If swflvListAuto.SelectedItems.Count > 0 Then
            swftsModify.Enabled = True
        Else
            swftsModify.Enabled = False
        End If

    End Sub

    Private Sub swflvListAuto_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles swflvListAuto.MouseDoubleClick

        ' The handler reads neither argument, so Nothing is passed; with no selection it does
        ' nothing.
        ModifyToolStripMenuItem_Click(Nothing, Nothing)
    End Sub
End Class
