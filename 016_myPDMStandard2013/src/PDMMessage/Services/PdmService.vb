' Wraps a vault to list its variable names and to turn an EdmStrLst5 into a .NET list. Both
' methods start at a head position and read until it IsNull.
Imports System.Collections.Generic
Imports EPDM.Interop.epdm
Namespace PDMMessage.Services
Public Class PdmService
    Private _Vault As EdmVault5
    Public Sub New(vault As EdmVault5)
        _Vault = vault
    End Sub
    Public Function GetPdmVars() As List(Of String)
        Dim lstNames As New List(Of String)
        Dim currentVar As IEdmVariable5

        Dim mgr As IEdmVariableMgr5

        ' The vault object also implements the variable manager interface, so a cast gives access
        ' to it.
        mgr = CType(_Vault, IEdmVariableMgr5)
        Dim pos As IEdmPos5

        pos = mgr.GetFirstVariablePosition()

        While Not pos.IsNull
            ' GetNextVariable moves pos forward; without that call the loop would not end.
            currentVar = mgr.GetNextVariable(pos)
            lstNames.Add(currentVar.Name)
        End While

        Return lstNames
    End Function
    Public Function GetValues(edmStrLst As EdmStrLst5) As List(Of String)
        Dim lstValues As List(Of String) = New List(Of String)
        Dim pos As IEdmPos5 = CType(edmStrLst, IEdmStrLst5).GetHeadPosition()

        While (Not pos.IsNull)
            ' GetNext both returns the string and moves pos forward.
            lstValues.Add(CType(edmStrLst, IEdmStrLst5).GetNext(pos))
        End While

        Return lstValues
    End Function
End Class
End Namespace
