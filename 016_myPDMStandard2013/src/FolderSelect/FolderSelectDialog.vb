' Wraps FolderBrowserDialog behind Title, InitialDirectory and SelectedPath, which ShowDialog
' reads before showing the dialog and updates after an OK.
Namespace FolderSelect
    ''' <summary>
    ''' Boîte de sélection d'un dossier : titre, dossier de départ, dossier choisi.
    ''' </summary>
    Public Class FolderSelectDialog
        Public Property Title As String = ""
        Public Property InitialDirectory As String = ""
        Public Property SelectedPath As String = ""

        Public Function ShowDialog() As DialogResult
            Return ShowDialog(IntPtr.Zero)
        End Function

        Public Function ShowDialog(ByVal hWndOwner As IntPtr) As DialogResult
            Using fbd As New FolderBrowserDialog With {.Description = Title, .ShowNewFolderButton = True}
                ' An existing SelectedPath wins over InitialDirectory. A path that is empty or no
                ' longer exists is skipped, which leaves the dialog at its own starting folder.
                If Not String.IsNullOrEmpty(SelectedPath) AndAlso IO.Directory.Exists(SelectedPath) Then
                    fbd.SelectedPath = SelectedPath
                ElseIf Not String.IsNullOrEmpty(InitialDirectory) AndAlso IO.Directory.Exists(InitialDirectory) Then
                    fbd.SelectedPath = InitialDirectory
                End If
                Dim result As DialogResult
                ' A zero handle shows the dialog without an explicit owner.
                If hWndOwner = IntPtr.Zero Then
                    result = fbd.ShowDialog()
                Else
                    result = fbd.ShowDialog(New WindowWrapper(hWndOwner))
                End If
                ' On Cancel, SelectedPath keeps its earlier value.
                If result = DialogResult.OK Then SelectedPath = fbd.SelectedPath
                Return result
            End Using
        End Function
    End Class
End Namespace
