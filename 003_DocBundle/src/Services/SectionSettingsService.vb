' Supplies section settings to the settings view. It resolves the settings that apply to a
' section, falling back to a copy of the parent section's settings. It limits the offered export
' formats to those every document in the section can be converted to. UpdateViewFromContext
' adjusts view options to the first bundle's creation type after the base update has run. A nested
' comparer orders the formats by extension text, and CheckAutoGroupingIsPossible guards the
' auto-grouping choice.
Imports DocBundle.Core.Extension

Namespace Services

    Public Class SectionSettingsService
        Inherits Service(Of Core.SectionSettings, View.ISectionSettingsView)

        Sub New()
        End Sub

        Sub New(ByVal view As View.ISectionSettingsView)
            _View = view
        End Sub

        Public Overrides Sub UpdateViewFromContext(entity As Core.SectionSettings)
            ' The base update runs first, so the adjustments below override whatever it wrote to
            ' the view.
            MyBase.UpdateViewFromContext(entity)
            Dim settings = _Context.Data.Bundles(0).GetSettings(_Context)
            _View.BundleCreationType = settings.BundleCreationType
            ' A NONE creation type is not kept together with the retrieve-source mode, so the view
            ' is moved to generating files.
            If settings.BundleCreationType = Core.BundleCreationType.NONE AndAlso _View.ObtainFilesMode = Core.ObtainFilesMode.RETRIEVE_SOURCE_FILES Then
                _View.ObtainFilesMode = Core.ObtainFilesMode.GENERATE_FILES
            End If
            _View.ShowSldworkPart = settings.BundleCreationType = Core.BundleCreationType.FOLDER
        End Sub

        Public Function GetBySectionId(ByVal sectionId As Integer) As Core.SectionSettings
            Dim sectionSettings As Core.SectionSettings = Nothing
            ' Ids of zero or below, and a missing or empty settings list, give Nothing.
            If sectionId <= 0 Then Return sectionSettings
            Dim list = GetAll()
            If Not list Is Nothing AndAlso list.Count > 0 Then
                sectionSettings = list.FirstOrDefault(Function(ss) ss.SectionId = sectionId)
                ' A section without settings of its own resolves its parent's settings
                ' recursively, so a grandparent can supply them. The result is cloned, which
                ' leaves the stored parent entry unchanged, and its Id is reset to 0. For example,
                ' section 7 with parent 3, whose settings have Id 12, yields a copy with Id 0 and
                ' SectionId 7.
                If sectionSettings Is Nothing Then
                    Dim section = Context.Data.Sections.FirstOrDefault(Function(s) s.Id = sectionId)
                    If section.ParentSectionId > 0 Then
                        sectionSettings = GetBySectionId(section.ParentSectionId)
                        sectionSettings = sectionSettings?.Clone
                        If Not sectionSettings Is Nothing Then
                            sectionSettings.Id = 0
                        End If
                    End If
                End If
                If Not sectionSettings Is Nothing Then
                    sectionSettings.SectionId = sectionId
                End If
            End If
            Return sectionSettings
        End Function

        Public Sub LoadView(ByVal sectionId As Integer)
            _View.ExportFormats = LoadFileExtension(sectionId)
        End Sub


        Private Function LoadFileExtension(ByVal sectionId As Integer) As List(Of Core.FileExtension)
            Dim documents As List(Of Core.Document) = Nothing
            ' GetAllDocuments fills documents through its third argument. If it leaves Nothing
            ' there, every format is offered.
            SectionExtension.GetAllDocuments(_Context.Data.Sections.FirstOrDefault(Function(s) s.Id = sectionId), _Context, documents)
            Dim fileExtensions As List(Of Core.FileExtension) = Nothing
            If documents Is Nothing Then
                fileExtensions = New List(Of Core.FileExtension)([Enum].GetValues(GetType(Core.FileExtension)))
            Else
                For Each document In documents

                    ' A document whose format cannot be resolved is skipped and does not narrow
                    ' the list. If every document fails, the fallback below offers all formats.
                    Try
                        Dim docFormat = Core.Extension.FileExtensionMgr.GetFormat(IO.Path.GetExtension(document.GetPath(_Context)))
                        If fileExtensions Is Nothing Then
                            fileExtensions = Core.Extension.FileExtensionMgr.PossibleConvertion(docFormat)
                        Else
                            ' Keeps only the formats every document can reach: conversions {a, b}
                            ' followed by {a, c} leave a.
                            fileExtensions = Intersection(fileExtensions, Core.Extension.FileExtensionMgr.PossibleConvertion(docFormat))
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If
            'Loads all the extensions
            If fileExtensions Is Nothing Then
                fileExtensions = New List(Of Core.FileExtension)([Enum].GetValues(GetType(Core.FileExtension)))
            End If


            ' Intersection returns each common item once per input list, so Distinct is needed
            ' here to leave one copy.
            fileExtensions = fileExtensions.Distinct.ToList
            Dim fileExtensionComparer As New FileExtensionComparer()
            fileExtensions.Sort(fileExtensionComparer)
            Return fileExtensions
        End Function


        Private Class FileExtensionComparer
            Implements IComparer(Of Core.FileExtension)

            Function Compare(x As Core.FileExtension, y As Core.FileExtension) As Integer Implements IComparer(Of Core.FileExtension).Compare
                ' Compares the extension strings ordinally, which is case-sensitive and
                ' culture-independent, so uppercase letters sort before lowercase ones.
                Return String.Compare(Core.Extension.FileExtensionMgr.GetExtension(x), Core.Extension.FileExtensionMgr.GetExtension(y), StringComparison.Ordinal)
            End Function
        End Class


        Private Function Intersection(Of T)(ByVal items1 As List(Of T), ByVal items2 As List(Of T)) As List(Of T)
            Dim result As New List(Of T)
            For Each item In items1
                If items2.Contains(item) Then
                    result.Add(item)
                End If
            Next
            For Each item In items2
                If items1.Contains(item) Then
                    result.Add(item)
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' Throws when the selected section has any child returned by
        ''' GetNotAutoGroupingSectionChildren, which refuses auto-grouping for sections that already
        ''' hold such children.
        ''' </summary>
        Public Sub CheckAutoGroupingIsPossible()
            Dim sectionId As Integer = _View.SectionId
            Dim autoGroupingSel = _Context.Data.Sections.FirstOrDefault(Function(s) s.Id = sectionId)
            If autoGroupingSel.GetNotAutoGroupingSectionChildren(_Context).Any Then
                Throw New Core.DocBundleException(Core.DocBundleErrorCode.CannotAutoGroupingSectionWithSubFolders)
            End If
        End Sub

    End Class

End Namespace
