Partial Public Class swffPDMSearch

    ''' <summary>The "save as favourite" dialog and the test for a public favourite of the same name.</summary>
    Private Class NewSearchData
        Public Dialog As swffNewSearch

        Public Function IsSamePublicFavorite(ByVal fav As TaskConfigData.PDMSearchFavorite) As Boolean
            Return fav.SeachType = "Public" AndAlso fav.NameSearch = Dialog.swftbSearchName.Text
        End Function
    End Class

    ''' <summary>The logged-in user and the test for a private favourite of the same name, which carries the user's name.</summary>
    Private Class UserData
        Public User As IEdmUser8
        Public NewSearch As NewSearchData

        Public Function IsSamePrivateFavorite(ByVal fav As TaskConfigData.PDMSearchFavorite) As Boolean
            Return fav.SeachType = "Private" AndAlso fav.NameSearch = NewSearch.Dialog.swftbSearchName.Text & " (" & User.Name & ")"
        End Function
    End Class

    Partial Private Class clFoundValues
        ''' <summary>Whether a referenced document is this found document.</summary>
        Public Function RefMatchID(ByVal oRef As clRefs) As Boolean
            Return oRef.ID = ID
        End Function
    End Class

End Class
