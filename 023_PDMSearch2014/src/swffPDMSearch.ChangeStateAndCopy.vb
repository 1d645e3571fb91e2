' Handles the search form's toolbar buttons and its result context menu. It picks a vault file
' into the file box, translates menu captions, and stops a running process through the shared
' cancellation source cts. It also runs a batch state change on the files selected in
' TreeListView1, copies their paths to the clipboard, and disposes the form. All vault access goes
' through the shared cVault connection, and translation and logging go through myPDMStandard.
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing.Text
Imports System.IO
Imports System.Net.WebRequestMethods
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Threading
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Logs in to the vault first if needed, because the browse and path lookups below need a
    ''' session.
    ''' </summary>
    Private Sub swfbFile_Click(sender As Object, e As EventArgs) Handles swfbFile.Click
        If Not cVault.IsLoggedIn Then
            cVault.LoginAuto(cVault.Name, Me.Handle.ToInt32)
        End If

        Try

            ' A Nothing result leaves the text box unchanged. Only the first path in the returned
            ' list is used.
            Dim Rep As IEdmStrLst5 = cVault.BrowseForFile(Me.Handle.ToInt32, 8)

            If Not IsNothing(Rep) Then
                Dim pos As IEdmPos5 = Rep.GetHeadPosition
                Dim Path As String = Rep.GetNext(pos)

                Dim vFile As IEdmFile5
                Dim vFold As IEdmFolder5
                ' GetFileFromPath also fills vFold through its second argument. The local path
                ' below is then resolved with that folder's ID.
                vFile = cVault.GetFileFromPath(Path, vFold)

                If Not IsNothing(vFile) Then
                    Me.swftbFile.Text = vFile.GetLocalPath(vFold.ID)
                End If

            End If

            ' Focus returns to the text box whether or not a file was chosen.
            Me.swftbFile.Focus()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swfbFile_Click", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err())
        End Try

    End Sub

    ''' <summary>
    ''' Captions are translated again each time the menu opens. Each key is built from the form
    ''' name, the menu name and the item name.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        OuvrirToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.ContextMenuStrip1.OuvrirToolStripMenuItem.Text")
        swtsmOpenWith.Text = myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.ContextMenuStrip1.swtsmOpenWith.Text")
        AllerÀToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.ContextMenuStrip1.AllerÀToolStripMenuItem.Text")
        ArchiverToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.ContextMenuStrip1.ArchiverToolStripMenuItem.Text")
        ExtraireToolStripMenuItem.Text = myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.ContextMenuStrip1.ExtraireToolStripMenuItem.Text")
        swftsmAddToList.Text = myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.ContextMenuStrip1.swftsmAddToList.Text")
        swtsmCopy.Text = myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.ContextMenuStrip1.swtsmCopy.Text")
        swtsmChangeState.Text = myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.ContextMenuStrip1.swtsmChangeState.Text")
    End Sub

    ''' <summary>
    ''' Lets pending window messages run on each row change.
    ''' </summary>
    Private Sub DataGridView1_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The tooltip follows the button state: msg069 when checked and msg068 when unchecked.
    ''' </summary>
    Private Sub tsbFilterWithPreviewCrit_CheckedChanged(sender As Object, e As EventArgs) Handles tsbFilterWithPreviewCrit.CheckedChanged
        If tsbFilterWithPreviewCrit.Checked = True Then
            tsbFilterWithPreviewCrit.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg069")
        Else
            tsbFilterWithPreviewCrit.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg068")
        End If

        If DataGridView1.CurrentRow IsNot Nothing Then
            ' After the toggle, the third cell (index 2) of the current row is selected again, if
            ' a row is current.
            DataGridView1.CurrentRow.Cells(2).Selected = True
        End If

    End Sub

    Private Sub swftsbFavorites_Click(sender As Object, e As EventArgs) Handles swftsbFavorites.Click

    End Sub

    ''' <summary>
    ''' Cancel only signals the token, so the running work must check it to stop. cts is Nothing
    ''' when no process was started.
    ''' </summary>
    Private Sub swfbStopProcess_Click(sender As Object, e As EventArgs) Handles swfbStopProcess.Click
        myPDMStandard.myCAD_WriteInLog("Stop requested by the user...", False)
        ' Demande d'annulation
        If cts IsNot Nothing Then cts.Cancel()
    End Sub

    ''' <summary>
    ''' Steps run in order: fill a batch with the selected files, read its transitions, ask the user
    ''' for a target state and password, build the tree, show the check dialog, then change the
    ''' state. Leaving early at any step changes nothing.
    ''' </summary>
    Private Sub swftsmChangeState_Click(sender As Object, e As EventArgs) Handles swtsmChangeState.Click

        Try
            Dim vFold As IEdmFolder5
            Dim vPosFold As IEdmPos5
            Dim cmd As IEdmBatchChangeState4 = cVault.CreateUtility(EdmUtility.EdmUtil_BatchChangeState)

            Dim allSelList As New List(Of ListViewItem)
            allSelList = GetSelectedeLVitemFiles(TreeListView1.mcListTreeView)

            'Construction de la liste des fichiers
            Dim iCount As Integer = 0
            If allSelList.Count <> 0 Then
                For i = 0 To allSelList.Count - 1

                    Dim vFile As IEdmFile5
                    ' Items whose Tag has no extension are skipped. For example, "C:\Vault\Parts"
                    ' gives "" and is not added, while "C:\Vault\Parts\a.sldprt" is added.
                    If IO.Path.GetExtension(allSelList.Item(i).Tag) <> "" Then
                        vFile = cVault.GetFileFromPath(allSelList.Item(i).Tag)

                        ' A locked file gets a warning and is left out of the batch. The other
                        ' selected files are still processed.
                        If vFile IsNot Nothing AndAlso vFile.IsLocked Then
                            MessageBox.Show(Me, vFile.Name & ": " & myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg073"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            If Not IsNothing(vFile) Then
                                ' Only the first folder holding the file is passed to the batch.
                                vPosFold = vFile.GetFirstFolderPosition
                                vFold = vFile.GetNextFolder(vPosFold)

                                cmd.AddFile(vFile.ID, vFold.ID)
                                iCount += 1
                            End If
                        End If
                    End If
                Next

                'Commentaire
                cmd.Comment = "PDMSearch"
            End If

            ' For example, with three selected files that are all locked, iCount stays 0 and no
            ' dialog appears.
            If iCount = 0 Then Exit Sub

            'Opérations possibles pour le changement d'état
            Dim arrTransitionArray As EdmChangeStateTransitionInfo()
            ' Transitions are read only after every file has been added, so the list comes from
            ' the filled batch.
            cmd.GetAvailableTransitionList(arrTransitionArray)
            Dim iNextState As String = String.Empty
            Dim x As Integer = 0
            Dim alNextState As New List(Of String)
            ' An empty array has an upper bound of -1, so nothing is added. A Nothing array raises
            ' an error that the outer handler shows and logs.
            While x <= arrTransitionArray.GetUpperBound(0)
                alNextState.Add(arrTransitionArray(x).moName)
                x += 1
            End While

            'Saisir les informations pour le changement d'état
            Dim fchgstate As New swffChangeState(myPDMStandard, alNextState)
            ' The dialog's captions are translated before it is shown.
            myPDMStandard.mcmyCAD.TraductionsForm(fchgstate, fchgstate, Nothing)

            'Chargement des variables
            Dim NewChangeState As String = String.Empty
            ' On OK, the first selected list item gives the target state. If nothing is selected,
            ' the resulting error goes to the outer handler.
            Dim Password As String = String.Empty

            'Choix du user
            If fchgstate.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                'User
                NewChangeState = fchgstate.ListView1.SelectedItems(0).Text
                'Password
                Password = fchgstate.swftbPwdChangeState.Text
            Else
                ' Cancelling the dialog ends the action before CreateTree, so no state changes.
                Exit Sub
            End If

            'Création de l'arbre
            If cmd.CreateTree(NewChangeState) Then
                'Vérifie si changeable
                If cmd.ShowDlg(Me.Handle.ToInt32) Then
                    ' The inner handler gives state-change failures their own messages, separate
                    ' from the outer handler.
                    Try
                        'Change de statut
                        cmd.ChangeState2(Me.Handle.ToInt32, Password)
                        MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg070"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Catch ex As COMException
                        ' One specific HRESULT maps to the translated msg071. Any other is shown
                        ' in hex; for example, ErrorCode -1 shows "HRESULT = 0xFFFFFFFF".
                        Select Case ex.ErrorCode
                            Case -2147220849
                                MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg071"), "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Case Else
                                ' Unlike the other boxes, this one has no owner window and is not
                                ' logged.
                                MessageBox.Show("HRESULT = 0x" & ex.ErrorCode.ToString("X") + vbCrLf + ex.Message)
                        End Select
                    Catch ex As Exception
                        MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        myPDMStandard.myCAD_WriteErrInLog(ex, Err())
                    End Try

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swftsmChangeState_Click", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err())
        End Try

    End Sub

    ''' <summary>
    ''' Every selected item's Tag is copied, with no extension filter, so folder entries go in too.
    ''' </summary>
    Private Sub CopierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles swtsmCopy.Click
        Dim lstToCopy2 As New System.Collections.Specialized.StringCollection

        Dim allSelList As New List(Of ListViewItem)
        allSelList = GetSelectedeLVitemFiles(TreeListView1.mcListTreeView)

        'Construction de la liste des fichiers
        If allSelList.Count <> 0 Then
            For i = 0 To allSelList.Count - 1
                lstToCopy2.Add(allSelList.Item(i).Tag)
            Next
        End If

        ' An empty selection leaves the clipboard untouched.
        If lstToCopy2.Count <> 0 Then CopyToClipBoard(lstToCopy2)
    End Sub

    Private Sub CopyToClipBoard(lstToCopy As Collections.Specialized.StringCollection)
        ' As a file drop list, a paste in Windows Explorer copies the files themselves.
        Clipboard.SetFileDropList(lstToCopy)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call, not from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
