' Stand-in for the PDM vault (see README.md, "Stand-ins"): the members the import/export
' program (002) calls besides those above.
Namespace EPDM.Interop.epdm

    Partial Public Interface IEdmReference5
        ReadOnly Property Name As String
    End Interface

    Partial Friend Class EdmReference
        ''' <summary>The file name of the reference.</summary>
        Public ReadOnly Property Name As String Implements IEdmReference5.Name
            Get
                Return IO.Path.GetFileName(FoundPath)
            End Get
        End Property
    End Class

    Partial Public Structure EdmRevCounter
        Public mbsComponentName As String
    End Structure

    Partial Public Interface IEdmVault5
        Sub RefreshFolder(bsFolderPath As String)
    End Interface

    Partial Public Class EdmVault5
        ''' <summary>The stand-in reads its data file on each call: there is no list to refresh.</summary>
        Public Sub RefreshFolder(bsFolderPath As String) Implements IEdmVault5.RefreshFolder
        End Sub
    End Class

End Namespace
