Imports EPDM.Interop.epdm
Namespace Talsaro.ePDMCore.Library
    ''' <summary>
    ''' Workflow look-ups of the vault: a workflow by its ID, and the last state change of a file
    ''' (transition, state left, state reached) read from the file's history.
    ''' </summary>
    Public Class Tools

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
            Dim history As IEdmHistory = CType(vault.CreateUtility(EdmUtility.EdmUtil_History), IEdmHistory)
            history.AddFile(fileID)
            Dim items() As EdmHistoryItem = Nothing
            history.GetHistory(items)
            Dim stateChanges = items.Where(Function(item) item.moData.mlObjectID1 = fileID AndAlso item.moData.mbsStrData2 IsNot Nothing).ToList()
            If stateChanges.Count = 0 Then Return
            transitionName = stateChanges.Last().moData.mbsStrData1
            destinationStateName = stateChanges.Last().moData.mbsStrData2
            sourceStateName = If(stateChanges.Count > 1, stateChanges(stateChanges.Count - 2).moData.mbsStrData2, "")
        End Sub
    End Class
End Namespace
