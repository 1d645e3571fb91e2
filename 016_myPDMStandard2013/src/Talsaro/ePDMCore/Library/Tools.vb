Imports EPDM.Interop.epdm
Namespace Talsaro.ePDMCore.Library
    ''' <summary>
    ''' Workflow look-ups of the vault: a workflow by its ID, and the last state change of a file
    ''' (transition, state left, state reached, user) read from the file's history.
    ''' </summary>
    Public Class Tools

        Public Enum InfoTransition
            IDUser
        End Enum

        Public Shared Function GetWorkflowByID(ByVal vault As IEdmVault11, ByVal workflowID As Integer) As IEdmWorkflow6
            Dim workflowMgr As IEdmWorkflowMgr6 = CType(vault, IEdmWorkflowMgr6)
            Dim pos As IEdmPos5 = workflowMgr.GetFirstWorkflowPosition()
            While Not pos.IsNull
                Dim workflow As IEdmWorkflow6 = workflowMgr.GetNextWorkflow(pos)
                If workflow.ID = workflowID Then Return workflow
            End While
            Return Nothing
        End Function

        ''' <summary>
        ''' The file's last state change: its transition, the state it left (the state reached by
        ''' the change before, "" for the first) and the state it reached.
        ''' </summary>
        Public Shared Sub GetWorkflowByIDsOnChangeStateEvent(ByVal vault As IEdmVault11, ByVal fileID As Integer, ByRef transitionName As String, ByRef sourceStateName As String, ByRef destinationStateName As String)
            Dim stateChanges As List(Of EdmHistoryItem) = GetStateChanges(vault, fileID)
            If stateChanges.Count = 0 Then Return
            transitionName = stateChanges.Last().moData.mbsStrData1
            destinationStateName = stateChanges.Last().moData.mbsStrData2
            sourceStateName = If(stateChanges.Count > 1, stateChanges(stateChanges.Count - 2).moData.mbsStrData2, "")
        End Sub

        ''' <summary>An information on the file's last state change: the ID of the user who made it ("" when there was none).</summary>
        Public Shared Function GetInfoFileTransition(ByVal vault As IEdmVault11, ByVal fileID As Integer, ByVal info As InfoTransition) As String
            Dim stateChanges As List(Of EdmHistoryItem) = GetStateChanges(vault, fileID)
            If stateChanges.Count = 0 Then Return ""
            Dim user As IEdmUser5 = CType(vault, IEdmUserMgr5).GetUser(stateChanges.Last().mbsUserName)
            Return If(user Is Nothing, "", user.ID.ToString())
        End Function

        ''' <summary>The state changes of the file in its history, oldest first.</summary>
        Private Shared Function GetStateChanges(ByVal vault As IEdmVault11, ByVal fileID As Integer) As List(Of EdmHistoryItem)
            Dim history As IEdmHistory = CType(vault.CreateUtility(EdmUtility.EdmUtil_History), IEdmHistory)
            history.AddFile(fileID)
            Dim items() As EdmHistoryItem = Nothing
            history.GetHistory(items)
            Return items.Where(Function(item) item.moData.mlObjectID1 = fileID AndAlso item.moData.mbsStrData2 IsNot Nothing).OrderBy(Function(item) item.moDate).ToList()
        End Function
    End Class
End Namespace
