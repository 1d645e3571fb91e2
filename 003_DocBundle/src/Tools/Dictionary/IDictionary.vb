' Contract for string key and string value items held in a vault dictionary. A caller first gets
' an IEdmDictionary5 from CreateEdmDictionary or GetEdmDictionary, then passes that object
' explicitly to every add, get, list, exists, set and delete call.
Imports EPDM.Interop.epdm

Namespace Tools.Dictionary
    Public Interface IDictionary

        Function CreateEdmDictionary() As IEdmDictionary5

        Sub AddItem(edmDictionary As IEdmDictionary5, key As String, value As String)

        Function GetItem(edmDictionary As IEdmDictionary5, key As String) As String

        Function GetItems(edmDictionary As IEdmDictionary5) As List(Of KeyValuePair(Of String, String))

        Function KeyExists(edmDictionary As IEdmDictionary5, key As String) As Boolean

        Function GetEdmDictionary() As IEdmDictionary5

        Sub DeleteItem(edmDictionary As IEdmDictionary5, key As String)

        Sub SetItem(edmDictionary As IEdmDictionary5, key As String, value As String)

    End Interface
End Namespace
