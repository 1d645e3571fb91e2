' Wraps a PDM vault API for the rest of the program: it reads file configurations and card
' variables, expands "|name|" placeholders through a FieldConverter2, resolves local paths, and
' walks reference trees down to children and up to parents such as drawings. The public traversal
' methods validate the vault and file id, then fill one shared List(Of Object) of anonymous
' records with FileId, File, FolderId, FoundPath and RefConfiguration, which later steps read
' late-bound. GetChildrenAndDrawings and GetDrawings first collect child references, then look for
' parent drawings of the head file and of each child. New entries are checked against the list
' before they are added so a file is not listed twice.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports System.IO
Imports myPDMSWManager

Namespace Tools.PDM

    Public Class PdmMgr
        Implements IPdmMgr
        ''' <summary>
        ''' Backing field for the lazily created shared instance; the class keeps no other state, so
        ''' any instance behaves the same.
        ''' </summary>
        Private Shared _Instance As PdmMgr
        Public Shared ReadOnly Property Instance As PdmMgr
            Get
                ' Created on first access only; later calls return the same object.
                If _Instance Is Nothing Then _Instance = New PdmMgr
                Return _Instance
            End Get
        End Property

        ''' <summary>
        ''' Private so outside code obtains the object through Instance; methods inside the class
        ''' still create their own instances.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Picks one configuration name: "@" wins if present, then an entry with an empty name,
        ''' otherwise the first one listed. Example: ["Default", "@"] gives "@", and ["A", "B"]
        ''' gives "A".
        ''' </summary>
        Public Function GetFirstConfiguration(edmFile As IEdmFile5) As String
            Dim sconfiguration As String = "" 'default configuration
            Dim slist As EdmStrLst5 = edmFile.GetConfigurations()
            Dim sHead As IEdmPos5 = slist.GetHeadPosition()

            Dim tabStr As New List(Of String)
            ' Drains the vault string list into a .NET list so Contains and indexing can be used.
            While Not sHead.IsNull
                tabStr.Add(slist.GetNext(sHead))
            End While

            If tabStr.Contains("@") Then
                sconfiguration = "@"
            ElseIf tabStr.Contains("") Then
                sconfiguration = ""
            Else
                sconfiguration = tabStr(0)
            End If
            Return sconfiguration
        End Function

        ''' <summary>
        ''' Replaces each "|token|" in pdmFormat with the text that the converter's evaluator
        ''' returns for that match. The converter is passed ByRef so the one built here goes back to
        ''' the caller and can be reused on later calls for the same file.
        ''' </summary>
        Public Function GetValue(pdmFormat As String, edmFile As IEdmFile5, edmFolder As IEdmFolder5, ByRef fieldConverter As FieldConverter2, Optional sconfiguration As String = "") As String Implements IPdmMgr.GetValue
            If fieldConverter Is Nothing Then

                ' Without an existing converter, both file and folder are needed to build one; if
                ' either is missing the result is an empty string.
                If edmFile Is Nothing Or edmFolder Is Nothing Then Return ""

                fieldConverter = New FieldConverter2(edmFile, edmFolder)
            End If

            Dim result As String
            With fieldConverter
                ' The configuration is set only when one is given, so a reused converter keeps
                ' whatever configuration an earlier call set on it.
                If Not String.IsNullOrEmpty(sconfiguration) Then
                    .Configuration = sconfiguration
                    .GetDocIFnotValueConfig = True
                End If
                ' The pattern matches a pipe, any run of non-pipe characters, then a pipe. For
                ' "|Number|-|Rev|" there are two matches, each replaced through
                ' matchEvaluatorFunction2, while the "-" between them is kept as is.
                result = System.Text.RegularExpressions.Regex.Replace(pdmFormat, "[|]{1}([^|]*)[|]{1}", New System.Text.RegularExpressions.MatchEvaluator(AddressOf .matchEvaluatorFunction2))
            End With

            Return result
        End Function

        ''' <summary>
        ''' Gives the local path of the file in the given folder, or "" when no file is passed; the
        ''' vault argument is not read here.
        ''' </summary>
        Public Function GetFilePath(vault As EdmVault5, edmFile As IEdmFile5, folderId As Integer) As String Implements IPdmMgr.GetFilePath
            If edmFile Is Nothing Then Return ""
            Return edmFile.GetLocalPath(folderId)
        End Function
        Public Function GetFilePath(vault As EdmVault5, fileId As Integer, folderId As Integer) As String Implements IPdmMgr.GetFilePath
            Dim edmFile As IEdmFile5
            ' A failed lookup is swallowed and treated like a missing file, so callers get ""
            ' instead of an exception.
            Try
                edmFile = vault.GetObject(EdmObjectType.EdmObject_File, fileId)
            Catch ex As Exception
                edmFile = Nothing
            End Try

            If edmFile Is Nothing Then Return ""
            Return edmFile.GetLocalPath(folderId)
        End Function

        ''' <summary>
        ''' Collects parent references (files that use fileId) whose extension matches one of the
        ''' patterns. When extensionstoResult is non-empty it also climbs from each match to that
        ''' match's own parents, using the same patterns. Returns Nothing, not an empty list, when
        ''' extensions is Nothing, which is why callers test IsNot Nothing.
        ''' </summary>
        Public Function GetParentReferences(vault As EdmVault5, fileId As Integer, parentFolderId As Integer, extensions() As String, extensionstoResult As String()) As List(Of Object) Implements IPdmMgr.GetParentReferences

            If extensions Is Nothing Then Return Nothing

            If (vault Is Nothing) Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  vault Is Nothing ", False)
                Throw New ArgumentNullException("vault")
            End If

            ' Ids of zero or below are rejected before any vault call.
            If (fileId <= 0) Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  fileId = 0 ", False)
                Throw New InvalidOperationException("edmFileId must be greater than zero")
            End If

            If Not vault.IsLoggedIn Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  vault IsLoggedIn = false", False)
                Throw New InvalidOperationException("You must connect to the vault")
            End If
            Dim res As New List(Of Object)

            Dim edmFile As IEdmFile5
            Try
                edmFile = vault.GetObject(EdmObjectType.EdmObject_File, fileId)
            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("      GetReferencedFiles -> impossible to get file " & fileId & "  -> " & ex.Message, False)
                ' An unreadable file gives an empty list rather than an exception.
                Return res
            End Try

            Dim edmrefTree As IEdmReference10 = edmFile.GetReferenceTree(parentFolderId, 0)
            Dim iPos As IEdmPos5 = edmrefTree.GetFirstParentPosition2(0, False, 15)

            While Not iPos.IsNull

                Dim iRef As IEdmReference10 = CType(edmrefTree.GetNextParent(iPos), IEdmReference10)

                Try
                    ' Reduces FoundPath to its bare lower-case extension, e.g. "C:\Work\A.SLDDRW"
                    ' becomes "slddrw", to compare with each pattern.
                    Dim filename As String = Path.GetExtension(iRef.FoundPath.ToLower)
                    filename = filename.Replace(".", "").ToLower
                    For Each ext As String In extensions
                        ext = ext.ToLower
                        If _Shared.Standard.mcStrings.CheckEgalityWithJoker(filename, ext) Then
                            ' Parents without a folder are left out because the record needs
                            ' Folder.ID.
                            If iRef.Folder IsNot Nothing Then
                                ' There is no duplicate check at this point: a parent matching two
                                ' patterns is added once per pattern, and callers filter
                                ' duplicates with Exists.
                                res.Add(New With {.FileId = iRef.FileID, .File = iRef.File, .FolderId = iRef.Folder.ID, .FoundPath = iRef.FoundPath, .RefConfiguration = iRef.RefConfiguration})
                                If (extensionstoResult IsNot Nothing) Then
                                    If (extensionstoResult.Count > 0) Then
                                        ' Recursive climb; its results are appended after the
                                        ' parent that led to them.
                                        res.AddRange(GetParentReferences(vault, iRef.FileID, iRef.Folder.ID, extensions, extensionstoResult))
                                    End If
                                End If

                            End If

                        End If
                    Next
                Catch ex As Exception
                    ' A failure on one parent is logged and the loop moves on to the next
                    ' position.
                    _Shared.Standard.myCAD_WriteInLog("      GetFirstParentPosition2  -> " & ex.Message & " -> " & iRef.FoundPath, False)
                End Try
            End While

            Return res

        End Function
        ''' <summary>
        ''' Entry point for the downward walk: it validates the arguments, creates the result list
        ''' and lets the private overload fill it recursively.
        ''' </summary>
        Public Function GetReferencedFiles(vault As EdmVault5, fileId As Integer, folderId As Integer, projectName As String, configName As String, Optional onlyTopLevel As Boolean = False, Optional Parentextensions() As String = Nothing) As List(Of Object) Implements IPdmMgr.GetReferencedFiles

            If (vault Is Nothing) Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  vault Is Nothing ", False)
                Throw New ArgumentNullException("vault")
            End If

            If (fileId <= 0) Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  fileId = 0 ", False)
                Throw New InvalidOperationException("fileId must be greater than zero")
            End If

            If Not vault.IsLoggedIn Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  vault IsLoggedIn = false", False)
                Throw New InvalidOperationException("You must connect to the vault")
            End If
            Dim result As New List(Of Object)
            GetReferencedFiles(vault, fileId, folderId, projectName, True, configName, result, onlyTopLevel, Parentextensions)

            Return result
        End Function

        ''' <summary>
        ''' Recursive worker. The checks are repeated because this overload calls itself for every
        ''' SolidWorks child it finds. The ByRef result list is the only state shared across the
        ''' recursion.
        ''' </summary>
        Private Sub GetReferencedFiles(vault As EdmVault5, fileId As Integer, folderId As Integer, projectName As String, top As Boolean, configName As String, ByRef result As List(Of Object), Optional onlyTopLevel As Boolean = False, Optional ParentExtensions() As String = Nothing)

            If (vault Is Nothing) Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  vault Is Nothing ", False)
                Throw New ArgumentNullException("vault")
            End If

            If (fileId <= 0) Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  fileId = 0 ", False)
                Throw New InvalidOperationException("fileId must be greater than zero")
            End If

            If Not vault.IsLoggedIn Then
                _Shared.Standard.myCAD_WriteInLog("  GetReferencedFiles->  vault IsLoggedIn = false", False)
                Throw New InvalidOperationException("You must connect to the vault")
            End If

            Dim edmFile As IEdmFile5
            Try
                edmFile = vault.GetObject(EdmObjectType.EdmObject_File, fileId)
            Catch ex As Exception
                _Shared.Standard.myCAD_WriteInLog("      GetReferencedFiles -> impossible to get file " & fileId & "  -> " & ex.Message, False)
                Return
            End Try

            Dim edmrefTree As IEdmReference10 = edmFile.GetReferenceTree(folderId, 0)

            ' The starting position is restricted to file references in configuration configName;
            ' the extra arguments are passed as they stand.
            Dim iPos As IEdmPos5 = edmrefTree.GetFirstChildPosition4(projectName, True, True, False, EdmRefFlags.EdmRef_File, configName, 0)
            Dim iRef As IEdmReference10

            Dim alreadyListed As Boolean = False

            While Not iPos.IsNull

                iRef = CType(edmrefTree.GetNextChild(iPos), IEdmReference10)
                ' The duplicate key is FileId plus RefConfiguration, so the same file used in two
                ' configurations is listed and walked once for each configuration.
                alreadyListed = result.Exists(Function(o) o.FileId = iRef.FileID AndAlso o.RefConfiguration = iRef.RefConfiguration)

                If (iRef.Folder IsNot Nothing) Then
                    ' Only new entries are added, and only new entries are expanded below. This
                    ' stops the walk from visiting an already listed file/configuration pair
                    ' again.
                    If Not alreadyListed Then
                        result.Add(New With {.FileId = iRef.FileID, .File = iRef.File, .FolderId = iRef.Folder.ID, .FoundPath = iRef.FoundPath, .RefConfiguration = iRef.RefConfiguration})
                    End If

                    ' With onlyTopLevel the walk stops at direct children; deeper calls always
                    ' pass False, so the flag only matters at the first level.
                    If Not alreadyListed AndAlso Not onlyTopLevel Then
                        'look for parents
                        If (ParentExtensions IsNot Nothing) Then
                            'look for different configuartion of the same file (parent)
                            If ParentExtensions.Count > 0 Then
                                ' Adds parents of this child that match ParentExtensions, e.g.
                                ' other documents using it, merged by FileId and FolderId.
                                GetUsedInFiles(result, vault, iRef.FileID, iRef.Folder.ID, ParentExtensions)
                            End If
                        End If

                        ' Only SolidWorks files are walked further, each with the configuration
                        ' under which it is referenced.
                        If iRef?.File?.FileType = EdmFileType.EdmFile_SolidWorks Then GetReferencedFiles(vault, iRef.FileID, iRef.FolderID, projectName, False, iRef.RefConfiguration, result, False, ParentExtensions)
                    End If
                Else
                    ' A reference whose folder cannot be resolved is logged and neither listed nor
                    ' walked.
                    _Shared.Standard.myCAD_WriteInLog("      GetReferencedFiles -> File no add result because folder is nothing " & iRef.FoundPath, False)
                End If

            End While
        End Sub

        ''' <summary>
        ''' Copies every string from a vault string list in list order; an empty list gives an empty
        ''' result.
        ''' </summary>
        Public Function GetValues(edmStrLst As EdmStrLst5) As List(Of String) Implements IPdmMgr.GetValues

            Dim result As New List(Of String)

            Dim oPos As IEdmPos5 = edmStrLst.GetHeadPosition()
            While (Not oPos.IsNull)

                result.Add(edmStrLst.GetNext(oPos))
            End While

            Return result

        End Function

        ''' <summary>
        ''' Builds the full list for a document: all child references, plus parent drawings of the
        ''' head file (when insertHeadFile) and of each child. Drawings go through the name, folder
        ''' and configuration filters, in that order, before the duplicate check. The slower
        ''' configuration check comes last in the ElseIf chain, so it runs only for drawings that
        ''' pass the cheaper filters.
        ''' </summary>
        Public Function GetChildrenAndDrawings(vault As EdmVault5, file As IEdmFile5, parentFolderId As Integer, configName As String, extensions() As String, insertHeadFile As Boolean, DrawSameNamed3D As Boolean, DrawSameFolder3D As Boolean, DrawingsSameReferencedConfiguration As Boolean) As List(Of Object) Implements IPdmMgr.GetChildrenAndDrawings
            Dim result As New List(Of Object)

            _Shared.Standard.myCAD_WriteInLog("Traverse references and search Drawings of -> " & file.Name, False)


            Dim docName As String = Path.GetFileNameWithoutExtension(file.Name).ToLower

            Dim obj As New PdmMgr()
            ' Passing extensions as parent extensions also brings in parents of each child that
            ' match them.
            Dim refs = obj.GetReferencedFiles(vault, file.ID, parentFolderId, "", configName, False, extensions)
            If refs IsNot Nothing Then
                result.AddRange(refs)
            End If
            'draw as parent of the head file
            If insertHeadFile Then
                _Shared.Standard.myCAD_WriteInLog("      Search Drawings of -> " & file.Name, False)
                ' With a non-empty extensions array, GetParentReferences also climbs from each
                ' drawing to the drawings that use it.
                Dim dessins = obj.GetParentReferences(vault, file.ID, parentFolderId, {"slddrw"}, extensions)
                If dessins IsNot Nothing Then
                    For Each drawing As Object In dessins
                        _Shared.Standard.myCAD_WriteInLog("            Drawing found -> " & Path.GetFileName(drawing.foundpath), False)
                        ' Name filter. Example: head "Bracket.SLDPRT" gives "bracket", so
                        ' "BRACKET.slddrw" is kept and "Bracket-2.slddrw" is skipped.
                        If DrawSameNamed3D AndAlso Path.GetFileNameWithoutExtension(drawing.foundpath).ToLower <> docName Then
                            _Shared.Standard.myCAD_WriteInLog("            Not analyse because the 3D name is different -> " & Path.GetFileName(drawing.foundpath), False)
                            Continue For
                        ElseIf DrawSameFolder3D AndAlso drawing.FolderId <> parentFolderId Then
                            _Shared.Standard.myCAD_WriteInLog("            Not analyse because the 3D folder ID is different -> " & drawing.FolderId & "<>" & parentFolderId, False)
                            Continue For
                        ElseIf DrawingsSameReferencedConfiguration AndAlso Not isDrawingsSameReferencedConfiguration(vault, drawing.foundpath, configName, file.Name) Then
                            _Shared.Standard.myCAD_WriteInLog("            Not analyse because the 3D configuration name is different used in draw-> " & Path.GetFileName(drawing.foundpath) & " -> " & configName, False)
                            Continue For
                        ElseIf Not result.Exists(Function(ref) ref.FileId = drawing.FileId AndAlso ref.FolderId = drawing.FolderId) Then
                            result.Add(drawing)
                            If extensions IsNot Nothing AndAlso extensions.Count > 0 Then
                                ' Parents of an accepted drawing that match extensions are merged
                                ' into the result as well.
                                GetUsedInFiles(result, vault, drawing.FileId, drawing.FolderId, extensions)
                            End If
                        End If
                    Next
                End If
            End If

            If refs IsNot Nothing Then
                ' Iterates the original child list, so drawings and parents added above are not
                ' searched for drawings of their own.
                For Each refFile In refs
                    ' docName is reset for each child, so the name filter below compares each
                    ' drawing with the child it was found under.
                    docName = Path.GetFileNameWithoutExtension(refFile.FoundPath).ToLower
                    _Shared.Standard.myCAD_WriteInLog("      Search Drawings of -> " & Path.GetFileName(refFile.FoundPath), False)
                    Dim dessins = obj.GetParentReferences(vault, refFile.FileId, refFile.FolderId, {"slddrw"}, extensions)

                    If dessins IsNot Nothing Then
                        For Each drawing As Object In dessins
                            _Shared.Standard.myCAD_WriteInLog("            Drawing found -> " & Path.GetFileName(drawing.foundpath), False)
                            If DrawSameNamed3D AndAlso Path.GetFileNameWithoutExtension(drawing.foundpath).ToLower <> docName Then
                                _Shared.Standard.myCAD_WriteInLog("            Not analyse because the 3D name is different -> " & Path.GetFileName(drawing.foundpath), False)
                                Continue For
                            ElseIf DrawSameFolder3D AndAlso drawing.FolderId <> refFile.FolderId Then
                                _Shared.Standard.myCAD_WriteInLog("            Not analyse because the 3D folder ID is different -> " & drawing.FolderId & "<>" & refFile.FolderId, False)
                                Continue For
                            ElseIf DrawingsSameReferencedConfiguration AndAlso Not isDrawingsSameReferencedConfiguration(vault, drawing.foundpath, refFile.RefConfiguration, refFile.foundpath) Then
                                _Shared.Standard.myCAD_WriteInLog("            Not analyse because the 3D configuration name is different used in draw-> " & Path.GetFileName(drawing.foundpath) & " -> " & refFile.RefConfiguration, False)
                                Continue For
                            ElseIf Not result.Exists(Function(ref) ref.FileId = drawing.FileId AndAlso ref.FolderId = drawing.FolderId) Then

                                result.Add(drawing)
                                If extensions IsNot Nothing AndAlso extensions.Count > 0 Then
                                    GetUsedInFiles(result, vault, drawing.FileId, drawing.FolderId, extensions)
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            Return result
        End Function

        ''' <summary>
        ''' Fetches the drawing at foundpath through the shared PDM helper, then asks the drawing
        ''' helper whether configName of Doc3DName is used in it. The fetch comes first because the
        ''' check works on the file at that path.
        ''' </summary>
        Private Function isDrawingsSameReferencedConfiguration(vault As EdmVault5, foundpath As Object, configName As String, Doc3DName As String) As Boolean
            _Shared.Standard.mcPdm.GetCopyFileFromVault(vault, foundpath)
            Return swDocMgr.mcDrawing.IsConfigIsUsedInDraw(foundpath, configName, Doc3DName)
        End Function

        ''' <summary>
        ''' Merges one level of parents of fileId with the given extensions into references,
        ''' skipping any FileId/FolderId pair already present; the list is changed in place.
        ''' </summary>
        Private Sub GetUsedInFiles(ByRef references As List(Of Object), vault As EdmVault5, fileId As Integer, parentFolderId As Integer, extension As String())
            Dim obj As New PdmMgr()
            ' Nothing for extensionstoResult keeps this to a single level with no upward
            ' recursion.
            Dim refs = obj.GetParentReferences(vault, fileId, parentFolderId, extension, Nothing)
            If refs IsNot Nothing Then
                For Each ref In refs
                    If Not references.Exists(Function(o) o.FileId = ref.FileId AndAlso o.FolderId = ref.FolderId) Then
                        references.Add(ref)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Collects drawings that are parents of the file and of every child reference. The
        ''' same-name filter applies only to the head file's drawings; drawings of children are only
        ''' de-duplicated by FileId and FolderId.
        ''' </summary>
        Public Function GetDrawings(vault As EdmVault5, file As IEdmFile5, parentFolderId As Integer, configName As String, DrawSameNamed3D As Boolean, DrawSameFolder3D As Boolean) As List(Of Object) Implements IPdmMgr.GetDrawings
            Dim result As New List(Of Object)
            Dim obj As New PdmMgr()

            'drawings as parents
            Dim dessins = obj.GetParentReferences(vault, file.ID, parentFolderId, {"slddrw"}, Nothing)

            If dessins IsNot Nothing Then
                If DrawSameNamed3D Then
                    For Each ref In dessins
                        If Path.GetFileNameWithoutExtension(ref.foundpath).ToLower = Path.GetFileNameWithoutExtension(file.Name).ToLower Then result.Add(ref)
                    Next
                Else
                    ' Without the name filter, every parent drawing of the head file is taken as
                    ' returned.
                    result.AddRange(dessins)
                End If

            End If

            ' Full-depth child walk with no parent extensions, so only the children themselves are
            ' listed.
            Dim refs = obj.GetReferencedFiles(vault, file.ID, parentFolderId, "", configName, False, Nothing)
            If refs IsNot Nothing Then
                Dim allDessins As List(Of Object)
                For Each refFile In refs
                    allDessins = obj.GetParentReferences(vault, refFile.FileId, refFile.FolderId, {"slddrw"}, Nothing)

                    If allDessins IsNot Nothing Then
                        For Each drawing As Object In allDessins
                            If Not result.Exists(Function(ref) ref.FileId = drawing.FileId AndAlso ref.FolderId = drawing.FolderId) Then
                                result.Add(drawing)
                            End If

                        Next
                    End If
                Next
            End If
            Return result
        End Function

        ''' <summary>
        ''' Returns the file's configuration names as a plain list.
        ''' </summary>
        Public Function GetConfigurations(ByVal file As IEdmFile5) As List(Of String) Implements IPdmMgr.GetConfigurations
            Return GetValues(file.GetConfigurations(Nothing))
        End Function

        Public Function GetConfigurations(fileId As Integer, vault As EdmVault5) As List(Of String) Implements IPdmMgr.GetConfigurations
            ' Unlike Exists, a failed lookup here throws to the caller; a non-file object makes
            ' the cast fail.
            Dim file As IEdmObject5 = vault.GetObject(EdmObjectType.EdmObject_File, fileId)

            Return GetConfigurations(CType(file, IEdmFile5))
        End Function

        ''' <summary>
        ''' True only when the vault returns an object for fileId without throwing; folderId is not
        ''' read.
        ''' </summary>
        Public Function Exists(vault As EdmVault5, fileId As Integer, folderId As Integer) As Boolean Implements IPdmMgr.Exists
            Dim file As IEdmFile5 = Nothing

            Try

                file = vault.GetObject(EdmObjectType.EdmObject_File, fileId)
            Catch ex As Exception
                Return False
            End Try

            Return file IsNot Nothing
        End Function

        ''' <summary>
        ''' Checks the local disk first and asks the vault only when the path is not found there.
        ''' The vault lookup fills folder, which the optional copy step needs.
        ''' </summary>
        Public Function FileExists(vault As EdmVault5, path As String, Optional copyFile As Boolean = False) As Boolean Implements IPdmMgr.Exists
            If String.IsNullOrEmpty(path) Then Return False
            Dim result As Boolean = False
            If File.Exists(path) Then
                result = True
            Else
                Try
                    Dim folder As IEdmFolder5
                    Dim file As IEdmFile5 = vault.GetFileFromPath(path, folder)
                    result = (file IsNot Nothing)

                    ' A copy is fetched when the file is not locked or is locked on another
                    ' computer; a file locked on this computer is left as it is on disk.
                    If result AndAlso copyFile Then
                        If Not file.IsLocked Then
                            file.GetFileCopy(0, 0, folder.ID, 1)
                        ElseIf file.LockedOnComputer <> My.Computer.Name Then
                            file.GetFileCopy(0, 0, folder.ID, 1)
                        End If
                    End If
                Catch ex As Exception
                    ' Any vault error, including a lookup failure, reports the file as missing.
                    result = False
                End Try
            End If
            Return result
        End Function

        ''' <summary>
        ''' Lists the names of all variables defined in the vault, in the order the vault enumerates
        ''' them.
        ''' </summary>
        Public Function GetPdmVars(vault As EdmVault5) As List(Of String) Implements IPdmMgr.GetPdmVars
            Dim result As New List(Of String)

            Dim currenVar As IEdmVariable5


            ' The vault object is also used through its variable-manager interface.
            Dim edmVarMgr As IEdmVariableMgr5 = vault
            Dim edmPos5 As IEdmPos5 = edmVarMgr.GetFirstVariablePosition

            While Not edmPos5.IsNull
                currenVar = edmVarMgr.GetNextVariable(edmPos5)
                result.Add(currenVar.Name)
            End While
            Return result
        End Function

        ''' <summary>
        ''' Does nothing when the path is empty, the vault is Nothing, the file is not found or the
        ''' file is not locked; otherwise it releases the lock with the flags shown.
        ''' </summary>
        Public Sub UnLockFile(filePath As String, edmVault As IEdmVault5)
            If Not String.IsNullOrEmpty(filePath) AndAlso edmVault IsNot Nothing Then
                Dim folder As IEdmFolder5 = Nothing
                Dim edmFile As IEdmFile5 = edmVault.GetFileFromPath(filePath, folder)
                If edmFile IsNot Nothing Then
                    If edmFile.IsLocked Then edmFile.UnlockFile(0, "", 12)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Adds a custom reference on the file toFileId that points to edmFileId in
        ''' edmParentFolderId; the lookup and cast are not guarded, so failures reach the caller.
        ''' </summary>
        Public Sub AddReference(edmFileId As Integer, edmParentFolderId As Integer, toFileId As Integer, edmVault As IEdmVault5)
            Dim file As IEdmFile5 = edmVault.GetObject(EdmObjectType.EdmObject_File, toFileId)
            CType(file, IEdmEnumeratorCustomReference6).AddReference(edmFileId, edmParentFolderId)
        End Sub

    End Class


End Namespace
