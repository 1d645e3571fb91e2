' Equality comparer for strings that ignores case, for use in sets and dictionaries.
Namespace PDMMessage.Common.Tools.Comparers
    ''' <summary>Compares texts without regard to case, e.g. e-mail addresses.</summary>
    Public Class StringIgnoreCaseComparer
        Implements IEqualityComparer(Of String)

        Public Overloads Function Equals(ByVal x As String, ByVal y As String) As Boolean Implements IEqualityComparer(Of String).Equals
            Return String.Equals(x, y, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Overloads Function GetHashCode(ByVal obj As String) As Integer Implements IEqualityComparer(Of String).GetHashCode
            ' Upper-casing before hashing gives case variants the same hash, as Equals requires;
            ' Nothing hashes to 0.
            Return If(obj Is Nothing, 0, obj.ToUpperInvariant().GetHashCode())
        End Function
    End Class
End Namespace
