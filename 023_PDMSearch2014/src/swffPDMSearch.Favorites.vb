Partial Public Class swffPDMSearch

    ''' <summary>The "save as favourite" dialog and the test for a public favourite of the same name.</summary>
    Private Class m
        Public ci As swffNewSearch

        Public Function cj(ByVal fav As TaskConfigData.PDMSearchFavorite) As Boolean
            Return fav.SeachType = "Public" AndAlso fav.NameSearch = ci.swftbSearchName.Text
        End Function
    End Class

    ''' <summary>The logged-in user and the test for a private favourite of the same name, which carries the user's name.</summary>
    Private Class n
        Public ck As IEdmUser8
        Public cl As m

        Public Function cm(ByVal fav As TaskConfigData.PDMSearchFavorite) As Boolean
            Return fav.SeachType = "Private" AndAlso fav.NameSearch = cl.ci.swftbSearchName.Text & " (" & ck.Name & ")"
        End Function
    End Class

    Partial Private Class clFoundValues
        ''' <summary>Whether a referenced document is this found document.</summary>
        Public Function RefMatchID(ByVal oRef As clRefs) As Boolean
            Return oRef.ID = ID
        End Function
    End Class

End Class
