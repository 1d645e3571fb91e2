' Stand-in for the PDM vault's users and groups (IEdmUser5..10, IEdmUserGroup5..7), its
' workflows and states (IEdmWorkflow4..6, IEdmState5..6) and its dictionaries (IEdmDictionary5),
' all kept in the vault's data file. A message sent to a user is stored in the data file too.
Namespace EPDM.Interop.epdm

    ''' <summary>What every object kept under an id in the vault's data file shares: its vault and its id.</summary>
    Partial Friend MustInherit Class EdmVaultObject
        Implements IEdmObject5

        Protected ReadOnly _vault As EdmVault5
        Protected ReadOnly _id As Integer

        Protected Sub New(vault As EdmVault5, id As Integer)
            _vault = vault
            _id = id
        End Sub

        Protected ReadOnly Property Store As VaultStore
            Get
                Return _vault.Store
            End Get
        End Property

        ''' <summary>The object's element of the data file, which must be there: else it is not found.</summary>
        Protected Function Found(e As XElement, kind As String) As XElement
            If e Is Nothing Then Throw EdmVault5.NotFound(kind, _id)
            Return e
        End Function

        ''' <summary>True when obj stands for the same entry of the same vault's data file.</summary>
        Protected Function SameEntry(obj As Object) As Boolean
            Dim o As EdmVaultObject = TryCast(obj, EdmVaultObject)
            Return o IsNot Nothing AndAlso o.GetType() Is Me.GetType() AndAlso o._id = _id AndAlso Object.ReferenceEquals(o.Store, Store)
        End Function

        Public ReadOnly Property ID As Integer Implements IEdmObject5.ID
            Get
                Return _id
            End Get
        End Property

        Public MustOverride ReadOnly Property Name As String Implements IEdmObject5.Name

        Public MustOverride ReadOnly Property ObjectType As EdmObjectType Implements IEdmObject5.ObjectType

        Public ReadOnly Property Vault As IEdmVault5 Implements IEdmObject5.Vault
            Get
                Return _vault
            End Get
        End Property
    End Class

    ''' <summary>What every object read from one element of the data file shares.</summary>
    Partial Friend MustInherit Class EdmDataObject
        Inherits EdmVaultObject

        Protected Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Protected MustOverride ReadOnly Property El As XElement

        Public Overrides ReadOnly Property Name As String
            Get
                Dim e As XElement = El
                Return If(e Is Nothing, "", CStr(e.Attribute("name")))
            End Get
        End Property

        Protected Function Attr(name As String) As String
            Dim e As XElement = El
            If e Is Nothing Then Return ""
            Return If(CStr(e.Attribute(name)), "")
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o As EdmDataObject = TryCast(obj, EdmDataObject)
            Return o IsNot Nothing AndAlso o.GetType() Is Me.GetType() AndAlso o._id = _id
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _id
        End Function
    End Class

    Partial Friend Class EdmUser
        Inherits EdmDataObject
        Implements IEdmUser10

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Protected Overrides ReadOnly Property El As XElement
            Get
                Return _vault.Store.UserEl(_id)
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_User
            End Get
        End Property

        Public ReadOnly Property FullName As String Implements IEdmUser5.FullName
            Get
                Return Attr("fullName")
            End Get
        End Property

        Public ReadOnly Property Initials As String Implements IEdmUser5.Initials
            Get
                Return Attr("initials")
            End Get
        End Property

        Public ReadOnly Property Email As String Implements IEdmUser5.Email
            Get
                Return Attr("email")
            End Get
        End Property

        Public ReadOnly Property UserData As String Implements IEdmUser5.UserData
            Get
                Return Attr("data")
            End Get
        End Property

        ''' <summary>Leaves the message in the vault's inbox of this user.</summary>
        Public Sub SendMsg(bsSubject As String, bsMessage As String) Implements IEdmUser5.SendMsg
            _vault.CheckLoggedIn()
            Dim from As XElement = _vault.UserEl
            _vault.Store.Section("messages").Add(New XElement("message", New XAttribute("to", _id), New XAttribute("from", If(from Is Nothing, "", CStr(from.Attribute("name")))),
                                                              New XAttribute("date", DateTime.Now.ToString("s")), New XAttribute("subject", If(bsSubject, "")), If(bsMessage, "")))
            _vault.Store.Save()
        End Sub

        Public Sub GetGroupMemberships(ByRef ppoGroups() As IEdmUserGroup5) Implements IEdmUser5.GetGroupMemberships
            ppoGroups = _vault.Store.Section("groups").Elements("group").
                Where(Function(g) g.Elements("member").Any(Function(m) CInt(m.Attribute("id")) = _id)).
                Select(Function(g) CType(New EdmUserGroup(_vault, CInt(g.Attribute("id"))), IEdmUserGroup5)).ToArray()
        End Sub
    End Class

    Partial Friend Class EdmUserGroup
        Inherits EdmDataObject
        Implements IEdmUserGroup7

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Protected Overrides ReadOnly Property El As XElement
            Get
                Return _vault.Store.GroupEl(_id)
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_UserGroup
            End Get
        End Property

        Public Function GetFirstUserPosition() As IEdmPos5 Implements IEdmUserGroup5.GetFirstUserPosition
            Return EdmPos.ById(El.Elements("member"), Function(id) New EdmUser(_vault, id))
        End Function

        Public Function GetNextUser(poPos As IEdmPos5) As IEdmUser5 Implements IEdmUserGroup5.GetNextUser
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmUser5)
        End Function
    End Class

    Partial Friend Class EdmState
        Inherits EdmDataObject
        Implements IEdmState6

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Protected Overrides ReadOnly Property El As XElement
            Get
                Return _vault.Store.StateEl(_id)
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_State
            End Get
        End Property

        Public ReadOnly Property WorkflowID As Integer Implements IEdmState6.WorkflowID
            Get
                Dim e As XElement = El
                Return If(e Is Nothing, 0, CInt(e.Parent.Attribute("id")))
            End Get
        End Property
    End Class

    Partial Friend Class EdmWorkflow
        Inherits EdmDataObject
        Implements IEdmWorkflow6

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Protected Overrides ReadOnly Property El As XElement
            Get
                Return Store.ElById("workflows", "workflow", _id)
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_Workflow
            End Get
        End Property

        Public Function GetFirstStatePosition() As IEdmPos5 Implements IEdmWorkflow6.GetFirstStatePosition
            Return EdmPos.ById(El.Elements("state"), Function(id) New EdmState(_vault, id))
        End Function

        Public Function GetNextState(poPos As IEdmPos5) As IEdmState5 Implements IEdmWorkflow6.GetNextState
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmState5)
        End Function
    End Class

    ''' <summary>A named list of string pairs that the add-ins keep their settings in.</summary>
    Partial Friend Class EdmDictionary
        Inherits EdmDataObject
        Implements IEdmDictionary5

        Public Sub New(vault As EdmVault5, id As Integer)
            MyBase.New(vault, id)
        End Sub

        Protected Overrides ReadOnly Property El As XElement
            Get
                _vault.Store.ReloadIfChanged()
                Return Store.ElById("dictionaries", "dictionary", _id)
            End Get
        End Property

        Public Overrides ReadOnly Property ObjectType As EdmObjectType
            Get
                Return EdmObjectType.EdmObject_Dictionary
            End Get
        End Property

        Private Function Entry(dict As XElement, key As String) As XElement
            Return dict.Elements("entry").FirstOrDefault(Function(x) CStr(x.Attribute("key")) = key)
        End Function

        Public Function StringGetAt(bsKey As String, <Out> ByRef pbsRetValue As String) As Boolean Implements IEdmDictionary5.StringGetAt
            Dim x As XElement = Entry(El, bsKey)
            pbsRetValue = If(x Is Nothing, "", x.Value)
            Return x IsNot Nothing
        End Function

        Public Sub StringSetAt(bsKey As String, bsValue As String) Implements IEdmDictionary5.StringSetAt
            Dim d As XElement = El
            Dim x As XElement = Entry(d, bsKey)
            If x Is Nothing Then
                x = New XElement("entry", New XAttribute("key", bsKey))
                d.Add(x)
            End If
            x.Value = If(bsValue, "")
            _vault.Store.Save()
        End Sub

        ''' <summary>Sets the value only when the key is not there yet; True when it was set.</summary>
        Public Function StringTestAndSetAt(bsKey As String, bsValue As String) As Boolean Implements IEdmDictionary5.StringTestAndSetAt
            If Entry(El, bsKey) IsNot Nothing Then Return False
            StringSetAt(bsKey, bsValue)
            Return True
        End Function

        Public Sub StringRemoveAt(bsKey As String) Implements IEdmDictionary5.StringRemoveAt
            Dim x As XElement = Entry(El, bsKey)
            If x IsNot Nothing Then
                x.Remove()
                _vault.Store.Save()
            End If
        End Sub

        Public Function StringGetFirstPosition() As IEdmPos5 Implements IEdmDictionary5.StringGetFirstPosition
            Return New EdmPos(El.Elements("entry").Select(Function(x) CObj(New KeyValuePair(Of String, String)(CStr(x.Attribute("key")), x.Value))))
        End Function

        ''' <summary>Reads the dictionary again from the data file, as another process may have changed it.</summary>
        Public Sub Refresh() Implements IEdmDictionary5.Refresh
            _vault.Store.ReloadIfChanged()
        End Sub

        ''' <summary>Removes the dictionary and all its entries from the vault.</summary>
        Public Sub RemoveDictionary() Implements IEdmDictionary5.RemoveDictionary
            Dim d As XElement = El
            If d Is Nothing Then Return
            d.Remove()
            _vault.Store.Save()
        End Sub

        Public Sub StringGetNextAssoc(poPos As IEdmPos5, ByRef pbsKey As String, ByRef pbsValue As String) Implements IEdmDictionary5.StringGetNextAssoc
            Dim kv As KeyValuePair(Of String, String) = CType(CType(poPos, EdmPos).NextItem(), KeyValuePair(Of String, String))
            pbsKey = kv.Key
            pbsValue = kv.Value
        End Sub
    End Class

End Namespace
