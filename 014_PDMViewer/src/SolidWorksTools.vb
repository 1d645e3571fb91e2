Imports EPDM.Interop.epdm

''' <summary>
''' Helpers for the vault's folders as the file explorer shows them.
''' </summary>
Public NotInheritable Class SolidWorksTools

    ''' <summary>
    ''' Opens the vault folder stFolder in a file explorer window. The path may differ in case from
    ''' the vault's own; the window opens on the folder's path as the vault gives it. A path outside
    ''' the vault opens nothing.
    ''' </summary>
    Public Shared Sub OpenExplorerWindow(ByVal oVault As IEdmVault5, ByVal stFolder As String)
        Dim oFolder As IEdmFolder5 = oVault.GetFolderFromPath(stFolder)
        If oFolder IsNot Nothing Then Process.Start(oFolder.LocalPath)
    End Sub

End Class
