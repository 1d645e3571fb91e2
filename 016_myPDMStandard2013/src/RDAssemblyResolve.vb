' Loads assemblies the runtime cannot find on its own from one folder by hooking the application
' domain's AssemblyResolve event. AddHandlerToAssemblyResolve stores the folder and subscribes.
' ResolveEventHandler maps each requested name to a file in that folder.
' RemoveHandlerFromAssemblyResolve clears the flag and unsubscribes. The folder and flag are
' shared, so every caller uses the last folder set.
Imports System.Reflection
Imports System.IO

Public Class RDAssemblyResolve
    Private Shared pathReference As String
    Private Shared AddHandle As Boolean

    Public Shared Sub AddHandlerToAssemblyResolve(ByVal path As String, Optional ByVal Force As Boolean = False)
        ' Force lets a later call replace the folder while the guard on AddHandler still prevents
        ' a second subscription.
        If Not AddHandle Or Force Then

            pathReference = path
            If Not AddHandle Then AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveEventHandler
            AddHandle = True
        End If

    End Sub

    Public Shared Sub RemoveHandlerFromAssemblyResolve()
        Try
            AddHandle = False
            RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveEventHandler
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Function ResolveEventHandler(ByVal sender As System.Object, ByVal args As System.ResolveEventArgs) As System.Reflection.Assembly
        Dim MyAssembly As Assembly
        ' Only the simple name before the first comma is kept, so version and culture are ignored.
        Dim nameLib As String = args.Name.Split(","c)(0)
        Dim fullPath As String
        If (nameLib.Contains("DataRecovery") Or nameLib.Contains("CacheRefresh") Or nameLib.Contains("PDMProperties") Or nameLib.Contains("DocBundle") Or nameLib.Contains("PDMViewer") Or nameLib = "Registrations3") Then
            fullPath = System.IO.Path.Combine(pathReference, nameLib & ".exe")
        Else
            fullPath = System.IO.Path.Combine(pathReference, nameLib & ".dll")
        End If


        ' Return the assembly by supplying the name of the assembly containing the resource.
        If System.IO.File.Exists(fullPath) Then
            MyAssembly = Assembly.LoadFrom(fullPath)
        Else
            ' Returning Nothing lets the runtime carry on with its own failure handling.
            MyAssembly = Nothing
        End If
        Return MyAssembly
    End Function
End Class
