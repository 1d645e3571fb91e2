Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.DataRecovery
Namespace Talsaro.EPDM.DataRecovery
Partial Public Class frmDataRecovery
    Inherits System.Windows.Forms.Form


    ''' <summary>Lors de la fermeture du rapport</summary>
    Private Sub frmDataRecovery_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not AutoMode And Not SettingsMode Then SaveToolsOptions()
            Dim oCancel As Boolean = True
            If oCancel = (oCopy IsNot Nothing) Then
                If myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg046", "", "", "", "", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, Me, "") = System.Windows.Forms.DialogResult.Yes Then
                    oCopy._StopProcess()
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf oCancel = (oArchiveAction IsNot Nothing) Then
                If myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg046", "", "", "", "", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, Me, "") = System.Windows.Forms.DialogResult.Yes Then
                    oArchiveAction._StopProcess()
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf oCancel = (oExtract IsNot Nothing) Then
                If myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg046", "", "", "", "", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, Me, "") = System.Windows.Forms.DialogResult.Yes Then
                    oExtract._StopProcess()
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf oCancel = (oImport IsNot Nothing) Then
                If myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg046", "", "", "", "", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, Me, "") = System.Windows.Forms.DialogResult.Yes Then
                    oImport._StopProcess()
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf oCancel = (oDependencies IsNot Nothing AndAlso oDependencies.IsOnProcess) Then
                If myCADstandard.mcControl.ShowMessage(myCADstandard.mcmyCAD.Traduction("msg046", "", "", "", "", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Question, Me, "") = System.Windows.Forms.DialogResult.Yes Then
                    oDependencies._StopProcess()
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                myCADstandard.mcStandard.KillProcess(clStandard.e_Process.FARO, True, False, 0)
                Exit Sub
            End If

            If oDependencies Is Nothing Then
                If Not AutoMode Then
                    Dim oRapport As New frmRapport
                    myCADstandard.mcmyCAD.TraductionsForm(oRapport, oRapport, Nothing)
                    If oRapport.ShowDialog(Me) = System.Windows.Forms.DialogResult.Yes AndAlso Not myPDMReport Is Nothing Then
                        If oRapport.swfcbShowErrorOnly.Checked Then
                            oCancel = True
                            If oCancel = (oCopy IsNot Nothing) Then
                                If oCopy.ReportOk IsNot Nothing Then oCopy.ReportOk.RemoveAllItems()
                                If oCopy.ReportFiler IsNot Nothing Then oCopy.ReportFiler.RemoveAllItems()
                                If oCopy.ReportAlreadyExist IsNot Nothing Then oCopy.ReportAlreadyExist.RemoveAllItems()
                            ElseIf oCancel = (oArchiveAction IsNot Nothing) Then
                                If oArchiveAction.myReportOk_Checkin IsNot Nothing Then oArchiveAction.myReportOk_Checkin.RemoveAllItems()
                            ElseIf oCancel = (oExtract IsNot Nothing) Then
                                If oExtract.ReportOk IsNot Nothing Then oExtract.ReportOk.RemoveAllItems()
                            ElseIf oCancel = (oImport IsNot Nothing) Then
                                If oImport.ReportOk IsNot Nothing Then oImport.ReportOk.RemoveAllItems()
                            End If
                        End If

                        Dim SpathFile As String
                        myPDMReport.CreateReport(SpathFile, Nothing, "", Date.MinValue)
                        myCADstandard.mcStandard.ShellFile(SpathFile, "")
                    End If
                End If
            Else
                oDependencies.closeSW()
            End If

            myCADstandard.mcStandard.KillProcess(clStandard.e_Process.FARO, True, False, 0)

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Erreur dans: 'frmDataRecovery_FormClosing'", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            If Not AutoMode Then System.Windows.Forms.MessageBox.Show(Me, ex.Message, "DataRecovery", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Début du process de connexion à ePDM</summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            swfpbBusy.Visible = False
            Dim swver As String = Application.ProductVersion.Split(".")(0)

            Title1.mcShowHelp = True
            Title1.mcShowmyCAD = False
            Title1.mcVersion = "2025 SP1.1"

            Dim sView = GetArgument(Args.View)
            Dim sLogin = GetArgument(Args.Login)
            Dim sAutoMode As String = GetArgument(Args.AutoMode)
            Dim sLanguage As String = GetArgument(Args.Language)
            PathRapport = GetArgument(Args.PathRapport)
            PathFolderXmlRapports = GetArgument(Args.PathFolderXmlRapports)
            Language = -1
            If Not String.IsNullOrEmpty(sLanguage) Then Language = Val(sLanguage)

            myCADstandard = New myPDMStandard2013.Standard("FARO2014", 0, "")

            ' An unattended run started by the add-in's menu entry or by a restart gets its
            ' password on standard input, off the command line.
            Dim sPassWord As String = GetArgument(Args.PassWord)
            If sPassWord = "" AndAlso sAutoMode <> String.Empty AndAlso CBool(sAutoMode) Then sPassWord = Console.In.ReadLine()
            If Not String.IsNullOrEmpty(sPassWord) Then
                PassWordEPDM = myCADstandard.mcStandard.DecodingText(sPassWord, "OL")
            Else
                PassWordEPDM = ""
            End If

            Dim swSettingsMode As String = GetArgument(Args.SettingsMode)
            Dim swSettingsID As String = GetArgument(Args.SettingsID)

            SettingsID = swSettingsID
            If SettingsID = String.Empty Or SettingsID = Environment.MachineName Then
                ManualMode = True
            Else
                ManualMode = False
            End If

            If sAutoMode <> String.Empty Then AutoMode = CBool(sAutoMode) Else AutoMode = False
            If swSettingsMode <> String.Empty Then SettingsMode = CBool(swSettingsMode) Else SettingsMode = False
            Dim OptionsSettings As DataRecoveryConfigData.clMenu = Nothing
            oVault = New EdmVault5Class

            If SettingsMode Then
                swftbDataRecovery.SelectedIndex += 1
                Me.swfbSave.Enabled = False
                swftbDataRecovery.Refresh()
                Try
                    oVault.Login(sLogin, PassWordEPDM, sView)
                    LoadVersionPDM()
                Catch ex1 As Exception
                    System.Windows.Forms.MessageBox.Show(ex1.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    myCADstandard.myCAD_WriteErrInLog(ex1, Err, Nothing)
                    ProcessStoped = True
                    Exit Sub
                End Try
                If oVault IsNot Nothing Then rtOptions = OptionsmPDMtools.LoadmyPDMtoolsOptions(oVault, stToolsVersion)
                Dim configuration As New myPDMStandard2013.DataRecovery.DataRecoveryConfigurationManagement(Of DataRecoveryConfigData)
                configuration.LoadConfigurationFromConfigString(rtOptions.Configuration.DataRecovery_Options)
                OptionsSettings = configuration.Configuration.lstClMenu.Find(Function(m) m.sID = SettingsID)
            End If

            If OptionsSettings IsNot Nothing Then
                StopDefined = True
                TimeToStop = OptionsSettings.Time
                TimeProcess = OptionsSettings.TimeProcess
                If OptionsSettings.Type = DataRecoveryConfigData.enType.Time Then
                    Dim ts = TimeSpan.FromMinutes(myCADstandard.mcmyCAD.GetXMLSetting("Options", "TimeToStop", "360", "", "", ""))
                    TimeToStop = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00")
                    TimeProcess = DataRecoveryConfigData.enTimeProcess.Everyday
                End If
            End If


            If rtOptions IsNot Nothing Then
                Language = Val(rtOptions.Configuration.General_Language)
                myCADstandard = New myPDMStandard2013.Standard("FARO2014", Language, "")
                If rtOptions.Configuration.General_CreateLog = "1" Then
                    myCADstandard.CreateLogFile(stToolsName, rtOptions.Configuration.General_Pathlog, Val(rtOptions.Configuration.General_DayLogKeep))
                End If
            Else
                myCADstandard = New myPDMStandard2013.Standard("FARO2014", Language, "")
            End If

            Title1.mcLanguage = Language
            myCADstandard.mcmyCAD.LoadXml("DataRecovery.NLSDataRecovery.xml")
            myCADstandard.mcmyCAD.TraductionsForm(Me, Me, ToolTip1)

            CheckForIllegalCrossThreadCalls = False
            swfcbViewsEpdm.Items.Clear()

            swfupLocation.Width = UserPanel4.Width - 27
            swfupExcel.Width = UserPanel4.Width - 27

            Dim lstViews = GetListViewsEPDM()

            Dim sArrayProcessingOrder As New List(Of String)
            sArrayProcessingOrder.Add(myCADstandard.mcmyCAD.Traduction2("msg178", "", "", "", "", "", ""))
            sArrayProcessingOrder.Add(myCADstandard.mcmyCAD.Traduction2("msg179", "", "", "", "", "", ""))
            swfcbProcessingOrder.Items.AddRange(sArrayProcessingOrder.ToArray)

            Dim sArrayFileIdentifier As New List(Of String)
            sArrayFileIdentifier.Add(myCADstandard.mcmyCAD.Traduction2("msg180", "", "", "", "", "", ""))
            sArrayFileIdentifier.Add(myCADstandard.mcmyCAD.Traduction2("msg181", "", "", "", "", "", ""))
            sArrayFileIdentifier.Add(myCADstandard.mcmyCAD.Traduction2("msg182", "", "", "", "", "", ""))
            sArrayFileIdentifier.Add(myCADstandard.mcmyCAD.Traduction2("msg193", "", "", "", "", "", ""))
            swfcbFileIdentifier.Items.AddRange(sArrayFileIdentifier.ToArray)

            Dim sArrayFileIdentifierExport As New List(Of String)
            sArrayFileIdentifierExport.Add(myCADstandard.mcmyCAD.Traduction2("msg180", "", "", "", "", "", ""))
            sArrayFileIdentifierExport.Add(myCADstandard.mcmyCAD.Traduction2("msg181", "", "", "", "", "", ""))
            sArrayFileIdentifierExport.Add(myCADstandard.mcmyCAD.Traduction2("msg182", "", "", "", "", "", ""))
            swfcbFileIdentifierExport.Items.AddRange(sArrayFileIdentifierExport.ToArray)

            Dim sArrayTypeConfig As New List(Of String)
            sArrayTypeConfig.Add(myCADstandard.mcmyCAD.Traduction2("msg183", "", "", "", "", "", ""))
            sArrayTypeConfig.Add(myCADstandard.mcmyCAD.Traduction2("msg184", "", "", "", "", "", ""))
            swfcbTypeConfig.Items.AddRange(sArrayTypeConfig.ToArray)

            Dim sArrayTypeModif As New List(Of String)
            sArrayTypeModif.Add(myCADstandard.mcmyCAD.Traduction2("msg185", "", "", "", "", "", ""))
            sArrayTypeModif.Add(myCADstandard.mcmyCAD.Traduction2("msg186", "", "", "", "", "", ""))
            swfcbTypeModif.Items.AddRange(sArrayTypeModif.ToArray)

            Dim sArrayCreateFolder As New List(Of String)
            sArrayCreateFolder.Add(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.CreateFolder.0", "", "", "", "", "", ""))
            sArrayCreateFolder.Add(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.CreateFolder.1", "", "", "", "", "", ""))
            sArrayCreateFolder.Add(myCADstandard.mcmyCAD.Traduction2("frmDataRecovery.CreateFolder.2", "", "", "", "", "", ""))
            swfcbFolderProcess.Items.AddRange(sArrayCreateFolder.ToArray)

            Title1.mcTitle = stToolsName
            If Not lstViews Is Nothing AndAlso lstViews.Count <> 0 Then
                For Each obj In lstViews
                    swfcbViewsEpdm.Items.Add(obj)
                Next
                LoadToolsOptionsAsync()

                If sView <> "" Then swfcbViewsEpdm.Text = sView
                If sLogin <> "" Then swftxtLoginEpdm.Text = sLogin
                If PassWordEPDM <> "" Then swftxtPasswordEpdm.Text = PassWordEPDM
            Else
                System.Windows.Forms.MessageBox.Show(Me, myCADstandard.mcmyCAD.Traduction2("msg033", "", "", "", "", "", ""), Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If

            swftxtProcessConfigName.Enabled = swfrbConfig.Checked

            If SettingsMode Then
                LoadSettingsMode()
                If Not AutoMode Then TopMost = True
            End If
            If SettingsMode = False OrElse ManualMode Then
                StopDefined = True
                TimeProcess = DataRecoveryConfigData.enTimeProcess.Everyday
                Dim ts = TimeSpan.FromMinutes(myCADstandard.mcmyCAD.GetXMLSetting("Options", "TimeToStop", "360", "", "", ""))
                TimeToStop = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00")
                SettingsID = Environment.MachineName
            End If
        Catch ex As Exception
            If Not AutoMode Then System.Windows.Forms.MessageBox.Show(Me, ex.Message, "DataRecovery", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myCADstandard.myCAD_WriteInLog("Erreur dans: 'Form1_Load'", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub LoadSettingsMode()
        If ConnectToEpdm(True) Then
            btnPrevious.Enabled = True
            swfbCancel.Visible = False
            swfbSave.Visible = True
            swfrbDependencies.Enabled = False
            btnOk.Enabled = False
        End If

        _rdmDictionaryManagement = New myPDMStandard2013.Talsaro.ePDMCore.Library.DictionaryManagement(oVault, "DataRecovery", True)
        Dim LoadSerializedObject As String = _rdmDictionaryManagement.GetValue(SettingsID)
        If LoadSerializedObject <> String.Empty Then
            Dim OptionsObject As Object = DeSerialize(LoadSerializedObject)
            Try : oSettingsCopy = OptionsObject : Catch ex As Exception : End Try
            Try : oSettingsCheckin = OptionsObject : Catch ex As Exception : End Try
            Try : oSettingsImport = OptionsObject : Catch ex As Exception : End Try
            Try : oSettingsExtract = OptionsObject : Catch ex As Exception : End Try
            Select Case True
                Case (oSettingsCopy IsNot Nothing)
                    LoadCopyOptions(oSettingsCopy)
                    swftbDataRecovery.SelectedIndex = 2
                    btnNext.Enabled = False
                    resizeCopy()
                Case (oSettingsCheckin IsNot Nothing)
                    SwfrbCopyToEPDM.Checked = True
                    If oSettingsCheckin.LstArchiveFoldersID IsNot Nothing Then
                        For Each FolderPath In oSettingsCheckin.LstArchiveFoldersName.ToList()
                            Dim vault_node = tvEPDM.Nodes(0)

                            For Each s In FolderPath.Replace(vault_node.Text & "\", "").Split("\")
                                vault_node = vault_node.Nodes(s)
                                If vault_node Is Nothing Then Exit For
                                AddNodesWindows(vault_node)
                            Next
                            If vault_node IsNot Nothing Then
                                vault_node.Checked = True
                                vault_node.Parent.Expand()
                            End If
                        Next

                    End If
                    UcCheckinOptions1.LoadCheckInOptions(oSettingsCheckin)
                    swftbDataRecovery.SelectedIndex = 3
                    btnNext.Enabled = False
                Case (oSettingsImport IsNot Nothing)
                    LoadImportOptions(oSettingsImport)
                    swftbDataRecovery.SelectedIndex = 4
                    Panel2.Select()
                    btnNext.Enabled = False
                    UpdateImportForm()
                    Panel2.Refresh()
                Case (oSettingsExtract IsNot Nothing)
                    LoadExtractOptions(oSettingsExtract)
                    swftbDataRecovery.SelectedIndex = 5
                    UpdateTypeForm()
                    btnNext.Enabled = False
            End Select
            swfbSave.Enabled = True
        Else
            Dim oModel As New clDeclare.clCheckInOptions
            oModel.sNbrLignes = 500
            oModel.enCkeckInType = clDeclare.CheckinType.eCheckIn
            oModel.sComment = "DataRecovery"
            oModel.ReplaceCheckin = False
            swfbSettingsCheckIn.Tag = oModel
            Dim oModel2 As New clDeclare.FilesTemplatesOptions
            swfbSettingModel.Tag = oModel2
        End If
    End Sub

    Private Function DeSerialize(ByVal serializationString As String) As Object
        Dim ed As myPDMStandard2013.Talsaro.ePDMCore.Library.ExternalDll = Nothing
        Try
            Dim a = Reflection.Assembly.GetAssembly(Me.GetType)
            ed = New myPDMStandard2013.Talsaro.ePDMCore.Library.ExternalDll(a.FullName)
            ed.AddFolder(System.IO.Path.GetDirectoryName(New System.Uri(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Assembly.CodeBase).LocalPath))
            ed.SetAssemblyResolve()
            Dim o As Object = Nothing
            Dim Bytearray() As Byte = Convert.FromBase64String(serializationString)
            Using ms As New IO.MemoryStream(Bytearray)
                Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter With {.AssemblyFormat = System.Runtime.Serialization.Formatters.FormatterAssemblyStyle.Simple, .Binder = New myPDMStandard2013.Talsaro.ePDMCore.Library.Version1ToVersion2DeserializationBinder}
                o = binaryFormatter.Deserialize(ms)
            End Using
            Return o
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Erreur dans: 'DeSerialize'", False, Nothing)
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            If Not AutoMode Then System.Windows.Forms.MessageBox.Show(Me, ex.Message, "DataRecovery", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        Finally
            If ed IsNot Nothing Then
                ed.Dispose()
                ed = Nothing
            End If
        End Try
    End Function

#Region " GetArgument "

    Public Function GetArgument(ByVal Argument As Args) As String
        Dim sArguments As String() = Environment.GetCommandLineArgs()

        Try
            If sArguments.Length = 1 Then Return ""

            For Each sArg As String In sArguments
                If sArg.Contains(":=") Then
                    sArg = sArg.Replace(":=", "¤")
                    Dim sSplit() As String = sArg.Split("¤")
                    Dim sKey As String = sSplit(0)
                    Dim sValue As String = sSplit(1)
                    If sKey.ToLower = Argument.ToString.ToLower Then Return sValue
                End If
            Next

        Catch ex As Exception

        End Try

        Return ""
    End Function

#End Region

End Class
End Namespace
