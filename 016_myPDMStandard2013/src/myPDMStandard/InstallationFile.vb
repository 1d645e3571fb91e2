' Form code that holds a PDM vault and a chosen target folder, and shows that folder's local path
' in a text box. The vault property must be set before the browse button is clicked, because the
' click handler calls it directly.
Namespace myPDMStandard
Public Class InstallationFile
    Dim _vault As EPDM.Interop.epdm.IEdmVault5
    Dim _Ffolder As EPDM.Interop.epdm.IEdmFolder6

    Public Property vault As EPDM.Interop.epdm.IEdmVault5
        Get
            Return _vault
        End Get
        Set(value As EPDM.Interop.epdm.IEdmVault5)
            _vault = value
        End Set
    End Property

    Public Property ffolder As EPDM.Interop.epdm.IEdmFolder6
        Get
            Return _Ffolder
        End Get
        Set(value As EPDM.Interop.epdm.IEdmFolder6)
            _Ffolder = value
            ' Assigning Nothing clears the folder but leaves the text box showing the previous
            ' path.
            If _Ffolder IsNot Nothing Then
                swftxtFolder.Text = _Ffolder.LocalPath
            End If
        End Set
    End Property

    Private Sub InstallationFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles swfbBrowse.Click
        ' The dialog is parented to this window and starts at the vault root.
        Dim selectedFolder As EPDM.Interop.epdm.IEdmFolder6 = vault.BrowseForFolder2(Me.Handle.ToInt32, lFolderPDM.Text, vault.RootFolder, EPDM.Interop.epdm.EdmBrowseForFolderFlag.EdmBff_UseSimpleDialog)
        ' A Nothing result leaves the previous folder and text unchanged.
        If selectedFolder IsNot Nothing Then
            ' The field is assigned directly, bypassing the property setter, so the text box is
            ' updated explicitly on the next line.
            _Ffolder = selectedFolder
            swftxtFolder.Text = _Ffolder.LocalPath
        End If
    End Sub
End Class
End Namespace
