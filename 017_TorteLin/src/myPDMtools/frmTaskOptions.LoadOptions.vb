' Part of the options form that fills its controls from rtcmTaskConfigMng.Configuration and from
' the vault in oVault. General settings are loaded first: log, language, version list, tree labels
' and the vault's user groups. Each tool's page is then filled, either inline or by passing the
' vault, the configuration manager and myPDMStandard to a page control's LoadData. Later steps
' depend on earlier ones. The language index is settled before the pickers and counters receive
' it, and the user groups are listed before the RangeCounter section checks them against saved
' access strings.
Imports myPDMStandard2013
Imports EPDM.Interop.epdm
Imports torneLix.RD.Tools.SmartCounter
Imports System.ComponentModel
Imports torneLix.RD.Tools.AdvancedBOM

Namespace myPDMtools
Partial Friend Class frmTaskOptions
    Inherits System.Windows.Forms.Form

#Region "Global Variable"

  ''' <summary>
  ''' Fills the form from the saved configuration, on the form's own thread: started by the
  ''' background worker, it hands itself to that thread and waits there. Each tool
  ''' section has its own handler, so a failure is logged and the other sections still load. Errors
  ''' outside these sections end the load at the outer handler.
  ''' </summary>
  Private Sub LoadBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles LoadBackgroundWorker.DoWork

    ' Invoke is synchronous, so the worker thread stays blocked until the whole load has run on
    ' the form's thread; e is passed through unchanged and no Result is set.
    If InvokeRequired Then
      Invoke(New Action(Sub() LoadBackgroundWorker_DoWork(sender, e)))
      Return
    End If

    Try

      ' The log file is created only when logging is enabled, from the saved log folder and
      ' days-to-keep values.
      If rtcmTaskConfigMng.Configuration.General_CreateLog Then

        myPDMStandard.oLogFile = myPDMStandard.CreateLogFile("myPDMtools - Options", rtcmTaskConfigMng.Configuration.General_Pathlog, rtcmTaskConfigMng.Configuration.General_DayLogKeep)

      End If

      swfcbNotification.Checked = Not rtcmTaskConfigMng.Configuration.General_DisableNotify
      swfckbShowLegacyTools.Checked = rtcmTaskConfigMng.Configuration.General_ShowLegacyTools
      swfcbRebuild.Items.Clear()
      swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swfcbRebuild.1"))
      swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swfcbRebuild.2"))
      swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swfcbRebuild.3"))
      ComboBoxLanguage.Items.Clear()
      ComboBoxLanguage.Items.Add(myPDMStandard.mcmyCAD.Traduction("FR"))
      ComboBoxLanguage.Items.Add(myPDMStandard.mcmyCAD.Traduction("EN"))
      ComboBoxLanguage.Items.Add(myPDMStandard.mcmyCAD.Traduction("DE"))
      ComboBoxLanguage.Items.Add(myPDMStandard.mcmyCAD.Traduction("CN"))
      ComboBoxLanguage.Items.Add(myPDMStandard.mcmyCAD.Traduction("PL"))
      ' Items 0 to 4 are FR, EN, DE, CN, PL, so the stored language is used directly as an index.
      ' A stored -1 leaves nothing selected and is resolved at the fallback below; a value above 4
      ' throws and ends the load.
      ComboBoxLanguage.SelectedIndex = rtcmTaskConfigMng.Configuration.General_Language

      PDMMessageCommon.Language = rtcmTaskConfigMng.Configuration.General_Language
      PDMMessageCommon.Standard = Nothing
      PDMMessageCommon.LogPath = myPDMStandard.mcmyCAD.LogPath

      General_VersionSW.Items.Clear()

      ' Copies the PDMRebuild version into the general setting in memory when only the former is
      ' filled, so older configurations still get a version.
      If String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.General_VersionSWUsed) AndAlso Not String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.PDMRebuild_VersionSWUsed) Then
        rtcmTaskConfigMng.Configuration.General_VersionSWUsed = rtcmTaskConfigMng.Configuration.PDMRebuild_VersionSWUsed.Trim
      End If

      For Each istrversionsw As String In myPDMStandard.mcPdm.GetAllSolidWorksVersion
        General_VersionSW.Items.Add(istrversionsw)
      Next


      ' The automatic entry is inserted at index 0 when there are zero or several versions. With
      ' exactly one, that version is index 0, so SelectedIndex 0 below is always valid.
      If (General_VersionSW.Items.Count > 1 Or General_VersionSW.Items.Count = 0) Then
        General_VersionSW.Items.Insert(0, myPDMStandard.mcmyCAD.Traduction2("swffOptionPDF.SWAuto.Text"))
      End If

      If Not String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.General_VersionSWUsed) Then
        Dim strversion As String = rtcmTaskConfigMng.Configuration.General_VersionSWUsed.Trim
        ' A value made only of spaces trims to "" and is treated like no value.
        If strversion = "" Then
          General_VersionSW.SelectedIndex = 0
        Else
          ' The stored value is offset by 1992, e.g. "30" gives "2022". A non-numeric value makes
          ' CInt throw, which ends the load at the outer handler.
          General_VersionSW.Text = CInt(strversion) + 1992
          ' An empty Text after the assignment is taken to mean the value is not among the listed
          ' items, so it is added and then set again.
          If General_VersionSW.Text = "" Then
            General_VersionSW.Items.Add(CStr(CInt(strversion) + 1992))
            General_VersionSW.Text = CInt(strversion) + 1992
          End If
        End If
      Else
        General_VersionSW.SelectedIndex = 0
      End If

      ' This combo only mirrors the chosen version and is disabled so it cannot be edited here.
      swfbVersionSW.DropDownStyle = ComboBoxStyle.DropDown
      swfbVersionSW.Text = General_VersionSW.Text
      swfbVersionSW.Enabled = False

      EditorCommon.Language = rtcmTaskConfigMng.Configuration.General_Language
      EditorCommon.Standard = Nothing

      PDMMessageCommon.LogPath = myPDMStandard.mcmyCAD.LogPath


      swftvOptions.Nodes(0).Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swftvOptions.General.Text")

      ' Find returns Nothing for a missing node name, and setting its Text then throws. The empty
      ' handler swallows that, so renames after the first missing node are skipped.
      Try
        Dim listNode As List(Of TreeNode) = New List(Of TreeNode)
        myPDMStandard.mcControl.GetAllNodes(swftvOptions, listNode, -1)
        listNode.Find(Function(m As TreeNode) m.Name = "5.0").Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swfupAcces.Text")
        listNode.Find(Function(m As TreeNode) m.Name = "0.0").Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swfupAcces.Text")
        listNode.Find(Function(m As TreeNode) m.Name = "10.0").Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swfupAcces.Text")
        listNode.Find(Function(m As TreeNode) m.Name = "18.0").Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.swfupAcces.Text")
        listNode.Find(Function(m As TreeNode) m.Name = "0.2").Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.Update.Text")
        listNode.Find(Function(m As TreeNode) m.Name = "0.1.0").Text = myPDMStandard.mcmyCAD.Traduction("frmTaskOptions.Reservation.Text")


      Catch ex As Exception

      End Try

      ' Fallback when the stored language gave no selection: pLanguage picks the matching
      ' position, and any other value selects EN at index 1.
      If ComboBoxLanguage.SelectedIndex = -1 Then

        Select Case myPDMStandard.pLanguage
          Case "fr"
            ComboBoxLanguage.SelectedIndex = 0

          Case "de"
            ComboBoxLanguage.SelectedIndex = 2
          Case "zh"
            ComboBoxLanguage.SelectedIndex = 3
          Case "pl"
            ComboBoxLanguage.SelectedIndex = 4
          Case Else
            ComboBoxLanguage.SelectedIndex = 1

        End Select

      End If
      ' Receives the final index, after the fallback above.
      swfTitle.mcLanguage = ComboBoxLanguage.SelectedIndex
      swftvOptions.ExpandAll()

      swfcbCreateLog.Checked = rtcmTaskConfigMng.Configuration.General_CreateLog
      swftxtPathLog.Text = rtcmTaskConfigMng.Configuration.General_Pathlog
      ' Setting 150 first makes the saved value a change in most cases, so ValueChanged fires. A
      ' saved value outside the control's range throws and ends the load.
      swfnudDayLog.Value = 150
      swfnudDayLog.Value = rtcmTaskConfigMng.Configuration.General_DayLogKeep
      swftbGlobReport.Text = rtcmTaskConfigMng.Configuration.General_PathReport
      swftbGlobTask.Text = rtcmTaskConfigMng.Configuration.General_PathTask
      ' An empty task folder shows this default, with %temp% left unexpanded in the text.
      If swftbGlobTask.Text = "" Then swftbGlobTask.Text = "%temp%\myPDMtoolsTasksFiles"


      swftbUserSQL.Text = rtcmTaskConfigMng.Configuration.General_UserSQL
      swftbPassWord_sa.Text = rtcmTaskConfigMng.Configuration.General_SQLPassWord

      ' Load Group
      Dim mgr As IEdmUserMgr5
      ' The vault object is used through its user-manager interface; if it does not implement it,
      ' the cast throws and the load ends.
      mgr = oVault
      Dim pos As IEdmPos5
      pos = mgr.GetFirstUserGroupPosition

      Dim grp As IEdmUserGroup5
      swflvAccessOptions.Items.Clear()
      swflvAccessOptions.ListViewItemSorter = New ListViewItemComparer(1)

      ' GetNextUserGroup returns the group at pos and advances pos; the loop stops once the
      ' position becomes null, so an empty vault adds no rows.
      While Not pos.IsNull

        grp = mgr.GetNextUserGroup(pos)

        ' Each group appears in both access lists with an empty first column, the name as a
        ' subitem and the group ID in Tag. The RangeCounter section compares that Tag with its
        ' saved access string.
        Dim Item As ListViewItem = swflvAccessOptions.Items.Add("", 9)
        Item.SubItems.Add(grp.Name)
        Item.Tag = grp.ID

        Dim Item2 As ListViewItem = swflvAccessOptionsRange.Items.Add("", 9)
        Item2.SubItems.Add(grp.Name)
        Item2.Tag = grp.ID
      End While

#Region "AdvancedBOM"
      Try

        swfcbActiveAvancedBOM.Checked = rtcmTaskConfigMng.Configuration.AdvancedBom_Activate
        ' Assigning Checked does not raise CheckedChanged when the value is unchanged, so the
        ' handler is called directly to apply its effects to the page.
        swfcbActiveAvancedBOM_CheckedChanged(Nothing, Nothing)
        swfcbAdvancedBOMForceUser.Checked = rtcmTaskConfigMng.Configuration.AdvancedBom_ForceUser
        swftxtuserAdvancedBOM.Text = rtcmTaskConfigMng.Configuration.AdvancedBom_NameUser
        swftxtPasswordAdvancedBOM.Text = rtcmTaskConfigMng.Configuration.AdvancedBom_PassUser
        ' Only Nothing gets the default menu name; an empty saved string stays empty.
        If rtcmTaskConfigMng.Configuration.AdvancedBom_ActivateName Is Nothing Then
          swftxtNameMenuAdvancedBOM.Text = "myPDMtools\AdvancedBOM"
        Else
          swftxtNameMenuAdvancedBOM.Text = rtcmTaskConfigMng.Configuration.AdvancedBom_ActivateName
        End If
        ' Both PDF fields get all five variable flags and are loaded with the vault and the
        ' current language index before their saved values are assigned.
        swftxtPathPDF.mcShowFirstSonVar = True
        swftxtPathPDF.mcShowFixValue = True
        swftxtPathPDF.mcShowPDMVar = True
        swftxtPathPDF.mcShowPDMVarFolder = True
        swftxtPathPDF.mcShowSysVar = True
        swftxtPathPDF.loadData(oVault, ComboBoxLanguage.SelectedIndex)
        swftxtNamePDF.mcShowFirstSonVar = True
        swftxtNamePDF.mcShowFixValue = True
        swftxtNamePDF.mcShowPDMVar = True
        swftxtNamePDF.mcShowPDMVarFolder = True
        swftxtNamePDF.mcShowSysVar = True

        swftxtNamePDF.loadData(oVault, ComboBoxLanguage.SelectedIndex)
        swftxtPathPDF.TextValueWithIDCounter = rtcmTaskConfigMng.Configuration.AdvancedBOM_PDFFolder
        swfcbRecurcive.Checked = rtcmTaskConfigMng.Configuration.AdvancedBOM_blRecurcive
        swftxtNamePDF.TextValueWithIDCounter = rtcmTaskConfigMng.Configuration.AdvancedBOM_PDFName
        swftxtExportPathBOM.Text = rtcmTaskConfigMng.Configuration.AdvancedBOM_ExportDefautFolder
        swftxtExportPathPDF.Text = rtcmTaskConfigMng.Configuration.AdvancedBOM_ExportDefautFolderPDF
        swfSeparateur.Text = rtcmTaskConfigMng.Configuration.AdvancedBOM_SeparatorCSV
        ' An empty saved CSV separator falls back to ";".
        If swfSeparateur.Text = "" Then
          swfSeparateur.Text = ";"
        End If
        swfcbAddColumn.Checked = rtcmTaskConfigMng.Configuration.AdvancedBOM_ExportLevel
        ' True selects the detail option and false the level option; exactly one of the two is
        ' checked.
        If rtcmTaskConfigMng.Configuration.AdvancedBOM_ExportLevelNumber Then
          swfrbLevel.Checked = False
          swfrbDetail.Checked = True
        Else
          swfrbLevel.Checked = True
          swfrbDetail.Checked = False
        End If
        swfpLevel.Enabled = swfcbAddColumn.Checked

      Catch ex As Exception
        myPDMStandard.myCAD_WriteInLog("Error in LoadData AdvancedBOM")
        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      End Try
#End Region

#Region "PDMRebuild "
      ' This call and the page loads below that are not wrapped in their own handler send any
      ' exception to the outer handler, which skips every section after it.
      CuOptions.loadData(oVault, rtcmTaskConfigMng, myPDMStandard)

#End Region

#Region "PDMSearch"
      LoadDynamicList()
#End Region

      swfckPDMRebuild.Checked = rtcmTaskConfigMng.Configuration.PDMRebuild_Activate
      ' Called directly for the same reason as the AdvancedBOM handler above: it applies the
      ' checkbox state even when Checked did not change.
      swfckPDMRebuild_CheckedChanged(Nothing, Nothing)
      Try
        If rtcmTaskConfigMng.Configuration.PDMRebuild_ActivateName Is Nothing Then
          swftxtNameMenuPDMRebuild.Text = "myPDMtools\PDMRebuild"
        Else
          swftxtNameMenuPDMRebuild.Text = rtcmTaskConfigMng.Configuration.PDMRebuild_ActivateName
        End If
        swftbPDMRComment.Text = rtcmTaskConfigMng.Configuration.PDMRebuild_Comment
        ' The rebuild combo has three items, so only -1 to 2 are accepted; any other value throws
        ' into this section's handler and skips the rest of the section.
        swfcbRebuild.SelectedIndex = rtcmTaskConfigMng.Configuration.PDMRebuild_TypeRebuild
        swfcbExtractDependencies.Checked = rtcmTaskConfigMng.Configuration.PDMRebuild_ExtractDependencies
        swfcbAddAuto.Checked = rtcmTaskConfigMng.Configuration.PDMRebuild_CheckAuto
        upPDMRebuildAuto.Expand = swfcbAddAuto.Checked
        upPDMRebuildStat.Expand = rtcmTaskConfigMng.Configuration.PDMRebuild_IgnoredState
        upPDMRebuildStat.AllControlLocalize(True)
        swfcuPDMRebuild.AllControlLocalize(False)
        ' The folder and all-folders options are exclusive, and the folder tree panel is enabled
        ' only when specific folders are chosen.
        If rtcmTaskConfigMng.Configuration.PDMRebuild_CheckSelectFolder Then
          swfAllFolder.Checked = False
          swfSelectFolder.Checked = True
          swfpFolderRebuild.Enabled = True
        Else
          swfAllFolder.Checked = True
          swfSelectFolder.Checked = False
          swfpFolderRebuild.Enabled = False
        End If
        swftvFolderRebuild.Nodes.Clear()
        ' Each saved folder and ignored state goes through its own add routine. A Nothing list
        ' throws into this section's handler.
        rtcmTaskConfigMng.Configuration.PDMRebuild_CheckAutoFolder.ForEach(AddressOf AddFolderRebuilt)
        swflvState.Items.Clear()
        rtcmTaskConfigMng.Configuration.PDMRebuild_IgnoredStateList.ForEach(AddressOf AddStateRebuilt)
        swfcbCheckState.Checked = rtcmTaskConfigMng.Configuration.PDMRebuild_IgnoredState
        swfcbPDMRebuildReplace.Checked = rtcmTaskConfigMng.Configuration.PDMRebuild_ReplaceVersion
        ' Below version 17 the checkbox keeps whatever enabled state the designer gave it.
        If PDMVersionMaj >= 17 Then
          swfcbPDMRebuildReplace.Enabled = True
        End If

      Catch ex As Exception
        myPDMStandard.myCAD_WriteInLog("Error in LoadData PDMRebuild")
        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      End Try

      CuControlPDMSearch1.loadData(oVault, rtcmTaskConfigMng, myPDMStandard)

#Region "PDMCheck"
      LoadPDMCheck()

#End Region

      CuCopyLink1.loadData(oVault, rtcmTaskConfigMng, myPDMStandard)

      UcPDMReport1.LoadData(oVault, rtcmTaskConfigMng, myPDMStandard)


#Region "SerialNumber"
      LoadSerialNumber()
#End Region

#Region "PDMProperties Card"
      Try

        PDMProperties_swfcbActivate.Checked = rtcmTaskConfigMng.Configuration.PDMProperties_Activate
        swftxtNameMenuPDMProperties.Enabled = PDMProperties_swfcbActivate.Checked
        If rtcmTaskConfigMng.Configuration.PDMProperties_ActivateName Is Nothing Then
          swftxtNameMenuPDMProperties.Text = "myPDMtools\PDMProperties"
        Else
          swftxtNameMenuPDMProperties.Text = rtcmTaskConfigMng.Configuration.PDMProperties_ActivateName
        End If

      Catch ex As Exception
        myPDMStandard.myCAD_WriteInLog("Error in LoadData PDMProperties")
        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      End Try
#End Region


      UcPdmPropertiesCardSetupPage.LoadData(oVault, rtcmTaskConfigMng, myPDMStandard)

      UcDataRecovery1.LoadData(rtcmTaskConfigMng.Configuration.DataRecovery_Options, oVault, myPDMStandard, stPathFolderAddins, rtcmTaskConfigMng)

      UcDragToPDMSetupPage.LoadData(oVault, rtcmTaskConfigMng)

      ucOutsourcingOptions.LoadData(oVault, rtcmTaskConfigMng)

      UcOutsourcingOptionAccessGroups.LoadData(oVault, rtcmTaskConfigMng)

      Dim ListMenuCommandsAvailable As List(Of CardActions.ICardActionsCommand) = MPT_Global.InitializeCardActionsCommands

      ' The page receives the command list built just above and the form's window handle as an
      ' Int32.
      ucCardActionsConfiguration.LoadData(oVault, myPDMStandard, rtcmTaskConfigMng, ListMenuCommandsAvailable, Handle.ToInt32)

#Region "Viewer Context Menu"
      Try

        Viewer_swfuccName001.loadData(oVault, rtcmTaskConfigMng.Configuration.General_Language)
        Viewer_swfuccName001.mcShowFirstSonVar = True
        Viewer_swfuccName001.mcShowFixValue = True
        Viewer_swfuccName001.mcShowPDMVar = True
        Viewer_swfuccName001.mcShowPDMVarFolder = True
        Viewer_swfuccName001.mcShowSysVar = True

        Viewer_ActiveContextMenu.Checked = rtcmTaskConfigMng.Configuration.Viewer_Activate



        Viewer_NameContext.Enabled = Viewer_ActiveContextMenu.Checked

        UpOptionsViewer.Enabled = Viewer_ActiveContextMenu.Checked

        ' A missing menu name is treated as a first use: toolbar and attributes shown,
        ' single-instance opening and an empty first property field.
        If rtcmTaskConfigMng.Configuration.Viewer_ActivateName Is Nothing Then
          Viewer_NameContext.Text = "myPDMtools\PDMViewer"
          Viewer_swfcbShowToolbar.Checked = True
          Viewer_swfcbShowAttribut.Checked = True
          Viewer_swfuccName001.TextValue = ""
          swfrbOpenInstanceUnique.Checked = True
          swfrbOpenAllInstance.Checked = False

        Else
          Viewer_NameContext.Text = rtcmTaskConfigMng.Configuration.Viewer_ActivateName
          If Viewer_NameContext.Text = "" Then Viewer_NameContext.Text = "myPDMtools\PDMViewer"
          Viewer_swfcbShowToolbar.Checked = rtcmTaskConfigMng.Configuration.Viewer_ShowToolbar
          Viewer_swfcbShowAttribut.Checked = rtcmTaskConfigMng.Configuration.Viewer_ShowAttribut
          upPDMViewerAttribut.Enabled = Viewer_swfcbShowAttribut.Checked
          swfcbViewerConfigOrPerso.Checked = rtcmTaskConfigMng.Configuration.Viewer_ShowAttributConfigOrPerso
          swfrbOpenInstanceUnique.Checked = rtcmTaskConfigMng.Configuration.Viewer_InstanceUnique
          swfrbOpenAllInstance.Checked = Not rtcmTaskConfigMng.Configuration.Viewer_InstanceUnique
          ' Setting Count + 1 first makes the second assignment a change, so ValueChanged fires
          ' for the stored count even if the control already held it.
          If rtcmTaskConfigMng.Configuration.Viewer_ValueAttribut IsNot Nothing Then

            swfnudNumberProperties.Value = rtcmTaskConfigMng.Configuration.Viewer_ValueAttribut.Count + 1

            swfnudNumberProperties.Value = rtcmTaskConfigMng.Configuration.Viewer_ValueAttribut.Count

            Dim oldheight As Integer = swpViewerAttribut.Height

            ' The panel is grown to 50 pixels per property while the fields are gathered and
            ' filled, then restored to its earlier height.
            swpViewerAttribut.Height = 50 * swfnudNumberProperties.Value

            Dim ListControl As List(Of Control) = GetControls(New Control() {swpViewerAttribut})

            Dim i As Integer = 1
            For Each prop As String In rtcmTaskConfigMng.Configuration.Viewer_ValueAttribut


              ' Fields are found by a three-digit suffix; the third property goes to
              ' Viewer_swfuccName003. A name with no matching control is skipped without error.
              Dim textcontrol1 As Control = GetControlByName("Viewer_swfuccName" & Format(i, "00#"), ListControl)
              If textcontrol1 IsNot Nothing Then
                CType(textcontrol1, ucConcatFileName).TextValue = prop
              End If

              i += 1
            Next
            swpViewerAttribut.Height = oldheight

          Else
            ' Without a saved list, one property field is shown.
            swfnudNumberProperties.Value = 1
          End If
        End If

      Catch ex As Exception
        myPDMStandard.myCAD_WriteInLog("Error in LoadData Viewer")
        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      End Try
#End Region

#Region "DocBundle"
      Try

        swfcbActiveDocBundle.Checked = rtcmTaskConfigMng.Configuration.DocBundle_Activate
        If Not String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.DocBundle_ActivateName) Then
          swftxtNameMenuDocBundle.Text = rtcmTaskConfigMng.Configuration.DocBundle_ActivateName
        Else
          ' An empty or missing name falls back to "myPDMtools\".
          swftxtNameMenuDocBundle.Text = "myPDMtools\"
        End If

        'LoadFavorites for DocBundle
        Dim bundleService As New DocBundle.Services.BundleService
        Dim listFavorites As List(Of String) = bundleService.LoadAllFavorites(oVault)

        swfcbDocBundleFavorites.Items.Clear()

        ' The empty first entry is added only when favorites exist, so a default can be cleared;
        ' with none, the list stays empty.
        If listFavorites IsNot Nothing AndAlso listFavorites.Count > 0 Then
          swfcbDocBundleFavorites.Items.Add(String.Empty)

          For Each filename As String In listFavorites
            swfcbDocBundleFavorites.Items.Add(filename)
          Next
        End If

        ' Linear search for the saved default by exact string equality. It stops at the first
        ' match, and with no match the selection is left as it was.
        If Not String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.DocBundle_DefaultFavorite) Then
          Dim i As Integer = 0
          Dim found As Boolean = False
          While found = False AndAlso i < swfcbDocBundleFavorites.Items.Count
            If rtcmTaskConfigMng.Configuration.DocBundle_DefaultFavorite.Equals(swfcbDocBundleFavorites.Items(i)) Then
              found = True
              swfcbDocBundleFavorites.SelectedItem = swfcbDocBundleFavorites.Items(i)
            End If
            i = i + 1
          End While
        End If

      Catch ex As Exception
        myPDMStandard.myCAD_WriteInLog("Error in LoadData DocBundle")
        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      End Try
#End Region

#Region "EpdmTraceWorkflow Card"
      Try

        swfcbEpdmTraceWorkflow.Checked = rtcmTaskConfigMng.Configuration.EpdmTraceWorkflow_Activate
        swftxtNameMenuEpdmTraceWorkflow.Enabled = swfcbEpdmTraceWorkflow.Checked
        ' Both Nothing and empty fall back to the default name here.
        If Not String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.EpdmTraceWorkflow_ActivateName) Then
          swftxtNameMenuEpdmTraceWorkflow.Text = rtcmTaskConfigMng.Configuration.EpdmTraceWorkflow_ActivateName
        Else
          swftxtNameMenuEpdmTraceWorkflow.Text = "myPDMtools\TraceWorkflow"
        End If

      Catch ex As Exception
        myPDMStandard.myCAD_WriteInLog("Error in LoadData TraceWorkflow")
        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      End Try
#End Region

#Region "RangeCounter"
      Try
        ' Only counters whose RangeCounter flag is False are offered for forcing.
        Dim ojb As ClCounters = ClCounters.GetInstance(oVault, False)
        ojb.SetLanguage(ComboBoxLanguage.SelectedIndex)
        Dim listTypeCounter As List(Of clTypeCounter) = ojb.GetAllCounter
        swfcbLstCounter.Items.Clear()
        For Each tpc As clTypeCounter In listTypeCounter
          If tpc.RangeCounter = False Then
            swfcbLstCounter.Items.Add(tpc.Name)
          End If
        Next

        swfcbActiveRange.Checked = rtcmTaskConfigMng.Configuration.RangeCounter_ActiveCreateRange
        If String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.RangeCounter_ActiveCreateRangeName) Then
          swftbContextMenuRange.Text = myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg044")
        Else
          swftbContextMenuRange.Text = rtcmTaskConfigMng.Configuration.RangeCounter_ActiveCreateRangeName
        End If

        ' Applies the create-range checkbox state even when Checked did not change.
        swfcbActiveRange_CheckedChanged(Nothing, Nothing)
        swfcbActiveImportRange.Checked = rtcmTaskConfigMng.Configuration.RangeCounter_ActiveImportRange
        If String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.RangeCounter_ActiveImportRangeName) Then
          swftbContextMenuRangeImport.Text = myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg045")
        Else
          swftbContextMenuRangeImport.Text = rtcmTaskConfigMng.Configuration.RangeCounter_ActiveImportRangeName
        End If
        If Not swfcbActiveImportRange.Checked Then
          Range_UserPanel1.Enabled = False
        Else
          Range_UserPanel1.Enabled = True
        End If
        swfcbRangeForceCounter.Checked = rtcmTaskConfigMng.Configuration.RangeCounter_ForceCounter

        swfcbLstCounter.SelectedItem = rtcmTaskConfigMng.Configuration.RangeCounter_ForceCounterName
        If Not swfcbRangeForceCounter.Checked Then
          swfcbLstCounter.Enabled = False
        Else
          swfcbLstCounter.Enabled = True
        End If

        'LoadAccesOptions

        Dim strOptionAccess As String = ""
        ' Tag is cleared for the checking loop and set to "RangeCounter" only once every item has
        ' its state. If the loop throws, Tag stays Nothing.
        swflvAccessOptionsRange.Tag = Nothing

        strOptionAccess = rtcmTaskConfigMng.Configuration.RangeCounter_AccessOptions
        ' Each item's Tag is the group ID stored when the groups were listed above.
        For Each istritem As ListViewItem In swflvAccessOptionsRange.Items

          If Not strOptionAccess Is Nothing Then

            ' A group is checked when its whole ID occurs in the saved access string. With no saved
            ' string, every group is unchecked.
            If Generate.AccessListsGroup(strOptionAccess, istritem.Tag.ToString) Then
              istritem.Checked = True
            Else
              istritem.Checked = False
            End If
          Else
            istritem.Checked = False
          End If

        Next

        swflvAccessOptionsRange.Tag = "RangeCounter"

      Catch ex As Exception
        myPDMStandard.myCAD_WriteInLog("Error in LoadData RangeCounter")
        myPDMStandard.myCAD_WriteErrInLog(ex, Err)
      End Try

#End Region

    Catch ex As Exception
      myPDMStandard.myCAD_WriteInLog("Error in LoadData")
      myPDMStandard.myCAD_WriteErrInLog(ex, Err)
    Finally
      ' The loading indicator is hidden whether the load finished, failed in a section or ended at
      ' the outer handler.
      swfLoad.Visible = False
    End Try

  End Sub

#End Region


End Class
End Namespace
