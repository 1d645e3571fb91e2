Imports EPDM.Interop.epdm

Namespace Talsaro.ePDMCore.Library
    ''' <summary>
    ''' Permet de gérer un dictionnaire utilisateur du coffre
    ''' </summary>
    ''' <remarks>
    ''' ATTENTION : libeller les dictionnaires en ajoutant le numéro de la version avant leur nom car ils ne sont pas mis à jour
    ''' en cas de changement dans le contenu du dictionnaire. (exemple: "2.0 RevisionTableAtributes")
    ''' </remarks>
    Public Class DictionaryManagement

#Region "Membres"

        Private _iedmVault As IEdmVault11 = Nothing
        Private _sDictionaryName As String = String.Empty

        Private _iedmDictionary As IEdmDictionary5 = Nothing
        Private _bCreate As Boolean = True

#End Region

#Region "Constructeurs"

        '
        ' Creation et recherche du dictionnaire.
        ' Le dictionnaire est chargé et prêt à être utilisé.
        '
        Public Sub New(ByRef r_iedmVault As EPDM.Interop.epdm.IEdmVault11, ByVal v_sDictionaryName As String, Optional ByVal v_bCreate As Boolean = True)
            Me._iedmVault = r_iedmVault
            Me._sDictionaryName = v_sDictionaryName
            Me._bCreate = v_bCreate
            Me._iedmDictionary = Me._iedmVault.GetDictionary(Me._sDictionaryName, Me._bCreate)
        End Sub

#End Region

#Region "Methodes publiques"

        '
        ' Recharge le dictionnaire.
        '
        Public Function Reload() As Boolean
            Dim bRet As Boolean = False
            Try
                Me._iedmDictionary = Me._iedmVault.GetDictionary(Me._sDictionaryName, Me._bCreate)
                bRet = True
            Catch ex As Exception
                bRet = False
            End Try
            Return bRet
        End Function

        ''' <summary>
        ''' Retourner si le dictionaire peut être utilisé.
        ''' </summary>
        ''' <returns><c>true</c> si le dictionnaire peut être utilisé.</returns>
        Public Function IsUsable() As Boolean
            'Check si le dictionnaire est chargé
            Dim bRet As Boolean = True
            If Me._iedmDictionary Is Nothing Then
                bRet = False
            Else
                bRet = True
            End If
            Return bRet
        End Function

        ''' <summary>
        ''' Rafraichît le dictionnaire
        ''' </summary>
        Public Function Refresh() As Boolean
            Dim bRet As Boolean = False
            Try
                Me._iedmDictionary.Refresh()
                bRet = True
            Catch ex As Exception
                bRet = False
            End Try
            Return bRet
        End Function

        ''' <summary>
        ''' Destruction du dictionnaire.
        ''' </summary>
        ''' <returns><c>true</c> si le dictionnaire a été correctement détruit.</returns>
        Public Function DestroyDictionary() As Boolean
            Dim bRet As Boolean = False
            Try
                Me._iedmDictionary.RemoveDictionary()
                Me._iedmDictionary = Nothing
                bRet = True
            Catch ex As Exception
                bRet = False
            End Try
            Return bRet
        End Function

        ''' <summary>
        ''' Récupérer toutes les clés avec leurs valeurs
        ''' </summary>
        Public Function GetAllPair() As Dictionary(Of String, String)
            Try
                Dim reDico As New Dictionary(Of String, String)

                Dim iPos As EPDM.Interop.epdm.IEdmPos5 = Me._iedmDictionary.StringGetFirstPosition()
                Dim pValue As String = String.Empty
                Dim pComputedValue As String = String.Empty
                While Not (iPos.IsNull)

                    pValue = String.Empty
                    pComputedValue = String.Empty
                    Me._iedmDictionary.StringGetNextAssoc(iPos, pValue, pComputedValue)
                    reDico.Add(pValue, pComputedValue)
                End While

                Return reDico
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Retourner la valeur associée à une clé du dictionnaire.
        ''' </summary>
        ''' <param name="v_sKey">La clé dont on veut récupérer la valeur associée.</param>
        ''' <returns>La valeur associée à la clé passée en paramétre, <c>String.Empty</c> en cas d'échec.</returns>
        Public Function GetValue(ByVal v_sKey As String) As String
            Try
                If (v_sKey Is Nothing) OrElse (v_sKey = "") Then
                    Return String.Empty
                End If
                Dim sRet As String = String.Empty
                If (Me._iedmDictionary IsNot Nothing) Then
                    If Me._iedmDictionary.StringGetAt(v_sKey, sRet) Then
                        Return sRet
                    End If
                End If
                Return String.Empty
            Catch ex As Exception
                Return String.Empty
            End Try
        End Function

        ''' <summary>
        ''' Définir la valeur associée à une clé du dictionnaire.
        ''' </summary>
        ''' <param name="v_sKey">La clé dont on veut définir la valeur.</param>
        ''' <param name="v_sValue">La valeur associée à donner à la clé.</param>
        ''' <returns><c>true</c> si la valeur associée a bien été créée/modifiée pour la clé demandée.</returns>
        Public Function SetValue(ByVal v_sKey As String, Optional ByVal v_sValue As String = "") As Boolean
            Try
                If (v_sKey Is Nothing) OrElse v_sKey = "" Then
                    Return False
                End If
                If (v_sValue Is Nothing) Then
                    Return False
                End If
                If Me._iedmDictionary IsNot Nothing Then
                    Me._iedmDictionary.StringSetAt(v_sKey, v_sValue)
                    Return True
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Supprimer une clé du dictionnaire.
        ''' </summary>
        ''' <param name="v_sKey">La clé à supprimer.</param>
        ''' <returns><c>true</c> si la clé demandée a été supprimée du dictionnaire.</returns>
        Public Function RemoveKey(ByVal v_sKey As String) As Boolean
            Try
                If (v_sKey Is Nothing) OrElse v_sKey = "" Then
                    Return False
                End If
                If Me._iedmDictionary IsNot Nothing Then
                    Me._iedmDictionary.StringRemoveAt(v_sKey)
                    Return True
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Retourner la valeur de l'instance de la classe.
        ''' </summary>
        ''' <returns>Le nom du dictionnaire dont on veut extraire les informations.</returns>
        Public Overrides Function ToString() As String
            Return Me._sDictionaryName
        End Function

#End Region

    End Class
End Namespace
