' A user control that edits a task's options, kept as XML text in MCTOptions, by passing them
' through a temporary file. LoadData fills the version and user lists, writes MCTOptions to a
' randomly named temp file, and reads the saved version back from it. The settings button runs
' IntegrationOptionAsync, which disables the parent form while a background task launches the
' product executable in setting mode and merges its options into that temp file. StoreData writes
' the form fields into the temp file and reloads all of it into MCTOptions. LoadData must run
' first, because it sets the temp path and the Standard instance that the other methods use.
#Region "Imports"
Imports myPDMStandard2013
Imports EPDM.Interop.epdm

#End Region ' Imports

Friend Class ucsolteMex
#Region "Declaration des variables"
    ''' <summary>
    ''' Serialized option text: LoadData writes it to the temp file only when it is non-empty, and
    ''' StoreData replaces it only when it succeeds.
    ''' </summary>
    Public Property MCTOptions As String
#End Region 'Variables

#Region "Data Option"
    Public Function LoadData(Product As String, sVersion As List(Of String), vaultName As String, _myPDMStandard As myPDMStandard2013.Standard)
        svaultName = vaultName
        myPDMStandard = _myPDMStandard
        _Product = Product
        ' A lone ">2020" entry hides the first layout row, shrinks the panel to 63 and sets
        ' vsup2020, so later the version comes from the registry and is saved literally as
        ' ">2020".
        If sVersion.Count = 1 AndAlso sVersion(0) = ">2020" Then
            TableLayoutPanel1.RowStyles(0).Height = 0
            TableLayoutPanel1.Height = 63
            swfcbVersion.Items.AddRange(sVersion.ToArray)
            ' Selects the last entry; with three versions offered, index 2 is selected.
            swfcbVersion.SelectedIndex = sVersion.Count - 1
            vsup2020 = True
        Else
            swfcbVersion.Items.AddRange(sVersion.ToArray)
            swfcbVersion.SelectedIndex = sVersion.Count - 1
        End If
        ' The user list holds one translated entry at index 0, and StoreData saves that index
        ' rather than its text.
        swfcbUser.Items.Add(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg058", "", "", "", "", "", ""))
        swfcbUser.SelectedIndex = 0

        ' Each load gets a fresh temp path. The file is created only when MCTOptions has text, so
        ' empty options leave no file and StoreData then fails with msg056.
        StPathTask = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
        If String.IsNullOrEmpty(MCTOptions) = False Then
            Dim SW As New IO.StreamWriter(StPathTask, True, System.Text.Encoding.UTF8)
            SW.Write(MCTOptions)
            SW.Flush()
            SW.Close()
            If Not vsup2020 Then
                ' Reads the Version node, using the current combo text as the default, and applies
                ' it only if it is one of the offered versions.
                Dim sV As String = myPDMStandard.mcTaskPlanner.GetXMLFile(StPathTask, "TaskPlanner", "Version", swfcbVersion.Text)
                If sVersion.Contains(sV) Then
                    swfcbVersion.Text = sV
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns False and leaves MCTOptions unchanged if a settings run is still active after the
    ''' wait or if the temp file does not exist.
    ''' </summary>
    Public Function StoreData() As Boolean
        If blIntegrationStart Then
            ' Gives a running settings task four units of wait to finish before the flag is
            ' checked again and the product-named error is shown.
            myPDMStandard.mcStandard.Wait(4)
            If blIntegrationStart Then
                System.Windows.MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg057", _Product, "", "", "", "", ""), "TaskActions", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error)
                Return False
            End If
        End If
        Dim Vault As IEdmVault10
        Vault = New EdmVault5

        If IO.File.Exists(StPathTask) = False Then
            System.Windows.MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg056", "", "", "", "", "", ""), "TaskActions", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error)
            Return False
        End If

        ' The user is stored as the selected index, not the displayed text.
        myPDMStandard.mcTaskPlanner.SaveXMLFile(StPathTask, "TaskPlanner", "User", swfcbUser.SelectedIndex)
        If vsup2020 Then
            myPDMStandard.mcTaskPlanner.SaveXMLFile(StPathTask, "TaskPlanner", "Version", ">2020")
        Else
            myPDMStandard.mcTaskPlanner.SaveXMLFile(StPathTask, "TaskPlanner", "Version", swfcbVersion.Text)
        End If
        ' The id and password box texts are written as the stIDEpdm and stPasswordEpdm nodes of
        ' the task file.
        myPDMStandard.mcTaskPlanner.SaveXMLFile(StPathTask, "TaskPlanner", "stIDEpdm", swftxtId.Text)
        myPDMStandard.mcTaskPlanner.SaveXMLFile(StPathTask, "TaskPlanner", "stPasswordEpdm", swftxtPW.Text)

        ' Reading the whole file back makes MCTOptions include every node, including those merged
        ' in by SetIntegrationOptions.
        Dim SR As New IO.StreamReader(StPathTask)
        MCTOptions = SR.ReadToEnd()
        SR.Close()

        Return True
    End Function

    ''' <summary>
    ''' Returns an already started Task(Of Boolean). The combo text is read here, on the UI thread,
    ''' so the worker lambda does not touch controls.
    ''' </summary>
    Private Function SetIntegrationOptions() As System.Threading.Tasks.Task(Of Boolean)
        Dim sVersionUI As String = swfcbVersion.Text
        Dim t As New System.Threading.Tasks.Task(Of Boolean)(Function() As Boolean
                                                                 Try

                                                                     Dim sVersion As String = sVersionUI
                                                                     Dim stExe As String
                                                                     ' For ">2020", both the version and the exe folder
                                                                     ' come from the unversioned registry key. Otherwise
                                                                     ' the key name embeds the version, for example
                                                                     ' "2019" gives "SOFTWARE\Sysaza\solteMex 2019\App
                                                                     ' Paths".
                                                                     If sVersion = ">2020" Or vsup2020 Then
                                                                         sVersion = myPDMStandard.mcRegister.GetValue(clRegister.e_RootRegistry.HKEY_LOCAL_MACHINE, ("SOFTWARE\Sysaza\solteMex"), "Version")
                                                                         stExe = myPDMStandard.mcRegister.GetValue(clRegister.e_RootRegistry.HKEY_LOCAL_MACHINE, ("SOFTWARE\Sysaza\solteMex\App Paths"), "")
                                                                     Else
                                                                         stExe = myPDMStandard.mcRegister.GetValue(clRegister.e_RootRegistry.HKEY_LOCAL_MACHINE, ("SOFTWARE\Sysaza\solteMex " & sVersion & "\App Paths"), "")
                                                                     End If
                                                                     ' The settings file lies in the user data folder for
                                                                     ' this version and product, with "myPDMtools" in the
                                                                     ' path replaced by "solteMex".
                                                                     Dim DSettings As String = IO.Path.Combine(myPDMStandard.mcIO.GetUserDataFolderPath2(sVersion, _Product, Nothing), "DataSettings.xml").Replace("myPDMtools", "solteMex")
                                                                     ' With product "Integration", this resolves to the
                                                                     ' exe folder plus "Integration\Integration.exe".
                                                                     Dim stIE As String = IO.Path.Combine(stExe, _Product & "\" & _Product & ".exe")
                                                                     ' The tool options are copied here and restored by
                                                                     ' RestaureOptionsTools after the tool exits,
                                                                     ' bracketing the run.
                                                                     myPDMStandard.mcTaskPlanner.CopyOptionsTools(_Product, sVersion)

                                                                     'Ecrit dans les options de TM , la configuration de la tache 
                                                                     myPDMStandard.mcTaskPlanner.CopyOptionSettingTaskInTools(_Product, StPathTask, sVersion)

                                                                     ' A fixed temp name is used, and any earlier copy is
                                                                     ' removed first; a failed delete is ignored.
                                                                     Dim stIEPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "TaskPlanner.xml")    'permet de cree le fichier temp car il peut avoir un pb si un meme fichier est deja ouvert :
                                                                     If IO.File.Exists(stIEPath) Then
                                                                         Try
                                                                             IO.File.Delete(stIEPath)
                                                                         Catch ex As Exception

                                                                         End Try
                                                                     End If
                                                                     myPDMStandard.mcTaskPlanner.CopyXmlParameterTaskInFile(StPathTask, stIEPath)
                                                                     ' If the task file is missing, it is seeded with the
                                                                     ' ProductName and Product nodes.
                                                                     If IO.File.Exists(StPathTask) = False Then
                                                                         myPDMStandard.mcTaskPlanner.SaveXMLFile(StPathTask, "TaskPlanner", "ProductName", _Product) 'Integration
                                                                         myPDMStandard.mcTaskPlanner.SaveXMLFile(StPathTask, "TaskPlanner", "Product", _Product) 'Integration
                                                                     End If
                                                                     ' Saves the UI version text, not sVersion, so in the
                                                                     ' ">2020" case the registry version never reaches
                                                                     ' the task file.
                                                                     myPDMStandard.mcTaskPlanner.SaveXMLFile(StPathTask, "TaskPlanner", "Version", sVersionUI)

                                                                     Try
                                                                         Using TaskIE As New Process
                                                                             With TaskIE.StartInfo
                                                                                 .LoadUserProfile = True
                                                                                 .UseShellExecute = True
                                                                                 .CreateNoWindow = True
                                                                                 .FileName = stIE
                                                                             End With
                                                                             ' The arguments put the tool in setting mode and
                                                                             ' point it at the copied parameter file. WaitForExit
                                                                             ' blocks this worker thread until the tool closes,
                                                                             ' and launch errors are swallowed so the merge steps
                                                                             ' still run.
                                                                             TaskIE.StartInfo.Arguments = "settingmode:=True PathToolFile:=" & stIEPath & ""
                                                                             TaskIE.Start()
                                                                             TaskIE.WaitForExit()
                                                                         End Using
                                                                     Catch ex As Exception

                                                                     End Try

                                                                     ' Ajouter les options d'intégration de l'utilisateur dans la tâche
                                                                     myPDMStandard.mcTaskPlanner.CopyOptionSettingToolsInTask(_Product, StPathTask, DSettings)

                                                                     myPDMStandard.mcTaskPlanner.RestaureOptionsTools(_Product, sVersion)

                                                                     ' If the tool left the parameter file in place, its
                                                                     ' parameters are copied back into the task file and
                                                                     ' the file is then deleted.
                                                                     If IO.File.Exists(stIEPath) Then
                                                                         'restaure les options de solteMex precedement sauvegardé
                                                                         myPDMStandard.mcTaskPlanner.CopyXmlParameterInTask(stIEPath, StPathTask)

                                                                         Try
                                                                             IO.File.Delete(stIEPath)
                                                                         Catch ex As Exception
                                                                         End Try

                                                                     End If

                                                                     ' Waits three units before reporting success. Any
                                                                     ' exception in the steps above makes the task return
                                                                     ' False instead.
                                                                     myPDMStandard.mcStandard.Wait(3)
                                                                     Return True
                                                                 Catch ex As Exception
                                                                     Return False
                                                                 End Try
                                                             End Function)
        ' The task is created cold, so without Start an await on it would never complete.
        t.Start()
        Return t
    End Function
#End Region 'Data Option

#Region "Form Event"
    Private Sub upOptionMct_Paint(sender As Object, e As PaintEventArgs) Handles upOptionMct.Paint

    End Sub

    Private Sub ucActIntegration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Button1_ClickAsync(sender As Object, e As EventArgs) Handles swfbSetOptions.Click
        ' The returned task is not awaited, so its result is discarded and this handler returns at
        ' the first await.
        IntegrationOptionAsync()
    End Sub

    Private Sub ucsolteMex_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        ' A zero-height first row marks the ">2020" case. The height is toggled to 30 and back to
        ' 0, Panel1 is hidden, and the single version entry is selected.
        If TableLayoutPanel1.RowStyles(0).Height = 0 Then
            TableLayoutPanel1.RowStyles(0).Height = 30
            TableLayoutPanel1.RowStyles(0).Height = 0
            Panel1.Visible = False
            swfcbVersion.SelectedIndex = 0
        End If
    End Sub

    Private Sub TableLayoutPanel1_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel1.Paint

    End Sub

#End Region ' Form Event

#Region "Function for set options"

    ''' <summary>
    ''' Set by LoadData and used for translation, XML, registry and wait helpers.
    ''' </summary>
    Dim myPDMStandard As myPDMStandard2013.Standard
    Private _Product As String = "Integration"
    ''' <summary>
    ''' Temp task file path, set by LoadData and shared by StoreData and the background settings
    ''' task.
    ''' </summary>
    Dim StPathTask As String
    ''' <summary>
    ''' True while the settings task is running; StoreData checks it so that saving does not overlap
    ''' a run.
    ''' </summary>
    Dim blIntegrationStart As Boolean
    Dim svaultName As String
    ''' <summary>
    ''' Set only when the version list is exactly "&gt;2020".
    ''' </summary>
    Dim vsup2020 As Boolean


    ''' <summary>
    ''' Disables the parent form and raises the flag for the duration of the await. The continuation
    ''' resumes on the UI thread, so the form is re-enabled there.
    ''' </summary>
    Async Function IntegrationOptionAsync() As Task(Of Boolean)
        ParentForm.Enabled = False
        blIntegrationStart = True
        Dim blSetOptions As Boolean = Await SetIntegrationOptions()
        blIntegrationStart = False
        ParentForm.Enabled = True
        Return blSetOptions
    End Function
#End Region 'Function for set options

End Class
