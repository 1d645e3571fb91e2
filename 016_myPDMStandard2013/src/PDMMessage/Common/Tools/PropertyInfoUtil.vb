Imports System.Reflection

Namespace PDMMessage.Common.Tools
''' <summary>
''' Copies values by reflection between any two objects that share property names.
''' </summary>
Public Class PropertyInfoUtil

    ''' <summary>
    ''' Copy property values from a source object to a destination object
    ''' </summary>
    ''' <typeparam name="TFrom">The type of the source object</typeparam>
    ''' <typeparam name="TTo">The type of the destination object</typeparam>
    ''' <param name="fromObject">the source object to copy the data from</param>
    ''' <param name="toObject">the destination object to copy the data to</param>
    Public Overloads Shared Sub Copy(Of TFrom, TTo)(ByVal fromObject As TFrom, ByVal toObject As TTo)
        ' Both objects are required, and Nothing for either throws.
        If fromObject Is Nothing OrElse toObject Is Nothing Then
            Throw New ArgumentNullException
        End If

        Dim [variant] As Object
        Dim fromProperty As PropertyInfo

        'for each property of the destination
        For Each toProperty As PropertyInfo In GetType(TTo).GetProperties()
            'if the destination property is writable
            If toProperty.CanWrite = True Then
                'get the property of the source
                fromProperty = GetType(TFrom).GetProperty(toProperty.Name)
                'if the property of the source exist and is readable
                If fromProperty IsNot Nothing AndAlso fromProperty.CanRead = True Then
                    'read the value from the source
                    [variant] = fromProperty.GetValue(fromObject, Nothing)
                    'write the value to the destination object
                    toProperty.SetValue(toObject, [variant], Nothing)
                End If
            End If
        Next
    End Sub


End Class
End Namespace
