' Lets the user pick one vault task from a list and round-trips that choice through a
' configuration string. LoadData must run first: it stores the shared standard object, parses the
' saved setting, fills the list from the task manager and preselects the saved task by ID.
' StoreData then writes the selected task back and serializes it.
Imports EPDM.Interop.epdm

Public Class ucStartTask

    Private myPDMStandard As myPDMStandard2013.Standard
    Private _vault As IEdmVault10
    Private rtcmTaskConfigMng As StartTask.StartTaskConfigurationManagement(Of StartTask.StartTaskConfigData)

    Public Property vault() As IEdmVault10
        Get
            Return _vault
        End Get
        Set(ByVal Value As IEdmVault10)
            _vault = Value
        End Set
    End Property

    Public Function LoadData(ByVal setting As String, _myPDMStandard As myPDMStandard2013.Standard) As Object
        myPDMStandard = _myPDMStandard

        rtcmTaskConfigMng = New StartTask.StartTaskConfigurationManagement(Of StartTask.StartTaskConfigData)
        rtcmTaskConfigMng.LoadConfigurationFromConfigString(setting)

        myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

        ' Obtain pointer to the task administration utility in PDM.
        Dim taskAdmin As IEdmTaskMgr
        ' vault must be assigned before LoadData runs, because it is read here.
        taskAdmin = CType(vault.CreateUtility(EdmUtility.EdmUtil_TaskMgr), IEdmTaskMgr)

        ' Get array of tasks.
        Dim tasks As Array
        tasks = taskAdmin.GetTasks

        Dim iSelectedIndex As Integer = 0

        ' Make local copy of each task info from array.
        For Each tempLoopVar_task As Object In tasks
            Dim task As EdmTaskInfo
            task = CType(tempLoopVar_task, EdmTaskInfo)

            Me.swfListTask.Items.Add(New ucStartTask.CustomComboType With {.TaskInfo = task})

            ' If several tasks share the saved ID, the last one wins; if none match, the index
            ' stays 0 and the first task is selected.
            If task.mlTaskID = rtcmTaskConfigMng.Configuration.IdTask Then
                iSelectedIndex = swfListTask.Items.Count - 1
            End If

        Next tempLoopVar_task

        ' Setting SelectedIndex to 0 on an empty list would throw, which is why this check comes
        ' first.
        If Me.swfListTask.Items.Count > 0 Then
            Me.swfListTask.SelectedIndex = iSelectedIndex
        End If

    End Function

    Public Function StoreData() As String
        StoreData = ""

        Try

            ' With nothing selected, SelectedItem is Nothing and reading TaskInfo throws. Control
            ' then goes to the Catch, and the function returns the empty string.
            rtcmTaskConfigMng.Configuration.IdTask = CType(swfListTask.SelectedItem, CustomComboType).TaskInfo.mlTaskID
            rtcmTaskConfigMng.Configuration.NameTask = CType(swfListTask.SelectedItem, CustomComboType).TaskInfo.mbsTaskName

            rtcmTaskConfigMng.SaveConfigurationToConfigString(StoreData)

        Catch ex As Exception
            System.Windows.MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("TaskProperties.msg055-1", "", "", "", "", "", ""),
                            "TaskActions",
                            System.Windows.MessageBoxButton.OK,
                            System.Windows.MessageBoxImage.Exclamation)

            Exit Function

        End Try

    End Function

    Public Class CustomComboType
        Public TaskInfo As EdmTaskInfo
        Public Overrides Function ToString() As String
            Return TaskInfo.mbsTaskName
        End Function
    End Class
End Class
