' Configuration panel for the PDMCheck task: loadData copies a saved TaskConfigData into check
' boxes, text boxes and four sub-controls, and storeData validates those controls and writes them
' back, returning False to stop the save. Between these two calls, event handlers keep dependent
' controls enabled in step with their check boxes. They also let the user build the list of
' preview columns from vault variable names. The vault and the standard helper come from fields
' set by loadData, so loadData has to run before any handler that reaches them. ResizeForm fits
' the three collapsible panels to the control's width and sets the control's height to their sum.
Imports System.Data.OleDb
Imports EPDM.Interop.EdmBomMgr
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMPanel

Partial Public Class cuControlPDMCheck

    Private oConnection As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Shared, so one vault reference serves every instance of this control, and each call to
    ''' loadData replaces it for all of them.
    ''' </summary>
    Shared edmVault As EdmVault5
    Dim myPDMstandard As myPDMStandard2013.Standard
    Dim ComboBoxParent As System.Windows.Forms.ComboBox
    Dim ComboBoxChild As System.Windows.Forms.ComboBox
    Dim ComboBoxValid As System.Windows.Forms.ComboBox
    Dim ComboBoxValidAsm As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Fills the panel from the saved configuration; it is the counterpart of storeData, which
    ''' writes the same fields back in the same groups.
    ''' </summary>
    Public Sub loadData(ByVal _edmVault As EdmVault5, r_rtcmTaskConfigMng As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData), ByVal _myPDMStandard As myPDMStandard2013.Standard)

        Try
            edmVault = _edmVault
            myPDMstandard = _myPDMStandard
            ' LoginAuto gets this control's window handle as the parent for any login prompt, so
            ' the vault is logged in before the sub-controls and handlers use it.
            If Not edmVault.IsLoggedIn Then
                edmVault.LoginAuto(edmVault.Name, Me.Handle.ToInt32)
            End If

            PDMCheck_swfcbActivate.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_Activate
            ' A missing menu name falls back to the default path shown here, so the text box is
            ' never left empty on first use.
            If r_rtcmTaskConfigMng.Configuration.PDMCheck_ActivateName Is Nothing Then
                swftxtNameMenuPDMCheck.Text = "myPDMtools\PDMCheck"
            Else
                swftxtNameMenuPDMCheck.Text = r_rtcmTaskConfigMng.Configuration.PDMCheck_ActivateName
            End If
            ' Setting Checked raises CheckedChanged only when the value actually changes, so the
            ' handler is called directly to bring the dependent controls in line even when the
            ' saved value equals the current one.
            PDMCheck_swfcbActivate_CheckedChanged(Nothing, Nothing)
            swftbHistory.Text = r_rtcmTaskConfigMng.Configuration.PDMCheck_History

            ' Seeds the variable picker with seven translated entries ahead of the vault variable
            ' names added later by swftsAddColumn_Click; that handler skips names already present.
            swfcbVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("PDMSearch.msg030"))
            swfcbVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("PDMSearch.msg031"))
            swfcbVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("PDMSearch.msg032"))
            swfcbVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("PDMSearch.msg033"))
            swfcbVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("PDMSearch.msg034"))
            swfcbVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("PDMSearch.msg035"))
            swfcbVar.Items.Add(myPDMstandard.mcmyCAD.Traduction2("PDMSearch.msg036"))

            ' Columns are rebuilt from the saved list in its stored order, which storeData wrote
            ' by display position; a Nothing list leaves the view with no columns.
            swflvColumnResult.Columns.Clear()

            If Not (r_rtcmTaskConfigMng.Configuration.PDMCheck_lstPreview Is Nothing) Then
                'Chargement des colonnes disponible
                Dim sColumn As String
                For Each sColumn In r_rtcmTaskConfigMng.Configuration.PDMCheck_lstPreview
                    swflvColumnResult.Columns.Add(sColumn)
                    swflvColumnResult.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                Next
            End If

            ' CheckBox 'Bad Status':
            PDMCheck_swfcbBomBadStatus.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_BomBadStatus
            ' Assigning Checked above may already have fired the CheckedChanged handler, which
            ' reloads UcBadStatus1 with Nothing, so this explicit call comes afterwards so the
            ' saved list is what ends up loaded.
            If PDMCheck_swfcbBomBadStatus.Checked = False Then
                PDMCheck_swfcbFirstNiv_BomBadStatus.Enabled = False
                TableLayoutPanel4.Enabled = False
                UcBadStatus1.LoadData(myPDMstandard, edmVault, r_rtcmTaskConfigMng.Configuration.PDMCheck_lstBomBadStatus, False)
            Else
                PDMCheck_swfcbFirstNiv_BomBadStatus.Enabled = True
                TableLayoutPanel4.Enabled = True
                UcBadStatus1.LoadData(myPDMstandard, edmVault, r_rtcmTaskConfigMng.Configuration.PDMCheck_lstBomBadStatus, True)
            End If

            PDMCheck_swfcbFirstNiv_BomBadStatus.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_FirstNiv_BomBadStatus

            ' In VB a Nothing string compares equal to String.Empty, so both a missing and an
            ' empty saved value get the default extension list.
            If Not r_rtcmTaskConfigMng.Configuration.PDMCheck_Extensions_BomBadStatus = String.Empty Then
                swftbExtensionsBomBadStatus.Text = r_rtcmTaskConfigMng.Configuration.PDMCheck_Extensions_BomBadStatus
            Else
                swftbExtensionsBomBadStatus.Text = "SLDASM;SLDDRW"
            End If
            ' CheckBox 'deleted'
            PDMCheck_swfcbBomDelete.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_BomDelete
            ' CheckBox 'VerifyName'
            PDMCheck_swfcbVerifyName.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_VerifyName
            ' As with the bad-status block, this call follows the Checked assignment so the saved
            ' names list replaces the Nothing passed by the CheckedChanged handler.
            If PDMCheck_swfcbVerifyName.Checked = False Then
                UcVerifyName1.LoadData(myPDMstandard, edmVault, r_rtcmTaskConfigMng.Configuration.PDMCheck_lstNamesFiles, False)
            Else
                UcVerifyName1.LoadData(myPDMstandard, edmVault, r_rtcmTaskConfigMng.Configuration.PDMCheck_lstNamesFiles, True)
            End If
            ' CheckBox 'VerifyChar'
            PDMCheck_swfcbVerifiyChar.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_VerifyChar
            PDMCheck_swftbBadChars.Text = r_rtcmTaskConfigMng.Configuration.PDMCheck_sBadChars
            ' CheckBox 'Drw3D'
            PDMCheck_swfcbDrw3D.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_Drw3D
            ' The same load-after-check order applies to the drawing sub-control, so its saved
            ' list wins over the handler's reload.
            If PDMCheck_swfcbDrw3D.Checked = False Then
                UcDrw3D1.LoadData(myPDMstandard, edmVault, r_rtcmTaskConfigMng.Configuration.PDMCheck_lstDrw3D, False)
            Else
                UcDrw3D1.LoadData(myPDMstandard, edmVault, r_rtcmTaskConfigMng.Configuration.PDMCheck_lstDrw3D, True)
            End If
            ' CheckBox 'BomLatest'
            PDMCheck_swfcbBomLatest.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_BomLatest
            ' Mirrors the BomLatest CheckedChanged handler, because that handler does not fire if
            ' the saved value equals the current state.
            upLastVersion.Enabled = PDMCheck_swfcbBomLatest.Checked
            PDMCheck_swfcbFirstNiv_BomLatest.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_FirstNiv_BomLatest
            If Not r_rtcmTaskConfigMng.Configuration.PDMCheck_Extensions_BomLatest = String.Empty Then
                swftbExtensionsBomLatest.Text = r_rtcmTaskConfigMng.Configuration.PDMCheck_Extensions_BomLatest
            Else
                swftbExtensionsBomLatest.Text = "SLDASM;SLDDRW"
            End If

            ' CheckBox 'EmptyFolders'
            PDMCheck_swfcbEmptyFolders.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_EmptyFolders
            ' CheckBox 'Asm3D'
            PDMCheck_swfcbAsm3D.Checked = r_rtcmTaskConfigMng.Configuration.PDMCheck_Asm3D
            ' UcDrw3D2 is the same kind of sub-control as UcDrw3D1 but is fed the assembly list,
            ' again loaded after the Checked assignment.
            If PDMCheck_swfcbAsm3D.Checked = False Then
                UcDrw3D2.LoadData(myPDMstandard, edmVault, r_rtcmTaskConfigMng.Configuration.PDMCheck_lstAsm3D, False)
            Else
                UcDrw3D2.LoadData(myPDMstandard, edmVault, r_rtcmTaskConfigMng.Configuration.PDMCheck_lstAsm3D, True)
            End If


            ' These fixed widths are replaced moments later by ResizeForm, which derives them from
            ' the control's own width.
            PDMCheck_UserPanel1.Width = 720
            PDMCheck_UserPanel2.Width = 720
            PDMCheck_UserPanel3.Width = 720

            ' The help icon is shown only when the standard helper reports IsInternet as True.
            If myPDMstandard.mcmyCAD.IsInternet = False Then
                swfpbHelp.Visible = False
            Else
                swfpbHelp.Visible = True
            End If
            ResizeForm()
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("PDMCheck: erreur dans 'loadData'")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Lists every vault variable by walking the vault's position cursor: GetNextVariable returns
    ''' the current variable and advances epos until it reports IsNull.
    ''' </summary>
    Private Sub swftsAddColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDMCheck_swftsAddColumn.Click
        Try
            PDMCheck_Label4.Visible = True

            Dim epos As IEdmPos5 = Nothing
            Dim swcurrent As New ListViewItem
            Dim var As IEdmVariable5

            Dim mgr As IEdmVariableMgr5
            mgr = edmVault
            epos = mgr.GetFirstVariablePosition()

            While Not epos.IsNull
                var = mgr.GetNextVariable(epos)
                ' The Contains check keeps names unique in the picker, so pressing the button
                ' again adds only variables not yet listed.
                If Not swfcbVar.Items.Contains(var.Name) Then
                    swfcbVar.Items.Add(var.Name)
                End If
            End While

            swfcbVar.Visible = True
            swfcbVar.Focus()

        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("PDMCheck: erreur dans 'swftsAddColumn_Click'")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Each selection appends one column titled with the chosen text, then refits all widths to
    ''' their header text.
    ''' </summary>
    Private Sub swfcbVar_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfcbVar.SelectedValueChanged
        swflvColumnResult.Columns.Add(Me.swfcbVar.Text)
        swflvColumnResult.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub swflvColumnResult_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles swflvColumnResult.ColumnClick
        ' ImageIndex works as a delete mark: a click toggles a column between 0 (marked) and -1
        ' (unmarked), and swftsDeleteColumn_Click removes the marked ones.
        If swflvColumnResult.Columns(e.Column).ImageIndex <> 0 Then
            swflvColumnResult.Columns(e.Column).ImageIndex = 0
            swflvColumnResult.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Else
            swflvColumnResult.Columns(e.Column).ImageIndex = -1
            swflvColumnResult.Columns(e.Column).TextAlign = HorizontalAlignment.Left
            swflvColumnResult.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
        PDMCheck_swftsDeleteColumn.Enabled = True
    End Sub

    ''' <summary>
    ''' Disposing a ColumnHeader removes it from its ListView, so every column whose ImageIndex is
    ''' not -1 is dropped, and the button is then disabled until a column is clicked again.
    ''' </summary>
    Private Sub swftsDeleteColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDMCheck_swftsDeleteColumn.Click
        Dim columns As ListView.ColumnHeaderCollection = swflvColumnResult.Columns
        For Each col As ColumnHeader In columns
            If col.ImageIndex <> -1 Then
                swflvColumnResult.Columns(col.Index).Dispose()
            End If
        Next
        PDMCheck_swftsDeleteColumn.Enabled = False

    End Sub

    ''' <summary>
    ''' Writes the controls back into the configuration held by r_rtcmTaskConfigMng; a False result
    ''' means a rule failed or an exception occurred, and fields written before that point keep
    ''' their new values. Inside this function the myPDMStandard parameter hides the field of the
    ''' same name.
    ''' </summary>
    Public Function storeData(ByRef r_rtcmTaskConfigMng As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData), ByVal myPDMStandard As myPDMStandard2013.Standard) As Boolean

        Try

            r_rtcmTaskConfigMng.Configuration.PDMCheck_Activate = PDMCheck_swfcbActivate.Checked
            r_rtcmTaskConfigMng.Configuration.PDMCheck_ActivateName = swftxtNameMenuPDMCheck.Text

            ' An empty box stores 0; text that is not a number makes CInt throw, which the Catch
            ' turns into a False result.
            If swftbHistory.Text = "" Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_History = 0
            Else
                r_rtcmTaskConfigMng.Configuration.PDMCheck_History = CInt(swftbHistory.Text)
            End If


            If r_rtcmTaskConfigMng.Configuration.PDMCheck_lstPreview Is Nothing Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_lstPreview = New List(Of String)
            End If
            r_rtcmTaskConfigMng.Configuration.PDMCheck_lstPreview.Clear()

            ' The list is first padded with one blank per column, then each title replaces the
            ' blank at its DisplayIndex, so the saved order is the order the user sees. Example:
            ' columns A, B, C with C dragged to the front have display indexes 1, 2, 0, and the
            ' blanks become ["","A",""], then ["","A","B"], then ["C","A","B"].
            If Not (swflvColumnResult Is Nothing) Then
                For Each col As ColumnHeader In swflvColumnResult.Columns
                    r_rtcmTaskConfigMng.Configuration.PDMCheck_lstPreview.Add("")
                Next
                For Each col As ColumnHeader In swflvColumnResult.Columns
                    r_rtcmTaskConfigMng.Configuration.PDMCheck_lstPreview.RemoveAt(col.DisplayIndex)
                    r_rtcmTaskConfigMng.Configuration.PDMCheck_lstPreview.Insert(col.DisplayIndex, col.Text)
                Next
            End If

            ' CheckBox 'BomBadStatus'
            r_rtcmTaskConfigMng.Configuration.PDMCheck_BomBadStatus = PDMCheck_swfcbBomBadStatus.Checked

            r_rtcmTaskConfigMng.Configuration.PDMCheck_FirstNiv_BomBadStatus = PDMCheck_swfcbFirstNiv_BomBadStatus.Checked
            r_rtcmTaskConfigMng.Configuration.PDMCheck_Extensions_BomBadStatus = swftbExtensionsBomBadStatus.Text

            ' The list is created if missing and cleared, so an unchecked option saves an empty
            ' list instead of stale rows.
            If r_rtcmTaskConfigMng.Configuration.PDMCheck_lstBomBadStatus Is Nothing Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_lstBomBadStatus = New List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)
            End If
            r_rtcmTaskConfigMng.Configuration.PDMCheck_lstBomBadStatus.Clear()

            If PDMCheck_swfcbBomBadStatus.Checked Then
                Dim lstBomBadStatus As List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus) = UcBadStatus1.StoreData()
                ' An enabled check with no rows is refused with a warning, and the save is
                ' stopped.
                If lstBomBadStatus.Count = 0 Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg083"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    r_rtcmTaskConfigMng.Configuration.PDMCheck_lstBomBadStatus = lstBomBadStatus
                End If
            End If

            ' CheckBox 'deleted'
            r_rtcmTaskConfigMng.Configuration.PDMCheck_BomDelete = PDMCheck_swfcbBomDelete.Checked

            ' CheckBox 'VerifyName'
            r_rtcmTaskConfigMng.Configuration.PDMCheck_VerifyName = PDMCheck_swfcbVerifyName.Checked
            If r_rtcmTaskConfigMng.Configuration.PDMCheck_lstNamesFiles Is Nothing Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_lstNamesFiles = New List(Of myPDMtools.TaskConfigData.PDMCheckNamesFiles)
            End If
            r_rtcmTaskConfigMng.Configuration.PDMCheck_lstNamesFiles.Clear()
            If PDMCheck_swfcbVerifyName.Checked Then
                Dim lstNamesFiles As List(Of myPDMtools.TaskConfigData.PDMCheckNamesFiles) = UcVerifyName1.StoreData()
                If lstNamesFiles.Count = 0 Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg083"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    ' Every row must have both sEmplacement and sConcat filled; one incomplete row
                    ' rejects the whole list with the same warning as an empty list.
                    Dim bGood As Boolean = True
                    For Each line As myPDMtools.TaskConfigData.PDMCheckNamesFiles In lstNamesFiles
                        If line.sEmplacement = String.Empty OrElse line.sConcat = String.Empty Then
                            bGood = False
                        End If
                    Next
                    If bGood Then
                        r_rtcmTaskConfigMng.Configuration.PDMCheck_lstNamesFiles = lstNamesFiles
                    Else
                        MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg083"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    r_rtcmTaskConfigMng.Configuration.PDMCheck_lstNamesFiles = lstNamesFiles
                End If
            End If

            ' CheckBox 'VerifyChar'
            r_rtcmTaskConfigMng.Configuration.PDMCheck_VerifyChar = PDMCheck_swfcbVerifiyChar.Checked

            ' Non-empty text is always saved; empty text is refused only when both the character
            ' check and the task are enabled, and otherwise the previously saved characters stay
            ' unchanged.
            If Not (PDMCheck_swftbBadChars.Text = "") Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_sBadChars = PDMCheck_swftbBadChars.Text
            ElseIf PDMCheck_swfcbVerifiyChar.Checked AndAlso PDMCheck_swfcbActivate.Checked AndAlso PDMCheck_swfcbVerifiyChar.Checked Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMCheck.msg025"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' CheckBox 'Drw3D'
            r_rtcmTaskConfigMng.Configuration.PDMCheck_Drw3D = PDMCheck_swfcbDrw3D.Checked
            ' The drawing and assembly lists are replaced by whatever their sub-controls return,
            ' with no count check, unlike the bad-status and name lists.
            If r_rtcmTaskConfigMng.Configuration.PDMCheck_lstDrw3D Is Nothing Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_lstDrw3D = New List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)
            End If
            r_rtcmTaskConfigMng.Configuration.PDMCheck_lstDrw3D.Clear()
            If PDMCheck_swfcbDrw3D.Checked Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_lstDrw3D = UcDrw3D1.StoreData
            End If
            ' CheckBox 'BomLatest'
            r_rtcmTaskConfigMng.Configuration.PDMCheck_BomLatest = PDMCheck_swfcbBomLatest.Checked
            r_rtcmTaskConfigMng.Configuration.PDMCheck_FirstNiv_BomLatest = PDMCheck_swfcbFirstNiv_BomLatest.Checked
            r_rtcmTaskConfigMng.Configuration.PDMCheck_Extensions_BomLatest = swftbExtensionsBomLatest.Text
            ' CheckBox 'EmptyFolders'
            r_rtcmTaskConfigMng.Configuration.PDMCheck_EmptyFolders = PDMCheck_swfcbEmptyFolders.Checked
            ' CheckBox 'Asm3D'
            r_rtcmTaskConfigMng.Configuration.PDMCheck_Asm3D = PDMCheck_swfcbAsm3D.Checked
            If r_rtcmTaskConfigMng.Configuration.PDMCheck_lstAsm3D Is Nothing Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_lstAsm3D = New List(Of myPDMtools.TaskConfigData.PDMCheckBomBadStatus)
            End If
            r_rtcmTaskConfigMng.Configuration.PDMCheck_lstAsm3D.Clear()
            If PDMCheck_swfcbAsm3D.Checked Then
                r_rtcmTaskConfigMng.Configuration.PDMCheck_lstAsm3D = UcDrw3D2.StoreData
            End If
            ' CreateSQL_ViewAndFunction
            If PDMCheck_swfcbActivate.Checked Then
                If r_rtcmTaskConfigMng.Configuration.General_UserSQL = "" Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg048"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                If myPDMStandard.mcPdm.CreateSQL_ViewAndFunction(r_rtcmTaskConfigMng.Configuration.General_UserSQL, r_rtcmTaskConfigMng.Configuration.General_SQLPassWord, edmVault) = False Then
                    MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg063"), "PDMCheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            End If


            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMCheck: erreur dans 'storeData'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' InitializeComponent must run first so the designer-created controls exist before loadData or
    ''' any handler touches them.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Walks all vault workflows and collects, in order, the state names of each workflow whose
    ''' name matches exactly. No match gives an empty list; an exception shows a message, logs it
    ''' and returns Nothing.
    ''' </summary>
    Private Function StatesOfWorkFlow(ByVal sWorkFlow As String) As List(Of String)
        Try
            Dim swcurrent As IEdmWorkflow6
            Dim mgr As IEdmWorkflowMgr6
            Dim eposState As IEdmPos5 = Nothing
            Dim lsStates As New List(Of String)

            mgr = edmVault
            Dim epos As IEdmPos5 = mgr.GetFirstWorkflowPosition()

            ' The outer loop does not stop at the first match, so workflows that share the name
            ' all add their states to the list.
            While Not epos.IsNull
                swcurrent = mgr.GetNextWorkflow(epos)

                If swcurrent.Name = sWorkFlow Then
                    eposState = swcurrent.GetFirstStatePosition
                    While Not eposState.IsNull
                        lsStates.Add(swcurrent.GetNextState(eposState).Name)
                    End While

                End If

            End While

            Return lsStates
        Catch ex As Exception
            MsgBox(ex.Message)
            myPDMstandard.myCAD_WriteInLog("PDMCheck: erreur dans 'StatesOfWorkFlow'")
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Toggling the option enables or disables the first-level box and the table panel and reloads
    ''' UcBadStatus1 with no list, passing only the new enabled flag.
    ''' </summary>
    Private Sub PDMCheck_swfcbBomBadStatus_CheckedChanged(sender As Object, e As EventArgs) Handles PDMCheck_swfcbBomBadStatus.CheckedChanged
        If PDMCheck_swfcbBomBadStatus.Checked = False Then
            PDMCheck_swfcbFirstNiv_BomBadStatus.Enabled = False
            TableLayoutPanel4.Enabled = False
            UcBadStatus1.LoadData(myPDMstandard, edmVault, Nothing, False)
        Else
            PDMCheck_swfcbFirstNiv_BomBadStatus.Enabled = True
            TableLayoutPanel4.Enabled = True
            UcBadStatus1.LoadData(myPDMstandard, edmVault, Nothing, True)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the drawing sub-control with no list and the new enabled flag; loadData passes the
    ''' saved list instead.
    ''' </summary>
    Private Sub PDMCheck_swfcbDrw3D_CheckedChanged(sender As Object, e As EventArgs) Handles PDMCheck_swfcbDrw3D.CheckedChanged
        If PDMCheck_swfcbDrw3D.Checked = False Then
            UcDrw3D1.LoadData(myPDMstandard, edmVault, Nothing, False)
        Else
            UcDrw3D1.LoadData(myPDMstandard, edmVault, Nothing, True)
        End If
    End Sub

    ''' <summary>
    ''' The bad-characters text box is editable only while its check box is ticked; storeData still
    ''' reads its text either way.
    ''' </summary>
    Private Sub PDMCheck_swfcbVerifiyChar_CheckedChanged(sender As Object, e As EventArgs) Handles PDMCheck_swfcbVerifiyChar.CheckedChanged
        If PDMCheck_swfcbVerifiyChar.Checked = False Then
            PDMCheck_swftbBadChars.Enabled = False
        Else
            PDMCheck_swftbBadChars.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Reloads the name sub-control with no list and the new enabled flag.
    ''' </summary>
    Private Sub PDMCheck_swfcbVerifyName_CheckedChanged(sender As Object, e As EventArgs) Handles PDMCheck_swfcbVerifyName.CheckedChanged
        If PDMCheck_swfcbVerifyName.Checked = False Then
            UcVerifyName1.LoadData(myPDMstandard, edmVault, Nothing, False)
        Else
            UcVerifyName1.LoadData(myPDMstandard, edmVault, Nothing, True)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the assembly sub-control with no list and the new enabled flag.
    ''' </summary>
    Private Sub PDMCheck_swfcbAsm3D_CheckedChanged(sender As Object, e As EventArgs) Handles PDMCheck_swfcbAsm3D.CheckedChanged
        If PDMCheck_swfcbAsm3D.Checked = False Then
            UcDrw3D2.LoadData(myPDMstandard, edmVault, Nothing, False)
        Else
            UcDrw3D2.LoadData(myPDMstandard, edmVault, Nothing, True)
        End If
    End Sub


    ''' <summary>
    ''' After the panel expands or collapses, its controls are localized again, focus moves to the
    ''' parent, and the layout is recomputed because the panel's height has changed.
    ''' </summary>
    Private Sub PDMCheck_UserPanel3_mcAfterExpandChange(sender As Object, Expanded As Boolean) Handles PDMCheck_UserPanel3.mcAfterExpandChange
        PDMCheck_UserPanel3.AllControlLocalize(True)

        If Not (Parent Is Nothing) Then
            Parent.Select()
        End If

        ResizeForm()
    End Sub

    Private Sub PDMCheck_UserPanel3_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PDMCheck_UserPanel3.Paint
    End Sub
    ''' <summary>
    ''' Panel width is the control width minus 20 when the vertical scroll bar shows, else minus 8.
    ''' Example: width 800 with a scroll bar gives 780 for each panel and 740 for the table, label
    ''' and list view; panel heights 100, 200 and 300 give a control height of 620.
    ''' </summary>
    Public Sub ResizeForm()
        Dim panelWidth As Integer = Me.Width

        If Me.VerticalScroll.Visible Then
            panelWidth = panelWidth - 20
        Else
            panelWidth = panelWidth - 8
        End If

        PDMCheck_UserPanel1.Width = panelWidth
        PDMCheck_UserPanel2.Width = panelWidth
        PDMCheck_UserPanel3.Width = panelWidth

        PDMCheck_Label6.Location = New Point(6, 29)

        ' The control's height is the three panel heights plus 5 and 5 between them and 10 at the
        ' bottom, so it grows and shrinks as panels expand.
        Me.Height = PDMCheck_UserPanel1.Height + 5 + PDMCheck_UserPanel2.Height + 5 + PDMCheck_UserPanel3.Height + 10
        TableLayoutPanel2.Width = PDMCheck_UserPanel1.Width - 40
        PDMCheck_Label6.Width = PDMCheck_UserPanel1.Width - 40
        swflvColumnResult.Width = PDMCheck_UserPanel1.Width - 40
    End Sub
    ''' <summary>
    ''' The sender's Tag is read late-bound and passed as the help key, so each help icon carries
    ''' its own key in Tag.
    ''' </summary>
    Private Sub swfpbHelp_Click(sender As Object, e As EventArgs) Handles swfpbHelp.Click
        Me.myPDMstandard.mcmyCAD.ShowHelp(sender.tag)
    End Sub

    ''' <summary>
    ''' The name box, the history box and panels 2 and 3 are enabled only while the task is active;
    ''' panel 1 stays usable so the task can be switched back on.
    ''' </summary>
    Private Sub PDMCheck_swfcbActivate_CheckedChanged(sender As Object, e As EventArgs) Handles PDMCheck_swfcbActivate.CheckedChanged
        swftxtNameMenuPDMCheck.Enabled = PDMCheck_swfcbActivate.Checked
        PDMCheck_UserPanel2.Enabled = PDMCheck_swfcbActivate.Checked
        PDMCheck_UserPanel3.Enabled = PDMCheck_swfcbActivate.Checked
        swftbHistory.Enabled = PDMCheck_swfcbActivate.Checked
    End Sub

    ''' <summary>
    ''' The last-version group is usable only while the BomLatest check is ticked, matching the
    ''' state set in loadData.
    ''' </summary>
    Private Sub PDMCheck_swfcbBomLatest_CheckedChanged(sender As Object, e As EventArgs) Handles PDMCheck_swfcbBomLatest.CheckedChanged
        upLastVersion.Enabled = PDMCheck_swfcbBomLatest.Checked
    End Sub

End Class
