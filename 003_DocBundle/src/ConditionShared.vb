' Converts conditions between the Condition type and ConditionModel in both directions, singly or
' as lists. Going to a model keeps the Condition's Id in Identification and gives the model a new
' Guid Id. Going back restores Id from Identification and stamps the caller's section and
' advanced-add-settings ids, which default to 0. The list methods just loop over the single-item
' methods, so a Nothing list yields Nothing and a Nothing element yields a Nothing entry.
Imports DocBundle.Core
Imports DocBundle.Models

Public Class ConditionShared

    Public Shared Function ConditionToConditionModel(condition As Condition) As ConditionModel
        If condition Is Nothing Then
            Return Nothing
        End If

        ' Id gets a fresh Guid on every call, so converting the same Condition twice gives two
        ' models with different Ids but the same Identification.
        Return New ConditionModel With {
            .PropertyRule = condition.PropertyRule,
            .PropertyName = condition.PropertyName,
            .PropertyValue = condition.PropertyValue,
            .WithProperties = condition.WithProperties,
            .AllDocumentType = condition.AllDocumentType,
            .Extensions = condition.Extensions,
            .Id = Guid.NewGuid,
            .Identification = condition.Id
        }
    End Function

    Public Shared Function ConditionModelToCondition(conditionModel As ConditionModel, Optional sectionId As Integer = 0, Optional advancedAddSettingsId As Integer = 0) As Condition
        If conditionModel Is Nothing Then
            Return Nothing
        End If

        ' SectionId and AdvancedAddSettingsId are not carried on the model, so they come only from
        ' the parameters. A Condition with SectionId 5 that goes to a model and back returns with
        ' 0 unless 5 is passed in again.
        Return New Condition With {
            .PropertyRule = conditionModel.PropertyRule,
            .PropertyName = conditionModel.PropertyName,
            .PropertyValue = conditionModel.PropertyValue,
            .WithProperties = conditionModel.WithProperties,
            .AllDocumentType = conditionModel.AllDocumentType,
            .Extensions = conditionModel.Extensions,
            .Id = conditionModel.Identification,
            .SectionId = sectionId,
            .AdvancedAddSettingsId = advancedAddSettingsId
        }
    End Function

    Public Shared Function ConditionsToConditionModels(conditions As List(Of Condition)) As List(Of ConditionModel)

        If conditions Is Nothing Then
            Return Nothing
        End If

        Dim conditionModels As New List(Of ConditionModel)

        For Each condition As Condition In conditions
            conditionModels.Add(ConditionToConditionModel(condition))
        Next

        Return conditionModels
    End Function


    Public Shared Function ConditionModelsToConditions(conditionModels As List(Of ConditionModel), Optional sectionId As Integer = 0, Optional advancedAddSettingsId As Integer = 0) As List(Of Condition)

        If conditionModels Is Nothing Then
            Return Nothing
        End If

        Dim conditions As New List(Of Condition)

        For Each conditionModel As ConditionModel In conditionModels
            conditions.Add(ConditionModelToCondition(conditionModel, sectionId, advancedAddSettingsId))
        Next

        Return conditions
    End Function


End Class
