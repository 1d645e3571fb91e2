' Saves and restores the data-recovery form's settings, and opens the vault connection that fills
' its two folder trees. The GetOldOption functions read single values back from the "Options"
' section of the XML settings store. They turn those values into the enums and the check-in record
' that the form works with. SaveToolsOptions writes the current state of the controls to the same
' store, under keys named after each control and property. ConnectToEpdm logs in through the
' shared oVault field, then calls AddNodesFolderPDM and loads the vault-held options into
' rtOptions; GetListViewsEPDM also reads oVault, so it only yields names once that field holds a
' vault.
Imports EPDM.Interop.epdm

Imports myPDMStandard2013.OptionsDataRecovery
Imports System.Data.SqlClient
Imports myPDMStandard2013

Namespace Talsaro.EPDM.DataRecovery
Partial Public Class frmDataRecovery
    Inherits Form

#Region "Get old options when program is initialised"
    ''' <summary>
    ''' Builds the check-in settings record from the stored check-in keys. Each boolean is read as
    ''' text, with "False" as the third argument, and converted with CBool; the comment is read with
    ''' "DataRecovery" as the third argument. If a stored value cannot be converted, for example a
    ''' word that is neither a boolean nor a number, CBool throws, the failure is logged and Nothing
    ''' is returned, so callers must test for Nothing before using the record.
    ''' </summary>
    Private Function GetOldOptionsCheckIn() As myPDMStandard2013.ucCheckinOptions.SettingCheckIn
        Try
            ' Every property is read inside this one initializer, so a single unconvertible value
            ' discards the whole record, not just that property.
            Return New myPDMStandard2013.ucCheckinOptions.SettingCheckIn() With {
                .FailOnRegenerationNeed = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swcbFailOnRegenerationNeed.Checked", CStr(False), "", "", "")),
                .IgnoreCorruptFile = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbIgnoreCorruptFile.Checked", CStr(False), "", "", "")),
                .IgnoreRefsNotLockedByCaller = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbIgnoreRefsNotLockedByCaller.Checked", CStr(False), "", "", "")),
                .IgnoreRefsOutsideVault = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbIgnoreRefsOutsideVault.Checked", CStr(False), "", "", "")),
                .KeepLocked = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbKeepLocked.Checked", CStr(False), "", "", "")),
                .RemoveLocalCopy = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcvRemoveLocalCopy.Checked", CStr(False), "", "", "")),
                .OverwriteLatestVersion = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcvOverwriteLatestVersion.Checked", CStr(False), "", "", "")),
                .AnalyseDependencies = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbCheckInAnalyse.Checked", CStr(False), "", "", "")),
                .CheckInAnalyseMultiAuto = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfCheckInAnalyseMultiAuto.Checked", CStr(False), "", "", "")),
                .CommentCheckIn = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtCommentCheckin.Text", "DataRecovery", "", "", ""),
                .CheckExtension = CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbCheckInEx.Checked", CStr(False), "", "", "")),
                .ListExtension = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtCheckInEx.Checked", "", "", "", "")
            }

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("GetOldOptionsCheckIn", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            ' Returning Nothing instead of rethrowing means a read failure here never propagates
            ' to the caller.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Unlike the check-in readers, this one passes "True" as the third argument. There is no Try
    ''' block, so a stored value that CBool cannot convert throws to the caller instead of falling
    ''' back to eVault.
    ''' </summary>
    Private Function GetOldOptionProcessingOrder() As SearchFromType
        If CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbFromExcel.Checked", "True", "", "", "")) = True Then
            Return SearchFromType.eExcel
        Else
            Return SearchFromType.eVault
        End If
    End Function
    ''' <summary>
    ''' Only a stored value that converts to True selects eDefinedConfig; any other convertible
    ''' value, such as "False", gives eAllConfig.
    ''' </summary>
    Private Function GetOldOptionConfig() As ConfigurationType
        If CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbWithoutConfigImport.Checked", "False", "", "", "")) = True Then
            Return ConfigurationType.eDefinedConfig
        Else
            Return ConfigurationType.eAllConfig
        End If
    End Function
    ''' <summary>
    ''' Same pattern as the processing-order reader, also with "True" as the third argument: a
    ''' stored "True" gives eAPI, and any other convertible value gives eSQL.
    ''' </summary>
    Private Function GetOldOptionTypeModif() As ModificationType
        If CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbAPI.Checked", "True", "", "", "")) = True Then
            Return ModificationType.eAPI
        Else
            Return ModificationType.eSQL
        End If
    End Function
    ''' <summary>
    ''' Three radio buttons are resolved from two keys, and the order of the checks sets the
    ''' precedence. If both keys hold "True" the result is eWithoutExt, and eFullPath is returned
    ''' only when neither does; for example, "False" then "True" gives eWithExt.
    ''' </summary>
    Private Function GetOldOptionFileIdenfifier() As ExtensionType
        If CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbImportWithoutExtension.Checked", "False", "", "", "")) = True Then
            Return ExtensionType.eWithoutExt
        ElseIf CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbImportExtension.Checked", "False", "", "", "")) = True Then
            Return ExtensionType.eWithExt
        Else
            Return ExtensionType.eFullPath
        End If
    End Function
    ''' <summary>
    ''' Only a stored value that converts to True selects eCreateFolder; every other convertible
    ''' value gives eNoCreation, and an unconvertible one throws to the caller.
    ''' </summary>
    Private Function GetOldOptionFolder() As CreationFolder
        If CBool(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbCreateFolder.Checked", CStr(False), "", "", "")) = True Then
            Return CreationFolder.eCreateFolder
        Else
            Return CreationFolder.eNoCreation
        End If
    End Function
#End Region
#Region "Save options"
    ''' <summary>
    ''' Writes the persistent controls of the form to the XML store, mostly under "Options", with a
    ''' group of main-form fields under "Settings". Booleans are stored as their ToString or CStr
    ''' text, "True" or "False", which is the form that the GetOldOption readers convert back with
    ''' CBool. All writes share one Try block: if one write throws, the keys before it stay saved
    ''' and every key after it is skipped, and the error is logged rather than rethrown.
    ''' </summary>
    Private Sub SaveToolsOptions()
        Try
            ' The form-state call runs before any option key is written, so it is stored even when
            ' a later option write fails.
            myCADstandard.mcControl.SaveFormState2(Me, False, "", "", "", "")

            'Page1
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "cbxViews.Text", Me.swfcbViewsEpdm.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtLoginEpdm.Text", Me.swftxtLoginEpdm.Text, "", "", "", "")
            'Page 2
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbExclureExt.Checked", Me.swfcbExclureExt.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbCopieOnlyExt.Checked", Me.swfcbCopieOnlyExt.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftbExclureExt.Text", Me.swftbExclureExt.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftbCopieOnlyExt.Text", Me.swftbCopieOnlyExt.Text, "", "", "", "")
            'Page3
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfrbCopyExplorer.Checked", Me.swfrbCopyExplorer.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfrbCopyTxtFile.Checked", Me.swfrbCopyTxtFile.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbCreateFolderPDM.Checked", Me.swfcbCreateFolderPDM.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftbFilePathToCopy.Text", Me.swftbFilePathToCopy.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbCopieRecurcive.Checked", Me.swfcbCopieRecurcive.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbNamesFiles.Checked", Me.swfcbNamesFiles.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftbNamesFiles.Text", Me.swftbNamesFiles.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbDateCreation.Checked", Me.swfcbDateCreation.Checked.ToString, "", "", "", "")
            ' DateTimePicker values are written with DateTime.ToString, so the stored text follows
            ' the current culture's date and time format, for example day-first or month-first.
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfdtpCreationDateBegin.Value", Me.swfdtpCreationDateBegin.Value.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfdtpCreationDateEnd.Value", Me.swfdtpCreationDateEnd.Value.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbDateModify.Checked", Me.swfcbDateModify.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfdtpModifyDateBegin.Value", Me.swfdtpModifyDateBegin.Value.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfdtpModifyDateEnd.Value", Me.swfdtpModifyDateEnd.Value.ToString, "", "", "", "")
            'Page 4
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtFolderEPDM.Text", Me.swftxtFolderEPDM.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftbPathStart.Text", Me.swftbPathStart.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtRootFolderPath.Text", Me.swftxtRootFolderPath.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtDataFile.Text", Me.swftxtDataFile.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbxSheetName.Text", Me.swfcbxSheetName.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbColumnsName.Text", Me.swfcbColumnsName.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbConfigurationName.Text", Me.swfcbConfigurationName.Text, "", "", "", "")

            ' SelectedIndex is stored as number text; a combo box with nothing selected writes
            ' "-1".
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbFolderProcess.SelectedIndex", Me.swfcbFolderProcess.SelectedIndex.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbCreateFiles.Checked", Me.swfcbCreateFiles.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbUpdateRev.Checked", Me.swfcbUpdateRev.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbColumnRevName.Text", Me.swfcbColumnRevName.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbNotCreateFolderIfEmpty.Checked", Me.swfcbNotCreateFolderIfEmpty.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftbTypeDate.Text", Me.swftbTypeDate.Text, "", "", "", "")
            'Model part add template
            Dim iNbrOfTemplates As Integer = 0
            ' The template list lives on the settings button's Tag. When the Tag is Nothing, no
            ' template keys are written, and any template keys already in the store are left as
            ' they were.
            If Not Me.swfbSettingModel.Tag Is Nothing Then
                Dim oTemplatesOptions As FilesTemplatesOptions = DirectCast(Me.swfbSettingModel.Tag, FilesTemplatesOptions)
                ' The count is written first, then one key per model numbered from 1, because the
                ' counter is incremented before each key name is built. With two models the store
                ' gets NbrOfTemplates "2", Template1 and Template2.
                myCADstandard.mcmyCAD.SaveXMLSetting("Options", "NbrOfTemplates", CStr(oTemplatesOptions.lstModels.Count), "", "", "", "")
                For Each clMod As clTemplates In oTemplatesOptions.lstModels
                    Dim stTemp As String = String.Empty
                    iNbrOfTemplates += 1
                    ' Each template is flattened to its extension, path and name joined by
                    ' semicolons, in that order: ext;path;name.
                    stTemp = clMod.sExt & ";" & clMod.sPath & ";" & clMod.sName
                    myCADstandard.mcmyCAD.SaveXMLSetting("Options", "Template" & iNbrOfTemplates, stTemp, "", "", "", "")
                Next
            End If
            ' Check-in options are also held on a button's Tag. enCkeckInType goes through CStr,
            ' so it is stored as its underlying number text rather than its member name.
            If Me.swfbSettingsCheckIn.Tag IsNot Nothing Then
                Dim oCheckInOptions As clCheckInOptions = DirectCast(Me.swfbSettingsCheckIn.Tag, clCheckInOptions)
                myCADstandard.mcmyCAD.SaveXMLSetting("Options", "sNbrLignes", CStr(oCheckInOptions.sNbrLignes), "", "", "", "")
                myCADstandard.mcmyCAD.SaveXMLSetting("Options", "enCkeckInType", CStr(oCheckInOptions.enCkeckInType), "", "", "", "")
                myCADstandard.mcmyCAD.SaveXMLSetting("Options", "sComment", oCheckInOptions.sComment, "", "", "", "")
                myCADstandard.mcmyCAD.SaveXMLSetting("Options", "ReplaceCheckin", CStr(oCheckInOptions.ReplaceCheckin), "", "", "", "")
            End If
            ' This key is written whether or not the template Tag is set, and unlike most keys it
            ' has no property suffix.
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtTemplateNameColumn", swftxtColunmTemplateFolder.Text, "", "", "", "")

            'page 5
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtSQLUser.Text", Me.swftxtSQLUser.Text, "", "", "", "")
            ' The password is kept protected for this Windows user: only this user's runs read this
            ' file back.
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtSQLPassword.Text", myPDMStandard2013.Talsaro.ePDMCore.Library.UserProtection.Protect(Me.swftxtSQLPassword.Text), "", "", "", "")

            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtDestExcelExtract.Text", Me.swftxtDestExcelExtract.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtTemplateExcelExtract.Text", Me.swftxtTemplateExcelExtract.Text, "", "", "", "")

            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtExtractRootFolderPath.Text", Me.swftxtExtractRootFolderPath.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtColunmExport.Text", Me.swftxtColunmExport.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtColumnConfig.Text", Me.swftxtColumnConfig.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbFileIdentifierExport.SelectedIndex", Me.swfcbFileIdentifierExport.SelectedIndex.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbProcessingOrder.SelectedIndex", Me.swfcbProcessingOrder.SelectedIndex.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbFileIdentifier.SelectedIndex", Me.swfcbFileIdentifier.SelectedIndex.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbEmptyCell.Checked", Me.swfcbEmptyCell.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbVar.Text", Me.swfcbVar.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbTypeConfig.SelectedIndex", Me.swfcbTypeConfig.SelectedIndex.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbTypeModif.SelectedIndex", Me.swfcbTypeModif.SelectedIndex.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfrbConfig.Checked", Me.swfrbConfig.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfrbAllConfig.Checked", Me.swfrbAllConfig.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtProcessConfigName.Text", Me.swftxtProcessConfigName.Text, "", "", "", "")

            ' These fields go to the "Settings" section with a "frmMain." prefix, not to
            ' "Options", so reading them back needs that section and key.
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swftbPath.Text", Me.swftbPath.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swftbReference.Text", Me.swftbReference.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swftbNewReference.Text", Me.swftbNewReference.Text, "", "", "", "")
            ' The keys end in ".CheckState", but the value written is CStr of the Checked boolean,
            ' which is "True" or "False" rather than a CheckState member.
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swfcbCheckPart.CheckState", CStr(Me.swfcbCheckPart.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swfcbCheckAssembly.CheckState", CStr(Me.swfcbCheckAssembly.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swfcbRecursiveReference.CheckState", CStr(Me.swfcbRecursiveReference.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swfCheckMultiAuto.CheckState", CStr(Me.swfCheckMultiAuto.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swfcbCheckDrawing.CheckState", CStr(Me.swfcbCheckDrawing.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swfcbRecursivity.CheckState", CStr(Me.swfcbRecursivity.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "frmMain.swfcbCorrespondingName.CheckState", CStr(Me.swfcbCorrespondingName.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Settings", "swftxtFileCorresponding.Text", Me.swftxtFileCorresponding.Text, "", "", "", "")

            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfrbTypeFiles.Checked", CStr(Me.swfrbTypeFiles.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtColunmExportFolder.Text", Me.swftxtColunmExportFolder.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftxtColumnLevel.Text", Me.swftxtColumnLevel.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbApplyPermissions.Checked", CStr(Me.swfcbApplyPermissions.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftbColumnPermission.Text", Me.swftbColumnPermission.Text, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbOnlyExtExtract.Checked", CStr(Me.swfcbOnlyExtExtract.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swftbOnlyExtExtract.Text", Me.swftbOnlyExtExtract.Text, "", "", "", "")
            ' The check-in user control produces its own text through StoreData, and that text is
            ' kept as one value whose layout belongs to the control.
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "SerializeOptionsCheckIn", Me.UcCheckinOptions1.StoreData, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbDependenciesOverwride.Checked", CStr(Me.swfcbDependenciesOverwride.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbGetAsBuild.Checked", CStr(Me.swfcbGetAsBuild.Checked), "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbReplaceCopy.Checked", Me.swfcbReplaceCopy.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbExtractAllAuto.Checked", Me.swfcbExtractAllAuto.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfcbShowAnalyse.Checked", Me.swfcbShowAnalyse.Checked.ToString, "", "", "", "")
            myCADstandard.mcmyCAD.SaveXMLSetting("Options", "swfrbSeachPDM.Checked", Me.swfrbSeachPDM.Checked.ToString, "", "", "", "")
            ' TimeToStop is seeded with "360" only when the read returns String.Empty, so a value
            ' already in the store is never overwritten by this save.
            If myCADstandard.mcmyCAD.GetXMLSetting("Options", "TimeToStop", "", "", "", "") = String.Empty Then myCADstandard.mcmyCAD.SaveXMLSetting("Options", "TimeToStop", "360", "", "", "", "")
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("SaveToolsOptions", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub
#End Region
#Region "Tree of view EPDM"
    ''' <summary>
    ''' Lists the names of the vault views that GetVaultViews returns through the ByRef array. When
    ''' the array is empty the function returns Nothing rather than an empty list, so callers must
    ''' test for Nothing. Any exception, including the one raised when oVault is still Nothing, is
    ''' logged and also yields Nothing.
    ''' </summary>
    Private Function GetListViewsEPDM() As List(Of String)
        Try
            Dim ppoViews() As EdmViewInfo = Nothing
            Dim palList As List(Of String) = New List(Of String)
            Call Me.oVault.GetVaultViews(ppoViews, False)
            If ppoViews.Length <> 0 Then
                For index As Integer = 0 To ppoViews.Length - 1
                    ' Only mbsVaultName is kept from each view, in the order GetVaultViews
                    ' returned them.
                    palList.Add(ppoViews(index).mbsVaultName)
                Next
                Return palList
            Else
                Return Nothing
            End If
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return Nothing
        End Try
    End Function
    'Connect to EPDM
    Private Function ConnectToEpdm(ByVal SettingMode As Boolean) As Boolean
        ' Logs in when SettingMode is False; when it is True, the existing oVault is used as it
        ' is. Either way, the trees and options are filled only if oVault reports IsLoggedIn, and
        ' that same flag is the result.
        Me.Cursor = Cursors.WaitCursor
        If SettingMode = False Then
            'Connexion à l'EPDM
            Try
                ' A new vault object replaces the old one on every login attempt. After a failed
                ' login, oVault therefore points at an instance that is not logged in, and the
                ' later IsLoggedIn check returns False.
                oVault = Nothing
                oVault = New EdmVault5
                oVault.Login(Me.swftxtLoginEpdm.Text, Me.swftxtPasswordEpdm.Text, Me.swfcbViewsEpdm.Text)
                ' The login fields are locked and the disconnect button is shown only after Login
                ' returns without throwing; on failure they stay editable so the user can try
                ' again.
                Me.swftxtLoginEpdm.Enabled = False
                Me.swftxtPasswordEpdm.Enabled = False
                Me.swfcbViewsEpdm.Enabled = False
                Me.swfbUnConnect.Visible = True

            Catch ex As Exception
                myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                ' The message joins a translated text, the chosen view name and the exception
                ' message. Execution then continues into the second Try, which returns False for
                ' the failed login.
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg002", "", "", "", "", "", "") & swfcbViewsEpdm.Text & ":" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try
        End If
        Try
            If oVault.IsLoggedIn Then
                AddNodesFolderPDM()
                ' The vault-held options are read only once IsLoggedIn is true, and they are kept
                ' in rtOptions for other members of the form.
                Me.rtOptions = OptionsmPDMtools.LoadmyPDMtoolsOptions(Me.oVault, "2025")
                ' SQL credentials from the vault options fill the boxes only when the user box is
                ' empty, so a user name already on the form, and the password beside it, are kept.
                If Me.swftxtSQLUser.Text = "" Then
                    Me.swftxtSQLUser.Text = rtOptions.Configuration.General_UserSQL
                    Me.swftxtSQLPassword.Text = rtOptions.Configuration.General_SQLPassWord
                End If
            End If
            Return oVault.IsLoggedIn
        Catch ex As Exception
            ' After logging, control leaves the Try without a Return, so the function yields
            ' False, the Boolean default. For example, SettingMode True with oVault still Nothing
            ' throws on IsLoggedIn and ends here.
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        Finally
            ' The wait cursor set at the top is restored here on every path, including a failed
            ' login, because the first Try's catch does not leave the method.
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds both folder trees: the vault tree with one root node for the selected view, and the
    ''' Windows tree with one node per drive. Each tree is cleared first, so a reconnect replaces
    ''' the nodes instead of adding a second copy.
    ''' </summary>
    Private Sub AddNodesFolderPDM()

        Dim Node As TreeNode, nodePoste As TreeNode
        ' ==========
        '  EPDM
        ' ==========
        Node = New TreeNode(Me.swfcbViewsEpdm.Text)
        ' The root node carries the vault's RootFolder object in its Tag. AddNodesEPDM receives
        ' this node before it is expanded.
        Node.Tag = Me.oVault.RootFolder
        Me.tvEPDM.Nodes.Clear()
        Me.tvEPDM.Nodes.Add(Node)
        Me.tvEPDM.Sort()
        ' Afficher les sous-dossiers
        AddNodesEPDM(Node)
        Node.Expand()
        ' ==========
        ' POSTE DE TRAVAIL
        ' ==========
        nodePoste = New TreeNode(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.PosteTravail.Text", "", "", "", "", "", ""))
        Me.tvWindows.Nodes.Clear()
        Me.tvWindows.Nodes.Add(nodePoste)
        nodePoste.Expand()

        ' ==========
        ' LES DISQUES LOCAUX
        ' ==========
        For Each M In My.Computer.FileSystem.Drives
            ' Each drive has its own Try, so an error on one drive is logged and shown in a
            ' message box, and the loop moves on to the next drive.
            Try
                ' The drive name with backslashes removed is used as both key and text, so "C:\"
                ' appears as "C:", while the Tag keeps the full "C:\" root path.
                Node = nodePoste.Nodes.Add(M.Name.Replace("\", ""), M.Name.Replace("\", ""))
                Node.Tag = M.Name
                Node.Expand()
            Catch ex As Exception
                myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msgError", "", "", "", "", "", "") & vbCrLf & ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
    End Sub
#End Region
End Class
End Namespace
