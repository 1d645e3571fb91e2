Partial Public Class ucAddQuery2

    ''' <summary>Enables Add once a query type is chosen and shows its settings panel, the one AddQueryInList shows for it.</summary>
    Private Sub swfcbQueries_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbQueries.SelectedIndexChanged
        If swfcbQueries.SelectedIndex <> -1 Then swfbAdd.Enabled = True
        Dim oPanel As Control
        Select Case swfcbQueries.SelectedIndex
            Case 2 : oPanel = PDMReport_swfpAllOperationsUser
            Case 3 : oPanel = PDMReport_swfpCheckOutFiles
            Case 5 : oPanel = PDMReport_swfpDuplicate
            Case 6 : oPanel = PDMReport_swfpDeleteFiles
            Case 8 : oPanel = PDMReport_swfpRevisions
            Case 9 : oPanel = PDMReport_swfpWasInState
            Case 11 : Exit Sub
            Case 14 : oPanel = PDMReport_swfpTasks
            Case 17 : oPanel = PDMReport_swfpBOMLatest
            Case 18 : oPanel = PDMReport_swfpCharProhibited
            Case 19 : oPanel = PDMReport_swfpDrw3D
            Case 20 : oPanel = PDMReport_swfp3Din3D
            Case 21 : oPanel = PDMReport_swfpBomBadStatus
            Case 22 : oPanel = PDMReport_swfpVerifyName
            Case 23 : oPanel = PDMReport_swfpGoToState
            Case 24 : oPanel = PDMReport_swfpVariable
            Case 26 : oPanel = PDMReport_swfpOutVault
            Case 27 : oPanel = PDMReport_swfpCustomQuery
            Case Else : oPanel = PDMReport_swfpNoSetting
        End Select
        For Each p As Control In {PDMReport_swfpAllOperationsUser, PDMReport_swfpCheckOutFiles, PDMReport_swfpDuplicate, PDMReport_swfpDeleteFiles,
                                  PDMReport_swfpRevisions, PDMReport_swfpWasInState, PDMReport_swfpTasks, PDMReport_swfpBOMLatest,
                                  PDMReport_swfpCharProhibited, PDMReport_swfpDrw3D, PDMReport_swfp3Din3D, PDMReport_swfpBomBadStatus,
                                  PDMReport_swfpVerifyName, PDMReport_swfpGoToState, PDMReport_swfpVariable, PDMReport_swfpOutVault,
                                  PDMReport_swfpCustomQuery, PDMReport_swfpNoSetting}
            p.Visible = p Is oPanel
        Next
    End Sub

End Class
