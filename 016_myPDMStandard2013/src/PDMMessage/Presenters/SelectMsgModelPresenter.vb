' Supplies a CRUD combobox with message models read from the vault. GetItems loads every model
' through ListOfModelContextService and pairs each with its Name as the display text.
' DeleteFromContext removes a model through the same service by Id.
Imports System.Data
Imports System.Data.Sql
Imports myPDMStandard2013.PDMMessage.Common.MVP.Presenters
Imports myPDMStandard2013.PDMMessage.Views
Imports myPDMStandard2013.PDMMessage.Models
Imports myPDMStandard2013.PDMMessage.Services

Namespace PDMMessage.Presenters
    Public Class SelectMsgModelPresenter
        Inherits CrudComboboxPresenter(Of MsgModel, ISelectMsgModelView)

#Region "Constructor"
        Public Sub New(ByVal view As ISelectMsgModelView)
            MyBase.New(view)
        End Sub

        Public Overloads Sub Dispose()

            MyBase.Dispose()
        End Sub

#End Region


#Region "CrudComboboxPresenter implementations"

        Public Overrides Function GetDisplayMember(item As MsgModel) As String
            ' A Nothing item is rejected rather than given an empty label.
            If item Is Nothing Then Throw New ArgumentNullException
            Return item.Name
        End Function

        Public Overrides Sub DeleteFromContext(item As MsgModel)
            ' A new service is built on each call from the view's current vault.
            Dim msgModelService = New ListOfModelContextService(_View.Vault)
            msgModelService.DeleteMsgModel(item.Id)
        End Sub

        Public Overrides Function GetItems() As List(Of Tuple(Of MsgModel, String))
            If _View.Vault Is Nothing Then Throw New InvalidOperationException("Empty Vault")
            Dim msgModelService = New ListOfModelContextService(_View.Vault)
            Dim msgModels = msgModelService.GetAllMsgModel()
            If msgModels IsNot Nothing AndAlso msgModels.Count > 0 Then
                Return msgModels.Select(Function(mm) New Tuple(Of MsgModel, String)(mm, mm.Name)).ToList()
            End If
            ' No models gives Nothing, not an empty list, so callers must handle Nothing.
            Return Nothing
        End Function
#End Region

        ''' <summary>
        ''' Overridden with no body, so no view handlers are detached here.
        ''' </summary>
        Protected Overrides Sub DeleteToViewEvents()

        End Sub
    End Class
End Namespace
