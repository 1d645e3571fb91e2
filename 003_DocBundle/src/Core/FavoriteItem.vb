' Serializable holder that keeps a Condition, a Section and a SectionSettings together.
Namespace Core

    <Serializable>
    Public Class FavoriteItem
        Public Property Condition As Condition
        Public Property Section As Section
        Public Property SectionSettings As SectionSettings
    End Class
End Namespace
