' Describes, as a serializable object graph, a list of named property groups, each with its own
' condition settings (a property name, a comparison choice and a value) and a list of actions.
' Each action carries a Type from enmTypeProperty plus one settable field per kind of payload: a
' counter, a custom field, two variable selections (UpperChar and UpdateVarWithFolder), a
' character replacement, an SQL query or a child update. The enums supply the fixed choices. Their
' members take default integer values from 0 in declaration order, so saved data depends on that
' order. The classes only store values; none of them evaluates a condition or runs an action.
Namespace TaskProperties
<Serializable()>
Class TaskPropertiesConfigData

    ''' <summary>
    ''' Starts as Nothing because the class has no constructor, so the list exists only once a
    ''' caller assigns one through TaskPropertiesGroupList.
    ''' </summary>
    Private _TaskPropertiesGroupList As List(Of clTaskPropertiesGroup)
    ''' <summary>
    ''' Chooses when a group applies; Always is member 0, which is also the value any unset field of
    ''' this type holds.
    ''' </summary>
    Public Enum enmGroupCondition
        Always
        VarValue
        SysVarValue
    End Enum

    ''' <summary>
    ''' Eight choices for a group's Condition, with Equale as 0. Inserting or reordering members
    ''' shifts the integer behind every later member, so saved configurations would read back as a
    ''' different choice.
    ''' </summary>
    Public Enum enmTypeEgality
        Equale
        Different
        SupOuEgale
        InfOuEgale
        SupA
        InfA
        Contient
        NeContientPas
    End Enum

    ''' <summary>
    ''' Nine action kinds against seven payload fields in clProperties. Group and FolderCustomField
    ''' have no field named after them, and ForceUpper is stored in the field called UpperChar.
    ''' </summary>
    Public Enum enmTypeProperty
        Group
        Counter
        CustomField
        ForceUpper
        UpdateVarWithFolder
        ReplaceChar
        SQLQuery
        UpdateChilds
        FolderCustomField
    End Enum

    ''' <summary>
    ''' Used by clVariableInfo and clReplaceChar, where All is 0 and Defined is 1; the accompanying
    ''' ListVariable string is stored whichever value is chosen.
    ''' </summary>
    Public Enum enmVariable
        All
        Defined
    End Enum

    ''' <summary>
    ''' Provider kind kept in clSQLQuery.TypeSQL; OleDB is 0, so it is what an unset field of this
    ''' type holds.
    ''' </summary>
    Public Enum enmTypeSQL
        OleDB
        ODBC
    End Enum

    ''' <summary>
    ''' Type of clProperties.ConfigOption; because clProperties has no constructor, a new instance
    ''' starts at All (0).
    ''' </summary>
    Public Enum enmConfig
        All
        FirstToAll
    End Enum

    ''' <summary>
    ''' Hands out the live list, not a copy, so a caller that adds or removes groups changes this
    ''' object directly.
    ''' </summary>
    Public Property TaskPropertiesGroupList() As List(Of clTaskPropertiesGroup)
        Get
            Return _TaskPropertiesGroupList
        End Get
        Set(ByVal value As List(Of clTaskPropertiesGroup))
            _TaskPropertiesGroupList = value
        End Set
    End Property

    ''' <summary>
    ''' One named group: its own condition settings (GroupCondition, PropertyName, Condition, Value)
    ''' and the actions in lstProperties. Declaring a parameterised constructor removes the implicit
    ''' parameterless one, so code must supply all six values to create a group.
    ''' </summary>
    <Serializable()>
    Friend Class clTaskPropertiesGroup
        Private _Name As String
        Private _GroupCondition As enmGroupCondition
        Private _PropertyName As String
        Private _Condition As enmTypeEgality
        Private _Value As String
        Private _lstProperties As List(Of clProperties)

        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Public Property GroupCondition() As enmGroupCondition
            Get
                Return _GroupCondition
            End Get
            Set(ByVal value As enmGroupCondition)
                _GroupCondition = value
            End Set
        End Property

        Public Property PropertyName() As String
            Get
                Return _PropertyName
            End Get
            Set(ByVal value As String)
                _PropertyName = value
            End Set
        End Property

        Public Property Condition() As enmTypeEgality
            Get
                Return _Condition
            End Get
            Set(ByVal value As enmTypeEgality)
                _Condition = value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return _Value
            End Get
            Set(ByVal value As String)
                _Value = value
            End Set
        End Property

        Public Property lstProperties() As List(Of clProperties)
            Get
                Return _lstProperties
            End Get
            Set(ByVal value As List(Of clProperties))
                _lstProperties = value
            End Set
        End Property

        ''' <summary>
        ''' Assigns through the properties in parameter order. lstProp is stored as the caller's
        ''' reference, so later edits to that list show up in the group, and Nothing is accepted
        ''' without any check.
        ''' </summary>
        Public Sub New(stNameGroup As String, enProcessGroup As enmGroupCondition, stProperty As String, enTypeEgality As enmTypeEgality, stValue As String, lstProp As List(Of clProperties))
            Name = stNameGroup
            GroupCondition = enProcessGroup
            PropertyName = stProperty
            Condition = enTypeEgality
            Value = stValue
            lstProperties = lstProp

        End Sub
    End Class

    ''' <summary>
    ''' One action inside a group. With no constructor of its own, New yields Type = Group (0),
    ''' ConfigOption = All (0) and every payload field Nothing. Callers set Type and the matching
    ''' payload field separately, and the class does not check that the two agree.
    ''' </summary>
    <Serializable()>
    Friend Class clProperties
        Private _Type As enmTypeProperty
        Private _Counter As clCounter
        Private _CustomField As clCustomFiled
        ''' <summary>
        ''' UpperChar and UpdateVarWithFolder share the clVariableInfo shape (All or Defined plus a
        ''' variable list), so one class serves two action kinds.
        ''' </summary>
        Private _UpperChar As clVariableInfo
        Private _UpdateVarWithFolder As clVariableInfo
        Private _ReplaceChar As clReplaceChar
        Private _SQLQuery As clSQLQuery
        Private _UpdateChilds As clUpdateChilds
        ''' <summary>
        ''' Independent of Type: every action carries this option whatever its kind.
        ''' </summary>
        Private _ConfigOption As enmConfig

        Public Property Type() As enmTypeProperty
            Get
                Return _Type
            End Get
            Set(ByVal value As enmTypeProperty)
                _Type = value
            End Set
        End Property

        Public Property Counter() As clCounter
            Get
                Return _Counter
            End Get
            Set(ByVal value As clCounter)
                _Counter = value
            End Set
        End Property

        Public Property CustomField() As clCustomFiled
            Get
                Return _CustomField
            End Get
            Set(ByVal value As clCustomFiled)
                _CustomField = value
            End Set
        End Property

        Public Property UpperChar() As clVariableInfo
            Get
                Return _UpperChar
            End Get
            Set(ByVal value As clVariableInfo)
                _UpperChar = value
            End Set
        End Property

        Public Property UpdateVarWithFolder() As clVariableInfo
            Get
                Return _UpdateVarWithFolder
            End Get
            Set(ByVal value As clVariableInfo)
                _UpdateVarWithFolder = value
            End Set
        End Property

        Public Property ReplaceChar() As clReplaceChar
            Get
                Return _ReplaceChar
            End Get
            Set(ByVal value As clReplaceChar)
                _ReplaceChar = value
            End Set
        End Property

        Public Property SQLQuery() As clSQLQuery
            Get
                Return _SQLQuery
            End Get
            Set(ByVal value As clSQLQuery)
                _SQLQuery = value
            End Set
        End Property

        Public Property UpdateChilds() As clUpdateChilds
            Get
                Return _UpdateChilds
            End Get
            Set(ByVal value As clUpdateChilds)
                _UpdateChilds = value
            End Set
        End Property

        Public Property ConfigOption() As enmConfig
            Get
                Return _ConfigOption
            End Get
            Set(ByVal value As enmConfig)
                _ConfigOption = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Payload for a Counter action: a variable name, a counter ID held as a String, and the
    ''' NumberForEachConfig flag. All three must be given to the only constructor.
    ''' </summary>
    <Serializable()>
    Friend Class clCounter
        Private _VariableName As String
        Private _IDCounter As String
        Private _NumberForEachConfig As Boolean

        Public Property VariableName() As String
            Get
                Return _VariableName
            End Get
            Set(ByVal value As String)
                _VariableName = value
            End Set
        End Property

        Public Property IDCounter() As String
            Get
                Return _IDCounter
            End Get
            Set(ByVal value As String)
                _IDCounter = value
            End Set
        End Property

        Public Property NumberForEachConfig() As Boolean
            Get
                Return _NumberForEachConfig
            End Get
            Set(ByVal value As Boolean)
                _NumberForEachConfig = value
            End Set
        End Property

        Public Sub New(stNameVar As String, stIDCounter As String, bNumberForEachConfig As Boolean)
            VariableName = stNameVar
            IDCounter = stIDCounter
            NumberForEachConfig = bNumberForEachConfig
        End Sub
    End Class

    ''' <summary>
    ''' Pairs one variable name with one string value; both are stored exactly as passed, Nothing
    ''' included.
    ''' </summary>
    <Serializable()>
    Friend Class clCustomFiled
        Private _VariableName As String
        Private _Value As String

        Public Property VariableName() As String
            Get
                Return _VariableName
            End Get
            Set(ByVal value As String)
                _VariableName = value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return _Value
            End Get
            Set(ByVal value As String)
                _Value = value
            End Set
        End Property

        Public Sub New(stNameVar As String, stValue As String)
            VariableName = stNameVar
            Value = stValue
        End Sub
    End Class

    ''' <summary>
    ''' Variable selection used by two action kinds. When Type is All, the ListVariable text is
    ''' still stored; the class neither clears nor splits it.
    ''' </summary>
    <Serializable()>
    Friend Class clVariableInfo
        Private _Type As enmVariable
        Private _ListVariable As String

        Public Property Type() As enmVariable
            Get
                Return _Type
            End Get
            Set(ByVal value As enmVariable)
                _Type = value
            End Set
        End Property

        Public Property ListVariable() As String
            Get
                Return _ListVariable
            End Get
            Set(ByVal value As String)
                _ListVariable = value
            End Set
        End Property

        Public Sub New(enmVariableType As enmVariable, stLstVar As String)
            Type = enmVariableType
            ListVariable = stLstVar
        End Sub
    End Class

    ''' <summary>
    ''' Adds OldChar and NewChar to the same Type and ListVariable pair as clVariableInfo. Both are
    ''' Strings, so nothing here limits them to a single character or to a non-empty value.
    ''' </summary>
    <Serializable()>
    Friend Class clReplaceChar
        Private _Type As enmVariable
        Private _ListVariable As String
        Private _OldChar As String
        Private _NewChar As String

        Public Property Type() As enmVariable
            Get
                Return _Type
            End Get
            Set(ByVal value As enmVariable)
                _Type = value
            End Set
        End Property

        Public Property ListVariable() As String
            Get
                Return _ListVariable
            End Get
            Set(ByVal value As String)
                _ListVariable = value
            End Set
        End Property

        Public Property OldChar() As String
            Get
                Return _OldChar
            End Get
            Set(ByVal value As String)
                _OldChar = value
            End Set
        End Property

        Public Property NewChar() As String
            Get
                Return _NewChar
            End Get
            Set(ByVal value As String)
                _NewChar = value
            End Set
        End Property

        ''' <summary>
        ''' The underscore-prefixed first parameter is a plain local name; it does not touch the
        ''' _Type field directly and, like the others, is assigned through the Type property.
        ''' </summary>
        Public Sub New(_enmVariable As enmVariable, LstVar As String, stOld As String, stNew As String)
            Type = _enmVariable
            ListVariable = LstVar
            OldChar = stOld
            NewChar = stNew
        End Sub
    End Class

    ''' <summary>
    ''' Payload for an SQLQuery action: a variable name, a provider kind, a connection string and
    ''' the query text. The string values are kept verbatim, and nothing here validates them or
    ''' opens a connection.
    ''' </summary>
    <Serializable()>
    Friend Class clSQLQuery
        Private _VariableName As String
        Private _TypeSQL As enmTypeSQL
        Private _ConnectionString As String
        Private _Query As String

        Public Property VariableName() As String
            Get
                Return _VariableName
            End Get
            Set(ByVal value As String)
                _VariableName = value
            End Set
        End Property

        Public Property TypeSQL() As enmTypeSQL
            Get
                Return _TypeSQL
            End Get
            Set(ByVal value As enmTypeSQL)
                _TypeSQL = value
            End Set
        End Property

        Public Property ConnectionString() As String
            Get
                Return _ConnectionString
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        Public Property Query() As String
            Get
                Return _Query
            End Get
            Set(ByVal value As String)
                _Query = value
            End Set
        End Property

        Public Sub New(sVar As String, enTypeSQL As enmTypeSQL, sConnection As String, sQuery As String)
            VariableName = sVar
            TypeSQL = enTypeSQL
            ConnectionString = sConnection
            Query = sQuery
        End Sub
    End Class

    ''' <summary>
    ''' Payload for an UpdateChilds action: a name, an integer count, a Boolean and a dictionary
    ''' from variable name to value.
    ''' </summary>
    <Serializable()>
    Friend Class clUpdateChilds
        Private _Name As String
        Private _iNbProperty As Integer
        Private _blCustomizeValues As Boolean
        ''' <summary>
        ''' Keys are unique within a dictionary, so each variable name can carry only one value. The
        ''' instance passed to the constructor is kept as it is, including whatever key comparer it
        ''' was built with.
        ''' </summary>
        Private _dcVariablesAndValue As Dictionary(Of String, String)

        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Public Property iNbProperty() As Integer
            Get
                Return _iNbProperty
            End Get
            Set(ByVal value As Integer)
                _iNbProperty = value
            End Set
        End Property

        Public Property blCustomizeValues() As Boolean
            Get
                Return _blCustomizeValues
            End Get
            Set(ByVal value As Boolean)
                _blCustomizeValues = value
            End Set
        End Property

        Public Property dcVariablesAndValue() As Dictionary(Of String, String)
            Get
                Return _dcVariablesAndValue
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                _dcVariablesAndValue = value
            End Set
        End Property

        ''' <summary>
        ''' This constructor is the only way to create an instance. It stores the dictionary
        ''' reference without copying it, so later changes by the caller are visible here.
        ''' </summary>
        Public Sub New(ActionName As String, NbProperty As Integer, CustomizeValues As Boolean, VariablesAndValue As Dictionary(Of String, String))
            Name = ActionName
            iNbProperty = NbProperty
            blCustomizeValues = CustomizeValues
            dcVariablesAndValue = VariablesAndValue
        End Sub
    End Class

End Class
End Namespace
