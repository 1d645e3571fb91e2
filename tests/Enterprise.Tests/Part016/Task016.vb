Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.PDMMessage.Models

Namespace Part016

    ''' <summary>A task's general options as the tasks' option pages keep them.</summary>
    Friend Module Task016

        ''' <summary>
        ''' Options that move a failed file to the workflow's last state (given back in target) and
        ''' send the user who launched the task a vault message from a model with this subject.
        ''' </summary>
        Function FailureNotice(ByVal vault As EdmVault5, ByVal std As Standard, ByVal subject As String, ByRef target As String) As myPDMtools_SaveLoadOptions(Of TaskConfigData)
            Dim workflow = std.mcPdm.FillWorkFlows(vault)(0)
            target = std.mcPdm.FillWorkFlowState(vault, workflow).Last()
            Dim model As New MsgModel With {.Id = Guid.NewGuid(), .Name = "Failed", .Subject = subject, .Introduction = "<p>Files</p>", .MsgColumns = New List(Of MsgColumn)}
            Call New PDMMessage.Context.ListOfModelContext(vault) With {.SerializedItemValue = New List(Of MsgModel) From {model}}.SaveChanges()
            Call New PDMMessage.Context.OptionsContext(vault) With {.SerializedItemValue = New Options With {.NotificationType = NotificationType.PDM}}.SaveChanges()
            Dim options As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            With options.Configuration
                .Task_UseWorkFlows = True
                .Task_WorkFlowsGlobalResult = False
                .Task_WorkFlowsStatesEchec = std.mcPdm.getInfoStateByText(vault, workflow, True, target)
                .PDMmessage_EnableFailNotification = True
                .PDMmessage_NotifyUserFailNotification = True
                .PDMmessage_FailMsgModelGuid = model.Id
            End With
            Return options
        End Function

    End Module

End Namespace
