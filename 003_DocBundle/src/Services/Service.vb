' Keeps the loaded Context in G_context so each service can load, replace, save and address it,
' and passes the context's progress and enable notifications on through its own events. Saving
' goes through SaveContext, which subscribes the stored delegates to the context only while
' SaveChanges runs and unsubscribes them afterwards. Those delegates exist only after
' DefineContextHandlers has run, so derived classes have to call it before the first save for the
' relays to fire. When taskInstance is set, start and step notifications also move that task's
' progress bar, with the position counted in maxBar.
Imports System.Runtime.CompilerServices
Imports DocBundle.Data

Namespace Services
    Public MustInherit Class Service

        '**********************************************************************************************************************************************
        '   TESTED 21/10/2022: OK
        '**********************************************************************************************************************************************

#Region "context"
        ''' <summary>
        ''' Public face of _Context, and both end at G_context, so setting Context here replaces the
        ''' context that each method below reads.
        ''' </summary>
        Public Property Context As Context
            Get
                Return _Context
            End Get
            Set(ByVal value As Context)
                _Context = value
            End Set
        End Property
        Protected Property _Context As Context
            Get
                Return G_context
            End Get
            Set(ByVal value As Context)
                G_context = value
            End Set
        End Property

        '**********************************************************************************************************************************************
        '   TESTED 21/10/2022: OK
        '**********************************************************************************************************************************************
        ' Load 'Data' content.
        Public Sub LoadContext(ByVal edmVault As EPDM.Interop.epdm.EdmVault5,
                               ByVal edmParentFolderId As Integer,
                               ByVal edmFileId As Integer,
                               ByVal isTaskMode As Boolean,
                               Optional GeneralOptions As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData) = Nothing)
            ' Options are replaced only when supplied, so a call without them keeps whatever
            ' GeneralOptionmyPDMtools already holds.
            If GeneralOptions IsNot Nothing Then
                GeneralOptionmyPDMtools = GeneralOptions
            End If
            G_context = Context.Instance(edmVault, edmParentFolderId, edmFileId, isTaskMode)
        End Sub
        '-----------------------------------------------------------------------------------------
        Public Sub ForceLoadContext(ByVal edmVault As EPDM.Interop.epdm.EdmVault5,
                               ByVal edmParentFolderId As Integer,
                               ByVal edmFileId As Integer,
                               ByVal isTaskMode As Boolean)
            ' Takes the same arguments as LoadContext but gets the context through
            ' Context.ForceLoadContext, and it never touches GeneralOptionmyPDMtools.
            G_context = Context.ForceLoadContext(edmVault, edmParentFolderId, edmFileId, isTaskMode)
        End Sub
        '-----------------------------------------------------------------------------------------
        ' Save 'Data' content.
        Public Sub SaveContext()
            ' With no context loaded the save is skipped without any error.
            If G_context IsNot Nothing Then
                ' 17.05.2019: when the document is saved everytime it could lead to perfomance issues
                ' for example if ePLM is proxied on another city
                ' In this case, the saving process will be take a long time which is not comfortable for the user.
                ' In this case, we inform the progress bar to user by using taskInstance.Set..()methods
                AddContextHandlers()
                ' Handlers are attached just before the start event, so OnProgressStart receives
                ' it and resets the task progress counter.
                G_context.RaiseProgressStartEvent(0)
                Try
                    G_context.SaveChanges()
                Finally
                    ' Finally makes sure the end event and the detachment happen even when
                    ' SaveChanges throws, so a failed save neither leaves the bar open nor leaves
                    ' this service subscribed during the next save.
                    G_context.RaiseProgressEndEvent()
                    RemoveContextHandlers()
                End Try
            End If
        End Sub
        Public Sub LoadEmptyContext(ByVal edmVault As EPDM.Interop.epdm.EdmVault5,
                                    ByVal edmParentFolderId As Integer)
            ' Builds a context from the vault and folder only, with no file id, and
            ' SetContextEdmFileId can attach the file later.
            G_context = Context.Instance(edmVault, edmParentFolderId)
        End Sub
        Public Sub SetContextEdmFileId(ByVal edmFileId As Integer)
            ' Needs a loaded context, because with G_context Nothing this line throws
            ' NullReferenceException.
            G_context.EdmFileId = edmFileId
        End Sub
#End Region

#Region "progress bar handlers"
        ' Usefull event stuff
        Public Event ProgressStart As Action(Of Integer)
        Public Event ProgressEnd As Action
        Public Event ProgressStep As Action(Of String)
        Public Event Enable As Action(Of Boolean)

        ' Add them to the context.
        Private _dProgressStart As Action(Of Integer)
        Private _dProgressEnd As Action
        Private _dProgressStep As Action(Of String)
        Private _dEnable As Action(Of Boolean)
        '----------------------------------------------------
        Protected Sub DefineContextHandlers()
            ' Delegates are kept in fields so that AddContextHandlers and RemoveContextHandlers
            ' subscribe and unsubscribe the same instances. While these fields are still Nothing,
            ' adding them subscribes nothing.
            _dProgressStart = AddressOf OnProgressStart
            _dProgressEnd = AddressOf OnProgressEnd
            _dProgressStep = AddressOf OnProgressStep
            _dEnable = AddressOf OnEnable
        End Sub
        '----------------------------------------------------
        Protected Sub AddContextHandlers()
            If G_context IsNot Nothing Then
                AddHandler G_context.ProgressStart, _dProgressStart
                AddHandler G_context.ProgressEnd, _dProgressEnd
                AddHandler G_context.ProgressStep, _dProgressStep
                AddHandler G_context.Enable, _dEnable
            End If
        End Sub
        '----------------------------------------------------
        Protected Sub RemoveContextHandlers()
            If G_context IsNot Nothing Then
                RemoveHandler G_context.ProgressStart, _dProgressStart
                RemoveHandler G_context.ProgressEnd, _dProgressEnd
                RemoveHandler G_context.ProgressStep, _dProgressStep
                RemoveHandler G_context.Enable, _dEnable
            End If
        End Sub
        '----------------------------------------------------
        ' When other tasks are called on the current document during the command's execution, the progress bar will be used instead of the dialog progress
        Public taskInstance As EPDM.Interop.epdm.IEdmTaskInstance
        ''' <summary>
        ''' Current position of the task progress bar. OnProgressStart resets it and each step
        ''' advances it by one.
        ''' </summary>
        Dim maxBar As Integer
        Protected Sub OnProgressStart(ByVal maximum As Integer)
            ' Errors from the task progress bar are swallowed so that the ProgressStart event is
            ' still raised.
            Try
                If taskInstance IsNot Nothing Then
                    maxBar = 0
                    taskInstance.SetProgressRange(maximum, 0, "") ' inizialise progressbar with start and end value
                End If
            Catch ex As Exception

            End Try
            RaiseEvent ProgressStart(maximum)
        End Sub
        Protected Sub OnEnable(Formenable As Boolean)
            RaiseEvent Enable(Formenable)
        End Sub
        '----
        Protected Sub OnProgressStep(Optional ByVal description As String = "")
            Try
                If taskInstance IsNot Nothing Then
                    maxBar += 1
                    ' Example: after a start with maximum 3, three steps set positions 1, 2 and 3,
                    ' each with its own description.
                    taskInstance.SetProgressPos(maxBar, description) ' increase value by 1 in order to progress
                End If
            Catch ex As Exception
            End Try
            RaiseEvent ProgressStep(description)
        End Sub
        '----------------------------------------------------
        Protected Sub OnProgressEnd()
            ' Only raises the event, and the task progress bar is not touched here.
            RaiseEvent ProgressEnd()
        End Sub
#End Region
    End Class
End Namespace
