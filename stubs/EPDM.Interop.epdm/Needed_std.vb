' Stand-in for the PDM vault (see README.md, "Stand-ins"): the dictionary members the common
' library calls besides those above, reload from the data file and removal of the dictionary.
Namespace EPDM.Interop.epdm

    Partial Public Interface IEdmDictionary5
        Sub Refresh()
        Sub RemoveDictionary()
    End Interface

    Partial Friend Class EdmDictionary
        Public Sub Refresh() Implements IEdmDictionary5.Refresh
            _vault.Store.ReloadIfChanged()
        End Sub

        Public Sub RemoveDictionary() Implements IEdmDictionary5.RemoveDictionary
            Dim d As XElement = El
            If d Is Nothing Then Return
            d.Remove()
            _vault.Store.Save()
        End Sub
    End Class

End Namespace
