Imports EPDM.Interop.epdm
Namespace Talsaro.ePDMCore.Library
    ''' <summary>
    ''' A vault file with the folder it is seen in, as the tools process it: the state of its
    ''' processing (Status) and the text gathered for the report (Comment).
    ''' </summary>
    Public Class ePDMFile
        Public Property riedmVault As IEdmVault11
        Public Property File As IEdmFile6
        Public Property ParentFolder As IEdmFolder5
        Public Property Status As clPDM.StatusTaskPropertiesFiles
        Public Property Comment As String = ""
        ''' <summary>Version to process; -1 or 0 for the latest.</summary>
        Public Property Version As Integer
        ''' <summary>The file was already checked out before the tool checked it out.</summary>
        Public Property StartFileIsCheckOut As Boolean
        ''' <summary>Configuration whose variables are read ("" for the file's own).</summary>
        Public Property Configuration As String = ""

        Private _FullPath As String = ""

        Public Sub New(ByVal vault As IEdmVault11, ByVal file As IEdmFile6, ByVal folder As IEdmFolder5, Optional ByVal status As clPDM.StatusTaskPropertiesFiles = 0, Optional ByVal comment As String = "")
            riedmVault = vault
            Me.File = file
            ParentFolder = folder
            Me.Status = status
            Me.Comment = comment
            If file IsNot Nothing Then StartFileIsCheckOut = file.IsLocked
        End Sub

        ''' <summary>Local path of the file in its folder, or the path it was given when it is not in the vault.</summary>
        Public Property FullPath As String
            Get
                If _FullPath = "" AndAlso File IsNot Nothing AndAlso ParentFolder IsNot Nothing Then
                    Return IO.Path.Combine(ParentFolder.LocalPath, File.Name)
                End If
                Return _FullPath
            End Get
            Set(value As String)
                _FullPath = value
            End Set
        End Property

        Public ReadOnly Property Name As String
            Get
                If File IsNot Nothing Then Return File.Name
                Return IO.Path.GetFileName(FullPath)
            End Get
        End Property

        ''' <summary>Names of the file's configurations (empty when it is not in the vault).</summary>
        Public Function GetConfigurations() As List(Of String)
            Dim lstConfig As New List(Of String)
            If File Is Nothing Then Return lstConfig
            Dim oConfigs As EdmStrLst5 = File.GetConfigurations()
            Dim oPos As IEdmPos5 = oConfigs.GetHeadPosition()
            While Not oPos.IsNull
                lstConfig.Add(oConfigs.GetNext(oPos))
            End While
            Return lstConfig
        End Function

        ''' <summary>Full paths of the files that use this one (where-used, one level).</summary>
        Public Function GetStringParents() As List(Of String)
            Dim lstParents As New List(Of String)
            If File Is Nothing OrElse ParentFolder Is Nothing Then Return lstParents
            Dim oReference As IEdmReference5 = File.GetReferenceTree(ParentFolder.ID)
            Dim oPos As IEdmPos5 = oReference.GetFirstParentPosition(0, False)
            While Not oPos.IsNull
                lstParents.Add(oReference.GetNextParent(oPos).FoundPath)
            End While
            Return lstParents
        End Function

        ''' <summary>
        ''' Writes a value of one of the file's variables for one configuration and version straight
        ''' into the vault's database (clPDM.SetVariableValueWithConfig). False when it fails.
        ''' </summary>
        Public Function SetVariableValueWithConfig(ByVal connection As OleDb.OleDbConnection, ByVal variable As ePDMVariable, ByVal version As Integer, ByVal value As String, ByVal configuration As String) As Boolean
            Try
                Return New clPDM(Nothing).SetVariableValueWithConfig(connection, variable.VariableId, CStr(version), value, configuration, File.ID)
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
