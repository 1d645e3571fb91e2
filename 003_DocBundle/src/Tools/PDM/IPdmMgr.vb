' Contract for vault queries: resolving file paths, walking references, parent references and
' drawings, reading configurations, string lists and variables, and checking whether files exist.
' GetFilePath, GetConfigurations and Exists each come in two overloads, one taking objects or a
' path and one taking numeric ids. The reference and drawing queries return List(Of Object), so
' callers must cast each item themselves.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports EPDM.Interop.epdm

Namespace Tools.PDM
    Public Interface IPdmMgr
        ''' <summary>
        ''' The converter is passed ByRef, so an implementation can replace the caller's instance.
        ''' sconfiguration defaults to an empty string.
        ''' </summary>
        Function GetValue(pdmFormat As String, edmFile As IEdmFile5, edmFolder As IEdmFolder5,
                          ByRef fc2RefFileFirstConfig As FieldConverter2, Optional sconfiguration As String = "") As String

        Function GetFilePath(vault As EdmVault5, edmFile As IEdmFile5, folderId As Integer) As String

        Function GetFilePath(vault As EdmVault5, fileId As Integer, folderId As Integer) As String

        Function GetParentReferences(edmVault As EdmVault5, edmFileId As Integer, edmFolderId As Integer,
                                     extension As String(), extensionstoResult As String()) As List(Of Object)

        ''' <summary>
        ''' When omitted, onlyTopLevel is False and Parentextensions is Nothing.
        ''' </summary>
        Function GetReferencedFiles(vault As EdmVault5, fileId As Integer, parentFolderId As Integer,
                                    projectName As String, configName As String, Optional onlyTopLevel As Boolean = False,
                                    Optional Parentextensions As String() = Nothing) As List(Of Object)

        ''' <summary>
        ''' insertHeadFile and the three Draw flags are given per call. GetDrawings takes the same
        ''' two 3D flags but has no referenced-configuration flag.
        ''' </summary>
        Function GetChildrenAndDrawings(vault As EdmVault5, file As IEdmFile5, parentFolderId As Integer,
                                        configName As String, extensions As String(), insertHeadFile As Boolean,
                                        DrawSameNamed3D As Boolean, DrawSameFolder3D As Boolean, DrawingsSameReferencedConfiguration As Boolean) As List(Of Object)

        Function GetDrawings(vault As EdmVault5, file As IEdmFile5, parentFolderId As Integer,
                             configName As String, DrawSameNamed3D As Boolean, DrawSameFolder3D As Boolean) As List(Of Object)

        Function GetValues(edmStrLst As EdmStrLst5) As List(Of String)

        Function GetConfigurations(file As IEdmFile5) As List(Of String)
        Function GetConfigurations(fileId As Integer, vault As EdmVault5) As List(Of String)

        Function Exists(vault As EdmVault5, fileId As Integer, folderId As Integer) As Boolean
        ''' <summary>
        ''' copyFile defaults to False when omitted.
        ''' </summary>
        Function Exists(vault As EdmVault5, path As String, Optional copyFile As Boolean = False) As Boolean

        Function GetPdmVars(vault As EdmVault5) As List(Of String)

    End Interface
End Namespace
