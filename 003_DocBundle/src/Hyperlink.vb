''' <summary>
''' Holds one linked entry: a Syncfusion PDF grid row plus its page number, section name and ids,
''' document name id and relative document path, all set by the constructor and still writable
''' afterwards.
''' </summary>
Public Class Hyperlink
    ''' <summary>
    ''' Several arguments share a type, so callers must keep the positional order: sectionId comes
    ''' before documentNameID and parentSectionId comes last.
    ''' </summary>
    Sub New(row As Syncfusion.Pdf.Grid.PdfGridRow, pageNumber As Integer, sectionName As String, sectionId As Integer, documentNameID As String, relativePathOfGeneratedDocument As String, parentSectionId As Integer)
        Me.Row = row
        Me.PageNumber = pageNumber
        Me.SectionName = sectionName
        Me.SectionId = sectionId
        Me.RelativePathOfGeneratedDocument = relativePathOfGeneratedDocument
        Me.ParentSectionId = parentSectionId
        Me.DocumentNameID = documentNameID
    End Sub
    ''' <summary>
    ''' Keeps a reference to the caller's row object, not a copy.
    ''' </summary>
    Public Property Row As Syncfusion.Pdf.Grid.PdfGridRow

    Public Property PageNumber As Integer

    Public Property SectionName As String

    Public Property DocumentNameID As String
    Public Property SectionId As Integer

    Public Property RelativePathOfGeneratedDocument As String
    Public Property ParentSectionId As Integer
End Class
