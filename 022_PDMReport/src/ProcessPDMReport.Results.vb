Partial Public Class ProcessPDMReport

    ''' <summary>
    ''' The results of one run, one field per query type, named as the exports and the result
    ''' window read them. A query that ran several times keeps one list per run.
    ''' </summary>
    Public Class PDMReportResults
        Public lstResult_ReorderRebuild, lstResult_VarMapping, lstResult_VarWhereUsed, lstResult_SysHistory As List(Of String)
        Public lstResult_SizeOfProject, lstResult_RightsGroups, lstResult_RightsUsers As List(Of String)
        Public lstResult_RolledBack, lstResult_DuplicateFilesNames, lstResult_EmptyFolders As List(Of String)
        Public lstResult_CharProhibited, lstResult_VerifyNames, lstResult_DRWwithout3D As List(Of String)
        Public lstResult_AllOperations As List(Of List(Of List(Of String)))
        Public lstResult_CheckoutFiles, lstResult_DeleteFiles, lstResult_Revisions, lstResult_WasIn As List(Of List(Of String))
        Public lstResult_Tasks, lstResult_GoToState, lstResult_VariableValue As List(Of List(Of String))
        Public lstResult_BomDelete, lstResult_BomLatest, lstResult_Drw3D, lstResult_3Din3D As List(Of myPDMStandard2013.Service.Result)
        Public lstResult_BomBadStatus, lstResult_OutVault As List(Of myPDMStandard2013.Service.Result)
        Public lstResult_CustomQuery As DataSet
    End Class

End Class
