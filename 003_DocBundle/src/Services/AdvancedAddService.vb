' Keeps a list of add conditions tied to a reference file and folder in a PDM vault, and moves it
' between a view, the shared context data and saved favorites. UpdateViewFromContext fills the
' view from stored settings: it resolves file and folder ids through the vault, prunes unlinked
' conditions and links the rest to non-generated sections by name. UpdateContextFromView writes
' the view's conditions back over those owned by the saved settings id. Adding, updating and
' deleting work on the view's list and then push it back, so the validate command follows whether
' any conditions exist. Favorites store each condition with its section and section settings, and
' loading them recreates missing sections before re-adding the conditions with fresh ids.
Imports EPDM.Interop.epdm
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.View
Imports DocBundle.Tools.PDM

Namespace Services
    Public Class AdvancedAddService
        Inherits FavoriteService(Of AdvancedAddSettings, IAdvancedAddView, List(Of FavoriteItem))
        Implements IHelpService

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Every other member reads and writes the view passed in here.
        ''' </summary>
        Public Sub New(view As IAdvancedAddView)
            _View = view
        End Sub

        Public Overrides Sub UpdateViewFromContext(advancedAddSettings As AdvancedAddSettings)
            MyBase.UpdateViewFromContext(advancedAddSettings)

            ' The vault is queried only when both ids are positive. A failure while resolving the
            ' path or the configurations is caught, so the folder and condition steps below still
            ' run.
            If (advancedAddSettings.RefFileId > 0 _
                    AndAlso advancedAddSettings.RefFolderId > 0) Then

                Try
                    _View.RefFilePath = advancedAddSettings.GetAsmPath(_Context)

                    SetConfigurations(advancedAddSettings.RefFileId)
                Catch ex As Exception

                End Try
            End If

            ' The folder is resolved separately, so its path can be shown even when no reference
            ' file is set.
            If (advancedAddSettings.FolderId > 0) Then
                Try
                    Dim edmFolder As EPDM.Interop.epdm.IEdmFolder5 = _Context.EdmVault.GetObject(EdmObjectType.EdmObject_Folder, advancedAddSettings.FolderId)

                    _View.RefFolderPath = edmFolder.LocalPath
                Catch ex As Exception

                End Try
            End If

            ' This runs before the conditions are read, so entries with no section and no favorite
            ' item are already gone from the context data. Linking could not match such entries by
            ' name.
            ClearInvalidConditions()

            Dim conditions As List(Of Condition) = advancedAddSettings.GetConditions(_Context)

            LinkConditionsToSections(conditions)

            UpdateConditionsView(conditions)
        End Sub

        Private Sub UpdateConditionsView(conditions As List(Of Condition))
            _View.Conditions(_Context) = conditions
            ' The validate command is enabled only when at least one condition exists. A Nothing
            ' or empty list disables it.
            _View.CanExecuteVaidateCmd = Not conditions Is Nothing AndAlso conditions.Count > 0
        End Sub

        Private Sub ClearInvalidConditions()
            ' A condition survives if it has either a positive SectionId or a favorite item. Only
            ' entries lacking both are removed.
            _Context.Data.Conditions.RemoveAll(Function(c) c.SectionId <= 0 AndAlso c.FavoriteItem Is Nothing)
        End Sub

        Private Sub LinkConditionsToSections(conditions As List(Of Condition))
            If (Not conditions Is Nothing) Then
                Dim currentsection As Section = Nothing

                ' Only unlinked conditions are matched. Each one takes the first non-generated
                ' section whose name equals its favorite item's section name. When there is no
                ' match, SectionId is left as it was.
                For Each condition In conditions.Where(Function(c) c.SectionId <= 0)
                    currentsection = _Context.Data.Sections.FirstOrDefault(Function(s) Not s.IsGenerated AndAlso s.Name = condition.FavoriteItem.Section.Name)

                    If Not currentsection Is Nothing Then
                        condition.SectionId = currentsection.Id
                    End If
                Next
            End If
        End Sub

        Public Overrides Function UpdateContextFromView() As Integer
            Dim currentAdvancedAddId As Integer = MyBase.UpdateContextFromView()

            ' This replaces rather than merges. For example, if the context holds conditions 1 and
            ' 2 for settings 5 and the view holds only 1, afterwards the context holds just the
            ' view's condition 1 for settings 5.
            _Context.Data.Conditions.RemoveAll(Function(c) c.AdvancedAddSettingsId = currentAdvancedAddId)
            _Context.Data.Conditions.AddRange(_View.Conditions(_Context))

            Return currentAdvancedAddId
        End Function

        Public Function GetAdvancedAdd(advancedAddId As Integer) As AdvancedAddSettings
            Dim allAdAdds As List(Of AdvancedAddSettings) = GetAll()

            If (Not allAdAdds Is Nothing AndAlso allAdAdds.Count > 0) Then

                ' A positive id finds that exact settings entry. Zero or a negative id returns the
                ' first settings entry with no bundle (BundleId <= 0). Either lookup yields
                ' Nothing when nothing matches.
                If (advancedAddId > 0) Then
                    Return allAdAdds.FirstOrDefault(Function(aas) aas.Id = advancedAddId)
                Else
                    Return allAdAdds.FirstOrDefault(Function(aas) aas.BundleId <= 0)
                End If
            Else
                Return Nothing
            End If
        End Function

        Public Sub AddOrUpdateCondition(condition As Condition)
            Dim conditions As List(Of Condition) = _View.Conditions(_Context)

            ' The condition takes the add path when the list is Nothing, is empty, or has no entry
            ' with the same Id. A condition reset to Id 0 by CleanCondition is therefore added
            ' whenever no listed condition has Id 0.
            If (conditions Is Nothing OrElse conditions.Count <= 0 OrElse conditions.FirstOrDefault(Function(c) c.Id = condition.Id) Is Nothing) Then
                AddCondition(condition, conditions)
            Else
                UpdateCondition(condition, conditions)
            End If

            ' AddCondition takes the list ByRef, so a list it creates from Nothing is the one
            ' pushed to the view here.
            UpdateConditionsView(conditions)
        End Sub


        Private Sub AddCondition(condition As Condition, ByRef conditions As List(Of Condition))
            If (conditions Is Nothing) Then
                conditions = New List(Of Condition)
            End If

            ' The new id is generated from the current list before the condition joins it.
            condition.Id = GenerateId(conditions)
            conditions.Add(condition)
        End Sub

        Private Sub UpdateCondition(newCondition As Condition, ByRef conditions As List(Of Condition))
            Dim existingIndex As Integer = conditions.FindIndex(Function(c) c.Id = newCondition.Id)

            ' Removing and inserting at the same index keeps the list order. The caller has
            ' already checked that the Id exists, so the index is found.
            conditions.RemoveAt(existingIndex)
            conditions.Insert(existingIndex, newCondition)
        End Sub

        Public Sub DeleteCondition(conditionId As Integer)
            Dim conditions As List(Of Condition) = _View.Conditions(_Context)
            ' An unknown id changes nothing and leaves the view unrefreshed.
            Dim existingCondition As Condition = conditions.FirstOrDefault(Function(c) c.Id = conditionId)

            If (Not existingCondition Is Nothing) Then
                conditions.Remove(existingCondition)

                UpdateConditionsView(conditions)
            End If
        End Sub

        Public Sub AddAsmFile(edmStrLst As EPDM.Interop.epdm.EdmStrLst5)
            ' Only the first string in the list is used.
            Dim asmFilePath As String = PdmMgr.Instance.GetValues(edmStrLst).Item(0)

            AddAsmFile(asmFilePath)
        End Sub

        Public Sub AddAsmFile(path As String)
            Dim edmFolder As EPDM.Interop.epdm.IEdmFolder5
            ' GetFileFromPath fills edmFolder through its out parameter, and that folder supplies
            ' RefFolderId below.
            Dim edmFile As EPDM.Interop.epdm.IEdmFile5 = _Context.EdmVault.GetFileFromPath(path, edmFolder)

            _Shared.LastFolderSelect = IO.Path.GetDirectoryName(path)

            _View.AnalyseMode = AnalyseMode.FILE

            _View.RefFileId = edmFile.ID
            _View.RefFolderId = edmFolder.ID

            _View.RefFilePath = path
            ' This stores the vault-relative path. For example, root C:\Vault and path
            ' C:\Vault\A\b.sldasm give \A\b.sldasm.
            _View.LastSavedPath = path.Replace(_Context.EdmVault.RootFolderPath, "")

            SetConfigurations(edmFile)
        End Sub

        Public Sub AddAsmFile(file As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile)
            Dim path As String = file.FullPath

            _Shared.LastFolderSelect = IO.Path.GetDirectoryName(path)

            _View.AnalyseMode = AnalyseMode.FILE

            _View.RefFileId = file.File.ID
            _View.RefFolderId = file.ParentFolder.ID

            _View.RefFilePath = path
            _View.LastSavedPath = path.Replace(_Context.EdmVault.RootFolderPath, "")

            SetConfigurations(file.File)
        End Sub

        Public Sub AddFile(file As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile)
            Dim path As String = file.FullPath

            _Shared.LastFolderSelect = IO.Path.GetDirectoryName(path)

            ' This matches AddAsmFile except that it sets the analyse mode to
            ' FILEWITHOUTDEPENDENCIES.
            _View.AnalyseMode = AnalyseMode.FILEWITHOUTDEPENDENCIES

            _View.RefFileId = file.File.ID
            _View.RefFolderId = file.ParentFolder.ID

            _View.RefFilePath = path
            _View.LastSavedPath = path.Replace(_Context.EdmVault.RootFolderPath, "")

            SetConfigurations(file.File)
        End Sub

        Private Sub SetConfigurations(edmFile As EPDM.Interop.epdm.IEdmFile5)
            Dim configs As List(Of String) = PdmMgr.Instance.GetConfigurations(edmFile)
            _View.Configurations = configs

            Dim currentAdvanced As AdvancedAddSettings = GetAdvancedAdd(_View.Id)
            ' The default is the second configuration when there are several and the first when
            ' there is one. For example, three configurations give index 1. At least one
            ' configuration must exist.
            Dim localConfig As String = If(_View.Configurations.Count > 1, _View.Configurations.Item(1), _View.Configurations.Item(0))

            ' A non-empty ConfigName saved on the current settings takes precedence over the
            ' default.
            _View.ConfigName = If(Not currentAdvanced Is Nothing AndAlso Not String.IsNullOrEmpty(currentAdvanced.ConfigName),
                                               currentAdvanced.ConfigName,
                                               localConfig)
        End Sub

        Private Sub SetConfigurations(edmFileId As Integer)
            Dim edmFile As EPDM.Interop.epdm.IEdmObject5 = _Context.EdmVault.GetObject(EdmObjectType.EdmObject_File, edmFileId)
            SetConfigurations(edmFile)
        End Sub

        Public Overrides ReadOnly Property StartFavoriteName As String
            Get
                Return "DOCBUNDLE_CONDITIONS_"
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectToSerialize As List(Of FavoriteItem)
            Get
                Dim favoriteItems As New List(Of FavoriteItem)
                Dim currentSection As Section = Nothing

                ' Each view condition is paired with its section and that section's settings.
                ' AddConditions reads these three back when loading.
                For Each condition In _View.Conditions(_Context)
                    currentSection = condition.GetSection(_Context)

                    favoriteItems.Add(New FavoriteItem With {
                        .Condition = condition,
                        .Section = currentSection,
                        .SectionSettings = currentSection.GetSettings(_Context)
                    })
                Next

                Return favoriteItems
            End Get
        End Property

        Public Overrides Sub AddFavorite()
            Dim data As List(Of FavoriteItem) = GetSerializedData()

            If (Not data Is Nothing) Then
                AddConditions(data)
            End If
        End Sub

        Private Sub AddConditions(data As List(Of FavoriteItem))
            For Each serializedItem In data
                ' An existing non-generated section with the same name is reused. Otherwise the
                ' serialized section and its settings are added under one new id, so both share
                ' the same Id.
                Dim addSection As Section = _Context.Data.Sections.FirstOrDefault(Function(s) Not s.IsGenerated AndAlso s.Name = serializedItem.Section.Name)

                If (addSection Is Nothing) Then
                    Dim newSectionId As Integer = GenerateId(_Context.Data.Sections)

                    serializedItem.Section.Id = newSectionId
                    serializedItem.SectionSettings.Id = newSectionId

                    _Context.Data.Sections.Add(serializedItem.Section)
                    _Context.Data.SectionSettings.Add(serializedItem.SectionSettings)

                    ' This lookup finds the section that was just added, by its name.
                    addSection = _Context.Data.Sections.FirstOrDefault(Function(s) Not s.IsGenerated AndAlso s.Name = serializedItem.Section.Name)
                    GenerateId(_Context.Data.Sections)
                End If

                Dim loadedCondition As Condition = serializedItem.Condition
                ' The condition is relinked to the local section and keeps its favorite item.
                ' CleanCondition then resets its Id, so AddOrUpdateCondition adds it with a newly
                ' generated id.
                loadedCondition.SectionId = addSection.Id
                loadedCondition.FavoriteItem = serializedItem
                CleanCondition(loadedCondition)

                AddOrUpdateCondition(loadedCondition)
            Next
        End Sub

        Public Overrides Sub OverWriteFavorite()
            Dim data As List(Of FavoriteItem) = GetSerializedData()

            If (Not data Is Nothing) Then
                ' The view's list is cleared first, so the favorite replaces the current
                ' conditions instead of merging with them.
                _View.Conditions(_Context).Clear()
                AddConditions(data)
            End If
        End Sub

        Private Sub CleanCondition(condition As Condition)
            Dim currentAdvanced As AdvancedAddSettings = GetAdvancedAdd(_View.Id)

            ' The owner is the saved settings id when a settings entry is found, and the view's Id
            ' otherwise.
            condition.AdvancedAddSettingsId = If(currentAdvanced Is Nothing, _View.Id, currentAdvanced.Id)
            condition.Id = 0
        End Sub

        Public Overrides Sub LoadFavorite()
            Dim currentConditions As List(Of Condition) = _View.Conditions(_Context)

            ' Loading is refused with PARAMS_EXIST while the view already has conditions.
            ' OverWriteFavorite is the path that replaces them.
            If (currentConditions.Count > 0) Then
                Throw New DocBundleException(DocBundleErrorCode.PARAMS_EXIST, Nothing)
            End If

            AddFavorite()
        End Sub

        Public Sub ShowHelp() Implements IHelpService.ShowHelp
        End Sub

        Public Sub UpdateFolderView(folderPath As String)
            _View.RefFolderPath = folderPath

            Dim edmFolder As EPDM.Interop.epdm.IEdmFolder5 = _Context.EdmVault.GetFolderFromPath(folderPath)

            ' The folder id comes from a vault lookup of the path that was just shown in the view.
            _View.FolderId = edmFolder.ID
        End Sub
    End Class
End Namespace
