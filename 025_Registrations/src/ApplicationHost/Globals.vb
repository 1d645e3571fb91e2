' Supplies a lazily created, per-thread instance of any type that has a parameterless constructor,
' for use by the service accessors.
Namespace ApplicationHost

    <HideModuleName()>
    <System.CodeDom.Compiler.GeneratedCode("MyTemplate", "11.0.0.0")>
    Friend Module Globals

        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        <System.Runtime.InteropServices.ComVisible(False)>
        Friend NotInheritable Class ThreadLocalHolder(Of T As New)

            ''' <summary>
            ''' ThreadStatic on a shared field of a generic class gives one slot per closed type per
            ''' thread, so every holder of the same T on a thread sees one value.
            ''' </summary>
            <ThreadStatic()>
            Private Shared _value As T

            <DebuggerHidden()>
            Friend Function Instance() As T
                If _value Is Nothing Then
                    _value = New T()
                End If
                Return _value
            End Function

            <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
            <DebuggerHidden()>
            Public Sub New()
            End Sub
        End Class
    End Module
End Namespace
