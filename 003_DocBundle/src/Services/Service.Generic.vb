Imports DocBundle.Core.Extension
Imports DocBundle.Data
Imports DocBundle.View
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports System.Runtime.Serialization.Formatters.Soap

Namespace Services
    Public MustInherit Class Service(Of TEntity As Core.Entity, TView As IView)
        Inherits Service

        Protected _View As TView

        ' Procedure:
        '   - create a new entity
        '   - copy the view values from the view
        '   - insert or update entity into the context data
#Region "from view to entity"
        ' Copy the content of the entity into the view.
        ' [THE ENTITY AND THE VIEW MUST HAVE IDENTICAL NAMES]
        Public Overridable Sub UpdateViewFromContext(ByVal entity As TEntity)
            If entity Is Nothing Then Throw New ArgumentNullException("entity")

            Dim PropEntity As System.Reflection.PropertyInfo
            Dim PropView As System.Reflection.PropertyInfo
            Dim PropValue As Object

            ' Only view properties with a same-named entity property are written; the rest keep
            ' their value. The types must be assignable, or SetValue throws.
            For Each PropView In GetType(TView).GetProperties()
                PropEntity = GetType(TEntity).GetProperty(PropView.Name)
                If PropEntity IsNot Nothing Then
                    ' Get value in entity.
                    PropValue = PropEntity.GetValue(entity, Nothing)
                    ' Set value in view.
                    GetType(TView).GetProperty(PropView.Name).SetValue(_View, PropValue, Nothing)
                End If
            Next
        End Sub
        '-----------------------------------------------------------------------------------------------------------------------------
        ' Update the entity with the view's values.
        ' [THE ENTITY AND THE VIEW MUST HAVE IDENTICAL NAMES]
        ' [RETURN ENTITY ID]
        Public Overridable Function UpdateContextFromView() As Integer
            ' TEntity needs a public parameterless constructor. If the view supplies no Id, it
            ' stays 0, which matches no Id from GenerateId, so the entity is added as new.
            Dim entity As TEntity = Activator.CreateInstance(Of TEntity)()

            Dim PropEntity As System.Reflection.PropertyInfo
            Dim PropView As System.Reflection.PropertyInfo
            Dim PropValue As Object

            For Each PropEntity In GetType(TEntity).GetProperties()
                PropView = GetType(TView).GetProperty(PropEntity.Name)
                If PropView IsNot Nothing Then

                    PropValue = PropView.GetValue(_View)
                    GetType(TEntity).GetProperty(PropEntity.Name).SetValue(entity, PropValue, Nothing)
                End If
            Next
            Return AddOrUpdate(entity)
        End Function
#End Region

#Region "AddOrUpdate, Add, Update, Delete, GetById"
        ' Try to update the entity (based on Id field), if entity is not present in context then create it.
        ' Procedure:
        '   - test AddOrUpdate
        '   - if exist then update
        '   - else add
        ' [RETURN ENTITY ID]
        Public Function AddOrUpdate(ByVal entity As TEntity) As Integer
            ' With no context, GetAll returns Nothing, the test is False and Add returns 0 without
            ' touching any list. The entity's own Id is returned either way.
            If If(GetAll()?.Exists(Function(e) e.Id = entity.Id), False) Then
                Update(entity)
            Else
                Add(entity)
            End If
            Return entity.Id
        End Function
        '-----------------------------------------------------------------------------------------
        ' Calculate the entity Id.
        '   -> keep the lowest usable value for the Id.
        Protected Function GenerateId(Of T As Core.Entity)(ByVal genericList As List(Of T)) As Integer
            ' define a list containing the values of Id
            Dim genericIds = genericList.Select(Function(entity As T) entity.Id)

            ' Ids start at 1 and the first gap wins. With Ids {1, 2, 4} the result is 3; with an
            ' empty list it is 1.
            Dim id = 0
            Dim IsValidIdFound = False
            ' Scroll the list from 0, if Id value is used then increase value by 1 until a valid value is found
            While Not IsValidIdFound
                id += 1
                If Not genericIds.Contains(id) Then IsValidIdFound = True
            End While
            Return id
        End Function
        '-----------------------------------------------------------------------------------------
        ' Insert a new entity in the context data. Automatically set the Id for the new entity.
        ' [RETURN ENTITY ID]
        Public Function Add(ByVal entity As TEntity) As Integer
            ' In a function returning Integer, Nothing is 0.
            If G_context Is Nothing Then Return Nothing
            Dim genericListMgr As New GenericListMgr
            Dim genericList = genericListMgr.GetGenericList(Of TEntity)(G_context.Data)
            ' Add new object to the list
            genericList.Add(entity)

            ' The entity is already in the list, so its current Id counts as taken. An Id of 0
            ' never blocks, because the search starts at 1.
            entity.Id = Me.GenerateId(genericList)
            Return entity.Id
        End Function
        '-----------------------------------------------------------------------------------------

        ' Delete the entity with identifier "entityId" from the context data.
        ' [RETURN IF DATA WERE DELETED]
        Public Function Delete(ByVal entityId As Integer) As Boolean
            If G_context Is Nothing Then Return False
            Dim genericListMgr As New GenericListMgr
            Dim genericList = genericListMgr.GetGenericList(Of TEntity)(G_context.Data)
            ' Only the first entity with this Id is removed.
            If genericList Is Nothing OrElse genericList.Count <= 0 Then Return False

            Dim entity = genericList.FirstOrDefault(Function(st) st.Id = entityId)
            If entity Is Nothing Then Return False

            genericList.Remove(entity)
            Return True
        End Function
        '-----------------------------------------------------------------------------------------

        ' Replace values of entity with same Id by values form entity parameter
        Public Function Update(ByVal entity As TEntity) As Boolean
            If G_context Is Nothing Then Return False

            Dim genericListMgr As New GenericListMgr
            Dim genericList = genericListMgr.GetGenericList(Of TEntity)(G_context.Data)

            If genericList Is Nothing OrElse genericList.Count <= 0 Then Return False
            Dim linkedEntity = genericList.FirstOrDefault(Function(st) st.Id = entity.Id)
            If linkedEntity Is Nothing Then Return False

            Dim key As String
            Dim value As Object
            ' Every public property is copied, Id included. Reference values end up shared by both
            ' entities.
            For Each prop In GetType(TEntity).GetProperties()
                key = prop.Name
                value = GetType(TEntity).GetProperty(key).GetValue(entity)
                GetType(TEntity).GetProperty(key).SetValue(linkedEntity, value, Nothing)
            Next
            Return True
        End Function
        '-----------------------------------------------------------------------------------------

        ' Retrieve the entity with identifier "entityId" from the context data.
        Public Function [GetById](ByVal entityId As Integer) As TEntity
            If G_context Is Nothing Then Return Nothing

            Dim genericListMgr As New GenericListMgr
            Dim genericList = genericListMgr.GetGenericList(Of TEntity)(G_context.Data)
            ' Returns Nothing when there is no context, the list is empty, or no entity has that
            ' Id.
            If genericList Is Nothing OrElse genericList.Count <= 0 Then Return Nothing
            Return genericList.FirstOrDefault(Function(settings) settings.Id = entityId)
        End Function
#End Region

        ' Return the list of all entities or null if context is empty.
        Public Function GetAll() As List(Of TEntity)
            If G_context Is Nothing Then Return Nothing
            Dim genericListMgr As New GenericListMgr
            Return genericListMgr.GetGenericList(Of TEntity)(G_context.Data)
        End Function
    End Class
End Namespace
