' Groups the helpers a task or add-in uses against a SOLIDWORKS PDM vault. They build SQL Server
' connection strings from registry data and read file configurations and variables. They rename,
' check out and check in lists of ePDMFile objects, walk reference trees, get local copies in
' batch, create folders, change workflow states, keep publication lists in a vault dictionary and
' write card variables. The batch methods record their outcome on each ePDMFile through Status and
' a Comment built with <BR> separators. CheckOutFiles and RenameFiles skip files already marked
' KO, and CheckInFiles rolls those back instead of checking them in, so calling them in that order
' carries a failure from one step into the next. Logging, translated messages, registry access and
' IO or string helpers are all reached through the Standard object given to the constructor, and
' most methods turn their own exceptions into False, Nothing or an empty string.
Imports EPDM.Interop.epdm
Imports SolidWorks.Interop.sldworks
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.IO
Imports System.Text.RegularExpressions
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.PDMMessage.Services
Imports Microsoft.Win32

Public Class clPDM

    ''' <summary>
    ''' Holds one mapping row between an ERP field name and a vault variable (name, ID and type as
    ''' text). GetAllVarCardFile fills ERPField and EPDMVar with the same variable name; the
    ''' constructor does not set FileType, which stays Nothing until assigned.
    ''' </summary>
    Public Class ExportData
        Private _ssERPField As String
        Private _ssEPDMVar As String
        Private _ssEPDMVarID As Integer
        Private _ssFileType As String
        Private _ssEPDMVarType As String

        Public Property FileType() As String
            Get
                Return _ssFileType
            End Get
            Set(value As String)
                _ssFileType = value
            End Set
        End Property
        Public Property ERPField() As String
            Get
                Return _ssERPField
            End Get
            Set(value As String)
                _ssERPField = value
            End Set
        End Property
        Public Property EPDMVar() As String
            Get
                Return _ssEPDMVar
            End Get
            Set(value As String)
                _ssEPDMVar = value
            End Set
        End Property
        Public Property EPDMVarID() As Integer
            Get
                Return _ssEPDMVarID
            End Get
            Set(value As Integer)
                _ssEPDMVarID = value
            End Set
        End Property
        Public Property ePDMVarType() As String
            Get
                Return _ssEPDMVarType
            End Get
            Set(value As String)
                _ssEPDMVarType = value
            End Set
        End Property

        Public Sub New(ByVal v_ssERPField As String, ByVal v_ssEPDMVar As String, ByVal v_ssEPDMVarID As Integer, ByVal v_ssEPDMVarType As String)
            _ssERPField = v_ssERPField
            _ssEPDMVar = v_ssEPDMVar
            _ssEPDMVarID = v_ssEPDMVarID
            _ssEPDMVarType = v_ssEPDMVarType
        End Sub
    End Class

    ''' <summary>
    ''' Helper object handed in by the constructor. Every logging call, translated message, registry
    ''' read and IO or string helper below goes through it, so every method depends on it being set.
    ''' </summary>
    Private clStandard As Standard

    ''' <summary>
    ''' Status values stored on each ePDMFile. Several names share value 0 (success) or 1 (failure),
    ''' so a test against KO also matches [Error], ANOMALY and every other name equal to 1. Visual
    ''' Basic names are case-insensitive, so OK in the aliases below is the same member as Ok.
    ''' </summary>
    Public Enum StatusTaskPropertiesFiles
        Ok = 0
        KO = 1
        NoUsed = 2
        ' Names the tools use: done, failed, and the steps a file goes through.
        Success = OK
        ProcessOK = OK
        TPF_ActionOK = OK
        conversionOK = OK
        Valid_File = OK
        [Error] = KO
        err = KO
        TPF_ActionError = KO
        Converted_KO = KO
        ANOMALY = KO
        NotTreated = 3
        unprocessed = NotTreated
        Selected = 4
        Doing = 5
        All = 6
        Undo_File = 7
        Warning = 8
        NoOperation = 9
        NoActions = 10
        TaskErrorWithAskingUser = 11
    End Enum

    Public Sub New(_clStandard As Standard)
        clStandard = _clStandard
    End Sub

    ''' <summary>
    ''' Detects the MSOLEDBSQL OLE DB provider through its InstalledVersion value under HKLM.
    ''' GetValue returns Nothing when the key or the value is absent, which gives False; a registry
    ''' access error also gives False, so callers fall back to the SQLOLEDB syntax.
    ''' </summary>
    Public Function isMSOLEDBSQLProviderInstalled() As Boolean
        Try
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\MSOLEDBSQL", "InstalledVersion", Nothing) Is Nothing Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites a SQLOLEDB-style connection string into MSOLEDBSQL syntax, but only when that
    ''' provider is installed; otherwise the input comes back unchanged. Only Data Source, Initial
    ''' Catalog, User ID and Password are carried over, so other keys are dropped, and any of the
    ''' four that is missing becomes an empty value. Example: 'Provider=SQLOLEDB;Data
    ''' Source=SRV;Initial Catalog=DB;User ID=usr;Password=pwd' becomes
    ''' 'Provider=MSOLEDBSQL;Server=SRV;DataBase=DB;UID=usr;PWD=pwd;Encrypt=Optional'. On an
    ''' exception the result is the empty string.
    ''' </summary>
    Public Function ConvertSQLOLEDBToMSOLEDBSQL(ByVal sConnexion As String) As String
        Dim ssConnectionString As String = String.Empty
        Try

            If isMSOLEDBSQLProviderInstalled() = False Then
                Return sConnexion
            End If
            Dim ssArr As List(Of String) = sConnexion.Split(";").ToList

            Dim ssDataSource As String = String.Empty
            Dim ssInitialCatalog As String = String.Empty
            Dim ssUserId As String = String.Empty
            Dim ssPaasword As String = String.Empty

            ' Each segment is split only at its first '=', so a password containing '=' stays
            ' whole. Keys are compared case-insensitively but are not trimmed, so ' Data Source'
            ' with a leading space is not recognised. An empty segment, such as the one after a
            ' trailing ';', matches no case.
            For Each ss In ssArr
                Dim ssSplitEqual As String() = ss.Split(New Char() {"="c}, 2)
                Select Case ssSplitEqual(0).ToLower
                    Case "Data Source".ToLower
                        ssDataSource = ssSplitEqual(1)
                    Case "Initial Catalog".ToLower
                        ssInitialCatalog = ssSplitEqual(1)
                    Case "User ID".ToLower
                        ssUserId = ssSplitEqual(1)
                    Case "Password".ToLower
                        ssPaasword = ssSplitEqual(1)
                End Select
            Next
            ssConnectionString = String.Format("Provider=MSOLEDBSQL;Server={0};DataBase={1};UID={2};PWD={3};Encrypt=Optional", ssDataSource, ssInitialCatalog, ssUserId, ssPaasword)
            Return ssConnectionString
        Catch ex As Exception
            Return ssConnectionString
        End Try
    End Function

    ''' <summary>
    ''' Builds a connection string from its parts. It uses MSOLEDBSQL syntax with Encrypt=Optional
    ''' when that provider is installed, and SQLOLEDB syntax with Persist Security Info otherwise.
    ''' Values are inserted exactly as given. IsValideConnectionSQL and CreateSQL_ViewAndFunction
    ''' build their OleDb connections through it.
    ''' </summary>
    Public Function FormatConnexionString(ByVal Server As String, ByVal DataBase As String, ByVal User As String, ByVal PWD As String) As String
        Dim ssConnexionString As String = String.Empty
        Try
            If isMSOLEDBSQLProviderInstalled() Then
                ssConnexionString = String.Format("Provider=MSOLEDBSQL;Server={0};DataBase={1};UID={2};PWD={3};Encrypt=Optional", Server, DataBase, User, PWD)
            Else
                ssConnexionString = String.Format("Provider=SQLOLEDB;Data Source={0};Initial Catalog={1};Persist Security Info=True;User ID={2};Password={3}", Server, DataBase, User, PWD)
            End If
            Return ssConnexionString
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Returns the years from the fixed list, newest first. A year is kept only when its Setup key
    ''' exists under HKLM and sldworks.exe is present in the folder named by that key's 'SolidWorks
    ''' Folder' value. The key is tested with one casing and read with another; registry paths are
    ''' case-insensitive, so both reach the same key. An exception ends the scan silently and
    ''' returns the versions found so far, possibly none.
    ''' </summary>
    Public Function GetAllSolidWorksVersion() As List(Of String)
        Dim lstSupportedVersion As String() = {"2025", "2024", "2023", "2022", "2021", "2020", "2019", "2018", "2017", "2016", "2015"}

        Dim lstInstalledSolidWorksVersion As New List(Of String)
        Try
            For Each sVersion As String In lstSupportedVersion
                If clStandard.mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, String.Format("Software\SolidWorks\SolidWorks {0}\Setup", sVersion)) Then
                    If IO.File.Exists(IO.Path.Combine(clStandard.mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, String.Format("Software\SolidWorks\SOLIDWORKS {0}\Setup", sVersion), "SolidWorks Folder"), "sldworks.exe")) Then
                        lstInstalledSolidWorksVersion.Add(sVersion)
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
        Return lstInstalledSolidWorksVersion
    End Function

    ''' <summary>
    ''' Finds the local view root (ShellRoot value) of a vault by name, looking under HKLM first and
    ''' HKCU second. When neither key exists nothing is assigned and the function returns Nothing,
    ''' whereas a registry error returns the empty string, so callers need to treat both as "not
    ''' found".
    ''' </summary>
    Public Function GetLocalPath(ByVal VaultName As String) As String
        Try
            If clStandard.mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, ("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Databases\" & VaultName)) Then
                GetLocalPath = clStandard.mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, ("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Databases\" & VaultName), "ShellRoot")
            Else
                If clStandard.mcRegister.KeyExist(clRegister.e_RootRegistry.CurrentUser, ("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Databases\" & VaultName)) Then
                    GetLocalPath = clStandard.mcRegister.GetValue(clRegister.e_RootRegistry.CurrentUser, ("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Databases\" & VaultName), "ShellRoot")
                End If
            End If
        Catch ex As Exception
            GetLocalPath = ""
        End Try
    End Function

    ''' <summary>
    ''' Classifies a variable by its Flags value. The values 4 through 11 and exactly 15 give True;
    ''' any other value gives False, as does a failure reading Flags. The value is compared as a
    ''' whole number, not tested bit by bit.
    ''' </summary>
    Public Function isFreeVariable(ByVal edmVar As EPDM.Interop.epdm.IEdmVariable5) As Boolean
        Try
            Select Case edmVar.Flags
                Case 4 To 11, 15
                    Return True
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a file's configuration names into a List by walking the EdmStrLst5 from its head
    ''' position. GetNext returns the current item and moves pos forward, and the loop ends when pos
    ''' becomes null. This method logs and rethrows, so GetFirstConfigurationFile relies on its own
    ''' Catch to turn a failure into Nothing.
    ''' </summary>
    Public Function GetFilesConfigurations(ByVal edmFile As IEdmFile5) As List(Of String)
        Dim lst As New List(Of String)
        Try
            Dim edmstrList As EdmStrLst5
            Dim pos As IEdmPos5

            With edmFile
                edmstrList = .GetConfigurations(Nothing)
            End With

            pos = edmstrList.GetHeadPosition()

            While pos.IsNull = False
                lst.Add(edmstrList.GetNext(pos))
            End While
            Return lst
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans GetFilesConfigurations", False)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Picks the configuration used to read a file variable. It returns '@' when that name is
    ''' present, otherwise '' when the list holds an empty name, otherwise the first name;
    ''' {'Default','@'} gives '@' and {'Default','Large'} gives 'Default'. A Nothing file gives ''.
    ''' An empty list makes Item(0) throw, and that error, like any failure in
    ''' GetFilesConfigurations, is logged and returns Nothing. The full list is also handed back
    ''' through lstConfig.
    ''' </summary>
    Public Function GetFirstConfigurationFile(ByVal edmFileCheck As EPDM.Interop.epdm.IEdmFile5, Optional ByRef lstConfig As List(Of String) = Nothing) As String
        Dim sConfiguration As String = ""
        Try
            If Not edmFileCheck Is Nothing Then
                lstConfig = GetFilesConfigurations(edmFileCheck)
                If Not lstConfig Is Nothing Then
                    If Not lstConfig.Contains("@") Then
                        If lstConfig.Contains("") Then
                            sConfiguration = ""
                        Else
                            sConfiguration = lstConfig.Item(0)
                        End If

                    Else
                        sConfiguration = "@"
                    End If
                End If
            End If
            Return sConfiguration
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans GetFirstConfigurationFile", False)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Renames each file to the value of a variable. Each tuple gives the file, the variable name,
    ''' whether to append a '-n' counter when the name is taken, and whether a drawing takes its
    ''' value from the referenced 3D model. Files already marked KO are skipped; a failing file is
    ''' logged, commented and marked KO while the loop moves on. The method returns False only when
    ''' something fails outside the per-file Try, and returns True early after the lock recovery
    ''' further down.
    ''' </summary>
    Public Function RenameFiles(ByVal edmvault As EPDM.Interop.epdm.IEdmVault10, ByRef lstePDMFile As List(Of Tuple(Of ePDMFile, String, Boolean, Boolean))) As Boolean
        Try
            For Each TupleFile In lstePDMFile
                Dim ePDMFile As ePDMFile = TupleFile.Item1
                Dim stVar As String = TupleFile.Item2
                Dim blincrement As Boolean = TupleFile.Item3
                Dim blSame3DName As Boolean = TupleFile.Item4

                clStandard.myCAD_WriteInLog("", False)
                ePDMFile.Comment &= clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & "<BR>"
                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name, False)
                Try
                    ' The test amounts to Status <> KO, since 0 is Ok. Any status other than
                    ' failure, such as Warning or NotTreated, goes on to the rename.
                    If ePDMFile.Status = 0 OrElse ePDMFile.Status <> clPDM.StatusTaskPropertiesFiles.KO Then
                        Dim stExt As String = IO.Path.GetExtension(ePDMFile.File.Name)
                        ' A file whose extension does not contain 'sld' is renamed even when
                        ' checked out, while a CAD file is renamed only when not checked out. Or
                        ' does not short-circuit, so both sides are evaluated every time.
                        If Not ePDMFile.File.IsLocked Or Not stExt.ToLower.Contains("sld") Then

                            Dim sVarValue As String = ""
                            ' With blSame3DName, a drawing reads the variable through
                            ' GetValueSerial3D in the '@' configuration. Nothing back means no
                            ' part or assembly was found among its references or the read failed,
                            ' and the drawing is marked KO.
                            If stExt.ToLower = ".slddrw" AndAlso blSame3DName Then
                                ' value read on the referenced 3D model
                                sVarValue = GetValueSerial3D(ePDMFile.File, ePDMFile.ParentFolder, stVar, "@")
                                If sVarValue Is Nothing Then
                                    ePDMFile.Comment &= "-> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg064") & "<BR>"
                                    clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg064"), False)
                                    ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                                    Continue For
                                End If
                            Else
                                ' determine the config name to use
                                Dim sConfiguration As String = GetFirstConfigurationFile(ePDMFile.File)

                                ' GetVar returns False when the variable cannot be read for the
                                ' chosen configuration; that file is then marked KO and skipped.
                                Dim edmvarMgr As IEdmEnumeratorVariable5
                                edmvarMgr = ePDMFile.File.GetEnumeratorVariable()
                                If Not edmvarMgr.GetVar(stVar, sConfiguration, sVarValue) Then
                                    ePDMFile.Comment &= " -> *** '" & stVar & "': " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042") & "... ***<BR>"
                                    clStandard.myCAD_WriteInLog("*** '" & stVar & "': " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042") & "... ***", False)
                                    ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                                    Continue For
                                End If
                            End If

                            ' A value made only of spaces cannot form a file name, so it is
                            ' treated like a missing value. The test runs on the raw value, before
                            ' prohibited characters are replaced.
                            If sVarValue.Trim = "" Then
                                ePDMFile.Comment &= "-> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg065", stVar) & "<BR>"
                                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg065", stVar), False)
                                ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                                Continue For
                            End If

                            ' Characters Windows forbids in file names are passed to
                            ' RemoveProhibitedCharacters with '_' as the replacement, and the new
                            ' name is built from the cleaned value.
                            sVarValue = clStandard.mcIO.RemoveProhibitedCharacters(sVarValue, "_"c, "\/:*?""""<>|")

                            ' The target name is the cleaned value plus the original extension,
                            ' compared case-insensitively. If the file already has it, nothing is
                            ' renamed and the status stays as it is; for value 'P100' and file
                            ' 'p100.SLDPRT' no rename happens.
                            If ePDMFile.File.Name.ToLower = sVarValue.ToLower & stExt.ToLower Then
                                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-4"), False)
                                ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-4") & "<BR>"
                                Continue For
                            End If

                            clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-3") & "->" & sVarValue & stExt, False)
                            ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-3") & "->" & sVarValue & stExt & "<BR>"
                            ' In counter mode, i = 0 tries the bare value and each later i appends
                            ' '-i'. The loop stops at the first candidate that either equals the
                            ' current name (no rename) or is free in the same folder (rename).
                            ' Example: value 'P100' on 'old.sldprt', where 'P100.sldprt' belongs
                            ' to another file and 'P100-1.sldprt' does not exist, gives
                            ' 'P100-1.sldprt'. If all 100000 candidates are taken, the loop ends
                            ' without renaming and the status is not changed.
                            If blincrement Then
                                Dim sVarValueIncrement As String = sVarValue
                                Dim stNewFullPath As String = IO.Path.GetDirectoryName(ePDMFile.FullPath)
                                For i As Integer = 0 To 99999
                                    If i > 0 Then
                                        sVarValueIncrement = sVarValue & "-" & i
                                    End If

                                    If ePDMFile.File.Name.ToLower = sVarValueIncrement.ToLower & stExt.ToLower Then
                                        clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-1") & ePDMFile.File.Name, False)
                                        ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-1") & ePDMFile.File.Name & "<BR>"
                                        clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-4"), False)
                                        ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-4") & "<BR>"
                                        Exit For
                                    Else

                                        ' A Nothing from GetFileFromPath is taken to mean that no
                                        ' vault file has this name in the folder; only then is the
                                        ' rename attempted.
                                        If edmvault.GetFileFromPath(IO.Path.Combine(stNewFullPath, sVarValueIncrement & stExt)) Is Nothing Then
                                            ' The extra note that a counter was added is written
                                            ' only when the candidate differs from the bare value,
                                            ' that is for i > 0.
                                            If Not sVarValueIncrement = sVarValue Then
                                                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-1") & ePDMFile.File.Name & " -> " & sVarValueIncrement & stExt, False)
                                                ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-1") & ePDMFile.File.Name & " -> " & sVarValueIncrement & stExt & "<BR>"
                                            End If
                                            clStandard.myCAD_WriteInLog(" " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & " -> " & sVarValueIncrement & stExt, False)
                                            ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & " -> " & sVarValueIncrement & stExt & "<BR>"
                                            Try
                                                ePDMFile.File.RenameEx(0, sVarValueIncrement & stExt, 0)
                                            Catch ex As System.Runtime.InteropServices.COMException
                                                ' For a CAD file, this one COM error code triggers a
                                                ' recovery: the document is closed in the running
                                                ' SOLIDWORKS session and the file is checked out
                                                ' again. The rename itself is not attempted again,
                                                ' and Return True ends the whole method, so files
                                                ' later in the list are not visited in this call.
                                                ' Any other error is rethrown to the per-file Catch,
                                                ' which marks the file KO.
                                                If ex.ErrorCode = "-2147220981" AndAlso stExt.ToLower.Contains("sld") Then
                                                    closeDocReadOnlyOnSOLIDWORKS(ePDMFile.FullPath)
                                                    ePDMFile.File.LockFile(ePDMFile.ParentFolder.ID)
                                                    Return True
                                                Else
                                                    Throw (ex)
                                                End If
                                            Catch exeception As Exception
                                                Throw (exeception)
                                            End Try
                                            Exit For
                                        End If
                                    End If
                                Next
                            Else
                                ' Without a counter the rename is attempted directly, without
                                ' checking whether another file already uses the name. An
                                ' exception from RenameEx, other than the recovered case, ends in
                                ' the per-file Catch, which marks the file KO.
                                clStandard.myCAD_WriteInLog(" " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & " -> " & sVarValue & stExt, False)
                                ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & " -> " & sVarValue & stExt & "<BR>"
                                Try
                                    ePDMFile.File.RenameEx(0, sVarValue & stExt, 0)
                                Catch ex As System.Runtime.InteropServices.COMException
                                    If ex.ErrorCode = "-2147220981" AndAlso stExt.ToLower.Contains("sld") Then
                                        closeDocReadOnlyOnSOLIDWORKS(ePDMFile.FullPath)
                                        ePDMFile.File.LockFile(ePDMFile.ParentFolder.ID)
                                        Return True
                                    Else
                                        Throw (ex)
                                    End If
                                Catch exeception As Exception
                                    Throw (exeception)
                                End Try
                            End If

                        Else
                            ' A checked-out CAD file is refused and marked KO, so CheckInFiles
                            ' later rolls it back instead of checking it in.
                            ePDMFile.Comment &= "-> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg041") & "<BR>"
                            clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg041"), False)
                            ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                        End If
                    End If
                Catch ex As Exception
                    ' An error for one file is logged, appended to its Comment and marks it KO,
                    ' and the loop carries on with the next tuple.
                    clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
                    ePDMFile.Comment &= "-> " & ex.Message & "<BR>"
                    ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                End Try
            Next
            Return True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans 'RenameFiles'")
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks for a running SldWorks process and attaches to its session through GetSWSession. It
    ''' closes, by title, the open document whose path matches docPathName case-insensitively.
    ''' Returns True when a document was closed, False on an exception, and Nothing when no process,
    ''' session or matching document was found; the callers in this class ignore the result.
    ''' </summary>
    Public Function closeDocReadOnlyOnSOLIDWORKS(ByVal docPathName As String) As Object
        Try
            Dim mySldworks As SldWorks = Nothing
            Dim myProcess As Process = clStandard.mcStandard.GetProcessByName("SldWorks", True)
            If Not myProcess Is Nothing Then
                mySldworks = GetSWSession(myProcess)
            End If
            If Not mySldworks Is Nothing Then
                If Not mySldworks.GetDocuments Is Nothing Then
                    For Each doc As ModelDoc2 In mySldworks.GetDocuments
                        If doc.GetPathName.ToLower = docPathName.ToLower Then
                            mySldworks.CloseDoc(doc.GetTitle)
                            Return True
                        End If
                    Next
                End If
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Form of RenameFiles that takes one variable name and one set of flags for the whole list. It
    ''' differs from the tuple form in three ways. Every drawing reads the value from its first
    ''' referenced part or assembly. Any checked-out file is refused. RenameEx errors go straight to
    ''' the per-file Catch, with no recovery. A Nothing from GetValueSerial3D is caught by the
    ''' IsNullOrWhiteSpace test and reported as a missing value.
    ''' </summary>
    Public Function RenameFiles(ByVal edmvault As EPDM.Interop.epdm.IEdmVault10, ByRef lstePDMFile As List(Of ePDMFile), ByVal sVarName As String, ByVal blincrement As Boolean, ByVal blSame3DName As Boolean) As Boolean
        Try
            For Each ePDMFile In lstePDMFile
                clStandard.myCAD_WriteInLog("", False)
                ePDMFile.Comment &= clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & "<BR>"
                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name, False)
                Try
                    If ePDMFile.Status = 0 OrElse ePDMFile.Status <> clPDM.StatusTaskPropertiesFiles.KO Then
                        Dim stExt As String = IO.Path.GetExtension(ePDMFile.File.Name)
                        If Not ePDMFile.File.IsLocked Then

                            Dim sVarValue As String = ""
                            If stExt.ToLower = ".slddrw" Then
                                sVarValue = GetValueSerial3D(ePDMFile.File, ePDMFile.ParentFolder, sVarName, "@")
                            Else
                                Dim sConfiguration As String = GetFirstConfigurationFile(ePDMFile.File)

                                Dim edmvarMgr As IEdmEnumeratorVariable5
                                edmvarMgr = ePDMFile.File.GetEnumeratorVariable()
                                If Not edmvarMgr.GetVar(sVarName, sConfiguration, sVarValue) Then
                                    ePDMFile.Comment &= " -> *** '" & sVarName & "': " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042") & "... ***<BR>"
                                    clStandard.myCAD_WriteInLog("*** '" & sVarName & "': " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042") & "... ***", False)
                                    ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                                    Continue For
                                End If
                            End If

                            If String.IsNullOrWhiteSpace(sVarValue) Then
                                ePDMFile.Comment &= "-> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg065", sVarName) & "<BR>"
                                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg065", sVarName), False)
                                ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                                Continue For
                            End If

                            sVarValue = clStandard.mcIO.RemoveProhibitedCharacters(sVarValue, "_"c, "\/:*?""""<>|")

                            If ePDMFile.File.Name.ToLower = sVarValue.ToLower & stExt.ToLower Then
                                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-4"), False)
                                ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-4") & "<BR>"
                                Continue For
                            End If

                            clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-3") & "->" & sVarValue & stExt, False)
                            ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-3") & "->" & sVarValue & stExt & "<BR>"
                            ' Same counter search as in the tuple form: the bare value first, then
                            ' '-1', '-2' and so on. The search stops at the current name or at the
                            ' first name free in the folder.
                            If blincrement Then
                                Dim sVarValueIncrement As String = sVarValue
                                Dim stNewFullPath As String = IO.Path.GetDirectoryName(ePDMFile.FullPath)
                                For i As Integer = 0 To 99999
                                    If i > 0 Then
                                        sVarValueIncrement = sVarValue & "-" & i
                                    End If

                                    If ePDMFile.File.Name.ToLower = sVarValueIncrement.ToLower & stExt.ToLower Then
                                        clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-1") & ePDMFile.File.Name, False)
                                        ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-1") & ePDMFile.File.Name & "<BR>"
                                        clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-4"), False)
                                        ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-4") & "<BR>"
                                        Exit For
                                    Else

                                        If edmvault.GetFileFromPath(IO.Path.Combine(stNewFullPath, sVarValueIncrement & stExt)) Is Nothing Then
                                            If Not sVarValueIncrement = sVarValue Then
                                                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-1") & ePDMFile.File.Name & " -> " & sVarValueIncrement & stExt, False)
                                                ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-1") & ePDMFile.File.Name & " -> " & sVarValueIncrement & stExt & "<BR>"
                                            End If
                                            clStandard.myCAD_WriteInLog(" " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & " -> " & sVarValueIncrement & stExt, False)
                                            ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & " -> " & sVarValueIncrement & stExt & "<BR>"
                                            ePDMFile.File.RenameEx(0, sVarValueIncrement & stExt, 0)
                                            Exit For
                                        End If
                                    End If
                                Next
                            Else
                                clStandard.myCAD_WriteInLog(" " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & " -> " & sVarValue & stExt, False)
                                ePDMFile.Comment &= " -> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg042-2") & ePDMFile.File.Name & " -> " & sVarValue & stExt & "<BR>"
                                ePDMFile.File.RenameEx(0, sVarValue & stExt, 0)
                            End If

                        Else
                            ePDMFile.Comment &= "-> " & clStandard.mcmyCAD.Traduction2("TaskProperties.msg041") & "<BR>"
                            clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("TaskProperties.msg041"), False)
                            ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                        End If
                    End If
                Catch ex As Exception
                    clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
                    ePDMFile.Comment &= "-> " & ex.Message & "<BR>"
                    ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                End Try
            Next
            Return True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans 'RenameFiles'")
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a variable for a drawing from the model it shows. The file's reference tree is opened
    ''' in its parent folder and its children are scanned in the order listed; the first child whose
    ''' found path ends in .sldprt or .sldasm is used. FieldConverter2 then resolves stNameVar on
    ''' that model in the stConfig configuration. Returns Nothing when no part or assembly is
    ''' referenced or on any error.
    ''' </summary>
    Public Function GetValueSerial3D(ByVal ofile As EPDM.Interop.epdm.IEdmFile5, ByVal ParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByVal stNameVar As String, ByVal stConfig As String) As String
        Try
            Dim pos As IEdmPos5
            Dim refTree As EPDM.Interop.epdm.IEdmReference9

            Dim refFile As EPDM.Interop.epdm.IEdmReference9

            Dim o_3dFile As EPDM.Interop.epdm.IEdmFile5 = Nothing
            Dim o_3dFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing

            refTree = ofile.GetReferenceTree(ParentFolder.ID)
            pos = refTree.GetFirstChildPosition("", True, True, 0)

            Dim StrExtension As String
            While Not pos.IsNull
                refFile = refTree.GetNextChild(pos)

                ' An invalid FoundPath makes GetExtension throw; such a child gets an empty
                ' extension and is passed over.
                Try
                    StrExtension = System.IO.Path.GetExtension(refFile.FoundPath)
                Catch
                    StrExtension = ""
                End Try
                ' Extensions are lowercased, so .SLDPRT and .sldprt both match. Drawings and other
                ' file types among the children are skipped.
                If StrExtension.ToLower = ".sldprt" Or StrExtension.ToLower = ".sldasm" Then
                    o_3dFile = refFile.File
                    o_3dFolder = refFile.Folder
                    Exit While
                End If
            End While

            If o_3dFile IsNot Nothing Then
                Dim fieldco As New FieldConverter2(o_3dFile, o_3dFolder, stConfig)
                fieldco.GetDocIFnotValueConfig = True
                Return fieldco.getFieldValue(stNameVar)
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks out every file not already marked KO through CheckOutFile, using the logged-in user's
    ''' ID. Success sets Status to Ok, replacing any earlier non-failure status; failure sets KO. In
    ''' both cases the collected messages are appended to Comment. noCLoseSWFile is passed on so
    ''' CheckOutFile does not close the document in SOLIDWORKS when the lock fails. Returns False
    ''' only on an error outside CheckOutFile, such as a Nothing user.
    ''' </summary>
    Public Function CheckOutFiles(ByRef lstePDMFile As List(Of ePDMFile), ByVal edmLoggedInUser As EPDM.Interop.epdm.IEdmUser5, Optional ByVal noCLoseSWFile As Boolean = False) As Boolean
        Try
            For Each ePDMFile In lstePDMFile
                If ePDMFile.Status = 0 OrElse ePDMFile.Status <> clPDM.StatusTaskPropertiesFiles.KO Then

                    clStandard.myCAD_WriteInLog(" -> " & ePDMFile.FullPath, False)

                    Dim sErrComment As String = ""

                    sErrComment &= clStandard.mcmyCAD.Traduction2("Message15-2") & " -> " & ePDMFile.Name & "<BR>"

                    If CheckOutFile(ePDMFile, edmLoggedInUser.ID, sErrComment, noCLoseSWFile) = False Then
                        ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                        ePDMFile.Comment &= sErrComment
                    Else
                        ePDMFile.Comment &= sErrComment
                        ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.OK
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans 'CheckOutFiles'")
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ends the batch by rolling back files marked KO and checking in every other file. The test
    ''' Status &lt;&gt; 0 AndAlso Status = KO comes down to Status = KO. A KO file that was not
    ''' checked out when the task started (StartFileIsCheckOut False) has its checkout undone with
    ''' UndoLockFile. A KO file that was already checked out beforehand stays checked out and is
    ''' only noted. Errors during the undo are ignored.
    ''' </summary>
    Public Function CheckInFiles(ByRef lstePDMFile As List(Of ePDMFile), edmUnlockFlag As EPDM.Interop.epdm.EdmUnlockFlag, sCommentCheckin As String) As Boolean
        Try

            For Each ePDMFile In lstePDMFile
                Dim stErr As String = ""

                If ePDMFile.Status <> 0 AndAlso ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO Then

                    Try
                        If ePDMFile.StartFileIsCheckOut = False Then
                            stErr &= clStandard.mcmyCAD.Traduction2("Message15-3") & " -> " & ePDMFile.Name & "<BR>"
                            clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("Message15-3") & " -> " & ePDMFile.Name, False)
                            ePDMFile.File.UndoLockFile(ePDMFile.ParentFolder.ID, True)
                        Else
                            stErr &= clStandard.mcmyCAD.Traduction2("Message15-4") & " -> " & ePDMFile.Name & "<BR>"
                            clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("Message15-4") & " -> " & ePDMFile.Name, False)
                        End If
                    Catch ex As Exception
                    End Try
                    ePDMFile.Comment &= stErr
                Else
                    stErr &= clStandard.mcmyCAD.Traduction2("Message15-1") & " -> " & ePDMFile.Name & "<BR>"
                    clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("Message15-1") & " -> " & ePDMFile.Name, False)
                    ' Refresh reloads the file's state from the vault before IsLocked is tested,
                    ' so a checkout made during this run is seen. UnlockFile then checks the file
                    ' in with sCommentCheckin and the given flags. A failure marks the file KO and
                    ' appends the error text; Continue For skips the append after the Try, so the
                    ' message is not added twice.
                    Try
                        ePDMFile.File.Refresh()
                        If ePDMFile.File.IsLocked Then
                            ePDMFile.File.UnlockFile(0, sCommentCheckin, edmUnlockFlag)
                        End If
                    Catch ex As Exception
                        clStandard.myCAD_WriteErrInLog(ex, Err)
                        stErr &= Err.Description & "<BR>"
                        ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.KO
                        ePDMFile.Comment &= stErr
                        Continue For
                    End Try
                    ePDMFile.Comment &= stErr
                End If
            Next

            Return True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans 'CheckInFiles'")
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return False
        End Try
    End Function

    '---------------------------------------------------------------------------------
    '   Name: 	 getGroupIDFromUserID()
    '
    '   Purpose: Obtains the an array of ID groups based on a User ID
    '
    '   Dependencies: None
    '
    '   Returns: ArrayList that contains the users group IDs.
    '---------------------------------------------------------------------------------
    Public Function getGroupIDFromUserID(ByVal vault As EdmVault5, ByVal UserId As Integer) As ArrayList
        ' The vault object is used directly as its user manager. Each group's members are scanned
        ' until UserId is found; Exit While leaves only the inner loop, so a group is added at
        ' most once and the scan goes on with the next group. A user in no group gives an empty
        ' list. There is no Try here, so COM errors reach the caller.
        Dim mgr As IEdmUserMgr5
        Dim pos As IEdmPos5
        Dim posUsers As IEdmPos5
        Dim group As IEdmUserGroup5
        Dim user As IEdmUser5
        Dim IDList As New ArrayList

        mgr = vault
        pos = mgr.GetFirstUserGroupPosition

        While Not pos.IsNull
            group = mgr.GetNextUserGroup(pos)
            posUsers = group.GetFirstUserPosition

            While Not posUsers.IsNull
                user = group.GetNextUser(posUsers)
                If (user.ID = UserId) Then
                    IDList.Add(group.ID)
                    Exit While
                End If
                group.GetFirstUserPosition()
            End While
        End While

        Return IDList
    End Function

    '---------------------------------------------------------------
    '--- Returns Mail of user
    Public Function GetMailByUserID(ByVal riedmOnCmdVault As EPDM.Interop.epdm.IEdmVault10, ByVal userID As Integer) As String
        ' A userID of 0 returns '' without querying the vault. Otherwise the address comes from
        ' EdmUserService, and any failure there is logged and also returns ''.
        Try
            If Not userID = 0 Then
                Dim usersvc As New PDMMessage.Services.EdmUserService(riedmOnCmdVault)
                Return usersvc.GetEdmUser(userID).Email
            Else
                Return ""
            End If

        Catch ex As Exception
            clStandard.myCAD_WriteInLog("error in 'GetmailLaunchUser'")
            clStandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Tests a connection string by opening an OleDb connection, which the Using block closes
    ''' again. Any failure, whether a bad provider, an unreachable server or a refused login, gives
    ''' False with no detail kept.
    ''' </summary>
    Public Function ValidSQLConnection(ByVal ssConnectionString As String) As Boolean
        Try
            Using connection As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(ssConnectionString)
                connection.Open()
                Return True
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the vault's SQL server and database names in the registry. It reads HKLM
    ''' ...Databases\&lt;vault name&gt; first. For either value still Nothing or empty, it then
    ''' reads HKCU ...Vaults\&lt;vault name&gt;. Returns False when either value is still Nothing
    ''' after that; an empty string found there still gives True. Any exception shows the error text
    ''' in a message box before returning False.
    ''' </summary>
    Public Function GetDbServerAndDbName(ByRef DbServer As String, ByRef DbName As String, ByVal edmVault As IEdmVault5) As Boolean
        Try
            Dim regKey As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Databases", False)
            Dim vaultKey As RegistryKey = Nothing

            If regKey Is Nothing Then
                clStandard.myCAD_WriteInLog("LocalMachine->SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Databases does not exist")
            End If

            If Not regKey Is Nothing Then
                vaultKey = regKey.OpenSubKey(edmVault.Name)
            End If

            If vaultKey Is Nothing Then
                clStandard.myCAD_WriteInLog("GetDbServerAndDbName -> SubKey " + edmVault.Name + " does not exist")
            Else
                DbServer = vaultKey.GetValue("DbServer")
                DbName = vaultKey.GetValue("DbName")
            End If

            ' Or evaluates all four tests. Comparing a Nothing string with '' is True in Visual
            ' Basic, so Nothing and empty values are handled alike and raise no error.
            If DbServer Is Nothing Or DbName Is Nothing Or DbServer = "" Or DbName = "" Then
                Dim regSubKeyVaults As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Vaults", False)
                If regSubKeyVaults Is Nothing Then
                    clStandard.myCAD_WriteInLog("CurrentUser->SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise\Vaults does not exist")
                End If
                Dim vaultKey2 As RegistryKey = regSubKeyVaults.OpenSubKey(edmVault.Name)
                If String.IsNullOrEmpty(DbServer) Then
                    DbServer = vaultKey2.GetValue("DbServer")
                End If
                If String.IsNullOrEmpty(DbName) Then
                    DbName = vaultKey2.GetValue("DbName")
                End If

                If DbServer Is Nothing Or DbName Is Nothing Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    ''
    'Cette fonction récupère tout les document référencés
    'Elle vérifie que chaque document ne se trouve pas déjà dans la liste
    'Elle récupère ensuite les documentsréférencés de ces documents...
    ''
    Public Function AddDependenciesToList(ByVal lstFiles As List(Of ePDMFile), ByVal Vault As EPDM.Interop.epdm.EdmVault5, Optional ByVal noAddFirstAnalysedFile As Boolean = False) As List(Of ePDMFile)
        ' The result starts empty. Unless noAddFirstAnalysedFile is set, each input file is added
        ' once, matched by file ID, and its SOLIDWORKS references are then appended recursively by
        ' GetDependenciesDocument. With the flag set, an input file appears only if another input
        ' references it. AddReferences skips IDs already in the list, so a part shared by two
        ' assemblies appears once.
        Dim lstDependenciesFiles As New List(Of ePDMFile)

        For Each eFichier As ePDMFile In lstFiles
            If Not noAddFirstAnalysedFile AndAlso lstDependenciesFiles.Exists(Function(m) m.File.ID = eFichier.File.ID) = False Then
                lstDependenciesFiles.Add(eFichier)
            End If
            GetDependenciesDocument(eFichier, Vault, lstDependenciesFiles)
        Next
        Return lstDependenciesFiles
    End Function

    Public Function AddDependenciesToList(ByVal lstFiles As List(Of String), ByVal Vault As EPDM.Interop.epdm.EdmVault5) As List(Of String)
        ' Starts from a copy of the input paths and appends the part, assembly and drawing paths
        ' found in each one's reference tree, removing duplicates at the end. Distinct compares
        ' strings exactly, so the same file written in different letter case stays twice. A path
        ' not in the vault returns Nothing from GetDependenciesDocument and adds nothing.
        Dim lstDependenciesFiles As New List(Of String)(lstFiles)

        Dim lstItemsToCheck As List(Of String) = Nothing

        For Each stfilePath As String In lstFiles
            lstItemsToCheck = Nothing
            lstItemsToCheck = GetDependenciesDocument(stfilePath, Vault)
            If Not lstItemsToCheck Is Nothing Then
                lstDependenciesFiles.AddRange(lstItemsToCheck)
            End If
        Next

        lstDependenciesFiles = lstDependenciesFiles.Distinct.ToList

        Return lstDependenciesFiles
    End Function

    ''' <summary>
    ''' Resolves the path in the vault, which also fills the parent folder needed to open the
    ''' reference tree, then collects reference paths with the string form of AddReferences. The
    ''' list may hold the same path several times when a file is referenced from several places.
    ''' Returns Nothing when the path is not a vault file or on an error.
    ''' </summary>
    Public Overloads Function GetDependenciesDocument(ByVal stfilePath As String, ByVal Vault As EPDM.Interop.epdm.EdmVault5) As List(Of String)
        Dim stProjName As String = ""
        Dim pEListe2 As New List(Of String)
        Dim oEdmFile As EPDM.Interop.epdm.IEdmFile5
        Dim pEnrDossier As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Try
            oEdmFile = Vault.GetFileFromPath(stfilePath, pEnrDossier)

            If Not oEdmFile Is Nothing Then
                Dim lstRef As EPDM.Interop.epdm.IEdmReference5 = oEdmFile.GetReferenceTree(pEnrDossier.ID)
                AddReferences(lstRef, 0, stProjName, pEListe2)
                Return pEListe2
            Else
                Return Nothing
            End If
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans GetDependenciesDocument", False, clStandard.pLogFile)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Adds the SOLIDWORKS references of an ePDMFile to lstRef using the file and folder it already
    ''' holds, so no path lookup is needed. The vault is cast to IEdmVault10 for the new ePDMFile
    ''' objects. Returns False, after logging, when the tree cannot be read.
    ''' </summary>
    Public Overloads Function GetDependenciesDocument(ByVal fileFolder As ePDMFile, ByVal Vault As EPDM.Interop.epdm.EdmVault5, ByRef lstRef As List(Of ePDMFile)) As Boolean
        Dim stProjName As String = ""
        Dim oEdmFile As EPDM.Interop.epdm.IEdmFile5 = fileFolder.File
        Dim pEnrDossier As EPDM.Interop.epdm.IEdmFolder5 = fileFolder.ParentFolder
        Try
            Dim edmRef As EPDM.Interop.epdm.IEdmReference5 = oEdmFile.GetReferenceTree(pEnrDossier.ID)
            AddReferences(edmRef, 0, stProjName, lstRef, CType(Vault, EPDM.Interop.epdm.IEdmVault10))
            Return True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans GetDependenciesDocument", False)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Recursive walk that fills the ePDMFile list. True is passed as the top-level argument of
    ''' GetFirstChildPosition only at indent 0, and indent only grows by 4 per level to mark that.
    ''' Children are listed for the version held by edmRef. A child is added only when it is a
    ''' SOLIDWORKS file whose ID is not yet in lstRef, and the walk descends only into newly added
    ''' files. A shared subassembly is therefore expanded once, and a reference loop cannot recurse
    ''' forever. Children of other file types are not descended into.
    ''' </summary>
    Private Overloads Sub AddReferences(ByVal edmRef As EPDM.Interop.epdm.IEdmReference5, ByVal indent As Long, ByRef projName As String, ByRef lstRef As List(Of ePDMFile), ByVal vault As EPDM.Interop.epdm.IEdmVault10)
        Try
            Dim blTop As Boolean = True
            If indent > 0 Then
                blTop = False
            End If
            indent = indent + 4

            Dim ChilRef As EPDM.Interop.epdm.IEdmReference5
            Dim pos As IEdmPos5 = edmRef.GetFirstChildPosition(projName, blTop, True, edmRef.VersionRef)
            While Not pos.IsNull
                ChilRef = edmRef.GetNextChild(pos)
                If Not ChilRef.File Is Nothing Then
                    If CType(ChilRef.File, EPDM.Interop.epdm.IEdmFile8).FileType = EdmFileType.EdmFileType_SolidWorks Then
                        If Not lstRef.Exists(Function(m) m.File.ID = ChilRef.FileID) Then
                            lstRef.Add(New ePDMFile(CType(vault, EPDM.Interop.epdm.IEdmVault11),
                                                    CType(ChilRef.File, EPDM.Interop.epdm.IEdmFile6),
                                                    CType(ChilRef.Folder, EPDM.Interop.epdm.IEdmFolder5)))
                            AddReferences(ChilRef, indent, projName, lstRef, vault)
                        End If
                    End If
                End If
            End While

        Catch ex As Exception
            clStandard.myCAD_WriteInLog("AddReferences : " & ex.StackTrace, False, clStandard.pLogFile)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
        End Try

    End Sub

    ''' <summary>
    ''' Recursive walk that fills the path list. Unlike the ePDMFile form it keeps no seen set and
    ''' descends into every child that has a file, whatever its type. A file referenced twice is
    ''' therefore listed twice and its subtree walked twice. Only SOLIDWORKS files with a .sldprt,
    ''' .sldasm or .slddrw extension are added, by found path. An exception is logged and ends this
    ''' level's walk, keeping what was already added.
    ''' </summary>
    Private Overloads Sub AddReferences(ByVal edmRef As EPDM.Interop.epdm.IEdmReference5, ByVal indent As Long, ByRef projName As String, ByRef lstRef As List(Of String))
        Try
            Dim blTop As Boolean = True
            If indent > 0 Then
                blTop = False
            End If

            indent = indent + 4

            Dim ChilRef As EPDM.Interop.epdm.IEdmReference5
            Dim pos As IEdmPos5 = edmRef.GetFirstChildPosition(projName, blTop, True, edmRef.VersionRef)
            While Not pos.IsNull
                ChilRef = edmRef.GetNextChild(pos)
                If Not ChilRef.File Is Nothing Then
                    Dim stExt As String
                    If CType(ChilRef.File, EPDM.Interop.epdm.IEdmFile8).FileType = EdmFileType.EdmFileType_SolidWorks Then
                        Try
                            stExt = System.IO.Path.GetExtension(ChilRef.FoundPath)
                        Catch
                            stExt = ""
                        End Try
                        If stExt.ToLower = ".sldprt" Or stExt.ToLower = ".sldasm" Or stExt.ToLower = ".slddrw" Then
                            lstRef.Add(ChilRef.FoundPath)
                        End If
                    End If
                    AddReferences(ChilRef, indent, projName, lstRef)
                End If

            End While

        Catch ex As Exception
            clStandard.myCAD_WriteInLog("AddReferences : " & ex.StackTrace, False, clStandard.pLogFile)

            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
        End Try

    End Sub

    ''' <summary>
    ''' Fills RefFilesDictionary with referenced files and their folders. When Reference is Nothing,
    ''' eFile's tree is opened and the method calls itself with it. Otherwise each child of
    ''' Reference is added, and unless blOnlyFirstLevel is set the walk continues into that child.
    ''' Level is only incremented and passed on. Dictionary.Add throws when a key is already
    ''' present; the empty Catch then stops this call silently, keeping the entries added so far,
    ''' and swallows any other error the same way.
    ''' </summary>
    Public Sub GetChildReferencedFiles(ByVal edmVault As EPDM.Interop.epdm.EdmVault5, ByVal Reference As EPDM.Interop.epdm.IEdmReference10, ByVal eFile As ePDMFile, ByVal Level As Integer, ByVal ProjectName As String, ByRef RefFilesDictionary As Dictionary(Of EPDM.Interop.epdm.IEdmFile5, EPDM.Interop.epdm.IEdmFolder5), ByVal blOnlyFirstLevel As Boolean)
        Try

            Dim bTop As Boolean = False
            If Reference Is Nothing Then
                bTop = True
                Reference = eFile.File.GetReferenceTree(eFile.ParentFolder.ID)
                GetChildReferencedFiles(edmVault, Reference, Nothing, Level + 1, ProjectName, RefFilesDictionary, blOnlyFirstLevel)

            Else
                Dim pos As IEdmPos5 = Reference.GetFirstChildPosition4(ProjectName, bTop, True, True, 1)

                While Not pos.IsNull
                    Dim refChild As IEdmReference10 = Reference.GetNextChild(pos)
                    RefFilesDictionary.Add(refChild.File, refChild.Folder)

                    If Not blOnlyFirstLevel Then GetChildReferencedFiles(edmVault, refChild, Nothing, Level + 1, ProjectName, RefFilesDictionary, blOnlyFirstLevel)
                End While
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Although it opens the reference tree, this walks the parent positions, the files that use
    ''' stfilePath, and keeps those whose found path ends in .slddrw. arVersion is replaced by a new
    ''' list on each call and receives each drawing's referenced version at the same index, so
    ''' objRefFiles(i) pairs with arVersion(i). Returns Nothing when the path is not in the vault or
    ''' on an error.
    ''' </summary>
    Public Overloads Function GetReferencedDocument(ByVal Vault As EPDM.Interop.epdm.EdmVault5, ByVal stfilePath As String, Optional ByRef arVersion As ArrayList = Nothing) As ArrayList
        Dim objRefFiles As New ArrayList
        Dim oEdmFile As EPDM.Interop.epdm.IEdmFile5
        Dim pEnrDossier As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Try

            arVersion = New ArrayList

            oEdmFile = Vault.GetFileFromPath(stfilePath, pEnrDossier)
            If Not oEdmFile Is Nothing Then
                Dim pos As IEdmPos5
                Dim lstRef As EPDM.Interop.epdm.IEdmReference5 = oEdmFile.GetReferenceTree(pEnrDossier.ID)

                pos = lstRef.GetFirstParentPosition()
                While Not pos.IsNull
                    Dim ChildRef As EPDM.Interop.epdm.IEdmReference5 = lstRef.GetNextParent(pos)
                    If System.IO.Path.GetExtension(ChildRef.FoundPath).ToLower = ".slddrw" Then
                        objRefFiles.Add(ChildRef.FoundPath)
                        arVersion.Add(ChildRef.VersionRef)
                    End If
                End While
                Return objRefFiles
            Else
                Return Nothing
            End If
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("GetReferencedDocument : " & ex.StackTrace, False)
            clStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns every parent reference of the file, of any type, as reference objects, so callers
    ''' can read path, file, folder and version themselves. An empty list means no parent was
    ''' listed; Nothing means the path was not found or an error occurred.
    ''' </summary>
    Public Function GetAllWhereUsedDocument(ByVal Vault As EPDM.Interop.epdm.EdmVault5, ByVal stfilePath As String, Optional ByRef arVersion As ArrayList = Nothing) As List(Of EPDM.Interop.epdm.IEdmReference5)
        Dim oEdmFile As EPDM.Interop.epdm.IEdmFile5
        Dim pEnrDossier As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Dim pos As IEdmPos5
        Dim objRefFiles As New List(Of EPDM.Interop.epdm.IEdmReference5)

        Try

            oEdmFile = Vault.GetFileFromPath(stfilePath, pEnrDossier)
            If Not oEdmFile Is Nothing Then
                Dim lstRef As EPDM.Interop.epdm.IEdmReference5 = oEdmFile.GetReferenceTree(pEnrDossier.ID)

                pos = lstRef.GetFirstParentPosition()
                While Not pos.IsNull
                    Dim ChildRef As EPDM.Interop.epdm.IEdmReference5 = lstRef.GetNextParent(pos)
                    objRefFiles.Add(ChildRef)
                End While
                Return objRefFiles
            Else
                Return Nothing
            End If
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("GetReferencedDocument : " & ex.StackTrace, False)
            clStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Gets local copies of the given vault files in one IEdmBatchGet operation. Duplicate paths
    ''' are removed first, and each file that exists and is not checked out is placed in a selection
    ''' array. The array has one slot per distinct path and i advances for every path, so slots of
    ''' missing or checked-out files stay empty. Errors are logged, not thrown. lstFiles is
    ''' reassigned only locally; the caller's list is not changed.
    ''' </summary>
    Public Sub GetVersion(ByVal lstFiles As List(Of String), ByVal Vault As EPDM.Interop.epdm.EdmVault5)
        Dim objEdmFile5 As EPDM.Interop.epdm.IEdmFile5 = Nothing
        Dim objEdmFolder5 As EPDM.Interop.epdm.IEdmFolder5 = Nothing

        clStandard.myCAD_WriteInLog("Récupération des documents en dernière version", False, clStandard.pLogFile)

        lstFiles = lstFiles.Distinct.ToList

        Try

            Dim lstXlsCopyFolder As String = Vault.RootFolderPath

            Dim lEdmSelArray(lstFiles.Count - 1) As EPDM.Interop.epdm.EdmSelItem
            Dim lEdmSelItem As EPDM.Interop.epdm.EdmSelItem
            Dim lEdmBatchGet As EPDM.Interop.epdm.IEdmBatchGet

            Dim i As Integer = 0
            lEdmBatchGet = CType(Vault, EPDM.Interop.epdm.IEdmVault7).CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchGet)

            For Each stfilePath In lstFiles
                objEdmFile5 = CType(Vault, EPDM.Interop.epdm.IEdmVault7).GetFileFromPath(stfilePath, objEdmFolder5)

                If Not objEdmFile5 Is Nothing AndAlso Not objEdmFile5.IsLocked Then
                    lEdmSelItem = New EPDM.Interop.epdm.EdmSelItem

                    lEdmSelItem.mlDocID = objEdmFile5.ID
                    lEdmSelItem.mlProjID = objEdmFolder5.ID

                    lEdmSelArray.SetValue(lEdmSelItem, i)
                End If

                i += 1
            Next

            ' The three calls run in this order: the selection is added, the tree of files to get
            ' is built, and then the files are fetched.
            lEdmBatchGet.AddSelection(Vault, lEdmSelArray)
            lEdmBatchGet.CreateTree(0, EPDM.Interop.epdm.EdmGetCmdFlags.Egcf_Nothing)
            lEdmBatchGet.GetFiles(0, Nothing)

        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans GetVersion", False, clStandard.pLogFile)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
        End Try
    End Sub
#Region "Last File Version"

    ''' <summary>
    ''' Same batch get for ePDMFile objects, using the file and parent folder they hold instead of
    ''' resolving paths. There is no duplicate removal here, so a file listed twice is selected
    ''' twice. Slots stay empty for entries with no File or a checked-out file.
    ''' </summary>
    Public Sub GetVersion(ByVal lstFiles As List(Of ePDMFile), ByVal Vault As EPDM.Interop.epdm.EdmVault5)
        clStandard.myCAD_WriteInLog("Récupération des documents en dernière version", False, clStandard.pLogFile)

        Try

            Dim lstXlsCopyFolder As String = Vault.RootFolderPath

            Dim lEdmSelArray(lstFiles.Count - 1) As EPDM.Interop.epdm.EdmSelItem
            Dim lEdmSelItem As EPDM.Interop.epdm.EdmSelItem
            Dim lEdmBatchGet As EPDM.Interop.epdm.IEdmBatchGet

            Dim i As Integer = 0
            lEdmBatchGet = CType(Vault, EPDM.Interop.epdm.IEdmVault7).CreateUtility(EPDM.Interop.epdm.EdmUtility.EdmUtil_BatchGet)

            For Each ePDMFile In lstFiles
                If Not ePDMFile.File Is Nothing AndAlso Not ePDMFile.File.IsLocked Then
                    lEdmSelItem = New EPDM.Interop.epdm.EdmSelItem

                    lEdmSelItem.mlDocID = ePDMFile.File.ID
                    lEdmSelItem.mlProjID = ePDMFile.ParentFolder.ID

                    lEdmSelArray.SetValue(lEdmSelItem, i)
                End If

                i += 1
            Next

            lEdmBatchGet.AddSelection(Vault, lEdmSelArray)
            lEdmBatchGet.CreateTree(0, EPDM.Interop.epdm.EdmGetCmdFlags.Egcf_Nothing)
            lEdmBatchGet.GetFiles(0, Nothing)

        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans GetVersion", False, clStandard.pLogFile)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
        End Try
    End Sub

#End Region

#Region "FileFolder"

    ''' <summary>
    ''' Checks whether a path belongs to a local vault view and makes sure _riemVault is logged in
    ''' to that vault. A Nothing vault is replaced by a new EdmVault5. An object logged in to a
    ''' different vault is replaced by a new one logged in to the right vault, and the caller
    ''' receives the new object through ByRef. With blFolder True the path must also pass
    ''' IsValidFile; otherwise a matching view is enough. Any error gives False.
    ''' </summary>
    Public Function IsEpdmFileOrFolder(ByVal blFolder As Boolean, ByVal stPathName As String, ByRef _riemVault As EPDM.Interop.epdm.IEdmVault10) As Boolean
        Try
            Dim stCurrentUser As String = ""
            If _riemVault Is Nothing Then
                _riemVault = New EdmVault5
            End If
            If Not _riemVault Is Nothing Then
                Dim stVaultName As String
                stVaultName = getVaultByPath(_riemVault, stPathName)

                If Not stVaultName = "" Then
                    Dim stCurrentVaultName As String = stVaultName

                    If Not _riemVault.IsLoggedIn Then
                        _riemVault.LoginAuto(stVaultName, 0)
                    Else
                        If Not _riemVault.Name = stCurrentVaultName Then
                            _riemVault = Nothing
                            _riemVault = New EdmVault5
                            _riemVault.LoginAuto(stVaultName, 0)
                        End If
                    End If
                Else
                    Return False
                End If

                If stCurrentUser = "" Then
                    Try
                        Dim iUserID As Integer : iUserID = CObj(_riemVault).GetLoggedInWindowsUserID(stVaultName)
                        stCurrentUser = _riemVault.GetObject(EdmObjectType.EdmObject_User, iUserID).Name
                    Catch ex As Exception

                    End Try

                End If

                If blFolder Then
                    If IsValidFile(_riemVault, stPathName) = False Then
                        Return False
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If

            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True unless GetFileFromPath throws. The returned file is not examined, so a path
    ''' with no vault file still gives True when the call itself succeeds.
    ''' </summary>
    Public Function IsValidFile(ByVal _riemVault As EPDM.Interop.epdm.IEdmVault10, ByVal stPathName As String) As Boolean
        Try
            Dim rie_EdmFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            Dim riEdmFile As EPDM.Interop.epdm.IEdmFile5 = _riemVault.GetFileFromPath(stPathName, rie_EdmFolder)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the local vault view that contains the path. Each view path gets a trailing backslash,
    ''' so view 'C:\Vault' matches 'C:\Vault\a.sldprt' but not 'C:\Vault2\a.sldprt'. Matching uses
    ''' Contains, which is case-sensitive, and the first matching view in the returned order wins.
    ''' Returns '' when no view matches or on an error.
    ''' </summary>
    Public Function getVaultByPath(ByVal _riemVault As EPDM.Interop.epdm.IEdmVault10, ByVal stPathFile As String) As String
        Try
            Dim ssList As New List(Of String)
            Dim views As System.Array = Nothing
            _riemVault.GetVaultViews(views, False)

            If Not views Is Nothing Then
                For Each view As EdmViewInfo In views
                    Dim ssView As String = view.mbsPath
                    If Not Right(ssView, 1) = "\" Then
                        ssView = ssView & "\"
                    End If
                    If stPathFile.Contains(ssView) Then
                        Return view.mbsVaultName
                    Else
                        Continue For
                    End If
                Next
            End If
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

#Region "Variables"

    ''' <summary>
    ''' Set a variable value and ensures that value is set for that configuration.
    ''' </summary>
    Public Function SetVariableValueWithConfig(ByVal _Connection As OleDb.OleDbConnection, ByVal iVariableID As Integer, _
                                          ByVal Revision As String, ByVal VarValue As String, ByVal sConfiguration As String, _
                                          ByVal iFileID As Integer) As Boolean
        ' Writes one variable value straight into the vault database tables rather than through
        ' the vault API. It resolves the configuration ID by name, then updates the row for this
        ' document, configuration, variable and revision if one exists, or inserts it. The caller
        ' supplies the open connection and keeps it.
        Dim bSetDone As Boolean = False
        Dim sqlCheckVarRevConfig As String
        Dim sqlInsertVaule As String
        Dim iConfigurationID As Integer

        Dim rd As OleDb.OleDbDataReader = Nothing

        Try
            Dim valueCache As String

            ' valuecache gets a shortened copy only when the value is longer than 64 characters. A
            ' 64-character value is kept whole, while a 65-character one is cut to its first 63
            ' characters. valuetext receives the full value in every case.
            If VarValue.Length > 64 Then
                valueCache = VarValue.Substring(0, 63)
            Else
                valueCache = VarValue
            End If

            ' When no configuration has this name, iConfigurationID keeps its default 0, and the
            ' lookup and write below use configuration 0. Only the first matching row is read.
            sqlCheckVarRevConfig = "select [ConfigurationID] from DocumentConfiguration"
            sqlCheckVarRevConfig &= " where ConfigurationName = ?"
            Dim cmd = _Connection.CreateCommand
            cmd.CommandText = sqlCheckVarRevConfig
            cmd.Parameters.AddWithValue("ConfigurationName", sConfiguration)
            rd = cmd.ExecuteReader()

            If Not rd Is Nothing Then
                If rd.HasRows AndAlso rd.Read Then
                    iConfigurationID = CInt(rd.GetValue(0))
                End If
                rd.Close()
            End If

            sqlCheckVarRevConfig = "select valuetext from variablevalue"

            ' Numeric IDs are concatenated into the SQL text, while the revision, a string, goes
            ' through a '?' parameter.
            sqlCheckVarRevConfig &= " where documentid = " & iFileID.ToString
            sqlCheckVarRevConfig &= " and Configurationid = " & iConfigurationID.ToString
            sqlCheckVarRevConfig &= " and variableID = " & iVariableID.ToString
            sqlCheckVarRevConfig &= " and revisionno = ?"

            cmd = _Connection.CreateCommand
            cmd.CommandText = sqlCheckVarRevConfig
            cmd.Parameters.AddWithValue("revisionno", Revision)
            rd = cmd.ExecuteReader
            ' OleDb parameters are positional: values must be added in the order of their '?'
            ' marks, and the names given to AddWithValue play no part in matching. That is why the
            ' update adds valuetext, valuecache, revisionno while the insert adds revisionno,
            ' valuetext, valuecache.
            Dim tmpCmd As New OleDb.OleDbCommand()
            tmpCmd.Connection = _Connection
            If rd.HasRows Then
                'Update the file
                sqlInsertVaule = "Update variablevalue set valuetext=?, valuecache=?"
                sqlInsertVaule &= " where documentid = " & iFileID.ToString
                sqlInsertVaule &= " and Configurationid = " & iConfigurationID.ToString
                sqlInsertVaule &= " and variableID = " & iVariableID.ToString
                sqlInsertVaule &= " and revisionno = ?"
                tmpCmd.Parameters.AddWithValue("valuetext", VarValue)
                tmpCmd.Parameters.AddWithValue("valuecache", valueCache)
                tmpCmd.Parameters.AddWithValue("revisionno", Revision)
            Else
                'Insert the file
                sqlInsertVaule = "insert into variablevalue"
                sqlInsertVaule += " (variableID, documentid, projectid, revisionno,configurationid, valuetext,"
                sqlInsertVaule += " valueint, valuefloat, valuedate, valuecache, Islongtext)"
                sqlInsertVaule += " values"
                sqlInsertVaule += " (" & iVariableID.ToString & "," & iFileID.ToString & ","
                ' The project ID is written as the constant 2 and Islongtext as 0, while valueint,
                ' valuefloat and valuedate stay null.
                sqlInsertVaule += "2,?," & iConfigurationID.ToString & ",?,"
                sqlInsertVaule += "null,null,null,?,0)"
                tmpCmd.Parameters.AddWithValue("revisionno", Revision)
                tmpCmd.Parameters.AddWithValue("valuetext", VarValue)
                tmpCmd.Parameters.AddWithValue("valuecache", valueCache)
            End If
            ' The reader is closed before tmpCmd runs on the same connection, because an open data
            ' reader blocks further commands on that connection.
            rd.Close()
            tmpCmd.CommandText = sqlInsertVaule
            tmpCmd.ExecuteNonQuery()
            tmpCmd = Nothing

            bSetDone = True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("error in SetVariableValueWithConfig")
            clStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
        Return bSetDone
    End Function

#End Region

    ''' <summary>
    ''' Makes sure a file is checked out to IDuser on this computer. A file not yet checked out is
    ''' locked in its parent folder, and True is returned at once. If that lock fails with this one
    ''' COM error on a CAD file and blNoCloseSWFile is False, the document is closed in the running
    ''' SOLIDWORKS session and the lock is tried once more. Any other lock failure appends Message15
    ''' and the error to sComment and returns False. A file already checked out passes only when
    ''' both LockedByUserID and LockedOnComputer match; otherwise the reason is appended.
    ''' </summary>
    Public Function CheckOutFile(ByVal rePDMCurrentFile As ePDMFile, ByVal IDuser As Integer, ByRef sComment As String, Optional ByVal blNoCloseSWFile As Boolean = False) As Boolean
        Try
            'Sort le fichier en Read Only
            If Not rePDMCurrentFile.File.IsLocked Then
                Try
                    Try
                        rePDMCurrentFile.File.LockFile(rePDMCurrentFile.ParentFolder.ID)
                        Return True
                    Catch ex As System.Runtime.InteropServices.COMException
                        If ex.ErrorCode = "-2147220981" AndAlso IO.Path.GetExtension(rePDMCurrentFile.FullPath).ToLower.Contains("sld") AndAlso Not blNoCloseSWFile Then
                            closeDocReadOnlyOnSOLIDWORKS(rePDMCurrentFile.FullPath)
                            rePDMCurrentFile.File.LockFile(rePDMCurrentFile.ParentFolder.ID)
                            Return True
                        Else
                            Throw (ex)
                        End If
                    Catch exeception As Exception
                        Throw (exeception)
                    End Try

                Catch ex As Exception
                    Me.clStandard.myCAD_WriteErrInLog(ex, Err)
                    clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("Message15") & rePDMCurrentFile.Name)
                    sComment &= clStandard.mcmyCAD.Traduction2("Message15") & " " & rePDMCurrentFile.Name & "<BR>" & ex.Message
                    Return False
                End Try
            End If

            ' Reached only when the file was already checked out on entry. A checkout held by
            ' another user counts as a failure.
            If Not rePDMCurrentFile.File.LockedByUserID = IDuser Then
                clStandard.myCAD_WriteInLog(rePDMCurrentFile.Name & " " & clStandard.mcmyCAD.Traduction2("Message16"))
                sComment &= clStandard.mcmyCAD.Traduction2("Message15") & " " & rePDMCurrentFile.Name & " -> " & clStandard.mcmyCAD.Traduction2("Message16") & "<BR>"
                Return False
            End If

            If Not rePDMCurrentFile.File.LockedOnComputer = My.Computer.Name Then
                clStandard.myCAD_WriteInLog(rePDMCurrentFile.FullPath & clStandard.mcmyCAD.Traduction2("Message17"))
                sComment &= clStandard.mcmyCAD.Traduction2("Message15") & " " & rePDMCurrentFile.Name & " -> " & clStandard.mcmyCAD.Traduction2("Message17") & ": " & rePDMCurrentFile.File.LockedOnComputer & "<BR>"
                Return False
            End If

            Return True
        Catch ex As Exception
            sComment &= vbTab & vbTab & clStandard.mcmyCAD.Traduction2("Message15") & " " & ex.Message & "<BR>"
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resolves the path to its file and folder and delegates to the folder overload. When the path
    ''' is not in the vault, edmFile is Nothing and that overload does nothing.
    ''' </summary>
    Public Sub GetCopyFileFromVault(ByVal vault As EPDM.Interop.epdm.EdmVault5, ByVal filePath As String, Optional ByVal intVersion As Integer = 0, Optional ByVal enoption As EPDM.Interop.epdm.EdmGetFlag = EPDM.Interop.epdm.EdmGetFlag.EdmGet_Simple)
        Dim oFolder As EPDM.Interop.epdm.IEdmFolder5

        Dim edmFile As EPDM.Interop.epdm.IEdmFile5 = CType(vault, EPDM.Interop.epdm.IEdmVault7).GetFileFromPath(filePath, oFolder)

        GetCopyFileFromVault(vault, edmFile, oFolder, intVersion, enoption)
    End Sub

    ''' <summary>
    ''' Gets a local copy of version intVersion of the file into its folder, using the given get
    ''' flags. The copy is fetched when the file is not checked out, or when it is checked out on
    ''' another computer. A file checked out on this computer is left alone, and a Nothing file does
    ''' nothing.
    ''' </summary>
    Public Sub GetCopyFileFromVault(ByVal vault As EPDM.Interop.epdm.EdmVault5, ByVal edmFile As EPDM.Interop.epdm.IEdmFile5, ByVal edmFolder As EPDM.Interop.epdm.IEdmFolder5, Optional ByVal intVersion As Integer = 0, Optional ByVal enoption As EPDM.Interop.epdm.EdmGetFlag = EPDM.Interop.epdm.EdmGetFlag.EdmGet_Simple)
        If Not edmFile Is Nothing AndAlso Not edmFile.IsLocked Then
            edmFile.GetFileCopy(0, intVersion, edmFolder.ID, enoption)
        ElseIf Not edmFile Is Nothing AndAlso Not edmFile.LockedOnComputer = My.Computer.Name Then
            edmFile.GetFileCopy(0, intVersion, edmFolder.ID, enoption)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the folder overload, with the folder given by ID.
    ''' </summary>
    Public Sub GetCopyFileFromVault(ByVal vault As EPDM.Interop.epdm.EdmVault5, ByVal edmFile As EPDM.Interop.epdm.IEdmFile5, ByVal folderID As Integer, Optional ByVal intVersion As Integer = 0, Optional ByVal enoption As EPDM.Interop.epdm.EdmGetFlag = EPDM.Interop.epdm.EdmGetFlag.EdmGet_Simple)
        If Not edmFile Is Nothing AndAlso Not edmFile.IsLocked Then
            edmFile.GetFileCopy(0, intVersion, folderID, enoption)
        ElseIf Not edmFile Is Nothing AndAlso Not edmFile.LockedOnComputer = My.Computer.Name Then
            edmFile.GetFileCopy(0, intVersion, folderID, enoption)
        End If
    End Sub

#Region "SQL"

    ''' <summary>
    ''' Runs a query on a new OleDb connection and returns the first column of the first row
    ''' converted to String. No row gives Nothing, while a database NULL cannot be converted to
    ''' String and throws. Using closes the connection, and any exception is rethrown unchanged.
    ''' </summary>
    Public Function ExecuteSQLQueryOleDb(ByVal sQuery As String, ByVal sConnexionString As String) As String
        Dim Connexion As New OleDb.OleDbConnection
        Try
            Using Connexion
                Connexion.ConnectionString = sConnexionString
                Connexion.Open()

                Dim cmd As New OleDb.OleDbCommand With {.Connection = Connexion, .CommandText = sQuery}
                Return CType(cmd.ExecuteScalar, String)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' ODBC counterpart of ExecuteSQLQueryOleDb, with the same result and error rules.
    ''' </summary>
    Public Function ExecuteSQLQueryODBC(ByVal sQuery As String, ByVal sConnexionString As String) As String
        Dim Connexion As New OdbcConnection
        Try
            Using Connexion
                Connexion.ConnectionString = sConnexionString
                Connexion.Open()

                Dim cmd As New OdbcCommand With {.Connection = Connexion, .CommandText = sQuery}
                Return CType(cmd.ExecuteScalar, String)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Create Folder Into PDM"

    ''' <summary>
    ''' Makes sure a folder path exists, by one of two routes. A path that does not contain the
    ''' vault root is created on the file system one level at a time. A path inside the vault is
    ''' created through the vault API, so the new folders exist in the vault. An empty path gives
    ''' False, and errors are logged and give False.
    ''' </summary>
    Public Function CheckAndCreateFolder(ByVal stPath As String, ByVal edmVault As EPDM.Interop.epdm.IEdmVault11) As Boolean
        Dim FolderPath As String
        Dim MyNewFolder As EPDM.Interop.epdm.IEdmFolder6 = Nothing
        Dim MycurrentFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
        Try
            Dim stRootFolderPath As String = edmVault.RootFolderPath.ToLower
            ' The test is case-insensitive and finds the root anywhere in stPath, not only at its
            ' start.
            If Not stPath.ToLower.Contains(edmVault.RootFolderPath.ToLower) Then
                If IO.Directory.Exists(stPath) Then
                    Return True
                End If
                'Le Path ddest il vide
                If stPath = "" Then
                    Return False
                Else
                    FolderPath = ""
                    ' Both separators are accepted. The accumulated FolderPath always ends with a
                    ' separator: for 'D:\Exports\Jobs' it becomes 'D:\', 'D:\Exports\', then
                    ' 'D:\Exports\Jobs\', and each missing level is created.
                    Dim ssPathArray As String() = stPath.Split("\"c, "/"c)
                    'Pour chaque répertoire
                    Dim itemCount As Integer = 0
                    For Each ssDirectory As String In ssPathArray
                        itemCount = itemCount + 1
                        FolderPath &= ssDirectory & IO.Path.DirectorySeparatorChar
                        ' For a UNC path the first three pieces are '', '' and the server name,
                        ' which cannot be created, so they are skipped. Checking starts at
                        ' '\\server\share\'.
                        If stPath.StartsWith("\\") Then
                            If itemCount < 4 Then
                                Continue For
                            End If
                        End If

                        ' A path starting with a separator yields '\' or '\\' on its first steps,
                        ' and neither is a directory to create.
                        If FolderPath = "\\" OrElse FolderPath = IO.Path.DirectorySeparatorChar Then
                            'on est au debut
                        Else

                            If Not IO.Directory.Exists(FolderPath) Then
                                'le répertoire n'existe pas on le crée
                                Dim oMKdirResult As DirectoryInfo = IO.Directory.CreateDirectory(FolderPath)

                                If oMKdirResult Is Nothing Then
                                    Return False
                                End If
                            End If
                        End If
                    Next
                    Return True
                End If

            Else
                If stPath = "" Then
                    Return False
                Else
                    'Chemin existant
                    Dim ssPath As String = ""
                    Dim ssDirArray As String() = stPath.Split("\"c, "/"c)
                    Dim InRootFolder As Boolean = False
                    Dim nextFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    Dim tmpFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing

                    'Vérifie si le répertoire existe...
                    tmpFolder = edmVault.GetFolderFromPath(stPath)
                    ' A folder the vault already knows ends the method with True before any walk.
                    If Not tmpFolder Is Nothing Then
                        Return True
                    End If

                    For Each ssDirectory As String In ssDirArray
                        ssPath &= ssDirectory & IO.Path.DirectorySeparatorChar
                        'si on est était à la création des dossiers dont le rootfolderpath
                        If ssPath.ToLower = stRootFolderPath & IO.Path.DirectorySeparatorChar Then
                            InRootFolder = True
                        End If

                        If InRootFolder Then
                            'cherche si le répertoire existe ou non
                            tmpFolder = edmVault.GetFolderFromPath(ssPath)
                            If Not tmpFolder Is Nothing Then
                                nextFolder = tmpFolder
                                Continue For
                            Else
                                ' nextFolder holds the last folder found or created. Nothing here
                                ' means the root itself was not found in the vault, so there is no
                                ' parent to add to and the method returns False.
                                If Not nextFolder Is Nothing Then
                                    'le répertoire n'existe pas on le crée
                                    Try
                                        nextFolder = nextFolder.AddFolder(0, ssDirectory)
                                        Continue For
                                    Catch oMKdirResult As Exception
                                        'Il y a un risque de concurrence d'accés si la fonction est appelée 2 fois en parallèle
                                        nextFolder = edmVault.GetFolderFromPath(ssPath)
                                        If nextFolder Is Nothing Then
                                            Throw oMKdirResult
                                        Else
                                            Continue For
                                        End If
                                    End Try
                                Else
                                    'le revoi un echec
                                    Return False
                                End If
                            End If
                        End If

                    Next
                    Return True
                End If
            End If

        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Error in CheckAndCreateFolder")
            clStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
        Return True
    End Function

#End Region

#Region "Change State"

    ''' <summary>
    ''' Moves a checked-in file to another workflow state given as text, with stComment as the
    ''' change comment. The text is trimmed and converted with CInt, so it must hold a number, for
    ''' example ' 12 ' becomes 12. A non-numeric value fails inside the inner Try and is logged as a
    ''' failed change. A checked-out file is left unchanged and gives False. On success the log
    ''' records the state the file is in afterwards.
    ''' </summary>
    Public Function ChangeState(ByVal stWorkFlowsStates As String, ByVal stComment As String, ByVal riedmCurrentFile As EPDM.Interop.epdm.IEdmFile5, ByVal riedmCurrentFileParentFolder As EPDM.Interop.epdm.IEdmFolder5) As Boolean
        Try
            Dim istate As Object = Trim(stWorkFlowsStates)
            If riedmCurrentFile.IsLocked = False Then
                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("Message18") & riedmCurrentFile.Name, False, clStandard.pLogFile)
                Try
                    riedmCurrentFile.ChangeState(CInt(istate), riedmCurrentFileParentFolder.ID, stComment)
                    clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("Message19", riedmCurrentFile.Name, riedmCurrentFile.CurrentState.Name), False, clStandard.pLogFile)
                Catch ex As Exception
                    clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("Message20") & riedmCurrentFile.Name & ", " & ex.Message, False, clStandard.pLogFile)
                    Return False
                End Try
            Else
                clStandard.myCAD_WriteInLog(clStandard.mcmyCAD.Traduction2("Message21", riedmCurrentFile.Name), False, clStandard.pLogFile)
                Return False
            End If
            Return True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Error in ChangeState")
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the names of all workflows, using the vault object as its workflow manager. The array
    ''' starts with one empty slot and is resized to i before each name is stored. Three workflows
    ''' give a three-element array, while none gives a one-element array holding Nothing. Any error
    ''' returns Nothing.
    ''' </summary>
    Public Function FillWorkFlows(ByVal _riedmVault As EPDM.Interop.epdm.IEdmVault10) As String()
        Dim ArrWorkflow() As String
        Dim _PosWorkFlow As EPDM.Interop.epdm.IEdmPos5 = Nothing
        Try
            Dim _Workflowmgr As EPDM.Interop.epdm.IEdmWorkflowMgr6
            _Workflowmgr = CType(_riedmVault, EPDM.Interop.epdm.IEdmWorkflowMgr6)
            Dim i As Integer
            i = 1
            ' Pour chaque workflow dans la liste
            _PosWorkFlow = _Workflowmgr.GetFirstWorkflowPosition()
            ReDim ArrWorkflow(i - 1)
            While Not _PosWorkFlow.IsNull
                Array.Resize(ArrWorkflow, i)
                ArrWorkflow(i - 1) = _Workflowmgr.GetNextWorkflow(_PosWorkFlow).Name
                i = i + 1
            End While
            Return ArrWorkflow
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists the state names of the workflow called sWorkFlowName, in the order the workflow
    ''' returns them. The name comparison is exact. When no workflow matches, the result is a
    ''' one-element array holding Nothing; any error returns Nothing.
    ''' </summary>
    Public Function FillWorkFlowState(ByVal _riedmVault As EPDM.Interop.epdm.IEdmVault10, ByVal sWorkFlowName As String) As String()
        Dim ArrStatesWorkflow() As String
        Dim _PosWorkFlow As EPDM.Interop.epdm.IEdmPos5 = Nothing
        Dim _PosWFState As EPDM.Interop.epdm.IEdmPos5 = Nothing

        Try
            Dim _Workflowmgr As EPDM.Interop.epdm.IEdmWorkflowMgr6
            Dim _pWorkFlow As EPDM.Interop.epdm.IEdmWorkflow6

            _Workflowmgr = CType(_riedmVault, EPDM.Interop.epdm.IEdmWorkflowMgr6)
            Dim i As Integer = 1

            ' Pour chaque workflow dans la liste
            _PosWorkFlow = _Workflowmgr.GetFirstWorkflowPosition()

            ReDim ArrStatesWorkflow(i - 1)
            While Not _PosWorkFlow.IsNull
                _pWorkFlow = _Workflowmgr.GetNextWorkflow(_PosWorkFlow)

                ' Récupère le workflow d'un fichier
                If sWorkFlowName = _pWorkFlow.Name Then
                    _PosWFState = _pWorkFlow.GetFirstStatePosition()
                    While Not _PosWFState.IsNull
                        Array.Resize(ArrStatesWorkflow, i)
                        ArrStatesWorkflow(i - 1) = _pWorkFlow.GetNextState(_PosWFState).Name
                        i = i + 1
                    End While
                End If
            End While
            Return ArrStatesWorkflow
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Converts between a workflow name and its ID. With blReturnID True, stName is a name and the
    ''' matching ID is returned as text. With False, stName is compared as a number against each ID
    ''' and the name is returned; a non-numeric stName makes that comparison throw, and the Catch
    ''' returns ''. No match also gives ''.
    ''' </summary>
    Public Function getInfoFlowByText(ByVal _riedmVault As EPDM.Interop.epdm.IEdmVault10, ByVal blReturnID As Boolean, ByVal stName As String) As String
        'retourne l'Id du Workflow à partir du nom
        Dim _PosWorkFlow As EPDM.Interop.epdm.IEdmPos5 = Nothing
        Try
            Dim _Workflowmgr As EPDM.Interop.epdm.IEdmWorkflowMgr6
            ' Pour chaque workflow dans la liste de workflow
            _Workflowmgr = CType(_riedmVault, EPDM.Interop.epdm.IEdmWorkflowMgr6)
            _PosWorkFlow = _Workflowmgr.GetFirstWorkflowPosition()
            While Not _PosWorkFlow.IsNull
                Dim _pWorkflow As EPDM.Interop.epdm.IEdmWorkflow6
                _pWorkflow = _Workflowmgr.GetNextWorkflow(_PosWorkFlow)
                If (blReturnID) Then
                    If stName = _pWorkflow.Name Then
                        Return _pWorkflow.ID
                    End If
                Else
                    If stName = _pWorkflow.ID Then
                        Return _pWorkflow.Name
                    End If
                End If
            End While
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same conversion for a state inside the named workflow. The workflow is found by exact name,
    ''' and only its states are scanned for the name or ID, so equal state names in other workflows
    ''' are never considered.
    ''' </summary>
    Public Function getInfoStateByText(ByVal _riedmVault As EPDM.Interop.epdm.IEdmVault10, ByVal sWorkFlowName As String, ByVal blReturnID As Boolean, ByVal stName As String) As String
        'retourne l'Id du State à partir du Workflow et du nom du state
        Dim _PosWorkFlow As EPDM.Interop.epdm.IEdmPos5 = Nothing
        Dim _PosWorkFlowState As EPDM.Interop.epdm.IEdmPos5 = Nothing
        Try
            Dim _Workflowmgr As EPDM.Interop.epdm.IEdmWorkflowMgr6
            Dim _pWF As EPDM.Interop.epdm.IEdmWorkflow6
            _Workflowmgr = CType(_riedmVault, EPDM.Interop.epdm.IEdmWorkflowMgr6)
            ' Pour chaque workflow dans la liste de workflow
            _PosWorkFlow = _Workflowmgr.GetFirstWorkflowPosition()
            While Not _PosWorkFlow.IsNull
                _pWF = _Workflowmgr.GetNextWorkflow(_PosWorkFlow)
                If sWorkFlowName = _pWF.Name Then
                    ' Récupère le workflow d'un fichier 
                    _PosWorkFlowState = _pWF.GetFirstStatePosition()
                    While Not _PosWorkFlowState.IsNull
                        Dim pWFState As EPDM.Interop.epdm.IEdmState5
                        pWFState = _pWF.GetNextState(_PosWorkFlowState)
                        If (blReturnID) Then
                            If (stName = pWFState.Name) Then
                                Return pWFState.ID
                            End If
                        Else
                            If (stName = pWFState.ID) Then
                                Return pWFState.Name
                            End If
                        End If
                    End While
                End If
            End While
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function


#End Region

#Region "DocumentToPrint"

    ''' <summary>
    ''' Loads a stored publication list by name from the vault dictionary
    ''' 'myPDMtools_DocPublicationList'. A Nothing manager is created and handed back through ByRef
    ''' so later calls can reuse it; an existing manager is refreshed before reading. The text
    ''' stored under stNameList is parsed into the list object. Errors are logged and give Nothing.
    ''' </summary>
    Public Function LoadListDocPublication(ByVal poVault As EPDM.Interop.epdm.IEdmVault5, ByVal stNameList As String, Optional ByRef _rdmDictionaryManagement As Talsaro.ePDMCore.Library.DictionaryManagement = Nothing) As myPDMtools.ListDocPublication_SaveLoadOptions(Of TaskListDocPublication)
        Try
            If _rdmDictionaryManagement Is Nothing Then
                _rdmDictionaryManagement = New Talsaro.ePDMCore.Library.DictionaryManagement(poVault, "myPDMtools_DocPublicationList", True)
            Else
                _rdmDictionaryManagement.Refresh()
            End If
            Dim _ListDocPublication As New ListDocPublication_SaveLoadOptions(Of TaskListDocPublication)
            _ListDocPublication.LoadConfigurationFromConfigString(_rdmDictionaryManagement.GetValue(stNameList))
            Return _ListDocPublication
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Error in LoadListDocPublication", False, clStandard.pLogFile)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns every name and stored-text pair of the same dictionary, with the same
    ''' create-or-refresh handling of the manager.
    ''' </summary>
    Public Function GetAllListDocPublication(ByVal poVault As EPDM.Interop.epdm.IEdmVault5, Optional ByRef _rdmDictionaryManagement As Talsaro.ePDMCore.Library.DictionaryManagement = Nothing) As Dictionary(Of String, String)
        Try
            If _rdmDictionaryManagement Is Nothing Then
                _rdmDictionaryManagement = New Talsaro.ePDMCore.Library.DictionaryManagement(poVault, "myPDMtools_DocPublicationList", True)
            Else
                _rdmDictionaryManagement.Refresh()
            End If
            Return _rdmDictionaryManagement.GetAllPair
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Error in GetAllListDocPublication", False, clStandard.pLogFile)
            clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Appends entries to a stored publication list and saves it back. The list is loaded, its file
    ''' list created if absent, the new entries filtered, and the whole list serialized and written
    ''' under stlist. The caller's manager reference is then set to Nothing, so the next call opens
    ''' a fresh one. Errors are logged, not thrown.
    ''' </summary>
    Public Sub AddFileToTaskList(ByVal poVault As EPDM.Interop.epdm.IEdmVault5, ByVal stlist As String, ByVal newListFile As List(Of TaskListDocPublication.FileList), Optional ByRef _rdmDictionaryManagement As Talsaro.ePDMCore.Library.DictionaryManagement = Nothing, Optional ByVal checkDoublonVersion As Boolean = False)
        If Not newListFile Is Nothing Then
            Try
                Dim _ListDocPublication As ListDocPublication_SaveLoadOptions(Of TaskListDocPublication) = LoadListDocPublication(poVault, stlist, _rdmDictionaryManagement)
                If _ListDocPublication.Configuration.DocPublication_ListFile Is Nothing Then
                    _ListDocPublication.Configuration.DocPublication_ListFile = New List(Of TaskListDocPublication.FileList)
                End If


                Dim lstAddVersion As List(Of TaskListDocPublication.FileList)
                ' Against an empty stored list every new entry is added as given. Otherwise an
                ' entry is dropped when the list already has the same file and folder, and also
                ' the same version when checkDoublonVersion is set. Example: stored (file 10,
                ' folder 2, version 3), new (10, 2, 4) and (11, 2, 1). Without the version check
                ' only (11, 2, 1) is added; with it both are. Entries within newListFile are not
                ' compared with each other.
                If _ListDocPublication.Configuration.DocPublication_ListFile.Count = 0 Then
                    lstAddVersion = newListFile
                Else
                    ' IsNotInList returns True for entries absent from the stored list, so
                    ' FindAll keeps exactly the entries to add.
                    lstAddVersion = newListFile.FindAll(Function(m1) IsNotInList(m1, _ListDocPublication.Configuration.DocPublication_ListFile, checkDoublonVersion))
                End If
                _ListDocPublication.Configuration.DocPublication_ListFile.AddRange(lstAddVersion.ToArray)

                Dim ssConfig As String = ""
                _ListDocPublication.SaveConfigurationToConfigString(ssConfig)

                _rdmDictionaryManagement.SetValue(stlist, ssConfig)
                _rdmDictionaryManagement = Nothing

            Catch ex As Exception
                clStandard.myCAD_WriteInLog("Error in AddFileToListDocPublication")
                clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes entries from a stored publication list and saves it back. For each entry to delete,
    ''' only the first stored entry with the same file ID, folder ID and version is removed, and
    ''' entries not found are ignored. The manager reference is then cleared, as in
    ''' AddFileToTaskList.
    ''' </summary>
    Public Sub DeleteFileToListDocPublication(ByVal poVault As EPDM.Interop.epdm.IEdmVault5, ByVal stlist As String, ByVal DeleteListFile As List(Of TaskListDocPublication.FileList), Optional ByRef _rdmDictionaryManagement As Talsaro.ePDMCore.Library.DictionaryManagement = Nothing)
        If Not DeleteListFile Is Nothing Then
            Try
                Dim _ListDocPublication As ListDocPublication_SaveLoadOptions(Of TaskListDocPublication) = LoadListDocPublication(poVault, stlist, _rdmDictionaryManagement)
                If _ListDocPublication.Configuration.DocPublication_ListFile Is Nothing Then
                    _ListDocPublication.Configuration.DocPublication_ListFile = New List(Of TaskListDocPublication.FileList)
                End If

                For Each tlDocPublication As TaskListDocPublication.FileList In DeleteListFile
                    Dim iIndexToDelete As Integer = _ListDocPublication.Configuration.DocPublication_ListFile.FindIndex(Function(m) m.EpdmFileID = tlDocPublication.EpdmFileID AndAlso m.ParentFolderID = tlDocPublication.ParentFolderID AndAlso m.version = tlDocPublication.version)
                    If iIndexToDelete <> -1 Then
                        _ListDocPublication.Configuration.DocPublication_ListFile.RemoveAt(iIndexToDelete)
                    End If
                Next

                Dim ssConfig As String = ""
                _ListDocPublication.SaveConfigurationToConfigString(ssConfig)
                _rdmDictionaryManagement.SetValue(stlist, ssConfig)
                _rdmDictionaryManagement = Nothing

            Catch ex As Exception
                clStandard.myCAD_WriteInLog("Error in DeleteFileToListDocPublication")
                clStandard.myCAD_WriteErrInLog(ex, Err, clStandard.pLogFile)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True when no stored entry has the same file and folder, and also the same version
    ''' when checkDoublonVersion is set. An exception gives False, so the entry is treated as
    ''' present and is not added.
    ''' </summary>
    Private Function IsNotInList(ByVal m1 As TaskListDocPublication.FileList, ByVal Existlist As List(Of TaskListDocPublication.FileList), ByVal checkDoublonVersion As Boolean) As Boolean
        Try
            Dim Existm2 As TaskListDocPublication.FileList = Nothing
            If checkDoublonVersion Then
                Existm2 = Existlist.Find(Function(m2) m2.EpdmFileID = m1.EpdmFileID AndAlso m2.ParentFolderID = m1.ParentFolderID AndAlso m2.version = m1.version)
            Else
                Existm2 = Existlist.Find(Function(m2) m2.EpdmFileID = m1.EpdmFileID AndAlso m2.ParentFolderID = m1.ParentFolderID)
            End If
            If Existm2 Is Nothing Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "My ePDM Tools"

    ''' <summary>
    ''' Checks that the given SQL login can open the vault database. The server and database names
    ''' come from the registry through GetDbServerAndDbName, and the connection is opened and closed
    ''' at once. Any failure, including empty server or database names, gives False.
    ''' </summary>
    Public Function IsValideConnectionSQL(ByVal sUser As String, ByVal sPassWord As String, ByVal edmVault As IEdmVault5) As Boolean
        Dim bResult As Boolean

        Dim sDbServer As String = ""
        Dim sDbName As String = ""

        Dim Connexion As New System.Data.OleDb.OleDbConnection

        Try
            GetDbServerAndDbName(sDbServer, sDbName, edmVault)
            Dim ConnectionString As String = FormatConnexionString(sDbServer, sDbName, sUser, sPassWord)

            Dim Cmd As New System.Data.OleDb.OleDbCommand

            Connexion.ConnectionString = ConnectionString
            Cmd.Connection = Connexion

            Connexion.Open()
            Connexion.Close()

            bResult = True
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Creates any missing helper objects in the vault database from SQL scripts embedded in the
    ''' assembly. These are Ax_DocumentsProjects, the AX_GetSpecialValue and AX_GetVarValue
    ''' functions, Ax_LastVariableVersion and Ax_VariableValue. AX_GetVarValue also carries a
    ''' version in a SQL extended property and is upgraded when older. Each existence test queries
    ''' sysobjects by name. Returns True when every step ran; an error is logged and gives False,
    ''' and steps already applied stay applied.
    ''' </summary>
    Public Function CreateSQL_ViewAndFunction(ByVal sUser As String, ByVal sPassWord As String, ByVal edmVault As IEdmVault5) As Boolean
        Dim bResult As Boolean
        Dim sDbServer As String = ""
        Dim sDbName As String = ""

        Dim Connexion As New System.Data.OleDb.OleDbConnection

        GetDbServerAndDbName(sDbServer, sDbName, edmVault)
        clStandard.myCAD_WriteInLog("Server found in Register: " & sDbServer)
        clStandard.myCAD_WriteInLog("Database found in Register: " & sDbName)
        Dim ConnectionString As String = FormatConnexionString(sDbServer, sDbName, sUser, sPassWord)

        Try
            Using Connexion
                Dim Cmd As New System.Data.OleDb.OleDbCommand
                Dim reader As System.Data.OleDb.OleDbDataReader = Nothing

                Connexion.ConnectionString = ConnectionString
                Cmd.Connection = Connexion

                Connexion.Open()

                '---Vérifie si la vue est déjà crée
                Cmd.CommandText = "Select * from sysobjects where name='Ax_DocumentsProjects'"
                reader = Cmd.ExecuteReader
                ' The reader is closed before the same command runs the script, because the
                ' connection cannot run a command while a reader is open. The second Close below,
                ' on a reader already closed, has no effect.
                If reader.HasRows = False Then
                    reader.Close()

                    'On doit la créer...
                    Dim stream As System.IO.Stream
                    stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.Create_Ax_DocumentsProjects.sql")

                    Dim reader2 As New System.IO.StreamReader(stream)
                    Cmd.CommandText = reader2.ReadToEnd
                    Cmd.ExecuteNonQuery()
                End If
                reader.Close()

                '---Vérifie si la function Ax_GetSpecialValue est déjà crée
                Cmd.CommandText = "Select * from sysobjects where name='AX_GetSpecialValue'"
                reader = Cmd.ExecuteReader
                If reader.HasRows = False Then
                    reader.Close()

                    'On doit la créer...
                    Dim stream As System.IO.Stream
                    stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.Create_AX_GetSpecialValue.sql")

                    Dim reader2 As New System.IO.StreamReader(stream)
                    Cmd.CommandText = reader2.ReadToEnd
                    Cmd.ExecuteNonQuery()
                End If
                reader.Close()

                '----------------------------
                'version
                '   2015.03.03 --> 1 : création de myPDMstandard2013
                Dim VersionValue As Integer = 2

                '---Vérifie si la function AX_GetVarValue est déjà crée
                Cmd.CommandText = "Select * from sysobjects where name='AX_GetVarValue'"
                ' VersionValue is the AX_GetVarValue version this code expects. If the function is
                ' missing, the create script runs and the property is added with that number. If
                ' it exists, the stored version is read. With no version, the function is updated
                ' and the property added; with a lower one, say 1 against 2, the function and
                ' property are both updated. An equal or higher version changes nothing.
                reader = Cmd.ExecuteReader
                If reader.HasRows = False Then
                    clStandard.myCAD_WriteInLog("Function 'AX_GetVarValue' not found.")
                    reader.Close()

                    'On doit la créer...
                    clStandard.myCAD_WriteInLog("Create function 'AX_GetVarValue'.")
                    Dim stream As System.IO.Stream
                    stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.Create_AX_GetVarValue.sql")

                    Dim reader2 As New System.IO.StreamReader(stream)
                    Cmd.CommandText = reader2.ReadToEnd
                    Cmd.ExecuteNonQuery()
                    clStandard.myCAD_WriteInLog("Create function 'AX_GetVarValue' OK.")

                    stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.AddExtendedPropertyVersion_Ax_GetVarValue.sql")
                    Dim reader2b As New System.IO.StreamReader(stream)
                    ' The placeholders VersionValue and VAULT_NAME are replaced by the number and
                    ' the database name, and every 'GO' is removed. GO is a batch separator for
                    ' SQL client tools, not a statement a command can run. The replacement is
                    ' plain text and case-sensitive.
                    Cmd.CommandText = reader2b.ReadToEnd().Replace("VersionValue", VersionValue.ToString).Replace("VAULT_NAME", sDbName).Replace("GO", "")
                    Cmd.ExecuteNonQuery()
                Else
                    clStandard.myCAD_WriteInLog("Function 'AX_GetVarValue' found.")
                    reader.Close()

                    Dim stream As System.IO.Stream
                    ' On vérifie la version de la fonction.
                    stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.GetExtendedPropertyVersion_Ax_GetVarValue.sql")
                    Dim reader2c As New System.IO.StreamReader(stream)
                    Cmd.CommandText = reader2c.ReadToEnd().Replace("VAULT_NAME", sDbName).Replace("GO", "")
                    Dim VersionActuel As Object = Cmd.ExecuteScalar()

                    clStandard.myCAD_WriteInLog("Version: " & VersionActuel)

                    'Si l'on a une methode ayant une version inferieure ou ayant aucune version
                    If VersionActuel = Nothing OrElse Convert.ToInt32(VersionActuel) < VersionValue Then
                        clStandard.myCAD_WriteInLog("Update function 'AX_GetVarValue'")

                        stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.UpdateFunction_Ax_GetVarValue.sql")
                        Dim reader2d As New System.IO.StreamReader(stream)
                        Cmd.CommandText = reader2d.ReadToEnd()
                        Cmd.ExecuteNonQuery()

                        If VersionActuel = Nothing Then
                            clStandard.myCAD_WriteInLog("Add version to 'AX_GetVarValue'")
                            stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.AddExtendedPropertyVersion_Ax_GetVarValue.sql")
                        Else
                            clStandard.myCAD_WriteInLog("Update version to 'AX_GetVarValue'")
                            stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.UpdateExtendedPropertyVersion_Ax_GetVarValue.sql")
                        End If

                        Dim reader2b As New System.IO.StreamReader(stream)
                        Cmd.CommandText = reader2b.ReadToEnd().Replace("VersionValue", VersionValue.ToString).Replace("VAULT_NAME", sDbName).Replace("GO", "")
                        Cmd.ExecuteNonQuery()

                        clStandard.myCAD_WriteInLog("Update function 'AX_GetVarValue' OK")
                    End If
                End If
                reader.Close()

                '---Vérifier si la table Ax_LastVariableVersion existe
                Cmd.CommandText = "Select * from sysobjects where name='Ax_LastVariableVersion'"
                reader = Cmd.ExecuteReader
                If reader.HasRows = False Then
                    reader.Close()

                    'On doit la créer... !!!
                    Dim stream As System.IO.Stream
                    stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.Create_Ax_LastVariableVersion.sql")

                    Dim reader2 As New System.IO.StreamReader(stream)
                    Cmd.CommandText = reader2.ReadToEnd
                    Cmd.ExecuteNonQuery()
                End If
                reader.Close()

                '---Vérifier si la table Ax_VariableValue existe
                Cmd.CommandText = "Select * from sysobjects where name='Ax_VariableValue'"
                reader = Cmd.ExecuteReader
                If reader.HasRows = False Then
                    reader.Close()

                    'On doit la créer... !!!
                    Dim stream As System.IO.Stream
                    stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.Create_Ax_VariableValue.sql")

                    Dim reader2 As New System.IO.StreamReader(stream)
                    Cmd.CommandText = reader2.ReadToEnd
                    Cmd.ExecuteNonQuery()
                End If
                reader.Close()

                Connexion.Close()
            End Using

            bResult = True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Erreur dans 'CreateSQL_ViewAndFunction'")
            clStandard.myCAD_WriteErrInLog(ex, Err)
            bResult = False
        End Try
        Return bResult
    End Function

#End Region

#Region "Export Data"

    ''' <summary>
    ''' Lists the card variables of a folder. With no file, GetAllVarCardFile asks the folder for
    ''' the card registered under '.'.
    ''' </summary>
    Public Function GetAllVarCardFolder(ByVal rdVault As EPDM.Interop.epdm.IEdmVault10, ByVal edmFolder As EPDM.Interop.epdm.IEdmFolder5) As List(Of ExportData)
        Return GetAllVarCardFile(rdVault, Nothing, edmFolder)
    End Function

    ''' <summary>
    ''' Collects the variables bound to controls on the data card the folder uses for the file's
    ''' extension, passed without the dot ('SLDPRT' for 'a.SLDPRT'). A variable on two controls is
    ''' listed twice, and each entry uses the variable name as both ERPField and EPDMVar. A file
    ''' without extension makes Substring(1) throw; that error, any other error and a missing card
    ''' all give an empty list.
    ''' </summary>
    Public Function GetAllVarCardFile(ByVal rdVault As EPDM.Interop.epdm.IEdmVault10, ByVal edmFile As EPDM.Interop.epdm.IEdmFile5, ByVal edmFolder As EPDM.Interop.epdm.IEdmFolder5) As List(Of ExportData)
        Dim ListExportData As New List(Of ExportData)
        Dim rdCard As IEdmCard6 = Nothing
        Dim IVarID As Integer

        Dim IPos As IEdmPos5
        Dim sExt As String = ""
        Dim refControl As IEdmCardControl5
        Dim refVar As IEdmVariable5
        Try

            If edmFile Is Nothing Then
                ' sous-entendu c'est pour les templates
                sExt = "."
            Else
                sExt = System.IO.Path.GetExtension(edmFile.Name).Substring(1)
            End If

            rdCard = CType(edmFolder.GetCard(sExt), EPDM.Interop.epdm.IEdmCard6)
            If rdCard Is Nothing Then
                clStandard.myCAD_WriteInLog("No DataCard set to extension: " & sExt)
            Else

                IPos = rdCard.GetFirstControlPosition
                While Not IPos.IsNull
                    refControl = rdCard.GetNextControl(IPos)
                    ' Nothing for an Integer is 0, so this test skips controls whose VariableID is
                    ' 0.
                    If Not refControl.VariableID = Nothing Then
                        IVarID = refControl.VariableID
                        refVar = CType(rdVault.GetObject(EdmObjectType.EdmObject_Variable, IVarID), EPDM.Interop.epdm.IEdmVariable5)
                        ListExportData.Add(New ExportData(refVar.Name, refVar.Name, refVar.ID, refVar.VariableType))
                    End If
                End While

            End If
            Return ListExportData
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("No DataCard set to extension: " & sExt & " -> " & ex.Message)

            Return New List(Of ExportData)
        End Try
    End Function

    ''' <summary>
    ''' Computes variable values with FieldConverter2 and writes them to the file identified by
    ''' idFile, through that vault object's variable enumerator rather than through edmfile. With
    ''' edmfile given, values are resolved in a configuration chosen from stConfig; without it, the
    ''' converter works on the folder alone. With specificVarList Nothing, every card variable is
    ''' recalculated from its own name and written; otherwise each 'target;source' entry is
    ''' evaluated. Flush saves the values and CloseFile(True) ends the enumerator's use of the file.
    ''' Errors are logged and give False.
    ''' </summary>
    Public Function MapAllVar(ByVal eVault As EPDM.Interop.epdm.IEdmVault10, ByVal stConfig As String, ByVal edmfile As EPDM.Interop.epdm.IEdmFile10, ByVal idFile As Integer, ByVal edmFolder As EPDM.Interop.epdm.IEdmFolder5, Optional ByVal specificVarList As List(Of String) = Nothing) As Boolean
        Try
            ' Map the variable.

            Dim stResult As String
            Dim fc As FieldConverter2
            Dim el As EPDM.Interop.epdm.IEdmEnumeratorVariable10 = CType(eVault.GetObject(EdmObjectType.EdmObject_File, idFile), IEdmFile5).GetEnumeratorVariable()

            If Not edmfile Is Nothing Then
                ' get the config name
                Dim itemsList As New List(Of String)
                Dim edmStrLst As EPDM.Interop.epdm.EdmStrLst5
                Dim configName As String = ""

                Try
                    Dim pos As IEdmPos5

                    With edmfile
                        edmStrLst = .GetConfigurations()
                    End With

                    pos = edmStrLst.GetHeadPosition()

                    While pos.IsNull = False
                        itemsList.Add(edmStrLst.GetNext(pos))
                    End While
                Catch ez As Exception

                End Try

                ' With '*', the first name other than '@' is chosen. Any other non-empty stConfig
                ' is matched against each name with CheckEgalityWithJoker, and the first match
                ' wins. An empty stConfig prefers '@', otherwise the first name. Example: names
                ' {'@','Default','Large'} give 'Default' with '*' and '@' with ''. When nothing
                ' matches, or the list could not be read, configName stays ''.
                If stConfig = "*" AndAlso itemsList IsNot Nothing AndAlso itemsList.Count > 0 Then
                    'on regarde dans toutes les configurations quelle boucle rencontrer 
                    For Each e In itemsList
                        If e <> "@" Then
                            configName = e
                            Exit For
                        End If
                    Next
                ElseIf Not String.IsNullOrEmpty(stConfig) AndAlso itemsList IsNot Nothing AndAlso itemsList.Count > 0 Then
                    For Each cfg In itemsList
                        If Me.clStandard.mcStrings.CheckEgalityWithJoker(cfg, stConfig) Then
                            configName = cfg
                            Exit For
                        End If
                    Next
                ElseIf itemsList IsNot Nothing AndAlso itemsList.Count > 0 Then
                    If itemsList.Contains("@") Then
                        configName = "@"
                    Else
                        configName = itemsList.Item(0)
                    End If
                End If

                ' using ePDM Standard map method
                fc = New FieldConverter2(edmfile, edmFolder, configName)
                fc.GetDocIFnotValueConfig = True
            Else
                ' using ePDM Standard map method
                fc = New FieldConverter2(edmFolder)
            End If


            If specificVarList Is Nothing Then
                Dim lstAllExportData As List(Of ExportData) = Nothing
                If Not edmfile Is Nothing Then
                    lstAllExportData = GetAllVarCardFile(eVault, edmfile, edmFolder)
                Else
                    lstAllExportData = GetAllVarCardFolder(eVault, edmFolder)
                End If
                If lstAllExportData Is Nothing Then
                    Return True
                Else
                    ' Every card variable is written with the empty configuration name, even when
                    ' the computed value is empty, unlike the list branch below.
                    For Each Var In lstAllExportData
                        stResult = fc.getFieldValue(Var.EPDMVar, Var.EPDMVarID)
                        el.SetVar(Var.EPDMVar, "", stResult)
                    Next
                End If
            Else
                ' Run the variable list
                For Each Var In specificVarList
                    Dim stValue As String = ""
                    ' Each entry has the form "target;source"; only the first ";" separates them,
                    ' so a source containing ";" is kept whole. Entries without ";" are skipped.
                    Dim VarSplit As String() = Var.Split(New Char() {";"c}, 2)

                    If VarSplit.Count = 2 Then

                        ' A source with '|' marks is a template: each '|name|' span is replaced by
                        ' what fc.matchEvaluatorFunction returns for it, and text outside the
                        ' spans is kept. For 'A;|X|-|Y|', X and Y are evaluated and the '-'
                        ' between them stays. Without '|', the whole source is taken as one field
                        ' name.
                        If VarSplit(1).Contains("|") Then
                            stValue = Regex.Replace(VarSplit(1), "[|]{1}([^|]*)[|]{1}", AddressOf fc.matchEvaluatorFunction)
                        Else
                            stValue = fc.getFieldValue(VarSplit(1))
                        End If

                        Try
                            ' Blank results are not written, so an existing value is kept. A
                            ' failing SetVar is ignored and the next entry is processed.
                            If Not stValue.Trim = "" Then el.SetVar(VarSplit(0), "", stValue)
                        Catch ex As Exception
                        End Try

                    End If

                Next
            End If
            ' Flush and CloseFile run only when nothing above threw; after an error, the values
            ' set so far are not flushed by this method.
            el.Flush()
            el.CloseFile(True)

            Return True
        Catch ex As Exception
            clStandard.myCAD_WriteInLog("Error in MapAllVar")
            clStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Reads a list file stored in the vault and queues the vault files it names. A local copy is
    ''' fetched first, skipped when the list is checked out on this computer, and each line is read
    ''' as a path in the system default encoding. A line starting with '\' is taken relative to the
    ''' vault root: root 'C:\Vault' and '\Parts\a.sldprt' give 'C:\Vault\Parts\a.sldprt'. Each
    ''' resolved file not yet in gliedmFilesAndParents, by ID, is appended with Version Nothing;
    ''' unresolved paths are only logged.
    ''' </summary>
    Public Sub AddCSVFileToList(ByVal riedmFile As EPDM.Interop.epdm.IEdmFile5, ByVal riedmParentFolder As EPDM.Interop.epdm.IEdmFolder5, ByVal gliedmFilesAndParents As List(Of ePDMFile))
        Try
            Dim ssStartWith As String
            Dim MyvaultInLoop As EPDM.Interop.epdm.IEdmVault5 = riedmFile.Vault

            'récupération des fichiers et Ajout dans la liste des fichiers à traiter.
            GetCopyFileFromVault(CType(MyvaultInLoop, EPDM.Interop.epdm.EdmVault5), riedmFile, riedmParentFolder)

            'Lecture du fichier de liste de fichier
            Dim csvFile = New StreamReader(riedmFile.GetLocalPath(riedmParentFolder.ID), System.Text.Encoding.Default)
            If Not csvFile Is Nothing Then
                'parcours chaque ligne afin de récupérer le chemin complet du fichier
                ssStartWith = MyvaultInLoop.RootFolderPath
                While Not csvFile.EndOfStream
                    Dim ssTmp As String
                    ssTmp = csvFile.ReadLine()
                    If ssTmp.StartsWith("\") Then
                        ssTmp = ssStartWith & ssTmp
                    End If
                    Try
                        Dim rieFileToEncode As EPDM.Interop.epdm.IEdmFile10 = Nothing
                        Dim rieFolderToEncode As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                        ' GetFileFromPath fills rieFolderToEncode with the folder the file was
                        ' found in, and the new ePDMFile stores it as its parent.
                        rieFileToEncode = MyvaultInLoop.GetFileFromPath(ssTmp, rieFolderToEncode)
                        If Not rieFileToEncode Is Nothing Then
                            'si pas présent dans les liste à encoder
                            If Not gliedmFilesAndParents.Exists(Function(m) m.File.ID = rieFileToEncode.ID) Then
                                ' ajout à la liste
                                gliedmFilesAndParents.Add(New ePDMFile(CType(MyvaultInLoop, EPDM.Interop.epdm.IEdmVault11), CType(rieFileToEncode, EPDM.Interop.epdm.IEdmFile6), CType(rieFolderToEncode, EPDM.Interop.epdm.IEdmFolder5)) With {.Version = Nothing})
                                clStandard.myCAD_WriteInLog("Add file to process " & ssTmp)
                            End If
                        Else
                            clStandard.myCAD_WriteInLog("Enable to get file " & ssTmp)
                        End If
                    Catch ex As Exception
                        clStandard.myCAD_WriteInLog("Enable to get file " & ssTmp)
                    End Try
                End While

                csvFile.Close()
                csvFile.Dispose()
                csvFile = Nothing
            End If
        Catch ex As IOException
            clStandard.myCAD_WriteInLog("Error in AddCSVFileToList")
            clStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region

End Class
