' Contract for producing an HTML file for a directory's content, returned as a FileInfo. The file
' name defaults to empty and isEdmFolder defaults to True.
Imports EPDM.Interop.epdm

Namespace Tools.Html
    Public Interface IDirectoryContentLink

        Function CreateDirectoryContentLinkHtml(directoryPath As String, edmVault As IEdmVault5,
                                                Optional htmlFileName As String = "", Optional isEdmFolder As Boolean = True) _
                 As System.IO.FileInfo
    End Interface
End Namespace
