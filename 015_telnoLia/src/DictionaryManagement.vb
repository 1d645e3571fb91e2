''' <summary>
''' Wraps one named vault dictionary of string key/value pairs behind calls that report failure with
''' False, an empty string or Nothing rather than throwing. The constructor fetches the dictionary
''' from the vault once, optionally creating it, and keeps that handle. Reload fetches it again with
''' the same name and create flag. DestroyDictionary removes the dictionary and clears the handle,
''' after which IsUsable gives False and the other calls return their failure values.
''' </summary>
Friend Class DictionaryManagement


    Private _iedmVault As EPDM.Interop.epdm.IEdmVault11 = Nothing
    Private _sDictionaryName As String = String.Empty
    Private _iedmDictionary As EPDM.Interop.epdm.IEdmDictionary5 = Nothing
    ''' <summary>
    ''' Passed to every GetDictionary call, so Reload uses the same create choice as the
    ''' constructor.
    ''' </summary>
    Private _bCreate As Boolean = True


    Public Sub New(ByRef r_iedmVault As EPDM.Interop.epdm.IEdmVault11, ByVal v_sDictionaryName As String, Optional ByVal v_bCreate As Boolean = True)

        Me._iedmVault = r_iedmVault
        Me._sDictionaryName = v_sDictionaryName
        Me._bCreate = v_bCreate
        ' This is outside any Try, so a vault error here leaves the constructor as an exception,
        ' unlike the later methods.
        Me._iedmDictionary = Me._iedmVault.GetDictionary(Me._sDictionaryName, Me._bCreate)

    End Sub

    Public Function Reload() As Boolean

        Dim resultat As Boolean = False

        Try
            ' The held handle is replaced only when GetDictionary returns; if it throws, the
            ' previous handle stays and False is returned.
            Me._iedmDictionary = Me._iedmVault.GetDictionary(Me._sDictionaryName, Me._bCreate)
            resultat = True
        Catch ex As Exception
            resultat = False
        End Try

        Return resultat

    End Function


    Public Function IsUsable() As Boolean

        Dim resultat As Boolean = True

        ' Only checks that a handle is held, not that the dictionary still exists in the vault.
        If Me._iedmDictionary Is Nothing Then
            resultat = False
        Else
            resultat = True
        End If


        Return resultat

    End Function

    Public Function Refresh() As Boolean

        Dim resultat As Boolean = False

        Try
            ' With no handle this throws, and the catch turns that into False.
            Me._iedmDictionary.Refresh()
            resultat = True
        Catch ex As Exception
            resultat = False
        End Try

        Return resultat

    End Function

    Public Function DestroyDictionary() As Boolean

        Dim resultat As Boolean = False

        Try
            Me._iedmDictionary.RemoveDictionary()
            ' Cleared only after RemoveDictionary returns, so a failed removal leaves the handle
            ' in place.
            Me._iedmDictionary = Nothing
            resultat = True
        Catch ex As Exception
            resultat = False
        End Try

        Return resultat

    End Function

    Public Function [GetAllPair]() As Dictionary(Of String, String)

        Try

            Dim dictionnaire As New Dictionary(Of String, String)

            ' Walks the string entries with the vault's position cursor: StringGetNextAssoc fills
            ' the key and value and advances ipos until IsNull.
            Dim ipos As EPDM.Interop.epdm.IEdmPos5 = Me._iedmDictionary.StringGetFirstPosition
            Do Until ipos.IsNull

                Dim sKey As String = String.Empty
                Dim sValue As String = String.Empty

                Me._iedmDictionary.StringGetNextAssoc(ipos, sKey, sValue)

                ' Add throws on a repeated key; that, or any vault error, lands in the catch and
                ' the whole result becomes Nothing instead of a partial dictionary.
                dictionnaire.Add(sKey, sValue)

            Loop

            Return dictionnaire

        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    Public Function GetValue(ByVal v_sKey As String) As String

        Try

            ' A Nothing key, an empty key, a missing handle, an absent key and a thrown error all
            ' give String.Empty, so a stored empty value looks like a missing one.
            If v_sKey Is Nothing Then Return String.Empty
            If v_sKey = "" Then Return String.Empty

            Dim sValue As String = String.Empty
            If Me._iedmDictionary IsNot Nothing Then
                If Me._iedmDictionary.StringGetAt(v_sKey, sValue) = True Then
                    Return sValue
                Else
                    Return String.Empty
                End If
            Else
                Return String.Empty
            End If

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    Public Function SetValue(ByVal v_sKey As String, ByVal v_sValue As String) As Boolean

        Try
            If v_sKey Is Nothing Then Return False
            If v_sKey = "" Then Return False
            ' An empty value is accepted; only Nothing is refused.
            If v_sValue Is Nothing Then Return False

            If Me._iedmDictionary IsNot Nothing Then
                Me._iedmDictionary.StringSetAt(v_sKey, v_sValue)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function RemoveKey(ByVal v_sKey As String) As Boolean

        Try
            If v_sKey Is Nothing Then Return False
            If v_sKey = "" Then Return False

            If Me._iedmDictionary IsNot Nothing Then
                ' Any result of StringRemoveAt is ignored; True means only that the call did not
                ' throw.
                Me._iedmDictionary.StringRemoveAt(v_sKey)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Overrides Function ToString() As String
        ' Gives the name passed to the constructor, not the contents.
        Return Me._sDictionaryName
    End Function

End Class
