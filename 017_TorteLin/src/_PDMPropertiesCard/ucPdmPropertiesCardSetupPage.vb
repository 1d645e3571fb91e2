' Edits the PDMPropertiesCard settings of a task configuration on a settings page. LoadData takes
' the vault, the options holder and the helper object, then fills the controls from the
' configuration. StoreData later copies the controls back into that same configuration object, so
' LoadData must run first. When an SQL user and password are set, the file and folder card lists
' come from a Cards table in the database that the helper finds for the vault. Otherwise the lists
' hold only the saved card or a card picked with the browse buttons. Event handlers enable or
' disable controls to match the checkbox and radio buttons.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools

Namespace _PDMPropertiesCard

Public Class UcPdmPropertiesCardSetupPage

    Private _myPdmStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Holds the configuration that both loading and storing read and write; it stays Nothing until
    ''' LoadData sets it.
    ''' </summary>
    Private _rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

    ''' <summary>
    ''' Shared, so a LoadData call on any instance replaces the vault used by every instance of this
    ''' page, including the browse buttons.
    ''' </summary>
    Private Shared _oVault As EdmVault5

    Private Sub ucPDMPropertiesCardSetupPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The three fields must be set before LoadPdmPropertiesCardSettings runs, because that method
    ''' reads all of them.
    ''' </summary>
    Sub LoadData(edmVault11 As IEdmVault11, myPdMtoolsSaveLoadOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), myPdmStandard As myPDMStandard2013.Standard)
        _myPdmStandard = myPdmStandard
        _rtcmTaskConfigMng = myPdMtoolsSaveLoadOptions
        _oVault = edmVault11
        LoadPdmPropertiesCardSettings()
    End Sub

    ''' <summary>
    ''' Any exception, for example from a control that is not a RadioButton or before LoadData has
    ''' run, ends the method silently. Fields later in the sequence then keep their previous values.
    ''' </summary>
    Sub StoreData()
        Try
            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Activate = CheckBox_ActivateContextMenu.Checked
            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_ActivateName = TextBox_ActivateContextMenu.Text

            'Store user selected data type
            For Each chkBoxBtn As Control In DataCard_PanelCard.Controls
                If CType(chkBoxBtn, RadioButton).Checked Then
                    ' The checked button's Tag becomes the stored selection, and loading finds the
                    ' same button by comparing each Tag to this value. For example, a checked
                    ' button with Tag 1 stores 1.
                    _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_DataCardSelection = chkBoxBtn.Tag
                End If
            Next

            'Store user select configuration options
            If RadioButton_Configurationsoptions_UseFirst.Checked Then _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Configuration = RadioButton_Configurationsoptions_UseFirst.Tag

            If RadioButton_Configurationsoptions_UseSpecific.Checked Then _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Configuration = RadioButton_Configurationsoptions_UseSpecific.Tag

            If RadioButton_Configurationsoptions_UseAll.Checked Then _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Configuration = RadioButton_Configurationsoptions_UseAll.Tag

            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_ConfigurationSpecific = TextBox_Configurationsoptions_Specific.Text
            ' The card id (Key) and its display name (Value) are both stored. This lets a load
            ' without SQL rebuild a one-entry list from the saved pair.
            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FileCard = ComboBox_DataCard_FileCard.SelectedValue
            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FolderCard = ComboBox_DataCard_FolderCard.SelectedValue
            ' Relies on the combo being bound to a dictionary, whose items are KeyValuePair(Of
            ' Integer, String).
            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FileCardName = CType(ComboBox_DataCard_FileCard.SelectedItem, KeyValuePair(Of Integer, String)).Value
            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FolderCardName = CType(ComboBox_DataCard_FolderCard.SelectedItem, KeyValuePair(Of Integer, String)).Value

            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Comment = TextBox_CheckIn_Comment.Text
            _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Overwrite = CheckBox_CheckIn_OverwriteLatestVersion.Checked

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has no declared return type, so it returns Object. It returns True whether or not loading
    ''' failed, and LoadData ignores the result.
    ''' </summary>
    Private Function LoadPdmPropertiesCardSettings()
        Try

            'LoadPdmPropertiesCardData
            Dim mydictionaryFile As New Dictionary(Of Integer, String)
            Dim mydictionaryFolder As New Dictionary(Of Integer, String)
            ' Set when the card list can't be read from SQL: the lists then hold the saved cards only.
            Dim blSqlFailed As Boolean = False

            'Load SQL option
            If Not String.IsNullOrEmpty(_rtcmTaskConfigMng.Configuration.General_UserSQL) And Not String.IsNullOrEmpty(_rtcmTaskConfigMng.Configuration.General_SQLPassWord) Then

                ' Runs only when both SQL credentials are non-empty.
                Dim server As String = String.Empty
                Dim base As String = String.Empty
                Dim cn As New OleDb.OleDbConnection
                Try
                    ' A connection is opened only when this call returns True. If it returns
                    ' False, the combos get no new data source and blSqlFailed stays False.
                    If _myPdmStandard.mcPdm.GetDbServerAndDbName(server, base, _oVault) Then

                        Dim connStr As String = _myPdmStandard.mcPdm.FormatConnexionString(server, base, _rtcmTaskConfigMng.Configuration.General_UserSQL, _rtcmTaskConfigMng.Configuration.General_SQLPassWord)
                        cn.ConnectionString = connStr
                        cn.Open()

                        Using mySqlCommand As New OleDb.OleDbCommand()
                            mySqlCommand.Connection = cn
                            ' CardType 0 rows go to the file list and CardType 1 rows to the
                            ' folder list. Cards named '0' are left out.
                            mySqlCommand.CommandText = "SELECT CardID,CardType,CardName FROM Cards where (CardType = 0 or CardType = 1) and CardName != '0'"

                            Using mySqlReader = mySqlCommand.ExecuteReader()
                                While mySqlReader.Read()
                                    ' Column 1 is CardType; columns 0 and 2 give the id and the
                                    ' name used as key and value.
                                    If mySqlReader.GetInt32(1) = 0 Then
                                        ' A repeated CardID makes Add throw. Both combos then get
                                        ' the saved cards only, as without SQL.
                                        mydictionaryFile.Add(mySqlReader.GetInt32(0), mySqlReader.GetString(2))
                                    Else
                                        mydictionaryFolder.Add(mySqlReader.GetInt32(0), mySqlReader.GetString(2))
                                    End If
                                End While

                                ' A BindingSource over a dictionary exposes KeyValuePair items,
                                ' which is why DisplayMember is "Value" and ValueMember is "Key".
                                ComboBox_DataCard_FileCard.DataSource = New BindingSource(mydictionaryFile, Nothing)
                                ComboBox_DataCard_FileCard.DisplayMember = "Value"
                                ComboBox_DataCard_FileCard.ValueMember = "Key"

                                ComboBox_DataCard_FolderCard.DataSource = New BindingSource(mydictionaryFolder, Nothing)
                                ComboBox_DataCard_FolderCard.DisplayMember = "Value"
                                ComboBox_DataCard_FolderCard.ValueMember = "Key"
                            End Using
                            ' The Finally block disposes the connection whether or not it was
                            ' opened or closed here.
                            cn.Close()

                        End Using
                    End If

                Catch ex As Exception
                    _myPdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    ' Rows read before the failure are dropped. Otherwise the fallback Add of the
                    ' saved card could throw if its id had already been read.
                    mydictionaryFile.Clear()
                    mydictionaryFolder.Clear()
                    blSqlFailed = True
                Finally
                    cn.Dispose()
                End Try

            Else
                ' Runs only when the credentials are missing, not when SQL fails, so after a
                ' failed query the column keeps its width.
                TableLayoutPanel_DataCard_DataCards.ColumnStyles(2).Width = 36
            End If

            CheckBox_ActivateContextMenu.Checked = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Activate
            ' Setting Checked to the value it already has raises no CheckedChanged. The handler is
            ' called directly so the panels' enabled state always matches.
            CheckBox_ActivateContextMenu_CheckedChanged(Nothing, Nothing)

            ' Only Nothing gets the default path; an empty saved name is kept as empty.
            If _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_ActivateName Is Nothing Then
                TextBox_ActivateContextMenu.Text = "myPDMtools\PDMPropertiesCard"
            Else
                TextBox_ActivateContextMenu.Text = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_ActivateName
            End If

            'Select data card type
            For Each chkBoxBtn As Control In DataCard_PanelCard.Controls
                ' A control with no Tag converts to 0, so it matches a stored selection of 0.
                If CType(chkBoxBtn.Tag, Integer) = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_DataCardSelection Then
                    CType(chkBoxBtn, RadioButton).Checked = True
                End If
            Next

            'Load card list
            If Not String.IsNullOrEmpty(_rtcmTaskConfigMng.Configuration.General_UserSQL) And Not String.IsNullOrEmpty(_rtcmTaskConfigMng.Configuration.General_SQLPassWord) And Not blSqlFailed Then
                'Select data card type for file and folder from list
                ComboBox_DataCard_FileCard.SelectedValue = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FileCard
                ComboBox_DataCard_FolderCard.SelectedValue = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FolderCard
            Else
                ' When SQL is unused or has failed, each list holds just the saved pair. For
                ' example, saved file card 5 with its name gives one entry keyed 5, which the next
                ' lines select.
                mydictionaryFile.Add(_rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FileCard, _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FileCardName)
                mydictionaryFolder.Add(_rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FolderCard, _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FolderCardName)

                ComboBox_DataCard_FileCard.DataSource = New BindingSource(mydictionaryFile, Nothing)
                ComboBox_DataCard_FileCard.DisplayMember = "Value"
                ComboBox_DataCard_FileCard.ValueMember = "Key"

                ComboBox_DataCard_FolderCard.DataSource = New BindingSource(mydictionaryFolder, Nothing)
                ComboBox_DataCard_FolderCard.DisplayMember = "Value"
                ComboBox_DataCard_FolderCard.ValueMember = "Key"


                'Select data card type for file and folder from list
                ComboBox_DataCard_FileCard.SelectedValue = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FileCard
                ComboBox_DataCard_FolderCard.SelectedValue = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_FolderCard
            End If

            ' The check-in comment and overwrite flag load the same way whether or not SQL was
            ' used.
            TextBox_CheckIn_Comment.Text = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Comment
            CheckBox_CheckIn_OverwriteLatestVersion.Checked = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Overwrite

            'Load configuration selection option
            If _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Configuration = Type_Config.UseAllConfigurations Then
                RadioButton_Configurationsoptions_UseAll.Select()
            ElseIf _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Configuration = Type_Config.UseSpecificConfiguration Then
                RadioButton_Configurationsoptions_UseSpecific.Select()
            ElseIf _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_Configuration = Type_Config.UseFirstConfiguration Then
                RadioButton_Configurationsoptions_UseFirst.Select()
            End If

            TextBox_Configurationsoptions_Specific.Text = _rtcmTaskConfigMng.Configuration.PDMPropertiesCard_ConfigurationSpecific

        Catch ex As Exception
            ' Settings after the failing step are not loaded, so their controls keep their
            ' designer values.
            _myPdmStandard.myCAD_WriteInLog("Error in LoadData PDMPropertiesCard", False, Nothing)
            _myPdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Both data card radio buttons share this handler. The card combos, labels and browse buttons
    ''' are usable only while UsedDataCard is not checked.
    ''' </summary>
    Private Sub PDMPropertiesCard_RadioButton_DataCard_UsedDataCard_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_DataCard_UsedDataCard.CheckedChanged, RadioButton_DataCard_ForceDataCard.CheckedChanged
        If RadioButton_DataCard_UsedDataCard.Checked Then
            ComboBox_DataCard_FileCard.Enabled = False
            ComboBox_DataCard_FolderCard.Enabled = False
            Label_DataCard_FileCard.Enabled = False
            Label_DataCard_FolderCard.Enabled = False
            Button_DataCard_ChooseFileCard.Enabled = False
            Button_DataCard_ChooseFolderCard.Enabled = False
        Else
            ComboBox_DataCard_FileCard.Enabled = True
            ComboBox_DataCard_FolderCard.Enabled = True
            Label_DataCard_FileCard.Enabled = True
            Label_DataCard_FolderCard.Enabled = True
            Button_DataCard_ChooseFileCard.Enabled = True
            Button_DataCard_ChooseFolderCard.Enabled = True
        End If
    End Sub

    Private Sub PDMPropertiesCard_Button_DataCard_ChooseFileCard_Click(sender As Object, e As EventArgs) Handles Button_DataCard_ChooseFileCard.Click

        ' The argument 8 is passed to BrowseForFile unchanged. Any non-Nothing result is treated
        ' as a list of vault paths.
        Dim files As EdmStrLst5 = _oVault.BrowseForFile(Handle.ToInt32, 8, "", "", "", "", "")

        If Not IsNothing(files) Then
            Dim mydictionary As New Dictionary(Of Integer, String)

            If Not files Is Nothing Then
                Dim oFile As IEdmFile5 = Nothing
                Dim oFolder As IEdmFolder5 = Nothing

                ' Iterate over all files
                Dim pos As IEdmPos5 = files.GetHeadPosition()
                ' If any picked file is locked, the whole handler returns after the message,
                ' leaving the combo unchanged. After the loop, oFile and oFolder refer to the last
                ' path in the list.
                While Not pos.IsNull
                    Dim filePath As String = files.GetNext(pos)
                    oFile = _oVault.GetFileFromPath(filePath, oFolder)
                    If oFile.IsLocked Then
                        MessageBox.Show(filePath & " is checked out." & vbCrLf & "Check it in and try again." & vbCrLf & "Skipping this file.", "File is checked out.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End While

                If Not String.IsNullOrEmpty(_rtcmTaskConfigMng.Configuration.General_UserSQL) And Not String.IsNullOrEmpty(_rtcmTaskConfigMng.Configuration.General_SQLPassWord) Then
                    ' With SQL, only the selection changes, to the card id for the file's
                    ' extension without its dot: "part.sldprt" looks up "sldprt". The id must
                    ' already be in the bound list.
                    ComboBox_DataCard_FileCard.SelectedValue = oFolder.GetCardID(System.IO.Path.GetExtension(oFile.Name).Replace(".", ""))

                Else
                    ' Without SQL, the list is replaced by a single entry for the picked file's
                    ' card, and that entry is then selected.
                    mydictionary.Add(oFolder.GetCardID(System.IO.Path.GetExtension(oFile.Name).Replace(".", "")), oFolder.GetCard(System.IO.Path.GetExtension(oFile.Name).Replace(".", "")).Name)

                    ComboBox_DataCard_FileCard.DataSource = New BindingSource(mydictionary, Nothing)
                    ComboBox_DataCard_FileCard.DisplayMember = "Value"
                    ComboBox_DataCard_FileCard.ValueMember = "Key"
                    ComboBox_DataCard_FileCard.SelectedValue = oFolder.GetCardID(System.IO.Path.GetExtension(oFile.Name).Replace(".", ""))
                End If
            End If
        End If
    End Sub

    Private Sub PDMPropertiesCard_Button_DataCard_ChooseFolderCard_Click(sender As Object, e As EventArgs) Handles Button_DataCard_ChooseFolderCard.Click
        ' Follows the same pattern as the file button, but asks the chosen folder for the card id
        ' and card registered under ".".
        Dim folder As IEdmFolder5 = _oVault.BrowseForFolder(Handle.ToInt32, "")

        If Not IsNothing(folder) Then
            Dim mydictionary As New Dictionary(Of Integer, String)

            If Not String.IsNullOrEmpty(_rtcmTaskConfigMng.Configuration.General_UserSQL) And Not String.IsNullOrEmpty(_rtcmTaskConfigMng.Configuration.General_SQLPassWord) Then
                ComboBox_DataCard_FolderCard.SelectedValue = folder.GetCardID(".")
            Else
                ' Replaces any previous folder list, including a saved card loaded at startup,
                ' with this one entry.
                mydictionary.Add(folder.GetCardID("."), folder.GetCard(".").Name)

                ComboBox_DataCard_FolderCard.DataSource = New BindingSource(mydictionary, Nothing)
                ComboBox_DataCard_FolderCard.DisplayMember = "Value"
                ComboBox_DataCard_FolderCard.ValueMember = "Key"
                ComboBox_DataCard_FolderCard.SelectedValue = folder.GetCardID(".")

            End If
        End If
    End Sub

    ''' <summary>
    ''' The name text box and the data card and check-in panels are usable only while the context
    ''' menu checkbox is checked. LoadPdmPropertiesCardSettings also calls this handler directly to
    ''' sync them.
    ''' </summary>
    Private Sub CheckBox_ActivateContextMenu_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_ActivateContextMenu.CheckedChanged
        If CheckBox_ActivateContextMenu.Checked Then
            TextBox_ActivateContextMenu.Enabled = True
            UserPanel_DataCard.Enabled = True
            UserPanel_CheckInOptions.Enabled = True
        Else
            TextBox_ActivateContextMenu.Enabled = False
            UserPanel_DataCard.Enabled = False
            UserPanel_CheckInOptions.Enabled = False
        End If
    End Sub

    Private Sub RadioButton_Configurationsoptions_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Configurationsoptions_UseFirst.CheckedChanged, RadioButton_Configurationsoptions_UseAll.CheckedChanged, RadioButton_Configurationsoptions_UseSpecific.CheckedChanged
        ' This handler also fires for the button that loses its check. The text box ends up
        ' enabled only if the last event seen came from a button whose Tag equals 1.
        If CType(sender, RadioButton).Tag = 1 Then
            TextBox_Configurationsoptions_Specific.Enabled = True
        Else
            TextBox_Configurationsoptions_Specific.Enabled = False
        End If
    End Sub

End Class
End Namespace
