' Shows rebuild file entries in a checkable list view where the user can check, select and delete
' them. Deleting removes each checked row and, when its Tag holds an entry, that same entry from
' lstlistItem, so the list and the view stay in step. The delete button's enabled state follows
' whether any row is checked; both the ItemChecked handler and the delete handler recompute it.
Namespace PDMRebuild

Partial Friend Class swffListDocument

    ''' <summary>
    ''' Entries behind the rows. Each row's Tag points to one of these, and deletion removes it by
    ''' value with List.Remove.
    ''' </summary>
    Public lstlistItem As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList)

    Public myPDMStandard2013 As myPDMStandard2013.Standard

    Private Sub swfbDelete_Click(sender As Object, e As EventArgs) Handles swfbDelete.Click
        Try

            ' With nothing checked the user is never asked to confirm.
            If swflvList.CheckedItems.Count = 0 Then Exit Sub

            If MessageBox.Show(myPDMStandard2013.mcmyCAD.Traduction2("PDMRebuild.msg035", "", "", "", "", "", ""), "PDMRebuild", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim lstTemp As myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList
                For Each it As ListViewItem In swflvList.CheckedItems
                    lstTemp = CType(it.Tag, myPDMStandard2013.myPDMtools.TaskConfigData.EPMRebuildFileList)
                    ' A Tag of another type makes CType throw, so the handler lands in the Catch
                    ' block.
                    If lstTemp IsNot Nothing AndAlso lstlistItem IsNot Nothing Then
                        lstlistItem.Remove(lstTemp)
                    End If
                    it.Remove()
                Next
            End If
            ' Also runs when the user answers No, so the button state is refreshed either way.
            If swflvList.CheckedItems.Count = 0 Then
                swfbDelete.Enabled = False
            Else
                swfbDelete.Enabled = True
            End If

        Catch ex As Exception
            ' The button still reflects whatever rows stay checked before the error is shown.
            swfbDelete.Enabled = swflvList.CheckedItems.Count > 0
            MessageBox.Show(ex.Message, "PDMRebuild", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub swfbClose_Click(sender As Object, e As EventArgs) Handles swfbClose.Click
        Me.Close()
    End Sub


    Private Sub swflvList_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvList.KeyDown

        Select Case e.KeyCode
            Case Keys.A
                ' Ctrl+A only selects rows. Deletion acts on checked rows, so selection alone
                ' deletes nothing.
                If e.Control Then
                    For Each ite As ListViewItem In swflvList.Items
                        ite.Selected = True
                    Next
                End If

        End Select
    End Sub

    Private Sub swflvList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvList.SelectedIndexChanged

    End Sub

    Private Sub swftsmAllCheched_Click(sender As Object, e As EventArgs) Handles swftsmAllCheched.Click
        ' Each change raises ItemChecked, which enables the delete button whenever the list has
        ' rows.
        For Each ite As ListViewItem In swflvList.Items
            ite.Checked = True
        Next
    End Sub

    Private Sub swftsmAllUnCheched_Click(sender As Object, e As EventArgs) Handles swftsmAllUnCheched.Click
        For Each ite As ListViewItem In swflvList.Items
            ite.Checked = False
        Next
    End Sub

    Private Sub swfbStartTask_Click(sender As Object, e As EventArgs) Handles swfbStartTask.Click

    End Sub

    Private Sub swffListDocument_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub swflvList_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles swflvList.ItemChecked
        ' Counts all checked rows rather than using the single changed item.
        If swflvList.CheckedItems.Count = 0 Then
            swfbDelete.Enabled = False
        Else
            swfbDelete.Enabled = True
        End If
    End Sub
End Class
End Namespace
