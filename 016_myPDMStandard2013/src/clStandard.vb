Imports System.Reflection
Imports System.Globalization
Partial Public Class Standard
    Inherits StandardShared

    ''' <summary>
    ''' Constructeur de l'objet Standard.
    ''' </summary>
    ''' <param name="stPassword"></param>
    ''' <param name="oLanguage"></param>
    ''' <param name="stLogFile"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal stPassword As String, Optional ByVal oLanguage As Integer = -1, Optional ByVal stLogFile As String = "")
        If stPassword <> DecodingText("8tUMXszPjRnP8Mmgi2Pj31s8eEq8lH4O", "OL") Then
            Throw New System.Exception("An exception has occurred. Invalid password")
        End If

        mcMath = New clMath
        mcDisplay = New clDisplay
        mcStrings = New clStrings
        mcRegister = New clRegister()
        mcStandard = New clStandard(mcRegister)
        mcIO = New clIO(mcRegister)
        mcPdm = New clPDM(Me)
        mcmyCAD = New clmyCAD(mcRegister, mcStrings, mcStandard, mcIO, mcMath, mcPdm, VERSION, oLanguage)
        mcControl = New clControl(Me.mcmyCAD)
        mcTaskPlanner = New ClTaskPlanner(Me.mcIO, Me.mcRegister)

        Me.mcmyCAD.LoadXml("myPDMStandard2013.NLSTraduction.xml")

        Me.iLanguage = oLanguage
        Me.pLanguage = Me.mcmyCAD.Language
    End Sub
    ''' <summary>
    ''' Définit la langue des messages retournés
    ''' </summary>
    ''' <param name="intLang"></param>
    ''' <remarks></remarks>
    Public Function SetLanguage(ByVal intLang As Integer) As Boolean
        Try
            Me.mcmyCAD.languageOptions = intLang
            Me.pLanguage = Me.mcmyCAD.Language
            Me.iLanguage = intLang
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Supprimer tous les éléments de myPDMtools de la mémoire
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Close()
        Try
            mcMath = Nothing
            mcDisplay = Nothing
            mcStrings = Nothing
            mcStandard = Nothing
            mcRegister = Nothing
            mcControl = Nothing
            If Not mcmyCAD Is Nothing Then
                mcmyCAD.Dispose()

            End If
            mcmyCAD = Nothing
            mcIO = Nothing
            If Not oLogFile Is Nothing Then
                oLogFile.Close()
            End If
            oLogFile = Nothing
            pLogFile = Nothing
            mcTaskPlanner = Nothing
        Catch ex As Exception

        End Try
    End Sub
    Public Function WriteInLog(ByVal pLogFile As System.IO.StreamWriter, ByVal stValue As String, Optional ByVal OnSameLine As Boolean = False) As Boolean
        Try
            If pLogFile Is Nothing Then Return False
            If OnSameLine = True Then
                pLogFile.Write(stValue)
            Else
                pLogFile.WriteLine(stValue)
            End If
            pLogFile.Flush()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
Friend NotInheritable Class Simple3Des
    Private TripleDes As Security.Cryptography.TripleDESCryptoServiceProvider

    Public Sub New(ByVal key As String)
        ' Initialize the crypto provider.
        TripleDes = New Security.Cryptography.TripleDESCryptoServiceProvider
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Public Function DecryptData(ByVal encryptedtext As String) As String
        ' Convert the encrypted text string to a byte array.
        If encryptedtext <> "" Then
            Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)

            ' Create the stream.
            Dim ms As New IO.MemoryStream
            ' Create the decoder to write to the stream.
            Dim decStream As New Security.Cryptography.CryptoStream(ms, TripleDes.CreateDecryptor(), Security.Cryptography.CryptoStreamMode.Write)

            ' Use the crypto stream to write the byte array to the stream.
            decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
            decStream.FlushFinalBlock()

            ' Convert the plaintext stream to a string.
            Return System.Text.Encoding.Unicode.GetString(ms.ToArray)
        End If
        Return ""
    End Function

    Public Function EncryptData(ByVal plaintext As String) As String
        ' Convert the plaintext string to a byte array.
        If plaintext <> "" Then
            Dim plaintextBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(plaintext)

            ' Create the stream.
            Dim ms As New System.IO.MemoryStream
            ' Create the encoder to write to the stream.
            Dim encStream As New Security.Cryptography.CryptoStream(ms, TripleDes.CreateEncryptor(), Security.Cryptography.CryptoStreamMode.Write)

            ' Use the crypto stream to write the byte array to the stream.
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            encStream.FlushFinalBlock()

            ' Convert the encrypted stream to a printable string.
            Return Convert.ToBase64String(ms.ToArray)
        End If
        Return ""
    End Function

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()

        Dim sha1 As New Security.Cryptography.SHA1CryptoServiceProvider

        ' Hash the key.
        Dim keyBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)

        ' Truncate or pad the hash.
        ReDim Preserve hash(length - 1)
        Return hash
    End Function
End Class

Public MustInherit Class StandardShared
    Friend pLogFile As System.IO.StreamWriter
    Friend stSeparateurDecimal As String

    Private stLogPathCreated As String
    ''' <summary>
    ''' Retourne le chemin du fichier de log créé par myPDMtools
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property LogPath() As String
        Get
            Return stLogPathCreated
        End Get
    End Property
    ''' <summary>
    ''' Ajoute un message dans le fichier log de myPDMtools
    ''' </summary>
    ''' <param name="stValue"></param>
    ''' <param name="OnSameLine"></param>
    ''' <param name="_pLogFile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function myCAD_WriteInLog(Optional ByVal stValue As String = "", Optional ByVal OnSameLine As Boolean = False, Optional ByVal _pLogFile As IO.StreamWriter = Nothing) As Boolean
        Try
            If _pLogFile Is Nothing Then _pLogFile = pLogFile
            If _pLogFile Is Nothing Then
                Dim stLogFileName As String = ""
                Try
                    stLogFileName = Assembly.GetCallingAssembly.GetName.Name
                Catch ex As Exception
                End Try
                _pLogFile = CreateLogFile("LogAuto-myPDMtools-" & stLogFileName, "", 5)
            End If

            If OnSameLine = True Then
                _pLogFile.Write(stValue)
            Else
                _pLogFile.WriteLine(Format(DateTime.Now, "yyyy-MM-dd HH.mm.ss") & ": " & stValue)
            End If
            _pLogFile.Flush()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Retourne la lecture du fichier de log
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLogString() As String


        Try
            Dim streamsource As IO.Stream
            streamsource = IO.File.Open(stLogPathCreated, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Dim oTextStream As New System.IO.StreamReader(streamsource)

            Dim stText As String = oTextStream.ReadToEnd
            oTextStream.Close()

            Return stText
        Catch
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Ajoute une erreur dans le fichier de log
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub myCAD_WriteErrInLog(ByVal ex As Exception, Optional ByVal oErr As ErrObject = Nothing, Optional ByVal Log As Object = Nothing)
        ' 017's tasks pass False here: no log of their own, so the add-in's log.
        Dim _Olog As System.IO.StreamWriter = TryCast(Log, System.IO.StreamWriter)

        Try
            If _Olog Is Nothing Then _Olog = pLogFile
            If _Olog Is Nothing Then Exit Sub
            If _Olog Is Nothing Then Exit Sub

            _Olog.WriteLine(vbTab & "********************** Error *************************")
            _Olog.WriteLine(vbTab & "Message : " & ex.Message)
            If Not oErr Is Nothing Then
                _Olog.WriteLine(vbTab & "Number : " & oErr.Number)
                _Olog.WriteLine(vbTab & "Location : " & oErr.Source)
                _Olog.WriteLine(vbTab & "Function : " & ex.StackTrace)
                If oErr.Erl > 0 Then
                    _Olog.WriteLine(vbTab & "Line : " & oErr.Erl)
                End If
            End If
            _Olog.WriteLine(vbTab & "API : " & ex.TargetSite.Name)
            _Olog.WriteLine(vbTab & "Time : " & System.DateTime.UtcNow.ToString)
            _Olog.WriteLine(vbTab & "******************** End Error ***********************")
            _Olog.Flush()
        Catch
        End Try
    End Sub
    Public Function ralreTia_WriteInLog(ByVal stValue As String, Optional ByVal OnSameLine As Boolean = False, Optional ByVal _pLogFile As IO.StreamWriter = Nothing) As Boolean
        Return myCAD_WriteInLog(stValue, OnSameLine, _pLogFile)
    End Function
    Public Sub ralreTia_WriteErrInLog(ByVal ex As Exception, ByVal oErr As ErrObject, Optional ByVal _Olog As System.IO.StreamWriter = Nothing)
        myCAD_WriteErrInLog(ex, oErr, _Olog)
    End Sub
    ''' <summary>
    ''' Création du fichier de Log
    ''' </summary>
    ''' <param name="stnameTools">Nom des outils</param>
    ''' <param name="stPath">Emplacement du fichier de log</param>
    ''' <param name="IntDay">Days log will be kept uf date creation is recalled today</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateLogFile(ByVal stnameTools As String, ByVal stPath As String, ByVal IntDay As Integer) As System.IO.StreamWriter
        Try
            Dim stTargetFolder As String
            stTargetFolder = clIO.ReplaceSpecialFolderToPath(stPath)
            Dim stname As String
            stname = My.Computer.Name & " - " & stnameTools
            Dim stTargetLogFile As String
            stTargetLogFile = stname & " " & Format(Date.Now, "yyyy-MM-dd HH.mm.ss") & ".log"
            stTargetLogFile = stTargetLogFile.Replace(":", ".")
            If stTargetFolder = "" Then
                stTargetFolder = IO.Path.Combine(Environment.GetEnvironmentVariable("Temp"), "myPDMtoolsLogFiles")
                If Not IO.Directory.Exists(stTargetFolder) Then
                    IO.Directory.CreateDirectory(stTargetFolder)
                End If
            Else
                If Not IO.Directory.Exists(stTargetFolder) Then
                    IO.Directory.CreateDirectory(stTargetFolder)
                End If
            End If
            DeleteLogFile(stTargetFolder, IntDay)
            Dim stLogPathFile As String
            stLogPathFile = IO.Path.Combine(stTargetFolder, stTargetLogFile)
            stLogPathCreated = stLogPathFile

            Dim oTextStream As System.IO.StreamWriter = Nothing
            If CreateLogFile(stname, stLogPathFile, oTextStream) Then
                pLogFile = oTextStream
            Else
                stTargetFolder = IO.Path.Combine(Environment.GetEnvironmentVariable("Temp"), "myPDMtoolsLogFiles")
                If Not IO.Directory.Exists(stTargetFolder) Then
                    IO.Directory.CreateDirectory(stTargetFolder)
                End If
                DeleteLogFile(stTargetFolder, IntDay)
                stLogPathFile = IO.Path.Combine(stTargetFolder, stTargetLogFile)
                stLogPathCreated = stLogPathFile
                CreateLogFile(stname, stLogPathFile, oTextStream)
                pLogFile = oTextStream
            End If
            Return oTextStream
        Catch
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Création du fichier de Log
    ''' </summary>
    ''' <param name="stName">Nom du fichier de log</param>
    ''' <param name="stLogPathFile">Chemin d'accès du fichier de log</param>
    ''' <param name="oTextStream">Ecrivain du fichier de log</param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Private Shared Function CreateLogFile(ByVal stName As String, ByVal stLogPathFile As String, ByRef oTextStream As System.IO.StreamWriter) As Boolean
        Try
            oTextStream = New System.IO.StreamWriter(stLogPathFile, False)
            Dim stLogName As String
            stLogName = stName
            Dim stLogDate As String
            stLogDate = "Date : " & System.DateTime.Now.ToString & " "
            oTextStream.Close()
            oTextStream = New System.IO.StreamWriter(stLogPathFile, True)
            oTextStream.AutoFlush = True
            oTextStream.WriteLine(stLogName)
            oTextStream.WriteLine(stLogDate)
            oTextStream.WriteLine(StrDup(Len(stLogName) * 2, "-"))
        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Supprime les fichiers de log de plus de X jours 
    ''' </summary>
    ''' <param name="stLogPathFolder">Emplacement du fichier de log</param>
    ''' <param name="intNbDay">Nombre de jours</param>
    ''' <remarks></remarks>
    Public Sub DeleteLogFile(ByVal stLogPathFolder As String, Optional ByVal intNbDay As Integer = 5)
        Try
            Dim files As String() = System.IO.Directory.GetFiles(stLogPathFolder, "*.log")
            Dim dt As Date
            Dim dCurrentDate As Date
            dCurrentDate = Now()
            For Each filename As String In files
                dt = System.IO.File.GetCreationTime(filename)
                If dCurrentDate.ToOADate - dt.ToOADate > intNbDay Then
                    IO.File.Delete(filename)
                End If
            Next filename
        Catch

        End Try
    End Sub
    Public Function EncodingText(ByVal stText As String, Optional ByVal stKey As String = "OL") As String
        Try
            Dim oSimple3Des As New Simple3Des(stKey)
            Return oSimple3Des.EncryptData(stText)
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err)
        End Try
        Return ""
    End Function
    Public Function DecodingText(ByVal stText As String, Optional ByVal stKey As String = "OL") As String
        Try
            Dim oSimple3Des As New Simple3Des(stKey)
            Return oSimple3Des.DecryptData(stText)
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err)
        End Try
        Return ""
    End Function

    Friend Function _GetCurrencyDecimalSeparator() As String
        Try
            Return Mid(1.5, 2, 1)
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err)
            Return System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        End Try
    End Function

End Class
