''' <summary>
''' Text box with a "..." button that picks a vault folder and stores it relative to the vault root.
''' loadData must run before the button is used, or the click fails inside the Try and its error
''' is shown.
''' </summary>
Public Class ucPathVault

    ' GLOBALES
    Dim _riedmVault As EPDM.Interop.epdm.IEdmVault11
    Private _DefautFont As Font
    Dim myPDMStandard As Standard

    Public Sub loadData(ByVal v_riedmVault As EPDM.Interop.epdm.IEdmVault11, _myPDMStandard As Standard)

        _riedmVault = v_riedmVault
        myPDMStandard = _myPDMStandard

    End Sub

#Region "Gestion des paths"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sPath As String = String.Empty
        Try
            ' --> Répertory Dialog 
            Dim fbd As FolderSelect.FolderSelectDialog = myPDMStandard.mcControl.OpenFolderDialog

            ' --> Configuration 
            fbd.InitialDirectory = _riedmVault.RootFolderPath
            fbd.Title = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg021", "", "", "", "", "", "")
            If (fbd.ShowDialog(Me.Handle) = DialogResult.OK) Then
                sPath = fbd.SelectedPath
                ' Removes the vault root and adds a trailing backslash. With root C:\Vault and
                ' selection C:\Vault\Projets\A, the text becomes \Projets\A\.
                txtFields.Text = sPath.Replace(_riedmVault.RootFolderPath, "") + "\"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Overridable so the grid editing controls can hook every text change. Each change resets the
    ''' box to a regular black font.
    ''' </summary>
    Protected Overridable Sub txtFields_TextChanged(sender As Object, e As EventArgs) Handles txtFields.TextChanged
        Try
            Dim oldFont As Font = _DefautFont
            If txtFields.Font IsNot oldFont Then
                _DefautFont = New Font(txtFields.Font.FontFamily, txtFields.Font.Size, FontStyle.Regular, txtFields.Font.Unit)
                txtFields.Font = _DefautFont
                If oldFont IsNot Nothing Then oldFont.Dispose()
            End If
            txtFields.ForeColor = Color.Black

        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
