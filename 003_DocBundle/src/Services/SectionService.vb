' Returns a section's child documents, given either the section itself or its id, by calling
' GetDocumentChildren with the shared _Context.
Imports DocBundle.Core.Extension

Namespace Services

    Public Class SectionService
        Inherits Service(Of Core.Section, View.IView)

        Sub New()
        End Sub


        Public Function GetChildren(ByVal section As Core.Section) As List(Of Core.Document)
            ' A null section is rejected here, before GetDocumentChildren is called.
            If section Is Nothing Then
                Throw New ArgumentNullException("section")
            End If
            Return section.GetDocumentChildren(_Context)
        End Function

        ''' <summary>
        ''' Section ids are positive; zero or negative ids are rejected before lookup.
        ''' </summary>
        Public Function GetChildren(ByVal sectionId As Integer) As List(Of Core.Document)
            If sectionId <= 0 Then
                Throw New ArgumentOutOfRangeException("sectionId")
            End If
            ' Looks up the section with GetById, then takes the same path as the overload that
            ' accepts a section.
            Return GetById(sectionId).GetDocumentChildren(_Context)
        End Function

    End Class

End Namespace
