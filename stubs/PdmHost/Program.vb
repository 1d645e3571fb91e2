' Stand-in for the PDM host's part, and no more: it opens a vault folder as the stand-in vault,
' loads the add-in TorteLin.myPDMtools.Generate from TorteLin.dll beside it, calls GetAddInInfo,
' prints the commands and hooks the add-in registered, runs one of them through OnCmd on the
' files named, and prints what that changed in the vault's data file.
'
'   PdmHost.exe <vaultFolder> [list | menu <id> | hook <PostAdd|PreAdd|PreState|PostUnlock> | hook CardButton "<button command>" | task <name>] [files...]
Module Program

    Private Const AddInAssembly As String = "TorteLin.dll"
    Private Const AddInType As String = "TorteLin.myPDMtools.Generate"

    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: PdmHost.exe <vaultFolder> [list | menu <id> | hook <PostAdd|PreAdd|PreState|PostUnlock> | hook CardButton ""<button command>"" | task <name>] [files...]")
            Return 1
        End If
        Dim root As String = Path.GetFullPath(args(0).Replace("\"c, Path.DirectorySeparatorChar))
        Dim verb As String = If(args.Length > 1, args(1).ToLowerInvariant(), "list")
        Dim argument As String = Nothing
        Dim first As Integer = 2
        If verb = "menu" OrElse verb = "hook" OrElse verb = "task" Then
            If args.Length < 3 Then
                Console.Error.WriteLine("'" & verb & "' needs an argument.")
                Return 1
            End If
            argument = args(2)
            first = 3
            ' A card button's command (its comment) follows the hook's name.
            If verb = "hook" AndAlso argument.ToLowerInvariant() = "cardbutton" Then
                If args.Length < 4 Then
                    Console.Error.WriteLine("'hook CardButton' needs the button's command.")
                    Return 1
                End If
                first = 4
            End If
        ElseIf verb <> "list" Then
            Console.Error.WriteLine("unknown command '" & args(1) & "'")
            Return 1
        End If
        Dim files As String() = args.Skip(first).ToArray()

        ' The vault: the folder (created when missing) with its data file, logged in automatically.
        Directory.CreateDirectory(root)
        Dim vault As New EdmVault5Class()
        vault.LoginAuto(root, 0)
        Dim dataFile As String = Path.Combine(vault.RootFolderPath, "vault.pdm.xml")
        Console.WriteLine("Vault '" & vault.Name & "' at " & vault.RootFolderPath & ", logged in as " & vault.GetLoggedInUser().Name)
        Dim before As XDocument = XDocument.Load(dataFile)

        ' The add-in, created by reflection as the host does.
        Dim addIn As IEdmAddIn5 = CreateAddIn()
        If addIn Is Nothing Then Return 2

        Dim cmdMgr As New EdmCmdMgr()
        Dim info As New EdmAddInInfo()
        addIn.GetAddInInfo(info, vault, cmdMgr)
        Console.WriteLine("Add-in: " & info.mbsAddInName & " (" & info.mbsCompany & ") " & info.mbsDescription & ", version " & info.mlAddInVersion &
                          ", needs " & info.mlRequiredVersionMajor & "." & info.mlRequiredVersionMinor)
        Console.WriteLine("Commands:")
        For Each c As EdmRegisteredCmd In cmdMgr.Commands
            Console.WriteLine("  " & c.CmdID.ToString().PadLeft(6) & "  " & c.MenuString & "  [flags " & c.Flags & "]")
        Next
        Console.WriteLine("Hooks:")
        For Each h As EdmCmdType In cmdMgr.Hooks
            Console.WriteLine("  " & CInt(h).ToString().PadLeft(6) & "  " & If([Enum].IsDefined(GetType(EdmCmdType), h), h.ToString(), ""))
        Next
        If verb = "list" Then Return 0

        Dim cmd As New EdmCmd With {.mpoVault = vault, .mbsComment = "", .mlCurrentFolderID = vault.RootFolderID}
        Dim data As EdmCmdData()
        Select Case verb
            Case "menu"
                Dim id As Integer
                If Not Integer.TryParse(argument, id) OrElse Not cmdMgr.Commands.Any(Function(c) c.CmdID = id) Then
                    Console.Error.WriteLine("The add-in registered no menu command " & argument & ".")
                    Return 1
                End If
                cmd.meCmdType = EdmCmdType.EdmCmd_Menu
                cmd.mlCmdID = id
                data = SelectionData(vault, files, False)
            Case "hook"
                Dim type As EdmCmdType
                Select Case argument.ToLowerInvariant()
                    Case "postadd" : type = EdmCmdType.EdmCmd_PostAdd
                    Case "preadd" : type = EdmCmdType.EdmCmd_PreAdd
                    Case "cardbutton" : type = EdmCmdType.EdmCmd_CardButton
                    Case "prestate" : type = EdmCmdType.EdmCmd_PreState
                    Case "postunlock" : type = EdmCmdType.EdmCmd_PostUnlock
                    Case Else
                        Console.Error.WriteLine("unknown hook '" & argument & "' (PostAdd, PreAdd, PreState, PostUnlock or CardButton)")
                        Return 1
                End Select
                If type <> EdmCmdType.EdmCmd_CardButton AndAlso Not cmdMgr.Hooks.Contains(type) Then Console.WriteLine("The add-in did not hook " & type.ToString() & "; it is sent all the same.")
                cmd.meCmdType = type
                data = HookData(vault, type, files)
                If data Is Nothing Then Return 1
                ' A card button: the button's command in the comment, the card's variables in the command and in each item.
                If type = EdmCmdType.EdmCmd_CardButton Then
                    cmd.mbsComment = args(3)
                    If data.Length > 0 Then cmd.mpoExtra = data(0).mpoExtra
                End If
            Case Else
                cmd.meCmdType = EdmCmdType.EdmCmd_TaskRun
                Dim instance As New EdmTaskInstance(vault, argument)
                cmd.mpoExtra = instance
                data = SelectionData(vault, files, False)
                ' A task's selection gives each item's type: 1 a file, 2 a folder (its ID then in mlObjectID1).
                For i As Integer = 0 To data.Length - 1
                    data(i).mlLongData1 = If(data(i).mlObjectID1 = 0, 2, 1)
                    If data(i).mlObjectID1 = 0 Then data(i).mlObjectID1 = data(i).mlObjectID2
                Next
        End Select
        If data.Length > 0 AndAlso data(0).mlObjectID2 <> 0 Then cmd.mlCurrentFolderID = data(0).mlObjectID2

        Console.WriteLine("OnCmd " & cmd.meCmdType.ToString() & If(cmd.mlCmdID <> 0, " " & cmd.mlCmdID, "") & " on " & data.Length & " item(s)")
        addIn.OnCmd(cmd, data)
        Console.WriteLine("Cancel: " & (cmd.mbCancel <> 0) & ", refresh flags: " & cmd.mlEdmRefreshFlags)

        ' The card writes the variables the button set once OnCmd returns.
        If cmd.meCmdType = EdmCmdType.EdmCmd_CardButton Then
            Dim cards As New List(Of Object) From {cmd.mpoExtra}
            cards.AddRange(data.Select(Function(d) d.mpoExtra))
            For Each card As IEdmEnumeratorVariable5 In cards.OfType(Of IEdmEnumeratorVariable5)().Distinct()
                card.Flush()
            Next
        End If

        ' What the host does once the add-in let a pre-hook through.
        If cmd.meCmdType = EdmCmdType.EdmCmd_PreState AndAlso cmd.mbCancel = 0 Then
            For Each d As EdmCmdData In data
                Dim file As IEdmFile5 = CType(vault.GetObject(EdmObjectType.EdmObject_File, d.mlObjectID1), IEdmFile5)
                file.ChangeState(d.mlObjectID3, d.mlObjectID2, "", 0)
            Next
        End If

        Console.WriteLine("Changes in the vault:")
        PrintChanges(before, XDocument.Load(dataFile))
        Return 0
    End Function

    ''' <summary>Creates the add-in from the assembly beside the host; Nothing (and why) when it can't.</summary>
    Private Function CreateAddIn() As IEdmAddIn5
        Dim dll As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, AddInAssembly)
        Try
            Dim asm As Assembly = Assembly.LoadFrom(dll)
            Dim t As Type = asm.GetType(AddInType, False)
            If t Is Nothing Then
                Console.Error.WriteLine("The add-in can't be created yet: " & AddInAssembly & " holds no " & AddInType & ".")
                Return Nothing
            End If
            Dim o As Object = Activator.CreateInstance(t)
            Dim addIn As IEdmAddIn5 = TryCast(o, IEdmAddIn5)
            If addIn Is Nothing Then Console.Error.WriteLine("The add-in can't be used: " & AddInType & " does not implement IEdmAddIn5.")
            Return addIn
        Catch ex As Exception
            Console.Error.WriteLine("The add-in can't be created: " & ex.GetBaseException().Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>The path of a file named on the command line: rooted as given, else under the vault root, else from here.</summary>
    Private Function FullName(vault As IEdmVault5, name As String) As String
        Dim p As String = name.Replace("\"c, Path.DirectorySeparatorChar)
        If Path.IsPathRooted(p) Then Return Path.GetFullPath(p)
        Dim inVault As String = Path.Combine(vault.RootFolderPath, p)
        If File.Exists(inVault) OrElse Directory.Exists(inVault) Then Return inVault
        Return Path.GetFullPath(p)
    End Function

    ''' <summary>One EdmCmdData per file (file id, folder id, folder id) or folder (0, folder id), as a selection.</summary>
    Private Function SelectionData(vault As IEdmVault5, files As String(), addMissing As Boolean) As EdmCmdData()
        Dim list As New List(Of EdmCmdData)
        For Each name As String In files
            Dim full As String = FullName(vault, name)
            If Directory.Exists(full) Then
                Dim folder As IEdmFolder5 = vault.GetFolderFromPath(full)
                If folder Is Nothing Then Throw New ArgumentException(full & " is not in the vault.")
                list.Add(New EdmCmdData With {.mlObjectID1 = 0, .mlObjectID2 = folder.ID, .mlObjectID3 = folder.ID, .mbsStrData1 = full})
                Continue For
            End If
            Dim parent As IEdmFolder5 = Nothing
            Dim f As IEdmFile5 = vault.GetFileFromPath(full, parent)
            If f Is Nothing Then Throw New ArgumentException(full & " is not a file of the vault.")
            list.Add(New EdmCmdData With {.mlObjectID1 = f.ID, .mlObjectID2 = parent.ID, .mlObjectID3 = parent.ID, .mbsStrData1 = f.GetLocalPath(parent.ID)})
        Next
        Return list.ToArray()
    End Function

    ''' <summary>What the host does before a hook, and the data it sends with it.</summary>
    Private Function HookData(vault As EdmVault5, type As EdmCmdType, files As String()) As EdmCmdData()
        Dim list As New List(Of EdmCmdData)
        For Each name As String In files
            Dim full As String = FullName(vault, name)
            Dim parent As IEdmFolder5 = Nothing
            Dim f As IEdmFile5 = vault.GetFileFromPath(full, parent)
            Select Case type
                Case EdmCmdType.EdmCmd_PostAdd, EdmCmdType.EdmCmd_PreAdd
                    ' A file from outside the vault is added to its root first (checked out, as added files are).
                    If f Is Nothing Then
                        parent = vault.RootFolder
                        Dim id As Integer = parent.AddFile(0, full)
                        f = CType(vault.GetObject(EdmObjectType.EdmObject_File, id), IEdmFile5)
                        Console.WriteLine("Added " & f.GetLocalPath(parent.ID) & " (id " & f.ID & ")")
                    End If
                    list.Add(New EdmCmdData With {.mlObjectID1 = f.ID, .mlObjectID2 = parent.ID, .mbsStrData1 = f.GetLocalPath(parent.ID)})
                Case EdmCmdType.EdmCmd_PreState
                    If f Is Nothing Then Console.Error.WriteLine(full & " is not a file of the vault.") : Return Nothing
                    ' The first transition that leaves the file's state.
                    Dim store As XDocument = XDocument.Load(Path.Combine(vault.RootFolderPath, "vault.pdm.xml"))
                    Dim stateId As Integer = f.CurrentState.ID
                    Dim t As XElement = store.Root.Element("workflows").Descendants("transition").FirstOrDefault(Function(x) CInt(x.Attribute("from")) = stateId)
                    If t Is Nothing Then Console.Error.WriteLine(f.Name & " has no transition from its state.") : Return Nothing
                    list.Add(New EdmCmdData With {.mlObjectID1 = f.ID, .mlObjectID2 = parent.ID, .mlObjectID3 = CInt(t.Attribute("id")), .mlObjectID4 = vault.GetLoggedInUser().ID,
                                                  .mlLongData1 = stateId, .mlLongData2 = CInt(t.Attribute("to")), .mbsStrData1 = f.GetLocalPath(parent.ID), .mbsStrData2 = CStr(t.Attribute("name"))})
                Case EdmCmdType.EdmCmd_CardButton
                    ' The card of a file of the vault, shown in its file configuration ("@").
                    If f Is Nothing Then Console.Error.WriteLine(full & " is not a file of the vault.") : Return Nothing
                    list.Add(New EdmCmdData With {.mlObjectID1 = f.ID, .mlObjectID2 = parent.ID, .mbsStrData1 = "", .mpoExtra = f.GetEnumeratorVariable()})
                Case Else
                    ' PostUnlock follows a check-in: the file is checked in (out first when it is not).
                    If f Is Nothing Then Console.Error.WriteLine(full & " is not a file of the vault.") : Return Nothing
                    If Not f.IsLocked Then f.LockFile(parent.ID, 0, 0)
                    f.UnlockFile(0, "PdmHost", 0)
                    Console.WriteLine("Checked in " & f.GetLocalPath(parent.ID) & ", version " & f.CurrentVersion)
                    list.Add(New EdmCmdData With {.mlObjectID1 = f.ID, .mlObjectID2 = parent.ID, .mlLongData1 = f.CurrentVersion, .mbsStrData1 = f.GetLocalPath(parent.ID)})
            End Select
        Next
        Return list.ToArray()
    End Function

    ''' <summary>Prints the lines of the data file that went (-) and came (+).</summary>
    Private Sub PrintChanges(before As XDocument, after As XDocument)
        Dim a As List(Of String) = Flatten(before.Root, "")
        Dim b As List(Of String) = Flatten(after.Root, "")
        Dim gone As List(Of String) = a.Except(b).ToList()
        Dim came As List(Of String) = b.Except(a).ToList()
        For Each l As String In gone
            Console.WriteLine("  - " & l)
        Next
        For Each l As String In came
            Console.WriteLine("  + " & l)
        Next
        If gone.Count = 0 AndAlso came.Count = 0 Then Console.WriteLine("  (nothing)")
    End Sub

    Private ReadOnly KeyNames As String() = {"id", "name", "key", "cfg", "ver", "no", "folder", "file", "to", "date"}

    ''' <summary>One line per element: its path by key attributes, its other attributes and its text.</summary>
    Private Function Flatten(e As XElement, prefix As String) As List(Of String)
        Dim keys As String = String.Join(" ", e.Attributes().Where(Function(x) KeyNames.Contains(x.Name.LocalName)).Select(Function(x) x.Name.LocalName & "=" & x.Value))
        Dim path As String = prefix & "/" & e.Name.LocalName & If(keys = "", "", "[" & keys & "]")
        Dim lines As New List(Of String)
        Dim rest As String = String.Join(" ", e.Attributes().Where(Function(x) Not KeyNames.Contains(x.Name.LocalName) AndAlso x.Name.LocalName <> "nextId").Select(Function(x) x.Name.LocalName & "=" & x.Value))
        Dim text As String = If(e.HasElements, "", e.Value)
        lines.Add(path & If(rest = "", "", " " & rest) & If(text = "", "", " = " & text))
        For Each c As XElement In e.Elements()
            lines.AddRange(Flatten(c, path))
        Next
        Return lines
    End Function

End Module
