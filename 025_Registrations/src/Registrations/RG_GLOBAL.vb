' Holds shared registration settings: fixed product constants, suite information, an order list, a
' support mail lookup, and lazily created LightLibrary and Service instances that the windows
' reach through Library and Functions. MAIL picks the paid or the free support address. It first
' asks ServiceFTP for the matching site link and falls back to a StringTable default when that
' lookup throws or returns an empty string.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports Registrations.Net
Imports App.Resources

Namespace Global.Registrations
Public NotInheritable Class RG_GLOBAL

    Public Const MAJOR_VERSION As String = "2025"            ' Année de version majeure
    Public Const PRODUCT_NAME As String = "Registrations"   ' Nom du produit
    Public Const NLS_RESSOURCE As String = "Registrations.nlsRegistrations.xml"   ' Nom du fichier NLS à charger

    ' Informations de la Suite Wellario
    Public Shared Property SUITE_NAME As String           ' Nom de la Suite Wellario
    Public Shared Property SUITE_VERSION As String       ' Version de la Suite Wellario

    Public Shared Property AllOrderList As List(Of String)  ' Liste de toutes les commandes


    Public Shared ReadOnly Property MAIL(ByVal Free As Boolean, ByVal product As String) As String
        Get

            ' A free request overrides whatever product was passed, so the comparison below uses
            ' the LoadString41 value.
            If Free Then
                product = StringTable.LoadString41()
            End If


            ' ToLower on both sides makes the match case-insensitive. A Nothing product with Free
            ' set to False throws here.
            If product.ToLower = StringTable.LoadString71().ToLower Then
                ' PAYANTE ------------------------------------

                Dim _Mail As String = StringTable.LoadString155()

                Try
                    ' First throws on an empty result, and the empty Catch turns that, like any
                    ' other lookup failure, into the default address.
                    Dim letterLink As String = Net.ServiceFTP.GetWebSiteLink(Net.ServiceFTP.e_SiteWebLink.Link_RegistrationsMailSupport, StringTable.LoadString20()).First
                    If letterLink <> String.Empty Then
                        Return letterLink

                    End If
                Catch ex As Exception
                End Try

                Return _Mail

            Else
                ' GRATUITE ------------------------------------

                Dim _Mail As String = StringTable.LoadString156()

                Try
                    Dim letterLink As String = Net.ServiceFTP.GetWebSiteLink(Net.ServiceFTP.e_SiteWebLink.Link_RegistrationsMailSupportFree, StringTable.LoadString20()).First
                    If letterLink <> String.Empty Then
                        Return letterLink

                    End If
                Catch ex As Exception
                End Try

                Return _Mail


            End If

        End Get
    End Property

    Private Shared _Library As LightLibrary
    Private Shared _Functions As Service

    Public Shared ReadOnly Property Library As LightLibrary   ' Bibliothèque légère
        Get
            ' The instance is created on first access and reused for every later call. Functions
            ' follows the same pattern.
            If _Library Is Nothing Then
                _Library = New LightLibrary()
            End If
            Return _Library
        End Get
    End Property

    Public Shared ReadOnly Property Functions As Service      ' Service de fonctions
        Get
            If _Functions Is Nothing Then
                _Functions = New Service()
            End If
            Return _Functions
        End Get
    End Property

End Class
End Namespace
