' Rebuilds SOLIDWORKS documents kept in a PDM vault and checks them back in. WorkRebuild serves
' the interactive path and writes an HTML report. WorkRebuildTaskActions serves the task path and
' records results in each file's status and comment. Both entry points create myPDMSW, start
' SOLIDWORKS through InitSW, run SortAndUpdate and then call releaseSW, which restores the
' registry values InitSW changed and ends the SOLIDWORKS process. SortAndUpdate fetches local
' copies, sorts the files by type and dependency count, checks them out, rebuilds and saves each
' one in UpdateDocument, and checks them in. IsTaskAction, the shared report groups and the
' SOLIDWORKS session connect these steps. AddFileToRebuild and ShowAndModifyList are dialogs that
' let a user choose files, from where-used trees or from a list view.
Imports myPDMSWManager.myPDMSolidWorks
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMReport
Imports Microsoft.Win32
Imports myPDMStandard2013
Imports System.IO
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst


Namespace PDMRebuild
''' <summary>
''' Instances keep per-run state in fields: the SOLIDWORKS wrapper, the process, the report groups
''' and the saved registry values. A second run on the same instance overwrites all of them, so runs
''' must not overlap.
''' </summary>
Class ClPDMrebuild

    ''' <summary>
    ''' Shared helper object for logging, translation, PDM, registry and I/O calls. Almost every
    ''' method uses it, so it must be set before any call, and Dispose clears it.
    ''' </summary>
    Private myPDMStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Pairs the local path of a file with its task entry. AddInList sets nbDependences only for
    ''' parts and assemblies, so drawings and other types keep 0.
    ''' </summary>
    Public Class DocInfo
        Public Property PathName As String
        Public Property nbDependences As Integer
        Public Property InfoFile As TaskConfigData.EPMRebuildFileList
    End Class

    Private blForceOpenSwapp As Boolean

    Private mbsComment As String
    ''' <summary>
    ''' Vault connection given to the constructor. It is later cast to IEdmUserMgr5 and IEdmVault11,
    ''' so the object passed in must implement both interfaces.
    ''' </summary>
    Private edmvault As IEdmVault5
    ''' <summary>
    ''' Created by WorkRebuild. CheckInDocumentAndReport adds each saved file here in interactive
    ''' mode.
    ''' </summary>
    Dim GroupReportOk As MyReportGroup
    ''' <summary>
    ''' Created by WorkRebuild. It collects missing local copies, open, save and check-in failures,
    ''' and files that were not checked out.
    ''' </summary>
    Dim GroupReportError As MyReportGroup
    ''' <summary>
    ''' Created at the start of each entry point and closed in its Finally block. InitSW, AddInList
    ''' and UpdateDocument need it, so they only work during a run.
    ''' </summary>
    Dim myPDMSW As myPDMSWManager.myPDMSolidWorks.SolidWorks
    ''' <summary>
    ''' GetSolidWorks3 fills this ByRef in InitSW. KillSolidWorksProcess ends it later, even when
    ''' ExitApp has already been called.
    ''' </summary>
    Private oProcessSW As Process
    ''' <summary>
    ''' Stays Unknow until the configured version string converts to an integer. It is passed to
    ''' GetSolidWorks3 so that the matching SOLIDWORKS version is launched.
    ''' </summary>
    Private oversionSW As myPDMSWManager.myPDMSolidWorks.Application.e_swVersion = myPDMSWManager.myPDMSolidWorks.Application.e_swVersion.Unknow
    ''' <summary>
    ''' General settings: the rebuild mode, ReplaceVersion, the ignored states and the SOLIDWORKS
    ''' version. The constructor and both entry points read this object without a null check.
    ''' </summary>
    Dim rtcmTaskConfigMngGeneral As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    ''' <summary>
    ''' Task settings, read only for workflow transitions in interactive mode. The constructor
    ''' accepts Nothing here.
    ''' </summary>
    Dim rtcmTaskConfigMngTask As myPDMtools_SaveLoadOptions(Of TaskConfigData)
    Private _IsTaskAction As Boolean

    ''' <summary>
    ''' When True (task mode), SortAndUpdate does not check out the main files and UpdateDocument
    ''' skips the excluded-state test. CheckInDocumentAndReport does not unlock, and results go to
    ''' LibFile.Status and Comment instead of the report groups.
    ''' </summary>
    Public Property IsTaskAction As Boolean
        Get
            Return _IsTaskAction
        End Get
        Set(value As Boolean)
            _IsTaskAction = value
        End Set
    End Property

    ''' <summary>
    ''' InitSW saves the user's PDM ModifyWarning and ReadOnlyWarning values here before setting
    ''' them to 0, and releaseSW writes them back. If the registry key did not exist, these fields
    ''' keep 0, so 0 is what gets restored.
    ''' </summary>
    Private infoKeyOptionModifyWarning As Integer
    Private infoKeyOptionReadOnlyWarning As Integer

    ''' <summary>
    ''' When Options is Nothing, a new rebuild configuration is built from the general settings'
    ''' ExtractDependencies and TypeRebuild values. _rtcmTaskConfigMngGeneral must therefore never
    ''' be Nothing.
    ''' </summary>
    Public Sub New(ByVal _edmvault As EdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, _rtcmTaskConfigMngGeneral As myPDMtools_SaveLoadOptions(Of TaskConfigData), Optional _rtcmTaskConfigMngTask As myPDMtools_SaveLoadOptions(Of TaskConfigData) = Nothing, Optional Options As PDMRebuildConfigurationManagement(Of PDMRebuildConfigData) = Nothing)
        Try
            If Options Is Nothing Then
                Options = New PDMRebuildConfigurationManagement(Of PDMRebuildConfigData)()
                Options.Configuration.ExtractDependencies = _rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_ExtractDependencies
                Options.Configuration.TypeRebuild = _rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_TypeRebuild
            End If
            ' _OptionsRebuild sets the rebuild mode in UpdateDocument, the dependency check-out in
            ' SortAndUpdate, and the extension filter in WorkRebuildTaskActions.
            _OptionsRebuild = Options
            Me.myPDMStandard = _myPDMStandard
            Me.rtcmTaskConfigMngGeneral = _rtcmTaskConfigMngGeneral
            Me.rtcmTaskConfigMngTask = _rtcmTaskConfigMngTask
            edmvault = _edmvault
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in New", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Only drops the references. SOLIDWORKS is not closed here, and any method that logs through
    ''' myPDMStandard afterwards will fail.
    ''' </summary>
    Public Sub Dispose()
        Try
            myPDMStandard = Nothing
            edmvault = Nothing
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in Dispose", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private _OptionsRebuild As PDMRebuildConfigurationManagement(Of PDMRebuildConfigData)
    Private pswapp As SolidWorks.Interop.sldworks.SldWorks

    ''' <summary>
    ''' Each read checks the live COM object by reading Visible. If pswapp is Nothing, reading it
    ''' throws a NullReferenceException. If the SOLIDWORKS process has died, the call fails. Either
    ''' way the getter restores the registry, kills the tracked process and starts a new session, so
    ''' any read may relaunch SOLIDWORKS.
    ''' </summary>
    Public Property G_swapp As SolidWorks.Interop.sldworks.SldWorks
        Get
            Try
                Dim blVisible As Boolean = pswapp.Visible
            Catch ex As Exception
                ' Passing Nothing skips ExitApp, because the old object can no longer answer, but
                ' still restores the registry values and kills the tracked process.
                releaseSW(Nothing)
                pswapp = InitSW()
            End Try
            Return pswapp
        End Get
        Set(value As SolidWorks.Interop.sldworks.SldWorks)
            pswapp = value
        End Set
    End Property

    ''' <summary>
    ''' Interactive entry point. It returns the files that failed, or Nothing when an exception
    ''' escapes, since the Catch path sets no return value. The elapsed time covers SOLIDWORKS
    ''' startup, the whole rebuild and the shutdown.
    ''' </summary>
    Public Function WorkRebuild(ByVal listFile As List(Of TaskConfigData.EPMRebuildFileList), ByVal mlParentWnd As Integer, ByRef InfoLog As String, ByVal stComment As String, ByVal stPathReport As String, Optional ByRef stReportString As String = "") As List(Of TaskConfigData.EPMRebuildFileList)
        Dim lstErrFile As New List(Of TaskConfigData.EPMRebuildFileList)()
        Dim MaxTime As DateTime = DateTime.Now
        myPDMSW = New myPDMSWManager.myPDMSolidWorks.SolidWorks("FARO2014", Nothing, "")
        Try
            ' If no general version is set, the PDMRebuild-specific version is used instead. A
            ' value that CInt cannot convert, such as "abc", throws; the exception is ignored and
            ' oversionSW keeps its previous value.
            If String.IsNullOrEmpty(rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed) Then
                rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed = rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_VersionSWUsed
            End If
            If Not String.IsNullOrEmpty(rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed) Then
                Try
                    oversionSW = CInt(rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed)
                Catch ex As Exception

                End Try
            End If
            ' The time part uses dots instead of colons because Windows file names cannot contain
            ' colons. The result reads like "<machine> - PDMRebuild <date> HH.mm.ss.html".
            Dim stNameReport As String = My.Computer.Name & " - PDMRebuild" & " " & Format(DateTime.Now, "yyyy-MM-dd HH.mm.ss") & ".html"
            Dim oReport As New MyReport("FARO2014", "PDMRebuild", Nothing, "", -1)

            oReport.blIsTask = True

            ' The groups are created before any file is processed because SortAndUpdate and the
            ' methods it calls add items to them.
            GroupReportOk = oReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg001"))
            GroupReportError = oReport.AddGroup(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg002"))

            ' SOLIDWORKS must be running before SortAndUpdate, because AddInList reads
            ' dependencies through G_swapp and UpdateDocument opens documents in it.
            G_swapp = InitSW()

            SortAndUpdate(listFile, lstErrFile, stComment)

            releaseSW(G_swapp)

            ' TimeSpan.Hours runs from 0 to 23, so a run of a day or more loses its day part. For
            ' example, 3725 seconds formats as 01:02:05.
            Dim ts2 As TimeSpan = DateTime.Now - MaxTime

            Dim item As MyReportGeneral = oReport.AddGroupGeneral()
            item.addItem(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg003"), ts2.Hours.ToString("d2") & ":" & ts2.Minutes.ToString("d2") & ":" & ts2.Seconds.ToString("d2"), "")
            ' Counts every file passed in, including those that later failed or were skipped.
            item.addItem(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg004"), listFile.Count.ToString, "")

            myPDMStandard.mcIO.CreateFolder(stPathReport)
            Dim PathReport As String
            Try
                ' An empty report folder gives an empty report path. If Path.Combine throws on
                ' invalid characters, the path is also left empty.
                If stPathReport <> "" Then
                    PathReport = IO.Path.Combine(stPathReport, stNameReport)
                Else
                    PathReport = ""
                End If
            Catch ex As Exception
                PathReport = ""
            End Try
            oReport.CreateReport(PathReport, Nothing, stReportString, DateTime.MinValue)
            Return lstErrFile
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in WorkRebuild", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

        Finally
            ' Runs on both the return path and the exception path, so the wrapper is always closed
            ' and cleared before the function exits.
            myPDMSW.Close()
            myPDMSW = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Works in three steps. First it suppresses the PDM modify and read-only prompts. Then it
    ''' renames a subkey under Software, starts SOLIDWORKS and waits. Finally it renames the subkey
    ''' back. It returns Nothing only when the rename back fails; G_swapp then holds Nothing and its
    ''' next read triggers a restart.
    ''' </summary>
    Private Function InitSW() As SldWorks

        Dim swAppToturn As SldWorks
        Dim oRegKey As RegistryKey = Nothing
        Dim lKey As String

        lKey = "Software\Solidworks\Applications\PDMWorks Enterprise\PDMSW\Options"
        Try
            ' The key is opened writable so the old values can be read and overwritten in one
            ' pass. A missing value reads as 1. Writing 0 keeps PDM prompts from blocking
            ' unattended saves.
            oRegKey = Registry.CurrentUser.OpenSubKey(lKey, True)
            If oRegKey IsNot Nothing Then
                infoKeyOptionModifyWarning = CInt(oRegKey.GetValue("ModifyWarning", 1))
                infoKeyOptionReadOnlyWarning = CInt(oRegKey.GetValue("ReadOnlyWarning", 1))
                oRegKey.SetValue("ModifyWarning", 0)
                oRegKey.SetValue("ReadOnlyWarning", 0)
            Else
                ' When the key is missing it is created with both values at 0. The saved fields
                ' are not touched, so releaseSW later writes back whatever they hold.
                oRegKey = Registry.CurrentUser.CreateSubKey(lKey)
                oRegKey.SetValue("ModifyWarning", 0)
                oRegKey.SetValue("ReadOnlyWarning", 0)
            End If
        Catch ex As Exception

        Finally
            If oRegKey IsNot Nothing Then oRegKey.Close()
        End Try

        Try
            lKey = "Software\Sysaza"
            ' Software\Sysaza is renamed to Sysaza-PDM only while SOLIDWORKS starts and is
            ' renamed back after the wait. The two renames must stay paired around GetSolidWorks3.
            oRegKey = Registry.CurrentUser.OpenSubKey(lKey, False)
            ' The subkey is opened read-only only to test that it exists, then closed. The parent
            ' Software key is opened writable because renaming a child needs write access to its
            ' parent.
            If oRegKey IsNot Nothing Then
                oRegKey.Close()
                Dim oSoftwareKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                myPDMStandard.mcRegister.RenameSubKey(oSoftwareKey, "Sysaza", "Sysaza-PDM")
                oSoftwareKey.Close()
            End If
        Catch ex As Exception

        End Try

        ' The process started here is returned ByRef into oProcessSW, so KillSolidWorksProcess can
        ' end it even if the COM object stops responding.
        swAppToturn = Me.myPDMSW.mcSolidWorks.GetSolidWorks3(CType(-1, myPDMSWManager.myPDMSolidWorks.Application.e_swVersion), swDocTemplateTypes_e.swDocTemplateTypeInContext, False, False, True, Nothing, True, oProcessSW, oversionSW)


        myPDMStandard.mcStandard.Wait(2)

        Try
            lKey = "Software\Sysaza-PDM"
            oRegKey = Registry.CurrentUser.OpenSubKey(lKey, False)
            If oRegKey IsNot Nothing Then
                oRegKey.Close()
                Dim oSoftwareKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                myPDMStandard.mcRegister.RenameSubKey(oSoftwareKey, "Sysaza-PDM", "Sysaza")
                oSoftwareKey.Close()
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in InitSW", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

        Return swAppToturn

    End Function

    ''' <summary>
    ''' swApp is untyped, so ExitApp is a late-bound call. The saved warning values are written back
    ''' only if the options key exists, and the tracked process is killed in every case.
    ''' </summary>
    Private Sub releaseSW(swApp)

        Dim oRegKey As RegistryKey = Nothing
        Dim lKey As String

        lKey = "Software\Solidworks\Applications\PDMWorks Enterprise\PDMSW\Options"
        Try
            oRegKey = Registry.CurrentUser.OpenSubKey(lKey, True)
            If oRegKey IsNot Nothing Then
                oRegKey.SetValue("ModifyWarning", infoKeyOptionModifyWarning)
                oRegKey.SetValue("ReadOnlyWarning", infoKeyOptionReadOnlyWarning)
            End If
        Catch ex As Exception

        Finally
            If oRegKey IsNot Nothing Then oRegKey.Close()
        End Try

        If swApp IsNot Nothing Then
            Try
                swApp.ExitApp()
                swApp = Nothing
            Catch ex As Exception
            End Try
        End If
        ' Runs even after a successful ExitApp, so a process that did not exit on its own is still
        ' ended.
        KillSolidWorksProcess()

    End Sub

    ''' <summary>
    ''' Processing order: parts, then assemblies with no assembly children, then assemblies that
    ''' contain assemblies, then drawings. Within each group, files with fewer dependencies come
    ''' first. All rebuilds finish before the first check-in starts. A file of any other type is
    ''' never opened; it only gets a comment. An exception anywhere stops the remaining steps, and
    ''' files already checked out stay checked out.
    ''' </summary>
    Public Sub SortAndUpdate(ByVal listFile As List(Of TaskConfigData.EPMRebuildFileList), ByRef listErrorFile As List(Of TaskConfigData.EPMRebuildFileList), ByVal stComment As String)
        Try
            Dim sPathName As String = ""
            Dim lstPart As New List(Of DocInfo)()
            Dim lstSubASM As New List(Of DocInfo)()
            Dim lstASM As New List(Of DocInfo)()
            Dim lstDRW As New List(Of DocInfo)()
            Dim lstelse As New List(Of DocInfo)()
            ' The logged-in user is used for check-outs, and their name goes into the
            ' not-checked-out messages.
            Dim user As IEdmUser5 = CType(edmvault, IEdmUserMgr5).GetLoggedInUser()
            For Each InfoFile As TaskConfigData.EPMRebuildFileList In listFile

                Dim iParentFolderID As Integer = InfoFile.ParentFolderID
                Dim edmFile As IEdmFile5
                ' A task entry may already carry its PDM file object. Otherwise one is built from
                ' the stored file and folder IDs. If that lookup fails, the file is skipped
                ' without any error entry or report line.
                If InfoFile.LibFile IsNot Nothing Then
                    edmFile = InfoFile.LibFile.File
                Else
                    Try
                        edmFile = CType(edmvault.GetObject(EdmObjectType.EdmObject_File, InfoFile.EpdmFileID), IEdmFile5)
                        Dim edmFolder As IEdmFolder5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_Folder, InfoFile.ParentFolderID), IEdmFolder5)
                        InfoFile.LibFile = New ePDMFile(CType(edmvault, IEdmVault11), CType(edmFile, IEdmFile6), edmFolder)
                    Catch ex As Exception
                        Continue For
                    End Try


                End If


                Try
                    ' The path is reset on every pass so that a failing GetLocalPath leaves an
                    ' empty path, which fails the Exists test below instead of reusing the
                    ' previous file's path.
                    sPathName = ""
                    sPathName = edmFile.GetLocalPath(iParentFolderID)
                    ' A local copy is fetched unless the file is locked on this machine. The
                    ' comparison groups as (LockedOnComputer = name) = False, so a lock held on
                    ' another computer still gets a fresh copy. A lock held here keeps the working
                    ' copy and sets IsLocked, which later makes CheckInDocumentAndReport skip the
                    ' unlock.
                    If edmFile.IsLocked = False Then
                        edmFile.GetFileCopy(0, Nothing, Nothing, 1, "")
                    Else
                        If edmFile.LockedOnComputer = My.Computer.Name = False Then
                            edmFile.GetFileCopy(0, Nothing, Nothing, 1, "")
                        Else
                            InfoFile.IsLocked = True
                        End If
                    End If
                Catch ex As Exception
                End Try
                ' A file with no local copy goes straight to the error list with the error status,
                ' and never reaches SOLIDWORKS or the check-out.
                If System.IO.File.Exists(sPathName) = True Then
                    Dim oDocInfo As New DocInfo()
                    oDocInfo.PathName = sPathName
                    oDocInfo.InfoFile = InfoFile
                    AddInList(oDocInfo, lstPart, lstSubASM, lstASM, lstDRW, lstelse)
                Else
                    listErrorFile.Add(InfoFile)
                    InfoFile.LibFile.Comment = myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg036")
                    InfoFile.LibFile.Status = clPDM.StatusTaskPropertiesFiles.TPF_ActionError
                    GroupReportError.AddItem(sPathName, myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg014"), myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg036"), 0, 0)
                End If


            Next

            ' Sorting is ascending by nbDependences: a part with 2 dependency entries is processed
            ' before one with 6. Drawings all count 0, so their order is set by reversing the
            ' input order instead.
            lstPart.Sort(AddressOf CompareDependencies)
            lstSubASM.Sort(AddressOf CompareDependencies)
            lstASM.Sort(AddressOf CompareDependencies)
            lstDRW.Reverse()

            ' The check-out list follows the same group order as the rebuild.
            Dim lsCheckOutList As New List(Of ePDMFile)

            AddFiletoList(lsCheckOutList, lstPart)
            AddFiletoList(lsCheckOutList, lstSubASM)
            AddFiletoList(lsCheckOutList, lstASM)
            AddFiletoList(lsCheckOutList, lstDRW)
            AddFiletoList(lsCheckOutList, lstelse)


            Dim lsCheckOutListd As New List(Of ePDMFile)()
            ' A second list is built from the dependencies of the main files, and both lists get
            ' their versions before any check-out.
            lsCheckOutListd = myPDMStandard.mcPdm.AddDependenciesToList(lsCheckOutList, edmvault, True)
            myPDMStandard.mcPdm.GetVersion(lsCheckOutList, edmvault)
            myPDMStandard.mcPdm.GetVersion(lsCheckOutListd, edmvault)
            ' In task mode the main files are not checked out here. UpdateDocument fails any file
            ' that is not locked, so the caller must check them out beforehand.
            If Not IsTaskAction Then
                myPDMStandard.mcPdm.CheckOutFiles(lsCheckOutList, user, False)
            End If
            If _OptionsRebuild.Configuration.ExtractDependencies Then
                myPDMStandard.mcPdm.CheckOutFiles(lsCheckOutListd, user, False)
            End If

            ' Files of other types only get this note. They are not rebuilt or checked in by the
            ' loops below.
            For Each itemDocInfo As DocInfo In lstelse
                itemDocInfo.InfoFile.LibFile.Comment &= "PDMRebuild: <BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg042") & "<BR>"
            Next

            ' Every file is saved before any check-in, so a check-in never happens while files
            ' that reference it are still to be rebuilt.
            UpdateListDocument(lstPart, stComment, listErrorFile, user)
            UpdateListDocument(lstSubASM, stComment, listErrorFile, user)
            UpdateListDocument(lstASM, stComment, listErrorFile, user)
            UpdateListDocument(lstDRW, stComment, listErrorFile, user)


            CheckInDocumentList(lstPart, stComment, listErrorFile)
            CheckInDocumentList(lstSubASM, stComment, listErrorFile)
            CheckInDocumentList(lstASM, stComment, listErrorFile)
            CheckInDocumentList(lstDRW, stComment, listErrorFile)

            ' The same unlock flag value is built in CheckInDocumentAndReport. The ReplaceVersion
            ' setting adds 64 to the base value of 40.
            Dim UpdateVSW As EdmUnlockFlag = CType(40, EdmUnlockFlag)
            If rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_ReplaceVersion Then
                UpdateVSW = CType(UpdateVSW + 64, EdmUnlockFlag)
            End If
            ' Only dependency files whose StartFileIsCheckOut is not True are checked in. Those
            ' flagged True stay checked out.
            myPDMStandard.mcPdm.CheckInFiles(lsCheckOutListd.FindAll(Function(m As ePDMFile) m.StartFileIsCheckOut <> True), UpdateVSW, stComment)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in SortAndUpdate", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the PDM file object of each entry, keeping the list order, which sets the check-out
    ''' order.
    ''' </summary>
    Private Function AddFiletoList(ByVal lsToAdd As List(Of ePDMFile), ByVal listToAss As List(Of DocInfo)) As Boolean
        Try
            For Each itemDocInfo As DocInfo In listToAss
                lsToAdd.Add(itemDocInfo.InfoFile.LibFile)
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AddFiletoList", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Rebuild pass for one group. Each file gets a first attempt with blFirst True, which adds no
    ''' error report item. If that fails for a reason other than PDM, a second attempt follows. In
    ''' interactive mode, when per-file workflows are enabled, each file is then moved to the
    ''' success or failure state set in the task configuration.
    ''' </summary>
    Private Sub UpdateListDocument(ByVal ListDoc As List(Of DocInfo), _
          ByVal stComment As String, ByRef listErrorFile As List(Of TaskConfigData.EPMRebuildFileList), ByVal user As IEdmUser5)
        Try
            For Each itemDocInfo As DocInfo In ListDoc
                Try
                    Dim InfoFile As TaskConfigData.EPMRebuildFileList = itemDocInfo.InfoFile
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg005") & InfoFile.name, False)
                    Dim blErrorPDM As Boolean = False
                    ' A first failure that succeeds on the retry leaves no error entry, because
                    ' the first attempt only logs.
                    If Not UpdateDocument(myPDMSW, InfoFile, 0, stComment, True, blErrorPDM, user.Name) Then
                        If blErrorPDM = False Then
                            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg006") & InfoFile.name, False)
                            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg007"), False)
                        End If
                        Dim bForceUpdate As Boolean
                        ' blErrorPDM means the file was not checked out. A retry would fail the
                        ' same way, so it is skipped and the file counts as failed.
                        If blErrorPDM = True Then
                            bForceUpdate = False
                        Else
                            ' The retry passes blFirst False, so its failures are written to the
                            ' error report group. Its PDM flag is a literal and is not read back.
                            bForceUpdate = UpdateDocument(myPDMSW, InfoFile, 0, stComment, False, False, user.Name)
                        End If
                        ' In task mode failures are not added to listErrorFile here;
                        ' UpdateDocument records them in the file's status and comment.
                        If Not IsTaskAction Then
                            If bForceUpdate = False Then
                                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg008") & InfoFile.name, False)
                                listErrorFile.Add(InfoFile)
                                If rtcmTaskConfigMngTask.Configuration.Task_UseWorkFlows AndAlso rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsGlobalResult = False Then
                                    Dim edmFile As IEdmFile5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_File, InfoFile.EpdmFileID), IEdmFile5)
                                    Dim edmFolder As IEdmFolder5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_Folder, InfoFile.ParentFolderID), IEdmFolder5)
                                    myPDMStandard.mcPdm.ChangeState(rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsStatesEchec, rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsTransitionCommentEchec, edmFile, edmFolder)
                                End If
                            Else
                                If rtcmTaskConfigMngTask.Configuration.Task_UseWorkFlows AndAlso rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsGlobalResult = False Then
                                    Dim edmFile As IEdmFile5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_File, InfoFile.EpdmFileID), IEdmFile5)
                                    Dim edmFolder As IEdmFolder5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_Folder, InfoFile.ParentFolderID), IEdmFolder5)
                                    myPDMStandard.mcPdm.ChangeState(rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsTransitionCommentSucces, edmFile, edmFolder)
                                End If
                            End If
                        End If
                    Else
                        ' UpdateDocument returns True for a file in an excluded state without
                        ' opening it, so such a file also takes this success transition.
                        If Not IsTaskAction AndAlso rtcmTaskConfigMngTask.Configuration.Task_UseWorkFlows AndAlso rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsGlobalResult = False Then
                            Dim edmFile As IEdmFile5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_File, InfoFile.EpdmFileID), IEdmFile5)
                            Dim edmFolder As IEdmFolder5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_Folder, InfoFile.ParentFolderID), IEdmFolder5)
                            myPDMStandard.mcPdm.ChangeState(rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsTransitionCommentSucces, edmFile, edmFolder)
                        End If
                    End If
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog("Error in addInList", False)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                End Try

            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in UpdateListDocument", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Check-in pass for one group, run after every group has been rebuilt. It applies the same
    ''' workflow transitions as UpdateListDocument, based on the check-in result. Errors are caught
    ''' per file, so one failure does not stop the rest of the list.
    ''' </summary>
    Private Sub CheckInDocumentList(ByVal ListDoc As List(Of DocInfo), _
          ByVal stComment As String, ByRef listErrorFile As List(Of TaskConfigData.EPMRebuildFileList))
        Try
            For Each itemDocInfo As DocInfo In ListDoc
                Try
                    Dim InfoFile As TaskConfigData.EPMRebuildFileList = itemDocInfo.InfoFile
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg005-1") & InfoFile.name, False)

                    Dim blErrorPDM As Boolean = False
                    Dim bForceUpdate As Boolean = CheckInDocumentAndReport(InfoFile, 0, stComment, blErrorPDM)

                    If Not IsTaskAction Then
                        If bForceUpdate = False Then
                            myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg008") & InfoFile.name, False)
                            listErrorFile.Add(InfoFile)
                            If rtcmTaskConfigMngTask.Configuration.Task_UseWorkFlows AndAlso rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsGlobalResult = False Then
                                Dim edmFile As IEdmFile5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_File, InfoFile.EpdmFileID), IEdmFile5)
                                Dim edmFolder As IEdmFolder5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_Folder, InfoFile.ParentFolderID), IEdmFolder5)
                                myPDMStandard.mcPdm.ChangeState(rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsStatesEchec, rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsTransitionCommentEchec, edmFile, edmFolder)
                            End If
                        Else
                            If rtcmTaskConfigMngTask.Configuration.Task_UseWorkFlows AndAlso rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsGlobalResult = False Then
                                Dim edmFile As IEdmFile5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_File, InfoFile.EpdmFileID), IEdmFile5)
                                Dim edmFolder As IEdmFolder5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_Folder, InfoFile.ParentFolderID), IEdmFolder5)
                                myPDMStandard.mcPdm.ChangeState(rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsStatesSucces, rtcmTaskConfigMngTask.Configuration.Task_WorkFlowsTransitionCommentSucces, edmFile, edmFolder)
                            End If
                        End If
                    End If


                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog("Error in addInList", False)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                End Try

            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in UpdateListDocument", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' The return value depends only on InfoFile.ResultSave, which UpdateDocument sets, unless the
    ''' unlock fails. In interactive mode the file is unlocked first, unless it was already locked
    ''' on this machine before the run. An unlock failure sets blErrorPDM, undoes the check-out and
    ''' returns False.
    ''' </summary>
    Public Function CheckInDocumentAndReport(ByVal InfoFile As TaskConfigData.EPMRebuildFileList, ByVal mlParentWnd As Integer, ByVal stComment As String, ByRef blErrorPDM As Boolean) As Boolean

        If Not IsTaskAction Then
            If Not InfoFile.IsLocked Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg023"), False)
                Try
                    Dim UpdateVSW As EdmUnlockFlag = CType(40, EdmUnlockFlag)
                    If rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_ReplaceVersion Then
                        UpdateVSW = CType(UpdateVSW + 64, EdmUnlockFlag)
                    End If
                    ' The comment becomes the check-in comment, and the flag decides whether the
                    ' version is replaced.
                    InfoFile.LibFile.File.UnlockFile(mlParentWnd, stComment, CInt(UpdateVSW))
                Catch ex As Exception
                    blErrorPDM = True
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg024") & InfoFile.LibFile.File.Name, False)
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg040"), False)
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), False)
                    GroupReportError.AddItem(InfoFile.LibFile.FullPath, myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg014"), myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg024") & InfoFile.LibFile.File.Name & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg040") & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), 0, 0)
                    Try
                        ' Undoing the lock stops the file staying checked out after a failed
                        ' check-in. A failure here is ignored because the error has already been
                        ' reported.
                        InfoFile.LibFile.File.UndoLockFile(mlParentWnd, True)
                    Catch ex2 As Exception

                    End Try
                    Return False
                End Try
                ' Refreshes the file object so its state reflects the check-in before any later
                ' use.
                InfoFile.LibFile.File.Refresh()
            End If
            ' Files flagged IsOpenInSOLIDWORKS are reopened in the current session after check-in.
            If InfoFile.IsOpenInSOLIDWORKS = True Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg025"), False)
                myPDMSW.mcSolidWorks.OpenDocument2(G_swapp, InfoFile.LibFile.FullPath, "", Nothing, True, False, False, "", True, False, False, False, "", False, False, Nothing, False, "en", True)
            End If
        End If

        ' In task mode no report groups are used; the status and an HTML-formatted comment are
        ' written to LibFile instead.
        If InfoFile.ResultSave Then
            If Not IsTaskAction Then
                GroupReportOk.AddItem(InfoFile.LibFile.FullPath, myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg026"), myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg027") & InfoFile.InfoErrorWarn, 0, 0)
            Else
                If InfoFile.LibFile IsNot Nothing Then
                    InfoFile.LibFile.Status = clPDM.StatusTaskPropertiesFiles.TPF_ActionOK
                    InfoFile.LibFile.Comment &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg027") & InfoFile.InfoErrorWarn & "<BR>"
                End If

            End If
            Return True
        Else
            If Not IsTaskAction Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), False)
                GroupReportError.AddItem(InfoFile.LibFile.FullPath, myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg017"), myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg028") & "<BR>" & InfoFile.InfoErrorWarn & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), 0, 0)
            Else

                If InfoFile.LibFile IsNot Nothing Then
                    InfoFile.LibFile.Status = clPDM.StatusTaskPropertiesFiles.TPF_ActionError
                    InfoFile.LibFile.Comment &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg028") & "<BR>" & InfoFile.InfoErrorWarn & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041") & "<BR>"
                End If
            End If
            Return False
        End If

    End Function

    ''' <summary>
    ''' Kill comes first so a stuck process cannot block. Errors from Kill or CloseMainWindow are
    ''' ignored, and Close releases the Process handle. The field is not cleared, so later calls try
    ''' again and fail silently.
    ''' </summary>
    Private Sub KillSolidWorksProcess()
        Try
            If oProcessSW IsNot Nothing Then
                Try
                    oProcessSW.Kill()
                    oProcessSW.CloseMainWindow()
                Catch ex As Exception
                End Try
                oProcessSW.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Orders entries by dependency count, ascending: counts 3 and 7 return a negative value, so 3
    ''' comes first. Any exception makes the two entries compare equal.
    ''' </summary>
    Private Shared Function CompareDependencies(x As DocInfo, y As DocInfo) As Integer
        Try
            Dim Ax As Single = x.nbDependences
            Dim Ay As Single = y.nbDependences
            If IsNumeric(Ax) AndAlso IsNumeric(Ay) Then
                Return Ax.CompareTo(Ay)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Chooses a group from the document type, which is derived from the file name.
    ''' GetDocumentDependencies2 returns name and path pairs, so nbDependences is twice the number
    ''' of references: an assembly with 2 references gets 4. If the call fails, the count is 0.
    ''' </summary>
    Private Sub AddInList(ByVal stFile As DocInfo, ByRef lstPart As List(Of DocInfo), ByRef lstSubASM As List(Of DocInfo), ByRef lstASM As List(Of DocInfo), ByRef lstDRW As List(Of DocInfo), ByRef lstelse As List(Of DocInfo))
        Try
            Dim Type As SolidWorks.Interop.swconst.swDocumentTypes_e = myPDMSW.mcModeldoc.GetTypeDocByName(stFile.PathName)

            Select Case Type
                Case SolidWorks.Interop.swconst.swDocumentTypes_e.swDocPART
                    Dim sFileRef() As String = Nothing
                    Try
                        sFileRef = G_swapp.GetDocumentDependencies2(stFile.PathName, True, True, False)
                    Catch ex As Exception
                        myPDMStandard.myCAD_WriteInLog("GetDocumentDependencies2 error in file : " & stFile.PathName, False)
                    End Try
                    If sFileRef Is Nothing Then
                        stFile.nbDependences = 0
                        lstPart.Add(stFile)
                    Else
                        stFile.nbDependences = sFileRef.Length
                        lstPart.Add(stFile)
                    End If
                Case SolidWorks.Interop.swconst.swDocumentTypes_e.swDocASSEMBLY

                    Dim sFileRef() As String = Nothing
                    Try
                        sFileRef = G_swapp.GetDocumentDependencies2(stFile.PathName, True, True, False)
                    Catch ex As Exception
                        myPDMStandard.myCAD_WriteInLog("GetDocumentDependencies2 error in file : " & stFile.PathName, False)
                    End Try

                    Dim bFindAssembly As Boolean = False
                    If Not sFileRef Is Nothing Then
                        ' Only odd indices hold paths. With {"a","C:\a.SLDPRT","b","C:\b.SLDASM"},
                        ' index 3 ends in .SLDASM, so the assembly goes to lstASM. The extension
                        ' test ignores case because of UCase.
                        For i As Integer = 1 To UBound(sFileRef) Step 2
                            If UCase(IO.Path.GetExtension(sFileRef(i))) = ".SLDASM" Then
                                bFindAssembly = True
                                Exit For
                            End If
                        Next
                        If bFindAssembly = True Then
                            stFile.nbDependences = sFileRef.Length
                            lstASM.Add(stFile)
                        Else
                            stFile.nbDependences = sFileRef.Length
                            lstSubASM.Add(stFile)
                        End If
                    Else
                        ' An assembly whose dependencies cannot be read counts 0 and joins
                        ' lstSubASM, so it is processed before the assemblies that contain
                        ' assemblies.
                        stFile.nbDependences = 0
                        lstSubASM.Add(stFile)
                    End If

                Case SolidWorks.Interop.swconst.swDocumentTypes_e.swDocDRAWING
                    lstDRW.Add(stFile)
                Case Else
                    lstelse.Add(stFile)
            End Select
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in addInList", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' In interactive mode, a file in an excluded state returns True without being opened. A file
    ''' that is not locked sets blErrorPDM and returns False. Otherwise the document is opened
    ''' silently, rebuilt in the configured mode, fitted to the view, saved with its references and
    ''' closed. The Save3 result is stored in InfoFile.ResultSave and returned. With blFirst True,
    ''' an open failure is only logged.
    ''' </summary>
    Public Function UpdateDocument(ByVal myPDMSW As myPDMSWManager.myPDMSolidWorks.SolidWorks, ByVal InfoFile As TaskConfigData.EPMRebuildFileList, ByVal mlParentWnd As Integer, ByVal stComment As String, ByVal blFirst As Boolean, ByRef blErrorPDM As Boolean, ByVal stNameUser As String) As Boolean

        ' The file is fetched from the vault by ID on each call rather than reused from LibFile,
        ' so the state and name used are current.
        Dim edmFile5 As IEdmFile5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_File, InfoFile.EpdmFileID), IEdmFile5)

        Dim iParentFolderID As Integer = InfoFile.ParentFolderID
        Dim swModel As ModelDoc2 = Nothing, sPathName As String = "", lError As Integer, lWarnings As Integer
        Dim swDocSpecType As SolidWorks.Interop.swconst.swSaveAsOptions_e

        swDocSpecType = swSaveAsOptions_e.swSaveAsOptions_Silent Or swSaveAsOptions_e.swSaveAsOptions_SaveReferenced
        If Not IsTaskAction Then
            If IsStateIDExclude(edmFile5.CurrentState.ID) Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg039"), False)
                Return True
            End If
        Else
            ' Task-mode messages are added to this prefix in the file's comment.
            InfoFile.LibFile.Comment &= "PDMRebuild:"
        End If


        Try
            sPathName = edmFile5.GetLocalPath(iParentFolderID)
        Catch ex As Exception

        End Try


        Try
            ' The lock is checked on LibFile.File, which SortAndUpdate or the caller has checked
            ' out. An unlocked file cannot be saved back to the vault, so it fails here.
            If InfoFile.LibFile.File.IsLocked = False Then
                blErrorPDM = True
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg011") & edmFile5.Name & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg012") & edmFile5.CurrentState.Name & "(" & stNameUser & ")", False)
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), False)
                GroupReportError.AddItem(sPathName, myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg014"), myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg013") & edmFile5.Name & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg012") & edmFile5.CurrentState.Name & "(" & stNameUser & ")" & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), 0, 0)
                Return False
            End If

            Dim fs As String = ""
            If swModel Is Nothing Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg015"), False)
                ' OpenDoc6 returns Nothing on failure and sets lError and lWarnings. Their codes
                ' are turned into text in the Windows language and collected in fs for the log and
                ' report.
                Dim lModelFileType As SolidWorks.Interop.swconst.swDocumentTypes_e = myPDMSW.mcSolidWorks.GetTypeDocByName(sPathName)
                swModel = G_swapp.OpenDoc6(sPathName, lModelFileType, swOpenDocOptions_e.swOpenDocOptions_Silent, "", lError, lWarnings)
                If lError <> 0 Then
                    fs &= ("" & vbTab & "Errors : " & myPDMSW.mcSolidWorks.ErrorOpeningFile(CType(lError, SolidWorks.Interop.swconst.swFileLoadError_e), myPDMStandard.mcmyCAD.GetLangageWindows()) & vbCr & vbLf)
                End If
                If lWarnings <> 0 Then
                    fs &= "" & vbTab & "Warnings : " & myPDMSW.mcSolidWorks.WarningOpeningFile(CType(lWarnings, SolidWorks.Interop.swconst.swFileLoadWarning_e), myPDMStandard.mcmyCAD.GetLangageWindows()) & vbCr & vbLf
                End If
            End If
            If swModel Is Nothing Then
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg016") & edmFile5.Name & vbCr & vbLf & fs, False)
                If Not IsTaskAction Then
                    ' The first attempt adds no report item, because UpdateListDocument retries
                    ' and the retry reports the failure.
                    If Not blFirst Then
                        myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), False)
                        GroupReportError.AddItem(sPathName, myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg017"), myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg016") & "<BR>" & fs & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), 0, 0)
                    End If
                Else
                    If InfoFile.LibFile IsNot Nothing Then
                        InfoFile.LibFile.Status = clPDM.StatusTaskPropertiesFiles.TPF_ActionError
                        InfoFile.LibFile.Comment &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg016") & "<BR>" & fs & "<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041") & "<BR>"
                    End If
                End If
                Return False
            End If

            Try
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg018"), False)

                Try
                    ' EditRebuildAll and ForceRebuildAll rebuild all configurations; any other
                    ' mode calls ForceRebuild3(True). If the chosen call throws, the code falls
                    ' back to ForceRebuild3(True).
                    Select Case _OptionsRebuild.Configuration.TypeRebuild
                        Case PDMRebuildConfigData.enRebuild.EditRebuildAllConfiguration
                            swModel.Extension.EditRebuildAll()
                        Case PDMRebuildConfigData.enRebuild.ForceRebuildAllConfiguration
                            swModel.Extension.ForceRebuildAll()
                        Case Else
                            swModel.ForceRebuild3(True)
                    End Select

                Catch ex As Exception
                    myPDMStandard.myCAD_WriteInLog(vbTab & _OptionsRebuild.Configuration.TypeRebuild.ToString() & " Available from SOLIDWORKS 2017", False)
                    swModel.ForceRebuild3(True)
                End Try

                swModel.ViewZoomtofit2()
                ' Silent save with SaveReferenced, so referenced documents changed by the rebuild
                ' are saved as well. CheckInDocumentAndReport reads the stored result later.
                InfoFile.ResultSave = swModel.Save3(swDocSpecType, lError, lWarnings)
                If InfoFile.ResultSave Then
                    InfoFile.InfoErrorWarn = myPDMSW.mcSolidWorks.WarningSavingFile(CType(lWarnings, SolidWorks.Interop.swconst.swFileSaveWarning_e), myPDMStandard.pLanguage)
                    ' On success one translated line is removed from the warning text. A count of
                    ' -1 means every occurrence is replaced.
                    InfoFile.InfoErrorWarn = Replace(InfoFile.InfoErrorWarn, myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg019") & vbCr, "", 1, -1, CompareMethod.Binary)
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg020") & InfoFile.InfoErrorWarn, False)
                Else
                    InfoFile.InfoErrorWarn = myPDMSW.mcSolidWorks.ErrorSavingFile(CType(lError, SolidWorks.Interop.swconst.swFileSaveError_e), myPDMStandard.pLanguage)
                    ' Tabs become eight spaces so the save error text lines up in the log and the
                    ' HTML report.
                    InfoFile.InfoErrorWarn = Replace(InfoFile.InfoErrorWarn, vbTab, Space(8), 1, -1, CompareMethod.Binary)
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg021") & InfoFile.InfoErrorWarn, False)
                End If
                myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg022"), False)
                ' The document is closed by path after each file, so only one model at a time
                ' stays open in the session.
                G_swapp.CloseDoc(swModel.GetPathName)
                swModel = Nothing
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in UpdateDocument", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
            ' If an exception occurs before Save3, ResultSave keeps whatever it held before, and
            ' that value is returned.
            If InfoFile.ResultSave Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in UpdateDocument", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            If Not IsTaskAction Then
                If Not blFirst Then
                    myPDMStandard.myCAD_WriteInLog(vbTab & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg041"), False)
                    GroupReportError.AddItem(sPathName, "Erreur", ex.Message, 0, 0)
                End If
            Else
                If InfoFile.LibFile IsNot Nothing Then
                    InfoFile.LibFile.Status = clPDM.StatusTaskPropertiesFiles.TPF_ActionError
                    InfoFile.LibFile.Comment &= "<BR>" & ex.Message & "<BR>"
                End If
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Task entry point. ForceCheckinVersion overwrites ReplaceVersion in the shared general
    ''' configuration. It returns True whenever no exception escapes, even if files failed; per-file
    ''' results are kept in each file's Status and Comment.
    ''' </summary>
    Public Function WorkRebuildTaskActions(listFile As List(Of ePDMFile), ByVal ForceCheckinVersion As Boolean, ByVal stCommentCheckInRef As String) As Boolean
        myPDMSW = New myPDMSWManager.myPDMSolidWorks.SolidWorks("FARO2014", Nothing, "")
        Try
            rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_ReplaceVersion = ForceCheckinVersion
            If String.IsNullOrEmpty(rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed) Then
                rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed = rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_VersionSWUsed
            End If
            If Not String.IsNullOrEmpty(rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed) Then
                Try
                    oversionSW = CInt(rtcmTaskConfigMngGeneral.Configuration.General_VersionSWUsed)
                Catch ex As Exception

                End Try
            End If
            G_swapp = InitSW()

            Dim ListeInfoFile As List(Of TaskConfigData.EPMRebuildFileList) = New List(Of TaskConfigData.EPMRebuildFileList)
            Dim lstErrFile As List(Of TaskConfigData.EPMRebuildFileList) = New List(Of TaskConfigData.EPMRebuildFileList)

            Dim Nom As String = CType(edmvault, IEdmUserMgr5).GetLoggedInUser().Name
            ' listExtension is a semicolon-separated list of patterns. A file is rebuilt when its
            ' extension matches one of them, so the list names the extensions to process.
            Dim IgnoredExtensions As List(Of String) = _OptionsRebuild.Configuration.listExtension.Split(";"c).ToList()

            For Each ItemFile As ePDMFile In listFile
                ' The dot is removed so the extension matches patterns written without it:
                ' "part.SLDPRT" gives "SLDPRT".
                Dim stExtension As String = Path.GetExtension(ItemFile.Name).Replace(".", "")
                If IgnoredExtensions.Exists(Function(m As String) myPDMStandard.mcStrings.CheckEgalityWithJoker(stExtension, m, False)) Then
                    ' The task's own PDM file object is attached, so SortAndUpdate reuses it
                    ' instead of looking the file up again.
                    ListeInfoFile.Add(New TaskConfigData.EPMRebuildFileList(ItemFile.Name,
                                                                            ItemFile.File.ID,
                                                                            ItemFile.ParentFolder.ID,
                                                                            Nom,
                                                                            ItemFile.FullPath) With
                                                                            {.LibFile = ItemFile})
                Else
                    myPDMStandard.myCAD_WriteInLog("PDMRebuild:" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg043", _OptionsRebuild.Configuration.listExtension), False)
                    ItemFile.Comment &= "PDMRebuild:<BR>" & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg043", _OptionsRebuild.Configuration.listExtension) & "<BR>"
                End If

            Next
            SortAndUpdate(ListeInfoFile, lstErrFile, stCommentCheckInRef)
            releaseSW(G_swapp)
            KillSolidWorksProcess()

            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in WorkRebuild", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        Finally
            myPDMSW.Close()
            myPDMSW = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Shows each selected file as a root node with its where-used tree below it. On OK it returns
    ''' the checked, tagged descendants; on Cancel or an error it returns Nothing. Root nodes carry
    ''' no Tag, so the selected files themselves are never in the result.
    ''' </summary>
    Public Function AddFileToRebuild(listFileToCheck As List(Of ePDMFile), ByVal mlParentWnd As Integer, ByRef InfoLog As String, ByVal stUserName As String) As List(Of TaskConfigData.EPMRebuildFileList)
        Dim swffAddFileToRebuild1 As swffAddFileToRebuild = New swffAddFileToRebuild()

        Try
            listFileToCheck.ForEach(Function(m1) AddFileInTreeNode(m1, swffAddFileToRebuild1.swftvListDoc, stUserName))
            myPDMStandard.mcmyCAD.TraductionsForm(swffAddFileToRebuild1, swffAddFileToRebuild1, Nothing)
            If swffAddFileToRebuild1.ShowDialog() = DialogResult.OK Then

                Dim lgsFileName As List(Of TaskConfigData.EPMRebuildFileList) = New List(Of TaskConfigData.EPMRebuildFileList)
                ' Starts at each root's children, so the untagged roots are skipped.
                ' GetFileChecked then walks every level below.
                For Each oNode As TreeNode In swffAddFileToRebuild1.swftvListDoc.Nodes
                    For Each ChildsNode As TreeNode In oNode.Nodes
                        GetFileChecked(ChildsNode, lgsFileName)
                    Next
                Next
                Return lgsFileName
            Else
                Return Nothing
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AddFileToRebuild", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            swffAddFileToRebuild1.Dispose()
            swffAddFileToRebuild1 = Nothing
        End Try
    End Function

#Region "TreeNode"


    ''' <summary>
    ''' Depth-first walk. A checked node with a Tag is added, and children are visited even when the
    ''' node is unchecked, so a checked grandchild under an unchecked parent is still returned. A
    ''' file reached through two branches is added once for each branch.
    ''' </summary>
    Private Sub GetFileChecked(ByVal oNode As TreeNode, ByRef lgsFileName As List(Of TaskConfigData.EPMRebuildFileList))
        Try
            If oNode.Checked = True Then
                If oNode.Tag IsNot Nothing Then
                    lgsFileName.Add(oNode.Tag)
                End If
            End If
            For Each ChildsNode As TreeNode In oNode.Nodes
                GetFileChecked(ChildsNode, lgsFileName)
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in GetFileChecked", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Collects tagged nodes from the leaves of the whole tree view. A checked leaf is added
    ''' directly, and GetNodeParentChecked then adds nodes along the leaf's chain of ancestors.
    ''' </summary>
    Private Sub GetFileCheckedInvert(ByVal oTreeView As TreeView, ByRef lgsFileName As List(Of TaskConfigData.EPMRebuildFileList))
        Try
            Dim listanode As List(Of TreeNode) = New List(Of TreeNode)
            myPDMStandard.mcControl.GetAllNodes(oTreeView, listanode, -1)
            If Not listanode Is Nothing Then
                Dim finalListaNode As List(Of TreeNode) = Nothing
                finalListaNode = listanode.FindAll(Function(m1 As TreeNode) m1.Nodes.Count = 0)
                For Each item As TreeNode In finalListaNode
                    If item.Checked = True Then
                        If item.Tag IsNot Nothing Then
                            lgsFileName.Add(item.Tag)
                        End If
                    End If

                    GetNodeParentChecked(item, lgsFileName)
                Next
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in GetFileChecked", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Adds onode when its parent is checked, whatever onode's own check mark is, then repeats one
    ''' level up until it reaches a root, whose Parent is Nothing.
    ''' </summary>
    Private Sub GetNodeParentChecked(onode As TreeNode, ByRef lgsFileName As List(Of TaskConfigData.EPMRebuildFileList))
        Try
            Dim ParentNode As TreeNode = onode.Parent
            If ParentNode IsNot Nothing Then
                If ParentNode.Checked Then
                    If onode.Tag IsNot Nothing Then
                        lgsFileName.Add(onode.Tag)
                    End If

                End If
                GetNodeParentChecked(ParentNode, lgsFileName)
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in GetFileChecked", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub


    ''' <summary>
    ''' The node key and text are the file name. The image index is 0, 1 or 2 by extension; other
    ''' extensions keep 0, the part image. The where-used tree is built under the root, then the
    ''' root is expanded and checked.
    ''' </summary>
    Private Function AddFileInTreeNode(ByVal edmFileInfo As ePDMFile, ByVal oTreenodes As TreeView, ByVal stUserName As String)
        Dim edmFile5 As IEdmFile5 = edmFileInfo.File
        Dim edmfolder5 As IEdmFolder5 = edmFileInfo.ParentFolder
        Dim _IEdmReference5List = New List(Of IEdmReference5)()
        Try
            Dim itvIndex As Int32
            Select Case IO.Path.GetExtension(edmFileInfo.File.Name).ToLower()
                Case ".sldprt"
                    itvIndex = 0
                Case ".sldasm"
                    itvIndex = 1
                Case ".slddrw"
                    itvIndex = 2
            End Select
            Dim FilerootNode = oTreenodes.Nodes.Add(edmFile5.Name, edmFile5.Name, itvIndex, itvIndex)
            If edmFile5 IsNot Nothing Then
                ' The reference tree is read in the file's parent folder, and the local path of
                ' this root file becomes the reference path of every node below it.
                Dim oEdmReference7 As IEdmReference7 = edmFile5.GetReferenceTree(edmFileInfo.ParentFolder.ID, 0)
                AddWhereUsed(oEdmReference7, FilerootNode, stUserName, edmFile5.GetLocalPath(edmFileInfo.ParentFolder.ID))
                FilerootNode.ExpandAll()
                FilerootNode.Checked = True
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AddFileInTreeNode", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Only applies when ignored states are enabled. Each entry is split on ';' and its second
    ''' field is compared with the state ID as text: "Name;12" matches ID 12. An entry without ';'
    ''' throws inside Find, and the catch returns False.
    ''' </summary>
    Private Function IsStateIDExclude(Id As Integer) As Boolean

        Try
            If rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_IgnoredState Then
                If rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_IgnoredStateList Is Nothing Then Return False
                If (rtcmTaskConfigMngGeneral.Configuration.PDMRebuild_IgnoredStateList.Find(Function(m1 As String) m1.Split(";"c)(1) = Id.ToString())) IsNot Nothing Then
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in IsStateIDExclude", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Builds the where-used tree recursively. Each parent that is a part, assembly or drawing gets
    ''' a node tagged with a new task entry and is then explored itself. Parents of other types are
    ''' skipped together with everything above them. Nodes in excluded states are added unchecked
    ''' and flagged NoCheckedState.
    ''' </summary>
    Private Sub AddWhereUsed(ByVal [ref] As IEdmReference7, ByVal onode As TreeNode, ByVal stUser As String, ByVal stPathRef As String)
        Try
            Dim iImage As Int32
            Dim epos As IEdmPos5 = [ref].GetFirstParentPosition2(0, False, 15)
            Do While (Not epos.IsNull)
                Dim oParent As IEdmReference7 = [ref].GetNextParent(epos)
                Dim oExtType As String = Path.GetExtension(oParent.FoundPath)
                If oExtType.ToLower = ".sldprt" Or oExtType.ToLower = ".sldasm" Or oExtType.ToLower = ".slddrw" Then

                    Select Case oExtType.ToLower()
                        Case ".sldprt"
                            iImage = 0
                        Case ".sldasm"
                            iImage = 1
                        Case ".slddrw"
                            iImage = 2
                    End Select
                    ' stPathRef is the root file's path, so every entry records which selected
                    ' file led to it.
                    Dim ePDMFileInfo As TaskConfigData.EPMRebuildFileList = New TaskConfigData.EPMRebuildFileList(oParent.File.Name, oParent.FileID, oParent.FolderID, stUser, stPathRef)
                    Dim stTextNode As String
                    ' Locked files show who holds the lock, so the user can see which ones cannot
                    ' be checked out.
                    If oParent.File.IsLocked Then
                        stTextNode = oParent.File.Name & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg029") & oParent.File.LockedByUser.Name
                    Else
                        stTextNode = oParent.File.Name
                    End If
                    Dim filerootNode = onode.Nodes.Add(stTextNode, stTextNode, iImage, iImage)
                    filerootNode.Tag = ePDMFileInfo
                    If IsStateIDExclude(oParent.File.CurrentState.ID) Then
                        filerootNode.Checked = False
                        ePDMFileInfo.NoCheckedState = True
                        filerootNode.Text = oParent.File.Name & myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg038")
                    Else
                        filerootNode.Checked = True
                    End If
                    Dim oWhereUsed As IEdmReference7 = oParent.File.GetReferenceTree(oParent.FolderID, 0)
                    AddWhereUsed(oWhereUsed, filerootNode, stUser, stPathRef)
                End If
            Loop
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AddWhereUsed", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Lists the entries with five columns and lets the user edit the list. The form's lstlistItem
    ''' is returned after the dialog closes, or Nothing on an exception. If lstFile is Nothing, the
    ''' list view is shown empty.
    ''' </summary>
    Public Function ShowAndModifyList(lstFile As List(Of TaskConfigData.EPMRebuildFileList)) As List(Of TaskConfigData.EPMRebuildFileList)
        Dim oswffListDocument As swffListDocument = New swffListDocument()
        Try
            oswffListDocument.myPDMStandard2013 = myPDMStandard
            myPDMStandard.mcmyCAD.TraductionsForm(oswffListDocument, oswffListDocument, Nothing)
            oswffListDocument.lstlistItem = lstFile
            Dim lstLv As ListView = oswffListDocument.swflvList
            lstLv.CheckBoxes = True
            lstLv.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg030"), 150)
            lstLv.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg031"), 100)
            lstLv.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg032"), 50)
            lstLv.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg033"), 75)
            lstLv.Columns.Add(myPDMStandard.mcmyCAD.Traduction2("PDMRebuild.msg034"), 150)

            If lstFile IsNot Nothing Then lstFile.ForEach(Sub(m1) AddFileInList(m1, lstLv))
            ' AddFileInList adds every item unchecked, so Delete always starts disabled here.
            If oswffListDocument.swflvList.CheckedItems.Count = 0 Then
                oswffListDocument.swfbDelete.Enabled = False
            End If
            oswffListDocument.ShowDialog()
            Return oswffListDocument.lstlistItem
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in ShowAndModifyList", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)

        Finally
            oswffListDocument.Dispose()
            oswffListDocument = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Adds one row showing the name, local path, user, date added and the reference file name,
    ''' tagged with the entry. If the vault lookup throws, no row is added and False is returned.
    ''' </summary>
    Private Function AddFileInList(ByVal PDMFIle As TaskConfigData.EPMRebuildFileList, ByVal oListView As ListView) As Boolean
        Dim bFileExist As Boolean = False
        Try
            Dim file As IEdmFile5 = CType(edmvault.GetObject(EdmObjectType.EdmObject_File, PDMFIle.EpdmFileID), IEdmFile5)
            Dim fichiersLocal As String = ""
            If file IsNot Nothing Then
                fichiersLocal = file.GetLocalPath(PDMFIle.ParentFolderID)
                bFileExist = True
            End If
            Dim lviItem As ListViewItem = oListView.Items.Add(PDMFIle.name)

            lviItem.SubItems.Add(fichiersLocal)
            lviItem.SubItems.Add(PDMFIle.UserToAdd)
            lviItem.SubItems.Add(PDMFIle.DateToAdd)
            lviItem.SubItems.Add(IO.Path.GetFileName(PDMFIle.PathNameRefFile))
            lviItem.Tag = PDMFIle
            lviItem.Checked = False


            Select Case IO.Path.GetExtension(PDMFIle.name).ToLower()
                Case ".sldprt"
                    lviItem.ImageIndex = 0
                Case ".sldasm"
                    lviItem.ImageIndex = 1
                Case ".slddrw"
                    lviItem.ImageIndex = 2
            End Select


            ' An entry whose vault lookup returned Nothing is shown in italics with an empty local
            ' path.
            If bFileExist = False Then
                Dim oldFontName = lviItem.Font
                Dim newfont As Font = New Font(oldFontName.Name, oldFontName.Size, FontStyle.Italic)
                lviItem.Font = newfont
            End If
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AddFileInList", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False

        End Try

    End Function

End Class
End Namespace
