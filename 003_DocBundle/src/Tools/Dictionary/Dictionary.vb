' Wraps one named string dictionary stored in a PDM vault. A single cached wrapper is kept per
' vault and is rebuilt when a different vault object is passed. CreateEdmDictionary and
' GetEdmDictionary open the same named dictionary with the create flag on or off, and the item
' methods work on the dictionary object they return. Each item method throws ArgumentNullException
' when that object is Nothing.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013

Namespace Tools.Dictionary
    Public Class Dictionary
        Implements IDictionary

        Private _EdmVault As EPDM.Interop.epdm.IEdmVault5
        Private Shared _Dictionary As Dictionary

        Public Shared Function GetDictionary(edmVault As IEdmVault5) As Dictionary
            ' Vaults are compared by reference, so passing another vault object replaces the
            ' cached wrapper.
            If _Dictionary Is Nothing OrElse Not _Dictionary._EdmVault Is edmVault Then _Dictionary = New Dictionary(edmVault)
            Return _Dictionary
        End Function

        Private Sub New(edmVault As IEdmVault5)
            _EdmVault = edmVault
        End Sub

        Public Sub AddItem(edmDictionary As IEdmDictionary5, key As String, value As String) Implements IDictionary.AddItem
            If edmDictionary Is Nothing Then
                Throw New ArgumentNullException()
            End If

            ' Writes through the dictionary's test-and-set call. Unlike SetItem, it does not
            ' require the key to exist already.
            edmDictionary.StringTestAndSetAt(key, value)
        End Sub

        Public Function CreateEdmDictionary() As IEdmDictionary5 Implements IDictionary.CreateEdmDictionary
            Return _EdmVault.GetDictionary("myPDMtools", True)
        End Function

        Public Function GetItems(edmDictionary As IEdmDictionary5) As List(Of KeyValuePair(Of String, String)) Implements IDictionary.GetItems
            If edmDictionary Is Nothing Then
                Throw New ArgumentNullException()
            End If

            Dim list As New List(Of KeyValuePair(Of String, String))
            Dim strKey As String = ""
            Dim strValue As String = ""
            ' The position is advanced by reference on each call and the loop stops once it is
            ' null, so an empty dictionary yields an empty list.
            Dim pos As IEdmPos5 = edmDictionary.StringGetFirstPosition

            While Not pos.IsNull
                edmDictionary.StringGetNextAssoc(pos, strKey, strValue)
                list.Add(New KeyValuePair(Of String, String)(strKey, strValue))
            End While

            Return list
        End Function

        Public Function KeyExists(edmDictionary As IEdmDictionary5, key As String) As Boolean Implements IDictionary.KeyExists
            If edmDictionary Is Nothing Then
                Throw New ArgumentNullException()
            End If

            Dim strValue As String = ""
            ' Only the found flag is returned; the fetched value is discarded.
            Return edmDictionary.StringGetAt(key, strValue)
        End Function

        Public Function GetEdmDictionary() As IEdmDictionary5 Implements IDictionary.GetEdmDictionary
            Return _EdmVault.GetDictionary("myPDMtools", False)
        End Function

        Public Function GetItem(edmDictionary As IEdmDictionary5, key As String) As String Implements IDictionary.GetItem
            If edmDictionary Is Nothing Then
                Throw New ArgumentNullException()
            End If

            Dim strValue As String = ""
            ' The lookup's found flag is ignored, so callers needing to tell a missing key apart
            ' should call KeyExists.
            edmDictionary.StringGetAt(key, strValue)
            Return strValue
        End Function

        Public Sub DeleteItem(edmDictionary As IEdmDictionary5, key As String) Implements IDictionary.DeleteItem
            If edmDictionary Is Nothing Then
                Throw New ArgumentNullException()
            End If

            ' Checking first makes removing an absent key a no-op.
            If KeyExists(edmDictionary, key) Then edmDictionary.StringRemoveAt(key)
        End Sub

        Public Sub SetItem(edmDictionary As IEdmDictionary5, key As String, value As String) Implements IDictionary.SetItem
            If edmDictionary Is Nothing Then
                Throw New ArgumentNullException()
            End If

            ' Only existing keys are updated; absent keys are ignored rather than added, so use
            ' AddItem for new keys.
            If KeyExists(edmDictionary, key) Then edmDictionary.StringSetAt(key, value)
        End Sub

    End Class
End Namespace
