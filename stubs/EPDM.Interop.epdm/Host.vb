' Stand-in for the PDM host's side of the add-in interface: the command manager an add-in
' registers its menu commands and hooks with (IEdmCmdMgr5), the task list (IEdmTaskMgr) and the
' task instances (IEdmTaskInstance) that the host hands to an add-in's OnCmd. Tasks, their
' settings and their runs are kept in the vault's data file.
Namespace EPDM.Interop.epdm

    ''' <summary>A menu command an add-in registered.</summary>
    Partial Public Class EdmRegisteredCmd
        Public Property CmdID As Integer
        Public Property MenuString As String
        Public Property Flags As Integer
        Public Property StatusBarHelp As String
        Public Property ToolTip As String
    End Class

    ''' <summary>Collects the commands and hooks an add-in registers in GetAddInInfo.</summary>
    Partial Public Class EdmCmdMgr
        Implements IEdmCmdMgr5

        Public ReadOnly Property Commands As New List(Of EdmRegisteredCmd)
        Public ReadOnly Property Hooks As New List(Of EdmCmdType)

        ''' <summary>
        ''' AddCmd ignores lButtonIndex and lToolbarImageID in this stub, unlike the PDM host, which
        ''' uses them to give the command a toolbar button.
        ''' </summary>
        Public Sub AddCmd(lCmdID As Integer, bsMenuString As String, Optional lEdmMenuFlags As Integer = 0, Optional bsStatusBarHelp As String = "", Optional bsToolbarToolTip As String = "", Optional lButtonIndex As Integer = -1, Optional lToolbarImageID As Integer = 0) Implements IEdmCmdMgr5.AddCmd
            Commands.Add(New EdmRegisteredCmd With {.CmdID = lCmdID, .MenuString = bsMenuString, .Flags = lEdmMenuFlags, .StatusBarHelp = bsStatusBarHelp, .ToolTip = bsToolbarToolTip})
        End Sub

        Public Sub AddHook(eCmdType As EdmCmdType, Optional poReserved As Object = Nothing) Implements IEdmCmdMgr5.AddHook
            If Not Hooks.Contains(eCmdType) Then Hooks.Add(eCmdType)
        End Sub
    End Class

    Partial Friend Class EdmTaskMgr
        Implements IEdmTaskMgr

        Private ReadOnly _vault As EdmVault5

        Public Sub New(vault As EdmVault5)
            _vault = vault
        End Sub

        Public Function GetTasks() As EdmTaskInfo() Implements IEdmTaskMgr.GetTasks
            _vault.CheckLoggedIn()
            Return _vault.Store.Section("tasks").Elements("task").Select(Function(t) New EdmTaskInfo With {.mlTaskID = CInt(t.Attribute("id")), .mbsTaskName = CStr(t.Attribute("name"))}).ToArray()
        End Function

        ''' <summary>Queues a run of the task on the selection; the host runs queued tasks.</summary>
        Public Sub RunTask(ByRef poTask As EdmTaskInfo, ByRef ppoSelection() As EdmSelItem2, lParentWnd As Integer) Implements IEdmTaskMgr.RunTask
            _vault.CheckLoggedIn()
            Dim taskId As Integer = poTask.mlTaskID
            Dim run As New XElement("run", New XAttribute("id", _vault.Store.NextId()), New XAttribute("task", taskId), New XAttribute("status", CInt(EdmTaskStatus.EdmTaskStat_Unknown)),
                                    New XAttribute("user", _vault.UserId))
            If ppoSelection IsNot Nothing Then
                For Each s As EdmSelItem2 In ppoSelection
                    run.Add(New XElement("item", New XAttribute("type", CInt(s.meType)), New XAttribute("id", s.mlID), New XAttribute("parent", s.mlParentID), New XAttribute("version", s.mlVersion)))
                Next
            End If
            Dim task As XElement = _vault.Store.ElById("tasks", "task", taskId)
            If task Is Nothing Then Throw EdmVault5.NotFound("task", taskId)
            task.Add(run)
            _vault.Store.Save()
        End Sub
    End Class

    ''' <summary>A task (its settings) or one run of it, as the host hands it to the add-in in OnCmd.</summary>
    Partial Public Class EdmTaskInstance
        Implements IEdmTaskInstance

        Private ReadOnly _vault As EdmVault5
        Private ReadOnly _taskId As Integer
        Private ReadOnly _runId As Integer

        ''' <summary>The task of this name in the vault (created when missing) and a new run of it; without a run, the task's settings.</summary>
        Public Sub New(vault As IEdmVault5, taskName As String, Optional newRun As Boolean = True)
            _vault = CType(vault, EdmVault5)
            _vault.CheckLoggedIn()
            Dim st As VaultStore = _vault.Store
            Dim task As XElement = st.Section("tasks").Elements("task").FirstOrDefault(Function(t) String.Equals(CStr(t.Attribute("name")), taskName, StringComparison.OrdinalIgnoreCase))
            If task Is Nothing Then
                task = New XElement("task", New XAttribute("id", st.NextId()), New XAttribute("name", taskName), New XAttribute("flags", 0))
                st.Section("tasks").Add(task)
            End If
            _taskId = CInt(task.Attribute("id"))
            If newRun Then
                _runId = st.NextId()
                task.Add(New XElement("run", New XAttribute("id", _runId), New XAttribute("status", CInt(EdmTaskStatus.EdmTaskStat_Running)), New XAttribute("user", _vault.UserId)))
            End If
            st.Save()
        End Sub

        ''' <summary>The task and its run, found again in the data each time (another process may have saved it).</summary>
        Private ReadOnly Property TaskEl As XElement
            Get
                _vault.Store.ReloadIfChanged()
                Return _vault.Store.Section("tasks").Elements("task").First(Function(t) CInt(t.Attribute("id")) = _taskId)
            End Get
        End Property

        Private ReadOnly Property RunEl As XElement
            Get
                If _runId = 0 Then Return Nothing
                Return TaskEl.Elements("run").FirstOrDefault(Function(r) CInt(r.Attribute("id")) = _runId)
            End Get
        End Property

        Public Property TaskName As String Implements IEdmTaskProperties.TaskName
            Get
                Return CStr(TaskEl.Attribute("name"))
            End Get
            Set(value As String)
                TaskEl.SetAttributeValue("name", value)
                _vault.Store.Save()
            End Set
        End Property

        Public Property TaskFlags As Integer Implements IEdmTaskProperties.TaskFlags
            Get
                Return CInt(TaskEl.Attribute("flags"))
            End Get
            Set(value As Integer)
                TaskEl.SetAttributeValue("flags", value)
                _vault.Store.Save()
            End Set
        End Property

        ''' <summary>A value of this run, else the task's setting of that name.</summary>
        Public Function GetValEx(bsValName As String) As Object Implements IEdmTaskProperties.GetValEx
            Dim v As XElement = If(RunEl Is Nothing, Nothing, RunEl.Elements("val").FirstOrDefault(Function(x) CStr(x.Attribute("name")) = bsValName))
            If v Is Nothing Then v = TaskEl.Elements("val").FirstOrDefault(Function(x) CStr(x.Attribute("name")) = bsValName)
            Return If(v Is Nothing, Nothing, CObj(v.Value))
        End Function

        ''' <summary>A value of this run, or a setting of the task when there is no run.</summary>
        Public Sub SetValEx(bsValName As String, oValue As Object) Implements IEdmTaskProperties.SetValEx
            Dim holder As XElement = If(RunEl, TaskEl)
            Dim v As XElement = holder.Elements("val").FirstOrDefault(Function(x) CStr(x.Attribute("name")) = bsValName)
            If v Is Nothing Then
                v = New XElement("val", New XAttribute("name", bsValName))
                holder.Add(v)
            End If
            v.Value = If(oValue Is Nothing, "", CStr(oValue))
            _vault.Store.Save()
        End Sub

        Public Sub SetMenuCmds(ByRef ppoCmds() As EdmTaskMenuCmd) Implements IEdmTaskProperties.SetMenuCmds
            TaskEl.Elements("menu").Remove()
            If ppoCmds IsNot Nothing Then
                For Each c As EdmTaskMenuCmd In ppoCmds
                    TaskEl.Add(New XElement("menu", New XAttribute("id", c.mlCmdID), New XAttribute("text", If(c.mbsMenuString, "")), New XAttribute("flags", c.mlEdmMenuFlags)))
                Next
            End If
            _vault.Store.Save()
        End Sub

        ''' <summary>
        ''' Only the number of pages is kept in this stub, whereas the PDM host shows each given
        ''' page in the task's setup dialog.
        ''' </summary>
        Public Sub SetSetupPages(ByRef ppoPages() As EdmTaskSetupPage) Implements IEdmTaskProperties.SetSetupPages
            TaskEl.SetAttributeValue("pages", If(ppoPages Is Nothing, 0, ppoPages.Length))
            _vault.Store.Save()
        End Sub

        Public Function GetStatus() As EdmTaskStatus Implements IEdmTaskInstance.GetStatus
            If RunEl Is Nothing Then Return EdmTaskStatus.EdmTaskStat_Unknown
            Return CType(CInt(RunEl.Attribute("status")), EdmTaskStatus)
        End Function

        ''' <summary>
        ''' oNotificationAttachments and bsExtraNotificationMsg are ignored in this stub, unlike the
        ''' PDM host, which adds them to the notification it sends about the task's result.
        ''' </summary>
        Public Sub SetStatus(eStatus As EdmTaskStatus, Optional hRes As Integer = 0, Optional bsCustomMsg As String = "", Optional oNotificationAttachments As Object = Nothing, Optional bsExtraNotificationMsg As String = "") Implements IEdmTaskInstance.SetStatus
            If RunEl Is Nothing Then Throw New COMException("The task '" & TaskName & "' is not running.", &H80040000 Or 18)
            RunEl.SetAttributeValue("status", CInt(eStatus))
            RunEl.SetAttributeValue("result", hRes)
            RunEl.SetAttributeValue("message", If(bsCustomMsg, ""))
            _vault.Store.Save()
        End Sub

        Public Sub SetProgressRange(lMax As Integer, lPos As Integer, bsDocStr As String) Implements IEdmTaskInstance.SetProgressRange
            If RunEl Is Nothing Then Throw New COMException("The task '" & TaskName & "' is not running.", &H80040000 Or 18)
            RunEl.SetAttributeValue("progressMax", lMax)
            SetProgressPos(lPos, bsDocStr)
        End Sub

        Public Sub SetProgressPos(lPos As Integer, bsDocStr As String) Implements IEdmTaskInstance.SetProgressPos
            If RunEl Is Nothing Then Throw New COMException("The task '" & TaskName & "' is not running.", &H80040000 Or 18)
            RunEl.SetAttributeValue("progress", lPos)
            RunEl.SetAttributeValue("progressText", If(bsDocStr, ""))
            _vault.Store.Save()
        End Sub
    End Class

End Namespace
