' A user control that edits the settings of one PDMReport task. LoadData builds two configuration
' managers: one from the task's own config string and one from the shared general options, which
' supplies the list of Excel models. It then fills the controls from them. StoreData reads the
' controls back into the task manager and returns its serialized string, and the options button
' edits the general manager in place before rebuilding the model combo. LoadData must run before
' StoreData or the options button, because only LoadData creates the managers those two use.
Imports myPDMStandard2013
Imports myPDMStandard2013.PDMReport
Imports EPDM.Interop.epdm


Public Class ucTaskPDMReport
    Inherits System.Windows.Forms.UserControl
    Dim myPDMStandard As myPDMStandard2013.Standard
    Private edmVault As EdmVault5
    Private stTaskName As String


    ''' <summary>
    ''' Shared options whose Configuration.PDMReport_Options holds the general PDMReport settings as
    ''' a string; LoadData may write a default model into it.
    ''' </summary>
    Private GeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

    ''' <summary>
    ''' Manager built from the general options string; it owns the Excel model list and is handed to
    ''' the options dialog, which edits it directly.
    ''' </summary>
    Private PDMReport_General_rtcmTaskConfigMng As PDMReportConfigurationManagement(Of PDMReportConfigData)
    ''' <summary>
    ''' Manager built from this task's config string; StoreData writes the controls into it and
    ''' serializes it as the task's result.
    ''' </summary>
    Private PDMReport_rtcmTaskConfigMng As PDMReportConfigurationManagement(Of PDMReportConfigData)


    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub


#Region "Evènements"

    ''' <summary>Charge la liste des propiétés</summary>
    ''' <remarks></remarks>
    Public Sub LoadData(ByVal _stLoadConfig As String,
                        ByVal _edmVault As EdmVault5,
                        ByVal _myPDMStandard As myPDMStandard2013.Standard,
                        ByVal _stNameTask As String,
                        ByRef _GeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData))

        myPDMStandard = _myPDMStandard
        edmVault = _edmVault
        stTaskName = _stNameTask
        GeneralOptions = _GeneralOptions

        Try


            ' The file-name builder is given the vault and language first, then its fixed-value,
            ' list-counter and system-variable sources are all switched on.
            UcConcatFileName001.loadData(edmVault, myPDMStandard.iLanguage)
            UcConcatFileName001.mcShowFixValue = True
            UcConcatFileName001.mcShowListCounter = True
            UcConcatFileName001.mcShowSysVar = True

            PDMReport_rtcmTaskConfigMng = New PDMReportConfigurationManagement(Of PDMReportConfigData)
            PDMReport_rtcmTaskConfigMng.LoadConfigurationFromConfigString(_stLoadConfig)

            PDMReport_General_rtcmTaskConfigMng = New PDMReportConfigurationManagement(Of PDMReportConfigData)
            PDMReport_General_rtcmTaskConfigMng.LoadConfigurationFromConfigString(_GeneralOptions.Configuration.PDMReport_Options)

            'vérifie qu'il y a bien un modèle par défaut et l'ajoute si non spécifié :
            If PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel Is Nothing OrElse PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel.Count = 0 Then

                If PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel Is Nothing Then
                    PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel = New List(Of PDMReportConfigData.clPDMReportModels)
                End If
                Dim clTemp As New PDMReportConfigData.clPDMReportModels("[Default]", "Default.xlsx", "A;1", False, False)
                PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel.Add(clTemp)

                Dim stR As String = String.Empty
                ' The patched general settings are serialized and written back through the ByRef
                ' parameter, so the added default model also reaches the caller's options.
                PDMReport_General_rtcmTaskConfigMng.SaveConfigurationToConfigString(stR)
                _GeneralOptions.Configuration.PDMReport_Options = stR

            End If


            If PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel IsNot Nothing Then
                For Each clModel As PDMReportConfigData.clPDMReportModels In PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel
                    swfcbModeleExcelTask.Items.Add(clModel.ModelName)
                Next
            End If

            ' Selects automatically only when exactly one model exists; for example, right after
            ' the default was added, "[Default]" becomes selected.
            If swfcbModeleExcelTask.Items.Count = 1 Then
                swfcbModeleExcelTask.SelectedIndex = 0
            End If


            ' A new task has no TaskPDMReport section yet; it takes the Else branch below, with an
            ' empty query list and Excel output.
            If PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport IsNot Nothing Then

                If PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.lstQuery IsNot Nothing Then


                    UcAddQuery21.LoadData(edmVault, myPDMStandard, PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.lstQuery, GeneralOptions)
                Else
                    UcAddQuery21.LoadData(edmVault, myPDMStandard, New List(Of PDMReportConfigData.clQuery), GeneralOptions)
                End If

                ' A type matching neither case leaves both radio buttons unchanged.
                Select Case PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.sType
                    Case enType.Excel : PDMReport_swfrbExcel.Checked = True
                    Case enType.CSV : PDMReport_swfrbCSV.Checked = True

                End Select


                ' Text is set directly, so a stored model name that is absent from the general
                ' list still shows in the combo.
                swfcbModeleExcelTask.Text = PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport._sExcelModele
                swftbPathExitFiles.Text = PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport._sPath
                UcConcatFileName001.TextValue = PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.sFileName

                'History
                If PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.enHistoryMode Then
                    Select Case PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.enHistoryMode
                        Case enHistoryMode.Overwrite : PDMReport_swfrbCrush.Checked = True
                        Case enHistoryMode.History : PDMReport_swfrbKeep.Checked = True
                    End Select
                Else
                    PDMReport_swfrbCrush.Checked = True
                End If

                'quantity to keep
                If PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.NbrToKeep Then
                    PDMReport_swfNuDKeep.Value = PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.NbrToKeep
                    PDMReport_swfNuDKeep.Text = PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.NbrToKeep.ToString
                    PDMReport_swfNuDKeep.Refresh()
                Else
                    PDMReport_swfNuDKeep.Value = 5
                    PDMReport_swfNuDKeep.Text = "5"
                    PDMReport_swfNuDKeep.Refresh()
                End If


            Else
                UcAddQuery21.LoadData(edmVault, myPDMStandard, New List(Of PDMReportConfigData.clQuery), GeneralOptions)
                PDMReport_swfrbExcel.Checked = True

            End If
            ' The same "PDMReport" default that StoreData uses when the name is empty.
            If UcConcatFileName001.TextValue = String.Empty Then

                UcConcatFileName001.TextValue = "PDMReport"
            End If


        Catch e As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'LoadData'", False)
            myPDMStandard.myCAD_WriteErrInLog(e, Err)
        End Try

    End Sub


    ''' <summary>Sauvegarde les données</summary>
    ''' <remarks></remarks>
    Public Function StoreData() As String
        ' Stays empty on failure or when nothing was serialized, so callers receive String.Empty
        ' in both cases.
        Dim st As String = String.Empty

        Try


            ' Creates the task section on first save, matching the new-task branch of LoadData.
            If PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport Is Nothing Then
                PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport = New PDMReportConfigData.clTaskRapport
            End If

            ' Any state other than Excel checked is saved as CSV.
            If PDMReport_swfrbExcel.Checked = True Then
                PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.sType = enType.Excel
            Else
                PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.sType = enType.CSV
            End If

            ' The Crush button maps to Overwrite; every other state is saved as History.
            If PDMReport_swfrbCrush.Checked = True Then
                PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.enHistoryMode = enHistoryMode.Overwrite
            Else
                PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.enHistoryMode = enHistoryMode.History
            End If

            ' NumericUpDown.Value is a Decimal, so it is converted to the integer count stored in
            ' the task.
            PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport.NbrToKeep = Convert.ToInt32(PDMReport_swfNuDKeep.Value)

            PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport._sExcelModele = swfcbModeleExcelTask.Text
            PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport._sPath = swftbPathExitFiles.Text

            ' Uses the counter-aware text of the file-name builder; an empty result falls back to
            ' "PDMReport".
            If UcConcatFileName001.TextValueWithIDCounter = String.Empty Then
                PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport._sFileName = "PDMReport"
            Else
                PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport._sFileName = UcConcatFileName001.TextValueWithIDCounter
            End If

            ' The query list is taken whole from the query control, replacing whatever was loaded.
            PDMReport_rtcmTaskConfigMng.Configuration.TaskPDMReport._lstQuery = UcAddQuery21.StoreData()


            Dim sta As String = String.Empty
            ' The manager reports success through its return value and passes the text out through
            ' sta; only a non-empty string replaces the result.
            If PDMReport_rtcmTaskConfigMng.SaveConfigurationToConfigString(sta) Then
                'si il n'y a rien à sauvegarder on envoie un String Empty
                If Not sta = String.Empty Then
                    st = sta
                End If

            End If

        Catch e As Exception
            myPDMStandard.myCAD_WriteInLog("Erreur dans 'StoreData'", False)
            myPDMStandard.myCAD_WriteErrInLog(e, Err)
            st = String.Empty

        End Try

        Return st
    End Function
#End Region


    Private Sub PDMReport_swftsOptions_Click(sender As Object, e As EventArgs) Handles PDMReport_swftsOptions_Task.Click
        ' The dialog receives the general manager, so model changes made there land in the shared
        ' list read again below.
        Dim FormPDMReport_Options As New swffOptions_PDMReport(edmVault, PDMReport_General_rtcmTaskConfigMng, myPDMStandard, True)
        Try

            myPDMStandard.mcmyCAD.TraductionsForm(FormPDMReport_Options, FormPDMReport_Options, Nothing)
            If FormPDMReport_Options.ShowDialog() = DialogResult.OK Then

                'remplir  lstpreview
                If PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview Is Nothing Then
                    PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview = New List(Of String)
                End If

                ' The list is first padded with one empty entry per column, so that every
                ' DisplayIndex is a valid position for the replace step that follows.
                PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview.Clear()

                For Each c As ColumnHeader In FormPDMReport_Options.swflvColumnsResult.Columns
                    PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview.Add("")
                Next


                ' Each header text replaces the slot at its display position, giving the on-screen
                ' order; for example, headers A, B, C shown at positions 2, 0, 1 yield [B, C, A].
                For Each c As ColumnHeader In FormPDMReport_Options.swflvColumnsResult.Columns

                    PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview.RemoveAt(c.DisplayIndex)
                    PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_lstPreview.Insert(c.DisplayIndex, c.Text)
                Next

                'Save de option lié au fichier
                PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_SeparatorCSV = FormPDMReport_Options.TextBox1.Text
                PDMReport_rtcmTaskConfigMng.Configuration.PDMReport_ExportColCSV = FormPDMReport_Options.swfcbExportColCSV.Checked

                If PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel IsNot Nothing Then
                    ' The current text is kept across Items.Clear so that the rebuilt combo still
                    ' shows the task's model, even if that model is no longer listed.
                    Dim stCurrentModel As String = swfcbModeleExcelTask.Text
                    swfcbModeleExcelTask.Items.Clear()
                    For Each clModel As PDMReportConfigData.clPDMReportModels In PDMReport_General_rtcmTaskConfigMng.Configuration.PDMReport_lstModel
                        swfcbModeleExcelTask.Items.Add(clModel.ModelName)
                    Next
                    swfcbModeleExcelTask.Text = stCurrentModel
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            myPDMStandard.myCAD_WriteInLog("PDMReport: error in 'PDMReport_swftsOptions_Task_Click'")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        Finally
            ' Runs on every path out of the Try, including errors and a cancelled dialog.
            FormPDMReport_Options.Dispose()
        End Try


    End Sub

    Private Sub PDMReport_swfrbExcel_CheckedChanged(sender As Object, e As EventArgs) Handles PDMReport_swfrbExcel.CheckedChanged

        ' CSV output disables the model choice and Panel1 and forces Overwrite, so StoreData
        ' always saves CSV tasks with Overwrite mode.
        If PDMReport_swfrbExcel.Checked Then
            swfcbModeleExcelTask.Enabled = True
            Panel1.Enabled = True
        Else
            swfcbModeleExcelTask.Enabled = False
            PDMReport_swfrbCrush.Checked = True
            Panel1.Enabled = False
        End If

    End Sub

    Private Sub swfbSelectPathExitFiles_Click(sender As Object, e As EventArgs) Handles swfbSelectPathExitFiles.Click

        FolderBrowserDialog1.Description = myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg021")
        ' The browser always opens at C:\ rather than at the path already entered.
        FolderBrowserDialog1.SelectedPath = "C:\"
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            swftbPathExitFiles.Text = FolderBrowserDialog1.SelectedPath
        End If


    End Sub


    Private Sub PDMReport_swfrbCrush_CheckedChanged(sender As Object, e As EventArgs) Handles PDMReport_swfrbCrush.CheckedChanged

        ' The number of files to keep applies only in History mode, so it is editable only when
        ' Overwrite is not checked.
        If PDMReport_swfrbCrush.Checked Then
            PDMReport_swfNuDKeep.Enabled = False
        Else
            PDMReport_swfNuDKeep.Enabled = True
        End If

    End Sub
End Class
