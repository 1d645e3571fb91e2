Imports DocBundle.Tools
Imports System.Reflection


Namespace Core
<Serializable()>
Public MustInherit Class Entity
    Implements ICloneable

    Public Property Id As Integer

    ''' <summary>
    ''' Reads each public property of this type from obj as well. If obj is not of this type or
    ''' derived from it, returns False. Comparison stops at the first difference.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean

        Dim lresult As Boolean = True
        Dim lF As PropertyInfo()

        Dim value1 As Object
        Dim value2 As Object

        lF = Me.GetType.GetProperties()

        If obj Is Nothing OrElse Not Me.GetType().IsInstanceOfType(obj) Then
            Return False
        End If

        Dim i As Integer = 0
        While lresult AndAlso i < lF.Length
            value1 = lF(i).GetValue(obj)
            value2 = lF(i).GetValue(Me)
            lresult = Comparison.AreEqual(value1, value2)
            i = i + 1
        End While

        Return lresult
    End Function

    ''' <summary>
    ''' Shallow copy of public properties only. Fields are not copied, and reference values are
    ''' shared. The type needs a parameterless constructor.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim lF As PropertyInfo()

        Dim lClone As Object = Activator.CreateInstance(Me.GetType())
        Dim lVal As Object

        lF = Me.GetType.GetProperties()

        For Each lProperty As PropertyInfo In lF
            lVal = lProperty.GetValue(Me)
            lProperty.SetValue(lClone, lVal)
        Next

        Return lClone
    End Function
End Class
End Namespace
