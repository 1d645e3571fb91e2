' Shared base for views with favorites: Favorites lists the available names, Favorite holds the
' current one, and the save, load, add, overwrite and help requests are raised as events.
Namespace View
    ''' <summary>
    ''' For managing favorite
    ''' </summary>
    Public Interface IFavoriteView
        Inherits IView

        Event SaveFavoriteCmd As Action(Of String, Boolean, Boolean)

        Property Favorites() As List(Of String)
        Property Favorite() As String

        Event LoadFavoriteCmd As Action
        Event ShowHelpCmd As Action
        Event AddFavoriteCmd As Action
        Event OverWriteFavoriteCmd As Action(Of Boolean)

    End Interface
End Namespace
