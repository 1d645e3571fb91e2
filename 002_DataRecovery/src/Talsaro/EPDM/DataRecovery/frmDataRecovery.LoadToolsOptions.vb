' Restores the data recovery form's saved options when it loads: it reads each stored setting by
' section and key and writes it into the matching control. The reads come mostly from the
' "Options" section, with some from "Settings" under keys prefixed "frmMain.". Some controls get
' their enabled or visible state from the value just restored. Template and check-in settings are
' rebuilt into option objects and kept in the Tag of their settings buttons. Serialized check-in
' options are handed to the check-in user control. Any failure outside the date pickers is logged
' and stops the rest of the restore.
Imports EPDM.Interop.epdm
Imports Microsoft.Office.Interop
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.CompilerServices
Imports DataRecovery.Talsaro.EPDM.DataRecovery.clDeclare
Imports myPDMDataRecovery
Imports org.pdfclown.documents.contents.layers
Imports SolidWorks.Interop.sldworks
Imports System.Runtime.Hosting
Imports EPDM.Interop.EPDMResultCode
Imports WindowsFormsIntegration
Imports System.Windows

Namespace Talsaro.EPDM.DataRecovery
Partial Public Class frmDataRecovery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs synchronously on the calling thread despite its name. It assigns control properties
    ''' directly, so it must run on the form's UI thread. The third argument of every GetXMLSetting
    ''' call is the fallback value; the "NotFound" check on templates below depends on this. Text
    ''' read into Checked or SelectedIndex is converted implicitly by Visual Basic, so stored text
    ''' that does not convert throws.
    ''' </summary>
    Private Sub LoadToolsOptionsAsync()
        ' One outer handler covers every read, so the first failing conversion skips all settings
        ' after it, leaving those controls at their designer state.
        Try
            Dim sView As String
            'View
            sView = myCADstandard.mcmyCAD.GetXMLSetting("Options", "cbxViews.Text", "", "", "", "")
            myCADstandard.mcControl.GetFormState3(Me, False, "", "", "", "", False)

            Dim cpt As Integer
            ' The view is matched by its displayed text, not by index, and the first match wins.
            ' An empty stored value, or one not in the list, leaves the current selection
            ' untouched.
            If sView <> "" Then
                For cpt = 0 To swfcbViewsEpdm.Items.Count - 1
                    If swfcbViewsEpdm.GetItemText(swfcbViewsEpdm.Items(cpt)) = sView Then
                        swfcbViewsEpdm.SelectedIndex = cpt
                        Exit For
                    End If
                Next
            End If

            swftxtLoginEpdm.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtLoginEpdm.Text", "", "", "", "")


            ' The stored string "True" or "False" becomes a Boolean through Visual Basic's
            ' implicit conversion. Other text raises InvalidCastException, which ends up in the
            ' outer Catch.
            swfcbExclureExt.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbExclureExt.Checked", False.ToString, "", "", "")
            swfcbCopieOnlyExt.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbCopieOnlyExt.Checked", False.ToString, "", "", "")
            swfcbReplaceCopy.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbReplaceCopy.Checked", False.ToString, "", "", "")
            swfcbCopieRecurcive.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbCopieRecurcive.Checked", False.ToString, "", "", "")
            swfcbNamesFiles.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbNamesFiles.Checked", False.ToString, "", "", "")
            swftbNamesFiles.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbNamesFiles.Text", "", "", "", "")
            swfcbDateCreation.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbDateCreation.Checked", False.ToString, "", "", "")
            swfcbCreateFolderPDM.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbCreateFolderPDM.Checked", False.ToString, "", "", "")
            ' The start path box is editable only while folder creation in PDM is checked, so it
            ' follows the value just restored.
            swftbPathStart.Enabled = swfcbCreateFolderPDM.Checked
            swftbFilePathToCopy.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbFilePathToCopy.Text", "", "", "", "")
            swfcbNotCreateFolderIfEmpty.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbNotCreateFolderIfEmpty.Checked", False.ToString, "", "", "")
            Try
                ' A stored date is converted using the current culture's format. A value that does
                ' not parse, or falls outside the picker's allowed range, makes the picker fall
                ' back to Now instead of aborting the whole load.
                swfdtpCreationDateBegin.Value = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfdtpCreationDateBegin.Value", Now.ToString, "", "", "")
            Catch ex As Exception
                swfdtpCreationDateBegin.Value = Now
            End Try
            Try
                swfdtpCreationDateEnd.Value = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfdtpCreationDateEnd.Value", Now.ToString, "", "", "")
            Catch ex As Exception
                swfdtpCreationDateEnd.Value = Now
            End Try
            Try
                swfdtpModifyDateBegin.Value = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfdtpModifyDateBegin.Value", Now.ToString, "", "", "")
            Catch ex As Exception
                swfdtpModifyDateBegin.Value = Now
            End Try
            Try
                swfdtpModifyDateEnd.Value = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfdtpModifyDateEnd.Value", Now.ToString, "", "", "")
            Catch ex As Exception
                swfdtpModifyDateEnd.Value = Now
            End Try
            swfcbDateModify.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbDateModify.Checked", False.ToString, "", "", "")
            swfrbCopyExplorer.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbCopyExplorer.Checked", True.ToString, "", "", "")
            swfrbCopyTxtFile.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbCopyTxtFile.Checked", False.ToString, "", "", "")
            swftbFilePathToCopy.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbFilePathToCopy.Text", "", "", "", "")
            swftbExclureExt.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbExclureExt.Text", "", "", "", "")
            swftbCopieOnlyExt.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbCopieOnlyExt.Text", "", "", "", "")
            swftxtFolderEPDM.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtFolderEPDM.Text", "", "", "", "")
            swftbPathStart.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbPathStart.Text", "", "", "", "")
            swftxtRootFolderPath.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtRootFolderPath.Text", "", "", "", "")

            'swMacroTab
            swftxtDataFile.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtDataFile.Text", "", "", "", "")

            Dim sSheetName As String
            ' In AutoMode the sheet selection is not restored, so whatever selection is already
            ' set is kept. Otherwise the stored sheet is matched by displayed text, like the view
            ' above.
            If Not AutoMode Then
                sSheetName = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbxSheetName.Text", "", "", "", "")
                If sSheetName <> "" Then
                    For cpt = 0 To swfcbxSheetName.Items.Count - 1
                        If swfcbxSheetName.GetItemText(swfcbxSheetName.Items(cpt)) = sSheetName Then
                            swfcbxSheetName.SelectedIndex = cpt
                            Exit For
                        End If
                    Next
                End If
            End If
            swfcbColumnsName.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbColumnsName.Text", "FileName", "", "", "")
            swfcbConfigurationName.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbConfigurationName.Text", "ConfigName", "", "", "")
            ' The fallback index is the text of GetHashCode on the GetOldOptionProcessingOrder
            ' result. A stored or fallback index outside the item range throws and aborts the
            ' remaining reads.
            swfcbProcessingOrder.SelectedIndex = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbProcessingOrder.SelectedIndex", GetOldOptionProcessingOrder.GetHashCode.ToString, "", "", "")
            swfcbEmptyCell.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbEmptyCell.Checked", False.ToString, "", "", "")
            swfcbFileIdentifier.SelectedIndex = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbFileIdentifier.SelectedIndex", GetOldOptionFileIdenfifier.GetHashCode.ToString, "", "", "")
            swftbTypeDate.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbTypeDate.Text", "", "", "", "")
            swfcbFolderProcess.SelectedIndex = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbFolderProcess.SelectedIndex", GetOldOptionFolder.GetHashCode.ToString, "", "", "")
            ' Index 2 is the template command mode, and only that mode shows the folder template
            ' column panel. Any other index hides it.
            If swfcbFolderProcess.SelectedIndex = 2 Then 'Template Command
                swflpColonneFolderTemplate.Visible = True
            Else
                swflpColonneFolderTemplate.Visible = False
            End If

            swfcbCreateFiles.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbCreateFiles.Checked", False.ToString, "", "", "")
            ' The template settings button is usable only while file creation is checked.
            swfbSettingModel.Enabled = swfcbCreateFiles.Checked
            swfcbUpdateRev.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbUpdateRev.Checked", False.ToString, "", "", "")
            swfcbColumnRevName.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbColumnRevName.Text", "Revision", "", "", "")
            ' When revision update is off, the revision column box is disabled. When it is on, the
            ' box's current Enabled state is left as it is.
            If swfcbUpdateRev.Checked = False Then
                swfcbColumnRevName.Enabled = False
            End If


            'read Templates
            Dim NbrOfTemplates As Integer = myCADstandard.mcmyCAD.GetXMLSetting("Options", "NbrOfTemplates", "0", "", "", "")
            Dim NewSettingModel As New FilesTemplatesOptions

            NewSettingModel.sColName = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbColumnTemplate.Text", "TemplateName", "", "", "")

            ' Templates are stored as "Template1" to "TemplateN". Missing or empty entries are
            ' skipped, so the list may hold fewer than NbrOfTemplates items.
            For i As Integer = 1 To NbrOfTemplates
                Dim sTemp As String = Nothing
                sTemp = myCADstandard.mcmyCAD.GetXMLSetting("Options", "Template" & i, "NotFound", "", "", "")
                If sTemp <> "NotFound" AndAlso sTemp <> "" Then
                    ' Each entry is "ext;path;name". For example, "A;B;C" gives sExt "A", sPath
                    ' "B", sName "C", and any fields after the third are ignored. An entry with
                    ' fewer than three fields throws IndexOutOfRangeException and stops the load.
                    NewSettingModel.lstModels.Add(New clTemplates With {.sExt = sTemp.Split(";")(0), .sPath = sTemp.Split(";")(1), .sName = sTemp.Split(";")(2)})
                End If
            Next

            ' The template options live in the settings button's Tag rather than in a form field,
            ' so any code reading them must cast the Tag back to FilesTemplatesOptions.
            swfbSettingModel.Tag = NewSettingModel


            Dim NewSettingCheckIn As New clCheckInOptions

            ' The fallbacks are 500 lines, check-in type 0, the comment "DataRecovery" and no
            ' replacement on check-in. The result is stored in the check-in settings button's Tag.
            NewSettingCheckIn.sNbrLignes = myCADstandard.mcmyCAD.GetXMLSetting("Options", "sNbrLignes", "500", "", "", "")
            NewSettingCheckIn.enCkeckInType = myCADstandard.mcmyCAD.GetXMLSetting("Options", "enCkeckInType", "0", "", "", "")
            NewSettingCheckIn.sComment = myCADstandard.mcmyCAD.GetXMLSetting("Options", "sComment", "DataRecovery", "", "", "")
            NewSettingCheckIn.ReplaceCheckin = myCADstandard.mcmyCAD.GetXMLSetting("Options", "ReplaceCheckin", False.ToString, "", "", "")

            swfbSettingsCheckIn.Tag = NewSettingCheckIn

            ' The key "swftxtTemplateNameColumn" differs from the control's name. Code that saves
            ' this value must use the same key, or it will never be read back.
            swftxtColunmTemplateFolder.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtTemplateNameColumn", "", "", "", "")

            swfcbTypeModif.SelectedIndex = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbTypeModif.SelectedIndex", GetOldOptionTypeModif.GetHashCode.ToString, "", "", "")

            ' The SQL panel is disabled only when modification type 0 is chosen and revision
            ' update is off. Index 0 with revision update on enables it, and any other type
            ' enables it whatever the revision setting.
            If swfcbTypeModif.SelectedIndex = 0 Then
                If swfcbUpdateRev.Checked Then
                    PanelSQL.Enabled = True
                Else
                    PanelSQL.Enabled = False
                End If
            Else
                PanelSQL.Enabled = True
            End If

            ' When rtOptions is available, its configured SQL user and password are the fallbacks.
            ' Otherwise the fallback is empty.
            If rtOptions IsNot Nothing Then
                swftxtSQLUser.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtSQLUser.Text", rtOptions.Configuration.General_UserSQL, "", "", "")
                ' The stored password, or the configuration fallback, goes through
                ' UserProtection.Unprotect before display. A fallback must therefore be in the
                ' same protected form as a saved value.
                swftxtSQLPassword.Text = myPDMStandard2013.Talsaro.ePDMCore.Library.UserProtection.Unprotect(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtSQLPassword.Text", rtOptions.Configuration.General_SQLPassWord, "", "", ""))
            Else
                swftxtSQLUser.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtSQLUser.Text", "", "", "", "")
                swftxtSQLPassword.Text = myPDMStandard2013.Talsaro.ePDMCore.Library.UserProtection.Unprotect(myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtSQLPassword.Text", "", "", "", ""))
            End If

            swftxtDestExcelExtract.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtDestExcelExtract.Text", "", "", "", "")
            swftxtTemplateExcelExtract.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtTemplateExcelExtract.Text", "", "", "", "")
            swftxtExtractRootFolderPath.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtExtractRootFolderPath.Text", "", "", "", "")
            swftxtColunmExport.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtColunmExport.Text", "FileName", "", "", "")
            swftxtColumnConfig.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtColumnConfig.Text", "ConfigName", "", "", "")
            ' Unlike the other index settings, the export file identifier falls back to the
            ' literal index 0 rather than an old-option value.
            swfcbFileIdentifierExport.SelectedIndex = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbFileIdentifierExport.SelectedIndex", "0", "", "", "")
            swfcbTypeConfig.SelectedIndex = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbTypeConfig.SelectedIndex", GetOldOptionConfig.GetHashCode.ToString, "", "", "") 'DRC-8-3-3 2019.27.02.00

            ' Index 0 hides the configuration column panel and index 1 shows it. Any other index
            ' leaves its visibility unchanged.
            Select Case swfcbTypeConfig.SelectedIndex
                Case 0 'None
                    swftlpColoneConfig.Visible = False
                Case 1 'Read column
                    swftlpColoneConfig.Visible = True
            End Select

            ' Both configuration radio buttons are assigned. If they share a container, checking
            ' one unchecks the other, so the later True assignment decides the final state.
            swfrbConfig.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbConfig.Checked", False.ToString, "", "", "")
            swfrbAllConfig.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbAllConfig.Checked", True.ToString, "", "", "")
            swftxtProcessConfigName.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtProcessConfigName.Text", "@", "", "", "")

            ' These fallbacks are the controls' current text, so when nothing is stored the
            ' designer values stay in place.
            swftbPath.Text = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swftbPath.Text", swftbPath.Text, "", "", "")
            swftbReference.Text = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swftbReference.Text", swftbReference.Text, "", "", "")
            swftbNewReference.Text = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swftbNewReference.Text", swftbNewReference.Text, "", "", "")

            ' These keys end in "CheckState" but are read into Checked, so the stored text must
            ' convert to a Boolean.
            swfcbCheckPart.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swfcbCheckPart.CheckState", True.ToString, "", "", "")
            swfcbCheckAssembly.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swfcbCheckAssembly.CheckState", True.ToString, "", "", "")
            swfcbRecursiveReference.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swfcbRecursiveReference.CheckState", False.ToString, "", "", "")
            swfCheckMultiAuto.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swfCheckMultiAuto.CheckState", True.ToString, "", "", "")
            swfcbCheckDrawing.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swfcbCheckDrawing.CheckState", True.ToString, "", "", "")
            swfcbRecursivity.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swfcbRecursivity.CheckState", True.ToString, "", "", "")

            swfrbTypeFiles.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbTypeFiles.Checked", True.ToString, "", "", "")
            swfcbCorrespondingName.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "frmMain.swfcbCorrespondingName.CheckState", False.ToString, "", "", "")
            ' The corresponding-name control is enabled only while the matching option is checked.
            upName.Enabled = swfcbCorrespondingName.Checked
            swftxtFileCorresponding.Text = myCADstandard.mcmyCAD.GetXMLSetting("Settings", "swftxtFileCorresponding.Text", "", "", "", "")
            ' If the file type option is off, the folder option is checked explicitly so that one
            ' of the pair is always selected.
            If swfrbTypeFiles.Checked = False Then
                swfrbTypeFolders.Checked = True
            End If

            swftxtColunmExportFolder.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtColunmExportFolder.Text", "", "", "", "")
            swftxtColumnLevel.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftxtColumnLevel.Text", "", "", "", "")

            swfcbApplyPermissions.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbApplyPermissions.Checked", False.ToString, "", "", "")
            swftbColumnPermission.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbColumnPermission.Text", "", "", "", "")
            ' The permission column box is enabled only while permission application is checked.
            If swfcbApplyPermissions.Checked Then
                swftbColumnPermission.Enabled = True
            Else
                swftbColumnPermission.Enabled = False
            End If

            swfcbOnlyExtExtract.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbOnlyExtExtract.Checked", False.ToString, "", "", "")
            ' The extract extension box follows its checkbox.
            swftbOnlyExtExtract.Enabled = swfcbOnlyExtExtract.Checked
            swftbOnlyExtExtract.Text = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swftbOnlyExtExtract.Text", "", "", "", "")


            swfcbDependenciesOverwride.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbDependenciesOverwride.Checked", True.ToString, "", "", "")
            swfcbGetAsBuild.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbGetAsBuild.Checked", False.ToString, "", "", "")

            ' With no serialized check-in options stored, the settings from GetOldOptionsCheckIn
            ' are converted to a configuration string by SaveConfigurationToConfigString. They are
            ' then loaded through the same LoadData call that a stored string uses.
            Dim sSerialise As String = myCADstandard.mcmyCAD.GetXMLSetting("Options", "SerializeOptionsCheckIn", "", "", "", "") 'DRC-9-1-3 2019.03.21.00
            If sSerialise = String.Empty Then
                Dim setting As myPDMStandard2013.ucCheckinOptions.SettingCheckIn = GetOldOptionsCheckIn()
                SaveConfigurationToConfigString(sSerialise, setting)
                UcCheckinOptions1.LoadData(Language, sSerialise)
            Else
                UcCheckinOptions1.LoadData(Language, sSerialise)
            End If

            ' The fallback is the checkbox's current state, so a missing key leaves it unchanged.
            swfcbExtractAllAuto.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbExtractAllAuto.Checked", swfcbExtractAllAuto.Checked.ToString, "", "", "") 'DRC-8-3-3 2019.27.02.05
            swfcbShowAnalyse.Checked = myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfcbShowAnalyse.Checked", True.ToString, "", "", "")

            ' The stored text is converted to Boolean for the condition. Both radio buttons are
            ' then set explicitly to opposite values, so exactly one is checked whatever their
            ' container.
            If myCADstandard.mcmyCAD.GetXMLSetting("Options", "swfrbSeachPDM.Checked", True.ToString, "", "", "") Then
                swfrbSeachPDM.Checked = True 'DRC-9-0-0-5 2019.07.00.00
                swfrbChangeReference.Checked = False
            Else
                swfrbSeachPDM.Checked = False 'DRC-9-0-0-5 2019.07.00.00
                swfrbChangeReference.Checked = True
            End If


            ' A new ToolTip is created on every call.
            Dim ToolTip1 As New ToolTip()

            ' The tooltip joins two translated messages with a carriage return, Chr(13), which
            ' shows them on separate lines.
            ToolTip1.SetToolTip(swfcbProcessingOrder, myCADstandard.mcmyCAD.Traduction2("msg176") & Chr(13) & myCADstandard.mcmyCAD.Traduction2("msg177"))


        Catch ex As Exception
            ' The method name is logged first, then the exception details. Settings after the
            ' point of failure are left at their current values.
            myCADstandard.myCAD_WriteInLog("LoadToolsOptions")
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

End Class
End Namespace
