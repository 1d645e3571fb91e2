' This partial form previews CAD files in an eDrawings control and fills tabbed panels for
' properties, references, where-used and file info. The address combo box's Text is the shared
' current file, and selection, Enter, drag-drop and reference double-clicks all feed it. Loading a
' file may fetch a local copy from a PDM vault, and the first vault file loads the viewer options.
' The combo's Tag set to "Wait" suppresses loading while the saved history is restored. On close,
' the history and current tab are written to XML settings, and GetRegister reads the history back,
' capped at 15 entries.
Imports EModelView
Imports eDrawingHostControl
Imports myPDMStandard2013
Imports System.IO
Imports EPDM.Interop.epdm
Imports System.Reflection
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMSWManager
Imports System.Runtime.InteropServices
Partial Public Class swffMain
    Inherits System.Windows.Forms.Form

#Region " Composants créés par le Concepteur Windows Form "

#End Region

    ''' <summary>
    ''' Reads viewer options from the vault's configuration and applies toolbar, attribute and
    ''' language settings. An inner Try keeps option errors from escaping, so the ExternalDll
    ''' resolver is still disposed after a failed load.
    ''' </summary>
    Private Sub LoadPDMOptions(poVault As IEdmVault10)
        Dim odll As ExternalDll = Nothing
        Try
            'VERIFY IF LICENCE ON THE SERVER
            If clFunction.CheckLicence(_riemVault) = False Then Close()
            Dim stCurrentAssemblyFullName As String = Assembly.GetAssembly(Me.[GetType]()).FullName
            odll = New ExternalDll(stCurrentAssemblyFullName)
            ' CodeBase is a URI, so it goes through Uri.LocalPath to get a file-system path; that
            ' assembly's folder is added where the resolver can look for dependencies.
            odll.AddFolder(Path.GetDirectoryName(New Uri(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Assembly.CodeBase).LocalPath))
            ' Assembly resolution is hooked before LoadmyPDMtoolsOptions runs, so the options
            ' library's dependencies can be found from that folder.
            odll.SetAssemblyResolve()
            Try
                _rcmConfigManagement = OptionsmPDMtools.LoadmyPDMtoolsOptions(poVault, "2025")
                ' A Nothing Viewer_ActivateName means no viewer settings were configured: the
                ' toolbar is shown, the attribute is hidden, and stAttribut keeps its previous
                ' value.
                If _rcmConfigManagement.Configuration.Viewer_ActivateName Is Nothing Then
                    blShowToolbar = True
                    blShowAttribut = False
                Else
                    blShowToolbar = _rcmConfigManagement.Configuration.Viewer_ShowToolbar
                    blShowAttribut = _rcmConfigManagement.Configuration.Viewer_ShowAttribut
                    stAttribut = _rcmConfigManagement.Configuration.Viewer_ValueAttribut
                End If
                ' This flag is read from the configuration in both branches, whether or not viewer
                ' settings exist.
                blDocIFnotValueConfig = _rcmConfigManagement.Configuration.Viewer_ShowAttributConfigOrPerso
                ' The language is given to the title bar and the shared library before
                ' TraductionsThisForm, so the form's texts are translated into the configured
                ' language.
                swftTitle.mcLanguage = _rcmConfigManagement.Configuration.General_Language
                myPDMStandard.SetLanguage(_rcmConfigManagement.Configuration.General_Language)
                TraductionsThisForm()
            Catch ex As Exception
                ' The constructor loads the options before the title bar is created.
                If swftTitle IsNot Nothing Then swftTitle.mcShowLog = True
                myPDMStandard.myCAD_WriteInLog("Error in LoadPDMOptions")
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
            ' The inner Catch absorbs option errors, so on that path control still reaches this
            ' release of the resolver.
            If odll IsNot Nothing Then
                odll.Dispose()
                odll = Nothing
            End If
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in LoadPDMOptions")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Form state and the address history are saved before myPDMStandard is closed, because
    ''' SetRegister writes through myPDMStandard.mcmyCAD. Every exception is swallowed, so closing
    ''' cannot be blocked.
    ''' </summary>
    Private Sub swffMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.myPDMStandard.mcControl.SaveFormState(Me)
            SetRegister()
            myPDMStandard.myCAD_WriteInLog("Application close")
            myPDMStandard.Close()
            myPDMSWdocumentMgr.Close()
            Me.Visible = False
            Try
                ' The eDrawings document is closed only when an address is shown, meaning a file
                ' was loaded.
                If swfcbAddress.Text <> "" Then
                    swfEDrawingView.eDrawingControlWrapper.CloseActiveDoc("")
                End If

            Catch ex As Exception

            End Try
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Each tab fills its content when it is shown. The file loader also calls this with Nothing to
    ''' refresh the current tab for a new file. Index 2 reruns the PDM configuration handler, and
    ''' index 5 only logs.
    ''' </summary>
    Private Sub swftcTabs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftcTabs.SelectedIndexChanged
        Try
            Select Case swftcTabs.SelectedIndex
                Case 0
                    myPDMStandard.myCAD_WriteInLog("Show eDrawing")
                    swfEDrawingView.eDrawingControlWrapper.Refresh()
                Case 1
                    myPDMStandard.myCAD_WriteInLog("Show properties")
                    swfcbListConfigurations_SelectedIndexChanged(Nothing, Nothing)
                Case 2
                    swfcbListConfigurationsPDM_SelectedIndexChanged(Nothing, Nothing)
                Case 3
                    myPDMStandard.myCAD_WriteInLog("Show references")
                    ' Without a vault, references are read from the file itself and the SolidWorks
                    ' analysis panel is shown. With a vault, references and where-used lists come
                    ' from PDM, and the panel is hidden.
                    If _riemVault Is Nothing Then
                        clFunction.ReferencesExterne(swfcbAddress.Text, swflvReferences)
                        clFunction.References(swfcbAddress.Text, swftbPathReferences)
                        swfpAnalyseSW.Visible = True
                    Else
                        swfpAnalyseSW.Visible = False
                        clFunction.AllReferencesPDM(swfcbAddress.Text, swflvReferences, swflvWhereUsed, _riemVault)
                    End If
                Case 4
                    myPDMStandard.myCAD_WriteInLog("Show infos")
                    clFunction.DefineInfoDoc(swftvInfosSW)
                    ' Selecting node 0 raises AfterSelect, which fills the info list with the
                    ' file's details right away.
                    swftvInfosSW.SelectedNode = swftvInfosSW.Nodes(0)
                Case 5
                    myPDMStandard.myCAD_WriteInLog("Show about")
            End Select
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swftcTabs_SelectedIndexChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub swftvInfosSW_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles swftvInfosSW.AfterSelect
        Try
            Dim stFile As String = swfcbAddress.Text
            ' Node index picks the info shown: 0 file data, 1 SolidWorks data, 2 summary. Other
            ' nodes leave the list unchanged.
            Select Case e.Node.Index
                Case 0
                    clFunction.DefineInfoFile(swflvInfoSW, stFile)
                Case 1
                    clFunction.DefineInfoSW(swflvInfoSW, stFile)
                Case 2
                    clFunction.DefineSummary(swflvInfoSW, stFile)
            End Select
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swftvInfosSW_AfterSelect")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub swfcbAddress_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles swfcbAddress.MouseWheel
    End Sub
    ''' <summary>
    ''' This is the main load path. It closes any open info form, gets the file from the vault when
    ''' it is a vault path, then sets the eDrawing list visibility by extension. It then fills the
    ''' configuration and eDrawing lists, refreshes the current tab and displays the file.
    ''' </summary>
    Friend Sub swfcbAdress_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbAddress.SelectedIndexChanged
        Try
            Try
                If oFormInfo IsNot Nothing AndAlso oFormInfo.Visible = True Then
                    oFormInfo.Close()
                    oFormInfo.Dispose()
                    oFormInfo = Nothing
                End If
            Catch ex As Exception
                oFormInfo = Nothing
            End Try

            ' A non-empty Tag ("Wait") means GetRegister is filling the list, so nothing loads.
            ' With late binding, a Nothing Tag compares equal to "".
            If swfcbAddress.Tag <> "" Then Return
            Dim stFile As String = swfcbAddress.Text
            Dim oFIle As IEdmFolder5 = Nothing
            Dim VaultExist As Boolean
            ' This records whether a vault was attached before the call, so options are loaded
            ' only when a vault file appears first.
            If Not _riemVault Is Nothing Then VaultExist = True
            If myPDMStandard.mcPdm.IsEpdmFileOrFolder(False, stFile, _riemVault) Then
                'download file if not exist
                Dim oFiles As IEdmFile5 = _riemVault.GetFileFromPath(stFile, oFIle)
                Try
                    Dim mbPath As Object = Nothing
                    ' A copy is fetched (version 0 in the PDM API means latest) when the file is
                    ' not checked out, or is checked out on another computer. When it is checked
                    ' out on this computer, the local working copy is left untouched. Fetch errors
                    ' are ignored, and the preview uses whatever local file exists.
                    If oFiles.IsLocked = False Then
                        oFiles.GetFileCopy(0, mbPath)
                    Else
                        If oFiles.LockedOnComputer <> My.Computer.Name Then
                            oFiles.GetFileCopy(0, mbPath)
                        End If
                    End If
                Catch ex As Exception
                End Try
                If VaultExist = False Then
                    LoadPDMOptions(_riemVault)
                End If
            Else
                ' Clearing the vault for non-vault files makes the references tab use file-based
                ' analysis.
                _riemVault = Nothing
            End If
            ' No local file exists, for example when a vault fetch failed, so nothing is
            ' previewed.
            If File.Exists(stFile) = False Then Return
            Dim oVersion As Integer
            Dim oConfiguration As Integer
            GetNextFile(stFile, 0, oVersion, oConfiguration)

            ' Only native eDrawings files (.EPRT, .EASM, .EDRW) show the eDrawing list. An
            ' unlisted extension, e.g. "C:\a\b.STP" giving ".STP", closes the active document and
            ' returns without a preview.
            Select Case Path.GetExtension(stFile).ToUpper
                Case ".SLDPRT", ".SLDASM", ".PRTDOT", ".ASMDOT"
                    swflListEDrawing.Visible = False
                    swfcbListEDrawing1.Visible = False
                Case ".SLDDRW", ".DRWDOT"
                    swflListEDrawing.Visible = False
                    swfcbListEDrawing1.Visible = False
                Case ".DXF", ".DWG"
                    swflListEDrawing.Visible = False
                    swfcbListEDrawing1.Visible = False
                Case ".EPRT", ".EASM", ".EDRW"
                    swflListEDrawing.Visible = True
                    swfcbListEDrawing1.Visible = True
                Case ".3DXML"
                    swflListEDrawing.Visible = False
                    swfcbListEDrawing1.Visible = False
                Case ".EDW"
                    swflListEDrawing.Visible = False
                    swfcbListEDrawing1.Visible = False
                Case ".SLDLFP"
                    swflListEDrawing.Visible = False
                    swfcbListEDrawing1.Visible = False
                Case ".STL", ".PRT", ".XPR", ".ASM", ".XAS", ".CAL", ".CT1"
                    swflListEDrawing.Visible = False
                    swfcbListEDrawing1.Visible = False
                Case Else
                    swfEDrawingView.eDrawingControlWrapper.CloseActiveDoc(33)
                    Return
            End Select
            myPDMStandard.myCAD_WriteInLog("Preview file : " & stFile)
            'Affichage des configs du sldprt
            clFunction.DefineConfigurationsList(swfcbListConfigurations, swfcbListConfigurationsPDM, stFile)
            clFunction.DefineEdrawingList(swfcbListEDrawing1, stFile, swfEDrawingView.eDrawingControlWrapper)

            swflvWhereUsed.Items.Clear()
            swftcTabs_SelectedIndexChanged(Nothing, Nothing)
            ' This runs after DefineEdrawingList, so SelectedIndex refers to the new file's list.
            clFunction.EdrawingView(swfEDrawingView.eDrawingControlWrapper, swfcbListEDrawing1.SelectedIndex, stFile)
            swfEDrawingView.eDrawingControlWrapper.HideAllTooltips()
            swftsEdrawingToolbar.BackColor = Color.FromArgb(131, 131, 131)
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swfcbAdress_SelectedIndexChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub swfcbAdress_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles swfcbAddress.DragDrop
        ' Each dropped path is added to the address list. Loading happens through that list rather
        ' than here.
        For Each stFile As String In CType(e.Data.GetData(DataFormats.FileDrop, True), IEnumerable)
            clFunction.AddFileToList(swfcbAddress, stFile)
        Next
    End Sub
    Private Sub swfcbAdress_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles swfcbAddress.DragEnter
        ' Only file drops are accepted, as a copy; for anything else the effect stays None and the
        ' drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    ''' <summary>
    ''' Items are saved as File1..FileN with N under "Number", plus the selected tab. For example, 3
    ''' items give File1..File3 and Number=3. Older higher-numbered keys stay behind but are never
    ''' read, because GetRegister stops at Number.
    ''' </summary>
    Private Sub SetRegister()
        Try
            Dim stTmp As String
            Dim inI As Integer
            Dim strVar As String = "Variables"
            For Each stTmp In swfcbAddress.Items
                inI = inI + 1
                myPDMStandard.mcmyCAD.SaveXMLSetting(strVar, "File" & inI.ToString, stTmp)
            Next
            myPDMStandard.mcmyCAD.SaveXMLSetting(strVar, "Number", CStr(inI))
            myPDMStandard.mcmyCAD.SaveXMLSetting(strVar, "Tab", CStr(swftcTabs.SelectedIndex))

        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the address history. A missing "Number" defaults to 1, and a non-numeric value
    ''' makes CInt throw, which is logged. Paths that no longer exist are skipped, so the list can
    ''' be shorter than Number.
    ''' </summary>
    Private Sub GetRegister()
        Try
            Dim stTmp As String
            Dim inI As Integer
            Dim inMax As Integer
            Dim strVar As String = "Variables"
            inMax = CInt(myPDMStandard.mcmyCAD.GetXMLSetting(strVar, "Number", "1"))
            If inMax > 15 Then inMax = 15
            ' Tag "Wait" stops each Items.Add from triggering a file load in
            ' swfcbAdress_SelectedIndexChanged.
            swfcbAddress.Tag = "Wait"
            For inI = 1 To inMax
                stTmp = myPDMStandard.mcmyCAD.GetXMLSetting(strVar, "File" & inI.ToString, "")
                If File.Exists(stTmp) Then swfcbAddress.Items.Add(stTmp)
            Next
            swfcbAddress.Tag = ""

        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Expands a short (8.3) drive-letter path into long names by calling Dir on each prefix ending
    ''' before a backslash. Dir returns the real name of that prefix's last component, so
    ''' "C:\PROGRA~1\APP" becomes e.g. "C:\Program Files\App". A component that is not found returns
    ''' "".
    ''' </summary>
    Public Function GetLongPath(ByVal sShortName As String) As String
        Try
            Dim sf As String
            Dim stmp1 As String
            Dim i As Integer
            Dim stRet As String

            stRet = ""
            ' The trailing backslash lets the loop also resolve the last component. The search
            ' starts at position 4 to skip "C:\".
            sShortName = sShortName & "\"
            i = InStr(4, sShortName, "\")
            While i <> 0
                sf = Dir(Microsoft.VisualBasic.Left(sShortName, i - 1), vbHidden Or vbSystem Or vbDirectory)
                If sf = "" Then
                    GetLongPath = ""
                    Exit Function
                End If

                stRet = stRet & "\" & sf
                i = InStr(i + 1, sShortName, "\")
            End While
            ' The first two characters keep the drive, e.g. "C:", ahead of the rebuilt
            ' "\name\name" tail.
            stmp1 = Microsoft.VisualBasic.Left(sShortName, 2) & stRet
            Return stmp1
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            ' On error, the input comes back without the backslash added at the start.
            If sShortName IsNot Nothing AndAlso sShortName.EndsWith("\") Then Return sShortName.Substring(0, sShortName.Length - 1)
            Return sShortName
        End Try
    End Function
    Private Sub swfpbEDWSave_Click(sender As Object, e As EventArgs)
        Try
            swfEDrawingView.eDrawingControlWrapper.Save("", True)
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swfpbEDWSave_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub swfpbEDWPrint_Click(sender As Object, e As EventArgs)
        Try
            ' Prints the current eDrawings document with the print type set to centered.
            swfEDrawingView.eDrawingControlWrapper.Print2(True, "", False, False, True, EMVPrintType.emvPrintType_Center)
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swfpbEDWPrint_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub swfpbEDWMass_Click(sender As Object, e As EventArgs)
        Try
            Dim dbVolume As Double
            Dim dbMasse As Double
            Dim dbArea As Double
            Dim dbDensite As Double
            dbVolume = swfEDrawingView.eDrawingControlWrapper.MassProperty(EMVMassProperty.emvMassProperty_Volume)
            dbArea = swfEDrawingView.eDrawingControlWrapper.MassProperty(EMVMassProperty.emvMassProperty_Area)
            dbDensite = swfEDrawingView.eDrawingControlWrapper.MassProperty(EMVMassProperty.emvMassProperty_Density)
            dbMasse = swfEDrawingView.eDrawingControlWrapper.MassProperty(EMVMassProperty.emvMassProperty_Mass)
            ' A mass of -1 from the control means no mass properties are available, so a
            ' translated notice is shown instead of values.
            If dbMasse = -1 Then
                MsgBox(myPDMStandard.mcmyCAD.Traduction("msg44"), MsgBoxStyle.Information)
            Else
                MsgBox(myPDMStandard.mcmyCAD.Traduction("msg40") & " = " & Format(dbVolume, "# ##0.## m3") & vbCrLf _
                     & myPDMStandard.mcmyCAD.Traduction("msg41") & " = " & Format(dbArea, "# ###.## m²") & vbCrLf _
                      & myPDMStandard.mcmyCAD.Traduction("msg42") & " = " & Format(dbDensite, "0.##") & vbCrLf _
                & myPDMStandard.mcmyCAD.Traduction("msg43") & " = " & Format(dbMasse, "0.## Kg") & vbCrLf, MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swfpbEDWMass_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub swfpbEDWZoomFit_Click(sender As Object, e As EventArgs)
        Try
            ' This sets the isometric view orientation; no separate zoom call is made here.
            swfEDrawingView.eDrawingControlWrapper.ViewOrientation = EMVViewOrientation.emvViewOrientation_Isometric
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swfpbEDWZoomFit_Click")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Lists the properties for the chosen configuration name of the current file. The tab handler
    ''' also calls this with Nothing when the properties tab is shown.
    ''' </summary>
    Private Sub swfcbListConfigurations_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbListConfigurations.SelectedIndexChanged
        Try
            Dim stFile As String = swfcbAddress.Text
            clFunction.GetListProperties(swflvProperties, stFile, swfcbListConfigurations.Text)
        Catch ex As Exception
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swfcbListConfigurations_SelectedIndexChanged")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub swfcbAdress_KeyDown(sender As Object, e As KeyEventArgs) Handles swfcbAddress.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter loads the typed path first, then adds it to the history list.
            swfcbAdress_SelectedIndexChanged(Nothing, Nothing)
            clFunction.AddFileToList(swfcbAddress, swfcbAddress.Text)
        End If
    End Sub
    Private Sub swflvReferences_DoubleClick(sender As Object, e As EventArgs) Handles swflvReferences.DoubleClick
        If swflvReferences.SelectedItems.Count = 0 Then Return
        Dim selectedItem As ListViewItem = swflvReferences.SelectedItems(0)
        If selectedItem IsNot Nothing Then
            ' Sub-item 1 holds the referenced file's full path. Only an existing file replaces the
            ' address and is added to the history.
            Dim stFIle As String = selectedItem.SubItems(1).Text
            If File.Exists(stFIle) Then
                swfcbAddress.Text = stFIle
                clFunction.AddFileToList(swfcbAddress, stFIle)
            End If
        End If
    End Sub
    Private Sub swflvWhereUsed_DoubleClick(sender As Object, e As EventArgs) Handles swflvWhereUsed.DoubleClick
        If swflvWhereUsed.SelectedItems.Count = 0 Then Return
        Dim selectedItem As ListViewItem = swflvWhereUsed.SelectedItems(0)
        If selectedItem IsNot Nothing Then
            ' Works like the references list: sub-item 1 is the parent file's path, and only an
            ' existing file is opened and added to the history.
            Dim stFIle As String = selectedItem.SubItems(1).Text
            If File.Exists(stFIle) Then
                swfcbAddress.Text = stFIle
                clFunction.AddFileToList(swfcbAddress, stFIle)
            End If
        End If
    End Sub

End Class
