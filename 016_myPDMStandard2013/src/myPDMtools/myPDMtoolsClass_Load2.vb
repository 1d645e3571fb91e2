' Specializes LoadSaveConverter for a TaskConfigData type and defines two Serializable property
' bags. ListMenu holds a context menu name with check and delete flags. ColunmInfo holds a
' column's name, value, tag and size. The converter's constructor seeds _cdConfiguration with a
' fresh T, so Configuration returns an instance before anything is loaded or assigned.
Imports System.Runtime.Serialization.Formatters.Binary
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace myPDMtools
    Public Class myPDMtools_SaveLoadOptions(Of T As {New,TaskConfigData})
        Inherits LoadSaveConverter(Of T)
        Public Sub New()
            ' The New constraint on T is what allows Activator.CreateInstance(Of T) here.
            _cdConfiguration = Activator.CreateInstance(Of T)
        End Sub

        ''' <summary>
        ''' The property is exposed as the base type, but the setter casts back to T. Assigning a
        ''' TaskConfigData that is not a T throws InvalidCastException.
        ''' </summary>
        Public Property Configuration As TaskConfigData
            Get
                Return Me._cdConfiguration
            End Get

            Set(ByVal value As TaskConfigData)
                Me._cdConfiguration = CType(value, T)
            End Set
        End Property
    End Class

''' <summary>
''' Serializable lets formatter-based serializers such as BinaryFormatter include this class. A new
''' instance starts with a Nothing name and both flags False.
''' </summary>
<Serializable()> Public Class ListMenu
        Private _NameContextMenu As String
        Private _CheckMenu As Boolean
        Private _AllowDelete As Boolean


        Public Property NameContextMenu As String
            Get
                Return _NameContextMenu
            End Get
            Set(value As String)
                _NameContextMenu = value
            End Set
        End Property

        Public Property CheckMenu As Boolean
            Get
                Return _CheckMenu
            End Get
            Set(value As Boolean)
                _CheckMenu = value
            End Set
        End Property

        Public Property AllowDelete As Boolean
            Get
                Return _AllowDelete
            End Get
            Set(value As Boolean)
                _AllowDelete = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The string properties start as Nothing and Size starts at 0 until they are set.
    ''' </summary>
    <Serializable()> Public Class ColunmInfo
        Private _Name As String
        Private _Value As String
        Private _Tag As String
        Private _Size As Integer

        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property

        Public Property Value As String
            Get
                Return _Value
            End Get
            Set(value As String)
                _Value = value
            End Set
        End Property

        Public Property Tag As String
            Get
                Return _Tag
            End Get
            Set(value As String)
                _Tag = value
            End Set
        End Property

        Public Property Size As Integer
            Get
                Return _Size
            End Get
            Set(value As Integer)
                _Size = value
            End Set
        End Property
    End Class
End Namespace
