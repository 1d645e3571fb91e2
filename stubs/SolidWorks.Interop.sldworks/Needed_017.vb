' Stand-in for the CAD program: the members the add-in's bill-of-materials form (017) calls beside
' the others (see SldWorks.vb). The stand-in's documents keep no unsaved changes and its calls
' leave no error messages behind.
Namespace SolidWorks.Interop.sldworks

    Partial Public Class SldWorks

        ''' <summary>The messages of the last call: none here. Returns their count.</summary>
        Public Function GetErrorMessages(ByRef Messages As Object, ByRef MessageIDs As Object, ByRef MessageTypes As Object) As Integer
            Messages = Nothing
            MessageIDs = Nothing
            MessageTypes = Nothing
            Return 0
        End Function

        ''' <summary>Closes every open document (none holds unsaved changes).</summary>
        Public Function CloseAllDocuments(IncludeUnsaved As Boolean) As Boolean
            For Each doc In Documents.ToList()
                CloseDoc(doc.GetPathName())
            Next
            Return True
        End Function
    End Class
End Namespace
