' Licence and registration checks for the Generate add-in, plus the command that sends a PDM
' message for selected vault items. CheckRegistration stores its outcome in the shared
' nmRegistration field. Once that field holds ValideLicence, later calls return True without
' showing the dialog or registering again. After a successful registration it may call
' Send30DayEndLicence, which reaches users through the _riedmGlobalVault field and stamps dates
' into the myPDMtools vault dictionary so a notice is not resent on the same day.
' WorkCopyLinkPDMMessage sets up language and logging, runs CheckRegistration against
' _riedmGlobalVault and then passes the selection to the notification service.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Namespace myPDMtools
Partial Public Class Generate
    Implements EPDM.Interop.epdm.IEdmAddIn5
#Region "Variable"
#End Region
#Region "Function"
#Region "Events"
    ''' <summary>
    ''' statut des evenements
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsEventChecked(ByVal ovault As EPDM.Interop.epdm.EdmVault5, emTools As enmtoolsEvents, Optional ByRef stFistVar As String = "") As enmStatusEvents
        ' Defaults to NoEvent, which is also what every failure path returns, so callers only see
        ' EventActive when a stored flag is present and non-zero.
        Dim nmRet As enmStatusEvents
        Try
            ' Reads the add-in's dictionary from the vault without creating it. Any exception
            ' raised here or below, for example from a missing dictionary, falls through to the
            ' Catch and gives NoEvent.
            Dim mydict As EPDM.Interop.epdm.IEdmDictionary5 = CType(ovault, EPDM.Interop.epdm.IEdmVault7).GetDictionary("myPDMtools", False)
            Dim stEvent As String = String.Empty

            Select Case emTools
                Case enmtoolsEvents.SerialNumber
                    If mydict.StringGetAt("SerialNumber_Event", stEvent) = True Then
                        ' Only the SerialNumber case fills the ByRef stFistVar. A Nothing result
                        ' is turned into an empty string so callers can use it directly.
                        mydict.StringGetAt("SerialNumber_FistVar", stFistVar)
                        If stFistVar Is Nothing Then stFistVar = ""
                        ' Or does not short-circuit, so CDbl runs first. For example, "0" gives
                        ' NoEvent, "1" gives EventActive, and "abc" makes CDbl throw, which the
                        ' Catch turns into NoEvent.
                        If CDbl(stEvent) = 0 Or stEvent = "" Then
                            nmRet = enmStatusEvents.NoEvent
                        Else
                            nmRet = enmStatusEvents.EventActive
                        End If
                    Else
                        nmRet = enmStatusEvents.NoEvent
                    End If
                Case enmtoolsEvents.PDMRebuilt
                    ' Same rule as the serial number flag: a missing key or a zero value means
                    ' NoEvent, and any other numeric value means EventActive.
                    If mydict.StringGetAt("PDMRebuilt_Event", stEvent) = True Then
                        If CDbl(stEvent) = 0 Then
                            nmRet = enmStatusEvents.NoEvent
                        Else
                            nmRet = enmStatusEvents.EventActive
                        End If
                    Else
                        nmRet = enmStatusEvents.NoEvent
                    End If
                Case Else
                    nmRet = enmStatusEvents.NoEvent
            End Select
        Catch ex As Exception
            nmRet = enmStatusEvents.NoEvent
        End Try
        Return nmRet
    End Function
#End Region
#Region "Update Order"
    ''' <summary>
    ''' check enregistrement
    ''' </summary>
    ''' <param name="ovault"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function CheckRegistration(ByVal ovault As EPDM.Interop.epdm.EdmVault5, ByVal blShow As Boolean, ByVal _myPDMstandard As myPDMStandard2013.Standard) As Boolean
        ' Passed to RegistrationsPDM. Afterwards it decides whether the licence notice is sent.
        Dim CheckReg As Boolean
        ' Short-circuits on the cached result, so a valid licence costs no dictionary access,
        ' dialog or registration call.
        If nmRegistration = enmLicence.ValideLicence Then
            CheckRegistration = True
        Else
            Dim myDict As New Talsaro.ePDMCore.Library.DictionaryManagement(ovault, "myPDMtools", True)
            Dim Show As clmyCAD.enmShowRegistration = clmyCAD.enmShowRegistration.Hidden
            If blShow = True Then Show = clmyCAD.enmShowRegistration.Show
            Try
                ' The contract dialog appears only until a user accepts it once. The "true" answer
                ' is stored in the vault dictionary, so it holds for every later session on that
                ' vault.
                If myDict.GetValue("Licence").ToLower <> "true" Then
                    Dim frmLicence As New swfLicence
                    _myPDMstandard.mcmyCAD.TraductionsForm(frmLicence, frmLicence, Nothing)
                    frmLicence.swftxtLicence.Text = _myPDMstandard.mcmyCAD.Traduction2("Contract", "", "", "", "", "", "")
                    If frmLicence.ShowDialog() = DialogResult.OK Then
                        myDict.SetValue("Licence", "true")
                    Else
                        myDict.SetValue("Licence", "false")
                        ' Refusing the contract stores "false", so the dialog is shown again on
                        ' the next call. nmRegistration is left untouched.
                        Return False
                    End If
                End If

                ' On failure an error message is shown and NoLicence is cached. On success
                ' ValideLicence is cached and True is returned. The blShow flag only selects
                ' whether registration runs in Show or Hidden mode.
                If _myPDMstandard.mcmyCAD.RegistrationsPDM("myPDMtools", "myPDMtools", "2025", ovault.Name, CType(ovault, EPDM.Interop.epdm.IEdmVault11), Show, CheckReg) = False Then
                    MessageBox.Show(_myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg006", "", "", "", "", "", ""), 'Non enregistré
                                    "myPDMtools",
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Error)
                    nmRegistration = enmLicence.NoLicence
                    Return False
                Else
                    nmRegistration = enmLicence.ValideLicence
                    ' Errors from sending the notice are swallowed so they cannot turn a
                    ' successful registration into a failure.
                    Try
                        If CheckReg Then
                            Send30DayEndLicence(_myPDMstandard, myDict)
                        End If
                    Catch ex As Exception
                    End Try
                    Return True
                End If
            Catch ex As Exception
                ' Any other error is logged and reported as not registered, without changing
                ' nmRegistration.
                _myPDMstandard.myCAD_WriteInLog("Error in CheckRegistration", False, Nothing)
                _myPDMstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Envoie d'un message 30 jours apres l'installation 
    ''' </summary>
    ''' <param name="_myPDMstandard"></param>
    ''' <param name="AxDictionnaryMgr"></param>
    ''' <remarks></remarks>
    Private Sub Send30DayEndLicence(ByVal _myPDMstandard As myPDMStandard2013.Standard, ByVal AxDictionnaryMgr As Talsaro.ePDMCore.Library.DictionaryManagement)
        Dim boadmin As Boolean
        ' Casts the shared global vault to the user manager, so _riedmGlobalVault must be set
        ' before this runs.
        Dim userMgr As EPDM.Interop.epdm.IEdmUserMgr5 = CType(_riedmGlobalVault, EPDM.Interop.epdm.IEdmUserMgr5)
        Dim objUser As EPDM.Interop.epdm.IEdmUser8 = CType(userMgr.GetLoggedInUser, EPDM.Interop.epdm.IEdmUser8)
        If Not objUser Is Nothing Then
            If objUser.Name.ToLower = "admin" Then boadmin = True
            ' The stored value has the form day-month-year and is keyed per user name. Any value
            ' that does not split into exactly three parts, or that differs from today in any
            ' part, counts as expired, so the notice goes out at most once per user per day.
            Dim values As String() = AxDictionnaryMgr.GetValue("ExpireLicenceDay-" & objUser.Name).Split("-"c)
            Dim blExpire As Boolean
            If values.Length = 3 Then
                If values(0) = System.DateTime.Now.Day Then
                    If values(1) = System.DateTime.Now.Month Then
                        If values(2) = System.DateTime.Now.Year Then
                            blExpire = False
                        Else
                            blExpire = True
                        End If
                    Else
                        blExpire = True
                    End If
                Else
                    blExpire = True
                End If
            Else
                blExpire = True
            End If

            If blExpire = True Then
                objUser.SendMsg(_myPDMstandard.mcmyCAD.Traduction2("frmTaskOptions.swfupLicence.Text", "", "", "", "", "", ""),
                                               _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg035", "", "", "", "", "", "") & "<BR>" &
                                               _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg036", "", "", "", "", "", "") & "<BR>" &
                                               _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg037", "", "", "", "", "", "") & "<BR>" &
                                               _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg038", "", "", "", "", "", ""))
                ' Stamps today's date so that the check above suppresses a second notice later the
                ' same day.
                AxDictionnaryMgr.SetValue("ExpireLicenceDay-" & objUser.Name, System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year)
            End If
            'Admin grp
            values = AxDictionnaryMgr.GetValue("ExpireLicence-AdminGroup").Split("-"c)
            blExpire = False
            If values.Length = 3 Then
                If values(0) = System.DateTime.Now.Day Then
                    If values(1) = System.DateTime.Now.Month Then
                        If values(2) = System.DateTime.Now.Year Then
                            blExpire = False
                        Else
                            blExpire = True
                        End If
                    Else
                        blExpire = True
                    End If
                Else
                    blExpire = True
                End If
            Else
                blExpire = True
            End If

            If blExpire = True Then
                ' The list holds numeric group IDs separated by "|". Empty entries are skipped. An
                ' entry that fails CInt, or any other error, is caught per entry, so one bad ID
                ' does not stop the remaining groups.
                Dim userArray As String() = AxDictionnaryMgr.GetValue("ExpireLicence-AdminList").Split("|"c)
                For i = 0 To userArray.Length - 1
                    Dim userID As String = userArray(i)
                    Try
                        If String.IsNullOrEmpty(userID) = False Then
                            Dim objUsergroup As EPDM.Interop.epdm.IEdmUserGroup5 = userMgr.GetUserGroup(CInt(userID))
                            If Not objUsergroup Is Nothing Then
                                'envoi message aux admis
                                Dim objpos As EPDM.Interop.epdm.IEdmPos5 = objUsergroup.GetFirstUserPosition
                                ' Walks the group's members with the PDM position cursor.
                                ' GetNextUser advances objpos until IsNull ends the loop.
                                While objpos.IsNull = False
                                    objUser = CType(objUsergroup.GetNextUser(objpos), EPDM.Interop.epdm.IEdmUser8)
                                    If Not objUser Is Nothing Then
                                        objUser.SendMsg(_myPDMstandard.mcmyCAD.Traduction2("frmTaskOptions.swfupLicence.Text", "", "", "", "", "", ""),
                                                               _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg035", "", "", "", "", "", "") & "<BR>" &
                                                               _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg036", "", "", "", "", "", "") & "<BR>" &
                                                               _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg037", "", "", "", "", "", "") & "<BR>" &
                                                               _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg038", "", "", "", "", "", ""))
                                    End If
                                End While
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next
                ' The date is stamped after the loop even if some groups failed, so failed groups
                ' are not retried until another day.
                AxDictionnaryMgr.SetValue("ExpireLicence-AdminGroup", System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year)
                ' The user named "admin" is messaged separately only when the logged-in user is
                ' not that account. When the logged-in user is "admin", the per-user block above
                ' already covers it.
                If boadmin = False Then
                    objUser = CType(userMgr.GetUser("admin"), EPDM.Interop.epdm.IEdmUser8)
                    objUser.SendMsg(_myPDMstandard.mcmyCAD.Traduction2("frmTaskOptions.swfupLicence.Text", "", "", "", "", "", ""),
                                            _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg035", "", "", "", "", "", "") & "<BR>" &
                                            _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg036", "", "", "", "", "", "") & "<BR>" &
                                            _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg037", "", "", "", "", "", "") & "<BR>" &
                                            _myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg038", "", "", "", "", "", ""))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps the two vault references in step before building the dictionary wrapper. If only the
    ''' command vault is given, it is also saved into _riedmGlobalVault for later calls. If both are
    ''' missing, Nothing is returned.
    ''' </summary>
    Private Function getDictionaryManagement(ByVal _riedmOnCmdVault As EPDM.Interop.epdm.EdmVault5) As Talsaro.ePDMCore.Library.DictionaryManagement
        If _riedmGlobalVault Is Nothing AndAlso _riedmOnCmdVault IsNot Nothing Then
            _riedmGlobalVault = CType(_riedmOnCmdVault, EPDM.Interop.epdm.IEdmVault11)
        ElseIf _riedmOnCmdVault Is Nothing AndAlso _riedmGlobalVault IsNot Nothing Then
            _riedmOnCmdVault = CType(_riedmGlobalVault, EPDM.Interop.epdm.EdmVault5)
        ElseIf _riedmGlobalVault Is Nothing AndAlso _riedmOnCmdVault Is Nothing Then
            Return Nothing
        End If
        ' The wrapper is always built on _riedmGlobalVault, which at this point is guaranteed
        ' non-null.
        Return New Talsaro.ePDMCore.Library.DictionaryManagement(_riedmGlobalVault, "myPDMtools", True)
    End Function
#End Region
#Region "Classe Utils"
    ''' <summary>
    ''' copie lien
    ''' </summary>
    ''' <param name="vPpoData"></param>
    ''' <param name="_rcmConfigManagement"></param>
    ''' <param name="poCmd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WorkCopyLinkPDMMessage(ByVal vPpoData As Array, ByRef _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData), ByVal poCmd As EPDM.Interop.epdm.EdmCmd, advancedLink As TaskConfigData.AdvancedLink) As Boolean
        ' The helper is created before the Try so that the Finally can always close it, including
        ' on the early Return False after a failed registration.
        Dim _myPDMstandard As New myPDMStandard2013.Standard("FARO2014", _rcmConfigManagement.Configuration.General_Language, "") : _myPDMstandard.mcmyCAD.LoadXml("TorteLin.NLSmyPDMtools.xml")
        PDMMessageCommon.Language = _rcmConfigManagement.Configuration.General_Language
        EditorCommon.Language = _rcmConfigManagement.Configuration.General_Language
        Try
            ' The language and log settings go into shared members of PDMMessageCommon and
            ' EditorCommon, so they also apply to later uses of those classes.
            PDMMessageCommon.CreateLogFile = _rcmConfigManagement.Configuration.General_CreateLog
            EditorCommon.CreateLogFile = _rcmConfigManagement.Configuration.General_CreateLog
            If _rcmConfigManagement.Configuration.General_CreateLog = True Then
                PDMMessageCommon.Standard = Nothing : PDMMessageCommon.PRODUCT_NAME = "CopyLink_PDMMessage"
                PDMMessageCommon.LogPath = _rcmConfigManagement.Configuration.General_Pathlog
                PDMMessageCommon.NumDay = _rcmConfigManagement.Configuration.General_DayLogKeep
                EditorCommon.Standard = Nothing : EditorCommon.PRODUCT_NAME = "CopyLink_PDMMessage"
                EditorCommon.LogPath = _rcmConfigManagement.Configuration.General_Pathlog
                EditorCommon.NumDay = _rcmConfigManagement.Configuration.General_DayLogKeep
            End If
            ' Registration uses _riedmGlobalVault rather than anything taken from poCmd, and shows
            ' its dialogs if needed. A refusal ends the command quietly with False.
            If CheckRegistration(_riedmGlobalVault, True, _myPDMstandard) = False Then Return False
            _myPDMstandard.mcmyCAD.SendStat(_riedmGlobalVault, "CopyLink_PDMMessage", "myPDMtools")
            Dim dataFiles As New List(Of myPDMStandard2013.PDMMessage.Services.FileAndParent)
            For Each selection As EPDM.Interop.epdm.EdmCmdData In vPpoData
                ' Selection entries with a zero first object ID are sent as folder-only items,
                ' with file ID 0 and mlObjectID2 as the folder. Other entries send mlObjectID1 as
                ' the file and mlObjectID3 as its folder.
                If selection.mlObjectID1 = 0 Then
                    dataFiles.Add(New PDMMessage.Services.FileAndParent With {.EdmFileId = 0, .EdmFolderId = selection.mlObjectID2})
                Else
                    dataFiles.Add(New PDMMessage.Services.FileAndParent With {.EdmFileId = selection.mlObjectID1, .EdmFolderId = selection.mlObjectID3})
                End If
            Next
            Dim notificationService As New WinFormPDMMessageNotificationService(_riedmGlobalVault)
            ' The message model and send mode both come from the task's advanced-link settings.
            notificationService.SendNotification(advancedLink.MessageModelId, dataFiles, advancedLink.SendMode, False, "", Nothing, Nothing, Nothing)
            Return True
        Catch ex As Exception
            _myPDMstandard.myCAD_WriteInLog("error in WorkCopyLink", False, Nothing)
            _myPDMstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            ' The error is logged, then rethrown with a translated message, keeping the original
            ' exception as the inner one for the caller.
            Throw New Exception(_myPDMstandard.mcmyCAD.Traduction2("myPDMtools.msg049", "", "", "", "", "", ""), ex)
        Finally
            If Not _myPDMstandard Is Nothing Then
                _myPDMstandard.Close() : _myPDMstandard = Nothing
            End If
        End Try
    End Function
#End Region
#End Region
#Region "Class"
    ''' <summary>
    ''' A plain holder of file ID, folder ID and version. Nothing in this class part uses it.
    ''' </summary>
    Public Class FileAndParentID
        Public Property IDFile As Integer
        Public Property IDFolder As Integer
        Public Property Version As Integer
    End Class
    ''' <summary>
    ''' Pairs an already resolved file object with its parent folder. It is fixed at construction
    ''' and read-only afterwards. It is a different type from the PDMMessage.Services.FileAndParent
    ''' used when building the notification list.
    ''' </summary>
    Friend Class FileAndParent
        Private epdmDmFile As IEdmFile5
        Private epdmDmParentFolder As IEdmFolder5
        Public Sub New(ByVal vepdmDmFile As IEdmFile5, ByVal vepdmDmParentFolder As IEdmFolder5)
            epdmDmFile = vepdmDmFile
            epdmDmParentFolder = vepdmDmParentFolder
        End Sub
        Public ReadOnly Property EpdmFile As IEdmFile5
            Get
                Return epdmDmFile
            End Get
        End Property
        Public ReadOnly Property ParentFolder As IEdmFolder5
            Get
                Return epdmDmParentFolder
            End Get
        End Property
    End Class
#End Region
End Class
End Namespace
