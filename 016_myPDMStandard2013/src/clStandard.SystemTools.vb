' Collects Windows process, shell, registry, collection and memory helpers used across the
' application, and most of them log any exception through myCAD_WriteErrInLog and return a neutral
' value instead of throwing. Process helpers find, inspect and kill processes by executable name,
' using the main window handle to tell visible applications from background ones. The
' installed-application and 64-bit checks read the registry through the clRegister held in
' mcRegister, so they need the constructor that takes a clRegister. The Explorer restart methods
' first record the open folder windows through the Shell COM object, then kill and relaunch
' explorer.exe to reopen them.
Imports System.Xml.XPath
Imports Microsoft.Win32
Imports System.IO
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Graphics
Imports System.Drawing.Imaging
Imports System.Drawing.Image
Imports VB = Microsoft.VisualBasic
Partial Public Class clStandard
    Inherits StandardShared
    ''' <summary>
    ''' Registry accessor set only by the clRegister constructor; after the string constructor it
    ''' stays Nothing, so GetInstalledApplications and IsX64 hit an exception, log it and return
    ''' Nothing or False.
    ''' </summary>
    Private mcRegister As clRegister
    Private _p1 As String

    <System.Runtime.InteropServices.DllImport("user32.dll",
                EntryPoint:="FindWindow", SetLastError:=True)>
    Private Shared Function FindWindow(lpClassName As String, lpWindowName As String) As IntPtr
    End Function


    ''' <summary>
    ''' Maps application kinds to the process names chosen in KillProcess; a value with no Case
    ''' there leaves the searched name empty.
    ''' </summary>
    Public Enum e_Process
        WinWord = 1
        Excel = 2
        SldWorks = 3
        DraftSight = 4
        AutoCad = 5
        explorer = 6
        PDMAdmin = 7
        AutoCadLicense = 8
        FARO = 9
        ' The name 002 uses.
        eExcel = Excel
    End Enum

    ''' <summary>
    ''' Values run from 0 in declaration order; the registry calls in this class pass
    ''' clRegister.e_RootRegistry instead of this enum.
    ''' </summary>
    Public Enum e_RootRegistry
        CurrentUser
        LocalMachine
        ClassesRoot
        Users
        PerformanceData
        CurrentConfig
        DynData
    End Enum

    ''' <summary>
    ''' Use this constructor when registry-based methods such as GetInstalledApplications or IsX64
    ''' will be called.
    ''' </summary>
    Public Sub New(Register As clRegister)
        mcRegister = Register
    End Sub

    Public Sub New(p1 As String)
        _p1 = p1
    End Sub


    Public Function GetApplicationVersion() As String

        Try

            ' The result is an empty string on both the normal and the error path.
            GetApplicationVersion = ""

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Treats a process as alive only if its memory counters move, and takes about ten seconds
    ''' because Wait(5) runs after each of the two samples.
    ''' </summary>
    Public Function IsValideProcess(ByRef oProcess As Process) As Boolean

        Try

            If oProcess Is Nothing Then Return False

            Dim WorkingSet64() As Double = New Double(1) {}
            Dim VirtualMemorySize64() As Double = New Double(1) {}

            For i As Integer = 0 To 1
                ' Refresh is needed, otherwise Process returns the cached values from the first
                ' read and the two samples would always match.
                oProcess.Refresh()

                WorkingSet64(i) = oProcess.WorkingSet64
                VirtualMemorySize64(i) = oProcess.VirtualMemorySize64

                Wait(5)

            Next

            ' Identical working set and virtual size across the two samples are read as an idle or
            ' stalled process; any change in either counter counts as valid.
            If WorkingSet64(0) = WorkingSet64(1) AndAlso VirtualMemorySize64(0) = VirtualMemorySize64(1) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

    ''' <summary> KillProcess - Ferme les processus en cours
    ''' <para >OnlyHiddenProcesses = True   Tu n'arrêtes que les apps qui ne sont pas visibles (Icone dans la taskbar)</para>  
    ''' <para >OnlyHiddenProcesses = False  Tu arrêtes les apps qui sont visbles (via icone taskbar) ou non visibles</para> 
    ''' </summary>
    Public Sub KillProcess(ProcessType As e_Process, Optional OnlyHiddenProcesses As Boolean = True, Optional force As Boolean = False, Optional id As Integer = 0)
        Dim lpName As String = ""

        Select Case ProcessType

            Case e_Process.Excel
                lpName = "Excel"
            Case e_Process.SldWorks
                lpName = "SldWorks"
            Case e_Process.WinWord
                lpName = "WinWord"
            Case e_Process.DraftSight
                lpName = "DraftSight"
            Case e_Process.AutoCad
                lpName = "acad"
            Case e_Process.AutoCadLicense
                lpName = "AdskLicensingAgent"
            Case e_Process.explorer
                lpName = "explorer"
            Case e_Process.PDMAdmin
                lpName = "ConisioAdmin"
        End Select

        ' Rules in priority order: a nonzero id kills only that PID and ignores force and
        ' OnlyHiddenProcesses, force kills every match, otherwise only windowless processes die
        ' unless OnlyHiddenProcesses is False.
        For Each oProcess As Process In Process.GetProcessesByName(lpName)
            Try

                If id <> 0 Then
                    If oProcess.Id = id Then
                        oProcess.Kill()
                    End If
                Else
                    If force Then
                        oProcess.Kill()
                    Else
                        If oProcess.MainWindowHandle = 0 Or (OnlyHiddenProcesses = False) Then
                            oProcess.Kill()
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Next

    End Sub

    Public Function IsLoadingDrawing() As Boolean

        Try
            For Each oProcess As Process In Process.GetProcesses
                ' The name comparison ignores case because it lowercases; if the enumeration
                ' throws, the function falls through and returns the default False.
                If oProcess.ProcessName.ToLower = "sldbgproc" Then
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    Public Function PreviousInstance(Optional ProcessName As String = "") As Boolean

        Try
            If ProcessName = "" Then
                ProcessName = Process.GetCurrentProcess.ProcessName
            End If

            ' UBound is the count minus one, so this is True only when two or more processes share
            ' the name, which counts the current one when ProcessName defaults to it.
            If UBound(Process.GetProcessesByName(ProcessName)) > 0 Then Return True

            Return False

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' renvoi le process qu'il a trouvé par son nom
    ''' </summary>
    ''' <returns>Process</returns>
    Public Function GetProcessByName(ProcessName As String, Optional blVisible As Boolean = True) As Process

        Try
            ' With blVisible the first process that owns a main window is returned; without it the
            ' first match is returned whatever its window state.
            If Process.GetProcessesByName(ProcessName).Length Then

                For Each mcProcess As Process In Process.GetProcessesByName(ProcessName)

                    If blVisible Then
                        If mcProcess.MainWindowHandle <> 0 Then
                            Return mcProcess
                        End If
                    Else
                        Return mcProcess
                    End If

                Next
            Else
                Return Nothing
            End If

            Return Nothing
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try
    End Function

    Public Function ShellExecute(EXECommande As String, Optional Argument As String = "", Optional WinStyle As AppWinStyle = AppWinStyle.NormalFocus, Optional Synchrone As Boolean = False) As Boolean

        Try
            ' Command and argument are joined with a single space, so paths containing spaces must
            ' already be quoted by the caller; Synchrone makes Shell wait for the program to exit.
            Shell(EXECommande & " " & Argument, WinStyle, Synchrone)
            Return True
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

    Public Function LinkWebSite(Link As String) As Boolean

        Try
            Dim MyProcess As Process = New Process()
            MyProcess.StartInfo.FileName = Link
            MyProcess.Start()
            Return True
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' On failure the exception text is passed back through MessageError as well as being logged.
    ''' </summary>
    Public Function ShellFile(PathName As String, Optional ByRef MessageError As String = "") As Boolean

        Try
            Dim newProcess As New Process()
            newProcess.StartInfo.FileName = PathName
            newProcess.Start()

            Return True

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            MessageError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a flat array of pairs, name then executable path, e.g. {"SolidWorks X",
    ''' "...\SLDWORKS.exe", "eDrawings X", "...\EModelViewer.exe"}, or Nothing when nothing was
    ''' found.
    ''' </summary>
    Public Function GetInstalledApplications(Optional OnlySW As Boolean = True) As String()

        Try
            Dim SWKeys() As String = mcRegister.GetKeys(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\SolidWorks")
            Dim Retour As New Collection
            Dim stPath As String
            Dim ApplicationNameVersion As String

            For Each ApplicationNameVersion In SWKeys
                ' Only subkeys whose first 12 characters equal "SOLIDWORKS 2", ignoring case, are
                ' taken as product installs.
                If Left(ApplicationNameVersion, 12).ToUpper = "SolidWorks 2".ToUpper Then
                    stPath = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\SolidWorks\" & ApplicationNameVersion & "\Setup", "SolidWorks Folder")
                    ' When the "SolidWorks Folder" value does not name an existing directory, the
                    ' "SolidWorks Location" value is tried instead.
                    If Directory.Exists(stPath) = False Then
                        stPath = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\SolidWorks\" & ApplicationNameVersion & "\Setup", "SolidWorks Location")
                    End If

                    stPath = IO.Path.Combine(stPath, "SLDWORKS.exe")

                    ' A SolidWorks entry is added only when the executable exists, which keeps
                    ' every name paired with its path.
                    If IO.File.Exists(stPath) Then
                        Retour.Add(ApplicationNameVersion, Nothing)
                        Retour.Add(stPath, Nothing)
                    End If
                End If
            Next

            If Not OnlySW Then

                stPath = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\Tools.exe", "")
                If IO.File.Exists(stPath) Then
                    Retour.Add("Viewer myCAD", Nothing)
                    Retour.Add(stPath, Nothing)
                End If


                For Each FolderPath As String In IO.Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles))
                    stPath = FolderPath
                    ApplicationNameVersion = IO.Path.GetFileName(stPath)
                    ' eDrawings folders under Common Program Files are added without checking that
                    ' EModelViewer.exe exists.
                    If Left(ApplicationNameVersion, 9).ToUpper = "eDrawings".ToUpper Then
                        Retour.Add(ApplicationNameVersion, Nothing)
                        Retour.Add(IO.Path.Combine(FolderPath, "EModelViewer.exe"), Nothing)
                    End If
                Next

            End If

            If Retour.Count > 0 Then
                Dim skeys(0 To Retour.Count - 1) As String
                For i As Integer = 0 To Retour.Count - 1
                    ' VB Collection indexes start at 1, hence i + 1 when copying into the
                    ' zero-based array.
                    skeys(i) = Retour.Item(i + 1)
                Next
                Return skeys
            End If
            Return Nothing
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tests whether lgOption is one of the set bits of lgValue by walking powers of two from 2^32
    ''' down and subtracting each set bit. For example, lgValue = 6 and lgOption = 2: at mask 4, 6
    ''' &gt;= 4 but 4 &lt;&gt; 2, so the value becomes 2; at mask 2, 2 &gt;= 2 and the mask equals
    ''' the option, so the result is True.
    ''' </summary>
    Public Function ThisParameter(lgValue As Long, lgOption As Long) As Boolean

        Try
            Dim lgMask As Long
            lgMask = &H100000000 '2^32
            Do While 1
                If lgValue >= lgMask Then
                    If lgMask = lgOption Then
                        Return True
                    Else
                        lgValue = lgValue - lgMask
                    End If
                End If
                ' Division gives a Double that is converted back to Long; 1 / 2 rounds to 0, which
                ' ends the loop through the check below.
                lgMask = lgMask / 2

                If lgMask < 1 Then
                    Exit Do
                End If
            Loop
            Return False
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Function


    ''' <summary>
    ''' Busy-waits while pumping Windows messages, so the UI stays responsive but re-entrant events
    ''' can run during the delay.
    ''' </summary>
    Public Sub Wait(dbDelais As Double)

        Try

            Dim TimeNow As Double

            TimeNow = VB.DateAndTime.Timer
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until ((VB.DateAndTime.Timer - TimeNow + 86400) Mod 86400) > dbDelais

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    Public Function IsX64(Optional ByRef stType As String = "", Optional ByRef oLog As StreamWriter = Nothing) As Boolean


        Try

            Dim stBase As String = System.IO.Path.GetPathRoot(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System))

            ' Both the Wow6432Node registry key and a SysWOW64 folder on the system drive must
            ' exist to report X64; on an exception stType is left unchanged and the result is
            ' False.
            If mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Wow6432Node") And IO.Directory.Exists(Path.Combine(stBase, "WINDOWS\SysWOW64")) Then

                stType = "X64"

                Return True
            Else

                stType = "X86"

                Return False
            End If

        Catch ex As Exception

            myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try

    End Function

    ''' <summary>
    ''' Builds a new collection with the items of the first collection followed by those of the
    ''' second; either argument may be Nothing, and keys are not carried over.
    ''' </summary>
    Public Function AddCollection(Collection1 As VB.Collection, Collection2 As VB.Collection) As VB.Collection

        Try
            Dim nCollec As New VB.Collection
            If Not Collection1 Is Nothing Then
                For Each var As Object In Collection1
                    nCollec.Add(var)
                Next
            End If
            If Not Collection2 Is Nothing Then
                For Each var2 As Object In Collection2
                    nCollec.Add(var2)
                Next
            End If

            Return nCollec

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return New VB.Collection
        End Try

    End Function

    ''' <summary>
    ''' Matches by reference identity (Is) and removes only the first matching item, using its
    ''' 1-based position.
    ''' </summary>
    Public Function RemoveCollectionItem(ByRef clCollection As VB.Collection, Item As Object) As Boolean

        Try

            Dim blExiste As Boolean = False
            Dim iIndex As Integer = 0
            For Each var As Object In clCollection
                iIndex += 1
                If Item Is var Then
                    blExiste = True
                    Exit For
                End If
            Next

            If blExiste Then clCollection.Remove(iIndex)

            Return blExiste

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Function

    ''' <summary>
    ''' Uses Equals, so equal values match even when they are different objects; a Nothing Item
    ''' throws, which is logged and returns False.
    ''' </summary>
    Public Function IsPresentInCollection(ByRef clCollection As VB.Collection, Item As Object) As Boolean

        Try

            For Each var As Object In clCollection
                If Item.Equals(var) Then
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Function

    ''' <summary>
    ''' Appends oValue by reallocating the array one slot larger and handing the new array back
    ''' through saList; the existing array must be an Object() or the cast fails and is only logged.
    ''' </summary>
    Public Sub AddArrayList(ByRef saList As System.Array, oValue As Object, Optional blNoDuplicate As Boolean = False, Optional ByRef blexiste As Boolean = False)

        Try
            Dim oArray As Object()

            If saList Is Nothing Then
                ReDim oArray(0)
                oArray(0) = oValue
                saList = DirectCast(oArray, System.Array)
            Else
                oArray = DirectCast(saList, Object())
                If blNoDuplicate Then
                    For Each var As Object In oArray
                        If var.Equals(oValue) Then
                            ' blexiste is set only when blNoDuplicate is True; otherwise it keeps
                            ' the caller's value.
                            blexiste = True
                            Exit Sub
                        End If
                    Next
                    blexiste = False
                    ReDim Preserve oArray(0 To saList.Length)
                    oArray(saList.Length) = oValue
                    saList = DirectCast(oArray, System.Array)
                Else
                    ReDim Preserve oArray(0 To saList.Length)
                    oArray(saList.Length) = oValue
                    saList = DirectCast(oArray, System.Array)
                End If
            End If

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub


    Private Class AutoShrink

        ''' <summary>
        ''' Forces a full collection and finalizer run, then on NT platforms asks Windows to trim
        ''' working sets, which the -1, -1 pair means removing as many pages as possible.
        ''' </summary>
        Public Shared Sub Dirty(Optional ByVal v_glssProcessName As System.Collections.Generic.List(Of String) = Nothing)
            GC.Collect()
            GC.WaitForPendingFinalizers()

            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                ' With no list the current process is trimmed; with a list every running process
                ' with each listed name is trimmed.
                If v_glssProcessName Is Nothing Then
                    SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess.Handle, -1, -1)
                Else
                    For Each str_process In v_glssProcessName
                        For Each clProcess In System.Diagnostics.Process.GetProcessesByName(str_process)
                            SetProcessWorkingSetSize(clProcess.Handle, -1, -1)
                        Next
                    Next
                End If
            End If
        End Sub

        <System.Runtime.InteropServices.DllImport("kernel32.dll",
                    EntryPoint:="SetProcessWorkingSetSize")>
        Private Shared Function SetProcessWorkingSetSize(proc As IntPtr, min As Integer, max As Integer) As Boolean
        End Function

    End Class

    Public Sub FreesMemory(glProcessName As System.Collections.Generic.List(Of String))

        Try

            ' The second call without arguments makes sure the current process is trimmed too,
            ' after the named processes.
            AutoShrink.Dirty(glProcessName)
            AutoShrink.Dirty()

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub
    ''' <summary> RestartExplorer est ok
    ''' </summary>
    ''' <returns>Return Bool </returns>
    Public Function RestartExplorer() As Boolean

        Try
            ' Open folder windows must be read before the kill, because the Shell windows list is
            ' gone once Explorer ends.
            Dim oPathExplorer As List(Of String) = GetOpenPathExplorer()

            'kill everything that's explorer right now
            KillProcess(clStandard.e_Process.explorer, True, True)

            ' Short pause so the killed Explorer processes can exit before new ones start.
            System.Threading.Thread.Sleep(500)

            'restart Explorer (this builds the desktop)
            Try
                If oPathExplorer Is Nothing OrElse oPathExplorer.Count = 0 Then Shell("explorer.exe", vbNormalFocus)
                oPathExplorer?.ForEach(Function(s) Shell("explorer.exe /open," & s, vbNormalFocus))
            Catch
                Shell("explorer.exe,", vbNormalFocus)
            End Try

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function GetOpenPathExplorer() As List(Of String)

        Dim oExplorer As New List(Of String)

        Dim oShell As Object

        Try

            oShell = Activator.CreateInstance(Type.GetTypeFromProgID("Shell.Application"))

            For Each winShell In oShell.Windows()
                If winShell.LocationURL.StartsWith("file:///") Then
                    oExplorer.Add(winShell.LocationURL)
                End If
            Next

        Catch ex As Exception
        End Try

        Return oExplorer

    End Function

    Public Function RestartExp_myPDMtools_AndOpen(path As String) As Boolean

        Try
            Dim oPathExplorer As List(Of String) = GetOpenPathExplorer()

            'kill everything that's explorer right now
            KillProcess(clStandard.e_Process.explorer, True, True)

            System.Threading.Thread.Sleep(200)

            'restart Explorer (this builds the desktop)
            Try
                ' Recorded folders are reopened with /select and quoted; the fallback plain
                ' Explorer starts only if this loop throws.
                oPathExplorer?.ForEach(Function(s) Shell("explorer.exe /select,""" + s & """", vbNormalFocus))
            Catch
                Shell("explorer.exe", vbNormalFocus)
            End Try

            ' The requested path is opened in its own window, quoted so spaces survive, after the
            ' previous folders have been restored.
            Shell("explorer.exe" + " " + """" + path + """", vbNormalFocus)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function


End Class
