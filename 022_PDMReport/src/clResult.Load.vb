Partial Public Class clResult

    ''' <summary>Creates the query engine of the report and the file type groups of the lists shown without query groups.</summary>
    Private Sub clResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProcessWork = New ProcessPDMReport(StartFolderID, cVault, myPDMStandard, rcmConfigManagement, PDMReport_rtcmTaskConfigMng, clRapport, Nothing, Me)
        InitializeGroup(swflvRollBack)
        InitializeGroup(swflvDuplicate)
        InitializeGroup(swflvCharProhibited)
    End Sub

End Class
