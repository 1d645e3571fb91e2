' A user control that edits the option settings of a vault task and keeps them in the shared
' configuration held by rtcmTaskConfigMng. The constructor stores the vault, the standard helper
' and that configuration, and sets up the title and the message models. LoadData must run next: it
' copies configuration values into the controls, hands each option section to its child control,
' translates the texts and only then attaches the message-model handlers. From then on each
' control event writes its value straight back into the same configuration, so the read-only
' properties report what is on screen or already stored.
Imports System.ComponentModel

Imports EPDM.Interop.epdm



Namespace myPDMtools
Partial Class ucOptionTools

#Region "Enumération des icones images de la listview d'affichage"
    ''' <summary>
    ''' Liste des icones
    ''' </summary>
    Enum eIcons
        ''' <summary>
        ''' ImageFile returns these values as indexes into the icon list, so each number must match
        ''' the position of its image there.
        ''' </summary>
        Part = 0
        Assembly = 1
        Drawing = 2
        Office = 3
        DWG = 4
        DXF = 5
        Other = 6
    End Enum
#End Region

    ''' <summary>
    ''' LoadData may replace this reference. Every change handler writes into its Configuration, so
    ''' whoever passed it in sees the edits without a separate save step.
    ''' </summary>
    Private rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    ''' <summary>
    ''' Set only by LoadData; the two list dialogs receive it, and only the options dialog writes to
    ''' it.
    ''' </summary>
    Private GeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    Private _riedmVault As IEdmVault11 'Interface du coffre

    ''' <summary>
    ''' Filled from the command's mpoExtra in LoadData and used only to read the task name.
    ''' </summary>
    Dim riedmTaskProperties As IEdmTaskProperties
    Dim myPDMstandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' gestion du dictionnaire
    ''' </summary>
    Dim _rdmDictionaryManagement As myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement

    Private _Version As String
    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(ByVal value As String)
            _Version = value
        End Set
    End Property


    ''' <summary>
    ''' Indique si le menu doit être intégré dans l'explorateur Windows
    ''' </summary>
    Public ReadOnly Property IsContextMenuActive() As Boolean
        Get
            ' Read from the checkbox; ckbMenu_CheckedChanged mirrors the same value into the
            ' configuration.
            Return ckbMenu.Checked
        End Get
    End Property
    ''' <summary>
    ''' Libellé du menu qui lancera l'exécution de la tache
    ''' </summary>
    Public ReadOnly Property getNameContextMenu() As String
        Get
            Return txtCmdMenu.Text
        End Get
    End Property

    ''' <summary>
    ''' Indique si l'on intègre la création des liasses dans le menu contextuel 
    ''' </summary>
    Public ReadOnly Property IsDocBundleContextMenuActive() As Boolean
        Get
            ' Read from the child control's own checkbox, not from the configuration.
            Return ucDocBundle.swfcbBundleAddContextMenu.Checked
        End Get
    End Property
    Public ReadOnly Property DocBundleNameContextMenu() As String
        Get
            Return ucDocBundle.swftbBundle.Text
        End Get
    End Property
    Public ReadOnly Property DocBundleFolderActivate() As Boolean
        Get
            Return ucDocBundle.DocBundleAnalyseFilesAndFolders.Checked
        End Get
    End Property

    ''' <summary>
    ''' Indique si l'on intègre le déclencement des tasksActions dans le menu contextuel 
    ''' </summary>
    Public ReadOnly Property IsPDMTaskActions_ContextMenuActive() As Boolean
        Get
            Return UcTaskaction1.swfcbPDMTaskActions_ContextMenu.Checked
        End Get
    End Property

    ''' <summary>
    ''' Indique si l'on intègre la création de la tache <c>PDMmessage</c> ajouter ou modifier un contexte) 
    ''' </summary>
    Public ReadOnly Property IsPDMmessage_ContextMenuActive() As Boolean
        Get
            ' Unlike its neighbours, this reads the configuration, which OnOptionContextMenuChange
            ' keeps in step with the child control; it needs rtcmTaskConfigMng, which the
            ' constructor sets.
            Return rtcmTaskConfigMng.Configuration.PDMmessage_Task_AddContextMenu
        End Get
    End Property


    ''' <summary>
    ''' Libellé du menu qui lancera l'exécution de la tache <c>PDMmessage</c> .
    ''' </summary>
    Public ReadOnly Property PDMMessage_ContextMenuName() As String
        Get
            Return rtcmTaskConfigMng.Configuration.PDMmessage_Task_ContextMenuName
        End Get
    End Property


    Public ReadOnly Property PDMTaskActions_ContextMenuName() As String
        Get
            Return UcTaskaction1.swftbPDMTaskActions_ContextMenuName.Text
        End Get
    End Property
    Public ReadOnly Property IsPDMTaskActions_ContextMenuFolder() As Boolean
        Get
            Return UcTaskaction1.swfcbAddSelectFolder.Checked
        End Get
    End Property

    ''' <summary>
    ''' The title language is read from r_rtcmTaskConfigMng before the field is assigned, and the
    ''' message models are loaded here so that LoadData can later select a stored model by its guid.
    ''' </summary>
    Public Sub New(ByVal v_riedmVault As IEdmVault11, ByRef r_rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), ByVal _myPDMstandard As myPDMStandard2013.Standard, stVersion As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        myPDMstandard = _myPDMstandard
        _riedmVault = v_riedmVault
        Title1.mcTitle = "myPDMtools"
        Title1.mcVersion = stVersion
        Title1.mcLanguage = r_rtcmTaskConfigMng.Configuration.General_Language
        PdMmessageTaskUc.InitMsgModels(v_riedmVault)
        rtcmTaskConfigMng = r_rtcmTaskConfigMng
    End Sub
    Private Sub OnSelectedMsgModelChaged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rtcmTaskConfigMng IsNot Nothing AndAlso rtcmTaskConfigMng.Configuration IsNot Nothing Then
            ' The ?. operator stores Nothing when no model is selected, clearing the saved guid
            ' rather than keeping the old one.
            rtcmTaskConfigMng.Configuration.PDMmessage_MsgModelGuid = CType(PdMmessageTaskUc.SelectMsgModelUc1.SelectedValue, myPDMStandard2013.PDMMessage.Common.MVP.Models.Model)?.Id
        End If
    End Sub
    Private Sub OnOptionContextMenuChange(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rtcmTaskConfigMng IsNot Nothing AndAlso rtcmTaskConfigMng.Configuration IsNot Nothing Then
            ' Both values are copied together whichever control raised the event, so the name and
            ' the flag never drift apart.
            rtcmTaskConfigMng.Configuration.PDMmessage_Task_AddContextMenu = PdMmessageTaskUc.swfcbMessageAddContextMenu.Checked
            rtcmTaskConfigMng.Configuration.PDMmessage_Task_ContextMenuName = PdMmessageTaskUc.swftbMessage.Text
        End If
    End Sub
    Private Sub OnPreviewCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rtcmTaskConfigMng IsNot Nothing AndAlso rtcmTaskConfigMng.Configuration IsNot Nothing Then
            ' Like the two handlers above, this does nothing until a configuration exists.
            rtcmTaskConfigMng.Configuration.PDMmessage_ShowEmailPreview = PdMmessageTaskUc.PreviewCheckBox.Checked
        End If
    End Sub
    Public Sub LoadData(ByVal r_edmCmd As EdmCmd, Optional ByVal r_rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData) = Nothing, Optional ByVal _rcmConfigManagementGeneral As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData) = Nothing)

        ' When the command carries no task properties, stTaskName stays empty and the child
        ' controls are loaded with an empty task name.
        riedmTaskProperties = r_edmCmd.mpoExtra
        GeneralOptions = _rcmConfigManagementGeneral

        Dim stTaskName As String = ""
        If riedmTaskProperties IsNot Nothing Then
            stTaskName = riedmTaskProperties.TaskName
        End If

        ' Passing Nothing keeps the configuration given to the constructor.
        If r_rtcmTaskConfigMng IsNot Nothing Then
            rtcmTaskConfigMng = r_rtcmTaskConfigMng
        End If

        ' The general configuration supplies General_VersionSWUsed to the publication and
        ' revision-table sections; the print section does not take it.
        ucDocPublicationOptions.LoadData(rtcmTaskConfigMng.Configuration.DocPublication_Options, _riedmVault, myPDMstandard, stTaskName, _rcmConfigManagementGeneral.Configuration.General_VersionSWUsed)
        ucOptionRevisionTable.LoadData(rtcmTaskConfigMng.Configuration.RevisionTable_Options, _riedmVault, myPDMstandard, stTaskName, _rcmConfigManagementGeneral.Configuration.General_VersionSWUsed)
        ucDocPrintOptions.LoadData(rtcmTaskConfigMng.Configuration.DocPrinter_Options, _riedmVault, myPDMstandard, stTaskName)

        'cherrche l'option d'ajout au menu
        txtCmdMenu.Text = rtcmTaskConfigMng.Configuration.DocPublication_ListFileNameContextMenu
        ckbMenu.Checked = rtcmTaskConfigMng.Configuration.DocPublication_ListFileAddContextMenu
        txtCmdMenu.Enabled = ckbMenu.Checked
        ' Setting Text raises txtCmdMenu_TextChanged, so this default label is also written into
        ' the configuration.
        If txtCmdMenu.Text = "" Then txtCmdMenu.Text = "Tasks myPDMtools\DocPublication-AddFile"

        'Gestion de la demande d'information de la ou les listes
        Dim mcdic As Dictionary(Of String, String) = myPDMstandard.mcPdm.GetAllListDocPublication(_riedmVault, _rdmDictionaryManagement)

        'liste QUI SERA Affichée dans l'interface de tache
        swfbList.Items.Clear()
        ' Only the keys are shown; the values of the pairs are not used here.
        For Each miDic As KeyValuePair(Of String, String) In mcdic
            swfbList.Items.Add(miDic.Key) 'Affichage du ou des fichier(s) dans le comboBox

        Next

        ' A stored name that is missing from the items is still shown as the combo text.
        swfbList.Text = rtcmTaskConfigMng.Configuration.DocPublication_ListFile
        swfcbAddVersion.Checked = rtcmTaskConfigMng.Configuration.DocPublication_ListFileUsedVersionCheckDoublon

        ' If the stored model guid cannot be selected, it is replaced by whatever model is
        ' currently selected, or by Nothing; any failure is ignored so loading goes on.
        If rtcmTaskConfigMng.Configuration.PDMmessage_MsgModelGuid <> Nothing Then
            If Not PdMmessageTaskUc.SelectMsgModelUc1.SelectItem(rtcmTaskConfigMng.Configuration.PDMmessage_MsgModelGuid) Then
                Try
                    rtcmTaskConfigMng.Configuration.PDMmessage_MsgModelGuid = CType(PdMmessageTaskUc.SelectMsgModelUc1.SelectedValue, myPDMStandard2013.PDMMessage.Common.MVP.Models.Model)?.Id
                Catch ex As Exception
                    'on ne fait rien 
                End Try
            End If
        End If
        ' The handlers are attached only at the end of LoadData, so this assignment does not go
        ' through OnPreviewCheckChanged.
        PdMmessageTaskUc.PreviewCheckBox.Checked = rtcmTaskConfigMng.Configuration.PDMmessage_ShowEmailPreview

        ' The shared languages are set before the translation calls below.
        myPDMStandard2013.PDMMessageCommon.Language = myPDMstandard.iLanguage
        myPDMStandard2013.EditorCommon.Language = myPDMstandard.iLanguage

        'Traduction des textes du programme
        myPDMstandard.mcmyCAD.TraductionsForm(Me, Me)
        myPDMstandard.mcmyCAD.TraductionsForm(ucOptionRevisionTable, ucOptionRevisionTable)
        myPDMstandard.mcmyCAD.TraductionsForm(Me.ucDocPublicationOptions, Me.ucDocPublicationOptions, Me.ucDocPublicationOptions.ToolTip)
        myPDMstandard.mcmyCAD.TraductionsForm(Me.ucDocPrintOptions, Me.ucDocPrintOptions, Me.ucDocPrintOptions.ToolTip)
        myPDMstandard.mcmyCAD.TraductionsForm(Me.PdMmessageTaskUc, Me.PdMmessageTaskUc) 'traduction PDMmessage 
        myPDMstandard.mcmyCAD.TraductionsForm(Me.UcTaskPDMReport1, Me.UcTaskPDMReport1) 'traduction PDMReport 
        myPDMstandard.mcmyCAD.TraductionsForm(Me.UcTaskPDMReport1.UcAddQuery21, Me.UcTaskPDMReport1.UcAddQuery21) 'traduction PDMReport 
        ' The title is translated through its language property rather than through
        ' TraductionsForm.
        Title1.mcLanguage = myPDMstandard.iLanguage 'Traduction du titre uniquement
        ' This section receives the whole configuration manager, while the others get only their
        ' own option object.
        ucDocBundle.LoadData(rtcmTaskConfigMng, _riedmVault, myPDMstandard)
        UcTaskPDMReport1.LoadData(rtcmTaskConfigMng.Configuration.PDMReport_Options, _riedmVault, myPDMstandard, stTaskName, _rcmConfigManagementGeneral)

        UcTaskaction1.LoadData(rtcmTaskConfigMng.Configuration.PDMTaskActions_Options, _riedmVault, myPDMstandard, stTaskName, _rcmConfigManagementGeneral)
        ' This child is translated after its LoadData, whereas the ones above are translated
        ' before theirs.
        myPDMstandard.mcmyCAD.TraductionsForm(UcTaskaction1, UcTaskaction1)
        'PDMmessageTask
        PdMmessageTaskUc.swfcbMessageAddContextMenu.Checked = rtcmTaskConfigMng.Configuration.PDMmessage_Task_AddContextMenu
        PdMmessageTaskUc.swftbMessage.Text = rtcmTaskConfigMng.Configuration.PDMmessage_Task_ContextMenuName
        ' Because OnOptionContextMenuChange is not attached yet, this default label is not copied
        ' into the configuration here.
        If PdMmessageTaskUc.swftbMessage.Text = "" Then PdMmessageTaskUc.swftbMessage.Text = "PDMmessage"
        PdMmessageTaskUc.swftbMessage.Enabled = PdMmessageTaskUc.swfcbMessageAddContextMenu.Checked

        'évènement ajoutés juste avant affichage
        AddHandler PdMmessageTaskUc.PreviewCheckChanged, AddressOf OnPreviewCheckChanged
        AddHandler PdMmessageTaskUc.SelectedMsgModelChaged, AddressOf OnSelectedMsgModelChaged
        AddHandler PdMmessageTaskUc.OptionContextMenuChange, AddressOf OnOptionContextMenuChange

    End Sub

    Private Sub swfbList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbList.SelectedIndexChanged
        Try
            ' Any exception, for example when no configuration is loaded yet, is swallowed and the
            ' selection is simply not stored.
            rtcmTaskConfigMng.Configuration.DocPublication_ListFile = swfbList.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swfbAddList_Click(sender As Object, e As EventArgs) Handles swfbAddList.Click

        Dim stNom As String

        ' InputBox returns an empty string on Cancel, so cancelling adds nothing.
        stNom = InputBox(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg075"))

        If stNom <> "" Then

            'ajout du nom de la liste dans la liste
            For Each myFile As String In swfbList.Items
                ' A name already in the combo stops the method before anything is stored.
                If myFile = stNom Then Exit Sub
            Next

            ' The name appears in the combo only if SetValue reports success.
            If _rdmDictionaryManagement.SetValue(stNom) Then
                swfbList.Items.Add(stNom)
            End If

        End If

    End Sub


    ''' <summary>
    ''' indique l'index de la liste d'icones correspondant à l'extension
    ''' </summary>
    ''' <param name="stpath"></param>
    Function ImageFile(ByVal stpath As String) As Integer

        ' LCase makes the match independent of case: "A.SLDPRT" becomes ".sldprt" and returns Part
        ' (0). A path with no extension gives an empty string and falls to Other.
        Select Case LCase(IO.Path.GetExtension(stpath)) 'extension du fichier

            Case ".sldprt", ".prtdot", ".prt"
                Return eIcons.Part

            Case ".sldasm", ".asmdot"
                Return eIcons.Assembly

            Case ".slddrw", ".drwdot"
                Return eIcons.Drawing

            Case ".doc", ".rtf", ".docx", ".dotx", ".dot", ".wps", ".xls", ".xlsx", ".xltx", ".xlt", ".xltm", ".xlc", ".xlam", ".pot", ".potx", ".pps", ".ppt", ".pptx", ".ppsx"
                Return eIcons.Office

            Case ".dwg"
                Return eIcons.DWG

            Case ".dxf"
                Return eIcons.DXF

            Case Else
                Return eIcons.Other

        End Select

    End Function

    Private Sub ckbMenu_CheckedChanged(sender As Object, e As EventArgs) Handles ckbMenu.CheckedChanged
        ' This handler has no guard, and it also runs when LoadData sets ckbMenu.Checked.
        rtcmTaskConfigMng.Configuration.DocPublication_ListFileAddContextMenu = ckbMenu.Checked
        txtCmdMenu.Enabled = ckbMenu.Checked
    End Sub

    Private Sub txtCmdMenu_TextChanged(sender As Object, e As EventArgs) Handles txtCmdMenu.TextChanged
        ' This also runs during LoadData, including when the default label is applied.
        rtcmTaskConfigMng.Configuration.DocPublication_ListFileNameContextMenu = txtCmdMenu.Text
    End Sub

    Private Sub swfbClearList_Click(sender As Object, e As EventArgs) Handles swfbClearList.Click

        ' Nothing happens with an empty name. The confirmation text is the translated message
        ' followed directly by the list name.
        If swfbList.Text = "" Then Exit Sub
        If MessageBox.Show(myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg076") & swfbList.Text, "myPDMtools", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub 'sortie ?
        ' The key is removed first, then Refresh runs before GetAllPair, so the combo is rebuilt
        ' from the reloaded data.
        _rdmDictionaryManagement.RemoveKey(swfbList.Text)

        _rdmDictionaryManagement.Refresh()

        Dim mcdic As Dictionary(Of String, String) = _rdmDictionaryManagement.GetAllPair()


        'liste QUI SERA Affichée dans l'interface de tache
        swfbList.Items.Clear()
        ' As in LoadData, only the keys are listed.
        For Each miDic As KeyValuePair(Of String, String) In mcdic
            swfbList.Items.Add(miDic.Key)
        Next

    End Sub

    Private Sub swflvList_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub swfcbAddVersion_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAddVersion.CheckedChanged
        Try
            ' Errors are swallowed, as in swfbList_SelectedIndexChanged.
            rtcmTaskConfigMng.Configuration.DocPublication_ListFileUsedVersionCheckDoublon = swfcbAddVersion.Checked
        Catch ex As Exception

        End Try

    End Sub

    Private Sub swbSettingList_Click(sender As Object, e As EventArgs) Handles swbSettingList.Click
        Dim rswfShowListOptions As New swfShowListOptions

        ' The dialog edits GeneralOptions. StoreData writes the changes back only when the user
        ' confirms with OK, and the form is disposed either way.
        rswfShowListOptions.LoadData(_riedmVault, GeneralOptions, myPDMstandard)

        If rswfShowListOptions.ShowDialog() = DialogResult.OK Then
            rswfShowListOptions.StoreData(GeneralOptions)
        End If

        rswfShowListOptions.Dispose()
        rswfShowListOptions = Nothing

    End Sub

    Private Sub swfcbShowList_Click(sender As Object, e As EventArgs) Handles swfcbShowList.Click
        Dim rswfShowList As New swfShowList
        rswfShowList.Vault = _riedmVault
        rswfShowList.myPDMstandard = myPDMstandard
        ' The dialog shows the list whose name is in the combo text. Its result is ignored, and
        ' the form is disposed on return.
        rswfShowList.ListName = swfbList.Text
        rswfShowList.r_rtcmTaskGeneral = GeneralOptions
        rswfShowList.ShowDialog()
        rswfShowList.Dispose()
    End Sub
End Class
End Namespace
