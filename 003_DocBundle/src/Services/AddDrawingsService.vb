' Lets the user add sections and drawing documents to the bundle data held in the shared context,
' then pushes the results back to the view. LoadView fills the section picker, and AddSection
' creates a section, places it among the generated sections and reloads the picker.
' AddParentReferences asks the PDM layer for drawings of the view's reference file. Each one
' passes through AddDocumentIfNotExists, which skips duplicates and calls
' CheckConversionIsPossible before anything is stored.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library.Factory
Imports System.IO
Imports EPDM.Interop.epdm
Imports DocBundle.Core
Imports DocBundle.Core.Extension
Imports DocBundle.Tools.PDM
Imports DocBundle.View

Namespace Services
Public Class AddDrawingsService
    Inherits Service(Of Node, IAddDrawingsView)

    Public Sub New()

    End Sub

    Public Sub New(view As IAddDrawingsView)
        _View = view
    End Sub

    ''' <summary>
    ''' Only user sections are offered; generated ones are hidden. When any remain, the first is
    ''' preselected, so an empty list leaves SectionId untouched.
    ''' </summary>
    Public Sub LoadView()
        _View.Sections = _Context.Data.Sections.
            Where(Function(s) Not s.IsGenerated).
            Select(Function(s) New KeyValuePair(Of Integer, String)(s.Id, s.GetName(_Context, False))).ToList

        If (_View.Sections.Count > 0) Then
            _View.SectionId = _View.Sections.Item(0).Key
        End If
    End Sub

    Public Sub AddSection(sectionName As String)
        If (String.IsNullOrEmpty(sectionName)) Then
            Throw New ArgumentNullException("sectionName")
        End If

        ' The name check is case-insensitive and also covers generated sections, so "Drawings" is
        ' refused when "drawings" exists.
        Dim existSection As Core.Section = _Context.Data.Sections.FirstOrDefault(Function(s) sectionName.ToLower.Equals(s.Name.ToLower))

        If (Not existSection Is Nothing) Then
            Throw New DocBundleException(DocBundleErrorCode.SECTION_NAME_EXIST, Nothing)
        End If

        ' New sections always belong to the first bundle; an empty Bundles list fails here.
        Dim currentBundle As Bundle = _Context.Data.Bundles.Item(0)

        Dim newSection As New Core.Section() With
            {
                .Id = GenerateId(_Context.Data.Sections),
                .Name = sectionName,
                .BundleId = currentBundle.Id
            }

        AddNewSection(newSection)

        ' The picker is reloaded before the new section is selected, because LoadView resets
        ' SectionId to the first entry.
        LoadView()

        _View.SectionId = newSection.Id
        _View.AddedSection = newSection
        _View.Context = _Context
    End Sub

    ''' <summary>
    ''' Relies on generated sections sitting at the end of the list. Both kinds present means insert
    ''' before the last two, neither means append, and exactly one means insert before the last.
    ''' Example: [A, B, G, D] with both kinds gives Count - 2 = 2, so the result is [A, B, New, G,
    ''' D].
    ''' </summary>
    Private Sub AddNewSection(newSection As Core.Section)

        If (_Context.Data.Sections.Exists(Function(s) s.IsGenerated _
            AndAlso Not s.IsAdvancedAddSettings)) Then

            If (_Context.Data.Sections.Exists(Function(s) s.IsGenerated _
                AndAlso s.IsAdvancedAddSettings)) Then

                ' Insert avant section 'Drawings' 
                _Context.Data.Sections.Insert(_Context.Data.Sections.Count - 2, newSection)
                Exit Sub
            End If
        End If

        If (Not _Context.Data.Sections.Exists(Function(s) s.IsGenerated _
            AndAlso Not s.IsAdvancedAddSettings)) Then

            If (Not _Context.Data.Sections.Exists(Function(s) s.IsGenerated _
                AndAlso s.IsAdvancedAddSettings)) Then

                _Context.Data.Sections.Insert(_Context.Data.Sections.Count, newSection)
                Exit Sub
            End If
        End If

        _Context.Data.Sections.Insert(_Context.Data.Sections.Count - 1, newSection)
    End Sub

    Public Sub AddParentReferences()
        Dim drawings As List(Of Object) = PdmMgr.Instance.GetDrawings(_Context.EdmVault,
            _Context.EdmVault.GetObject(EdmObjectType.EdmObject_File, _View.EdmRefId),
            _View.EdmRefParentId,
            "@",
            False,
            False)

        ' With no result, AddedDocuments and the view's context are left as they were.
        If (Not drawings Is Nothing) Then
            _View.AddedDocuments = New List(Of Document)
            Dim addedDoc As Document = Nothing

            For Each model In drawings
                ' Items arrive as Object, so FileId, File and FolderId are resolved late-bound at
                ' run time.
                addedDoc = AddDocumentIfNotExists(model.FileId, model.File, model.FolderId, _View.SectionId)

                If (Not addedDoc Is Nothing) Then
                    _View.AddedDocuments.Add(addedDoc)
                End If
            Next

            _View.Context = _Context
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is already in that section from the same parent folder. The
    ''' same file may still appear in another section or under another folder.
    ''' </summary>
    Private Function AddDocumentIfNotExists(edmFileId As Integer, edmFile As EPDM.Interop.epdm.IEdmFile5, edmParentFolderId As Integer, sectionId As Integer) As Document
        Dim addedDoc As Core.Document = Nothing

        If (Not _Context.Data.Documents.Exists(Function(d) d.EdmId = edmFileId _
            AndAlso d.EdmParentFolderId = edmParentFolderId _
            AndAlso d.SectionId = sectionId)) Then

            edmFile = If(edmFile, Context.EdmVault.GetObject(EdmObjectType.EdmObject_File, edmFileId))

            ' Runs before the document is created, so a failed check throws and nothing is added.
            CheckConversionIsPossible(edmFileId, edmFile, edmParentFolderId, sectionId)

            addedDoc = New Core.Document With {
                .Id = GenerateId(_Context.Data.Documents),
                .EdmId = edmFileId,
                .EdmParentFolderId = edmParentFolderId,
                .SectionId = sectionId
            }

            _Context.Data.Documents.Add(addedDoc)
            ' Expands the target section so the new document is visible.
            addedDoc.GetSection(_Context).Expended = True
        End If

        Return addedDoc
    End Function

    ''' <summary>
    ''' Skipped when the section has no settings. Otherwise the file's local extension must map to a
    ''' format whose possible conversions include the section's export format, or the error names
    ''' the path, the section and the expected extension.
    ''' </summary>
    Private Sub CheckConversionIsPossible(edmFileId As Integer, edmFile As EPDM.Interop.epdm.IEdmFile5, edmParentFolderId As Integer, sectionId As Integer)
        Dim parentSection As Core.Section = _Context.Data.Sections.FirstOrDefault(Function(s) s.Id = sectionId)

        Dim parentSettings As Core.SectionSettings = parentSection.GetSettings(_Context)

        If (Not parentSettings Is Nothing) Then
            Dim parentExpectedFormat As FileExtension = parentSettings.ExportFormat
            Dim documentLocalPath As String = edmFile.GetLocalPath(edmParentFolderId)

            If Not FileExtensionMgr.PossibleConvertion(FileExtensionMgr.GetFormat(Path.GetExtension(documentLocalPath))).Contains(parentExpectedFormat) Then
                Throw New DocBundleException(DocBundleErrorCode.CANNOT_ADD_CONVERT_DOCUMENT_TO_FORMAT, documentLocalPath, parentSection.Name, FileExtensionMgr.GetExtension(parentExpectedFormat))
            End If
        End If
    End Sub
End Class
End Namespace
