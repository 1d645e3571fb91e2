' Base for services that save, list, load and delete named favorites, stored as serialized XML in
' the vault dictionary. Every favorite key is StartFavoriteName followed by the user's name.
' Listing and clearing therefore filter on that prefix, and listing returns names with it
' stripped. Derived classes supply the prefix and the object to serialize. SaveFavorite serializes
' ObjectToSerialize, and GetSerializedData reads back whichever favorite the view currently
' selects. Methods that change the set of names call LoadFavorites, so the view's list stays in
' step with the dictionary.
Imports EPDM.Interop.epdm

Namespace Services

    ''' <summary>
    ''' ToSerialize is the type of the favorite payload, and the same type parameterizes the
    ''' serializer in SaveFavorite and GetSerializedData.
    ''' </summary>
    Public MustInherit Class FavoriteService(Of TEntity As Core.Entity, TView As View.IFavoriteView, ToSerialize) : Inherits Service(Of TEntity, TView)

        ''' <summary>
        ''' The prefix of the favorites' keys in the dictionary.
        ''' </summary>
        Public MustOverride ReadOnly Property StartFavoriteName As String


        ''' <summary>
        ''' Function to checks if favorite already exist.
        ''' </summary>
        Public MustOverride Sub AddFavorite()


        ''' <summary>
        ''' Save favorite and overwrites if null or already exist.
        ''' </summary>
        Public MustOverride Sub OverWriteFavorite()

        ''' <summary>
        ''' Function to load a specific favorite.
        ''' </summary>
        Public MustOverride Sub LoadFavorite()

        ''' <summary>
        ''' Value that SaveFavorite serializes; each derived class decides which state it captures.
        ''' </summary>
        Public MustOverride ReadOnly Property ObjectToSerialize As ToSerialize


        Protected Function GetDictionary() As Tools.Dictionary.Dictionary
            Return Tools.Dictionary.Dictionary.GetDictionary(_Context.EdmVault)
        End Function

        ''' <summary>
        ''' Overload for callers that pass an explicit vault instead of using the context's vault.
        ''' </summary>
        Protected Function GetDictionary(ByVal edmVault As EdmVault5) As Tools.Dictionary.Dictionary
            Return Tools.Dictionary.Dictionary.GetDictionary(edmVault)
        End Function


        ''' <summary>
        ''' Retrieve all favorites.
        ''' </summary>
        ''' <returns>Null if there are no favorites.</returns>
        Public Function LoadAllFavorites(ByVal edmVault As EdmVault5) As List(Of String)
            Dim dictionary As Tools.Dictionary.Dictionary = GetDictionary(edmVault)
            Dim edmDictionary As IEdmDictionary5 = dictionary.GetEdmDictionary
            If Not edmDictionary Is Nothing Then
                ' Only prefixed keys count: with the prefix "Fav_", the key "Fav_Weekly" yields
                ' "Weekly". The function returns Nothing, not an empty list, when the vault has no
                ' dictionary.
                Return dictionary.GetItems(edmDictionary).Where(Function(i) i.Key.StartsWith(StartFavoriteName)).Select(Function(kv) kv.Key.Remove(0, StartFavoriteName.Length)).ToList
            Else
                Return Nothing
            End If
        End Function

        Friend Function LoadAllFavorites() As List(Of String)
            Return LoadAllFavorites(_Context.EdmVault)
        End Function

        ''' <summary>
        ''' Load the favorite list.
        ''' </summary>
        Friend Sub LoadFavorites()
            _View.Favorites = LoadAllFavorites()
        End Sub

        ''' <summary>
        ''' Remove from the dictionary all user favorites.
        ''' </summary>
        Public Sub ClearFavorite(ByVal edmVault As EdmVault5)
            Dim dictionary As Tools.Dictionary.Dictionary = GetDictionary(edmVault)
            Dim edmDictionary As IEdmDictionary5 = dictionary.GetEdmDictionary
            If Not edmDictionary Is Nothing Then
                ' Only keys carrying this service's prefix are deleted, so other entries in the
                ' same dictionary survive.
                For Each kv In dictionary.GetItems(edmDictionary).Where(Function(i) i.Key.StartsWith(StartFavoriteName))
                    dictionary.DeleteItem(edmDictionary, kv.Key)
                Next
            End If
        End Sub


        ''' <summary>
        ''' Adds a favorite serialize to the dictionary
        ''' </summary>
        ''' <param name="edmVault">Existing EdmVault5 object</param>
        Public Sub AddFavoriteSerialized(ByVal edmVault As EdmVault5, ByVal stName As String, ByVal stSerialized As String)
            ' An empty name is silently ignored. The key goes to AddItem without the duplicate
            ' check that SaveFavorite makes.
            If Not String.IsNullOrEmpty(stName) Then
                stName = StartFavoriteName & stName
                Dim dictionary As Tools.Dictionary.Dictionary = GetDictionary(edmVault)
                Dim edmDictionary As IEdmDictionary5 = dictionary.GetEdmDictionary
                If edmDictionary Is Nothing Then
                    edmDictionary = dictionary.CreateEdmDictionary
                End If
                dictionary.AddItem(edmDictionary, stName, stSerialized)
            End If
        End Sub

        Public Function GetSerializedString(ByVal edmVault As EdmVault5, ByVal favName As String) As String
            Dim dictionary As Tools.Dictionary.Dictionary = GetDictionary(edmVault)
            Dim edmDictionary As IEdmDictionary5 = dictionary.GetEdmDictionary
            If edmDictionary Is Nothing Then
                ' A missing dictionary yields an empty string rather than Nothing.
                Return ""
            End If
            Return dictionary.GetItem(edmDictionary, StartFavoriteName & favName)
        End Function

        ''' <summary>
        ''' Save favorite; overwrites it when editing.
        ''' </summary>
        Public Sub SaveFavorite(ByVal favName As String, ByVal edit As Boolean)
            If String.IsNullOrEmpty(favName) Then
                Throw New ArgumentNullException("favName")
            End If
            ' The unprefixed name is kept so the view can select the favorite by the name it
            ' displays.
            Dim viewFavName = favName
            favName = StartFavoriteName & favName
            Dim edmDictionary As IEdmDictionary5 = GetDictionary.GetEdmDictionary
            If edmDictionary Is Nothing Then
                ' A newly created dictionary holds no favorites, so the duplicate check is needed
                ' only in the Else branch.
                edmDictionary = GetDictionary.CreateEdmDictionary
            Else
                ' When edit is False an existing key is an error. When it is True the entry is
                ' replaced through SetItem below.
                If Not edit AndAlso GetDictionary.KeyExists(edmDictionary, favName) Then
                    Throw New Core.DocBundleException(Core.DocBundleErrorCode.FAVORITE_NAME_EXISTS)
                End If
            End If
            Dim sMgr As New myPDMStandard2013.PDMMessage.Common.Data.Serializer.SerializerMgr(Of ToSerialize)
            Dim serialized = sMgr.SerializeAsXmlToString(ObjectToSerialize)
            If Not edit Then
                GetDictionary.AddItem(edmDictionary, favName, serialized)
                ' Only an addition reloads the list, because an edit keeps the same set of names.
                LoadFavorites()
            Else
                GetDictionary.SetItem(edmDictionary, favName, serialized)
            End If
            _View.Favorite = viewFavName
        End Sub

        ''' <summary>
        ''' Reads the favorite named by _View.Favorite, so the view must select one first. With no
        ''' dictionary the function ends without a Return and yields Nothing.
        ''' </summary>
        Protected Function GetSerializedData() As ToSerialize
            Dim edmDictionary As IEdmDictionary5 = GetDictionary.GetEdmDictionary
            If Not edmDictionary Is Nothing Then
                Dim serialized = GetDictionary.GetItem(edmDictionary, StartFavoriteName & _View.Favorite)
                Dim sMgr As New myPDMStandard2013.PDMMessage.Common.Data.Serializer.SerializerMgr(Of ToSerialize)
                Return sMgr.DeserializeFromString(serialized)
            End If
        End Function

        ''' <summary>
        ''' Delete a favorite and reload the favorite list.
        ''' </summary>
        Public Sub DeleteFavorite(ByVal favName As String)
            If Not String.IsNullOrEmpty(favName) Then
                favName = StartFavoriteName & favName
                Dim dictionary As Tools.Dictionary.Dictionary = GetDictionary()
                Dim edmDictionary As IEdmDictionary5 = dictionary.GetEdmDictionary
                If Not edmDictionary Is Nothing Then
                    ' The list is reloaded only when an entry was actually removed; unknown names
                    ' change nothing.
                    If dictionary.KeyExists(edmDictionary, favName) Then
                        dictionary.DeleteItem(edmDictionary, favName)
                        LoadFavorites()
                    End If
                End If
            End If
        End Sub

    End Class

End Namespace
