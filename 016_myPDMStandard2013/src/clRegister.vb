' Reads, writes, lists, deletes, renames and exports Windows registry keys through
' Microsoft.Win32.RegistryKey. Each public method maps an e_RootRegistry value to a hive root,
' opens the subkey by its path, acts on it and closes it. Errors are passed to
' ralreTia_WriteErrInLog, and the method returns an empty string, False or Nothing instead of
' throwing. CreateRegFile exports a CurrentUser key as .reg text: CopyTreeKey walks it
' depth-first, CopyValues formats each value by its kind, and CharToHex encodes characters as
' UTF-16 bytes. RenameSubKey copies a subtree under the new name with CopyKey and RecurseCopyKey,
' then deletes the old one; unlike the other public methods, it catches nothing.
Imports Microsoft.Win32
Imports System.IO

Partial Public Class clRegister
    Inherits StandardShared

    ''' <summary>
    ''' Chooses the registry hive. HKEY_LOCAL_MACHINE has the same value as LocalMachine, so both
    ''' select the same root. DynData has no branch in the Select Case blocks below, so passing it
    ''' leaves the root as Nothing, and the method's Catch takes over.
    ''' </summary>
    Public Enum e_RootRegistry
        CurrentUser = 0
        LocalMachine = 1
        HKEY_LOCAL_MACHINE = LocalMachine
        ClassesRoot = 2
        Users = 3
        PerformanceData = 4
        CurrentConfig = 5
        DynData = 6
    End Enum

#Region "Lire la valeur d'une variable dans la registry : Function GetValue(Emplacement As e_RootRegistry, KeyName As String, Value As String) As String"
    ''' <summary>
    ''' Lire la valeur d'un variable dans la registry
    ''' </summary>
    ''' <param name="Emplacement">ClassesRoot, LocalMachine, CurrentUser, Users, PerformanceData, CurrentConfig, DynData</param>
    ''' <param name="KeyName">Chemin d'accès aux variables</param>
    ''' <param name="Value">Nom de la variable (Ne prends pas en compte la casse)</param>
    ''' <returns>valeur en cours de la variable</returns>
    ''' <remarks></remarks>
    Public Function GetValue(Emplacement As e_RootRegistry, KeyName As String, Optional Value As String = "") As String

        Try
            Dim root As RegistryKey = Nothing
            ' The same mapping is repeated in each public method; a value with no Case leaves root
            ' as Nothing, so the next call on it throws and the Catch returns the method's
            ' fallback result.
            Select Case Emplacement
                Case e_RootRegistry.LocalMachine : root = Registry.LocalMachine
                Case e_RootRegistry.CurrentUser : root = Registry.CurrentUser
                Case e_RootRegistry.ClassesRoot : root = Registry.ClassesRoot
                Case e_RootRegistry.CurrentConfig : root = Registry.CurrentConfig
                Case e_RootRegistry.PerformanceData : root = Registry.PerformanceData
                Case e_RootRegistry.Users : root = Registry.Users
            End Select
            Dim register As RegistryKey
            ' The key is opened read-only, so reading needs no write access; a path that does not
            ' exist gives Nothing rather than an exception.
            register = root.OpenSubKey(KeyName, False)
            If (Not (register Is Nothing)) Then
                ' A missing value name falls back to the default 0, which CStr turns into "0", so
                ' a caller cannot tell a missing value from a stored "0" by the result alone.
                Dim Val As String = CStr(register.GetValue(Value, 0))
                register.Close()
                Return Val
            Else
                ' A key that does not exist gives the same empty result as a failure caught below.
                Return ""
            End If

        Catch ex As Exception
            ' Any failure, including a root left as Nothing, is logged and gives an empty string
            ' rather than an exception.
            ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try

    End Function
#End Region

#Region "Supprimer une clef dans la registry : Sub DeleteKey(Emplacement As e_RootRegistry, KeyName As String)"
    ''' <summary>
    ''' Supprimer une clef dans la registry
    ''' </summary>
    ''' <param name="Emplacement">ClassesRoot, LocalMachine, CurrentUser, Users, PerformanceData, CurrentConfig, DynData</param>
    ''' <param name="KeyName">Chemin d'accès aux variables à Supprimer</param>
    ''' <remarks></remarks>
    Public Sub DeleteKey(Emplacement As e_RootRegistry, KeyName As String)

        Try
            Dim root As RegistryKey = Nothing
            Select Case Emplacement
                Case e_RootRegistry.LocalMachine : root = Registry.LocalMachine
                Case e_RootRegistry.CurrentUser : root = Registry.CurrentUser
                Case e_RootRegistry.ClassesRoot : root = Registry.ClassesRoot
                Case e_RootRegistry.CurrentConfig : root = Registry.CurrentConfig
                Case e_RootRegistry.PerformanceData : root = Registry.PerformanceData
                Case e_RootRegistry.Users : root = Registry.Users
            End Select
            ' Removes the key together with every subkey and value below it; a path that does not
            ' exist raises an ArgumentException, which the Catch logs.
            root.DeleteSubKeyTree(KeyName)

        Catch ex As Exception
            ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub
#End Region

#Region "Test de l'existence d'une clef dans la registry : Function KeyExist(Emplacement As e_RootRegistry, KeyName As String) As Boolean"
    ''' <summary>
    ''' Test de l'existence d'une clef dans la registry
    ''' </summary>
    ''' <param name="Emplacement">ClassesRoot, LocalMachine, CurrentUser, Users, PerformanceData, CurrentConfig, DynData</param>
    ''' <param name="KeyName">Chemin d'accès aux variables à testé</param>
    ''' <remarks></remarks>
    Public Function KeyExist(Emplacement As e_RootRegistry, KeyName As String) As Boolean

        Try
            Dim root As RegistryKey = Nothing
            Select Case Emplacement
                Case e_RootRegistry.LocalMachine : root = Registry.LocalMachine
                Case e_RootRegistry.CurrentUser : root = Registry.CurrentUser
                Case e_RootRegistry.ClassesRoot : root = Registry.ClassesRoot
                Case e_RootRegistry.CurrentConfig : root = Registry.CurrentConfig
                Case e_RootRegistry.PerformanceData : root = Registry.PerformanceData
                Case e_RootRegistry.Users : root = Registry.Users
            End Select
            Dim Key As RegistryKey
            Key = root.OpenSubKey(KeyName, False)
            If (Not (Key Is Nothing)) Then
                ' An existing key with no subkeys and no values reports False, so this tests for a
                ' key with content, not for the bare existence of the key.
                If (Key.SubKeyCount > 0) Or (Key.ValueCount > 0) Then
                    Key.Close()
                    Return True
                Else
                    Key.Close()
                    Return False
                End If
            Else
                ' A path that cannot be opened counts as absent; no exception is raised for it.
                Return False
            End If
        Catch ex As Exception
            ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try

    End Function
#End Region

#Region "Ajouter ou modifier une variable (True si réussi, False sinon) : Function SetValue(Emplacement As e_RootRegistry, KeyName As String, Variable As String, Value As String) As Boolean"
    ''' <summary>
    ''' Ajouter ou modifier une variable dans la registry
    ''' </summary>
    ''' <param name="Emplacement">ClassesRoot, LocalMachine, CurrentUser, Users, PerformanceData, CurrentConfig, DynData</param>
    ''' <param name="KeyName">Chemin d'accès aux variables à créer ou modifier</param>
    ''' <param name="Variable">Nom de la variable à créer</param>
    ''' <param name="Value">Valeur de la variable à créer</param>
    ''' <returns>"true" si créer sinon, "false"</returns>
    ''' <remarks></remarks>
    Public Function SetValue(Emplacement As e_RootRegistry, KeyName As String, Variable As String, Value As String) As Boolean

        Try
            Dim root As RegistryKey = Nothing
            Select Case Emplacement
                Case e_RootRegistry.LocalMachine : root = Registry.LocalMachine
                Case e_RootRegistry.CurrentUser : root = Registry.CurrentUser
                Case e_RootRegistry.ClassesRoot : root = Registry.ClassesRoot
                Case e_RootRegistry.CurrentConfig : root = Registry.CurrentConfig
                Case e_RootRegistry.PerformanceData : root = Registry.PerformanceData
                Case e_RootRegistry.Users : root = Registry.Users
            End Select
            Dim IsOK As Boolean = False
            Dim CleRegistry As RegistryKey
            'Essayer d'ouvir la clef
            CleRegistry = root.OpenSubKey(KeyName, True)
            ' The first attempt opens the key writable; only if that gives Nothing is the key
            ' created, along with any missing parent keys in the path.
            If CleRegistry Is Nothing Then
                'La clef n'existe pas : la créer 
                CleRegistry = root.CreateSubKey(KeyName)
            End If
            'Si l'ouverture ou la création de la clef est réussie, écrire la variable
            If (Not (CleRegistry Is Nothing)) Then
                ' The value is passed as a String, so it is stored as a plain string value,
                ' replacing any earlier value of that name whatever its kind.
                CleRegistry.SetValue(Variable, Value)
                CleRegistry.Close()
                IsOK = True
            End If
            ' IsOK stays False only when both opening and creating gave Nothing; errors during the
            ' write go to the Catch instead.
            Return IsOK

        Catch ex As Exception
            ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try

    End Function
#End Region

#Region "Lister les sous clefs dans la registry : Function GetKeys(Emplacement As e_RootRegistry, KeyName As String) As String()"
    ''' <summary>
    ''' Lister les sous clefs dans la registry
    ''' </summary>
    ''' <param name="Emplacement">ClassesRoot, LocalMachine, CurrentUser, Users, PerformanceData, CurrentConfig, DynData</param>
    ''' <param name="KeyName">Chemin d'accès aux variables</param>
    ''' <returns>Tableau des sous clef</returns>
    ''' <remarks></remarks>
    Public Function GetKeys(Emplacement As e_RootRegistry, KeyName As String) As String()

        Try
            Dim Root As RegistryKey = Nothing
            Select Case Emplacement
                Case e_RootRegistry.LocalMachine : Root = Registry.LocalMachine
                Case e_RootRegistry.CurrentUser : Root = Registry.CurrentUser
                Case e_RootRegistry.ClassesRoot : Root = Registry.ClassesRoot
                Case e_RootRegistry.CurrentConfig : Root = Registry.CurrentConfig
                Case e_RootRegistry.PerformanceData : Root = Registry.PerformanceData
                Case e_RootRegistry.Users : Root = Registry.Users
            End Select
            Dim Register As RegistryKey
            Register = Root.OpenSubKey(KeyName, False)
            If (Register Is Nothing) Then
                ' A missing key gives an empty array, but an exception gives Nothing below, so
                ' callers must handle both results.
                Return New String() {}
            End If
            Dim Names As String() = Register.GetSubKeyNames
            Register.Close()
            Return Names

        Catch ex As Exception
            ralreTia_WriteErrInLog(ex, Err, Nothing)
            ' Unlike the missing-key case above, a failure returns Nothing rather than an empty
            ' array.
            Return Nothing
        End Try

    End Function
#End Region

#Region "CREATION D'UN FICHIER REG : Function CreateRegFile(stFiles As String, stPathReg As String) As Boolean"
    ''' <summary>
    ''' CREATION D'UN FICHIER REG
    ''' </summary>
    ''' <param name="stFiles">Chemin du fichier Reg</param>
    ''' <param name="stPathReg">Chemin d'accès aux variables</param>
    ''' <returns>"true" si créer sinon, "false"</returns>
    ''' <remarks></remarks>
    Public Function CreateRegFile(stFiles As String, stPathReg As String) As Boolean

        Try
            ' Any earlier file is deleted first, so the append mode of the writer below always
            ' starts on an empty file.
            If System.IO.File.Exists(stFiles) Then System.IO.File.Delete(stFiles)
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(stFiles)) Then _
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(stFiles))
            ' The file is written as UTF-16 (Encoding.Unicode), which matches the version 5.00
            ' header written next.
            Dim sWriter As New StreamWriter(stFiles, True, System.Text.Encoding.Unicode)
            Try
                sWriter.WriteLine("Windows Registry Editor Version 5.00")

                ' The export always starts under CurrentUser. If stPathReg does not exist,
                ' OpenSubKey gives Nothing, CopyTreeKey writes nothing, and the file holds only
                ' the header.
                CopyTreeKey(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(stPathReg), sWriter)
                sWriter.Flush()
            Finally
                sWriter.Close()
            End Try

            ' True only means that no exception occurred; it does not mean that any key was
            ' written.
            Return True
        Catch ex As Exception
            ralreTia_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Writes one key section and then its subkeys, depth-first, so each parent appears before its
    ''' children. Any exception stops the export and is passed to CreateRegFile, which logs it
    ''' and returns False.
    ''' </summary>
    Private Sub CopyTreeKey(ByVal regSource As Microsoft.Win32.RegistryKey, ByVal oRegFile As System.IO.StreamWriter)

        Try
            ' A subkey that cannot be opened gives Nothing here and is skipped silently, with no
            ' section written for it.
            If Not regSource Is Nothing Then
                oRegFile.WriteLine("")
                oRegFile.WriteLine("[" & regSource.Name & "]")

                CopyValues(regSource, oRegFile)

                ' Each subkey is opened and then closed by its own recursive call, so only one
                ' handle per level stays open at a time.
                For Each strKey As String In regSource.GetSubKeyNames()
                    CopyTreeKey(regSource.OpenSubKey(strKey), oRegFile)
                Next

                ' The key is closed only after all its subkeys are written, so this call also
                ' closes the root key opened in CreateRegFile.
                regSource.Close()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes one "name"=data line for each value of the key, choosing the .reg data format by
    ''' RegistryValueKind; values of any kind not handled below write no line.
    ''' </summary>
    Private Sub CopyValues(ByVal regSource As Microsoft.Win32.RegistryKey, ByVal oRegFile As System.IO.StreamWriter)
        Try
            For Each strValue As String In regSource.GetValueNames

                ' Each byte is converted with Hex and joined by commas, for example bytes &H1F and
                ' &HA0 give hex:1F,A0.
                If regSource.GetValueKind(strValue) = Microsoft.Win32.RegistryValueKind.Binary Then
                    Dim stHex As String = "hex:"
                    Dim stValues() As Byte = regSource.GetValue(strValue)
                    For i As Integer = 0 To UBound(stValues)
                        If i = 0 Then
                            stHex = stHex & Hex(stValues(i))
                        Else
                            stHex = stHex & "," & Hex(stValues(i))
                        End If
                    Next
                    oRegFile.WriteLine("""" & strValue & """=" & stHex)
                ElseIf regSource.GetValueKind(strValue) = Microsoft.Win32.RegistryValueKind.DWord Then
                    ' Hex works on the 32-bit integer, for example 255 gives dword:FF and -1 gives
                    ' dword:FFFFFFFF.
                    oRegFile.WriteLine("""" & strValue & """=dword:" & Hex(regSource.GetValue(strValue)))

                ElseIf regSource.GetValueKind(strValue) = Microsoft.Win32.RegistryValueKind.ExpandString Then
                    Dim strHex As String = "hex(2):"
                    ' DoNotExpandEnvironmentNames keeps the stored %VAR% text, so the export holds
                    ' the unexpanded string rather than paths for the current machine.
                    Dim strValues As String = regSource.GetValue(strValue, Nothing, Microsoft.Win32.RegistryValueOptions.DoNotExpandEnvironmentNames)
                    For i As Integer = 1 To Len(strValues)
                        Dim strCar As String = Mid(strValues, i, 1)
                        ' Each character is written as its two UTF-16 bytes, low byte first, then a
                        ' final 00,00 terminator. For example, "%A%" gives hex(2):25,00,41,00,25,00,00,00.
                        strHex = strHex & CharToHex(strCar)
                    Next
                    strHex = strHex & "00,00"
                    oRegFile.WriteLine("""" & strValue & """=" & strHex)
                ElseIf regSource.GetValueKind(strValue) = Microsoft.Win32.RegistryValueKind.MultiString Then
                    ' Each string is encoded in turn and ends with 00,00, for example {"A","B"}
                    ' gives hex(7):41,00,00,00,42,00,00,00, with a trailing comma after the last
                    ' terminator.
                    Dim strHex As String = "hex(7):"
                    Dim strValues() As String = regSource.GetValue(strValue)
                    For i As Integer = 0 To UBound(strValues)
                        Dim strValue2 As String = strValues(i)
                        For j As Integer = 1 To Len(strValue2)
                            Dim strCar As String = Mid(strValue2, j, 1)
                            strHex = strHex & CharToHex(strCar)
                        Next
                        strHex = strHex & "00,00,"
                    Next

                    oRegFile.WriteLine("""" & strValue & """=" & strHex)
                ElseIf regSource.GetValueKind(strValue) = Microsoft.Win32.RegistryValueKind.QWord Then
                    ' A QWord is written as hex(b) with its eight bytes, low byte first. For example, 5
                    ' gives hex(b):05,00,00,00,00,00,00,00.
                    Dim qwBytes() As Byte = System.BitConverter.GetBytes(CLng(regSource.GetValue(strValue)))
                    oRegFile.WriteLine("""" & strValue & """=hex(b):" & System.BitConverter.ToString(qwBytes).Replace("-", ","))
                ElseIf regSource.GetValueKind(strValue) = Microsoft.Win32.RegistryValueKind.String Or _
                    regSource.GetValueKind(strValue) = Microsoft.Win32.RegistryValueKind.Unknown Then
                    ' Backslashes are doubled before quotes are escaped; in the other order, the
                    ' backslash added for each quote would be doubled too. For example, C:\a"b is
                    ' written as "C:\\a\"b".
                    oRegFile.WriteLine("""" & strValue & """=""" & Replace(Replace(CStr(regSource.GetValue(strValue)), "\", "\\"), """", "\""") & """")
                End If
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' AscW gives the UTF-16 code unit, split into its low and then high byte, each as two hex
    ''' digits, each followed by a comma. For example, "é" (code 233) gives "E9,00,".
    ''' </summary>
    Private Function CharToHex(ByVal strCar As String) As String
        Dim intCode As Integer = AscW(strCar)
        Return (intCode And &HFF).ToString("X2") & "," & ((intCode >> 8) And &HFF).ToString("X2") & ","
    End Function
#End Region

#Region "RENOMMER UNE SOUS-CLE : Function RenameSubKey(parentKey As RegistryKey, subKeyName As String, newSubKeyName As String) As Boolean"
    ''' <summary>
    ''' RENOMMER UNE SOUS-CLE
    ''' </summary>
    ''' <param name="parentKey">parentKey</param>
    ''' <param name="subKeyName">subKeyName</param>
    ''' <param name="newSubKeyName">newSubKeyName</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RenameSubKey(parentKey As RegistryKey, subKeyName As String, newSubKeyName As String) As Boolean

        ' parentKey must be open for writing, because both the copy and the delete below change
        ' it. Nothing here catches exceptions, so they reach the caller.
        CopyKey(parentKey, subKeyName, newSubKeyName)
        ' The old key is deleted only after the copy has returned, so a failure during the copy
        ' leaves the source subtree where it was.
        parentKey.DeleteSubKeyTree(subKeyName)
        Return True

    End Function
    Private Function CopyKey(parentKey As RegistryKey, keyNameToCopy As String, newKeyName As String) As Boolean

        ' CreateSubKey opens the target if it already exists, so copied values are merged into it
        ' and overwrite values that have the same name.
        Dim destinationKey As RegistryKey = parentKey.CreateSubKey(newKeyName)
        Dim sourceKey As RegistryKey = parentKey.OpenSubKey(keyNameToCopy)
        RecurseCopyKey(sourceKey, destinationKey)
        sourceKey.Close()
        destinationKey.Close()
        Return True

    End Function
    Private Sub RecurseCopyKey(sourceKey As RegistryKey, destinationKey As RegistryKey)

        For Each valueName As String In sourceKey.GetValueNames()
            ' Values are read without expanding environment names and written back with their
            ' original kind, so expandable strings and binary data keep both their text and their
            ' type.
            Dim objValue As Object = sourceKey.GetValue(valueName, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
            Dim valKind As RegistryValueKind = sourceKey.GetValueKind(valueName)
            destinationKey.SetValue(valueName, objValue, valKind)
        Next

        ' Subkeys are copied depth-first; each source and target handle is closed after its own
        ' subtree is done.
        For Each sourceSubKeyName As String In sourceKey.GetSubKeyNames()
            Dim sourceSubKey As RegistryKey = sourceKey.OpenSubKey(sourceSubKeyName)
            Dim destSubKey As RegistryKey = destinationKey.CreateSubKey(sourceSubKeyName)
            RecurseCopyKey(sourceSubKey, destSubKey)
            sourceSubKey.Close()
            destSubKey.Close()
        Next

    End Sub
#End Region

End Class
