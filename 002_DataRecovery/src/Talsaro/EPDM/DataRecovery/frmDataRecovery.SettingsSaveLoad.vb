' Handles the settings side of the data recovery window: the check-in options dialog, the layout
' and filter controls of the copy tab, and saving and reloading the settings of each processing
' tab. On save, the selected tab index picks which settings object to build. That object is
' binary-serialized, Base64-encoded and written under SettingsID into the "DataRecovery" vault
' dictionary. The load methods push saved objects back into the controls, and button Tags hold
' nested option objects (check-in, file templates). Many assignments fire the event handlers
' below, so the order in which controls are set during a load changes which options survive.
Imports System.IO
Imports myPDMStandard2013
Imports myPDMSWManager
Imports myPDMStandard2013.StandardShared
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports System.Collections.Generic
Imports DataRecovery.Talsaro.EPDM.DataRecovery.clDeclare
Imports myPDMStandard2013.Talsaro.ePDMCore

Namespace Talsaro.EPDM.DataRecovery

    Partial Public Class frmDataRecovery
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Opens the check-in dialog seeded with the object currently in the button Tag. Only an OK
        ''' result builds a new clCheckInOptions and replaces the Tag; a cancel or any exception
        ''' leaves the previous Tag in place. Exceptions are only logged.
        ''' </summary>
        Private Sub swfbSettingsCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbSettingsCheckIn.Click

            Dim frmCheckIn As New frmCheckInSettings(myCADstandard, swfbSettingsCheckIn.Tag)
            Try
                myCADstandard.mcmyCAD.TraductionsForm(frmCheckIn, frmCheckIn)

                ' The combo is rebuilt with exactly three entries so that indexes 0, 1 and 2 match
                ' eSameState, eNotCheckIn and eCheckIn in the Select Case below; adding or
                ' reordering entries here must be mirrored there.
                frmCheckIn.swfcbCheckinOptions.Items.Clear()

                frmCheckIn.swfcbCheckinOptions.Items.Add(myCADstandard.mcmyCAD.Traduction("msg210", "", "", "", "", ""))
                frmCheckIn.swfcbCheckinOptions.Items.Add(myCADstandard.mcmyCAD.Traduction("msg211", "", "", "", "", ""))
                frmCheckIn.swfcbCheckinOptions.Items.Add(myCADstandard.mcmyCAD.Traduction("msg212", "", "", "", "", ""))
                frmCheckIn.Text = "DataRecovery"
                ' The replace option is only offered when the major PDM version is 17 or above.
                ' For version 16 it is hidden and forced unchecked, so ReplaceCheckin is saved as
                ' False.
                If PDMVersionMaj >= 17 Then
                    frmCheckIn.swfcbReplaceCheckin.Visible = True
                Else
                    frmCheckIn.swfcbReplaceCheckin.Visible = False
                    frmCheckIn.swfcbReplaceCheckin.Checked = False
                End If
                If frmCheckIn.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim oSettingsCheckIn As New clCheckInOptions

                    ' CInt throws on empty or non-numeric text; the Catch then logs it and the Tag
                    ' keeps its old object.
                    oSettingsCheckIn.sNbrLignes = CInt(frmCheckIn.swftxtNomberLigne.Text)
                    ' A SelectedIndex of -1 matches no case, so enCkeckInType keeps whatever
                    ' default clCheckInOptions gives it.
                    Select Case frmCheckIn.swfcbCheckinOptions.SelectedIndex
                        Case 0
                            oSettingsCheckIn.enCkeckInType = CheckinType.eSameState
                        Case 1
                            oSettingsCheckIn.enCkeckInType = CheckinType.eNotCheckIn
                        Case 2
                            oSettingsCheckIn.enCkeckInType = CheckinType.eCheckIn
                    End Select
                    oSettingsCheckIn.sComment = frmCheckIn.swftbComment.Text
                    oSettingsCheckIn.ReplaceCheckin = frmCheckIn.swfcbReplaceCheckin.Checked
                    ' Updating revisions requires a real check-in. Any other choice triggers a
                    ' warning and is overridden to eCheckIn before the object is stored.
                    If swfcbUpdateRev.Checked AndAlso oSettingsCheckIn.enCkeckInType <> CheckinType.eCheckIn Then
                        MessageBox.Show(myCADstandard.mcmyCAD.Traduction("msg224", "", "", "", "", "") & Environment.NewLine &
                                        myCADstandard.mcmyCAD.Traduction("msg225", "", "", "", "", ""),
                                        "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        oSettingsCheckIn.enCkeckInType = CheckinType.eCheckIn

                    End If
                    swfbSettingsCheckIn.Tag = oSettingsCheckIn
                End If

            Catch ex As Exception
                myCADstandard.myCAD_WriteErrInLog(ex, Err)
            End Try
        End Sub

        Private Sub swfcbFolderProcess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbFolderProcess.SelectedIndexChanged
            ' Index 2 is the only folder-processing choice that shows the folder-template column
            ' panel; every other index hides it.
            If swfcbFolderProcess.SelectedIndex = 2 Then
                swflpColonneFolderTemplate.Visible = True
            Else
                swflpColonneFolderTemplate.Visible = False
            End If
        End Sub

        Private Sub swfcbProcessingOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbProcessingOrder.SelectedIndexChanged
            Select Case swfcbProcessingOrder.SelectedIndex
                Case 0
                    ' Only order 0 adds the extra identifier entry. The count test stops repeated
                    ' selections from appending it again once the list holds four items. Other
                    ' orders never remove it.
                    If swfcbFileIdentifier.Items.Count <> 4 Then swfcbFileIdentifier.Items.Add(myCADstandard.mcmyCAD.Traduction2("msg193", "", "", "", "", "", ""))
                Case Else

            End Select
        End Sub

        Private Sub swfbSelectFileTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbSelectFileTxt.Click
            Dim resultBrowseForFile As Global.EPDM.Interop.epdm.EdmStrLst5 = Nothing
            Dim oPositionCur As Global.EPDM.Interop.epdm.IEdmPos5 = Nothing
            ' Opens the vault's own file browser with a text-file filter. Only the first returned
            ' path is used.
            resultBrowseForFile = oVault.BrowseForFile(Me.Handle.ToInt32, 24, "Fichiers texte (*.txt)|*.txt|Tous les fichiers (*.*)|*.*|")
            If resultBrowseForFile IsNot Nothing Then
                oPositionCur = resultBrowseForFile.GetHeadPosition()
                ' A cancelled or empty selection gives a null head position, leaving the path text
                ' unchanged.
                If Not oPositionCur.IsNull Then
                    swftbFilePathToCopy.Text = resultBrowseForFile.GetNext(oPositionCur)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Replays the three handlers with Nothing arguments so that enabling and layout match the
        ''' current check states. reor runs twice, because the explorer handler already calls it.
        ''' </summary>
        Private Sub resizeCopy()

            swfrbCopyExplorer_CheckedChanged(Nothing, Nothing)
            swfcbCopieOnlyExt_CheckedChanged(Nothing, Nothing)
            swfcbExclureExt_CheckedChanged(Nothing, Nothing)
            reor()
        End Sub
        ''' <summary>
        ''' Lays out the copy tab in one of two modes. In explorer mode the folder tree panel fills
        ''' the free height and the text-file panel collapses near the bottom. Otherwise the folder
        ''' panel is fixed at 200 pixels and the text-file panel expands at Y = 60.
        ''' </summary>
        Private Sub reor()
            upFolderToImport.Location = New Point(upFolderToImport.Location.X, 31)
            swfrbCopyExplorer.Location = New Point(swfrbCopyExplorer.Location.X, 34)
            If swfrbCopyExplorer.Checked Then
                upFileToImport.Expand = False
                ' Worked example: swfpCopyFolder 600, filter 100 and destination 80 give a folder
                ' panel of 600 - 100 - 80 - 15 = 405. The file panel is then placed at 405 - (its
                ' height + 5), and the tree panel expands to 405 - 68 = 337.
                upFolderToCopy.Height = swfpCopyFolder.Height - upFilterCopy.Height - upFolderDestination.Height - 15
                upFileToImport.Location = New Point(upFileToImport.Location.X, upFolderToCopy.Height - (upFileToImport.Height + 5))
                upFolderToImport.ExpandHight = upFolderToCopy.Height - 68
                upFolderToImport.Expand = True
                tvWindows.Height = upFolderToImport.Height - 30

                ' Stacks the two bottom panels from the tab's lower edge: the filter panel sits 5
                ' pixels above it and the destination panel sits above the filter with a 10-pixel
                ' total margin.
                upFolderDestination.Location = New Point(upFolderDestination.Location.X, TabPage1.Height - (upFilterCopy.Height + upFolderDestination.Height + 10))
                upFilterCopy.Location = New Point(upFilterCopy.Location.X, TabPage1.Height - (upFilterCopy.Height + 5))

                ' Adding AnchorStyles values acts like Or because each flag is a distinct bit. Top
                ' plus Bottom makes the tree panels stretch with the form, while the bottom panels
                ' follow the lower edge.
                upFolderToImport.Anchor = AnchorStyles.Top + AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right
                upFolderToCopy.Anchor = AnchorStyles.Top + AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right
                upFolderDestination.Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right
                upFilterCopy.Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right
                upFileToImport.Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right
                swfrbCopyTxtFile.Anchor = AnchorStyles.Bottom + AnchorStyles.Left
            Else
                upFolderToCopy.Height = 200
                upFolderToImport.Expand = False
                upFileToImport.Expand = True
                upFileToImport.Location = New Point(upFileToImport.Location.X, 60)

                swfrbCopyTxtFile.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
                upFolderToCopy.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
                upFileToImport.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
                upFolderToImport.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
                upFolderDestination.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
                upFilterCopy.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Right
            End If
            ' Keeps the radio button 3 pixels below the top of the file panel in both modes.
            swfrbCopyTxtFile.Location = New Point(swfrbCopyTxtFile.Location.X, upFileToImport.Location.Y + 3)
            upFilterCopy.AllControlLocalize()
        End Sub

        ''' <summary>
        ''' Expanding or collapsing the filter panel changes its height, so the bottom stacking must
        ''' be recomputed.
        ''' </summary>
        Private Sub upFilterCopy_mcExpandChange(sender As Object, Expanded As Boolean) Handles upFilterCopy.mcExpandChange
            reor()
        End Sub
        Private Sub swfrbCopyExplorer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbCopyExplorer.CheckedChanged
            reor()
        End Sub
        Private Sub swfcbCopieOnlyExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbCopieOnlyExt.CheckedChanged
            ' The two extension filters are mutually exclusive. Checking one unchecks the other,
            ' which fires that other handler and disables its text box.
            swftbCopieOnlyExt.Enabled = swfcbCopieOnlyExt.Checked
            If swfcbCopieOnlyExt.Checked Then swfcbExclureExt.Checked = False
        End Sub

        Private Sub swfcbExclureExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbExclureExt.CheckedChanged
            swftbExclureExt.Enabled = swfcbExclureExt.Checked
            If swfcbExclureExt.Checked Then swfcbCopieOnlyExt.Checked = False
        End Sub

        Private Sub swfcbNamesFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbNamesFiles.CheckedChanged
            swftbNamesFiles.Enabled = swfcbNamesFiles.Checked
        End Sub

        Private Sub swfcbDateCreation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbDateCreation.CheckedChanged
            swfpDateCreate.Enabled = swfcbDateCreation.Checked
        End Sub

        Private Sub swfcbDateModify_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbDateModify.CheckedChanged
            swfpDateModification.Enabled = swfcbDateModify.Checked
        End Sub

        Private Sub swfcbCorrespondingName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfcbCorrespondingName.CheckedChanged
            upName.Enabled = swfcbCorrespondingName.Checked
        End Sub

        Private Sub swfbSelectFileCS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbSelectFileCS.Click
            Try
                Dim OpenFD As New OpenFileDialog
                OpenFD.Filter = myCADstandard.mcmyCAD.Traduction2("msg209", "", "", "", "", "", "")
                If OpenFD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    swftxtFileCorresponding.Text = OpenFD.FileName
                End If

            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Error)
                myCADstandard.myCAD_WriteInLog("Error in 'swfbSelectFileCS'")
                myCADstandard.myCAD_WriteErrInLog(ex, Err)
            End Try
        End Sub

        ''' <summary>
        ''' One handler serves both radio buttons. Select Case True takes the first checked one, so
        ''' exactly one of the two reference panels ends up enabled and expanded. If neither is
        ''' checked, only the repositioning below runs.
        ''' </summary>
        Private Sub swfrbSeachPDM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfrbChangeReference.CheckedChanged, swfrbSeachPDM.CheckedChanged

            Select Case True
                Case swfrbChangeReference.Checked
                    Panel6.ScrollControlIntoView(swflInfo)
                    upSearchPDM.Enabled = False
                    swfupRefManually.Enabled = True
                    upSearchPDM.Expand = False
                    swfupRefManually.Expand = True
                    Panel6.ScrollControlIntoView(swfrbChangeReference)

                Case swfrbSeachPDM.Checked
                    upSearchPDM.Enabled = True
                    swfupRefManually.Enabled = False
                    upSearchPDM.Expand = True
                    swfupRefManually.Expand = False
            End Select

            swfupRefManually.AllControlLocalize()
            ' Expanding panels moves them, so each radio button is placed 3 pixels below the top
            ' of its panel afterwards.
            swfrbChangeReference.Location = New Point(swfrbChangeReference.Location.X, swfupRefManually.Location.Y + 3)
            swfrbSeachPDM.Location = New Point(swfrbSeachPDM.Location.X, upSearchPDM.Location.Y + 3)

        End Sub

        ''' <summary>
        ''' Saves and then closes the form.
        ''' </summary>
        Private Sub swfbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbSave.Click
            SaveSettings(True)

        End Sub

        ''' <summary>
        ''' Tab index chooses the settings object: 2 copy, 3 check-in with archive folders, 4
        ''' import, 5 extract. If the getter returns Nothing, the method exits before writing or
        ''' closing. For any other tab, sSettings stays at its initial value and that value is
        ''' written.
        ''' </summary>
        Private Sub SaveSettings(ByVal blClose As Boolean)
            Dim sSettings As String = String.Empty
            Select Case swftbDataRecovery.SelectedIndex
                Case 2
                    ' The result is kept in the form field, and blStoppedProcess is reset so the
                    ' saved settings do not start out marked as stopped.
                    oSettingsCopy = GetSettingsCopy()
                    If oSettingsCopy IsNot Nothing Then
                        oSettingsCopy.blStoppedProcess = False
                        SaveConfigurationToConfigString(sSettings, oSettingsCopy)
                    Else
                        Exit Sub
                    End If

                Case 3
                    Dim lstIDs As New List(Of Integer)
                    Dim lstName As New List(Of String)
                    ' Walks tvEPDM from its first root node, filling the IDs and names lists in
                    ' parallel. An empty result only warns; the save still goes on.
                    GetFolderToArchive(tvEPDM.Nodes(0), lstIDs, lstName)
                    If lstIDs.Count = 0 Then
                        MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg216", "", "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    oSettingsCheckin = UcCheckinOptions1.GetSettingsCheckin
                    If oSettingsCheckin IsNot Nothing Then
                        oSettingsCheckin.LstArchiveFoldersID = lstIDs
                        oSettingsCheckin.LstArchiveFoldersName = lstName
                        oSettingsCheckin.blStoppedProcess = False
                        SaveConfigurationToConfigString(sSettings, oSettingsCheckin)
                    Else
                        Exit Sub
                    End If

                Case 4
                    oSettingsImport = GetSettingsImport()
                    If oSettingsImport IsNot Nothing Then
                        oSettingsImport.blStoppedProcess = False
                        SaveConfigurationToConfigString(sSettings, oSettingsImport)
                    Else
                        Exit Sub
                    End If

                Case 5
                    oSettingsExtract = GetSettingsExtract()
                    If oSettingsExtract IsNot Nothing Then
                        oSettingsExtract.blStoppedProcess = False
                        SaveConfigurationToConfigString(sSettings, oSettingsExtract)
                    Else
                        Exit Sub
                    End If
            End Select

            ' Each save opens a new DictionaryManagement on the "DataRecovery" dictionary. A
            ' failed SetValue shows an error, but blClose still closes the form.
            _rdmDictionaryManagement = New DictionaryManagement(CType(oVault, Global.EPDM.Interop.epdm.IEdmVault11), "DataRecovery", True)
            If _rdmDictionaryManagement.SetValue(SettingsID, sSettings) Then
            Else
                MessageBox.Show("Une erreur est survenue pendant l'enregistrement...", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If blClose Then
                Me.Close()
            End If
            Exit Sub
        End Sub

        ''' <summary>
        ''' Serializes the object with BinaryFormatter into a memory stream and Base64-encodes the
        ''' stream's buffer. The object's type must be serializable; any exception returns False and
        ''' leaves sConfig untouched because it is passed ByRef.
        ''' </summary>
        Public Function SaveConfigurationToConfigString(ByRef sConfig As String, ByVal clToConvert As Object) As Boolean
            Dim blReturn As Boolean = False
            Try
                Dim sJSON As String
                Dim m_Stream As New System.IO.MemoryStream()
                Dim m_BinFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                m_BinFormatter.Serialize(m_Stream, clToConvert)
                sJSON = Convert.ToBase64String(m_Stream.GetBuffer)
                If sJSON <> "" Then
                    sConfig = sJSON
                    blReturn = True
                Else
                    sConfig = ""
                    blReturn = False
                End If
            Catch ex As Exception
                blReturn = False
            End Try

            Return blReturn
        End Function

        ''' <summary>
        ''' Configuration des options
        ''' </summary>
        ''' <param name="oSettingsCopy"></param>
        ''' <remarks></remarks>
        Private Sub LoadCopyOptions(ByVal oSettingsCopy As clSettingsCopy)
            ' Selects the copy-to-vault option first. Each assignment below fires its change
            ' handler, so layout and enabling update as values arrive.
            SwfrbCopyToEPDM.Checked = True
            Select Case oSettingsCopy.TypeCopy
                Case clDeclare.CopyType.eExplorer
                    swfrbCopyExplorer.Checked = True
                    ' On ajoute les dossiers et sous-dossiers de l'explorer à ouvrir
                    For Each f In oSettingsCopy.lstFoldersToCopy
                        ' Each saved folder is found by walking tvWindows from its first root
                        ' node, one path segment at a time by node key. For example,
                        ' "C:\Data\Parts" looks up "C:", then "Data", then "Parts".
                        ' AddNodesWindows runs on every node reached before the next lookup.
                        Dim tvtemp As TreeNode = tvWindows.Nodes(0)
                        For Each s As String In f.cFolderWindows.Split("\"c)
                            tvtemp = tvtemp.Nodes(s)
                            ' A segment with no matching key returns Nothing and ends the walk, so
                            ' that folder is neither checked nor expanded.
                            If tvtemp Is Nothing Then Exit For
                            AddNodesWindows(tvtemp)
                        Next
                        If tvtemp IsNot Nothing Then
                            tvtemp.Checked = True
                            tvtemp.Parent.Expand()
                        End If
                    Next

                Case clDeclare.CopyType.eFile
                    swfrbCopyTxtFile.Checked = True
            End Select

            swftbFilePathToCopy.Text = oSettingsCopy.sFilePathToCopy
            swfcbCopieRecurcive.Checked = oSettingsCopy.blRecurcive
            swfcbCreateFolderPDM.Checked = oSettingsCopy.blAddFolderInPDM
            swftbPathStart.Enabled = swfcbCreateFolderPDM.Checked
            swftbPathStart.Text = oSettingsCopy.FolderStartToCopyInPDM
            swftxtFolderEPDM.Text = oSettingsCopy.stxtFolderEPDM
            swfcbReplaceCopy.Checked = oSettingsCopy.ReplaceCopy
            ' Setting this fires the exclusion handler. If both filters were saved as checked, the
            ' copy-only assignment further down unchecks the exclude option, so copy-only wins.
            swfcbExclureExt.Checked = oSettingsCopy.cbExclureExt
            swftbExclureExt.Text = String.Empty
            ' Joins the list with semicolons and then drops the trailing one; for example,
            ' {"dwg","pdf"} becomes "dwg;pdf;" and then "dwg;pdf". An empty list leaves the box
            ' empty.
            For Each s As String In oSettingsCopy.lstExclureExt
                swftbExclureExt.Text &= s & ";"
            Next
            If swftbExclureExt.Text <> String.Empty _
                AndAlso swftbExclureExt.Text.Last = ";" Then
                swftbExclureExt.Text = swftbExclureExt.Text.Remove(swftbExclureExt.Text.Length - 1, 1)
            End If
            swftbExclureExt.Enabled = swfcbExclureExt.Checked

            swfcbCopieOnlyExt.Checked = oSettingsCopy.cbCopyOnlyExt
            swftbCopieOnlyExt.Text = String.Empty
            For Each s As String In oSettingsCopy.lstCopyOnlyExt
                swftbCopieOnlyExt.Text &= s & ";"
            Next
            If swftbCopieOnlyExt.Text <> String.Empty _
                AndAlso swftbCopieOnlyExt.Text.Last = ";" Then
                swftbCopieOnlyExt.Text = swftbCopieOnlyExt.Text.Remove(swftbCopieOnlyExt.Text.Length - 1, 1)
            End If
            swftbCopieOnlyExt.Enabled = swfcbCopieOnlyExt.Checked

            swfcbNamesFiles.Checked = oSettingsCopy.cbNameFile
            swftbNamesFiles.Text = String.Empty
            For Each s In oSettingsCopy.lstNamesFiles
                swftbNamesFiles.Text &= s & ";"
            Next
            If swftbNamesFiles.Text <> String.Empty _
                AndAlso swftbNamesFiles.Text.Last = ";" Then
                swftbNamesFiles.Text = swftbNamesFiles.Text.Remove(swftbNamesFiles.Text.Length - 1, 1)
            End If
            swftbNamesFiles.Enabled = swfcbNamesFiles.Checked

            swfcbDateCreation.Checked = oSettingsCopy.cbDateCreation
            swfdtpCreationDateBegin.Value = oSettingsCopy.CreationDateBegin
            swfdtpCreationDateEnd.Value = oSettingsCopy.CreationDateEnd

            swfcbDateModify.Checked = oSettingsCopy.cbDateModify
            swfdtpModifyDateBegin.Value = oSettingsCopy.ModifyDateBegin
            swfdtpModifyDateEnd.Value = oSettingsCopy.ModifyDateEnd


        End Sub

        ''' <summary>
        ''' Configuration des options
        ''' </summary>
        ''' <param name="oSettingsCheckIn"></param>
        ''' <remarks></remarks>
        Private Sub LoadCheckInOptions(ByVal oSettingsCheckIn As ucCheckinOptions.SettingCheckIn)


        End Sub

        ''' <summary>
        ''' Restores the import tab. The root folder is resolved from the first saved folder ID. If
        ''' that fails, for example because the folder was removed or the list is empty, a warning
        ''' shows the ID (when one exists) and the path is blanked.
        ''' </summary>
        Private Sub LoadImportOptions(ByVal oSettingsImport As clSettingsImport)
            swfrbImportAttribut.Checked = True
            Try
                Dim oFolder = CType(oVault.GetObject(Global.EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, oSettingsImport.AxFolders.First.cFolderID), Global.EPDM.Interop.epdm.IEdmFolder5)
                swftxtRootFolderPath.Text = oFolder.LocalPath
            Catch ex As Exception
                ' Erreur si la racine du fichier excel a été supprimée --> set par défaut à vide
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg227", If(oSettingsImport.AxFolders.Any, Convert.ToString(oSettingsImport.AxFolders.First.cFolderID), ""), "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                swftxtRootFolderPath.Text = ""
            End Try


            ' If the template's directory no longer exists, the path is split on "\<vault name>\".
            ' Only when that gives exactly two parts is the path rebuilt as the current vault root
            ' plus the second part, e.g. "...\MyVault\Templates\a.xlsx" becomes
            ' "<root>\Templates\a.xlsx".
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(oSettingsImport.ExcelTemplatePath)) Then
                Dim f As String() = myCADstandard.mcStrings.Split(oSettingsImport.ExcelTemplatePath, "\" & oVault.Name & "\")
                If f.Count = 2 Then
                    oSettingsImport.ExcelTemplatePath = oVault.RootFolderPath & "\" & f(1)
                End If
            End If
            ' The case-insensitive prefix test means only templates inside the vault get a local
            ' copy fetched. A fetch failure warns and the load continues.
            If oSettingsImport.ExcelTemplatePath.ToLower.StartsWith(oVault.RootFolderPath.ToLower) Then
                Try
                    myCADstandard.mcPdm.GetCopyFileFromVault(oVault, oSettingsImport.ExcelTemplatePath)
                Catch ex As Exception
                    MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg228", oSettingsImport.ExcelTemplatePath, "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
            ' Existence is checked after the fetch. A missing file only warns; its path is still
            ' shown and kept.
            If Not System.IO.File.Exists(oSettingsImport.ExcelTemplatePath) Then
                MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg228", oSettingsImport.ExcelTemplatePath, "", "", "", "", ""), "DataRecovery", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            swftxtDataFile.Text = oSettingsImport.ExcelTemplatePath
            swfcbxSheetName.Items.Clear()
            ' The sheet combo holds just the saved sheet name, so it can be selected without
            ' opening the workbook.
            swfcbxSheetName.Items.Add(oSettingsImport.SheetName)
            swfcbxSheetName.SelectedItem = oSettingsImport.SheetName
            swfcbColumnsName.Text = oSettingsImport.ColumnName
            ' Order matters: setting processing order 0 fires its handler, which appends the
            ' fourth identifier entry before TypeExtension is applied on the next lines. An index
            ' outside a combo's item range makes WinForms throw ArgumentOutOfRangeException, and
            ' it is not caught here.
            swfcbProcessingOrder.SelectedIndex = oSettingsImport.TypeSearchFrom
            swfcbEmptyCell.Checked = oSettingsImport._sbIgnoreEmptyCells
            swfcbFileIdentifier.SelectedIndex = oSettingsImport.TypeExtension
            swfcbTypeConfig.SelectedIndex = oSettingsImport.TypeConfiguration
            swfcbTypeModif.SelectedIndex = oSettingsImport.exModificationType

            swfcbUpdateRev.Checked = oSettingsImport._sbUpdateRev
            swfcbColumnRevName.Text = oSettingsImport.ColumnRevName
            swfcbCreateFiles.Checked = oSettingsImport._sbCreateFiles
            swfbSettingModel.Enabled = swfcbCreateFiles.Checked

            swftxtSQLUser.Text = oSettingsImport.sUserSQL
            swftxtSQLPassword.Text = oSettingsImport.sPasswordSQL
            swfcbApplyPermissions.Checked = oSettingsImport._sbApplyPermission
            swftbColumnPermission.Text = oSettingsImport.ColumnPermission
            ' An OptionFolder of 2 makes the handler show the folder-template column panel.
            swfcbFolderProcess.SelectedIndex = oSettingsImport.OptionFolder

            ' Date column names are joined with semicolons and the last one is cut by Substring;
            ' an empty list gives empty text.
            Dim s As String = String.Empty
            For Each c In oSettingsImport.lstColNameDate
                s &= c & ";"
            Next
            If s <> String.Empty Then
                swftbTypeDate.Text = s.Substring(0, s.Length - 1)
            Else
                swftbTypeDate.Text = String.Empty
            End If

            ' Missing template options are replaced by one new object that is stored in both the
            ' settings and the button Tag, so the two refer to the same instance.
            If oSettingsImport.clOptTemplates IsNot Nothing Then
                swfbSettingModel.Tag = oSettingsImport.clOptTemplates
            Else
                Dim newOptionFileTemplate As New clDeclare.FilesTemplatesOptions()
                oSettingsImport.clOptTemplates = newOptionFileTemplate
                swfbSettingModel.Tag = newOptionFileTemplate
            End If

            ' The check-in Tag is only replaced when saved options exist; otherwise it keeps its
            ' previous object.
            If oSettingsImport.clOptCheckIn IsNot Nothing Then
                swfbSettingsCheckIn.Tag = oSettingsImport.clOptCheckIn
            End If

        End Sub

    End Class
End Namespace
