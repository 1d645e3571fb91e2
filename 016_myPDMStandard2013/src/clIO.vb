' Groups file-system helpers for the rest of the program. It opens the Windows properties sheet
' for a file through shell32 and converts paths to and from %Name% folder tokens. It also checks
' and cleans file and path names, builds per-user and machine-wide data folders, tests attributes,
' merges PDF files with Syncfusion, copies an export file with retries, and creates or empties
' folder trees. Only GetExePath uses the shared mcRegister, so the instance must be built with a
' register before that method is called. Most methods log through myCAD_WriteErrInLog and return a
' default value, while MergeFilesPDF and CopyTempFileInFolderExport throw to their caller.
Imports System.IO
Imports System.Runtime.InteropServices

Imports Syncfusion.Pdf


Partial Public Class clIO
    Inherits StandardShared

    ''' <summary>
    ''' Registry reader used only by GetExePath; if the constructor receives Nothing, that method
    ''' fails into its catch and logs.
    ''' </summary>
    Dim mcRegister As clRegister

    Public Sub New(ByVal oRegister As clRegister)
        mcRegister = oRegister
    End Sub


#Region "Shell pour des fonctions windows"

    ''' <summary>
    ''' Layout must match the native SHELLEXECUTEINFO field for field, in order and size, because it
    ''' is marshalled by reference to ShellExecuteEx; reordering or retyping a field corrupts the
    ''' call.
    ''' </summary>
    Private Structure SHELLEXECUTEINFO
        Public cbSize As Integer
        Public fMask As Integer
        Public hwnd As IntPtr
        Public lpVerb As String
        Public lpFile As String
        Public lpParameters As String
        Public lpDirectory As String
        Public nShow As Integer
        Public hInstApp As IntPtr
        Public lpIDList As String
        Public lpClass As String
        Public hkeyClass As IntPtr
        Public dwHotKey As Integer
        Public hIcon As IntPtr
        Public hProcess As IntPtr
    End Structure

    ''' <summary>
    ''' EntryPoint binds the managed name ShellExecute to ShellExecuteEx; ByRef passes a pointer so
    ''' the shell can write output fields back into the structure.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="ShellExecuteEx")> _
    Private Shared Function ShellExecute(ByRef s As SHELLEXECUTEINFO) As Integer
    End Function
    ''' <summary>
    ''' Asks the shell to run the "properties" verb on FileName, which opens the file's property
    ''' sheet. The shell's integer result is not checked, so a shell-side failure goes unreported;
    ''' only managed exceptions are logged.
    ''' </summary>
    Public Sub DisplayFileProperties(ByVal FileName As String, ByVal oParent As Windows.Forms.Form)
        Try
            Dim oShellInfo As New SHELLEXECUTEINFO
            With oShellInfo
                ' With no parent form the owner handle is IntPtr.Zero, so the dialog has no owner
                ' window.
                Dim h As IntPtr = If(oParent Is Nothing, IntPtr.Zero, oParent.Handle)
                ' cbSize is filled from the marshalled size of this structure, which the native
                ' call reads to identify the structure it received.
                .cbSize = Marshal.SizeOf(oShellInfo)
                .lpFile = FileName
                .nShow = 5
                .fMask = &HC
                .lpVerb = "properties"
                .hwnd = h
            End With
            ShellExecute(oShellInfo)
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub


    Public Enum e_RootRegistry As Integer
        CurrentUser = 0
        LocalMachine = 1
        ClassesRoot = 2
        Users = 3
        PerformanceData = 4
        CurrentConfig = 5
        DynData = 6
    End Enum

    Public Structure s_SpecialFolder
        Public stName As String
        Public Emun As System.Environment.SpecialFolder
    End Structure

    ''' <summary>
    ''' Replaces known folder paths inside stPath with %Name% tokens so the path can be stored
    ''' without machine- or user-specific parts. For example, if ApplicationData resolves to
    ''' C:\Users\ab\AppData\Roaming, then "C:\Users\ab\AppData\Roaming\x.cfg" becomes
    ''' "%ApplicationData%\x.cfg". Nothing or "" is returned unchanged, and any exception returns
    ''' the original input.
    ''' </summary>
    Public Shared Function ReplacePathToSpecialFolder(ByVal stPath As String) As String
        Dim coFolder As New Collection
        Dim oSPF As New s_SpecialFolder
        Dim stPathTempo As String = stPath

        Try
            If stPath Is Nothing Or stPath = "" Then Return stPath

            ' Entries are applied top to bottom, and each replacement changes the text the later
            ' ones search. A folder that two entries share goes to the first entry. oSPF can be
            ' reused for each entry because a structure is copied when it is boxed into the
            ' Collection.
            oSPF.Emun = System.Environment.SpecialFolder.ApplicationData : oSPF.stName = "%ApplicationData%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.CommonApplicationData : oSPF.stName = "%CommonApplicationData%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.CommonProgramFiles : oSPF.stName = "%CommonProgramFiles%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Desktop : oSPF.stName = "%Desktop%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.DesktopDirectory : oSPF.stName = "%DesktopDirectory%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.LocalApplicationData : oSPF.stName = "%LocalApplicationData%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Personal : oSPF.stName = "%MyDocuments%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.ProgramFiles : oSPF.stName = "%ProgramFiles%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Programs : oSPF.stName = "%Programs%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.StartMenu : oSPF.stName = "%StartMenu%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Startup : oSPF.stName = "%Startup%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.System : oSPF.stName = "%System%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Templates : oSPF.stName = "%Templates%" : coFolder.Add(oSPF)

            For Each oSPF In coFolder
                stPath = Replace(stPath, System.Environment.GetFolderPath(oSPF.Emun), oSPF.stName, 1, -1, CompareMethod.Text)
            Next

            ' The profile roots are replaced last, so folders inside them have already taken their
            ' more specific tokens; only what remains, such as "...\ab\notes.txt" becoming
            ' "%USERPROFILE%\notes.txt", gets the broad token.
            stPath = Replace(stPath, Environ("USERPROFILE"), "%USERPROFILE%", 1, -1, CompareMethod.Text)
            stPath = Replace(stPath, Environ("ALLUSERSPROFILE"), "%ALLUSERSPROFILE%", 1, -1, CompareMethod.Text)


            ReplacePathToSpecialFolder = stPath
        Catch ex As Exception
            ReplacePathToSpecialFolder = stPathTempo
        End Try

    End Function

    ''' <summary>
    ''' Expands %Name% tokens back into real folders, the reverse of ReplacePathToSpecialFolder. It
    ''' also accepts %Temp%, %AllUsersApplicationData% and %CurrentUserApplicationData%, which that
    ''' method never writes. Nothing or "" is returned as is, and any exception returns the original
    ''' input.
    ''' </summary>
    Public Shared Function ReplaceSpecialFolderToPath(ByVal stPath As String) As String
        Dim coFolder As New Collection
        Dim oSPF As New s_SpecialFolder
        Dim stPathTempo As String = stPath

        Try
            If stPath Is Nothing Or stPath = "" Then Return stPath
            ' A path without any "%" cannot hold a token, so it is returned without building the
            ' folder table.
            If InStr(stPath, "%") <= 0 Then Return stPath

            stPath = Replace(stPath, "%Temp%", My.Computer.FileSystem.SpecialDirectories.Temp, 1, -1, CompareMethod.Text)

            stPath = Replace(stPath, "%AllUsersApplicationData%", System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), 1, -1, CompareMethod.Text)
            stPath = Replace(stPath, "%CurrentUserApplicationData%", System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData), 1, -1, CompareMethod.Text)
            stPath = Replace(stPath, "%USERPROFILE%", Environ("USERPROFILE"), 1, -1, CompareMethod.Text)
            stPath = Replace(stPath, "%ALLUSERSPROFILE%", Environ("ALLUSERSPROFILE"), 1, -1, CompareMethod.Text)

            If InStr(stPath, "%") <= 0 Then Return stPath

            ' Must stay the same table as in ReplacePathToSpecialFolder, or a stored token would
            ' no longer expand. For example, "%MyDocuments%\Out" becomes the Personal folder
            ' followed by "\Out".
            oSPF.Emun = System.Environment.SpecialFolder.ApplicationData : oSPF.stName = "%ApplicationData%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.CommonApplicationData : oSPF.stName = "%CommonApplicationData%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.CommonProgramFiles : oSPF.stName = "%CommonProgramFiles%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Desktop : oSPF.stName = "%Desktop%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.DesktopDirectory : oSPF.stName = "%DesktopDirectory%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.LocalApplicationData : oSPF.stName = "%LocalApplicationData%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Personal : oSPF.stName = "%MyDocuments%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.ProgramFiles : oSPF.stName = "%ProgramFiles%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Programs : oSPF.stName = "%Programs%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.StartMenu : oSPF.stName = "%StartMenu%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Startup : oSPF.stName = "%Startup%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.System : oSPF.stName = "%System%" : coFolder.Add(oSPF)
            oSPF.Emun = System.Environment.SpecialFolder.Templates : oSPF.stName = "%Templates%" : coFolder.Add(oSPF)


            For Each oSPF In coFolder
                ' Tokens not in the table, such as "%Foo%", stay in the returned text unchanged.
                stPath = Replace(stPath, oSPF.stName, System.Environment.GetFolderPath(oSPF.Emun), 1, -1, CompareMethod.Text)
            Next


            ReplaceSpecialFolderToPath = stPath
        Catch ex As Exception
            ReplaceSpecialFolderToPath = stPathTempo
        End Try

    End Function

    ''' <summary>
    ''' Resolves an executable through the machine's App Paths registry key. Only the file name of
    ''' stPathName is used: "C:\x\tool.exe" looks up "...\App Paths\tool.exe" and reads its "Path"
    ''' value as a folder. The caller's variable is rewritten to that folder plus the name, or to ""
    ''' when the folder does not exist. The result is True only when the rebuilt file exists; on an
    ''' exception the result is False.
    ''' </summary>
    Public Function GetExePath(ByRef stPathName As String) As Boolean
        Dim stfileName As String
        Dim stFolder As String
        Try

            stfileName = System.IO.Path.GetFileName(stPathName)
            stfileName = System.IO.Path.GetFileName(stPathName)
            ' The root comes from clRegister's own e_RootRegistry enum, not the one declared in
            ' this class.
            stFolder = mcRegister.GetValue(clRegister.e_RootRegistry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" & stfileName, "Path")
            If System.IO.Directory.Exists(stFolder) Then
                stPathName = System.IO.Path.Combine(stFolder, stfileName)
            Else

                stPathName = ""
            End If

            If System.IO.File.Exists(stPathName) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Reports False if stFileName contains any character of stErrorChars, and also for "" or
    ''' Nothing, since Nothing compares equal to "". The loop keeps going after the first hit, so
    ''' with blCorrige every bad character in the caller's string is turned into "_". For example,
    ''' "a:b?.txt" becomes "a_b_.txt" and the result is False. An exception is logged and gives
    ''' False.
    ''' </summary>
    Public Function IsCorrectFileName(ByRef stFileName As String, Optional ByVal stErrorChars As String = "?/\<>*:""""|", Optional ByVal blCorrige As Boolean = False) As Boolean
        Try
            Dim blRes = True
            If stFileName = "" Then Return False
            For Each c In stErrorChars
                If stFileName.Contains(c) Then
                    blRes = False
                    If blCorrige Then stFileName = stFileName.Replace(c, "_")
                End If
            Next

            Return blRes

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' A valid path must contain at least one backslash and none of the listed characters. ":" and
    ''' "\" are allowed so drive paths such as "C:\x" pass, while "report.pdf" fails for lacking a
    ''' backslash. Nothing throws inside the Try, which logs it and returns False.
    ''' </summary>
    Public Function IsCorrectPathName(ByRef stPathName As String) As Boolean
        Dim stErrorChars As String

        Try
            stErrorChars = "?/<>*""""|"
            If stPathName.Contains("\") = False Then Return False
            For Each c In stErrorChars
                If CBool(stPathName.Contains(c)) Then Return False
            Next
            Return True

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Supprime les caractéres interdits d'une chaine de caractères pouvant servir a nommer un fichier ou un dossier.
    ''' </summary>
    ''' <param name="_PathName"></param>
    ''' <param name="_ProhibitedCharacters"></param>
    ''' <returns></returns>
    Public Function RemoveProhibitedCharacters(ByVal _PathName As String, Optional ByVal _ProhibitedCharacters As String = "\/:*?""""<>|") As String
        ' Removes every prohibited character from the name: "a/b:c" becomes "abc". If the name is
        ' Nothing, Replace throws, the error is logged and the function returns Nothing.
        Try
            For Each _ProhibitedChars In _ProhibitedCharacters
                _PathName = _PathName.Replace(_ProhibitedChars, String.Empty)
            Next
            Return _PathName
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Same as the overload above, but each prohibited character becomes stReplaceChar, so "a/b:c"
    ''' with '-' gives "a-b-c" and the name keeps its length.
    ''' </summary>
    Public Function RemoveProhibitedCharacters(ByVal _PathName As String, ByVal stReplaceChar As Char, Optional ByVal _ProhibitedCharacters As String = "\/:*?""""<>|") As String
        Try
            For Each _ProhibitedChars In _ProhibitedCharacters
                _PathName = _PathName.Replace(_ProhibitedChars, stReplaceChar)
            Next
            Return _PathName
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Creates a folder and any missing parents, returning True when the folder exists afterwards.
    ''' Tokens are expanded first, so "%MyDocuments%\Out" is created under the real documents
    ''' folder. Nothing or "" gives False, and any exception is logged and gives False.
    ''' </summary>
    Public Function CreateFolder(stPath As String) As Boolean
        Dim stTempPath As String
        Dim stSubFolders As String()

        Try
            ' Teste si chemin existe
            stPath = ReplaceSpecialFolderToPath(stPath)
            If System.IO.Directory.Exists(stPath) Then Return True
            'Un path = nothing  ou vide n'est pas valide
            If stPath = "" Then Return False

            'Teste si chaque sous dossier du chemin existe , sinon le crée

            stTempPath = ""
            ' The path is rebuilt one level at a time. "C:\A\B" splits into "C:", "A" and "B",
            ' which are checked as "C:\", "C:\A\" and "C:\A\B\", and only the missing levels are
            ' created.
            stSubFolders = stPath.Split("\"c)
            For Each stSubFolder As String In stSubFolders
                stTempPath = stTempPath + stSubFolder + "\"
                If System.IO.Directory.Exists(stTempPath) = False Then
                    ' CreateDirectory reports failures such as access denied by throwing, and the
                    ' catch below turns that into False.
                    If System.IO.Directory.CreateDirectory(stTempPath) Is Nothing Then Return False
                End If

            Next

            Return True

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the per-user data folder as LocalApplicationData\&lt;parent&gt;\myPDMtools
    ''' &lt;Version&gt;\&lt;ProductName&gt; without creating it. Version "2015" selects one parent
    ''' folder, and any other version selects the other. For example, Version "2014" with
    ''' "ePDMMyTools" gives ...\myPDMtools 2014\ePDMMyTools under the local application data folder.
    ''' Errors are logged and return "".
    ''' </summary>
    Public Function GetUserDataFolderPath2(Optional ByVal Version As String = "", _
                                           Optional ByVal ProductName As String = "",
                                           Optional ByRef oLog As System.IO.StreamWriter = Nothing) As String
        '
        '   Calcul le chemin du folder contenant les datas user d'un logiciel "myPDMTools 20XX"
        '
        '   ex:     GetUserDataFolderPath2(2014,"ePDMMyTools")   retourne 
        '                   %LOCALAPPDATA%\Sysaza\myPDMtools 2014\ePDMMyTools

        Try
            Dim stPath As String
            Dim stToolsName As String


            If Version <> "" Then

                If Version = "2015" Then
                    stToolsName = "Talsaro\myPDMtools "
                Else
                    stToolsName = "Sysaza\myPDMtools "
                End If

                stPath = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), stToolsName & Version)
            Else

                ' An empty Version is treated as "2025", which takes the non-2015 parent folder.
                Version = "2025"
                If Version = "2015" Then
                    stToolsName = "Talsaro\myPDMtools "
                Else
                    stToolsName = "Sysaza\myPDMtools "
                End If

                stPath = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), stToolsName & Version)
            End If


            ' When no product name is given, the running application's ProductName becomes the
            ' last folder level.
            If ProductName = "" Then ProductName = Application.ProductName
            stPath = System.IO.Path.Combine(stPath, ProductName)

            Return stPath

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try


    End Function


    ''' <summary>
    ''' Same rules as GetUserDataFolderPath2 but rooted at CommonApplicationData, so the folder is
    ''' shared by all users of the machine. The two methods must keep the same version and parent
    ''' rules so they name matching folders.
    ''' </summary>
    Public Function GetAllUserDataFolderPath2(Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", _
                                     Optional ByRef oLog As System.IO.StreamWriter = Nothing) As String

        '
        '   Calcul le chemin du folder contenant les datas user d'un logiciel "myPDMTools 20XX"
        '
        '   ex:     GetAllUserDataFolderPath2(2013,"ePDMMyTools")   retourne 
        '                   C:\ProgramData\Sysaza\myPDMtools 2013\ePDMMyTools

        Try
            Dim stPath As String
            Dim stToolsName As String


            If Version <> "" Then
                If Version = "2015" Then
                    stToolsName = "Talsaro\myPDMtools "
                Else
                    stToolsName = "Sysaza\myPDMtools "
                End If

                stPath = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), stToolsName & Version)
            Else

                Version = "2025"
                If Version = "2015" Then
                    stToolsName = "Talsaro\myPDMtools "
                Else
                    stToolsName = "Sysaza\myPDMtools "
                End If

                stPath = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), stToolsName & Version)
            End If


            If ProductName = "" Then ProductName = Application.ProductName
            stPath = System.IO.Path.Combine(stPath, ProductName)

            Return stPath

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return ""
        End Try


    End Function


    ''' <summary>
    '''    Retourne true si file ou folder a l'attribut 
    '''    Attention final car doit avoir tous les droits quelque soit l'utilisateur
    ''' </summary>
    ''' <param name="stPathName"></param>
    ''' <param name="oAttribut"></param>
    ''' <returns></returns>
    Function GetFileAttributes(ByVal stPathName As String, ByVal oAttribut As System.IO.FileAttributes) As Boolean
        ' Looks for oAttribut among the set bits of the path's attributes, so oAttribut must be a
        ' single flag; a combined value never equals one power of two and gives False. A missing
        ' path gives False, and an exception is logged and also gives False.
        Dim lContinue As Long
        Dim lOneSeek As Long
        Dim lAttribut As Long
        Dim oFileAtt As System.IO.FileAttributes

        Try
            ' The scan starts at 2^32, above every bit that the attribute value can hold, and
            ' walks down one power of two at a time.
            lOneSeek = &H100000000
            If System.IO.File.Exists(stPathName) Then
                oFileAtt = New System.IO.FileInfo(stPathName).Attributes
            ElseIf System.IO.Directory.Exists(stPathName) Then
                oFileAtt = New System.IO.DirectoryInfo(stPathName).Attributes
            Else

                Return False
            End If


            lAttribut = oAttribut
            lContinue = oFileAtt
            Do
                ' A remainder at least as large as the current power means that bit is set, so it
                ' is compared with the request and then subtracted. For example, with attributes
                ' 33 (Archive 32 plus ReadOnly 1) and ReadOnly requested: at 32 the remainder
                ' drops to 1, and at 1 it matches, giving True.
                If lContinue >= lOneSeek Then
                    If lOneSeek = lAttribut Then Return True
                    lContinue = lContinue - lOneSeek
                End If
                ' Halving produces a Double that is stored back into a Long. After 1, the value
                ' 0.5 rounds to 0 under banker's rounding, which ends the loop.
                lOneSeek = lOneSeek / 2
            Loop Until lOneSeek < 1

            Return False

        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Fusionne un ensemble de fichier PDF dans un fichier de sortie.
    ''' </summary>
    ''' <param name="InFiles"></param>
    ''' <param name="OutFile"></param>
    Public Sub MergeFilesPDF(ByVal InFiles As List(Of String), ByVal OutFile As String)

        'CHECK ARGUMENS
        If InFiles Is Nothing Then Throw New ArgumentNullException("InFiles")
        ' Null arguments are rejected before licensing or any document is created; an empty list
        ' is not checked here.
        If OutFile Is Nothing Then Throw New ArgumentNullException("OutFile")

        ' The license is registered on every call, before the PdfDocument below is created.
        Syncfusion.Licensing.SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY")

        'CREATE RESULTANT DOCUMENT
        Dim doc = New PdfDocument()
        Try
            doc.PageSettings.Size = PdfPageSize.A4

            'MERGE USING ARRAY OF FILENAMES
            Dim files() As String = InFiles.ToArray()
            ' Pages are appended in the order of InFiles, so the list order becomes the page order
            ' of OutFile.
            PdfDocumentBase.Merge(doc, files)

            'SAVE TO STREAM AND CLOSE
            doc.Save(OutFile)
        Finally
            ' Close(True) releases the document and its resources, whether or not the file was written.
            doc.Close(True)
        End Try
    End Sub

    ''' <summary>
    ''' Copie un fichier temporaire dans le dossier Final du PDM 
    ''' </summary>
    ''' <param name="stTempPath">Chemin du fichier temporaire d'export du PDM obtenu avec GetFileCopy()</param>
    ''' <param name="stDestPath">Chemin final du fichier dans le dossier Export du PDM</param>
    ''' <returns></returns>
    Public Function CopyTempFileInFolderExport(ByVal stTempPath As String, ByVal stDestPath As String, my_Standard As Standard) As Boolean
        ' Runs up to three outer attempts. Each attempt deletes an existing destination, then
        ' calls CopyTo up to three times until the file appears. A failed attempt is logged and
        ' followed by a one-second wait. If the source file is missing, nothing is logged and the
        ' function returns False.
        Dim lTryCopy As Integer
        ' This heading message is logged at most once: it is cleared the first time a failure logs
        ' it, so on a later success the final log line starts with an empty heading.
        Dim stTmp As String = my_Standard.mcmyCAD.Traduction2("DocBundle.msg182", System.IO.Path.GetFileName(stTempPath), stDestPath, "", "", "", "")

        If System.IO.File.Exists(stTempPath) Then

            lTryCopy = 3
            Do
                Dim oFileTemp As System.IO.FileInfo = New System.IO.FileInfo(stTempPath)
                Dim oFile As New System.IO.FileInfo(stDestPath)
                Try
                    'Vérifie que le fichier cible existe déjà
                    'Et le supprime si besoin
                    If oFile.Exists Then
                        ' The read-only flag is cleared first because deleting a read-only file
                        ' fails; the pause gives the file system time before the copy.
                        oFile.IsReadOnly = False
                        oFile.Delete()
                        System.Threading.Thread.Sleep(200)
                    End If
                    Dim iTryCopy1 As Integer = 3
                    Do
                        oFileTemp.CopyTo(stDestPath, True)
                        System.Threading.Thread.Sleep(200)
                        iTryCopy1 -= 1
                    Loop Until System.IO.File.Exists(stDestPath) Or iTryCopy1 = 0
                    ' If the file is still absent after three copy calls, throwing sends this
                    ' attempt into the catch so it counts as one failed outer attempt.
                    If Not System.IO.File.Exists(stDestPath) Then Throw New ApplicationException(vbTab & vbTab & my_Standard.mcmyCAD.Traduction2("DocBundle.msg183", "", "", "", "", "", ""))
                    ' Leaving the outer loop here keeps lTryCopy above zero, which sends control
                    ' to the success log instead of the failure branch.
                    Exit Do

                Catch ex As Exception
                    If stTmp <> "" Then
                        my_Standard.myCAD_WriteInLog(vbTab & vbTab & stTmp, False, Nothing)
                        stTmp = ""
                    End If
                    my_Standard.myCAD_WriteInLog(vbTab & vbTab & my_Standard.mcmyCAD.Traduction2("DocBundle.msg184", "", "", "", "", "", "") & ex.Message, False, Nothing)
                    my_Standard.myCAD_WriteInLog(vbTab & vbTab & my_Standard.mcmyCAD.Traduction2("DocBundle.msg185", "", "", "", "", "", ""), False, Nothing)
                    ' After the third failed attempt lTryCopy reaches 0 and the outer loop stops.
                    lTryCopy -= 1
                    System.Threading.Thread.Sleep(1000)
                Finally
                    oFileTemp = Nothing
                    oFile = Nothing
                End Try
            Loop While lTryCopy > 0

            ' lTryCopy is 0 only when all three attempts failed. For example, two failures
            ' followed by a success leave it at 1, so this branch is skipped.
            If lTryCopy = 0 Then
                If stTmp <> "" Then
                    my_Standard.myCAD_WriteInLog(vbTab & vbTab & stTmp, False, Nothing)
                    stTmp = ""
                End If
                my_Standard.myCAD_WriteInLog(vbTab & vbTab & my_Standard.mcmyCAD.Traduction2("DocBundle.msg186", "", "", "", "", "", ""), False, Nothing)
                Throw New Exception(my_Standard.mcmyCAD.Traduction2("DocBundle.msg182", System.IO.Path.GetFileName(stTempPath), stDestPath, "", "", "", "") & " " & CStr(my_Standard.myCAD_WriteInLog(vbTab & vbTab & my_Standard.mcmyCAD.Traduction2("msg186", "", "", "", "", "", ""), False, Nothing)))
            End If
            my_Standard.myCAD_WriteInLog(vbTab & vbTab & stTmp & ": " & my_Standard.mcmyCAD.Traduction2("DocBundle.msg187", "", "", "", "", "", ""), False, Nothing)
            Return True
        End If
    End Function


    ''' <summary>
    ''' Efface tous les fichiers d'un folder
    ''' </summary>
    ''' <param name="stTempExportFolder"></param>
    ''' <remarks></remarks>
    Public Sub DeleteFolder(ByVal stTempExportFolder As String)
        ' Empties and removes a folder tree. Each file is deleted, and a file that resists is set
        ' to Normal attributes, which clears read-only, then deleted again. Subfolders are handled
        ' the same way recursively before the folder itself is deleted. All errors are swallowed
        ' without logging, so the caller cannot tell whether anything was left, and a missing
        ' folder is a no-op.
        Try


            If System.IO.Directory.Exists(stTempExportFolder) Then
                For Each stFile As String In System.IO.Directory.GetFiles(stTempExportFolder)
                    Try
                        System.IO.File.Delete(stFile)
                    Catch ex As Exception
                        Try
                            System.IO.File.SetAttributes(stFile, System.IO.FileAttributes.Normal)
                            System.IO.File.Delete(stFile)
                        Catch ex1 As Exception

                        End Try
                    End Try
                Next

                For Each stFolder As String In System.IO.Directory.GetDirectories(stTempExportFolder)
                    DeleteFolder(stFolder)
                Next
                ' The recursive flag also removes anything the loops above could not delete,
                ' unless that is still locked, in which case the outer catch silently ends the
                ' call.
                System.IO.Directory.Delete(stTempExportFolder, True)
            End If
        Catch ex As Exception

        End Try
    End Sub


#End Region

End Class
