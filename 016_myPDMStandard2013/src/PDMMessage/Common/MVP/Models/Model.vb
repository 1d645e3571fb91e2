' Serves as a base for serializable models whose identity is the Guid Id. Equality compares Id
' alone, and Clone builds a new instance of the runtime type, then copies each readable and
' writable public property onto it.
Imports System.Reflection

Namespace PDMMessage.Common.MVP.Models
    <Serializable>
    Public MustInherit Class Model

        Implements ICloneable

        Private _Id As Guid

        Public Property Id() As Guid
            Get
                Return _Id
            End Get
            Set(ByVal Value As Guid)
                _Id = Value
            End Set
        End Property

        Public Overrides Function Equals(obj As Object) As Boolean
            If obj Is Nothing Then Return False
            ' Any Model subclass passes this check, so instances of different subclasses that
            ' share an Id compare equal.
            If Not TypeOf obj Is Model Then Return False
            Return CType(obj, Model).Id = Id
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            ' The runtime type needs a public parameterless constructor, or Activator throws.
            Dim newObject = Activator.CreateInstance(Me.GetType())
            For Each propertyInfo As PropertyInfo In Me.GetType().GetProperties()
                If propertyInfo.CanRead AndAlso propertyInfo.CanWrite Then
                    Dim propValue = propertyInfo.GetValue(Me, Nothing)
                    ' Values are copied as they are, so reference-typed properties end up shared
                    ' by the original and the clone. Id is copied too, so the clone Equals the
                    ' original.
                    propertyInfo.SetValue(newObject, propValue, Nothing)
                End If
            Next

            Return newObject

        End Function

    End Class
End Namespace
