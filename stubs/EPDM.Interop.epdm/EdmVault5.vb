' Stand-in for the PDM vault object (EdmVault5, the COM class behind IEdmVault5..IEdmVault15).
' It opens a vault folder by its name (the views list) or by its path, logs users in against the
' vault's data file, and hands out the folders, files, users, variables, workflows and utilities
' that the callers ask for. Dialogs of the host (browse for file/folder) are plain WinForms dialogs.
Namespace EPDM.Interop.epdm

    Partial Public Class EdmVault5
        Implements IEdmVault15, IEdmUserMgr7, IEdmVariableMgr7, IEdmWorkflowMgr6, IEdmTemplateMgr5

        Friend Store As VaultStore
        Private _userId As Integer

        '------------------------------------------------------------ views and login
        Private Shared ReadOnly Property ViewsFile As String
            Get
                Dim dir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                If String.IsNullOrEmpty(dir) Then dir = IO.Path.GetTempPath()
                Return IO.Path.Combine(dir, "EPDM", "views.txt")
            End Get
        End Property

        ''' <summary>The local views of this machine: vault name and root folder, one a line.</summary>
        Friend Shared Function ReadViews() As List(Of EdmViewInfo)
            Dim list As New List(Of EdmViewInfo)
            If IO.File.Exists(ViewsFile) Then
                For Each line As String In IO.File.ReadAllLines(ViewsFile)
                    Dim parts() As String = line.Split("|"c)
                    If parts.Length = 2 Then list.Add(New EdmViewInfo With {.mbsVaultName = parts(0), .mbsPath = parts(1)})
                Next
            End If
            Return list
        End Function

        Private Shared Sub RegisterView(name As String, root As String)
            Dim list As List(Of EdmViewInfo) = ReadViews()
            list.RemoveAll(Function(v) String.Equals(v.mbsVaultName, name, StringComparison.OrdinalIgnoreCase) OrElse Not IO.Directory.Exists(v.mbsPath))
            list.Add(New EdmViewInfo With {.mbsVaultName = name, .mbsPath = root})
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ViewsFile))
            IO.File.WriteAllLines(ViewsFile, list.Select(Function(v) v.mbsVaultName & "|" & v.mbsPath).ToArray())
        End Sub

        ''' <summary>Opens the vault named so in the views list, or the vault folder at this path.</summary>
        Private Sub OpenVault(vaultNameOrPath As String)
            Dim root As String = Nothing
            If Not String.IsNullOrEmpty(vaultNameOrPath) AndAlso IO.Directory.Exists(vaultNameOrPath.Replace("\"c, IO.Path.DirectorySeparatorChar)) Then
                root = vaultNameOrPath
            Else
                For Each v As EdmViewInfo In ReadViews()
                    If String.Equals(v.mbsVaultName, vaultNameOrPath, StringComparison.OrdinalIgnoreCase) Then root = v.mbsPath
                Next
            End If
            If root Is Nothing Then Throw New COMException("The vault '" & vaultNameOrPath & "' has no local view on this computer.", &H80040000 Or 1)
            Store = VaultStore.Open(root)
            RegisterView(CStr(Store.VaultEl.Attribute("name")), Store.Root)
        End Sub

        Public Sub Login(bsUserName As String, bsPassword As String, bsVaultName As String) Implements IEdmVault5.Login
            OpenVault(bsVaultName)
            Dim u As XElement = Store.UserElByName(bsUserName)
            If u Is Nothing OrElse CStr(u.Attribute("password")) <> If(bsPassword, "") Then
                _userId = 0
                Throw New COMException("Invalid user name or password.", &H80040000 Or 2)
            End If
            _userId = CInt(u.Attribute("id"))
        End Sub

        Public Sub LoginAuto(bsVaultName As String, lParentWnd As Integer) Implements IEdmVault5.LoginAuto
            OpenVault(bsVaultName)
            Dim u As XElement = Store.UserElByName(CStr(Store.VaultEl.Attribute("defaultUser")))
            If u Is Nothing Then Throw New COMException("No user to log in automatically.", &H80040000 Or 2)
            _userId = CInt(u.Attribute("id"))
        End Sub

        Public Sub LogInWindowsUser(bsUserName As String, bsPassword As String, bsVaultName As String) Implements IEdmVault5.LogInWindowsUser
            Login(bsUserName, bsPassword, bsVaultName)
        End Sub

        Public Function GetLoggedInWindowsUserID(bsVaultName As String) As Integer Implements IEdmVault5.GetLoggedInWindowsUserID
            If Store Is Nothing OrElse Not String.Equals(Name, bsVaultName, StringComparison.OrdinalIgnoreCase) Then Return 0
            Return _userId
        End Function

        Public ReadOnly Property IsLoggedIn As Boolean Implements IEdmVault5.IsLoggedIn
            Get
                Return Store IsNot Nothing AndAlso _userId <> 0
            End Get
        End Property

        Friend Sub CheckLoggedIn()
            If Not IsLoggedIn Then Throw New COMException("Not logged in to the vault.", &H80040000 Or 3)
            Store.ReloadIfChanged()
        End Sub

        Friend ReadOnly Property UserId As Integer
            Get
                Return _userId
            End Get
        End Property

        Friend ReadOnly Property UserEl As XElement
            Get
                Return Store.UserEl(_userId)
            End Get
        End Property

        Public ReadOnly Property Name As String Implements IEdmVault5.Name
            Get
                If Store Is Nothing Then Return ""
                Return CStr(Store.VaultEl.Attribute("name"))
            End Get
        End Property

        Public ReadOnly Property RootFolderPath As String Implements IEdmVault5.RootFolderPath
            Get
                CheckLoggedIn()
                Return Store.Root
            End Get
        End Property

        Public ReadOnly Property RootFolderID As Integer Implements IEdmVault5.RootFolderID
            Get
                CheckLoggedIn()
                Return CInt(Store.FolderElByRel("").Attribute("id"))
            End Get
        End Property

        Public ReadOnly Property RootFolder As IEdmFolder5 Implements IEdmVault5.RootFolder
            Get
                Return New EdmFolder(Me, RootFolderID)
            End Get
        End Property

        Public ReadOnly Property Language As EdmLanguage Implements IEdmVault5.Language
            Get
                Dim a As XAttribute = If(Store Is Nothing, Nothing, Store.VaultEl.Attribute("language"))
                Return If(a Is Nothing, EdmLanguage.EdmLang_English, CType(CInt(a), EdmLanguage))
            End Get
        End Property

        ''' <summary>
        ''' The version reported here is always the fixed 25.0, whereas the real vault reports the
        ''' version of the client installed on the machine.
        ''' </summary>
        Public Sub GetVersion(ByRef plMajorVersion As Integer, ByRef plMinorVersion As Integer) Implements IEdmVault5.GetVersion
            plMajorVersion = 25
            plMinorVersion = 0
        End Sub

        Public Function GetVaultNameFromPath(bsPath As String) As String Implements IEdmVault5.GetVaultNameFromPath
            Dim root As String = VaultStore.FindRoot(bsPath)
            If root Is Nothing Then Return ""
            Return CStr(VaultStore.Open(root).VaultEl.Attribute("name"))
        End Function

        Public Sub GetVaultViews(ByRef ppoViews() As EdmViewInfo, bOnlyLoggedIn As Boolean) Implements IEdmVault5.GetVaultViews
            Dim list As List(Of EdmViewInfo) = ReadViews()
            If bOnlyLoggedIn Then list = list.Where(Function(v) IsLoggedIn AndAlso String.Equals(v.mbsVaultName, Name, StringComparison.OrdinalIgnoreCase)).ToList()
            ppoViews = list.ToArray()
        End Sub

        ''' <summary>
        ''' Here the error name is just "E_EDM_" plus the code in hex, and the message just repeats
        ''' that code; the real vault gives the product's symbolic name and descriptive text for the
        ''' error.
        ''' </summary>
        Public Sub GetErrorString(lErrorCode As Integer, ByRef pbsErrorName As String, ByRef pbsErrorMessage As String) Implements IEdmVault5.GetErrorString
            pbsErrorName = "E_EDM_" & lErrorCode.ToString("X8")
            pbsErrorMessage = GetErrorMessage(lErrorCode)
        End Sub

        Public Function GetErrorMessage(lErrorCode As Integer) As String Implements IEdmVault5.GetErrorMessage
            Return "PDM error 0x" & lErrorCode.ToString("X8")
        End Function

        '------------------------------------------------------------ objects
        Public Function GetObject(eType As EdmObjectType, lObjectID As Integer) As IEdmObject5 Implements IEdmVault5.GetObject
            CheckLoggedIn()
            Select Case eType
                Case EdmObjectType.EdmObject_File
                    If Store.FileEl(lObjectID) Is Nothing Then Throw NotFound("file", lObjectID)
                    Return New EdmFile(Me, lObjectID)
                Case EdmObjectType.EdmObject_Folder
                    If Store.FolderEl(lObjectID) Is Nothing Then Throw NotFound("folder", lObjectID)
                    Return New EdmFolder(Me, lObjectID)
                Case EdmObjectType.EdmObject_User
                    If Store.UserEl(lObjectID) Is Nothing Then Throw NotFound("user", lObjectID)
                    Return New EdmUser(Me, lObjectID)
                Case EdmObjectType.EdmObject_UserGroup
                    If Store.GroupEl(lObjectID) Is Nothing Then Throw NotFound("group", lObjectID)
                    Return New EdmUserGroup(Me, lObjectID)
                Case EdmObjectType.EdmObject_Variable
                    If Store.VariableEl(lObjectID) Is Nothing Then Throw NotFound("variable", lObjectID)
                    Return New EdmVariable(Me, lObjectID)
                Case EdmObjectType.EdmObject_State
                    If Store.StateEl(lObjectID) Is Nothing Then Throw NotFound("state", lObjectID)
                    Return New EdmState(Me, lObjectID)
                ' Unlike the cases above, workflow and card ids are not checked in this stub, so
                ' an unknown id yields an object instead of the error the real vault raises.
                Case EdmObjectType.EdmObject_Workflow
                    Return New EdmWorkflow(Me, lObjectID)
                Case EdmObjectType.EdmObject_Card
                    Return New EdmCard(Me, lObjectID)
            End Select
            Throw New COMException("Objects of type " & eType.ToString() & " are not kept in this vault.", &H80040000 Or 4)
        End Function

        Friend Shared Function NotFound(what As String, id As Integer) As COMException
            Return New COMException("The " & what & " with id " & id & " does not exist.", &H80040000 Or 5)
        End Function

        Public Sub GetObjects(ByRef ppoObjects() As EdmObjectInfo) Implements IEdmVault5.GetObjects
            If ppoObjects Is Nothing Then Return
            For i As Integer = 0 To ppoObjects.Length - 1
                Try
                    ppoObjects(i).mpoObject = GetObject(ppoObjects(i).meType, CInt(ppoObjects(i).moObjectID))
                Catch ex As COMException
                    ppoObjects(i).mpoObject = Nothing
                End Try
            Next
        End Sub

        Public Function GetFolderFromPath(bsFolderPath As String) As IEdmFolder5 Implements IEdmVault5.GetFolderFromPath
            CheckLoggedIn()
            If String.IsNullOrEmpty(bsFolderPath) Then Return Nothing
            Dim rel As String = Store.RelPath(bsFolderPath)
            If rel Is Nothing Then Return Nothing
            Dim e As XElement = Store.FolderElByRel(rel)
            If e Is Nothing AndAlso IO.Directory.Exists(Store.FullPath(rel)) Then Store.Sync() : e = Store.FolderElByRel(rel)
            If e Is Nothing Then Return Nothing
            Return New EdmFolder(Me, CInt(e.Attribute("id")))
        End Function

        Public Function GetFileFromPath(bsFilePath As String, <Out> Optional ByRef ppoRetParentFolder As IEdmFolder5 = Nothing) As IEdmFile5 Implements IEdmVault5.GetFileFromPath
            ppoRetParentFolder = Nothing
            CheckLoggedIn()
            Dim folder As EdmFolder = CType(GetFolderFromPath(IO.Path.GetDirectoryName(bsFilePath.Replace("\"c, IO.Path.DirectorySeparatorChar))), EdmFolder)
            If folder Is Nothing Then Return Nothing
            Dim e As XElement = Store.FileElIn(folder.ID, IO.Path.GetFileName(bsFilePath.Replace("\"c, IO.Path.DirectorySeparatorChar)))
            If e Is Nothing Then Return Nothing
            ppoRetParentFolder = folder
            Return New EdmFile(Me, CInt(e.Attribute("id")))
        End Function

        Public Function GetDictionary(bsName As String, bCreateIfNew As Boolean) As IEdmDictionary5 Implements IEdmVault5.GetDictionary
            CheckLoggedIn()
            Dim e As XElement = Store.Section("dictionaries").Elements("dictionary").FirstOrDefault(Function(d) CStr(d.Attribute("name")) = bsName)
            If e Is Nothing Then
                If Not bCreateIfNew Then Return Nothing
                e = New XElement("dictionary", New XAttribute("id", Store.NextId()), New XAttribute("name", bsName))
                Store.Section("dictionaries").Add(e)
                Store.Save()
            End If
            Return New EdmDictionary(Me, CInt(e.Attribute("id")))
        End Function

        Public Function CreateSearch() As IEdmSearch5 Implements IEdmVault5.CreateSearch
            CheckLoggedIn()
            Return New EdmSearch(Me)
        End Function

        Public Function CreateUtility(eType As EdmUtility) As Object Implements IEdmVault5.CreateUtility
            CheckLoggedIn()
            Select Case eType
                Case EdmUtility.EdmUtil_BatchGet : Return New EdmBatchGet(Me)
                Case EdmUtility.EdmUtil_BatchUnlock : Return New EdmBatchUnlock(Me)
                Case EdmUtility.EdmUtil_BatchUpdate : Return New EdmBatchUpdate(Me)
                Case EdmUtility.EdmUtil_BatchAdd : Return New EdmBatchAdd(Me)
                Case EdmUtility.EdmUtil_BatchChangeState : Return New EdmBatchChangeState(Me)
                Case EdmUtility.EdmUtil_ClearLocalCache : Return New EdmClearLocalCache(Me)
                Case EdmUtility.EdmUtil_History : Return New EdmHistory(Me)
                Case EdmUtility.EdmUtil_RevisionMgr : Return New EdmRevisionMgr(Me)
                Case EdmUtility.EdmUtil_BomMgr : Return New EdmBomMgr(Me)
                Case EdmUtility.EdmUtil_UserMgr : Return Me
                Case EdmUtility.EdmUtil_TaskMgr : Return New EdmTaskMgr(Me)
            End Select
            Throw New COMException("Unknown utility " & CInt(eType), &H80040000 Or 6)
        End Function

        '------------------------------------------------------------ host dialogs (plain stand-ins)
        Public Function BrowseForFile(lParentWnd As Integer, Optional lEdmBrowseFlags As Integer = 0, Optional bsFilter As String = "", Optional bsDefaultExtension As String = "", Optional bsDefaultFileName As String = "", Optional bsDefaultFolder As String = "", Optional bsCaption As String = "") As EdmStrLst5 Implements IEdmVault5.BrowseForFile
            CheckLoggedIn()
            Using dlg As New OpenFileDialog()
                dlg.Multiselect = (lEdmBrowseFlags And 8) <> 0
                If Not String.IsNullOrEmpty(bsFilter) Then
                    Try
                        dlg.Filter = bsFilter.TrimEnd("|"c)
                    Catch ex As ArgumentException
                    End Try
                End If
                dlg.FileName = bsDefaultFileName
                dlg.InitialDirectory = If(String.IsNullOrEmpty(bsDefaultFolder), Store.Root, bsDefaultFolder)
                If Not String.IsNullOrEmpty(bsCaption) Then dlg.Title = bsCaption
                If dlg.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return New EdmStrList(dlg.FileNames)
            End Using
        End Function

        Public Function BrowseForFolder(lParentWnd As Integer, bsCaption As String) As IEdmFolder5 Implements IEdmVault5.BrowseForFolder
            Return BrowseForFolder2(lParentWnd, bsCaption, Nothing, 0)
        End Function

        Public Function BrowseForFolder2(lParentWnd As Integer, bsCaption As String, poStartFolder As IEdmFolder5, lEdmBrowseForFolderFlags As Integer) As IEdmFolder5 Implements IEdmVault5.BrowseForFolder2
            CheckLoggedIn()
            Using dlg As New FolderBrowserDialog()
                dlg.Description = bsCaption
                dlg.SelectedPath = If(poStartFolder Is Nothing, Store.Root, poStartFolder.LocalPath)
                If dlg.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return GetFolderFromPath(dlg.SelectedPath)
            End Using
        End Function

        Public Sub OpenContainingFolder(oIDOrPath As Object, Optional oFolderID As Object = Nothing) Implements IEdmVault5.OpenContainingFolder
            CheckLoggedIn()
            Dim path As String
            If TypeOf oIDOrPath Is String Then
                path = CStr(oIDOrPath)
            ElseIf oFolderID IsNot Nothing AndAlso Not TypeOf oFolderID Is System.Reflection.Missing Then
                path = New EdmFolder(Me, CInt(oFolderID)).LocalPath
            Else
                path = Store.Root
            End If
            ' The host's file explorer is not rebuilt: the folder is only checked.
            If Not IO.Directory.Exists(If(IO.Directory.Exists(path), path, IO.Path.GetDirectoryName(path))) Then Throw New COMException("The folder of '" & path & "' does not exist.", &H80040000 Or 17)
        End Sub

        Public Function CreateCardViewEx2(ByRef poParams As EdmCardViewParams, poCallback As IEdmCardViewCallback6) As IEdmCardView63 Implements IEdmVault5.CreateCardViewEx2
            CheckLoggedIn()
            Return New EdmCardView(Me, poParams, poCallback)
        End Function

        '------------------------------------------------------------ users (IEdmUserMgr5)
        Public Function GetLoggedInUser() As IEdmUser5 Implements IEdmUserMgr5.GetLoggedInUser
            CheckLoggedIn()
            Return New EdmUser(Me, _userId)
        End Function

        Public Function GetUser(oNameOrID As Object) As IEdmUser5 Implements IEdmUserMgr5.GetUser
            CheckLoggedIn()
            Dim e As XElement = If(TypeOf oNameOrID Is String, Store.UserElByName(CStr(oNameOrID)), Store.UserEl(CInt(oNameOrID)))
            If e Is Nothing Then Return Nothing
            Return New EdmUser(Me, CInt(e.Attribute("id")))
        End Function

        Public Function GetUserGroup(oNameOrID As Object) As IEdmUserGroup5 Implements IEdmUserMgr5.GetUserGroup
            CheckLoggedIn()
            Dim e As XElement
            If TypeOf oNameOrID Is String Then
                e = Store.Section("groups").Elements("group").FirstOrDefault(Function(g) String.Equals(CStr(g.Attribute("name")), CStr(oNameOrID), StringComparison.OrdinalIgnoreCase))
            Else
                e = Store.GroupEl(CInt(oNameOrID))
            End If
            If e Is Nothing Then Return Nothing
            Return New EdmUserGroup(Me, CInt(e.Attribute("id")))
        End Function

        Public Function GetFirstUserPosition() As IEdmPos5 Implements IEdmUserMgr5.GetFirstUserPosition
            CheckLoggedIn()
            Return EdmPos.ById(Store.Section("users").Elements("user"), Function(id) New EdmUser(Me, id))
        End Function

        Public Function GetNextUser(poPos As IEdmPos5) As IEdmUser5 Implements IEdmUserMgr5.GetNextUser
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmUser5)
        End Function

        Public Function GetFirstUserGroupPosition() As IEdmPos5 Implements IEdmUserMgr5.GetFirstUserGroupPosition
            CheckLoggedIn()
            Return EdmPos.ById(Store.Section("groups").Elements("group"), Function(id) New EdmUserGroup(Me, id))
        End Function

        Public Function GetNextUserGroup(poPos As IEdmPos5) As IEdmUserGroup5 Implements IEdmUserMgr5.GetNextUserGroup
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmUserGroup5)
        End Function

        Public Sub GetFolderPermissions(lOwnerID As Integer, eOwnerType As EdmObjectType, lFolderID As Integer, lFlags As Integer, ByRef ppoPermissions() As EdmFolderPermission) Implements IEdmUserMgr5.GetFolderPermissions
            CheckLoggedIn()
            ppoPermissions = Store.Section("permissions").Elements("permission").
                Where(Function(p) CInt(p.Attribute("owner")) = lOwnerID AndAlso CInt(p.Attribute("folder")) = lFolderID).
                Select(Function(p) New EdmFolderPermission With {.mlFolderID = lFolderID, .mlOwnerID = lOwnerID, .meOwnerType = eOwnerType, .mlPermissions = CInt(p.Attribute("rights"))}).ToArray()
        End Sub

        Public Sub SetFolderPermissions(ByRef ppoPermissions() As EdmFolderPermission) Implements IEdmUserMgr5.SetFolderPermissions
            CheckLoggedIn()
            Dim sec As XElement = Store.Section("permissions")
            For Each p As EdmFolderPermission In ppoPermissions
                Dim perm As EdmFolderPermission = p
                sec.Elements("permission").Where(Function(x) CInt(x.Attribute("owner")) = perm.mlOwnerID AndAlso CInt(x.Attribute("folder")) = perm.mlFolderID).Remove()
                sec.Add(New XElement("permission", New XAttribute("owner", p.mlOwnerID), New XAttribute("folder", p.mlFolderID), New XAttribute("rights", p.mlPermissions)))
            Next
            Store.Save()
        End Sub

        '------------------------------------------------------------ variables (IEdmVariableMgr5)
        Public Function GetVariable(ByRef oNameOrID As Object) As IEdmVariable5 Implements IEdmVariableMgr5.GetVariable
            CheckLoggedIn()
            Dim e As XElement = Store.VariableEl(oNameOrID)
            If e Is Nothing Then Return Nothing
            Return New EdmVariable(Me, CInt(e.Attribute("id")))
        End Function

        Public Function GetFirstVariablePosition() As IEdmPos5 Implements IEdmVariableMgr5.GetFirstVariablePosition
            CheckLoggedIn()
            Return EdmPos.ById(Store.Section("variables").Elements("variable"), Function(id) New EdmVariable(Me, id))
        End Function

        Public Function GetNextVariable(poPos As IEdmPos5) As IEdmVariable5 Implements IEdmVariableMgr5.GetNextVariable
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmVariable5)
        End Function

        '------------------------------------------------------------ workflows (IEdmWorkflowMgr6)
        Public Function GetFirstWorkflowPosition() As IEdmPos5 Implements IEdmWorkflowMgr6.GetFirstWorkflowPosition
            CheckLoggedIn()
            Return EdmPos.ById(Store.Section("workflows").Elements("workflow"), Function(id) New EdmWorkflow(Me, id))
        End Function

        Public Function GetNextWorkflow(poPos As IEdmPos5) As IEdmWorkflow6 Implements IEdmWorkflowMgr6.GetNextWorkflow
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmWorkflow6)
        End Function

        '------------------------------------------------------------ templates (IEdmTemplateMgr5)
        Public Function GetFirstTemplatePosition() As IEdmPos5 Implements IEdmTemplateMgr5.GetFirstTemplatePosition
            CheckLoggedIn()
            Return New EdmPos(Store.Section("templates").Elements("template").Select(Function(e) CObj(New EdmTemplate(Me, e))))
        End Function

        Public Function GetNextTemplate(poPos As IEdmPos5) As IEdmTemplate53 Implements IEdmTemplateMgr5.GetNextTemplate
            Return CType(CType(poPos, EdmPos).NextItem(), IEdmTemplate53)
        End Function

        ''' <summary>
        ''' Here two vault objects are equal when they share one store, and the hash comes from the
        ''' root path; real COM interop objects compare only by reference.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o As EdmVault5 = TryCast(obj, EdmVault5)
            If o Is Nothing Then Return False
            Return Object.ReferenceEquals(o, Me) OrElse (o.Store IsNot Nothing AndAlso Object.ReferenceEquals(o.Store, Store))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return If(Store Is Nothing, 0, Store.Root.GetHashCode())
        End Function
    End Class

    ''' <summary>The creatable class of the vault object.</summary>
    Partial Public Class EdmVault5Class
        Inherits EdmVault5
    End Class

End Namespace
