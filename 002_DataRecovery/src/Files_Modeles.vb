' Edits a list of file templates, where each row holds a file extension, a vault path and a
' display name. The constructor stores the vault, the standard object and an options object, and
' the Load handler fills the column name and rows from that options object. Adding or
' double-clicking runs AddTemplate, which browses the vault for a file, checks it, asks for a name
' in a second dialog, and then overwrites a row or appends one. Deleting removes the selected
' rows. Errors go to the log through the standard object.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Public Class Files_Modeles
    Private oVault As IEdmVault8
    Private myCADstandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Options given at construction. In this file they are only read, in the Load handler.
    ''' </summary>
    Private clTag As clDeclare.FilesTemplatesOptions

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swftsDeleteModel_Click(sender As Object, e As EventArgs) Handles swftsDeleteModel.Click
        Try
            If MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("msg104", "", "", "", "", "", ""), "DataRecovery", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If Me.swflvTemplates.SelectedItems.Count <> 0 Then
                    ' Walks backwards because each Remove shrinks SelectedItems. With two rows
                    ' selected, removing index 0 first moves the other row to index 0, so index 1
                    ' no longer exists.
                    For i = Me.swflvTemplates.SelectedItems.Count - 1 To 0 Step -1
                        Me.swflvTemplates.SelectedItems(i).Remove()
                    Next
                End If
                ' Nothing is selected after removal, so the delete button is switched off until
                ' SelectionChanged turns it on again.
                swftsDeleteModel.Enabled = False
            End If
        Catch ex As Exception
            Call myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    Private Sub swflvTemplates_DoubleClick(sender As Object, e As EventArgs) Handles swflvTemplates.DoubleClick
        ' A double-click passes the first selected row to AddTemplate, which then rewrites that
        ' row instead of adding a new one.
        If swflvTemplates.SelectedItems.Item(0) Is Nothing = False Then
            AddTemplate(swflvTemplates.SelectedItems.Item(0))
        End If
    End Sub

    Private Sub swflvTemplates_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvTemplates.KeyDown
        Try
            ' The Delete key removes the same rows as the toolbar button but skips the
            ' confirmation prompt.
            If e.KeyCode = Windows.Forms.Keys.Delete Then
                If Me.swflvTemplates.SelectedItems.Count <> 0 Then
                    For i = Me.swflvTemplates.SelectedItems.Count - 1 To 0 Step -1
                        Me.swflvTemplates.SelectedItems(i).Remove()
                    Next
                End If
                swftsDeleteModel.Enabled = False
            End If
        Catch ex As Exception
            Call myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swflvTemplates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvTemplates.SelectedIndexChanged
        ' Keeps the delete button enabled only while at least one row is selected.
        If swflvTemplates.SelectedItems.Count > 0 Then swftsDeleteModel.Enabled = True Else swftsDeleteModel.Enabled = False
    End Sub

    ''' <summary>
    ''' A Nothing argument means a new row is appended. Otherwise the given row is overwritten with
    ''' the chosen path and name.
    ''' </summary>
    Private Sub AddTemplate(LVitemSelected As ListViewItem)
        Dim oStrlist As EdmStrLst5
        Dim objPos As IEdmPos5
        Try
            ' Returns a list of the picked paths, or Nothing when the browse is cancelled, which
            ' ends the method silently.
            oStrlist = oVault.BrowseForFile(Me.Handle.ToInt32, 24, myCADstandard.mcmyCAD.Traduction2("msg118-1", "", "", "", "", "", ""), "", "", oVault.RootFolderPath, myCADstandard.mcmyCAD.Traduction2("msg118-3", "", "", "", "", "", ""))
            If oStrlist Is Nothing = False Then
                objPos = oStrlist.GetHeadPosition()
                If objPos.IsNull = False Then
                    ' Only the first returned path is used, even if several were picked.
                    Dim path = oStrlist.GetNext(objPos)
                    ' A path that does not contain the vault root text shows a warning and stops
                    ' before any row changes.
                    If Not path.Contains(oVault.RootFolderPath) Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("msg105", "", "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    ' A locked file is refused with a warning, and no name dialog opens.
                    If oVault.GetFileFromPath(path, Nothing).IsLocked = False Then
                        Dim swfgName = New swffTemplateName(path)
                        myCADstandard.mcmyCAD.TraductionsForm(swfgName, swfgName, Nothing)
                        ' When editing, the name box starts with the row's current name from
                        ' column 2.
                        If LVitemSelected Is Nothing = False Then swfgName.swftbNameTemplate.Text = LVitemSelected.SubItems(2).Text ' Editing the template name

                        If swfgName.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Dim extension = IO.Path.GetExtension(path)
                            If LVitemSelected Is Nothing = False Then
                                'Editing an existing template
                                LVitemSelected.Text = IO.Path.GetExtension(path)
                                ' Column layout is extension, path, name, the same order used for
                                ' new rows and in Load.
                                LVitemSelected.SubItems(1).Text = path
                                LVitemSelected.SubItems(2).Text = swfgName.swftbNameTemplate.Text
                            Else
                                'New template
                                Dim lstVitem = swflvTemplates.Items.Add(IO.Path.GetExtension(path))
                                lstVitem.SubItems.Add(path)
                                lstVitem.SubItems.Add(swfgName.swftbNameTemplate.Text)
                            End If
                        End If
                    Else
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction2("msg106", "", "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            End If
        Catch ex As Exception
            Call myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swftsAddModel_Click(sender As Object, e As EventArgs) Handles swftsAddModel.Click
        ' Passing Nothing makes AddTemplate append a new row.
        AddTemplate(Nothing)
    End Sub

    Public sub New(_Vault As IEdmVault8,_myCADstandard As myPDMStandard2013.Standard, _Tag As clDeclare.FilesTemplatesOptions)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        oVault = _Vault
        myCADstandard = _myCADstandard
        clTag = _Tag

    End Sub

    Private Sub Files_Modeles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'Filling writting field with parameters set previously
            If clTag Is Nothing = False Then
                ' The column name is restored before the rows, straight from the stored options.
                swfcbColumnTemplate.Text = clTag.sColName
                For Each Template In clTag.lstModels
                    ' Each stored model becomes one row in the extension, path, name order that
                    ' AddTemplate also writes.
                    Dim lstvItem = swflvTemplates.Items.Add(Template.sExt)
                    lstvItem.SubItems.Add(Template.sPath)
                    lstvItem.SubItems.Add(Template.sName)
                Next
            End If
        Catch ex As Exception
            Call myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

End Class
