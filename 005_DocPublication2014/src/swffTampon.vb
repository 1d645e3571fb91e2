''' <summary>
''' A modal dialog for picking an image file from the vault, previewing it and ending with OK or
''' Cancel. The browse handler opens the vault's file browser, seeded with the folder and name in
''' the path text box, and writes the chosen path back into that box. That text change drives the
''' preview and enables or disables the radio option. The constructor must supply the vault and the
''' standard object before the browse button is used, because the handler relies on both.
''' </summary>
Public Class swffTampon

    Private edmVault As EPDM.Interop.epdm.IEdmVault10
    Private myCADStandard As myPDMStandard2013.Standard

    Private Sub swfbInsertImagePathName_Click(sender As Object, e As EventArgs) Handles swfbInsertImagePathName.Click

        Dim CurPath As String = swftbInsertImagePathName.Text
        swfofdFile.Filter = myCADStandard.mcmyCAD.Traduction2("DocPublication.msg094", "", "", "", "", "", "")
        Dim fileName As String = ""
        Dim PathName As String = ""
        ' Path parsing throws on invalid characters, and the empty catch leaves both values empty
        ' so the browser opens with no preselection.
        Try
            fileName = System.IO.Path.GetFileName(swftbInsertImagePathName.Text)
            PathName = System.IO.Path.GetDirectoryName(swftbInsertImagePathName.Text)
        Catch ex As Exception
        End Try

        Dim mySelection As EPDM.Interop.epdm.EdmStrLst5
        mySelection = edmVault.BrowseForFile(0, 8, myCADStandard.mcmyCAD.Traduction2("DocPublication.msg094", "", "", "", "", "", ""), "", fileName, PathName, myCADStandard.mcmyCAD.Traduction2("DocPublication.msg095", "", "", "", "", "", ""))

        If Not mySelection Is Nothing Then
            Dim pos As EPDM.Interop.epdm.IEdmPos5 = mySelection.GetHeadPosition()
            ' Only the first returned path is handled, because the loop exits after assigning it.
            While Not pos.IsNull
                Dim myFilePath As String = mySelection.GetNext(pos)
                Dim myFile As EPDM.Interop.epdm.IEdmFile5 = Nothing
                Dim myFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                ' A path the vault cannot resolve leaves myFile as Nothing. The user then sees the
                ' warning and the text box keeps its old value.
                Try
                    myFile = edmVault.GetFileFromPath(myFilePath, myFolder)
                Catch ex As Exception

                End Try

                If myFile Is Nothing Then
                    System.Windows.Forms.MessageBox.Show(myCADStandard.mcmyCAD.Traduction2("DocPublication.msg092", "", "", "", "", "", ""), "DocPublication", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                    Exit Sub
                End If

                swftbInsertImagePathName.Text = myFilePath

                Exit While
            End While
        End If
    End Sub

    Private Sub swftbInsertImagePathName_TextChanged(sender As Object, e As EventArgs) Handles swftbInsertImagePathName.TextChanged
        Try
            ' File.Exists is False for empty or invalid text, so clearing the box also clears the
            ' preview and disables the radio option.
            If System.IO.File.Exists(swftbInsertImagePathName.Text) Then
                swfpbInsertImagePreview.ImageLocation = swftbInsertImagePathName.Text
                swfcbInsertImageRadio.Enabled = True
            Else
                swfpbInsertImagePreview.Image = Nothing
                swfcbInsertImageRadio.Enabled = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Public Sub New(_Vault As EPDM.Interop.epdm.IEdmVault10, _myPDM As myPDMStandard2013.Standard)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        edmVault = _Vault
        myCADStandard = _myPDM

    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        ' Setting DialogResult before Close tells the caller which button ended the dialog.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swfbOk_Click(sender As Object, e As EventArgs) Handles swfbOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
