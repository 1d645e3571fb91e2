' Reflection helpers that find an object's list property by its element type and create an empty
' list matching a property's type. Data.Clone uses them to rebuild its lists without naming each
' property.
Imports DocBundle.Core
Imports System.Reflection

Namespace Data
Public Class GenericListMgr

    ''' <summary>
    ''' Scans properties in the order GetProperties returns them and returns the first whose first
    ''' generic argument is exactly T. For example, T = Section yields Data.Sections. Returns
    ''' Nothing when no property matches.
    ''' </summary>
    Public Function GetGenericList(Of T)(ByVal obj As Object) As List(Of T)
        Dim _WriteUpdate As Boolean = False
        Dim index As Integer = 0
        Dim properties = obj.GetType.GetProperties
        Dim count = properties.Length
        Dim prop As PropertyInfo
        While _WriteUpdate = False AndAlso index < count
            prop = properties(index)

            If prop.PropertyType.GetGenericArguments()(0) Is GetType(T) Then
                _WriteUpdate = True
            End If
            index += 1

        End While

        If _WriteUpdate Then
            Return prop.GetValue(obj)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Uses the same search as GetGenericList. If no property matches, obj is left unchanged.
    ''' </summary>
    Public Sub SetGenericList(Of T)(ByVal obj As Object, ByVal value As List(Of T))
        Dim _WriteUpdate As Boolean = False
        Dim index As Integer = 0
        Dim properties = obj.GetType.GetProperties
        Dim count = properties.Length
        Dim prop As PropertyInfo
        While _WriteUpdate = False AndAlso index < count
            prop = properties(index)

            If prop.PropertyType.GetGenericArguments()(0) Is GetType(T) Then
                _WriteUpdate = True
            End If
            index += 1

        End While

        If _WriteUpdate Then
            prop.SetValue(obj, value)
        End If
    End Sub

    ''' <summary>
    ''' Takes X from a property typed List(Of X) and returns a new empty List(Of X). For Bundles,
    ''' that is an empty List(Of Bundle).
    ''' </summary>
    Public Function GetEmptyGenericList(ByVal propertyInfo As PropertyInfo) As Object

        Dim _T = propertyInfo.PropertyType.GetGenericArguments()(0)
        Return Activator.CreateInstance(GetType(List(Of )).MakeGenericType({_T}))
    End Function
End Class
End Namespace
