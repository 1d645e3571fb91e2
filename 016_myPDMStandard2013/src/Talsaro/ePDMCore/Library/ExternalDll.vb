' Finds a fixed set of named .dll and .exe files in a folder and hands them to the runtime when it
' cannot resolve one of them itself. AddFolder scans a folder, keeps every matching path in a
' list, and stores each one in a field for that file name. SetAssemblyResolve hooks
' AssemblyResolveEventHandler into the current AppDomain. The handler matches the requested
' assembly name against those fields and loads the recorded path. AddFolder has to run before the
' runtime needs one of these assemblies, because the handler only reads what AddFolder stored;
' Dispose unhooks the handler and drops the list.
Imports System.IO


Namespace Talsaro.ePDMCore.Library

    ''' <summary>
    ''' Class which allows the load of external .dll from the localization of the .dll
    ''' </summary>
    Public Class ExternalDll

#Region "Member"
        Private stAllName As String

        Private stFolderPath As String
        Private stStandardFullName As String
        Private stStandardFullPath As String
        Private stmyPDMtoolsFullName As String
        Private stmyPDMtoolsFullPath As String
        Private stDocPrinterFullName As String
        Private stDocPrinterFullPath As String
        Private stDocPublicationFullName As String
        Private stDocPublicationFullPath As String
        Private stRevisionTableFullName As String
        Private stRevisionTableFullPath As String
        Private stmyPDMStandardFullName As String
        Private stDocBundleFullPath As String
        Private stDragToPDMFullPath As String
        ''' <summary>
        ''' Holds every matched full path in the order it was found, across all AddFolder calls, so
        ''' adding the same folder twice records its files twice.
        ''' </summary>
        Private loFilesPath As List(Of String)

#End Region

#Region "Property"

        ''' <summary>
        ''' Directory of the last file matched by AddFolder, as returned by Path.GetDirectoryName;
        ''' it stays Nothing until a match is found.
        ''' </summary>
        Public ReadOnly Property GetPathDll() As String
            Get
                Return stFolderPath
            End Get
        End Property

        Public ReadOnly Property GetAllDll() As List(Of String)
            Get
                Return loFilesPath
            End Get
        End Property

#End Region

#Region "Public Method"

        ''' <summary>
        ''' Throws if the argument is null, empty or not an existing folder. A later call overwrites
        ''' the stored path for each name it finds again and leaves the other names as they were.
        ''' </summary>
        Public Sub AddFolder(ByVal v_ssDirectory As String)
            ' Perform Checks
            If ((v_ssDirectory Is Nothing) OrElse (v_ssDirectory.Length <= 0)) Then
                Throw New ArgumentNullException("", "Invalid v_ssDirectory (Empty)")
            End If
            If Not Directory.Exists(v_ssDirectory) Then
                Throw New System.ApplicationException("Invalid Folder")
            End If
            ' Searches only the top level of the folder, not its subfolders.
            Dim lsArray As String() = Directory.GetFiles(v_ssDirectory, "*.dll")


            Dim stFilename As String
            Dim saExe As String() = Directory.GetFiles(v_ssDirectory, "*.exe")
            If (Not ((saExe) Is Nothing) AndAlso (saExe.Length > 0)) Then
                Dim laLen As Integer = lsArray.Length
                ' Appends the executables after the libraries, for example 3 dlls and 2 exes give
                ' an array of 5 with the exes at indexes 3 and 4.
                Array.Resize(lsArray, (lsArray.Length + saExe.Length))
                Dim i As Integer
                For i = 0 To (saExe.Length - 1)
                    lsArray((laLen + i)) = saExe(i)
                Next i
            End If

            For Each stFilename In lsArray
                Try

                    ' Compares only the file name part of each path with the seven expected names;
                    ' any other file in the folder is ignored.
                    If ((Path.GetFileName(stFilename) = "myPDMtools.dll") Or
                    (Path.GetFileName(stFilename) = "myPDMStandard.dll") Or
                    (Path.GetFileName(stFilename) = "DocPublication.dll") Or
                    (Path.GetFileName(stFilename) = "RevisionTable.dll") Or
                    (Path.GetFileName(stFilename) = "DocPrinter.dll") Or
                    (Path.GetFileName(stFilename) = "DocBundle.exe") Or
                    (Path.GetFileName(stFilename) = "DragToPDM.exe")) Then

                        loFilesPath.Add(stFilename)
                        stFolderPath = Path.GetDirectoryName(stFilename)

                        If (Path.GetFileName(stFilename) = "myPDMStandard.dll") Then
                            stStandardFullPath = stFilename
                        ElseIf (Path.GetFileName(stFilename) = "RevisionTable.dll") Then
                            stRevisionTableFullPath = stFilename
                        ElseIf (Path.GetFileName(stFilename) = "DocPublication.dll") Then
                            stDocPublicationFullPath = stFilename
                        ElseIf (Path.GetFileName(stFilename) = "myPDMtools.dll") Then
                            stmyPDMtoolsFullPath = stFilename
                        ElseIf (Path.GetFileName(stFilename) = "DocPrinter.dll") Then
                            stDocPrinterFullPath = stFilename
                        ElseIf (Path.GetFileName(stFilename) = "DocBundle.exe") Then
                            stDocBundleFullPath = stFilename
                        ElseIf (Path.GetFileName(stFilename) = "DragToPDM.exe") Then
                            stDragToPDMFullPath = stFilename
                        End If

                    End If
                Catch ex As Exception

                End Try
            Next
        End Sub

        Public Sub SetAssemblyResolve()
            ' Each call adds one more subscription, and Dispose removes one.
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf AssemblyResolveEventHandler
        End Sub

        Public Function AssemblyResolveEventHandler(sender As Object, args As ResolveEventArgs) As Reflection.Assembly
            Dim loDll As System.Reflection.Assembly = Nothing
            ' Satellite resource lookups return Nothing, so the runtime goes on with its own
            ' resource fallback instead of loading a main assembly for them.
            If args.Name.Contains(".resources") Then
                Return Nothing
            End If

            Try

                If args.Name.Contains("DocPublication") Then
                    loDll = Reflection.Assembly.LoadFrom(stDocPublicationFullPath)
                ElseIf args.Name.Contains("RevisionTable") Then
                    loDll = Reflection.Assembly.LoadFrom(stRevisionTableFullPath)
                ElseIf args.Name.Contains("myPDMStandard") Then
                    loDll = Reflection.Assembly.LoadFrom(stStandardFullPath)
                ElseIf args.Name.Contains("myPDMtools") Then
                    loDll = Reflection.Assembly.LoadFrom(stmyPDMtoolsFullPath)
                ElseIf args.Name.Contains("DocPrinter") Then
                    loDll = Reflection.Assembly.LoadFrom(stDocPrinterFullPath)
                ElseIf args.Name.Contains("DocBundle") Then
                    loDll = Reflection.Assembly.LoadFrom(stDocBundleFullPath)
                ElseIf args.Name.Contains("DragToPDM") Then
                    loDll = Reflection.Assembly.LoadFrom(stDragToPDMFullPath)
                End If
            Catch ex As Exception
                loDll = Nothing
            End Try

            ' Also Nothing when the name matches none of the branches, which lets other handlers
            ' or the default failure take over.
            Return loDll
        End Function

#End Region

#Region "Constructor"

        Public Sub New(ByVal _stAllName As String)
            stAllName = _stAllName
            ' The list is created here so that AddFolder can add to it right away.
            loFilesPath = New List(Of String)
        End Sub

#End Region

#Region "Destructor"
        ''' <summary>
        ''' Unhooks the same handler delegate that SetAssemblyResolve added; after this, GetAllDll
        ''' returns Nothing.
        ''' </summary>
        Public Sub Dispose()
            RemoveHandler System.AppDomain.CurrentDomain.AssemblyResolve, AddressOf AssemblyResolveEventHandler
            loFilesPath = Nothing
        End Sub


#End Region

    End Class

End Namespace
