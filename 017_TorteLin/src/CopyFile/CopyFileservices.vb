' Copies PDM vault files to a destination path built from the task settings, either into the vault
' as a new checked-in file or onto the plain file system. A constructor deserializes the settings
' once. Each ProcessCopyFile call then walks the file list, picks a configuration, builds a
' FieldConverter2 for the file and derives the target path from it. The file goes to
' CopyFileToVault or CopyFileOutOFVault depending on whether that path lies under the vault root.
' Both branches share the OverwriteCopy setting and DeleteLocalFile, and report through a ByRef
' comment string that ends up in the file's Comment.
Imports Microsoft.VisualBasic.FileIO
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace CopyFile
Friend Class CopyFileservices
    Private myPDMStandard As myPDMStandard2013.Standard
    Private edmvault As EPDM.Interop.epdm.IEdmVault5
    Private rtcmTaskConfigMngGeneral As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

    Private Path_Directory As String
    Private Path_FileName As String
    Private _CheckinComment As String
    ''' <summary>
    ''' Text used as the check-in comment in CopyFileToVault; when it is Nothing, a translated title
    ''' is used instead.
    ''' </summary>
    Public Property CheckinComment() As String
        Get
            Return _CheckinComment
        End Get

        Set
            _CheckinComment = value
        End Set
    End Property
    Private _CheckInReplaceVersion As Boolean
    Public Property CheckInReplaceVersion() As Boolean
        Get
            Return _CheckInReplaceVersion
        End Get

        Set
            _CheckInReplaceVersion = value
        End Set
    End Property
    ''' <summary>
    ''' Deserialized task settings; the configuration choice, the target path and the overwrite
    ''' decision all read its Configuration.
    ''' </summary>
    Private OptionStampPDF As CopyFileConfigurationManagement(Of CopyFileConfigData)

    ''' <summary>
    ''' Action definition handed to CheckConditionAction; only the first constructor sets it.
    ''' </summary>
    Private ActionOptions As TorteLin.TaskActions.TaskActionsConfigData.clAction

    ''' <summary>
    ''' Loads settings from the action's SerializedSetting and keeps the action for condition
    ''' checks. Any exception is logged and swallowed, so the object can come out without settings
    ''' and fail on first use.
    ''' </summary>
    Public Sub New(ByVal _edmvault As EPDM.Interop.epdm.EdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, _ActionOptions As TorteLin.TaskActions.TaskActionsConfigData.clAction)
        Try
            myPDMStandard = _myPDMStandard
            CheckinComment = _CheckinComment
            edmvault = _edmvault
            OptionStampPDF = New CopyFileConfigurationManagement(Of CopyFileConfigData)
            OptionStampPDF.LoadConfigurationFromConfigString(_ActionOptions.SerializedSetting)
            ActionOptions = _ActionOptions
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in New", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Works like the first constructor but takes the serialized settings directly and leaves
    ''' ActionOptions unset, so it fits the ProcessCopyFile overload that takes no TaskService.
    ''' </summary>
    Public Sub New(ByVal _edmvault As EPDM.Interop.epdm.EdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, settings As String)
        Try
            myPDMStandard = _myPDMStandard
            CheckinComment = _CheckinComment
            edmvault = _edmvault
            OptionStampPDF = New CopyFileConfigurationManagement(Of CopyFileConfigData)
            OptionStampPDF.LoadConfigurationFromConfigString(settings)
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in New", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Actions executées par la tâche
    ''' </summary>
    ''' <returns>Sucess</returns>
    Public Function ProcessCopyFile(listFile As List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile), ByVal TaskService As TaskActions.clTaskActionsService) As Boolean
        ' Only the per-file Try catches copy errors, so one failure does not stop the list. An
        ' exception outside it is logged, and the function then ends without Return, which yields
        ' False, the Boolean default.
        Try
            For Each x As ePDMFile In listFile
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg004.Text", x.FullPath), False)
                Try
                    Dim comment As String = ""
                    Dim docProp As FieldConverter2 = Nothing

                    Dim lstConfig As List(Of String) = x.GetConfigurations

                    ' Each semicolon-separated entry of ListConfig is tested against the file's
                    ' configurations with CheckEgalityWithJoker. Find keeps the first
                    ' configuration matching that entry, and a later entry that also matches
                    ' overwrites ConfigName. For example, with ListConfig "A;B" and both entries
                    ' matching, ConfigName ends as the match for B.
                    If OptionStampPDF.Configuration.UsedConfiguration Then
                        Dim ConfigName As String = String.Empty
                        Dim ToConfig As String() = OptionStampPDF.Configuration.ListConfig.Split(";")

                        For Each sConfig In ToConfig
                            If lstConfig.Exists(Function(m) myPDMStandard.mcStrings.CheckEgalityWithJoker(m, sConfig)) Then
                                ConfigName = lstConfig.Find(Function(m) myPDMStandard.mcStrings.CheckEgalityWithJoker(m, sConfig))
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg005.Text", ConfigName))

                            End If
                        Next


                        ' With no match, the converter is built without a configuration name;
                        ' GetDocIFnotValueConfig is set in both cases.
                        If Not ConfigName = String.Empty Then
                            docProp = New FieldConverter2(x.File, x.ParentFolder, ConfigName)
                        Else
                            docProp = New FieldConverter2(x.File, x.ParentFolder)
                        End If
                        docProp.GetDocIFnotValueConfig = True
                    Else
                        docProp = New FieldConverter2(x.File, x.ParentFolder)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg005.Text", docProp.Configuration))
                    End If

                    'vérification des conditions
                    If TaskService.CheckConditionAction(x, docProp, ActionOptions, comment) Then
                        ' Reached only when CheckConditionAction accepts the file. A rejected file
                        ' skips the copy but still falls through to the OK status below, with
                        ' whatever comment the check wrote.
                        Dim FinallyfileToCopy As String = OptionStampPDF.Configuration.GetFinallyPath(docProp, myPDMStandard)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg003.Text", x.FullPath, FinallyfileToCopy))
                        comment = comment & myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg003.Text", x.FullPath, FinallyfileToCopy)
                        ' Called before either branch reads x.FullPath as the copy source.
                        myPDMStandard.mcPdm.GetCopyFileFromVault(edmvault, x.File, x.ParentFolder)

                        ' The target folder is ensured before the branch choice, so both branches
                        ' write into an existing directory.
                        myPDMStandard.mcPdm.CheckAndCreateFolder(System.IO.Path.GetDirectoryName(FinallyfileToCopy), edmvault)
                        ' The vault test is a case-insensitive substring match on the root path,
                        ' not a prefix check. With root C:\Vault, a target C:\Vault\Out\a.pdf goes
                        ' to CopyFileToVault and D:\Out\a.pdf goes to CopyFileOutOFVault.
                        If FinallyfileToCopy.ToLower.Contains(edmvault.RootFolderPath.ToLower) Then 'Dans le dossier racine du coffre Copie dans le coffre
                            ' On failure the file is marked KO, and Continue For skips the comment
                            ' append below, so the copy message built above is not stored on the
                            ' file.
                            If Not CopyFileToVault(FinallyfileToCopy, comment, x.FullPath) Then
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg007.Text"))
                                x.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.KO
                                Continue For
                            End If
                        Else 'Copie en dehors du coffre
                            If Not CopyFileOutOFVault(FinallyfileToCopy, comment, x) Then
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg007.Text"))
                                x.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.KO
                                Continue For
                            End If
                        End If

                    End If
                    ' OK is written both after a successful copy and after a failed condition
                    ' check.
                    x.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.OK
                    x.Comment &= "<BR>" & comment
                Catch ex As Exception
                    ' An exception in this file's steps marks only this file KO and stores the
                    ' exception message.
                    x.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.KO
                    x.Comment &= "<BR>" & ex.Message
                End Try
            Next
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in Work StampPDF")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function


    ''' <summary>
    ''' Actions executées par la tâche
    ''' </summary>
    ''' <returns>Sucess</returns>
    Public Function ProcessCopyFile(listFile As List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile)) As Boolean
        ' Same flow as the overload above without the condition check, so every file in the list
        ' goes through the copy.
        Try
            For Each x As ePDMFile In listFile
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg004.Text", x.FullPath))
                Try
                    Dim comment As String = ""
                    Dim docProp As FieldConverter2 = Nothing

                    Dim lstConfig As List(Of String) = x.GetConfigurations

                    If OptionStampPDF.Configuration.UsedConfiguration Then
                        Dim ConfigName As String = String.Empty
                        Dim ToConfig As String() = OptionStampPDF.Configuration.ListConfig.Split(";")

                        For Each sConfig In ToConfig
                            If lstConfig.Exists(Function(m) myPDMStandard.mcStrings.CheckEgalityWithJoker(m, sConfig)) Then
                                ConfigName = lstConfig.Find(Function(m) myPDMStandard.mcStrings.CheckEgalityWithJoker(m, sConfig))
                                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg005.Text", ConfigName))

                            End If
                        Next


                        If Not ConfigName = String.Empty Then
                            docProp = New FieldConverter2(x.File, x.ParentFolder, ConfigName)
                        Else
                            docProp = New FieldConverter2(x.File, x.ParentFolder)
                        End If
                        docProp.GetDocIFnotValueConfig = True
                    Else
                        docProp = New FieldConverter2(x.File, x.ParentFolder)
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg005.Text", docProp.Configuration))
                    End If

                    ' The target path comes from the settings applied to the file's properties, as
                    ' read through docProp.
                    Dim FinallyfileToCopy As String = OptionStampPDF.Configuration.GetFinallyPath(docProp, myPDMStandard)
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg003.Text", x.FullPath, FinallyfileToCopy))
                    comment = comment & myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg003.Text", x.FullPath, FinallyfileToCopy)
                    myPDMStandard.mcPdm.GetCopyFileFromVault(edmvault, x.File, x.ParentFolder)

                    myPDMStandard.mcPdm.CheckAndCreateFolder(System.IO.Path.GetDirectoryName(FinallyfileToCopy), edmvault)
                    If FinallyfileToCopy.ToLower.Contains(edmvault.RootFolderPath.ToLower) Then 'Dans le dossier racine du coffre Copie dans le coffre
                        If Not CopyFileToVault(FinallyfileToCopy, comment, x.FullPath) Then
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg007.Text"))
                            x.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.KO
                            Continue For
                        End If
                    Else 'Copie en dehors du coffre
                        If Not CopyFileOutOFVault(FinallyfileToCopy, comment, x) Then
                            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg007.Text"))
                            x.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.KO
                            Continue For
                        End If
                    End If

                    x.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.OK
                    x.Comment &= "<BR>" & comment
                Catch ex As Exception
                    x.Status = myPDMStandard2013.clPDM.StatusTaskPropertiesFiles.KO
                    x.Comment &= "<BR>" & ex.Message
                End Try
            Next
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in Work StampPDF")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' There are three outcomes. If the target exists and OverwriteCopy is set, the target is
    ''' deleted and overwritten. If the target is missing, the file is copied. If the target exists
    ''' without OverwriteCopy, nothing is copied but True is still returned with a note in comment.
    ''' False comes only from a failed delete or an exception.
    ''' </summary>
    Private Function CopyFileOutOFVault(ByVal fileToCopy As String, ByRef comment As String, ByVal f As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile) As Boolean
        Try
            If System.IO.File.Exists(fileToCopy) AndAlso OptionStampPDF.Configuration.OverwriteCopy Then
                ' Deleting through DeleteLocalFile first clears the attributes, so a read-only
                ' target does not block the copy.
                If Not DeleteLocalFile(fileToCopy, comment) Then Return False
                System.IO.File.Copy(f.FullPath, fileToCopy, True)
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg006.Text"))
            ElseIf Not System.IO.File.Exists(fileToCopy) Then
                System.IO.File.Copy(f.FullPath, fileToCopy, True)
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg006.Text"))
            Else
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg001.Text", fileToCopy))
                comment = comment & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg001.Text", fileToCopy)
            End If
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg007.Text"))
            comment = comment & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the path is absent or was deleted, and False when deletion threw; the
    ''' failure text goes to both the log and comment.
    ''' </summary>
    Private Function DeleteLocalFile(ByVal FinallyfileToCopy As String, ByRef comment As String)
        Dim activeEdmFile As System.IO.FileInfo
        Try
            If System.IO.File.Exists(FinallyfileToCopy) Then
                activeEdmFile = New System.IO.FileInfo(FinallyfileToCopy)
                ' Resetting attributes to Normal removes a read-only flag that would otherwise
                ' make Delete throw.
                activeEdmFile.Attributes = System.IO.FileAttributes.Normal
                activeEdmFile.Delete()
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg055.1") & FinallyfileToCopy & Environment.NewLine & ex.Message)
            comment = comment & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg055.1") & FinallyfileToCopy
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Adds FileToCopy to the vault under sFinalPath's folder and file name, then checks it in; an
    ''' existing vault file at that path is replaced only when OverwriteCopy is set.
    ''' </summary>
    Private Function CopyFileToVault(ByVal sFinalPath As String, ByRef comment As String, ByVal FileToCopy As String)
        Dim Title As String = "Checkin"
        ' When CheckinComment is Nothing, this translated title becomes the check-in comment in
        ' UnlockFile.
        If CheckinComment Is Nothing Then Title = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg043")

        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg038"))


        Dim file As EPDM.Interop.epdm.IEdmFile6
        Dim destiFolder As EPDM.Interop.epdm.IEdmFolder6 = Nothing
        Dim variableRef As Long

        ' GetFileFromPath fills destiFolder through its ByRef argument when the file is found; any
        ' exception is treated the same as not found.
        Try
            file = edmvault.GetFileFromPath(sFinalPath, destiFolder)
        Catch ex As Exception
            file = Nothing
        End Try

        ' When the file is not in the vault, a local file already at that path is removed before
        ' AddFile. If that removal fails, the copy stops with False.
        If file Is Nothing Then
            If Not DeleteLocalFile(sFinalPath, comment) Then Return False
            destiFolder = edmvault.GetFolderFromPath(System.IO.Path.GetDirectoryName(sFinalPath))
        End If

        If file IsNot Nothing AndAlso destiFolder IsNot Nothing Then 'Le file exist dans le coffre
            Try
                ' With OverwriteCopy, a locked file first has its lock undone, and the vault file
                ' is then deleted by ID so AddFile creates a fresh one. Without OverwriteCopy the
                ' existing file is kept and True is returned with a note.
                If OptionStampPDF.Configuration.OverwriteCopy Then
                    Dim docID As Long = file.ID
                    If file.IsLocked Then
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039-1"))
                        file.UndoLockFile(0, True)
                    End If
                    ' The ID is read before the reference is dropped, since DeleteFile needs only
                    ' the ID.
                    file = Nothing
                    destiFolder.DeleteFile(0, docID, True)
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039"))
                Else
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg001.Text", FileToCopy))
                    comment = comment & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg001.Text", FileToCopy)
                    Return True
                End If
            Catch ex As Exception
                ' An error while replacing is only recorded; execution still continues to AddFile.
                comment = comment & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg039") & ": " & ex.Message)
            End Try

        ElseIf destiFolder Is Nothing Then
            ' The file was found but no folder came back, so the folder is looked up from the
            ' target directory.
            destiFolder = edmvault.GetFolderFromPath(System.IO.Path.GetDirectoryName(sFinalPath))
        End If
        Try
            ' AddFile copies the local FileToCopy under the target file name and returns the new
            ' file's ID, which GetObject turns into a file object for the check-in.
            variableRef = destiFolder.AddFile(0, FileToCopy, System.IO.Path.GetFileName(sFinalPath))

            Dim fileR As EPDM.Interop.epdm.IEdmFile6 = edmvault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, variableRef)
            ' UnlockFile checks the file in with CheckinComment, or with Title when CheckinComment
            ' is Nothing.
            fileR.UnlockFile(0, If(CheckinComment, Title), 172)
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg006.Text"))
            Return True
        Catch ex As Exception
            ' An error during the add or the check-in returns False; destiFolder is read here only
            ' for the log message.
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg002.Text") & destiFolder.LocalPath & vbNewLine & ex.Message)
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg007.Text"))
            Return False
        End Try
    End Function
End Class
End Namespace
