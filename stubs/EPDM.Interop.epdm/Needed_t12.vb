' Stand-in for the PDM vault (see README.md, "Stand-ins"): a folder's card variables, which the
' callers reach through the folder itself (IEdmEnumeratorVariable5). They are kept as <var>
' entries of the folder in the vault's data file; a folder has no configurations ("@").
Namespace EPDM.Interop.epdm

    Partial Friend Class EdmFolder
        Implements IEdmEnumeratorVariable5

        Private ReadOnly _pendingVars As New List(Of Tuple(Of String, Object))

        Public Function GetVar(bsVarName As String, bsCfgName As String, ByRef poRetValue As Object) As Boolean Implements IEdmEnumeratorVariable5.GetVar
            Dim p = _pendingVars.LastOrDefault(Function(x) String.Equals(x.Item1, bsVarName, StringComparison.OrdinalIgnoreCase))
            If p IsNot Nothing Then
                poRetValue = p.Item2
                Return True
            End If
            Dim v As XElement = Read(El, bsVarName, "", 0)
            poRetValue = If(v Is Nothing, Nothing, v.Value)
            Return v IsNot Nothing
        End Function

        ''' <summary>
        ''' bsCfgName and bOnlyIfPartOfCard are ignored here, so any variable name is buffered and
        ''' later written by Flush, unlike PDM, where bOnlyIfPartOfCard set skips variables that are
        ''' not on the card.
        ''' </summary>
        Public Sub SetVar(bsVarName As String, bsCfgName As String, ByRef poValue As Object, Optional bOnlyIfPartOfCard As Boolean = False) Implements IEdmEnumeratorVariable5.SetVar
            _vault.CheckLoggedIn()
            _pendingVars.Add(Tuple.Create(bsVarName, poValue))
        End Sub

        Public Sub Flush() Implements IEdmEnumeratorVariable5.Flush
            If _pendingVars.Count = 0 Then Return
            Dim e As XElement = El
            For Each p In _pendingVars
                Dim name As String = CStr(Store.VariableElOrNew(p.Item1).Attribute("name"))
                Dim v As XElement = Read(e, name, "", 0)
                If v Is Nothing Then
                    v = New XElement("var", New XAttribute("name", name), New XAttribute("cfg", "@"), New XAttribute("ver", 0))
                    e.Add(v)
                End If
                v.Value = If(p.Item2 Is Nothing, "", CStr(p.Item2))
            Next
            _pendingVars.Clear()
            Store.Save()
        End Sub

        Public Sub CloseFile(bFlushChanges As Boolean) Implements IEdmEnumeratorVariable5.CloseFile
            If bFlushChanges Then Flush() Else _pendingVars.Clear()
        End Sub

        Public Sub StoreValuesFromDatabase(lFolderID As Integer, bFlush As Boolean, Optional poCallback As Object = Nothing) Implements IEdmEnumeratorVariable5.StoreValuesFromDatabase
            If bFlush Then Flush()
        End Sub

        Public Sub GetVersionVars(lVersion As Integer, lFolderID As Integer, ByRef ppoVariables As System.Array, ByRef ppoNames As System.Array, ByRef poConfigData As EdmGetVarData) Implements IEdmEnumeratorVariable5.GetVersionVars
            Throw New NotSupportedException("A folder has no versions.")
        End Sub
    End Class

End Namespace
