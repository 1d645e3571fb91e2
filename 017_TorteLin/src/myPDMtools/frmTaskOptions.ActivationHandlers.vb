' Event handlers for the task options form. A connection test builds a connection string from the
' vault's database server and name plus the typed SQL credentials, logs it with the password
' masked, and reports whether the connection opened. Checkboxes switch their related name fields
' on or off, and a button copies an EDRW reference into the add-ins folder. A nested comparer
' sorts ListView rows by the text of one column.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace myPDMtools
Partial Friend Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opening the connection is the test itself. Success shows the connection state, and any
    ''' exception shows its message after the same message text.
    ''' </summary>
    Private Sub swfbTestConnection_Click(sender As Object, e As EventArgs) Handles swfbTestConnection.Click
        Try
            Dim strDBServer As String = ""
            Dim strDBName As String = ""

            myPDMStandard.mcPdm.GetDbServerAndDbName(strDBServer, strDBName, oVault)
            Dim ConnStr As String = myPDMStandard.mcPdm.FormatConnexionString(strDBServer, strDBName, swftbUserSQL.Text, swftbPassWord_sa.Text)
            Using DBconnection As New OleDb.OleDbConnection(ConnStr)
                myPDMStandard.myCAD_WriteInLog("DataBase " & strDBName, False, Nothing)
                myPDMStandard.myCAD_WriteInLog("DBServer " & strDBServer, False, Nothing)
                Dim MaskedConnStr As String = ConnStr
                ' The mask is applied only to a non-empty password, because String.Replace throws
                ' on an empty search string. Every occurrence is masked, so a user name equal to
                ' the password is hidden too.
                If swftbPassWord_sa.Text <> "" Then MaskedConnStr = ConnStr.Replace(swftbPassWord_sa.Text, "*******")
                myPDMStandard.myCAD_WriteInLog("Connection string " & MaskedConnStr, False, Nothing)

                ' The Using block closes the connection after the message box is dismissed.
                DBconnection.Open()
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("ucTaskGeneral.msg009", "", "", "", "", "", "") & DBconnection.State.ToString, "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
        Catch ex As Exception
            MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("ucTaskGeneral.msg009", "", "", "", "", "", "") & ex.Message, "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each menu name field stays editable only while its activation checkbox is checked.
    ''' </summary>
    Private Sub swfcbActiveDocBundle_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbActiveDocBundle.CheckedChanged
        swftxtNameMenuDocBundle.Enabled = swfcbActiveDocBundle.Checked
    End Sub

    Private Sub Viewer_ActiveContextMenu_CheckedChanged(sender As Object, e As EventArgs) Handles Viewer_ActiveContextMenu.CheckedChanged
        Viewer_NameContext.Enabled = Viewer_ActiveContextMenu.Checked
        ' The viewer options panel follows the same checkbox as the context menu name.
        UpOptionsViewer.Enabled = Viewer_ActiveContextMenu.Checked
    End Sub

    Private Sub swfcbEpdmTraceWorkflow_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbEpdmTraceWorkflow.CheckedChanged
        swftxtNameMenuEpdmTraceWorkflow.Enabled = swfcbEpdmTraceWorkflow.Checked
    End Sub


    Private Sub PDMProperties_swfcbActivate_CheckedChanged(sender As Object, e As EventArgs) Handles PDMProperties_swfcbActivate.CheckedChanged
        swftxtNameMenuPDMProperties.Enabled = PDMProperties_swfcbActivate.Checked
    End Sub

    Private Sub swfbGetRefEDRW_Click(sender As Object, e As EventArgs) Handles swfbGetRefEDRW.Click
        ' An error is shown only when the copy reports False.
        If myPDMStandard.mcmyCAD.CopyReferenceEDRW(stPathFolderAddins) = False Then
            MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg047", "", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' The report control raises this event to bring the first options tab forward.
    ''' </summary>
    Private Sub UcPDMReport1_activeTabSQL() Handles UcPDMReport1.activeTabSQL
        swftbOptions.SelectTab(0)
    End Sub

    Private Sub swfnudNumberProperties_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles swfnudNumberProperties.PreviewKeyDown
    End Sub

    Private Sub swfckbShowLegacyTools_Click(sender As Object, e As EventArgs) Handles swfckbShowLegacyTools.Click
        ' If the box is unchecked, OK on the warning checks it and Cancel leaves it unchecked. If
        ' it is checked, it is unchecked without asking.
        If swfckbShowLegacyTools.Checked = False Then
            If MessageBox.Show(Me, myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg051", "", "", "", "", "", ""), "myPDMtools", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                swfckbShowLegacyTools.Checked = True
            End If
        Else
            swfckbShowLegacyTools.Checked = False
        End If

        ' The three lists reload in every case, Cancel included, so they match the box's final
        ' state.
        LoadDynamicList()
        LoadSerialNumber()
        LoadPDMCheck()
    End Sub

    ''' <summary>
    ''' Sorts ListView items by one column's text, ignoring case.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private ReadOnly _columnIndex As Integer

        Public Sub New(columnIndex As Integer)
            _columnIndex = columnIndex
        End Sub
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim item1 As ListViewItem = CType(x, ListViewItem)
            Dim item2 As ListViewItem = CType(y, ListViewItem)

            ' Both items need a subitem at this index, or the indexer throws.
            Dim subItem1 As ListViewItem.ListViewSubItem = item1.SubItems(_columnIndex)
            Dim subItem2 As ListViewItem.ListViewSubItem = item2.SubItems(_columnIndex)

            Dim text1 As String = subItem1.Text
            Dim text2 As String = subItem2.Text

            ' With ignoreCase True, "abc" and "ABC" compare as 0, so their relative order is left
            ' to the sort.
            Return String.Compare(text1, text2, True)
        End Function
    End Class
End Class
End Namespace
