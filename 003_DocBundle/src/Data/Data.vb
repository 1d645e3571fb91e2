' Holds one set of bundle data as eight lists of entities (bundles, sections, documents, and
' several kinds of settings and conditions) and gives it a deep copy and a value comparison. Clone
' and Equals do not name the lists; they walk the class's public properties by reflection. Any
' public property added later is therefore copied and compared too, and it must likewise hold a
' list whose items can be cloned. Clone asks GenericListMgr for an empty list for each property,
' attaches it to the new object and fills it with clones of the items. Equals hands each pair of
' lists to the shared collection comparison.
Imports DocBundle.Core
Imports System.Reflection

Namespace Data
<Serializable()>
Public Class Data : Implements ICloneable
    ''' <summary>
    ''' No constructor fills these lists, so each one stays Nothing until its property is set.
    ''' </summary>
    Private _Bundles As List(Of Bundle)
    Private _Sections As List(Of Section)
    Private _Documents As List(Of Document)
    Private _Settings As List(Of Settings)
    Private _FooterSettings As List(Of FooterSettings)
    Private _SectionSettings As List(Of SectionSettings)
    Private _Conditions As List(Of Condition)
    Private _AdvancedAddSettings As List(Of AdvancedAddSettings)

    Public Property Bundles() As List(Of Bundle)
        Get
            Return _Bundles
        End Get
        Set(ByVal value As List(Of Bundle))
            _Bundles = value
        End Set
    End Property

    Public Property Sections() As List(Of Section)
        Get
            Return _Sections
        End Get
        Set(ByVal value As List(Of Section))
            _Sections = value
        End Set
    End Property

    Public Property Documents() As List(Of Document)
        Get
            Return _Documents
        End Get
        Set(ByVal value As List(Of Document))
            _Documents = value
        End Set
    End Property

    Public Property Settings() As List(Of Settings)
        Get
            Return _Settings
        End Get
        Set(ByVal value As List(Of Settings))
            _Settings = value
        End Set
    End Property

    Public Property FooterSettings() As List(Of FooterSettings)
        Get
            Return _FooterSettings
        End Get
        Set(ByVal value As List(Of FooterSettings))
            _FooterSettings = value
        End Set
    End Property

    Public Property SectionSettings() As List(Of SectionSettings)
        Get
            Return _SectionSettings
        End Get
        Set(ByVal value As List(Of SectionSettings))
            _SectionSettings = value
        End Set
    End Property

    Public Property Conditions() As List(Of Condition)
        Get
            Return _Conditions
        End Get
        Set(ByVal value As List(Of Condition))
            _Conditions = value
        End Set
    End Property

    Public Property AdvancedAddSettings() As List(Of AdvancedAddSettings)
        Get
            Return _AdvancedAddSettings
        End Get
        Set(ByVal value As List(Of AdvancedAddSettings))
            _AdvancedAddSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Each element goes through its own Clone, so the copy's lists are filled with what those
    ''' calls return, not with the original elements.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim NewData As New Data()
        Dim GenericListMgr As New GenericListMgr
        Dim ObjList As Object
        Dim Properties = Me.GetType.GetProperties

        For Each _Property As PropertyInfo In Properties
            Dim CloneList As Object = _Property.GetValue(Me)
            ObjList = GenericListMgr.GetEmptyGenericList(_Property)
            GenericListMgr.SetGenericList(NewData, ObjList)
            ' The loop takes every item as Entity, so each property's list must hold Entity
            ' objects for the copy to succeed.
            For Each _Obj As Entity In CloneList
                ObjList.Add(_Obj.Clone)
            Next
        Next

        Return NewData
    End Function

    ''' <summary>
    ''' Compares the lists property by property; obj of any other type is never equal. After the first unequal
    ''' pair, the remaining properties are not compared.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim _Value As Object
        Dim _CurrentValue As Object
        Dim Properties = Me.GetType.GetProperties
        Dim _Continue As Boolean = True
        If obj Is Nothing OrElse obj.GetType IsNot Me.GetType Then Return False
        For index As Integer = 0 To Properties.Length - 1 Step 1
            If _Continue = True Then
                ' The same PropertyInfo is used to read both objects, which works because the type
                ' check above ensures obj is exactly a Data.
                _Value = Properties(index).GetValue(obj)
                _CurrentValue = Properties(index).GetValue(Me)
                _Continue = Tools.Comparison.CollectionsAreEquals(_Value, _CurrentValue)
            End If
        Next

        ' If no pair differed, _Continue keeps its starting value of True, so two objects whose
        ' lists all compare equal are equal.
        Return _Continue
    End Function

End Class
End Namespace
