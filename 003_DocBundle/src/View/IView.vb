' Base for every view: the vault, folder and file ids, and task mode.
Imports EPDM.Interop.epdm

Namespace View
    Public Interface IView
    Property EdmVault As EdmVault5
    Property EdmFolderId As Integer
    Property EdmFileId As Integer
    Property IsTaskMode As Boolean
End Interface
End Namespace
