' Stand-in for the PDM vault (see README.md, "Stand-ins"): the dictionary members the common
' library calls besides those above: removal of the dictionary.
Namespace EPDM.Interop.epdm

    Partial Public Interface IEdmDictionary5
        Sub RemoveDictionary()
    End Interface

    Partial Friend Class EdmDictionary
        Public Sub RemoveDictionary() Implements IEdmDictionary5.RemoveDictionary
            Dim d As XElement = El
            If d Is Nothing Then Return
            d.Remove()
            _vault.Store.Save()
        End Sub
    End Class

End Namespace
