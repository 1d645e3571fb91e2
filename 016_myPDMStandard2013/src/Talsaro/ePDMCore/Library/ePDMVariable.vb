Imports EPDM.Interop.epdm

Namespace Talsaro.ePDMCore.Library

    ''' <summary>
    ''' Contains information about an ePDM Local Variable
    ''' </summary>
    Public Class ePDMVariable

#Region "Member"
        ''' <summary>
        ''' The type is stored as the EdmVariableType value and only handed out as text through
        ''' VariableType.
        ''' </summary>
        Private _VariableId As Integer
        Private _VariableName As String
        Private _VariableType As EdmVariableType
#End Region

#Region "Constructor"
        ''' <summary>
        ''' ePDMVariable constructor that contains the variable's Name and Id 
        ''' </summary>
        ''' <param name="VariableName">The variable's Name</param>
        ''' <param name="VariableId">The variable's Id</param>
        Public Sub New(ByVal VariableName As String, ByVal VariableId As Integer)
            ' This overload leaves _VariableType at its default of zero, so VariableType then
            ' returns "0".
            _VariableName = VariableName
            _VariableId = VariableId
        End Sub

        ''' <summary>
        ''' ePDMVariable constructor that contains the variable's Name, Id and Type
        ''' </summary>
        ''' <param name="VariableName">The variable's name</param>
        ''' <param name="VariableId">The variable's Id</param>
        ''' <param name="VariableType">The variable's type</param>
        Public Sub New(ByVal VariableName As String, ByVal VariableId As Integer, ByVal VariableType As EdmVariableType)
            _VariableName = VariableName
            _VariableId = VariableId
            _VariableType = VariableType
        End Sub

#End Region

#Region "Property"
        ''' <summary>
        ''' Gets the Id of the variable
        ''' </summary>
        Public ReadOnly Property VariableId() As Integer
            Get
                Return _VariableId
            End Get
        End Property

        ''' <summary>
        ''' Gets the name of the variable
        ''' </summary>
        Public ReadOnly Property VariableName() As String
            Get
                Return _VariableName
            End Get
        End Property

        ''' <summary>
        ''' Gets the type of the variable
        ''' </summary>
        Public ReadOnly Property VariableType() As String
            Get
                ' Returns the enum's numeric value as text, not its member name; an enum value of
                ' 3 becomes "3".
                Return CStr(CInt(_VariableType))
            End Get
        End Property
#End Region

    End Class

End Namespace
