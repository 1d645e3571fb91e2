Imports System.IO
Imports SolidWorks.Interop.sldworks

''' <summary>
''' Reads the parts of a counter's automatic name and the PDM user of a file. An automatic name
''' is a list of parts joined by "&lt;And&gt;": fixed text, "&lt;SW:prop&gt;" (a CAD custom property),
''' "&lt;EPDM:var&gt;" (a variable of the file's card) or "&lt;EPDMF:var&gt;" (a variable of its folder's card).
''' The values of the parts are joined with no separator.
''' </summary>
Public Class ClSwPDMLibrary

    Private ReadOnly _library As ClLightLibrary
    Public _riemVault As EPDM.Interop.epdm.IEdmVault5

    Public Sub New(olibrary As ClLightLibrary, intLanguage As Integer)
        _library = olibrary
    End Sub

    ''' <summary>Values from the open model (CAD properties, configuration first) and the vault.</summary>
    Public Function GetValueNameAuto(stAutoName As String, stPathFile As String, stConfiguration As String, swModelDoc As ModelDoc2) As String
        Return JoinParts(stAutoName, Function(stKind, stName)
                                         If stKind = "SW" Then
                                             If swModelDoc Is Nothing Then Return ""
                                             Dim stValue As String = If(stConfiguration <> "", swModelDoc.CustomInfo2(stConfiguration, stName), "")
                                             If String.IsNullOrEmpty(stValue) Then stValue = swModelDoc.CustomInfo2("", stName)
                                             Return stValue
                                         End If
                                         If stPathFile = "" AndAlso swModelDoc IsNot Nothing Then stPathFile = swModelDoc.GetPathName()
                                         Return GetVaultValue(stKind, stName, stPathFile, stConfiguration, Nothing)
                                     End Function)
    End Function

    ''' <summary>Values from the file's variables being written (CAD properties are read as variables of the same name).</summary>
    Public Function GetValueNameAuto(stAutoName As String, stPathFile As String, enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5, stConfiguration As String) As String
        Return JoinParts(stAutoName, Function(stKind, stName) GetVaultValue(If(stKind = "SW", "EPDM", stKind), stName, stPathFile, stConfiguration, enumVar))
    End Function

    ''' <summary>Values from name/value pairs (the name without its tag).</summary>
    Public Function GetValueNameAuto(stAutoName As String, lstValues As List(Of String())) As String
        Return JoinParts(stAutoName, Function(stKind, stName)
                                         Dim oPair = lstValues.Find(Function(p) p.Length > 1 AndAlso String.Equals(p(0), stName, StringComparison.OrdinalIgnoreCase))
                                         Return If(oPair Is Nothing, "", oPair(1))
                                     End Function)
    End Function

    Public Function GetValueNameAuto(stAutoName As String, lstValues As List(Of Tuple(Of String, String))) As String
        Return GetValueNameAuto(stAutoName, lstValues.Select(Function(t) New String() {t.Item1, t.Item2}).ToList())
    End Function

    ''' <summary>The user who has the file checked out, else the user logged in to the vault.</summary>
    Public Function GetePDMUser(stPathFile As String) As String
        Try
            If _riemVault Is Nothing Then Return ""
            If stPathFile <> "" Then
                Dim oFile = _riemVault.GetFileFromPath(stPathFile)
                If oFile IsNot Nothing AndAlso oFile.IsLocked AndAlso oFile.LockedByUser IsNot Nothing Then Return oFile.LockedByUser.Name
            End If
            Dim oUser = CType(_riemVault, EPDM.Interop.epdm.IEdmUserMgr5).GetLoggedInUser()
            Return If(oUser Is Nothing, "", oUser.Name)
        Catch ex As Exception
            _library.WriteErrInLog(ex)
            Return ""
        End Try
    End Function

    Private Function GetVaultValue(stKind As String, stName As String, stPathFile As String, stConfiguration As String,
                                   enumVar As EPDM.Interop.epdm.IEdmEnumeratorVariable5) As String
        Try
            Dim oValue As Object = Nothing
            If stKind = "EPDM" Then
                If enumVar Is Nothing AndAlso _riemVault IsNot Nothing AndAlso stPathFile <> "" Then
                    Dim oFile = _riemVault.GetFileFromPath(stPathFile)
                    If oFile IsNot Nothing Then enumVar = oFile.GetEnumeratorVariable(stPathFile)
                End If
                If enumVar Is Nothing Then Return ""
                If Not enumVar.GetVar(stName, stConfiguration, oValue) AndAlso stConfiguration <> "" Then enumVar.GetVar(stName, "", oValue)
            ElseIf stKind = "EPDMF" Then
                If _riemVault Is Nothing OrElse stPathFile = "" Then Return ""
                Dim oFolderVars = TryCast(_riemVault.GetFolderFromPath(Path.GetDirectoryName(stPathFile)), EPDM.Interop.epdm.IEdmEnumeratorVariable5)
                If oFolderVars Is Nothing Then Return ""
                oFolderVars.GetVar(stName, "", oValue)
            End If
            Return If(oValue Is Nothing, "", oValue.ToString())
        Catch ex As Exception
            _library.WriteErrInLog(ex)
            Return ""
        End Try
    End Function

    ''' <summary>Splits the name on "&lt;And&gt;", asks for the value of each tagged part and joins them.</summary>
    Private Function JoinParts(stAutoName As String, getValue As Func(Of String, String, String)) As String
        If String.IsNullOrEmpty(stAutoName) Then Return ""
        Dim stResult As String = ""
        For Each stPart In stAutoName.Split(New String() {"<And>"}, StringSplitOptions.None)
            Dim oMatch = Text.RegularExpressions.Regex.Match(stPart, "^<(SW|EPDM|EPDMF):(.*)>$")
            stResult &= If(oMatch.Success, getValue(oMatch.Groups(1).Value, oMatch.Groups(2).Value), stPart)
        Next
        Return stResult
    End Function

End Class
