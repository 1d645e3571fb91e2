' Binds one string entry of a named vault dictionary to a typed value. The constructor opens the
' dictionary, creating it if it is missing, then reads the entry's text and turns it into
' SerializedItemValue through SerializerMgr. Callers change that property and then call
' SaveChanges, which writes the value back as XML under the same key. Nothing is written to the
' vault until SaveChanges runs.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.PDMMessage.Common.Data.Serializer

Namespace PDMMessage.Common.Data.Context
    Public Class PDMDictionaryItemContext(Of SerilizedType)
        Inherits DataContext
        Private _SerializedItemValue As SerilizedType
        Public Property SerializedItemValue() As SerilizedType
            Get
                Return _SerializedItemValue
            End Get

            Set(ByVal Value As SerilizedType)
                _SerializedItemValue = Value
            End Set
        End Property

        Private _ItemKey As String
        Public ReadOnly Property ItemKey() As String
            Get
                Return _ItemKey
            End Get
        End Property

        Private _DictionaryName As String
        Public ReadOnly Property DictionaryName() As String
            Get
                Return _DictionaryName
            End Get
        End Property

        Private _Vault As IEdmVault5
        Public ReadOnly Property Vault() As IEdmVault5
            Get
                Return _Vault
            End Get
        End Property

        Private _Dictionary As IEdmDictionary5
        Public ReadOnly Property Dictionary() As IEdmDictionary5
            Get
                Return _Dictionary
            End Get
        End Property


        ''' <summary>
        ''' The order matters: _Dictionary and _ItemKey must both be set before GetValue runs,
        ''' because GetValue reads through them.
        ''' </summary>
        Public Sub New(ByVal vault As IEdmVault5, ByVal dictionaryName As String, ByVal itemKey As String)
            _Vault = vault
            _DictionaryName = dictionaryName
            _Dictionary = GetOrCreateDictionary()
            _ItemKey = itemKey
            _SerializedItemValue = GetValue()
        End Sub

        Private Function GetOrCreateDictionary() As IEdmDictionary5
            ' The True argument asks the vault to create the dictionary when none exists under
            ' this name.
            Return _Vault.GetDictionary(_DictionaryName, True)
        End Function


        Private Function GetValue() As SerilizedType
            ' If the entry holds no text, DeserializeFromString returns Nothing, so a new or unset
            ' key yields the type's default value.
            Dim stValue As String = ""
            _Dictionary.StringGetAt(_ItemKey, stValue)

            Dim mgr = New SerializerMgr(Of SerilizedType)
            Return mgr.DeserializeFromString(stValue)
        End Function

        Public Sub SaveChanges()
            Dim mgr = New SerializerMgr(Of SerilizedType)
            ' This writes with XmlSerializer, the same serializer GetValue uses to read, so the
            ' stored text round-trips.
            Dim stValue As String = mgr.SerializeAsXmlToString(_SerializedItemValue)
            _Dictionary.StringSetAt(_ItemKey, stValue)
        End Sub

    End Class
End Namespace
