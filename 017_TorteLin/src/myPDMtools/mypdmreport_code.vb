Namespace myPDMtools

    ''' <summary>
    ''' The report task's own configuration and the rule that picks its Excel model among the
    ''' models of the general configuration.
    ''' </summary>
    Friend Class mypdmreport_code
        Public ep As myPDMStandard2013.PDMReport.PDMReportConfigurationManagement(Of myPDMStandard2013.PDMReport.PDMReportConfigData)

        ''' <summary>True for the model the task names in its Excel model setting.</summary>
        Public Function SelectModelDefault(m1 As myPDMStandard2013.PDMReport.PDMReportConfigData.clPDMReportModels) As Boolean
            Return m1.ModelName = ep.Configuration.TaskPDMReport.sExcelModele
        End Function
    End Class

End Namespace
