Namespace myPDMtools

    ''' <summary>
    ''' The report task's own configuration and the rule that picks its Excel model among the
    ''' models of the general configuration.
    ''' </summary>
    Friend Class TaskReportModelSelector
        Public TaskReport As myPDMStandard2013.PDMReport.PDMReportConfigurationManagement(Of myPDMStandard2013.PDMReport.PDMReportConfigData)

        ''' <summary>True for the model the task names in its Excel model setting.</summary>
        Public Function SelectModelDefault(model As myPDMStandard2013.PDMReport.PDMReportConfigData.clPDMReportModels) As Boolean
            Return model.ModelName = TaskReport.Configuration.TaskPDMReport.sExcelModele
        End Function
    End Class

End Namespace
