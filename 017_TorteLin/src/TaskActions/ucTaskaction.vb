Imports myPDMStandard2013


Namespace TaskActions
Friend Class ucTaskaction
    ''' <summary>
    ''' Set only by LoadData. Every dialog this control opens receives it, so LoadData has to run
    ''' before any toolbar button, key or list event is handled.
    ''' </summary>
    Private edmVault As EPDM.Interop.epdm.IEdmVault5
    ''' <summary>
    ''' Also set only by LoadData and used for translations, the solteMex version list and logging.
    ''' The Catch blocks log through it as well, so a handler that runs before LoadData fails inside
    ''' its own error handler too.
    ''' </summary>
    Private myPDMStandard As myPDMStandard2013.Standard


    ''' <summary>
    ''' Filled by LoadData with the configuration that was loaded. StoreData and
    ''' tsbLoadFavoris_Click each declare a local variable of the same name, so this field is not
    ''' the object they save into or read from.
    ''' </summary>
    Private rtcmTaskConfigMng As TaskActionsConfigurationManagement(Of TaskActionsConfigData)
    ''' <summary>
    ''' Received in LoadData. Its Configuration.General_VersionSWUsed is passed to the
    ''' DocPublication, RevisionTable and Publish option panels, both when they are added and when
    ''' they are edited.
    ''' </summary>
    Private generalOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData) 'Fichier de config des options générales enregistrées

    ''' <summary>
    ''' Re-entry flag for modifyTask. It is set before a dialog opens and cleared in that method's
    ''' Finally, so a second double-click or Modify click while an edit is running does nothing.
    ''' </summary>
    Dim ModifyInprocess As Boolean
    ''' <summary>
    ''' The action last taken with Ctrl+C. It stays set after a paste, so pressing Ctrl+V again adds
    ''' the action once more, each time through AddNewAction.
    ''' </summary>
    Dim ClipBoad As TaskActionsConfigData.clAction
    ''' <summary>
    ''' Creates the list item for an action, with its text, image index and Name column, stores the
    ''' action in Tag and makes it the only selected item. With BetweenCheckIn the item ends up just
    ''' before the CheckIn entry. For example, an empty list becomes [Checkout, CheckIn], and then
    ''' adding TaskProperties gives [Checkout, TaskProperties, CheckIn]; a later RevisionTable lands
    ''' before CheckIn, after TaskProperties, so the order of adding is kept.
    ''' </summary>
    Private Sub AddAction(ByVal clAction As TaskActionsConfigData.clAction, ByVal BetweenCheckIn As Boolean)
        Dim oItem As ListViewItem = Nothing

        Try
            ' Used only when BetweenCheckIn is true. It ends up as the list position of the first
            ' CheckIn, which is where the new item is reinserted at the end of this method.
            Dim idxAddRemove As Integer = -1
            If BetweenCheckIn Then
                ' Collects the tagged actions in display order, so a FindIndex result can be used
                ' as a ListView index. This holds only while every item carries a Tag, and
                ' AddAction tags every item it creates.
                Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
                For Each SelectedItem As ListViewItem In swflvActions.Items
                    If SelectedItem.Tag IsNot Nothing Then
                        lstExistingActions.Add(SelectedItem.Tag)
                    End If
                Next
                idxAddRemove = lstExistingActions.FindIndex(Function(m) m.Type = TaskActionsConfigData.enmTypeAction.CheckIn)
                ' No CheckIn yet: the two recursive calls with False append a Checkout and then a
                ' CheckIn at the end of the list, both with VarToRename cleared.
                If idxAddRemove = -1 Then
                    'ajouter le checkout /checkin 
                    Dim clCheckout As New TaskActionsConfigData.clAction
                    clCheckout.Type = TaskActionsConfigData.enmTypeAction.Checkout
                    clCheckout.VarToRename = Nothing
                    AddAction(clCheckout, False)
                    Dim clCheckin As New TaskActionsConfigData.clAction
                    clCheckin.Type = TaskActionsConfigData.enmTypeAction.CheckIn
                    clCheckin.VarToRename = Nothing
                    AddAction(clCheckin, False)
                    ' The list is read again because the pair was just appended. For example, with
                    ' [DocPublication] already present, the pair makes [DocPublication, Checkout,
                    ' CheckIn], and the CheckIn index becomes 2.
                    lstExistingActions.Clear()
                    For Each SelectedItem As ListViewItem In swflvActions.Items
                        If SelectedItem.Tag IsNot Nothing Then
                            lstExistingActions.Add(SelectedItem.Tag)
                        End If
                    Next
                    idxAddRemove = lstExistingActions.FindIndex(Function(m) m.Type = TaskActionsConfigData.enmTypeAction.CheckIn)
                End If
            End If

            ' Checkout, CheckIn and Rename show translated text; the other types show their fixed
            ' type name plus the action Name in the second column. The image index of each type
            ' matches the image list that the list view uses.
            Select Case clAction.Type
                Case TaskActionsConfigData.enmTypeAction.Checkout
                    oItem = swflvActions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg014"))
                    oItem.ImageIndex = 0
                Case TaskActionsConfigData.enmTypeAction.CheckIn
                    'Action CheckIn
                    oItem = swflvActions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg015"))
                    oItem.ImageIndex = 1

                Case TaskActionsConfigData.enmTypeAction.Taskproperties
                    oItem = swflvActions.Items.Add("TaskProperties")
                    oItem.ImageIndex = 2
                    oItem.SubItems.Add(clAction.Name)

                Case TaskActionsConfigData.enmTypeAction.TaskPropertiesFree
                    oItem = swflvActions.Items.Add("TaskPropertiesFree")
                    oItem.ImageIndex = 6
                    oItem.SubItems.Add(clAction.Name)
                    oItem.Tag = clAction
                    ' TaskPropertiesFree, Rename, DocPublication, CopyFile and Publish are placed
                    ' ahead of an existing StartTask, so StartTask stays after them. None of the
                    ' types that callers add with BetweenCheckIn set to True do this.
                    MoveItemUpStartTask(oItem)

                Case TaskActionsConfigData.enmTypeAction.Rename
                    oItem = swflvActions.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg016"))
                    ' Second column for Rename is the condition count followed by a translated
                    ' word; with 3 conditions the text is "3 " followed by the word from
                    ' TaskProperties.msg048.
                    oItem.SubItems.Add(clAction.NbrOfRenameConditions & " " & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg048"))
                    oItem.ImageIndex = 3
                    oItem.Tag = clAction
                    MoveItemUpStartTask(oItem)

                Case TaskActionsConfigData.enmTypeAction.DocPublication
                    oItem = swflvActions.Items.Add("DocPublication")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 4
                    oItem.Tag = clAction
                    MoveItemUpStartTask(oItem)

                Case TaskActionsConfigData.enmTypeAction.RevisionTable
                    oItem = swflvActions.Items.Add("RevisionTable")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 5

                Case TaskActionsConfigData.enmTypeAction.Integration
                    oItem = swflvActions.Items.Add("Integration")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 7

                Case TaskActionsConfigData.enmTypeAction.DrawingTranslate
                    oItem = swflvActions.Items.Add("DrawingTranslate")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 8

                Case TaskActionsConfigData.enmTypeAction.PDMRebuild
                    oItem = swflvActions.Items.Add("PDMRebuild")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 9

                Case TaskActionsConfigData.enmTypeAction.StampPDF ' Ajouter l'action tamponné
                    oItem = swflvActions.Items.Add("StampPDF")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 10


                Case TaskActionsConfigData.enmTypeAction.StartTask ' Ajouter l'action StartTask
                    oItem = swflvActions.Items.Add("StartTask")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 11

                Case TaskActionsConfigData.enmTypeAction.CopyFile
                    oItem = swflvActions.Items.Add("CopyFile")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 12
                    ' The new item has no Tag yet at this call, so MoveItemUpStartTask leaves it
                    ' out of its index list. The new item is last, so the index it finds for
                    ' StartTask is the same either way.
                    MoveItemUpStartTask(oItem)

                Case TaskActionsConfigData.enmTypeAction.Publish
                    oItem = swflvActions.Items.Add("Publish")
                    oItem.SubItems.Add(clAction.Name)
                    oItem.ImageIndex = 13
                    MoveItemUpStartTask(oItem)

            End Select

            ' Common Tag assignment for every type. If the type matches no case, oItem is still
            ' Nothing here, the assignment throws, and the Catch below logs the error.
            oItem.Tag = clAction
            ' Leaves the new item as the only selection. The move buttons, the context menu and
            ' modifyTask all act on SelectedItems(0).
            swflvActions.SelectedItems.Clear()
            oItem.Selected = True
            If BetweenCheckIn Then
                ' Assumes the new item is still last. That holds because none of the cases for the
                ' types passed with True move the item. Inserting it at the CheckIn index shifts
                ' CheckIn down by one. For example, [Checkout, A, CheckIn, B] plus C becomes
                ' [Checkout, A, C, CheckIn, B].
                Dim AddedItem As ListViewItem = swflvActions.Items(swflvActions.Items.Count - 1)
                swflvActions.Items.Remove(AddedItem)
                swflvActions.Items.Insert(idxAddRemove, AddedItem)
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so the caller cannot tell that the add failed. A
            ' Checkout/CheckIn pair that was appended before the failure stays in the list.
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'AddAction'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the given item to the position of the first StartTask, which puts it just before
    ''' StartTask. For example, [Checkout, A, CheckIn, StartTask] plus CopyFile at the end becomes
    ''' [Checkout, A, CheckIn, CopyFile, StartTask]. With no StartTask the item stays where it is.
    ''' </summary>
    Private Sub MoveItemUpStartTask(ByVal itemtoAdd As ListViewItem)
        Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
        For Each SelectedItem As ListViewItem In swflvActions.Items
            If SelectedItem.Tag IsNot Nothing Then
                lstExistingActions.Add(SelectedItem.Tag)
            End If
        Next
        Dim indaddSartTask As Integer = lstExistingActions.FindIndex(Function(m) m.Type = TaskActionsConfigData.enmTypeAction.StartTask)
        If indaddSartTask <> -1 Then
            swflvActions.Items.Remove(itemtoAdd)
            swflvActions.Items.Insert(indaddSartTask, itemtoAdd)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the whole selection. ContextMenuStrip1_Opening decides beforehand whether this menu
    ''' entry is enabled.
    ''' </summary>
    Private Sub tsmDelete_Click(sender As Object, e As EventArgs) Handles tsmDelete.Click
        If swflvActions.SelectedItems IsNot Nothing Then
            DeleteSelectedItem(swflvActions.SelectedItems)
        End If
    End Sub
    ''' <summary>
    ''' Removes each selected action according to its type. It re-enables the add button of a
    ''' single-instance type, removes the Checkout/CheckIn pair around a wrapped action when that
    ''' pair held only this action, and removes a bare pair only as a single selection.
    ''' </summary>
    Private Sub DeleteSelectedItem(ByVal SelectedItems As ListView.SelectedListViewItemCollection)
        Try
            For Each SelectedItem As ListViewItem In SelectedItems
                Select Case DirectCast(SelectedItem.Tag, TaskActionsConfigData.clAction).Type
                    Case TaskActionsConfigData.enmTypeAction.Rename
                        ' Only one Rename action is allowed, so removing it makes the Rename
                        ' button usable again.
                        tsbRename.Enabled = True
                    Case TaskActionsConfigData.enmTypeAction.Taskproperties, TaskActionsConfigData.enmTypeAction.RevisionTable, TaskActionsConfigData.enmTypeAction.Integration, TaskActionsConfigData.enmTypeAction.DrawingTranslate, TaskActionsConfigData.enmTypeAction.PDMRebuild, TaskActionsConfigData.enmTypeAction.StampPDF
                        ' Verifier si l'avant et l'après sont un checkin et checkout, si oui, les supprimer
                        Try
                            ' And evaluates both sides. On the first item, Index - 1 is -1, which
                            ' throws; the inner Catch swallows that, and the item is still removed
                            ' by the common Remove below. Example: in [Checkout, TaskProperties,
                            ' CheckIn], deleting TaskProperties empties the whole list.
                            If DirectCast(swflvActions.Items(SelectedItem.Index - 1).Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.Checkout And DirectCast(swflvActions.Items(SelectedItem.Index + 1).Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.CheckIn Then
                                ' After the item at Index - 1 is removed, the selected item moves
                                ' up one place. Index + 1 on the next line therefore points to the
                                ' same CheckIn that was tested above.
                                swflvActions.Items(SelectedItem.Index - 1).Remove()
                                swflvActions.Items(SelectedItem.Index + 1).Remove()
                            End If
                        Catch ex As Exception

                        End Try
                        ' Re-enables the add button for the single-instance types among these.
                        ' Taskproperties, Integration and StampPDF have no button state to
                        ' restore.
                        Select Case DirectCast(SelectedItem.Tag, TaskActionsConfigData.clAction).Type
                            Case TaskActionsConfigData.enmTypeAction.RevisionTable
                                tsbRevisionTable.Enabled = True
                            Case TaskActionsConfigData.enmTypeAction.PDMRebuild
                                tsbPDMRebuild.Enabled = True
                            Case TaskActionsConfigData.enmTypeAction.DrawingTranslate
                                tsbDrawingTranslate.Enabled = True
                        End Select
                    Case TaskActionsConfigData.enmTypeAction.Checkout, TaskActionsConfigData.enmTypeAction.CheckIn
                        ' Only a single selected Checkout that is directly followed by a CheckIn,
                        ' that is an empty pair, is removed, together with that CheckIn. A pair
                        ' that still wraps actions is left alone. A selected CheckIn in last
                        ' position makes Index + 1 throw, which the outer Catch logs.
                        If SelectedItems.Count = 1 Then
                            If DirectCast(swflvActions.Items(SelectedItem.Index + 1).Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.CheckIn Then
                                swflvActions.Items(SelectedItem.Index + 1).Remove()
                                SelectedItem.Remove()
                            End If
                        End If
                        ' Skips the common Remove below, so Checkout and CheckIn are never removed
                        ' singly.
                        Continue For
                End Select
                SelectedItem.Remove()
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'DeleteSelectedItem'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    Private Sub tsbTaskProperties_Click(sender As Object, e As EventArgs) Handles tsbTaskProperties.Click
        AddTaskProperties(False)

    End Sub
    ''' <summary>
    ''' Adds a TaskProperties action. With blFree the action has type TaskPropertiesFree, the panel
    ''' is set to free variables only, and the action is appended rather than wrapped in the
    ''' Checkout/CheckIn pair.
    ''' </summary>
    Private Function AddTaskProperties(ByVal blFree As Boolean) As Boolean

        Try
            Using osetting As New FormAction
                myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

                osetting.swfcbConditionCheck.Enabled = False
                ' No action is passed in, so the dialog starts as a new action. The name field is
                ' set further down.
                osetting.loadData(myPDMStandard, edmVault, Nothing)


                osetting.UcTaskProperties1.swftsmCopy.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.ContextMenuStrip1.swftsmCopy.Text")
                osetting.UcTaskProperties1.swftsmPaste.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.ContextMenuStrip1.swftsmPaste.Text")
                osetting.UcTaskProperties1.tsmDelete.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.ContextMenuStrip1.tsmDelete.Text")


                osetting.upStamp.Visible = False
                osetting.UcTaskProperties1.FreeVariableOnly = blFree
                osetting.ucDocPublicationOptions.Visible = False
                osetting.ucOptionRevisionTable.Visible = False

                osetting.ActIntegration.Visible = False
                osetting.UcTaskProperties1.Visible = True
                osetting.UcStartTask.Visible = False
                osetting.upCopyFiles.Visible = False

                osetting.UcTaskProperties1.Tag = ""
                ' Nothing as the stored setting makes the panel start empty. The Tag cleared just
                ' before is the same reset used by the other add dialogs.
                osetting.UcTaskProperties1.LoadData(edmVault, Nothing, myPDMStandard)

                osetting.UserControlTitle1.mcTitle = "TaskProperties"
                osetting.UserControlTitle1.blShowVersion = False
                osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
                osetting.swftbName.Text = "TaskProperties"
                ' Cancel adds nothing. On OK, SaveData runs on the new action before AddAction, so
                ' whatever the dialog saves into the action is in place when the action joins the
                ' list.
                If osetting.ShowDialog = DialogResult.OK Then
                    If blFree Then
                        Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.TaskPropertiesFree, .SerializedSetting = osetting.UcTaskProperties1.StoreData(), .Name = osetting.swftbName.Text}
                        osetting.SaveData(clActAdd)
                        AddAction(clActAdd, False)
                    Else
                        Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Taskproperties, .SerializedSetting = osetting.UcTaskProperties1.StoreData(), .Name = osetting.swftbName.Text}
                        osetting.SaveData(clActAdd)
                        ' The non-free variant is passed with BetweenCheckIn set to True, so it is
                        ' placed inside the Checkout/CheckIn pair, and the pair is created if it
                        ' does not exist.
                        AddAction(clActAdd, True)
                    End If
                End If
            End Using
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'tsbTaskProperties_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function
    ''' <summary>
    ''' Adds an Integration or DrawingTranslate action through the ActIntegration panel, depending
    ''' on sNameTools. Without any installed solteMex version, the user is warned and nothing opens.
    ''' </summary>
    Private Function AddsolteMex(ByVal sNameTools As String) As Boolean

        Try
            Dim lstVersion = myPDMStandard.mcmyCAD.GetAllsolteMexVersion

            If lstVersion.Count = 0 Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg054"), "TaskActions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Using osetting As New FormAction
                myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

                osetting.swfcbConditionCheck.Enabled = False
                osetting.loadData(myPDMStandard, edmVault, Nothing)

                osetting.ActIntegration.LoadData(sNameTools, lstVersion, edmVault.Name, myPDMStandard)

                osetting.upStamp.Visible = False
                osetting.ucDocPublicationOptions.Visible = False
                osetting.ucOptionRevisionTable.Visible = False
                osetting.UcTaskProperties1.Visible = False
                osetting.UcStartTask.Visible = False
                osetting.upCopyFiles.Visible = False
                osetting.ActIntegration.Visible = True
                ' Starts a new action with empty options. StoreData on the panel is expected to
                ' fill MCTOptions, which becomes the action's SerializedSetting.
                osetting.ActIntegration.MCTOptions = ""
                osetting.ucDocPublicationOptions.Tag = ""
                myPDMStandard.mcmyCAD.TraductionsForm(osetting.ActIntegration, osetting.ActIntegration)


                osetting.swftbName.Text = sNameTools
                osetting.UserControlTitle1.mcTitle = sNameTools
                osetting.UserControlTitle1.blShowVersion = False
                osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
                osetting.UserControlTitle1.blShowHelp = True
                osetting.UserControlTitle1.mcLanguage = myPDMStandard.iLanguage

                ' Minimum and maximum are the same size, which fixes the dialog size. The Height
                ' and Width set afterwards are limited by Windows Forms to that size.
                osetting.MinimumSize = New Point(600, 400)
                osetting.MaximumSize = New Point(600, 400)
                osetting.Height = 400
                osetting.Width = 400

                ' The dialog is shown again while OK is pressed but ActIntegration.StoreData
                ' returns False. Cancel ends the loop without adding anything. Once StoreData
                ' succeeds, the action is added and the loop ends.
                Do While osetting.ShowDialog() = DialogResult.OK
                    If osetting.ActIntegration.StoreData Then
                        ' An sNameTools value other than the two cases still leaves the loop
                        ' through the Exit Do after the Select, without adding an action.
                        Select Case sNameTools
                            Case "Integration"
                                Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Integration, .SerializedSetting = osetting.ActIntegration.MCTOptions, .Name = osetting.swftbName.Text}
                                osetting.SaveData(clActAdd)
                                AddAction(clActAdd, True)
                                Exit Do
                            Case "DrawingTranslate"
                                Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.DrawingTranslate, .SerializedSetting = osetting.ActIntegration.MCTOptions, .Name = osetting.swftbName.Text}
                                osetting.SaveData(clActAdd)
                                AddAction(clActAdd, True)
                                Exit Do

                        End Select
                        Exit Do
                    End If
                Loop
            End Using
            Return False

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'tsbTaskProperties_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function

    ''' <summary>
    ''' Serializes the list in display order together with the option controls. It returns the
    ''' configuration string, Nothing when saving fails or produces nothing, and String.Empty when
    ''' an exception occurs.
    ''' </summary>
    Public Function StoreData() As String

        Dim stReturn As String = Nothing
        Dim stData As String = String.Empty
        Try

            ' Sauvegarde la configuration des outils
            Dim rtcmTaskConfigMng As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)

            'Sauvegarder les actions
            For Each SelectedItem As ListViewItem In swflvActions.Items
                ' Only tagged items are saved. The order of the stored action list is the order on
                ' screen, including where Checkout and CheckIn sit.
                If SelectedItem.Tag IsNot Nothing Then
                    rtcmTaskConfigMng.Configuration.lstClActions.Add(SelectedItem.Tag)
                End If
            Next

            rtcmTaskConfigMng.Configuration.isActiveContextMenu = swfcbPDMTaskActions_ContextMenu.Checked
            rtcmTaskConfigMng.Configuration.sContextMenuName = swftbPDMTaskActions_ContextMenuName.Text
            rtcmTaskConfigMng.Configuration.ReplaceVersion = swfcbReplaceVersion.Checked
            rtcmTaskConfigMng.Configuration.CommentCheckIn = swftbCommentCheckIn.Text
            rtcmTaskConfigMng.Configuration.AddSelectFolder = swfcbAddSelectFolder.Checked
            rtcmTaskConfigMng.Configuration.addSubFolder = swfaddSubFolder.Checked

            ' When saving fails or leaves stData empty, stReturn stays Nothing. Callers that
            ' compare the result with "" treat Nothing the same as empty, because of how Visual
            ' Basic compares strings.
            If rtcmTaskConfigMng.SaveConfigurationToConfigString(stData) Then
                If stData <> String.Empty Then
                    stReturn = stData
                End If
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'StoreData'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            stReturn = String.Empty
        End Try
        Return stReturn
    End Function
    ''' <summary>
    ''' Stores the shared references before the Try, so they are set even when loading fails. It
    ''' then rebuilds the list and the options from stLoadConfig and adapts the controls to the
    ''' vault version and to whether solteMex is installed. Returns False when an exception occurs.
    ''' </summary>
    Public Function LoadData(ByVal stLoadConfig As String, ByVal _edmVault As EPDM.Interop.epdm.EdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _stNameTask As String, ByVal _GeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)) As Boolean
        edmVault = _edmVault
        myPDMStandard = _myPDMStandard
        generalOptions = _GeneralOptions

        Try
            'Efface les Items
            swflvActions.Items.Clear()

            rtcmTaskConfigMng = New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
            rtcmTaskConfigMng.LoadConfigurationFromConfigString(stLoadConfig)


            ' Afficher les action 
            For Each clActSelectedAction As TaskActionsConfigData.clAction In rtcmTaskConfigMng.Configuration.lstClActions
                ' Disabling these buttons records that a single-instance action is already
                ' present. DeleteSelectedItem and modifyTask change this state later.
                Select Case clActSelectedAction.Type
                    Case TaskActionsConfigData.enmTypeAction.Rename
                        tsbRename.Enabled = False
                    Case TaskActionsConfigData.enmTypeAction.RevisionTable
                        tsbRevisionTable.Enabled = False
                    Case TaskActionsConfigData.enmTypeAction.PDMRebuild
                        tsbPDMRebuild.Enabled = False
                    Case TaskActionsConfigData.enmTypeAction.DrawingTranslate
                        tsbDrawingTranslate.Enabled = False
                End Select
                ' Passed with False, so the stored order is kept. The only exception is that
                ' MoveItemUpStartTask can move a loaded item ahead of a StartTask that was loaded
                ' before it.
                AddAction(clActSelectedAction, False)
            Next


            ' Setting Checked raises CheckedChanged only when the value changes. The enabled state
            ' of upContextMenu and swfaddSubFolder therefore follows the loaded values only when
            ' they differ from the current state.
            swfcbPDMTaskActions_ContextMenu.Checked = rtcmTaskConfigMng.Configuration.isActiveContextMenu
            swfcbAddSelectFolder.Checked = rtcmTaskConfigMng.Configuration.AddSelectFolder
            swfaddSubFolder.Checked = rtcmTaskConfigMng.Configuration.addSubFolder
            ' With no stored name, the default is built from the task name; a task called "Demo"
            ' gets "myPDMtools\TaskActions-Demo".
            If String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.sContextMenuName) Then
                swftbPDMTaskActions_ContextMenuName.Text = "myPDMtools\TaskActions-" & _stNameTask
            Else
                swftbPDMTaskActions_ContextMenuName.Text = rtcmTaskConfigMng.Configuration.sContextMenuName
            End If
            If String.IsNullOrEmpty(rtcmTaskConfigMng.Configuration.CommentCheckIn) Then
                ' Used when the stored check-in comment is empty or Nothing.
                swftbCommentCheckIn.Text = "TaskActions"
            Else
                swftbCommentCheckIn.Text = rtcmTaskConfigMng.Configuration.CommentCheckIn
            End If


            'Message information sur la version de PDM utilisée
            Dim Majeur As Integer
            Dim Mineur As Integer
            ' GetVersion returns the major and minor numbers through its two ByRef arguments.
            edmVault.GetVersion(Majeur, Mineur)

            'Si la version est supérieure ou égale à 2017, afficher l'option
            If Majeur >= 17 Then
                swfcbReplaceVersion.Checked = rtcmTaskConfigMng.Configuration.ReplaceVersion
            Else
                ' On a hidden checkbox, Checked keeps its designer value, and StoreData still
                ' saves that value as ReplaceVersion.
                swfcbReplaceVersion.Visible = False
            End If

            ' Activer ou non le bouton de création de tache pdm
            If Majeur = 18 AndAlso Mineur >= 4 Then
                tsbTaskPDM.Enabled = True
            ElseIf Majeur > 18 Then
                tsbTaskPDM.Enabled = True
            Else
                tsbTaskPDM.Enabled = False
            End If

            ' Recuperer la version du tools mycad
            Dim lstVersion = myPDMStandard.mcmyCAD.GetAllsolteMexVersion

            ' Only the Integration button is hidden. The DrawingTranslate button stays, and
            ' AddsolteMex then shows the same no-version warning.
            If lstVersion.Count = 0 Then
                swftsbIntegration.Visible = False
            End If
            Return True

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'LoadData'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function

    Private Sub ModifierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles swflvActions.DoubleClick
        modifyTask()
    End Sub
    ''' <summary>
    ''' Opens the dialog that matches the type of the first selected action, pre-filled from its
    ''' SerializedSetting and Name. On OK it writes the result back to that item's Tag and its
    ''' second column. Cancel leaves the action unchanged.
    ''' </summary>
    Private Sub modifyTask()
        If ModifyInprocess = False Then
            ModifyInprocess = True
            Dim osetting As FormAction = Nothing
            Try
                ' Only the first selected item is edited, even when several are selected.
                If swflvActions.SelectedItems.Count > 0 Then
                    Select Case DirectCast(swflvActions.SelectedItems(0).Tag, TaskActionsConfigData.clAction).Type
                        Case TaskActionsConfigData.enmTypeAction.Taskproperties, TaskActionsConfigData.enmTypeAction.TaskPropertiesFree
                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag
                            Dim blFree As Boolean = False
                            If DirectCast(swflvActions.SelectedItems(0).Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.TaskPropertiesFree Then blFree = True
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                            ' InitialiseForm hides every panel, loads the form with this action
                            ' and copies its Name into the name field. It returns the same form,
                            ' so the reassignment keeps the same object.
                            osetting = InitialiseForm(osetting, clAct)

                            osetting.UcTaskProperties1.swftsmCopy.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.ContextMenuStrip1.swftsmCopy.Text")
                            osetting.UcTaskProperties1.swftsmPaste.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.ContextMenuStrip1.swftsmPaste.Text")
                            osetting.UcTaskProperties1.tsmDelete.Text = myPDMStandard.mcmyCAD.Traduction2("UcTaskProperties1.ContextMenuStrip1.tsmDelete.Text")


                            osetting.UserControlTitle1.mcTitle = "TaskProperties"
                            osetting.UcTaskProperties1.FreeVariableOnly = blFree
                            osetting.UcTaskProperties1.Visible = True

                            osetting.UcTaskProperties1.Tag = ""
                            osetting.UcTaskProperties1.LoadData(edmVault, DirectCast(swflvActions.SelectedItems(0).Tag, TaskActionsConfigData.clAction).SerializedSetting, myPDMStandard)


                            osetting.UcTaskProperties1.swfbRemove.Enabled = False

                            If osetting.ShowDialog = DialogResult.OK Then
                                If blFree Then
                                    ' The Tag is replaced by a new action of the same type, built
                                    ' only from the dialog's name and stored data. Any other field
                                    ' of the old action is not carried over.
                                    swflvActions.SelectedItems(0).Tag = New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.TaskPropertiesFree, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.UcTaskProperties1.StoreData()}
                                Else
                                    swflvActions.SelectedItems(0).Tag = New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Taskproperties, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.UcTaskProperties1.StoreData()}
                                End If

                                ' SaveData runs on the action that was just stored in Tag, and
                                ' then the list's Name column is updated.
                                osetting.SaveData(swflvActions.SelectedItems(0).Tag)
                                swflvActions.SelectedItems(0).SubItems.Item(1).Text = osetting.swftbName.Text
                            End If


                        ' Rename uses its own frmRenameFiles dialog and its own Using block, so it
                        ' does not go through the Finally disposal that FormAction uses.
                        Case TaskActionsConfigData.enmTypeAction.Rename
                            'Renommer le variable, avec messagebox
                            Using ofrmRenameFiles As New frmRenameFiles(edmVault, myPDMStandard)
                                myPDMStandard.mcmyCAD.TraductionsForm(ofrmRenameFiles, ofrmRenameFiles)
                                Dim selitem As ListViewItem = swflvActions.SelectedItems(0)
                                ofrmRenameFiles.Name = "TaskAction"
                                Dim clActSelAction As TaskActionsConfigData.clAction = selitem.Tag
                                ' A Nothing VarToRename counts as equal to String.Empty in Visual
                                ' Basic, so it takes the Else branch and loads the serialized
                                ' conditions. A filled VarToRename is shown instead as a single
                                ' catch-all condition.
                                If clActSelAction.VarToRename <> String.Empty Then
                                    Dim oRenameCondition As New TaskActionsConfigData.clRenameConditions With {
                                        .NameCondition = "Defaut",
                                        .GroupCondition = TaskActionsConfigData.enmGroupCondition.Always,
                                        .PropertyName = "*",
                                        .Condition = TaskActionsConfigData.enmTypeEgality.Equale,
                                        .Value = "*",
                                    .VarToRename = clActSelAction.VarToRename}

                                    ' The columns filled in order are the condition name, the
                                    ' property "*", the translated condition text, the value "*"
                                    ' and the variable to rename. The row keeps the full condition
                                    ' object in its Tag.
                                    Dim Item = ofrmRenameFiles.swflvConditions.Items.Add(oRenameCondition.NameCondition)
                                    Item.SubItems.Add("*")
                                    Item.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg034"))
                                    Item.SubItems.Add("*")
                                    Item.SubItems.Add(oRenameCondition.VarToRename)
                                    Item.Tag = oRenameCondition

                                Else
                                    Dim stData As String = clActSelAction.SerializedSetting
                                    ofrmRenameFiles.LoadData(stData)
                                End If
                                If ofrmRenameFiles.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                    ' The rebuilt action has no VarToRename, so the next edit
                                    ' takes the serialized path above. NbrOfRenameConditions is
                                    ' the number of rows left in the dialog.
                                    Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Rename, .SerializedSetting = ofrmRenameFiles.StoreData(), .NbrOfRenameConditions = ofrmRenameFiles.swflvConditions.Items.Count}

                                    selitem.Text = myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg016")
                                    selitem.ImageIndex = 3
                                    selitem.SubItems.Item(1).Text = clActAdd.NbrOfRenameConditions & " " & myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg048")
                                    selitem.Tag = clActAdd
                                    ' Keeps the Rename button disabled while a Rename action
                                    ' exists.
                                    tsbRename.Enabled = False
                                End If
                            End Using

                        Case TaskActionsConfigData.enmTypeAction.DocPublication
                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                            osetting = InitialiseForm(osetting, clAct)

                            osetting.ucDocPublicationOptions.LoadData(clAct.SerializedSetting, edmVault, myPDMStandard, clAct.Name, generalOptions.Configuration.General_VersionSWUsed)
                            osetting.ucDocPublicationOptions.Visible = True
                            osetting.ucDocPublicationOptions.TaskAction = True

                            osetting.ucDocPublicationOptions.Tag = ""
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting.ucDocPublicationOptions, osetting.ucDocPublicationOptions)

                            osetting.UserControlTitle1.mcTitle = "DocPublication"

                            If osetting.ShowDialog = DialogResult.OK Then
                                ' SaveData runs before Name and SerializedSetting are assigned, so
                                ' those two assignments take precedence over any value SaveData
                                ' puts in the same fields. The same order is used by each edit
                                ' branch below.
                                osetting.SaveData(clAct)
                                clAct.Name = osetting.swftbName.Text
                                clAct.SerializedSetting = osetting.ucDocPublicationOptions.StoreData()
                                swflvActions.SelectedItems(0).SubItems.Item(1).Text = clAct.Name
                                swflvActions.SelectedItems(0).Tag = clAct
                            End If


                        Case TaskActionsConfigData.enmTypeAction.RevisionTable

                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                            osetting = InitialiseForm(osetting, clAct)

                            osetting.ucOptionRevisionTable.LoadData(clAct.SerializedSetting, edmVault, myPDMStandard, clAct.Name, generalOptions.Configuration.General_VersionSWUsed)
                            osetting.ucOptionRevisionTable.Visible = True

                            osetting.ucOptionRevisionTable.Tag = ""
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting.ucOptionRevisionTable, osetting.ucOptionRevisionTable)

                            osetting.ucOptionRevisionTable.TaskAction = True
                            osetting.UserControlTitle1.mcTitle = "RevisionTable"

                            If osetting.ShowDialog = DialogResult.OK Then
                                osetting.SaveData(clAct)
                                clAct.Name = osetting.swftbName.Text
                                clAct.SerializedSetting = osetting.ucOptionRevisionTable.StoreData()
                                swflvActions.SelectedItems(0).SubItems.Item(1).Text = clAct.Name
                                swflvActions.SelectedItems(0).Tag = clAct
                            End If
                        Case TaskActionsConfigData.enmTypeAction.Integration, TaskActionsConfigData.enmTypeAction.DrawingTranslate
                            Dim sModifyNameAction As String = "Integration"
                            If DirectCast(swflvActions.SelectedItems(0).Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.Integration Then
                                sModifyNameAction = "Integration"
                            ElseIf DirectCast(swflvActions.SelectedItems(0).Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.DrawingTranslate Then
                                sModifyNameAction = "DrawingTranslate"
                            End If
                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag

                            Dim lstVersion = myPDMStandard.mcmyCAD.GetAllsolteMexVersion
                            If lstVersion.Count = 0 Then
                                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg054"), "TaskActions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ' Exit Sub still runs the Finally, which disposes the new form and
                                ' clears ModifyInprocess.
                                Exit Sub
                            End If

                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

                            osetting = InitialiseForm(osetting, clAct)

                            osetting.ActIntegration.Visible = True
                            osetting.ActIntegration.Tag = ""
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting.ActIntegration, osetting.ActIntegration)

                            osetting.UserControlTitle1.mcTitle = sModifyNameAction
                            ' The stored options are given to the panel before
                            ' ActIntegration.LoadData runs. The add path sets MCTOptions to empty
                            ' after its LoadData call instead.
                            osetting.ActIntegration.MCTOptions = clAct.SerializedSetting

                            osetting.ActIntegration.LoadData(sModifyNameAction, lstVersion, edmVault.Name, myPDMStandard)
                            osetting.MinimumSize = New Point(600, 400)
                            osetting.MaximumSize = New Point(600, 400)
                            osetting.Height = 400
                            osetting.Width = 400

                            ' Cancel leaves the action as it was. OK repeats the dialog until
                            ' ActIntegration.StoreData returns True, and only then are the changes
                            ' written back.
                            Do
                                If osetting.ShowDialog() <> DialogResult.OK Then Exit Sub
                            Loop Until osetting.ActIntegration.StoreData
                            osetting.SaveData(clAct)
                            clAct.Name = osetting.swftbName.Text
                            clAct.SerializedSetting = osetting.ActIntegration.MCTOptions
                            swflvActions.SelectedItems(0).SubItems.Item(1).Text = clAct.Name
                            swflvActions.SelectedItems(0).Tag = clAct

                        Case TaskActionsConfigData.enmTypeAction.PDMRebuild

                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                            osetting = InitialiseForm(osetting, clAct)

                            ' Filled with the three translated rebuild choices before LoadData.
                            ' The list is cleared first so that the entries are not added twice.
                            osetting.ucPDMRebuild.swfcbRebuild.Items.Clear()
                            osetting.ucPDMRebuild.swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction2("ucPDMRebuild.swfcbRebuild.1"))
                            osetting.ucPDMRebuild.swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction2("ucPDMRebuild.swfcbRebuild.2"))
                            osetting.ucPDMRebuild.swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction2("ucPDMRebuild.swfcbRebuild.3"))


                            osetting.ucPDMRebuild.LoadData(clAct.SerializedSetting, myPDMStandard)
                            osetting.ucPDMRebuild.Visible = True
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting.ucPDMRebuild, osetting.ucPDMRebuild)
                            osetting.UserControlTitle1.mcTitle = "PDMRebuild"

                            ' Fixed at 600 by 520 by the min/max pair. The Height of 600 that
                            ' follows is limited to that size.
                            osetting.MinimumSize = New Point(600, 520)
                            osetting.MaximumSize = New Point(600, 520)
                            osetting.Height = 600
                            osetting.Width = 520

                            If osetting.ShowDialog() = DialogResult.OK Then
                                osetting.SaveData(clAct)
                                clAct.Name = osetting.swftbName.Text
                                clAct.SerializedSetting = osetting.ucPDMRebuild.StoreData()
                                swflvActions.SelectedItems(0).SubItems.Item(1).Text = clAct.Name
                                swflvActions.SelectedItems(0).Tag = clAct
                            End If

                        Case TaskActionsConfigData.enmTypeAction.StampPDF

                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                            osetting = InitialiseForm(osetting, clAct)

                            ' The vault is given to the stamp panel before its LoadData runs.
                            osetting.upStamp.vault = edmVault
                            osetting.upStamp.LoadData(clAct.SerializedSetting, myPDMStandard)
                            osetting.upStamp.Visible = True


                            osetting.UserControlTitle1.mcTitle = "StampPDF"


                            ' The min/max pair fixes the form at 700 wide and 820 high, whatever
                            ' the Height and Width set below.
                            osetting.MinimumSize = New Point(700, 820)
                            osetting.MaximumSize = New Point(700, 820)
                            osetting.Height = 700
                            osetting.Width = 820

                            If osetting.ShowDialog() = DialogResult.OK Then
                                osetting.SaveData(clAct)
                                clAct.Name = osetting.swftbName.Text
                                clAct.SerializedSetting = osetting.upStamp.StoreData()
                                swflvActions.SelectedItems(0).SubItems.Item(1).Text = clAct.Name
                                swflvActions.SelectedItems(0).Tag = clAct
                            End If

                        Case TaskActionsConfigData.enmTypeAction.StartTask

                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                            osetting = InitialiseForm(osetting, clAct)

                            osetting.UcStartTask.vault = edmVault
                            osetting.UcStartTask.LoadData(clAct.SerializedSetting, myPDMStandard)
                            osetting.UcStartTask.Visible = True

                            osetting.UserControlTitle1.mcTitle = "StartTask"

                            osetting.MinimumSize = New Point(600, 350)
                            osetting.MaximumSize = New Point(600, 350)
                            osetting.Height = 600
                            osetting.Width = 350

                            If osetting.ShowDialog() = DialogResult.OK Then
                                osetting.SaveData(clAct)
                                clAct.Name = osetting.swftbName.Text
                                clAct.SerializedSetting = osetting.UcStartTask.StoreData()
                                swflvActions.SelectedItems(0).SubItems.Item(1).Text = clAct.Name
                                swflvActions.SelectedItems(0).Tag = clAct
                            End If

                        Case TaskActionsConfigData.enmTypeAction.CopyFile

                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                            osetting = InitialiseForm(osetting, clAct)

                            osetting.upCopyFiles.vault = edmVault
                            osetting.upCopyFiles.LoadData(clAct.SerializedSetting, myPDMStandard)
                            osetting.upCopyFiles.Visible = True

                            osetting.UserControlTitle1.mcTitle = "CopyFile"


                            osetting.MinimumSize = New Point(600, 520)
                            osetting.MaximumSize = New Point(600, 520)
                            osetting.Height = 600
                            osetting.Width = 520

                            If osetting.ShowDialog() = DialogResult.OK Then
                                osetting.SaveData(clAct)
                                clAct.Name = osetting.swftbName.Text
                                clAct.SerializedSetting = osetting.upCopyFiles.StoreData()
                                swflvActions.SelectedItems(0).SubItems.Item(1).Text = clAct.Name
                                swflvActions.SelectedItems(0).Tag = clAct
                            End If

                        Case TaskActionsConfigData.enmTypeAction.Publish
                            osetting = New FormAction
                            Dim clAct As TaskActionsConfigData.clAction = swflvActions.SelectedItems(0).Tag
                            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                            osetting = InitialiseForm(osetting, clAct)

                            ' The Publish panel gets a maximum size only. Its LoadData also
                            ' receives the form's OK button.
                            osetting.UcPublishOptions.Parent = osetting


                            osetting.MaximumSize = New Point(700, 925)
                            osetting.Height = 925
                            osetting.Width = 700
                            osetting.UcPublishOptions.Visible = True
                            osetting.UcPublishOptions.Tag = ""

                            osetting.UserControlTitle1.mcTitle = "Publish"
                            osetting.UcPublishOptions.LoadData(clAct.SerializedSetting, edmVault, myPDMStandard, clAct.Name, generalOptions.Configuration.General_VersionSWUsed, osetting.OK_Button)
                            If osetting.ShowDialog = DialogResult.OK Then
                                osetting.SaveData(clAct)
                                clAct.Name = osetting.swftbName.Text
                                clAct.SerializedSetting = osetting.UcPublishOptions.StoreData()
                                swflvActions.SelectedItems(0).SubItems.Item(1).Text = clAct.Name
                                swflvActions.SelectedItems(0).Tag = clAct
                            End If

                    End Select
                End If
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog("Erreur dans 'ModifierToolStripMenuItem_Click'")
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Finally
                ' Disposes any FormAction that a branch created, including when a branch leaves
                ' early, and always releases the re-entry flag.
                If osetting IsNot Nothing Then osetting.Dispose()
                ModifyInprocess = False
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Common set-up for a FormAction before one panel is shown. It disables the condition
    ''' checkbox, loads the form with the given action, hides every panel, fills in the title bar
    ''' settings and copies the action's Name when an action is given.
    ''' </summary>
    Private Function InitialiseForm(ByVal osetting As FormAction, ByVal oTaskAction As TaskActionsConfigData.clAction) As FormAction

        osetting.swfcbConditionCheck.Enabled = False
        osetting.loadData(myPDMStandard, edmVault, oTaskAction)

        osetting.UcStartTask.Visible = False
        osetting.ucPDMRebuild.Visible = False
        osetting.ucOptionRevisionTable.Visible = False
        osetting.ucDocPublicationOptions.Visible = False
        osetting.UcTaskProperties1.Visible = False
        osetting.upStamp.Visible = False
        osetting.ActIntegration.Visible = False

        osetting.upCopyFiles.Visible = False
        osetting.UcPublishOptions.Visible = False

        osetting.UserControlTitle1.blShowVersion = False
        osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
        osetting.UserControlTitle1.blShowHelp = True
        osetting.UserControlTitle1.mcLanguage = myPDMStandard.iLanguage

        If oTaskAction IsNot Nothing Then
            osetting.swftbName.Text = oTaskAction.Name
        End If
        Return osetting
    End Function
    ''' <summary>
    ''' Adds the single Rename action from an empty frmRenameFiles dialog. The action is appended
    ''' (ahead of any StartTask), and the button stays disabled until that action is deleted.
    ''' </summary>
    Private Sub tsbRename_Click(sender As Object, e As EventArgs) Handles tsbRename.Click
        Try
            Using ofrmRenameFiles As New frmRenameFiles(edmVault, myPDMStandard)
                myPDMStandard.mcmyCAD.TraductionsForm(ofrmRenameFiles, ofrmRenameFiles)

                ofrmRenameFiles.Name = "TaskAction"
                If ofrmRenameFiles.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Rename, .SerializedSetting = ofrmRenameFiles.StoreData(), .NbrOfRenameConditions = ofrmRenameFiles.swflvConditions.Items.Count}
                    AddAction(clActAdd, False)
                    tsbRename.Enabled = False
                End If
            End Using
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'tsbRename_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Moves the first selected action up one place, with limits by type. Wrapped types stop below
    ''' Checkout, free types move without limit, and Rename jumps over a whole Checkout/CheckIn
    ''' block. Checkout, CheckIn, StartTask and Publish are not moved.
    ''' </summary>
    Private Sub btnUpItem_Click(sender As Object, e As EventArgs) Handles btnUpItem.Click
        Try
            If swflvActions.SelectedItems.Count > 0 Then
                Dim index As Integer
                Dim selitem As ListViewItem = swflvActions.SelectedItems(0)
                If Not selitem Is Nothing Then
                    index = selitem.Index
                    ' At index 0 there is no previous item. AndAlso on the next test stops before
                    ' itemPrevioustask, which is Nothing, is read.
                    Dim itemPrevioustask As TaskActionsConfigData.clAction = If(index > 0, swflvActions.Items(index - 1).Tag, Nothing)
                    Select Case DirectCast(selitem.Tag, TaskActionsConfigData.clAction).Type
                        Case TaskActionsConfigData.enmTypeAction.Taskproperties, TaskActionsConfigData.enmTypeAction.RevisionTable, TaskActionsConfigData.enmTypeAction.Integration, TaskActionsConfigData.enmTypeAction.DrawingTranslate, TaskActionsConfigData.enmTypeAction.PDMRebuild
                            ' Keeps wrapped actions inside their pair. In [Checkout, A, B,
                            ' CheckIn], B can move above A, but A does not move.
                            If index > 0 AndAlso itemPrevioustask.Type <> TaskActionsConfigData.enmTypeAction.Checkout Then
                                swflvActions.Items.Remove(selitem)
                                swflvActions.Items.Insert(index - 1, selitem)
                            End If
                        Case TaskActionsConfigData.enmTypeAction.DocPublication, TaskActionsConfigData.enmTypeAction.TaskPropertiesFree, TaskActionsConfigData.enmTypeAction.StampPDF, TaskActionsConfigData.enmTypeAction.CopyFile
                            If index > 0 Then
                                swflvActions.Items.Remove(selitem)
                                swflvActions.Items.Insert(index - 1, selitem)
                            End If

                        Case TaskActionsConfigData.enmTypeAction.Rename
                            If index > 0 Then
                                ' When the item above is CheckIn, Rename goes to the Checkout
                                ' position. [Checkout, A, CheckIn, Rename] becomes [Rename,
                                ' Checkout, A, CheckIn].
                                If itemPrevioustask.Type <> TaskActionsConfigData.enmTypeAction.CheckIn Then
                                    swflvActions.Items.Remove(selitem)
                                    swflvActions.Items.Insert(index - 1, selitem)
                                Else
                                    Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
                                    For Each SelectedItem As ListViewItem In swflvActions.Items
                                        If SelectedItem.Tag IsNot Nothing Then
                                            lstExistingActions.Add(SelectedItem.Tag)
                                        End If
                                    Next
                                    Dim idxAddRemove As Integer = lstExistingActions.FindIndex(Function(m) m.Type = TaskActionsConfigData.enmTypeAction.Checkout)
                                    swflvActions.Items.Remove(selitem)
                                    swflvActions.Items.Insert(idxAddRemove, selitem)
                                End If

                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'btnUpItem_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the first selected action down one place, mirroring btnUpItem_Click. Wrapped types
    ''' stop above CheckIn, free types stop above StartTask, and Rename jumps over a following
    ''' Checkout/CheckIn block.
    ''' </summary>
    Private Sub BtnDownItem_Click(sender As Object, e As EventArgs) Handles BtnDownItem.Click
        Try
            If swflvActions.SelectedItems.Count > 0 Then
                Dim index As Integer
                Dim selitem As ListViewItem = swflvActions.SelectedItems(0)
                If Not selitem Is Nothing Then

                    index = selitem.Index
                    ' Stops when the item is last. With 5 items, index 4 gives 5 < 6 and the
                    ' method exits.
                    If swflvActions.Items.Count < index + 2 Then
                        Exit Sub
                    End If

                    Dim itemNexttask As TaskActionsConfigData.clAction = swflvActions.Items(index + 1).Tag
                    Select Case DirectCast(selitem.Tag, TaskActionsConfigData.clAction).Type
                        Case TaskActionsConfigData.enmTypeAction.Taskproperties, TaskActionsConfigData.enmTypeAction.RevisionTable, TaskActionsConfigData.enmTypeAction.Integration, TaskActionsConfigData.enmTypeAction.DrawingTranslate, TaskActionsConfigData.enmTypeAction.PDMRebuild
                            If itemNexttask.Type <> TaskActionsConfigData.enmTypeAction.CheckIn Then
                                If index < swflvActions.Items.Count - 1 Then
                                    swflvActions.Items.Remove(selitem)
                                    swflvActions.Items.Insert(index + 1, selitem)
                                End If
                            End If
                        Case TaskActionsConfigData.enmTypeAction.DocPublication, TaskActionsConfigData.enmTypeAction.TaskPropertiesFree, TaskActionsConfigData.enmTypeAction.StampPDF, TaskActionsConfigData.enmTypeAction.CopyFile
                            ' Free actions never pass a StartTask, so StartTask stays after them.
                            If index < swflvActions.Items.Count - 1 AndAlso itemNexttask.Type <> TaskActionsConfigData.enmTypeAction.StartTask Then
                                swflvActions.Items.Remove(selitem)
                                swflvActions.Items.Insert(index + 1, selitem)
                            End If

                        Case TaskActionsConfigData.enmTypeAction.Rename
                            If itemNexttask.Type <> TaskActionsConfigData.enmTypeAction.Checkout Then
                                swflvActions.Items.Remove(selitem)
                                swflvActions.Items.Insert(index + 1, selitem)
                            Else
                                If itemNexttask.Type <> TaskActionsConfigData.enmTypeAction.StartTask Then
                                    Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
                                    For Each SelectedItem As ListViewItem In swflvActions.Items
                                        If SelectedItem.Tag IsNot Nothing Then
                                            lstExistingActions.Add(SelectedItem.Tag)
                                        End If
                                    Next
                                    ' The CheckIn index is taken before the removal. In [Rename,
                                    ' Checkout, A, CheckIn], that index is 3; after removing
                                    ' Rename, inserting at 3 gives [Checkout, A, CheckIn, Rename].
                                    Dim idxAddRemove As Integer = lstExistingActions.FindIndex(Function(m) m.Type = TaskActionsConfigData.enmTypeAction.CheckIn)
                                    swflvActions.Items.Remove(selitem)
                                    swflvActions.Items.Insert(idxAddRemove, selitem)
                                End If

                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'BtnDownItem_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a DocPublication action, appended and moved ahead of any StartTask. There is no Try
    ''' here, so an exception goes to the caller.
    ''' </summary>
    Private Sub tsbDocPublication_Click(sender As Object, e As EventArgs) Handles tsbDocPublication.Click
        Using osetting As New FormAction
            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

            osetting.swfcbConditionCheck.Enabled = False
            osetting.loadData(myPDMStandard, edmVault, Nothing)

            osetting.ucDocPublicationOptions.LoadData("", edmVault, myPDMStandard, "DocPublication", generalOptions.Configuration.General_VersionSWUsed)

            osetting.upStamp.Visible = False
            osetting.ucDocPublicationOptions.Visible = True
            osetting.ucOptionRevisionTable.Visible = False
            osetting.ActIntegration.Visible = False
            osetting.UcTaskProperties1.Visible = False
            osetting.UcStartTask.Visible = False
            osetting.upCopyFiles.Visible = False

            osetting.ucDocPublicationOptions.TaskAction = True

            osetting.ucDocPublicationOptions.Tag = ""
            myPDMStandard.mcmyCAD.TraductionsForm(osetting.ucDocPublicationOptions, osetting.ucDocPublicationOptions)

            osetting.swftbName.Text = "DocPublication"

            osetting.UserControlTitle1.mcTitle = "DocPublication"
            osetting.UserControlTitle1.blShowVersion = False
            osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
            osetting.UserControlTitle1.blShowHelp = True
            osetting.UserControlTitle1.mcLanguage = myPDMStandard.iLanguage
            If osetting.ShowDialog = DialogResult.OK Then
                Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.DocPublication, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.ucDocPublicationOptions.StoreData()}

                osetting.SaveData(clActAdd)
                AddAction(clActAdd, False)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Adds the single RevisionTable action inside the Checkout/CheckIn pair and disables its
    ''' button until the action is deleted.
    ''' </summary>
    Private Sub tsbRevisionTable_Click(sender As Object, e As EventArgs) Handles tsbRevisionTable.Click
        Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
        Try
            Using osetting As New FormAction
                myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

                osetting.swfcbConditionCheck.Enabled = False
                osetting.ucOptionRevisionTable.LoadData("", edmVault, myPDMStandard, "RevisionTable", generalOptions.Configuration.General_VersionSWUsed)

                osetting.loadData(myPDMStandard, edmVault, Nothing)
                osetting.ucOptionRevisionTable.Visible = True
                osetting.ucOptionRevisionTable.TaskAction = True
                osetting.upStamp.Visible = False
                osetting.ucDocPublicationOptions.Visible = False
                osetting.UcTaskProperties1.Visible = False
                osetting.UcStartTask.Visible = False
                osetting.upCopyFiles.Visible = False
                osetting.ActIntegration.Visible = False

                osetting.ucOptionRevisionTable.Tag = ""
                myPDMStandard.mcmyCAD.TraductionsForm(osetting.ucOptionRevisionTable, osetting.ucOptionRevisionTable)

                osetting.swftbName.Text = "RevisionTable"
                osetting.UserControlTitle1.mcTitle = "RevisionTable"
                osetting.UserControlTitle1.blShowVersion = False
                osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
                osetting.UserControlTitle1.blShowHelp = True
                osetting.UserControlTitle1.mcLanguage = myPDMStandard.iLanguage

                If osetting.ShowDialog = DialogResult.OK Then
                    Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.RevisionTable, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.ucOptionRevisionTable.StoreData()}

                    osetting.SaveData(clActAdd)
                    AddAction(clActAdd, True)
                    tsbRevisionTable.Enabled = False
                End If
            End Using
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'tsbRevisionTable_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Checkout and CheckIn cannot be modified. Delete is offered only on an item directly followed
    ''' by a CheckIn, which is the empty-pair case that DeleteSelectedItem removes. On a CheckIn in
    ''' last position, Index + 1 throws, the empty Catch ignores it, and both entries stay disabled.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try
            If swflvActions.SelectedItems.Count > 0 Then
                Dim selitem As ListViewItem = swflvActions.SelectedItems(0)
                If DirectCast(selitem.Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.Checkout Or DirectCast(selitem.Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.CheckIn Then
                    tsmDelete.Enabled = False
                    tsmModify.Enabled = False
                    If DirectCast(swflvActions.Items(selitem.Index + 1).Tag, TaskActionsConfigData.clAction).Type = TaskActionsConfigData.enmTypeAction.CheckIn Then
                        tsmDelete.Enabled = True
                    End If
                Else
                    tsmDelete.Enabled = True
                    tsmModify.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Delete, Ctrl+C and Ctrl+V act on the first selected item.
    ''' </summary>
    Private Sub swflvActions_KeyDown(sender As Object, e As KeyEventArgs) Handles swflvActions.KeyDown
        If swflvActions.SelectedItems Is Nothing OrElse swflvActions.SelectedItems.Count = 0 Then Exit Sub
        Dim sledctedItem As ListViewItem = swflvActions.SelectedItems(0)

        Select Case e.KeyCode
            Case Keys.Delete
                ' A CheckIn is never deleted from the keyboard. A Checkout goes to
                ' DeleteSelectedItem, which removes it only as an empty pair.
                If DirectCast(sledctedItem.Tag, TaskActionsConfigData.clAction).Type <> TaskActionsConfigData.enmTypeAction.CheckIn Then
                    DeleteSelectedItem(swflvActions.SelectedItems)
                End If
            Case Keys.C
                ' Checkout, CheckIn and Rename cannot be copied; Rename is limited to one instance
                ' anyway.
                If e.Control AndAlso DirectCast(sledctedItem.Tag, TaskActionsConfigData.clAction).Type <> TaskActionsConfigData.enmTypeAction.Checkout AndAlso DirectCast(sledctedItem.Tag, TaskActionsConfigData.clAction).Type <> TaskActionsConfigData.enmTypeAction.CheckIn _
                    AndAlso DirectCast(sledctedItem.Tag, TaskActionsConfigData.clAction).Type <> TaskActionsConfigData.enmTypeAction.Rename Then
                    ClipBoad = DirectCast(sledctedItem.Tag, TaskActionsConfigData.clAction)
                End If
            Case Keys.V
                If e.Control Then
                    ' If the clip bord contain an action add it
                    If ClipBoad IsNot Nothing Then
                        ' Pasting goes through AddNewAction, so its placement rules and
                        ' single-instance checks apply to the pasted action.
                        AddNewAction(ClipBoad.Clone)
                    End If
                End If
        End Select
    End Sub

    Private Sub tsbTaskPropertiesFree_Click(sender As Object, e As EventArgs) Handles tsbTaskPropertiesFree.Click
        AddTaskProperties(True)

    End Sub

    Private Sub swftsbIntegration_Click(sender As Object, e As EventArgs) Handles swftsbIntegration.Click
        AddsolteMex("Integration")
    End Sub

    Private Sub tsbDrawingTranslate_Click(sender As Object, e As EventArgs) Handles tsbDrawingTranslate.Click
        AddsolteMex("DrawingTranslate")
    End Sub

    ''' <summary>
    ''' Adds the single PDMRebuild action inside the Checkout/CheckIn pair and disables its button
    ''' until the action is deleted.
    ''' </summary>
    Private Sub tsbPDMRebuild_Click(sender As Object, e As EventArgs) Handles tsbPDMRebuild.Click
        Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
        Try
            Using osetting As New FormAction
                myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

                osetting.swfcbConditionCheck.Enabled = False

                osetting.loadData(myPDMStandard, edmVault, Nothing)

                osetting.ucPDMRebuild.swfcbRebuild.Items.Clear()
                osetting.ucPDMRebuild.swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction2("ucPDMRebuild.swfcbRebuild.1"))
                osetting.ucPDMRebuild.swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction2("ucPDMRebuild.swfcbRebuild.2"))
                osetting.ucPDMRebuild.swfcbRebuild.Items.Add(myPDMStandard.mcmyCAD.Traduction2("ucPDMRebuild.swfcbRebuild.3"))

                ' An empty setting starts a new configuration. The three combo entries were added
                ' just before this call.
                osetting.ucPDMRebuild.LoadData("", myPDMStandard)
                osetting.ucPDMRebuild.Visible = True
                osetting.ucOptionRevisionTable.Visible = False
                osetting.ucOptionRevisionTable.TaskAction = False
                osetting.upStamp.Visible = False
                osetting.ucDocPublicationOptions.Visible = False
                osetting.UcTaskProperties1.Visible = False
                osetting.UcStartTask.Visible = False
                osetting.upCopyFiles.Visible = False
                osetting.ActIntegration.Visible = False
                osetting.ucOptionRevisionTable.Tag = ""
                myPDMStandard.mcmyCAD.TraductionsForm(osetting.ucPDMRebuild, osetting.ucPDMRebuild)

                osetting.swftbName.Text = "PDMRebuild"
                osetting.UserControlTitle1.mcTitle = "PDMRebuild"
                osetting.UserControlTitle1.blShowVersion = False
                osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
                osetting.UserControlTitle1.blShowHelp = True
                osetting.UserControlTitle1.mcLanguage = myPDMStandard.iLanguage

                osetting.MinimumSize = New Point(600, 520)
                osetting.MaximumSize = New Point(600, 520)
                osetting.Height = 500
                osetting.Width = 520

                If osetting.ShowDialog = DialogResult.OK Then
                    Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.PDMRebuild, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.ucPDMRebuild.StoreData()}

                    osetting.SaveData(clActAdd)
                    AddAction(clActAdd, True)
                    tsbPDMRebuild.Enabled = False
                End If
            End Using
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'tsbPDMRebuild_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a StampPDF action. The upStamp.FindPDF value after OK decides where it goes: True
    ''' appends it, False puts it inside the Checkout/CheckIn pair.
    ''' </summary>
    Private Sub tsbStrampPDF_Click(sender As Object, e As EventArgs) Handles tsbStrampPDF.Click
        Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
        Try
            Using osetting As New FormAction
                myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

                osetting.swfcbConditionCheck.Enabled = False

                osetting.loadData(myPDMStandard, edmVault, Nothing)

                osetting.upStamp.vault = edmVault

                osetting.upStamp.LoadData("", myPDMStandard)
                osetting.upStamp.Visible = True

                osetting.ucPDMRebuild.Visible = False
                osetting.ucOptionRevisionTable.Visible = False
                osetting.ucOptionRevisionTable.TaskAction = False
                osetting.ucDocPublicationOptions.Visible = False
                osetting.UcTaskProperties1.Visible = False
                osetting.UcStartTask.Visible = False
                osetting.upCopyFiles.Visible = False
                osetting.ActIntegration.Visible = False
                osetting.ucOptionRevisionTable.Tag = ""
                myPDMStandard.mcmyCAD.TraductionsForm(osetting.ucPDMRebuild, osetting.ucPDMRebuild)

                osetting.swftbName.Text = myPDMStandard.mcmyCAD.Traduction2("upStamp.msg005")
                osetting.UserControlTitle1.mcTitle = "StampPDF"
                osetting.UserControlTitle1.blShowVersion = False
                osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
                osetting.UserControlTitle1.blShowHelp = True
                osetting.UserControlTitle1.mcLanguage = myPDMStandard.iLanguage
                osetting.MinimumSize = New Point(700, 820)
                osetting.MaximumSize = New Point(700, 820)
                osetting.Height = 700
                osetting.Width = 820

                If osetting.ShowDialog = DialogResult.OK Then
                    Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.StampPDF, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.upStamp.StoreData()}

                    osetting.SaveData(clActAdd)
                    If osetting.upStamp.FindPDF Then
                        AddAction(clActAdd, False)
                    Else
                        AddAction(clActAdd, True)
                    End If
                End If
            End Using
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'tsbStrampPDF_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a StartTask action. It is enabled by LoadData only from vault version 18.4. It is
    ''' appended last, and the actions that go through MoveItemUpStartTask are later placed ahead of
    ''' it.
    ''' </summary>
    Private Sub tsbTaskPDM_Click(sender As Object, e As EventArgs) Handles tsbTaskPDM.Click
        Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
        Try
            Using osetting As New FormAction
                myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

                osetting.swfcbConditionCheck.Enabled = False

                osetting.loadData(myPDMStandard, edmVault, Nothing)

                osetting.UcStartTask.vault = edmVault

                osetting.UcStartTask.LoadData("", myPDMStandard)
                osetting.UcStartTask.Visible = True

                osetting.upCopyFiles.Visible = False
                osetting.upStamp.Visible = False
                osetting.ucPDMRebuild.Visible = False
                osetting.ucOptionRevisionTable.Visible = False
                osetting.ucOptionRevisionTable.TaskAction = False
                osetting.ucDocPublicationOptions.Visible = False
                osetting.UcTaskProperties1.Visible = False

                osetting.ActIntegration.Visible = False
                osetting.ucOptionRevisionTable.Tag = ""

                osetting.swftbName.Text = myPDMStandard.mcmyCAD.Traduction2("ucStartTask.msg001")
                osetting.UserControlTitle1.mcTitle = "TaskPDM"
                osetting.UserControlTitle1.blShowVersion = False
                osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
                osetting.UserControlTitle1.blShowHelp = False
                osetting.UserControlTitle1.mcLanguage = myPDMStandard.iLanguage
                osetting.MinimumSize = New Point(600, 350)
                osetting.MaximumSize = New Point(600, 350)
                osetting.Height = 600
                osetting.Width = 350

                If osetting.ShowDialog = DialogResult.OK Then
                    Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.StartTask, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.UcStartTask.StoreData()}

                    osetting.SaveData(clActAdd)

                    For Each SelectedItem As ListViewItem In swflvActions.Items
                        If SelectedItem.Tag IsNot Nothing Then
                            lstExistingActions.Add(SelectedItem.Tag)
                        End If
                    Next
                    Dim idxAddRemove As Integer = lstExistingActions.FindIndex(Function(m) m.Type = TaskActionsConfigData.enmTypeAction.CheckIn)

                    AddAction(clActAdd, False)
                End If
            End Using
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'tsbTaskPDM_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Adds a Publish action, appended and moved ahead of any StartTask. The panel's parent is set
    ''' to the form before the form loads.
    ''' </summary>
    Private Sub swftsbPublish_Click(sender As Object, e As EventArgs) Handles tsbPublish.Click
        Using osetting As New FormAction
            myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)

            osetting.swfcbConditionCheck.Enabled = False
            osetting.UcPublishOptions.Parent = osetting

            osetting.loadData(myPDMStandard, edmVault, Nothing)

            osetting.UcPublishOptions.Visible = True
            osetting.upStamp.Visible = False
            osetting.ucOptionRevisionTable.Visible = False
            osetting.ActIntegration.Visible = False
            osetting.UcTaskProperties1.Visible = False
            osetting.UcStartTask.Visible = False
            osetting.upCopyFiles.Visible = False

            osetting.ucDocPublicationOptions.Visible = False


            osetting.MaximumSize = New Point(700, 925)
            osetting.Height = 925
            osetting.Width = 700
            osetting.UcPublishOptions.Tag = ""

            osetting.swftbName.Text = myPDMStandard.mcmyCAD.Traduction2("Publish.InfoMsg")
            osetting.UserControlTitle1.mcTitle = "Publish"
            osetting.UserControlTitle1.blShowVersion = False
            osetting.UserControlTitle1.mcVersion = "2025 SP1.1"
            osetting.UserControlTitle1.blShowHelp = True
            osetting.UserControlTitle1.mcLanguage = myPDMStandard.iLanguage
            osetting.UcPublishOptions.LoadData("", edmVault, myPDMStandard, "Publish", generalOptions.Configuration.General_VersionSWUsed, osetting.OK_Button)

            If osetting.ShowDialog = DialogResult.OK Then
                Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.Publish, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.UcPublishOptions.StoreData()}
                osetting.SaveData(clActAdd)
                AddAction(clActAdd, False)
            End If
        End Using
    End Sub

    Private Sub swflvActions_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles swflvActions.SelectedIndexChanged

    End Sub

    Private Sub swflvActions_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles swflvActions.GiveFeedback

    End Sub

    Private Sub tsmModify_Click(sender As Object, e As EventArgs) Handles tsmModify.Click
        modifyTask()
    End Sub

    Private Sub TableLayoutPanel1_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel1.Paint

    End Sub

    ''' <summary>
    ''' The subfolder option can be used only while adding the selected folder is checked.
    ''' </summary>
    Private Sub swfcbAddSelectFolder_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAddSelectFolder.CheckedChanged
        swfaddSubFolder.Enabled = swfcbAddSelectFolder.Checked
    End Sub

    ''' <summary>
    ''' The context menu settings panel is editable only while the context menu option is checked.
    ''' </summary>
    Private Sub swfcbPDMTaskActions_ContextMenu_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbPDMTaskActions_ContextMenu.CheckedChanged
        upContextMenu.Enabled = swfcbPDMTaskActions_ContextMenu.Checked
    End Sub

    Private Sub ucTaskaction_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Adds a CopyFile action, appended and moved ahead of any StartTask. It is the only add dialog
    ''' here that enables the condition checkbox.
    ''' </summary>
    Private Sub tsbTaskCopy_Click(sender As Object, e As EventArgs) Handles tsbTaskCopy.Click
        Dim lstExistingActions As New List(Of TaskActionsConfigData.clAction)
        Try
            Using osetting As New FormAction
                myPDMStandard.mcmyCAD.TraductionsForm(osetting, osetting)
                ' InitialiseForm changes the same form object, so its return value is not needed.
                ' Its name field is set after this call.
                InitialiseForm(osetting, Nothing)

                osetting.swfcbConditionCheck.Enabled = True
                osetting.upCopyFiles.vault = edmVault
                osetting.upCopyFiles.LoadData("", myPDMStandard)
                osetting.upCopyFiles.Visible = True

                osetting.swftbName.Text = myPDMStandard.mcmyCAD.Traduction2("CopyFiles.msg008.Text")
                osetting.UserControlTitle1.mcTitle = "CopyFile"


                osetting.MinimumSize = New Point(600, 520)
                osetting.MaximumSize = New Point(600, 520)
                osetting.Height = 500
                osetting.Width = 520

                If osetting.ShowDialog = DialogResult.OK Then
                    Dim clActAdd As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.CopyFile, .Name = osetting.swftbName.Text, .SerializedSetting = osetting.upCopyFiles.StoreData()}

                    osetting.SaveData(clActAdd)
                    For Each SelectedItem As ListViewItem In swflvActions.Items
                        If SelectedItem.Tag IsNot Nothing Then
                            lstExistingActions.Add(SelectedItem.Tag)
                        End If
                    Next
                    Dim idxAddRemove As Integer = lstExistingActions.FindIndex(Function(m) m.Type = TaskActionsConfigData.enmTypeAction.CheckIn)

                    AddAction(clActAdd, False)
                End If
            End Using
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'tsbTaskPDM_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub swflvActions_KeyPress(sender As Object, e As KeyPressEventArgs) Handles swflvActions.KeyPress

    End Sub

    Private Sub swflvActions_MouseClick(sender As Object, e As MouseEventArgs) Handles swflvActions.MouseClick

    End Sub

    ''' <summary>
    ''' Reads a favourites file as UTF-8 and merges its actions into the current list through
    ''' AddNewAction. The existing list is kept; Checkout and CheckIn from the file are skipped, and
    ''' single-instance actions already present are skipped.
    ''' </summary>
    Private Sub tsbLoadFavoris_Click(sender As Object, e As EventArgs) Handles tsbLoadFavoris.Click
        Try
            OpenFileDialog1.Filter = myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg028")

            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.FileName = ""

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If IO.File.Exists(OpenFileDialog1.FileName) Then
                Dim stConfigData As String = ""

                'get the configuration data
                Dim rtcmTaskConfigMng As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)

                stConfigData = IO.File.ReadAllText(OpenFileDialog1.FileName, System.Text.Encoding.UTF8)

                If stConfigData <> "" Then
                    ' The file is first read as a TaskActions configuration. If that fails, it is
                    ' read as a general tool options file below.
                    If rtcmTaskConfigMng.LoadConfigurationFromConfigString(stConfigData) Then
                        ' Charge les actions d'une tache
                        For Each clActSelectedAction As TaskActionsConfigData.clAction In rtcmTaskConfigMng.Configuration.lstClActions
                            AddNewAction(clActSelectedAction)
                        Next
                    Else
                        ' Si pas reussi, verifie sur un des outils
                        Dim generalOptions As New myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
                        If generalOptions.LoadConfigurationFromConfigString(stConfigData) Then
                            ' A DocPublication or RevisionTable tool file becomes one action of
                            ' that type with its stored options. A TaskActions tool file holds a
                            ' nested action list. Any other tool gives the warning and adds
                            ' nothing.
                            Select Case generalOptions.Configuration.Task_ToolsUsed
                                Case myPDMStandard2013.myPDMtools.ToolsName.DocPublication
                                    Dim clActSelectedAction As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.DocPublication, .Name = "DocPublication", .SerializedSetting = generalOptions.Configuration.DocPublication_Options}
                                    AddNewAction(clActSelectedAction)
                                Case myPDMStandard2013.myPDMtools.ToolsName.RevisionTable
                                    Dim clActSelectedAction As New TaskActionsConfigData.clAction With {.Type = TaskActionsConfigData.enmTypeAction.RevisionTable, .Name = "RevisionTable", .SerializedSetting = generalOptions.Configuration.RevisionTable_Options}
                                    AddNewAction(clActSelectedAction)
                                Case myPDMStandard2013.myPDMtools.ToolsName.TaskActions
                                    Dim rtcmTask As New TaskActionsConfigurationManagement(Of TaskActionsConfigData)
                                    If rtcmTask.LoadConfigurationFromConfigString(generalOptions.Configuration.PDMTaskActions_Options) Then
                                        For Each clActSelectedAction As TaskActionsConfigData.clAction In rtcmTask.Configuration.lstClActions
                                            AddNewAction(clActSelectedAction)
                                        Next
                                    End If
                                Case Else
                                    MsgBox(myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg029-1"), MsgBoxStyle.Exclamation)
                                    Exit Sub
                            End Select
                        Else
                            MsgBox(myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg029-1"), MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End If
                Else
                    MsgBox(myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg029-1"), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' Reached only after a successful load; every failure path above leaves the method
                ' before this point.
                Me.Refresh()
                MsgBox(myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg030"), MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Exceptions here are shown to the user in a message box, not written to the log.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The page keeps its own check-out and check-in actions, so those of a loaded favourite are
    ''' left out.
    ''' </summary>
    Private Sub AddNewAction(ByVal newaction As TaskActionsConfigData.clAction)
        Select Case newaction.Type
            Case TaskActionsConfigData.enmTypeAction.CheckIn, TaskActionsConfigData.enmTypeAction.Checkout
                Exit Sub
            ' The button's Enabled state tells whether the single-instance action is already in
            ' the list. A second copy is dropped, and the first one disables the button.
            Case TaskActionsConfigData.enmTypeAction.Rename
                If tsbRename.Enabled Then
                    tsbRename.Enabled = False
                Else
                    Exit Sub
                End If
            Case TaskActionsConfigData.enmTypeAction.RevisionTable

                If tsbRevisionTable.Enabled Then
                    tsbRevisionTable.Enabled = False
                Else
                    Exit Sub
                End If
            Case TaskActionsConfigData.enmTypeAction.PDMRebuild
                If tsbPDMRebuild.Enabled Then
                    tsbPDMRebuild.Enabled = False
                Else
                    Exit Sub
                End If
            Case TaskActionsConfigData.enmTypeAction.DrawingTranslate
                If tsbDrawingTranslate.Enabled Then
                    tsbDrawingTranslate.Enabled = False
                Else
                    Exit Sub
                End If
        End Select
        Dim blBetweenCheck As Boolean = True
        ' Each test compares True with one type check, so the result is True for DrawingTranslate,
        ' Taskproperties, PDMRebuild, Integration, RevisionTable and StampPDF. Those go inside the
        ' Checkout/CheckIn pair; for example, a pasted DocPublication gives False and is appended.
        If blBetweenCheck = (newaction.Type = TaskActionsConfigData.enmTypeAction.DrawingTranslate) _
                OrElse (blBetweenCheck = (newaction.Type = TaskActionsConfigData.enmTypeAction.Taskproperties)) _
                OrElse (blBetweenCheck = (newaction.Type = TaskActionsConfigData.enmTypeAction.PDMRebuild)) _
                OrElse (blBetweenCheck = (newaction.Type = TaskActionsConfigData.enmTypeAction.Integration)) _
                OrElse (blBetweenCheck = (newaction.Type = TaskActionsConfigData.enmTypeAction.RevisionTable)) _
                OrElse (blBetweenCheck = (newaction.Type = TaskActionsConfigData.enmTypeAction.StampPDF)) _
                Then
            blBetweenCheck = True
        Else
            blBetweenCheck = False
        End If
        AddAction(newaction, blBetweenCheck)
    End Sub

    ''' <summary>
    ''' Writes the current configuration from StoreData to the chosen file as UTF-8. When StoreData
    ''' returns Nothing or empty, nothing is written.
    ''' </summary>
    Private Sub tsbSaveFavoris_Click(sender As Object, e As EventArgs) Handles tsbSaveFavoris.Click
        Try
            Dim sData As String = ""

            SaveFileDialog1.Filter = myPDMStandard.mcmyCAD.Traduction2("myPDMtools.msg028")

            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.FileName = ""

            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                sData = StoreData()
                If sData <> "" Then
                    ' Deleting an existing file first makes AppendAllText create a file that holds
                    ' only the new configuration.
                    If IO.File.Exists(SaveFileDialog1.FileName) Then
                        ' L'efface s'il existe
                        Try
                            IO.File.Delete(SaveFileDialog1.FileName)
                        Catch ex As Exception

                        End Try
                    End If
                    ' Sauvegarde la configuration des outils
                    IO.File.AppendAllText(SaveFileDialog1.FileName, sData, System.Text.Encoding.UTF8)
                End If
            End If
            Me.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
End Namespace
