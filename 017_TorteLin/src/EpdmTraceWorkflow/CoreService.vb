' Reads workflow chart data from SQL Server for the file's current state and works out how large a
' canvas must be to hold the chart. GetStateId gives a state ID. GetWorkflowByStateID maps that ID
' to a workflow name. GetWidthHeightWorkFlowNameAndConnectionString then widens the caller's width
' and height to the furthest extent of states, transition boxes and arrow nodes. Every query goes
' through ExecuteSQL, which opens a fresh connection per call and hands back the first result
' table. One shared instance is reached through Instance.
Namespace EpdmTraceWorkflow
Class CoreService

#Region "VARIABLE DECLARATION"
    Private Shared _Instance As CoreService
#End Region

#Region "PROPERTY DECLARATION"
    Public Shared ReadOnly Property Instance() As CoreService
        Get
            ' The instance is built on the first read of Instance and the same object is returned
            ' afterwards.
            _Instance = If(_Instance, New CoreService())
            Return _Instance
        End Get
    End Property
#End Region

#Region "FUNCTION DECLARATION"
    Private Sub New()

    End Sub

    Public Function GetStateId(edmFile As EPDM.Interop.epdm.IEdmFile5) As Integer
        ' A state ID of zero or less, or a blank state name, is treated as the document having no
        ' workflow, so the caller gets a coded exception rather than a bad ID.
        If edmFile.CurrentState.ID <= 0 OrElse String.IsNullOrEmpty(edmFile.CurrentState.Name) Then

            Throw New CustomException(ErrorCode.NO_WORKFLOW_ASSOCIATED_WITH_THIS_DOCUMENT)

        End If

        Return edmFile.CurrentState.ID
    End Function

    ''' <summary>
    ''' Width and height only ever grow, so the values passed in act as a minimum canvas. With width
    ''' 800 passed in, state edges reaching 950 and transition edges reaching 900, width ends at
    ''' 950.
    ''' </summary>
    Public Sub GetWidthHeightWorkFlowNameAndConnectionString(ByRef width As Integer, ByRef height As Integer, ByRef workFlowName As String, ByRef connectionString As String, vaultName As String, serverName As String, dbUser As String, dbPassword As String, stateId As Integer)

        ' The workflow name is resolved first because the three extent queries below filter by
        ' name. If no state matches, Rows(0) raises an exception before anything is measured.
        workFlowName = GetWorkflowByStateID(stateId, connectionString)

        Dim dtWfSMaxXMaxY As DataTable

        dtWfSMaxXMaxY = GetWorkflowStateMaxXMaxY(workFlowName, connectionString)

        ' MAX over zero matching rows still yields one row holding NULLs, so this check skips a
        ' workflow with no enabled states. And evaluates both tests, which is harmless here.
        If Not IsDBNull(dtWfSMaxXMaxY.Rows(0)(0)) And Not IsDBNull(dtWfSMaxXMaxY.Rows(0)(1)) Then
            If CInt(dtWfSMaxXMaxY.Rows(0)(0)) > width Then
                width = CInt(dtWfSMaxXMaxY.Rows(0)(0))
            End If
            If CInt(dtWfSMaxXMaxY.Rows(0)(1)) > height Then
                height = CInt(dtWfSMaxXMaxY.Rows(0)(1))
            End If
        End If

        Dim dtWfTMaxXMaxY As DataTable

        ' Transition boxes are centred on their arrow node, so their extent is node position plus
        ' half the box size.
        dtWfTMaxXMaxY = GetWorkflowTransitionMaxXMaxY(workFlowName, connectionString)

        If Not IsDBNull(dtWfTMaxXMaxY.Rows(0)(0)) And Not IsDBNull(dtWfTMaxXMaxY.Rows(0)(1)) Then
            If CInt(dtWfTMaxXMaxY.Rows(0)(0)) > width Then
                width = CInt(dtWfTMaxXMaxY.Rows(0)(0))
            End If
            If CInt(dtWfTMaxXMaxY.Rows(0)(1)) > height Then
                height = CInt(dtWfTMaxXMaxY.Rows(0)(1))
            End If
        End If

        Dim dtWfTANMaxXMaxY As DataTable

        ' Arrow nodes are measured across every node of every transition, so a bend lying outside
        ' all boxes still widens the canvas.
        dtWfTANMaxXMaxY = GetWorkflowTransitionArrowNodeMaxXMaxY(workFlowName, connectionString)

        If Not IsDBNull(dtWfTANMaxXMaxY.Rows(0)(0)) And Not IsDBNull(dtWfTANMaxXMaxY.Rows(0)(1)) Then
            If CInt(dtWfTANMaxXMaxY.Rows(0)(0)) > width Then
                width = CInt(dtWfTANMaxXMaxY.Rows(0)(0))
            End If
            If CInt(dtWfTANMaxXMaxY.Rows(0)(1)) > height Then
                height = CInt(dtWfTANMaxXMaxY.Rows(0)(1))
            End If
        End If
    End Sub

    Public Function GetWorkflowStateChartInfo(wfName As String, connectionString As String) As DataTable
        ' Only enabled states are returned. Callers read columns by position: 1 is the state ID, 2
        ' is the name, and 3 to 6 are the box X, Y, width and height.
        Return ExecuteSQL(connectionString, "SELECT Workflows.Name AS [Workflow Name], Status.StatusID AS [State ID], Status.Name AS [State Name], Status.BoxXPos, Status.BoxYPos, Status.BoxWidth, Status.BoxHeight FROM  Workflows INNER JOIN Status ON Workflows.WorkflowID = Status.WorkflowID WHERE (Workflows.Name = @wfName)  AND Status.Enabled = 1", New SqlClient.SqlParameter("@wfName", If(wfName, String.Empty)))
    End Function

    Public Function GetWorkflowTransitionChartInfo(wfName As String, connectionString As String) As DataTable
        ' The join keeps only the node whose index equals the transition's ArrowNodeIndex, and the
        ' filter also requires index 4. A transition whose ArrowNodeIndex is not 4 is therefore
        ' left out. Columns 3 and 4 are the box centre, not its corner.
        Return ExecuteSQL(connectionString, "SELECT Workflows.Name AS [Workflow Name], Transitions.TransitionID AS [Transition ID], Transitions.Name AS [Transition Name], TransitionArrowNode.XPos, TransitionArrowNode.YPos, Transitions.BoxWidth, Transitions.BoxHeight FROM  Workflows INNER JOIN Transitions ON Workflows.WorkflowID = Transitions.WorkflowID INNER JOIN TransitionArrowNode ON Transitions.TransitionID = TransitionArrowNode.TransitionID AND Transitions.ArrowNodeIndex = TransitionArrowNode.NodeIndex  WHERE (Workflows.Name = @wfName) AND (TransitionArrowNode.NodeIndex = 4)", New SqlClient.SqlParameter("@wfName", If(wfName, String.Empty)))
    End Function

    Public Function GetDBNameByVaultName(vaultName As String, serverName As String, dbUser As String, dbPassword As String) As String
        ' The vault's database name is looked up in the FileVaults table of the fixed
        ' ConisioMasterDb catalog. An unknown vault fails on Rows(0), and a NULL name fails in
        ' CStr.
        Return CStr(ExecuteSQL(GetConnectionString(serverName, "ConisioMasterDb", dbUser, dbPassword), "SELECT DatabaseName FROM dbo.FileVaults WHERE VaultName=@vaultName", New SqlClient.SqlParameter("@vaultName", If(vaultName, String.Empty))).Rows(0)(0))
    End Function

    Public Function GetWorkflowByStateID(stateID As Integer, connectionString As String) As String
        Return CStr(ExecuteSQL(connectionString, "SELECT Workflows.Name AS [Workflow Name] FROM  Workflows INNER JOIN Status ON Workflows.WorkflowID = Status.WorkflowID WHERE(Status.StatusID = " & stateID & ")").Rows(0)(0))
    End Function

    Public Function GetWorkflowStateMaxXMaxY(wfName As String, connectionString As String) As DataTable
        Return ExecuteSQL(connectionString, "SELECT MAX(Status.BoxXPos+Status.BoxWidth) AS [MAX X_Pos], MAX(Status.BoxYPos+Status.BoxHeight) AS [MAX Y_Pos] FROM  Workflows INNER JOIN Status ON Workflows.WorkflowID = Status.WorkflowID WHERE (Workflows.Name = @wfName) AND Status.Enabled = 1", New SqlClient.SqlParameter("@wfName", If(wfName, String.Empty)))
    End Function

    Public Function GetWorkflowTransitionMaxXMaxY(wfName As String, connectionString As String) As DataTable
        ' For example, a node at XPos 400 with BoxWidth 120 gives a right edge of 460.
        Return ExecuteSQL(connectionString, "SELECT MAX(TransitionArrowNode.XPos+Transitions.BoxWidth/2) AS [MAX X_Pos], MAX(TransitionArrowNode.YPos+Transitions.BoxHeight/2) AS [MAX Y_Pos] FROM  Workflows INNER JOIN Transitions ON Workflows.WorkflowID = Transitions.WorkflowID INNER JOIN TransitionArrowNode ON Transitions.TransitionID = TransitionArrowNode.TransitionID AND Transitions.ArrowNodeIndex = TransitionArrowNode.NodeIndex WHERE (Workflows.Name = @wfName) AND (TransitionArrowNode.NodeIndex = 4)", New SqlClient.SqlParameter("@wfName", If(wfName, String.Empty)))
    End Function

    Public Function GetWorkflowTransitionArrowNodeMaxXMaxY(wfName As String, connectionString As String) As DataTable
        Return ExecuteSQL(connectionString, "SELECT MAX(TransitionArrowNode.XPos) AS [Max XPos], MAX(TransitionArrowNode.YPos) AS [Max Ypos] FROM  TransitionArrowNode INNER JOIN Transitions ON TransitionArrowNode.TransitionID = Transitions.TransitionID INNER JOIN Workflows ON Transitions.WorkflowID = Workflows.WorkflowID WHERE (Workflows.Name = @wfName)", New SqlClient.SqlParameter("@wfName", If(wfName, String.Empty)))
    End Function

    Public Function GetWorkflowTransitionArrowNodeChartInfo(wfName As String, transitionId As Integer, connectionString As String) As DataTable
        ' Rows are ordered by NodeIndex so that the sequence traces the transition's polyline from
        ' start to end.
        Return ExecuteSQL(connectionString, "SELECT Workflows.Name AS [Workflow Name], Transitions.TransitionID AS [Transition ID], Transitions.Name AS [Transition Name], TransitionArrowNode.NodeIndex, TransitionArrowNode.XPos, TransitionArrowNode.YPos FROM  TransitionArrowNode INNER JOIN Transitions ON TransitionArrowNode.TransitionID = Transitions.TransitionID INNER JOIN Workflows ON Transitions.WorkflowID = Workflows.WorkflowID WHERE (Workflows.Name = @wfName) AND (Transitions.TransitionID = " & transitionId & ") ORDER BY [Transition Name], TransitionArrowNode.NodeIndex", New SqlClient.SqlParameter("@wfName", If(wfName, String.Empty)))
    End Function

    Public Function GetConnectionString(serverName As String, dbName As String, dbUser As String, dbPassword As String) As String
        ' Builds a SQL login connection string by joining the pieces as given.
        Return "Data Source=" & serverName & ";Initial Catalog=" & dbName & ";Persist Security Info=True;User ID=" & dbUser & ";Password=" & dbPassword
    End Function

    ''' <summary>
    ''' The ParamArray lets callers pass no parameters. The Using block closes the connection after
    ''' Fill, so the returned table is detached from the database.
    ''' </summary>
    Private Function ExecuteSQL(f_connectionString As String, f_sqlStr As String, ParamArray f_parameters As SqlClient.SqlParameter()) As DataTable
        Using sqlCn As New SqlClient.SqlConnection(f_connectionString)
            Dim da As New SqlClient.SqlDataAdapter
            Dim ds As New DataSet
            Dim t As DataTable
            sqlCn.Open()
            da.SelectCommand = New SqlClient.SqlCommand(f_sqlStr, sqlCn) With {
                .CommandType = CommandType.Text
            }
            da.SelectCommand.Parameters.AddRange(f_parameters)
            da.Fill(ds)
            ' Only the first result set is kept; each query here issues a single SELECT.
            t = ds.Tables(0)
            Return (t)
        End Using
    End Function
#End Region

End Class
End Namespace
