' Stand-in for the CAD program's revision table: the members the revision-table task of 011 uses
' beside the others (see DrawingDoc.vb).
Namespace SolidWorks.Interop.sldworks

    Partial Public Class RevisionTableAnnotation

        ''' <summary>The id of the revision on row Row; -1 for a row without revision (the header).</summary>
        Public Function GetIdForRowNumber(Row As Integer) As Integer
            Dim r = Rows().ElementAtOrDefault(Row)
            If r Is Nothing OrElse r.Attribute("id") Is Nothing Then Return -1
            Return CInt(CadDocumentFile.Number(r, "id"))
        End Function
    End Class
End Namespace
