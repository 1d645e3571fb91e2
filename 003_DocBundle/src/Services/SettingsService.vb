' Mediates between a settings view and the single settings entity in the context, and manages the
' bundle's own PDM vault file. It builds on the generic service: base reflection copies same-named
' properties between entity and view, and this class adds the paths that must be resolved through
' the vault. Name checks (existing file, special characters, empty fields) throw
' DocBundleException so the caller can report them. Flyleaf and watermark choices are written to
' the view, not the entity, so they reach the context only when the view is copied back with
' UpdateContextFromView.
Imports DocBundle.Core.Extension
Imports DocBundle.Tools.PDM
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports DocBundle.Tools

Namespace Services
    Public Class SettingsService
        Inherits Service(Of Core.Settings, View.ISettingsView)

#Region "context"
        '----------------------------------------------------
        Public Sub New()

        End Sub
        Public Sub New(ByVal view As View.ISettingsView)
            ' Every view-based member reads or writes _View, so callers that use the view must
            ' build the service with this constructor rather than the parameterless one.
            Me._View = view
        End Sub
        '----------------------------------------------------
        Public Overrides Sub UpdateViewFromContext(ByVal settings As Core.Settings)
            ' The base pass copies every view property that has a same-named entity property; the
            ' lines below then fill the display paths, which need vault lookups.
            MyBase.UpdateViewFromContext(settings)

            ' Both ids must be positive before a path is resolved; a zero id means no flyleaf was
            ' chosen, and the view keeps whatever the base copy put there.
            If settings.FlyLeafEdmId > 0 AndAlso settings.FlyLeafEdmParentFolderId > 0 Then
                _View.FlyLeafPath = settings.GetFlyLeafPath(_Context)
            End If

            If settings.WaterMarkImageEdmId > 0 AndAlso settings.WaterMarkImageEdmParentId > 0 Then
                _View.WaterMarkImagePath = settings.GetWaterMarkImagePath(_Context)
            End If

            If Not Context.EdmFile Is Nothing Then
                ' The bundle path is the current context file's local path inside its parent
                ' folder.
                _View.BundleFilePath = _Context.EdmFile.GetLocalPath(_Context.EdmParentFolderId)
            End If
        End Sub
        '----------------------------------------------------
        Public Overloads Sub UpdateViewFromContext()
            Dim settings = GetSettings()
            Me.UpdateViewFromContext(settings)
        End Sub
#End Region

        '----------------------------------------------------
        Public Function GetSettings() As Core.Settings
            Dim all = MyBase.GetAll()
            ' The settings list is treated as holding one entry: the first is returned, and an
            ' absent or empty list throws rather than returning Nothing.
            If all Is Nothing OrElse all.Count <= 0 Then Throw New InvalidOperationException("There is no settings in the context")
            Return all(0)
        End Function
        '----------------------------------------------------
        Public Function CreateCvdFile() As Integer
            Dim uploadFileName = Me.GetEdmFileNameWithExtension()
            ' A name already present in the parent folder stops creation before the
            ' special-character check and before anything is added to the vault.
            If GetEdmFile(uploadFileName) IsNot Nothing Then Throw New Core.DocBundleException(Core.DocBundleErrorCode.CVD_FILE_NAME_EXISTS, uploadFileName)
            '-----------------------------------------------------------------------------------
            ' Error message: label1.text field contains invalid character.  Character: '€'
            CheckSpecialChars(_Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.Label1.Text", "", "", "", "", "", ""), uploadFileName)
            Return _Context.EdmParentFolder.AddFile(Nothing, "", uploadFileName, Nothing)
        End Function
        '----------------------------------------------------
        Public Sub ValidateGenerationName()
            ' The generation name is resolved against the current file, its folder and the field
            ' converter, so the checked text is the expanded value, not the raw template.
            Dim uploadFileName = PdmMgr.Instance.GetValue(_View.GenerationName, _Context.EdmFile, _Context.EdmParentFolder, Context.FieldConverter, "")

            ' remove extension previously added for name cannot have this extension
            If uploadFileName.EndsWith(".mptdb") Then
                ' Removes the six characters of ".mptdb", e.g. "Doc.mptdb" becomes "Doc"; the test
                ' here is case-sensitive, unlike the one in GetEdmFileNameWithExtension.
                uploadFileName = uploadFileName.Remove(uploadFileName.Length - 6, 6)
            End If

            ' Error message: label3.text field contains invalid character.  Character: '€'
            CheckSpecialChars(_Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.Label3.Text", "", "", "", "", "", ""), uploadFileName)
        End Sub
        '----------------------------------------------------
        Private Function GetEdmFileNameWithExtension() As String
            Dim settings = GetSettings()
            Dim uploadFileName As String = settings.BundleName
            ' The extension is added only if missing, ignoring case: "Bundle" becomes
            ' "Bundle.mptdb", while "Bundle.MPTDB" is kept as it is.
            If Not uploadFileName.EndsWith(".mptdb", StringComparison.OrdinalIgnoreCase) Then
                uploadFileName += ".mptdb"
            End If
            Return uploadFileName
        End Function
        '----------------------------------------------------
        Public Sub RenameCvdFile()
            Dim uploadFileName = Me.GetEdmFileNameWithExtension()
            Dim _file = GetEdmFile(uploadFileName)
            ' Three cases: another file already has the name, so it throws; the current file
            ' already has it, so nothing happens; the name is free, so it is checked and the
            ' current file is renamed.
            If _file IsNot Nothing AndAlso _file.ID <> _Context.EdmFileId Then
                Throw New Core.DocBundleException(Core.DocBundleErrorCode.CVD_FILE_NAME_EXISTS, uploadFileName)
                '-----------------------------------------------------------------------------------

            ElseIf _file Is Nothing Then
                ' Error message: label1.text field contains invalid character.  Character: '€'
                CheckSpecialChars(_Shared.Standard.mcmyCAD.Traduction2("SettingsFrm.Label1.Text", "", "", "", "", "", ""), uploadFileName)
                _Context.EdmFile.Rename(Nothing, uploadFileName, True)
            End If
        End Sub
        '----------------------------------------------------
        ' Warn the user if file name contains special character
        ' Special character are only authorized for Generation path
        Private Sub CheckSpecialChars(ByVal fieldTitle As String, ByVal fileName As String)
            Dim h As String = Nothing
            ' h is filled by ContainsSpecialChar and sent with the field title as the exception's
            ' arguments, so the message can show both.
            If StringMgr.INSTNACE.ContainsSpecialChar(fileName, h) Then
                Throw New Core.DocBundleException(Core.DocBundleErrorCode.BUNDLE_NAME_CONTAINS_SPECIAL_CHARS, {fieldTitle, h})
            End If
        End Sub
        '----------------------------------------------------
        Private Function GetEdmFile(ByVal fileName As String) As EPDM.Interop.epdm.IEdmFile5
            ' A COMException with this one HResult becomes Nothing, which callers read as "no such
            ' file"; any other exception reloads the PDM objects and retries once, and a second
            ' failure propagates.
            Try
                Return _Context.EdmParentFolder.GetFile(fileName)
            Catch ex As System.Runtime.InteropServices.COMException When ex.HResult = -2147220963
                Return Nothing
            Catch ex As Exception
                ' sometimes this code generates Access denied COMException, we hope the new call will be sucessful
                _Context.ReloadPDMObject()
                Return _Context.EdmParentFolder.GetFile(fileName)
            End Try
        End Function
        '----------------------------------------------------
        Public Sub AddFlyLeaf(ByVal edmStrLst As EPDM.Interop.epdm.EdmStrLst5)
            ' Only the first entry of the selection is used; any others are ignored.
            Dim pdmFullPath As String = PdmMgr.Instance.GetValues(edmStrLst)(0)
            '---------------------------------------------------------------------
            Dim parentFolder As EPDM.Interop.epdm.IEdmFolder5
            ' GetFileFromPath also returns the file's parent folder through parentFolder, whose ID
            ' is stored below.
            Dim file = DirectCast(_Context.EdmVault, EPDM.Interop.epdm.IEdmVault7).GetFileFromPath(pdmFullPath, parentFolder)
            If file Is Nothing Then
                Throw New Core.DocBundleException(Core.DocBundleErrorCode.CANNOT_CHOOSE_NO_PDM_FILE, Nothing)
            ElseIf Not IsExtensionInFilter(Core.Extension.FileExtensionBuilder.Filter1("", "", "", "", False, False), System.IO.Path.GetExtension(file.Name)) Then
                Throw New Core.DocBundleException(Core.DocBundleErrorCode.NOCOMPATIBLE_FLYLEAF, Nothing)
            End If
            _View.FlyLeafPath = pdmFullPath
            _View.FlyLeafEdmId = file.ID
            _View.FlyLeafEdmParentFolderId = parentFolder.ID

            'force to generate converted file
            Me.GetSettings.ConvertedFlyLeaf = String.Empty
        End Sub

        Private Function IsExtensionInFilter(ByVal filter As String, ByVal extension As String) As Boolean
            If String.IsNullOrEmpty(filter) OrElse String.IsNullOrEmpty(extension) Then Return False
            ' Splits on pipe, semicolon, comma and space, then strips a leading "*": for the
            ' filter "Docs|*.doc;*.docx" and the extension ".docx", the token "*.docx" becomes
            ' ".docx" and matches, while "Docs" does not.
            For Each token As String In filter.Split({"|"c, ";"c, ","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
                If String.Equals(token.Trim().TrimStart("*"c), extension, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        Public Sub AddWaterMarkImage(ByVal edmStrLst As EPDM.Interop.epdm.EdmStrLst5)
            Dim pdmFullPath As String = PdmMgr.Instance.GetValues(edmStrLst)(0)
            '---------------------------------------------------------------------
            Dim parentFolder As EPDM.Interop.epdm.IEdmFolder5
            Dim file = DirectCast(_Context.EdmVault, EPDM.Interop.epdm.IEdmVault7).GetFileFromPath(pdmFullPath, parentFolder)
            If file Is Nothing Then Throw New Core.DocBundleException(Core.DocBundleErrorCode.CANNOT_CHOOSE_NO_PDM_FILE, Nothing)
            ' Unlike AddFlyLeaf, the watermark image gets no extension check; any file found in
            ' the vault is accepted.
            _View.WaterMarkImagePath = pdmFullPath
            _View.WaterMarkImageEdmId = file.ID
            _View.WaterMarkImageEdmParentId = parentFolder.ID
        End Sub
        Sub LockFile(ByVal fileId As Integer, ByVal folderParentId As Integer, ByVal edmVault As EPDM.Interop.epdm.IEdmVault5)
            ' A file that is not found makes LockFile do nothing, while IsFileLocked throws for
            ' the same case.
            Dim file As EPDM.Interop.epdm.IEdmFile5 = edmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, fileId)
            If file IsNot Nothing Then
                Try
                    file.LockFile(folderParentId, 0, 0)
                Catch ex As Exception
                    ' Any lock failure is rewrapped as CANNOT_EXTRACTFILE carrying the file name,
                    ' so the original exception's details are not passed on.
                    Throw New Core.DocBundleException(Core.DocBundleErrorCode.CANNOT_EXTRACTFILE, file.Name)
                End Try
            End If
        End Sub
        Function IsFileLocked(ByVal fileId As Integer, ByVal edmVault As EPDM.Interop.epdm.IEdmVault5) As Boolean
            Dim file As EPDM.Interop.epdm.IEdmFile5 = edmVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, fileId)
            If file Is Nothing Then Throw New InvalidOperationException
            Return file.IsLocked
        End Function

#Region "validation control"

        ' Throws an exception in case of missing information.
        Public Sub ValidateView()
            ' Check generation name.
            If String.IsNullOrEmpty(PdmMgr.Instance.GetValue(_View.GenerationName, _Context.EdmFile, _Context.EdmParentFolder, _Context.FieldConverter, "")) Then Throw New Core.DocBundleException(Core.DocBundleErrorCode.EMPTY_GENERATION_NAME, Nothing)
            '----------------------'----------------------------------------------------------------------------------------------------------------
            ' Check generation path.
            If String.IsNullOrEmpty(PdmMgr.Instance.GetValue(_View.GenerationPath, _Context.EdmFile, _Context.EdmParentFolder, _Context.FieldConverter, "")) Then Throw New Core.DocBundleException(Core.DocBundleErrorCode.EMPTY_GENERATION_PATH, Nothing)
            '----------------------'----------------------------------------------------------------------------------------------------------------
            If _View.BundleCreationType = Core.BundleCreationType.Normal Then
                ' Check flyleaf path.
                If _View.AddFlyLeaf AndAlso String.IsNullOrEmpty(_View.FlyLeafPath) Then Throw New Core.DocBundleException(Core.DocBundleErrorCode.EMPTY_FLYLEAF, Nothing)
                ' Check watermark text.
                If _View.AddWaterMark Then
                    ' Checked only when the type is Normal and a watermark is enabled; each type
                    ' needs its own input, and any other type value throws NotSupportedException.
                    Select Case _View.WaterMarkType
                        Case Core.WaterMarkType.TEXT
                            If String.IsNullOrEmpty(_View.WaterMarkText) Then Throw New Core.DocBundleException(Core.DocBundleErrorCode.EMPTY_WATERMARK_TEXT, Nothing)
                        Case Core.WaterMarkType.IMAGE
                            If String.IsNullOrEmpty(_View.WaterMarkImagePath) Then Throw New Core.DocBundleException(Core.DocBundleErrorCode.EMPTY_WATERMARK_IMG, Nothing)
                        Case Else
                            Throw New NotSupportedException
                    End Select
                End If
            End If

        End Sub
#End Region
        Public Function GetCvdFileName() As String
            ' Returns the name of the context's current file as the vault holds it, not the name
            ' built from the settings.
            Return _Context.EdmFile.Name
        End Function
        '----------------------------------------------------
        Public Sub DeleteCvdFileIfEmpty()
            ' The file is deleted only when saving is allowed and nothing was ever saved into it,
            ' so a file that received data is kept.
            If Not _Context.NoSave AndAlso Not _Context.SavedAtLeastOnce Then
                _Context.EdmParentFolder.DeleteFile(Nothing, _Context.EdmFileId, True)
            End If
        End Sub
        '----------------------------------------------------

    End Class
End Namespace
