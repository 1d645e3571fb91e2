Imports EPDM.Interop.epdm
Imports System.Data.SqlClient

Namespace DocPublication
Partial Public Class GenerateDoc

    ''' <summary>
    ''' Classe associant un fichier EDM et sa révision
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class FileAndParent

        'Déclaration des Propriétés
        ''' <summary>
        ''' Objet fichier EDM
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property EpdmFile() As IEdmFile5
            Get
                Return _riedmFile
            End Get
        End Property
        ''' <summary>
        ''' Objet dossier EDM 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ParentFolder() As IEdmFolder5
            Get
                Return _riedmParentFolder
            End Get
        End Property
        ''' <summary>
        ''' Version du fichier EDM 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Version As Integer
            Get
                Return _Version
            End Get
        End Property

        ''' <summary>
        ''' The constructor does not set this list, so it is Nothing until assigned.
        ''' </summary>
        Public Property glGeneratedFiles As List(Of GeneratedFile)
            Get
                Return _glGeneratedFiles
            End Get
            Set(ByVal value As List(Of GeneratedFile))
                _glGeneratedFiles = value
            End Set
        End Property


        'Attributs
        Private _riedmFile As IEdmFile5
        Private _riedmParentFolder As IEdmFolder5
        Private _glGeneratedFiles As List(Of GeneratedFile)
        Private _Version As Integer

        'Constructeur
        Sub New(ByVal v_riedmFile As IEdmFile5, ByVal v_riedmParentFolder As IEdmFolder5, ByVal v_Version As Integer)
            _riedmFile = v_riedmFile
            _riedmParentFolder = v_riedmParentFolder
            ' The version is kept as passed in and is not read from the file.
            _Version = v_Version
        End Sub

    End Class

End Class

''' <summary>
''' Classe permettant de comparer deux chemins de dossier et création de documents définis par le Chemin et le Nom
''' </summary>
''' <remarks></remarks>
Public Class eQualOptions
    Implements IEqualityComparer(Of DocPublicationTaskConfigData.SettingsExportPath)

    ''' <summary>
    ''' Every object gets the same hash, 0. Two paths that Equals matches therefore always hash
    ''' alike, even when their case differs.
    ''' </summary>
    Public Function GetHashCode(ByVal obj As DocPublicationTaskConfigData.SettingsExportPath) As Integer Implements IEqualityComparer(Of DocPublicationTaskConfigData.SettingsExportPath).GetHashCode

        Dim iHash As Integer

        Return iHash
    End Function

    Public Overloads Function Equals(ByVal x As DocPublicationTaskConfigData.SettingsExportPath, ByVal y As DocPublicationTaskConfigData.SettingsExportPath) As Boolean Implements System.Collections.Generic.IEqualityComparer(Of DocPublicationTaskConfigData.SettingsExportPath).Equals
        ' A null on either side gives False, even when both are null.
        If x Is Nothing Then
            Return False
        End If
        If y Is Nothing Then
            Return False
        End If
        'Comparaison des références des objets
        If x Is y Then Return True
        ' File name and directory must both match, ignoring case. For example, "Out\A.pdf" equals
        ' "out\a.PDF".
        Return x.Path_FileName.ToLower.Equals(y.Path_FileName.ToLower) AndAlso x.Path_Directory.ToLower.Equals(y.Path_Directory.ToLower)
    End Function
End Class

End Namespace
