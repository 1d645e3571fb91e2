' Copies the settings shown on the task options form into the shared configuration object
' rtcmTaskConfigMng, and writes a few event flags into the vault's "myPDMtools" dictionary.
' SaveOptions runs one section per feature, top to bottom, each in its own Try, so a failing
' section is logged and the remaining sections still run. Only the SQL credential check and the
' validating storeData calls of child controls stop the save early; they select the tab to show
' and return False. The rest of the file is a folder picker that fills the log path text box,
' which SaveOptions later reads.
Imports System.IO
Imports System.Security.AccessControl
Imports Microsoft.Win32
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports TorteLin.PDM

Namespace myPDMtools
Partial Friend Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every section has run without a validation failure. Steps run in
    ''' order and nothing is rolled back, so an early False leaves the vault dictionary and every
    ''' section saved before the failing one already updated.
    ''' </summary>
    Private Function SaveOptions() As Boolean
        Try
            Dim edit As IEdmDictionary5
            Try
                ' The second argument asks the vault to create the dictionary if it does not exist
                ' yet. Every value stored in it is a string.
                edit = oVault.GetDictionary("myPDMtools", True)
                Dim log As String = String.Empty

                'Event
                edit.StringSetAt("SerialNumber_Event", CuSerialNumber1.GetSerialNumberCount.ToString)

                edit.StringSetAt("SerialNumber_FistVar", CuSerialNumber1.GetFistVar)

                ' The checkbox is saved as the string "1" or "0", because the dictionary holds
                ' only text.
                If Me.swfcbAddAuto.Checked = True Then
                    edit.StringSetAt("PDMRebuilt_Event", "1")
                Else
                    edit.StringSetAt("PDMRebuilt_Event", "0")
                End If

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in Event.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            ' Credentials are checked only when a SQL user name is typed; an empty user name skips
            ' the check. On failure the method returns before any configuration field is assigned.
            If swftbUserSQL.Text <> "" Then
                If myPDMStandard.mcPdm.IsValideConnectionSQL(swftbUserSQL.Text, swftbPassWord_sa.Text, oVault) = False Then
                    myPDMStandard.mcControl.ShowMessage(myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg039"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            'Options
            Try
                ' The language is stored as a list position, so the order of the combo box items
                ' must match what readers of General_Language expect.
                rtcmTaskConfigMng.Configuration.General_Language = ComboBoxLanguage.SelectedIndex
                ' The value is inverted: an unchecked notification box sets DisableNotify to True.
                rtcmTaskConfigMng.Configuration.General_DisableNotify = (Me.swfcbNotification.Checked = False)
                rtcmTaskConfigMng.Configuration.General_ShowLegacyTools = Me.swfckbShowLegacyTools.Checked
                rtcmTaskConfigMng.Configuration.General_CreateLog = Me.swfcbCreateLog.Checked
                rtcmTaskConfigMng.Configuration.General_Pathlog = swftxtPathLog.Text
                ' CInt throws on text that is not a number. The catch below then skips the report,
                ' task, SQL and version fields that follow in this block.
                rtcmTaskConfigMng.Configuration.General_DayLogKeep = CInt(swfnudDayLog.Text)
                rtcmTaskConfigMng.Configuration.General_PathReport = swftbGlobReport.Text
                rtcmTaskConfigMng.Configuration.General_PathTask = swftbGlobTask.Text
                rtcmTaskConfigMng.Configuration.General_UserSQL = swftbUserSQL.Text
                rtcmTaskConfigMng.Configuration.General_SQLPassWord = swftbPassWord_sa.Text

                'Specific Version SW
                If IsNumeric(General_VersionSW.Text) Then
                    ' A numeric entry is stored as an offset from 1992, for example "2020" gives
                    ' 28. Non-numeric text stores an empty string instead.
                    rtcmTaskConfigMng.Configuration.General_VersionSWUsed = (CInt(General_VersionSW.Text) - 1992)
                Else
                    rtcmTaskConfigMng.Configuration.General_VersionSWUsed = ""
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in Options.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'AdvancedBom
                rtcmTaskConfigMng.Configuration.AdvancedBom_Activate = swfcbActiveAvancedBOM.Checked
                rtcmTaskConfigMng.Configuration.AdvancedBom_ForceUser = swfcbAdvancedBOMForceUser.Checked
                rtcmTaskConfigMng.Configuration.AdvancedBom_NameUser = swftxtuserAdvancedBOM.Text
                rtcmTaskConfigMng.Configuration.AdvancedBom_PassUser = swftxtPasswordAdvancedBOM.Text
                rtcmTaskConfigMng.Configuration.AdvancedBom_ActivateName = swftxtNameMenuAdvancedBOM.Text
                rtcmTaskConfigMng.Configuration.AdvancedBOM_SeparatorCSV = swfSeparateur.Text
                ' The PDF folder and PDF name use TextValueWithIDCounter, not the plain TextValue
                ' read from the viewer controls further down.
                rtcmTaskConfigMng.Configuration.AdvancedBOM_PDFFolder = swftxtPathPDF.TextValueWithIDCounter
                rtcmTaskConfigMng.Configuration.AdvancedBOM_blRecurcive = swfcbRecurcive.Checked
                rtcmTaskConfigMng.Configuration.AdvancedBOM_PDFName = swftxtNamePDF.TextValueWithIDCounter
                rtcmTaskConfigMng.Configuration.AdvancedBOM_ExportLevel = swfcbAddColumn.Checked
                rtcmTaskConfigMng.Configuration.AdvancedBOM_ExportLevelNumber = swfrbDetail.Checked
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in AdvancedBOM.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'PDMSearch
                If CuControlPDMSearch1.storeData(rtcmTaskConfigMng, myPDMStandard) = False Then
                    ' Each child control validates its own page. On failure the tab with the given
                    ' index is brought forward so the user sees the problem before the method
                    ' returns False.
                    Me.swftbOptions.SelectTab(0)
                    Return False
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in PDMSearch.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'PDMCheck
                If swfckbShowLegacyTools.Checked Then
                    If CuControlPDMCheck1.storeData(rtcmTaskConfigMng, myPDMStandard) = False Then
                        Me.swftbOptions.SelectTab(6)
                        Return False
                    End If
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in PDMCheck.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'CopyLink
                If CuCopyLink1.storeData(rtcmTaskConfigMng, myPDMStandard) = False Then
                    Me.swftbOptions.SelectTab(7)
                    Return False
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in CopyLink.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'SerialNumber
                If swfckbShowLegacyTools.Checked Then
                    If CuSerialNumber1.storeData(rtcmTaskConfigMng, myPDMStandard) = False Then
                        Me.swftbOptions.SelectTab(0)
                        Return False
                    End If
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in SerialNumber.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                ' Unlike the other child controls, CuOptions receives only the configuration and
                ' not myPDMStandard.
                If CuOptions.storeData(rtcmTaskConfigMng) = False Then
                    Me.swftbOptions.SelectTab(2)
                    Return False
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in CuOptions.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                If swfckbShowLegacyTools.Checked Then
                    ' Lists for differents options Tools
                    CuGroup1.storeData(rtcmTaskConfigMng)
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in CuGroup1.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'PDMRebuild
                rtcmTaskConfigMng.Configuration.PDMRebuild_VersionSWUsed = ""
                rtcmTaskConfigMng.Configuration.PDMRebuild_Activate = swfckPDMRebuild.Checked
                rtcmTaskConfigMng.Configuration.PDMRebuild_ActivateName = swftxtNameMenuPDMRebuild.Text
                rtcmTaskConfigMng.Configuration.PDMRebuild_Comment = swftbPDMRComment.Text
                rtcmTaskConfigMng.Configuration.PDMRebuild_TypeRebuild = swfcbRebuild.SelectedIndex
                rtcmTaskConfigMng.Configuration.PDMRebuild_ExtractDependencies = swfcbExtractDependencies.Checked

                Dim ListPathFolder As New List(Of String)
                ' Only top-level tree nodes are visited. Each folder path is taken from the node's
                ' Tag, not from its displayed text.
                For Each nTV As TreeNode In swftvFolderRebuild.Nodes
                    ListPathFolder.Add(CStr(nTV.Tag))
                Next
                ' The stored list is replaced as a whole, so folders removed from the tree
                ' disappear from the configuration.
                rtcmTaskConfigMng.Configuration.PDMRebuild_CheckAutoFolder = ListPathFolder

                Dim ListIgnoredState As New List(Of String)
                For Each lvi As ListViewItem In swflvState.Items
                    ListIgnoredState.Add(CStr(lvi.Tag))
                Next
                ' The state list is saved whether or not the ignore option is checked, so it
                ' survives switching the option off and on.
                rtcmTaskConfigMng.Configuration.PDMRebuild_IgnoredState = swfcbCheckState.Checked
                rtcmTaskConfigMng.Configuration.PDMRebuild_IgnoredStateList = ListIgnoredState

                rtcmTaskConfigMng.Configuration.PDMRebuild_ReplaceVersion = swfcbPDMRebuildReplace.Checked

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in PDMRebuild.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'Report
                If Not (UcPDMReport1.StoreData(rtcmTaskConfigMng, myPDMStandard, rtcmTaskConfigMng.Configuration.PDMReport_Options)) Then
                    Me.swftbOptions.SelectTab(0)
                    Return False
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in UcPDMReport1.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'Properties
                rtcmTaskConfigMng.Configuration.PDMProperties_Activate = PDMProperties_swfcbActivate.Checked
                rtcmTaskConfigMng.Configuration.PDMProperties_ActivateName = swftxtNameMenuPDMProperties.Text
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in PDMProperties.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'PDMPropertiesCard
                UcPdmPropertiesCardSetupPage.StoreData()
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in PDMPropertiesCard.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'DataRecovery
                rtcmTaskConfigMng.Configuration.DataRecovery_Options = UcDataRecovery1.StoreData()
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in DataRecovery.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'CacheRefresh
                If Directory.Exists(rtcmTaskConfigMng.Configuration.CacheRefresh_FolderExe) Then
                    ' Files are copied from stPathFolderAddins and overwrite any file of the same
                    ' name in the target.
                    For Each File As String In Directory.GetFiles(stPathFolderAddins)
                        ' Each file has its own Try, so one file that cannot be copied is logged
                        ' and the rest are still copied.
                        Try
                            ' Extensions are lowercased before comparing, so ".DLL" and ".Exe"
                            ' match too.
                            If (Path.GetExtension(File).ToLower = ".dll") Or (Path.GetExtension(File).ToLower = ".exe") Then
                                IO.File.Copy(File, Path.Combine(rtcmTaskConfigMng.Configuration.CacheRefresh_FolderExe, Path.GetFileName(File)), True)
                            End If
                        Catch ex As Exception
                            myPDMStandard.myCAD_WriteInLog("Error in SaveOptions", False)
                            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
                        End Try
                    Next
                End If

            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in CacheRefresh.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'Viewer
                rtcmTaskConfigMng.Configuration.Viewer_Activate = Viewer_ActiveContextMenu.Checked
                rtcmTaskConfigMng.Configuration.Viewer_ActivateName = Viewer_NameContext.Text

                rtcmTaskConfigMng.Configuration.Viewer_ShowToolbar = Viewer_swfcbShowToolbar.Checked
                rtcmTaskConfigMng.Configuration.Viewer_ShowAttribut = Viewer_swfcbShowAttribut.Checked
                rtcmTaskConfigMng.Configuration.Viewer_ShowAttributConfigOrPerso = Me.swfcbViewerConfigOrPerso.Checked
                Dim li_ValueAttribut As New List(Of String)
                ' All controls under the viewer attribute page are collected once, so each name
                ' lookup in the loop searches this list.
                Dim li_AllAttribut As List(Of Control) = GetControls(New Control() {swpViewerAttribut})
                ' A count of 0 runs no iterations and stores an empty list.
                For i As Integer = 1 To swfnudNumberProperties.Value            'Each listview (combobox)
                    ' Format gives three-digit names: 1 becomes "Viewer_swfuccName001" and 12
                    ' becomes "Viewer_swfuccName012". A name that is not found is skipped, so the
                    ' list can be shorter than the count.
                    Dim ControlValueAttribut As Control = GetControlByName("Viewer_swfuccName" & Format(i, "00#"), li_AllAttribut)
                    If ControlValueAttribut IsNot Nothing Then
                        With CType(ControlValueAttribut, ucConcatFileName)
                            li_ValueAttribut.Add(.TextValue)
                        End With
                    End If

                Next
                rtcmTaskConfigMng.Configuration.Viewer_ValueAttribut = li_ValueAttribut

                rtcmTaskConfigMng.Configuration.Viewer_InstanceUnique = swfrbOpenInstanceUnique.Checked
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in Viewer.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'DocBundle
                rtcmTaskConfigMng.Configuration.DocBundle_Activate = swfcbActiveDocBundle.Checked
                ' Besides saving, this keeps the menu name box enabled only while DocBundle is
                ' active.
                swftxtNameMenuDocBundle.Enabled = swfcbActiveDocBundle.Checked
                rtcmTaskConfigMng.Configuration.DocBundle_ActivateName = swftxtNameMenuDocBundle.Text
                ' SelectedItem is Nothing when no favorite is selected, and that is what gets
                ' stored.
                rtcmTaskConfigMng.Configuration.DocBundle_DefaultFavorite = swfcbDocBundleFavorites.SelectedItem
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in DocBundle.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'EpdmTraceWorkflow
                rtcmTaskConfigMng.Configuration.EpdmTraceWorkflow_Activate = swfcbEpdmTraceWorkflow.Checked
                rtcmTaskConfigMng.Configuration.EpdmTraceWorkflow_ActivateName = swftxtNameMenuEpdmTraceWorkflow.Text
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in DocBundle.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'Range Counter
                rtcmTaskConfigMng.Configuration.RangeCounter_ActiveCreateRange = swfcbActiveRange.Checked
                rtcmTaskConfigMng.Configuration.RangeCounter_ActiveCreateRangeName = swftbContextMenuRange.Text
                rtcmTaskConfigMng.Configuration.RangeCounter_ForceCounter = swfcbRangeForceCounter.Checked
                rtcmTaskConfigMng.Configuration.RangeCounter_ActiveImportRange = swfcbActiveImportRange.Checked
                rtcmTaskConfigMng.Configuration.RangeCounter_ActiveImportRangeName = swftbContextMenuRangeImport.Text
                ' Like the favorite above, the counter name comes from SelectedItem and is Nothing
                ' when no counter is selected.
                rtcmTaskConfigMng.Configuration.RangeCounter_ForceCounterName = swfcbLstCounter.SelectedItem
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in RangeCounter.storeData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'DragToPDM
                UcDragToPDMSetupPage.StoreData(rtcmTaskConfigMng, False)
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in DragToPDM.SaveData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'PDMOutsourcing
                ucOutsourcingOptions.SaveOption(rtcmTaskConfigMng)
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in PDMOutsourcing.SaveData", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            Try
                'Cards Actions
                ucCardActionsConfiguration.SaveDatas(rtcmTaskConfigMng)
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Error in CardActions.SaveDatas", False)
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try

            ' Reached only when no validation returned False. Sections that failed with an
            ' exception are already logged but still count as saved here.
            Return True
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in SaveOptions", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    Private Sub swfbSelectPathLog_Click(sender As Object, e As EventArgs) Handles swfbSelectPathLog.Click
        Try
            ' The dialog starts in the folder currently typed in the log path box and shows that
            ' same text as its title.
            Dim fDialog As FolderSelect.FolderSelectDialog = Me.myPDMStandard.mcControl.OpenFolderDialog
            fDialog.InitialDirectory = Me.swftxtPathLog.Text
            fDialog.Title = swftxtPathLog.Text

            ' Cancelling leaves the text box unchanged. A chosen folder reaches the configuration
            ' only when SaveOptions copies the text box into General_Pathlog.
            If fDialog.ShowDialog(Me.Handle) = DialogResult.OK Then
                swftxtPathLog.Text = fDialog.SelectedPath
            End If

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in swfbSelectPathLog_Click", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

End Class
End Namespace
