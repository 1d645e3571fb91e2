' Holds the task-action configuration data and a generic manager that creates and exposes one
' configuration instance. TaskActionsConfigurationManagement derives from LoadSaveConverter for
' the same type T, builds a default T when constructed and exposes it through Configuration.
' TaskActionsConfigData carries a list of actions, a list of rename conditions, and check-in,
' folder and context-menu settings, with enums that describe each action and condition.
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace TaskActions

    <Serializable()>
    Class TaskActionsConfigurationManagement(Of T As {TaskActionsConfigData, New})
        Inherits LoadSaveConverter(Of T)

        Public Sub New()
            ' The New constraint on T lets Activator build a fresh instance, so Configuration
            ' starts as a default object rather than Nothing.
            _cdConfiguration = Activator.CreateInstance(Of T)()
        End Sub

        ''' <summary>
        ''' Typed as the base TaskActionsConfigData rather than T, so the setter accepts any
        ''' TaskActionsConfigData instance, including one that is not a T.
        ''' </summary>
        Public Property Configuration As TaskActionsConfigData
            Get
                Return _cdConfiguration
            End Get
            Set(ByVal value As TaskActionsConfigData)
                _cdConfiguration = value
            End Set
        End Property
    End Class



    <Serializable()>
    Class TaskActionsConfigData
        Public Sub New()
        End Sub
        <Serializable()>
        Public Enum enmTypeAction
            Checkout
            CheckIn
            Taskproperties
            Rename
            DocPublication
            RevisionTable
            TaskPropertiesFree
            Integration
            DrawingTranslate
            PDMRebuild
            StampPDF
            StartTask
            CopyFile
            Publish
        End Enum
        <Serializable()>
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
        <Serializable()>
        Public Enum enmGroupCondition
            Always
            VarValue
            SysVarValue
        End Enum

        <Serializable()>
        Public Enum enConditionToApply
            Equale
            Different
            Contains
            DoNotContains
        End Enum

        <Serializable()>
        Friend Class clAction
            Public Property Type As enmTypeAction
            Public Property VarToRename As String
            Public Property IncrementRename As Boolean
            Public Property DrawSame3D As Boolean
            Public Property Name As String


            Public Property SerializedSetting As String
            Public Property NbrOfRenameConditions As Integer
            Public Property ConditionToapply As Boolean
            Public Property ConditionIf As String
            Public Property conditionValue As String

            Public Property conditionType As enConditionToApply

            ''' <summary>
            ''' MemberwiseClone makes a shallow copy returned as Object, so callers must cast it
            ''' back to clAction; every property is a value type or a String, so changing the copy's
            ''' properties leaves the original unchanged.
            ''' </summary>
            Public Function Clone()
                Return Me.MemberwiseClone()
            End Function
        End Class

        ''' <summary>
        ''' Created empty together with the object, so a new configuration has no actions rather
        ''' than a Nothing list.
        ''' </summary>
        Public lstClActions As New List(Of clAction)

        Public isActiveContextMenu As Boolean
        Public sContextMenuName As String


        <Serializable()>
        Friend Class clRenameConditions
            Public Property NameCondition As String
            Public Property GroupCondition As enmGroupCondition
            Public Property PropertyName As String
            Public Property Condition As enmTypeEgality

            Public Property Value As String
            Public Property VarToRename As String
            Public Property blIncrementFile As Boolean
            Public Property blRenameDrwWith3D As Boolean

            ''' <summary>
            ''' Copies each argument into the property of the same meaning, in the order name,
            ''' group, property, comparison, value, increment flag, drawing flag.
            ''' </summary>
            Sub New(_NameCondition As String, _enmGroupCondition As enmGroupCondition, _stProperty As String, _enTypeEgality As enmTypeEgality, _stValue As String, _blIncrementFile As Boolean, _blRenameDrwWith3D As Boolean)
                Me.NameCondition = _NameCondition
                Me.GroupCondition = _enmGroupCondition
                Me.PropertyName = _stProperty
                Me.Condition = _enTypeEgality
                Me.Value = _stValue
                Me.blIncrementFile = _blIncrementFile
                Me.blRenameDrwWith3D = _blRenameDrwWith3D
            End Sub
            ''' <summary>
            ''' Lets a condition be created empty and filled through its properties afterwards.
            ''' </summary>
            Sub New()

            End Sub
        End Class


        ''' <summary>
        ''' Starts empty like lstClActions, holding the rename conditions.
        ''' </summary>
        Public lstConditions As New List(Of clRenameConditions)


        Public ReplaceVersion As Boolean
        Public CommentCheckIn As String

        Public AddSelectFolder As Boolean
        Public addSubFolder As Boolean

    End Class

End Namespace
