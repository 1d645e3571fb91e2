' Wraps an Entity Framework context so that counters can be read, saved and deleted in a SQL
' Server database through one shared instance. The parameterised Instance getter tests the server
' connection, builds the connection string and replaces the shared instance, which later callers
' reach through the plain Instance getter until RemoveInstanceSQL clears it. Most read methods
' first reload every tracked entity unless the shared Preview flag is set, and they leave out
' my_HigthCounter rows, which live in the same my_Counter set as sub-counters. SaveCounterSQL
' copies a clTypeCounter onto a new or loaded my_Counter through AddValues, which replaces old
' sub-counters by calling DeleteCounterbyIdSQL with Preview set. Most failures are logged through
' clLibStandard and reported as Nothing, False or a silent return rather than thrown.
Imports System.Data.SqlClient
Imports System.Data.Entity
Imports System.Data.Entity.Validation
Imports System.Data.Entity.Core
Imports System.Data.Entity.Infrastructure
Imports System.Linq
Imports System.Windows.Forms

Public Class EF_Services

#Region "PARAMETERS"

    ''' <summary>
    ''' Shared instance, set only by the parameterised Instance getter and cleared by
    ''' RemoveInstanceSQL.
    ''' </summary>
    Private Shared _Instance As EF_Services

    Private Property ServerName As String
    Private Property DataBaseName As String
    Private Property User As String
    Private Property PassWord As String
    Private Property PathLogsSQL As String

    Private Property FormatOption As ClCounters.enmFormatOptions

    ''' <summary>
    ''' Logger and helper used by every Catch block, so it must be set before any data method runs.
    ''' </summary>
    Dim clLibStandard As ClLightLibrary

    Private _sConnexionString As String
    ''' <summary>
    ''' Context shared by all methods, so pending changes pile up across calls and any SaveChanges
    ''' writes all of them at once.
    ''' </summary>
    Private db As SmartCounterContext

#End Region

#Region " FRIENDS"

    ''' <summary>
    ''' Shared across every instance, so setting it affects every caller, not just one service.
    ''' While it is True, RefreshAll does nothing and tracked entities keep their in-memory values.
    ''' </summary>
    Public Shared Property Preview As Boolean

    ''' <summary>
    ''' Returns the last instance built by the parameterised getter, or Nothing before that getter
    ''' has run or after RemoveInstanceSQL.
    ''' </summary>
    Public Shared ReadOnly Property Instance As EF_Services
        Get
            Return _Instance
        End Get
    End Property

    ''' <summary>
    ''' Every successful call builds a fresh instance and overwrites the shared one. Callers still
    ''' holding the previous instance keep using that instance's context.
    ''' </summary>
    Public Shared ReadOnly Property Instance(sServeurNameSQL As String,
    sDataBaseName As String, sUser As String, sPassWord As String, sPathLogsSQL As String,
    _clLibStandard As ClLightLibrary, formatOption As ClCounters.enmFormatOptions, sqlitePathFile As String) As EF_Services
        Get
            Try
                ' The connection is tested before anything is built, so an unreachable server
                ' gives Nothing and leaves the previous shared instance in place.
                If _clLibStandard.TestConnexionSQLSimple(sServeurNameSQL, sUser, sPassWord) = False Then
                    Return Nothing
                End If
                _Instance = New EF_Services(sServeurNameSQL, sDataBaseName, sUser, sPassWord, sPathLogsSQL, _clLibStandard)
                _Instance.FormatOption = ClCounters.enmFormatOptions.SQL

                Return _Instance
            Catch ex As Exception
                _clLibStandard.WriteInLog("Error in 'Instance'")
                _clLibStandard.WriteErrInLog(ex, Err)
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Only drops the shared reference and always returns True. The plain Instance getter then
    ''' returns Nothing until the parameterised getter runs again.
    ''' </summary>
    Public Shared Function RemoveInstanceSQL() As Boolean
        _Instance = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Reloads tracked entities, then turns each top-level counter into a clTypeCounter tied to
    ''' this service.
    ''' </summary>
    Public Function GetAllCounterSQL() As List(Of clTypeCounter)
        Try
            Call RefreshAll()

            ' The whole set is loaded first, so the sub-counter filter below runs in memory over
            ' every row, sub-counters included.
            Dim _lstCounters As List(Of my_Counter) = db.my_Counter.ToList
            Return _lstCounters.Where(Function(c) TypeOf c IsNot my_HigthCounter).Select(
                Function(counter) New clTypeCounter(counter, Me, clLibStandard)).ToList
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'GetAllCounterSQL'")
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Re-reads each tracked entity from the database and discards any unsaved edits on it. This is
    ''' skipped while Preview is True.
    ''' </summary>
    Private Sub RefreshAll()
        Try
            If EF_Services.Preview Then Return
            ' Loops over a copy of the tracked entries taken up front. A reload that fails is
            ' ignored, and the remaining entries are still reloaded.
            For Each item In db.ChangeTracker.Entries.ToList
                Try
                    item.Reload()
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Function GetAllCounterNameSQL() As List(Of String)
        Try
            Call RefreshAll()

            Dim _lstCounters As DbSet(Of my_Counter) = db.my_Counter
            ' Here the filter is applied to the DbSet itself rather than to a loaded list, so only
            ' the names come back.
            Return _lstCounters.Where(Function(item) TypeOf item IsNot my_HigthCounter).Select(
                Function(Counter) Counter.stName).ToList

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'GetAllCounterNameSQL'")
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    Public Function GetClTypeCounterbyIdSQL(stCounterId As String) As clTypeCounter
        Try
            Call RefreshAll()

            ' Find returns an entity the context already tracks before querying the database.
            ' Because of the earlier reload, that entity carries fresh values.
            Dim _Counter As my_Counter = db.my_Counter.Find(stCounterId)
            If _Counter IsNot Nothing Then
                Return New clTypeCounter(_Counter, Me, clLibStandard)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'GetClTypeCounterbyIdSQL'")
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Unlike GetClTypeCounterbyIdSQL, this does not reload first, so an already-tracked counter
    ''' keeps whatever in-memory values it has.
    ''' </summary>
    Public Function Getmy_CounterbyIdSQL(stCounterId As String) As my_Counter
        Try
            Dim _Counter As my_Counter = Querymy_CounterbyId(stCounterId)

            If _Counter IsNot Nothing Then
                Return _Counter
            Else
                Return Nothing
            End If

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'Getmy_CounterbyIdSQL'")
            clLibStandard.WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Queries by sID and eagerly loads the sub-counter, auto-value and range collections. It gives
    ''' Nothing when no row matches.
    ''' </summary>
    Private Function Querymy_CounterbyId(stCounterId As String) As my_Counter
        Return db.my_Counter.Include(Function(m) m.lstHigthCounter).Include(Function(m) _
                             m.lstAutoCounter).Include(Function(m) m.lstRangeCounter).Where(
            Function(m) m.sID = stCounterId).FirstOrDefault
    End Function

    ''' <summary>
    ''' Builds one batch of removals in a set order: range rows, then each sub-counter's auto values
    ''' and the sub-counter itself, then the counter's own auto values, then the counter. A single
    ''' SaveChanges then commits the whole batch.
    ''' </summary>
    Public Sub DeleteCounterbyIdSQL(stCounterId As String)
        Dim _Counter As my_Counter
        Try
            Call RefreshAll()

            _Counter = db.my_Counter.Find(stCounterId)
            If _Counter IsNot Nothing Then
                If _Counter.lstRangeCounter IsNot Nothing AndAlso _Counter.lstRangeCounter.Count > 0 Then
                    Dim _lstRangeCounter As New List(Of my_RangeCounter)
                    For Each RangeCounter In _Counter.lstRangeCounter
                        ' Each range row is located by its my_CounterRefId in a fresh in-memory
                        ' copy of the whole table. Matches are gathered first and removed after
                        ' the loop, because removing a tracked entity can take it out of the
                        ' collection being enumerated.
                        Dim RangeCountertoRemove As my_RangeCounter = _
                        db.my_RangeCounter.ToList.Find(Function(m1) m1.my_CounterRefId = RangeCounter.my_CounterRefId)
                        If RangeCountertoRemove IsNot Nothing Then _lstRangeCounter.Add(RangeCountertoRemove)
                    Next
                    For Each RangeCountertoRemove As my_RangeCounter In _lstRangeCounter
                        db.my_RangeCounter.Remove(RangeCountertoRemove)
                    Next
                End If

                If _Counter.lstHigthCounter IsNot Nothing AndAlso _Counter.lstHigthCounter.Count > 0 Then
                    Dim _lstHigthCount As New List(Of my_HigthCounter)
                    For Each _HigthCount In _Counter.lstHigthCounter
                        If _HigthCount.lstAutoCounter IsNot Nothing AndAlso _HigthCount.lstAutoCounter.Count > 0 Then
                            Dim _lstCounterAuto As New List(Of my_CounterAutoValue)
                            For Each AutoCounter In _HigthCount.lstAutoCounter
                                ' An auto value is matched on both its my_CounterRefId and its
                                ' Name, so two values that share a reference but have different
                                ' names stay distinct.
                                Dim AutoCountertoRemove As my_CounterAutoValue = _
                                db.my_CounterAutoValue.ToList.Find(Function(m1) m1.my_CounterRefId = AutoCounter.my_CounterRefId _
                                                                                And m1.Name = AutoCounter.Name)
                                If AutoCountertoRemove IsNot Nothing Then _lstCounterAuto.Add(AutoCountertoRemove)
                            Next
                            For Each CountertoRemove As my_CounterAutoValue In _lstCounterAuto
                                db.my_CounterAutoValue.Remove(CountertoRemove)
                            Next
                        End If
                        ' The sub-counter is found by sID among all counters and then removed
                        ' through the my_Counter set, because sub-counters are stored there.
                        Dim HightCountertoRemove As my_Counter = db.my_Counter.ToList.Find(Function(m1) m1.sID = _HigthCount.sID)
                        If HightCountertoRemove IsNot Nothing Then _lstHigthCount.Add(HightCountertoRemove)
                    Next
                    For Each CountertoRemove As my_HigthCounter In _lstHigthCount
                        db.my_Counter.Remove(CountertoRemove)
                    Next
                End If

                If _Counter.lstAutoCounter IsNot Nothing AndAlso _Counter.lstAutoCounter.Count > 0 Then
                    Dim _lstCounterAuto As New List(Of my_CounterAutoValue)
                    For Each AutoCounter In _Counter.lstAutoCounter
                        Dim AutoCountertoRemove As my_CounterAutoValue = _
                        db.my_CounterAutoValue.ToList.Find(Function(m1) m1.my_CounterRefId = AutoCounter.my_CounterRefId _
                                                                        And m1.Name = AutoCounter.Name)
                        If AutoCountertoRemove IsNot Nothing Then _lstCounterAuto.Add(AutoCountertoRemove)
                    Next
                    For Each CountertoRemove As my_CounterAutoValue In _lstCounterAuto
                        db.my_CounterAutoValue.Remove(CountertoRemove)
                    Next
                End If

                db.my_Counter.Remove(_Counter)
                Try
                    db.SaveChanges()
                Catch ex3 As System.Data.Entity.Validation.DbEntityValidationException
                    For Each entityValidationErrors In ex3.EntityValidationErrors
                        For Each validationError In entityValidationErrors.ValidationErrors
                            MsgBox("Error Property Name -> " & validationError.PropertyName _
                                   & ", Error Message: " & validationError.ErrorMessage)
                            clLibStandard.WriteInLog("Error Property Name -> " & validationError.PropertyName _
                                   & ", Error Message: " & validationError.ErrorMessage)
                        Next
                    Next
                Catch ex3 As System.Data.Entity.Core.OptimisticConcurrencyException
                    ' On a concurrency clash the counter is reloaded, marked for removal again and
                    ' the save is retried once.
                    ' A second failure reaches the outer Catch and is only logged.
                    db.Entry(_Counter).Reload()
                    db.my_Counter.Remove(_Counter)
                    db.SaveChanges()
                Catch ex3 As System.Data.Entity.Infrastructure.DbUpdateConcurrencyException
                    db.Entry(_Counter).Reload()
                    db.my_Counter.Remove(_Counter)
                    db.SaveChanges()
                End Try
            End If

        Catch ex2 As Exception
            clLibStandard.WriteInLog("Error in 'DeleteCounterbyIdSQL'")
            clLibStandard.WriteErrInLog(ex2, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when SaveChanges succeeds. Every failure path returns False.
    ''' </summary>
    Public Function SaveCounterSQL(_clTypeCounter As clTypeCounter) As Boolean
        Try
            ' The lookup does not reload first. The Include query loads the collections that
            ' AddValues later edits.
            Dim my_Counter As my_Counter = Querymy_CounterbyId(_clTypeCounter.ID)

            ' A new counter is filled before it is added to the set, so its values go into the
            ' context together with the Add.
            If my_Counter Is Nothing Then
                Dim _my_Counter As New my_Counter
                Call AddValues(_my_Counter, _clTypeCounter)
                db.my_Counter.Add(_my_Counter)

            Else
                Call AddValues(my_Counter, _clTypeCounter)
            End If

            Try
                db.SaveChanges()
            Catch ex3 As System.Data.Entity.Validation.DbEntityValidationException
                ' The Return sits inside the loop, so only the first validation error is logged
                ' before False is returned.
                For Each entityValidationErrors In ex3.EntityValidationErrors
                    For Each validationError In entityValidationErrors.ValidationErrors
                        clLibStandard.WriteInLog("Error Property Name -> " & validationError.PropertyName _
                                   & ", Error Message: " & validationError.ErrorMessage)
                        Return (False)
                    Next
                Next
            Catch ex3 As System.Data.Entity.Core.OptimisticConcurrencyException
                ' Both concurrency exceptions show the same translated message and return False
                ' without any retry.
                MessageBox.Show(clLibStandard.Traduction2("msg097"), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return (False)
            Catch ex3 As System.Data.Entity.Infrastructure.DbUpdateConcurrencyException
                MessageBox.Show(clLibStandard.Traduction2("msg097"), "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return (False)
            End Try

            Return (True)
        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'SaveCounterSQL'")
            clLibStandard.WriteErrInLog(ex, Err)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Copies every field of the clTypeCounter onto the entity. A failure part-way through is only
    ''' logged, so the fields already copied stay set and SaveCounterSQL still goes on to save.
    ''' </summary>
    Private Sub AddValues(ByRef my_Counter As my_Counter, _clTypeCounter As clTypeCounter)
        Try

            'ADD COUNTERS ------------------------------------------------------------------------------------------------------
            my_Counter.sID = _clTypeCounter.ID
            my_Counter.stName = _clTypeCounter.Name
            my_Counter.enType = _clTypeCounter.Type
            my_Counter.enAuto = _clTypeCounter.Auto
            'counters link
            my_Counter.stAutoName = _clTypeCounter.AutoName
            'range counters
            my_Counter.blRangeCounter = _clTypeCounter.RangeCounter
            my_Counter.stRangeUser = _clTypeCounter.RangeUser
            my_Counter.stRangeNbr = _clTypeCounter.RangeNbr
            my_Counter.stRangeComment = _clTypeCounter.RangeComment
            my_Counter.dtRangeDate = _clTypeCounter.RangeDate

            If _clTypeCounter.HightCounter IsNot Nothing Then
                ' The current sub-counters are copied into a separate list first, because each
                ' delete below can take them out of lstHigthCounter while it is being looped over.
                Dim _lstHigthCounter As New List(Of my_HigthCounter)
                For Each HigthCounter In my_Counter.lstHigthCounter
                    _lstHigthCounter.Add(HigthCounter)
                Next
                Dim blPreview As Boolean = EF_Services.Preview
                EF_Services.Preview = True
                For Each _HightCounter In _lstHigthCounter
                    ' Preview is set during these deletes so that no reload overwrites the values
                    ' just copied onto the counter. Each delete calls
                    ' SaveChanges on its own. The old sub-counters are therefore gone before the
                    ' new ones are saved.
                    Call DeleteCounterbyIdSQL(_HightCounter.Id)
                Next
                ' DeleteCounterbyIdSQL catches its own exceptions, so Preview always gets its
                ' earlier value back. The first of those deletes also saves any scalar values
                ' already copied above onto a tracked counter.
                EF_Services.Preview = blPreview
                my_Counter.lstHigthCounter.Clear()

                ' One Random is shared by the whole loop, so the sub-counters created in the same
                ' pass get different random draws.
                Dim oRandom As New System.Random
                For Each _HighterCounter In _clTypeCounter.HightCounter
                    Dim NewHighterCounter As New my_HigthCounter
                    NewHighterCounter.Id = Calculate_HigthCounter_ID(oRandom)
                    ' Id and sID get the same generated value. DeleteCounterbyIdSQL later finds
                    ' sub-counters by sID.
                    NewHighterCounter.sID = NewHighterCounter.Id
                    NewHighterCounter.Level = _HighterCounter.Level
                    NewHighterCounter.stName = _HighterCounter.Name
                    NewHighterCounter.stValueCounter = _HighterCounter.ValueCounter("")
                    'counters auto
                    NewHighterCounter.stStartCounter = _HighterCounter.StartCounter
                    NewHighterCounter.stStepCounter = _HighterCounter.StepCounter
                    NewHighterCounter.stEndCounter = _HighterCounter.EndCounter
                    NewHighterCounter.stCustomList = _HighterCounter.List
                    NewHighterCounter.stSeparatorList = _HighterCounter.SeparatorList
                    NewHighterCounter.blLinkFileList = _HighterCounter.LinkFileList
                    'counters link
                    NewHighterCounter.stFormat = _HighterCounter.Format
                    NewHighterCounter.enType = _HighterCounter.Type
                    NewHighterCounter.dtRangeDate = Date.Now

                    If _HighterCounter._lstCounterAuto IsNot Nothing Then
                        For Each _AutoCounter In _HighterCounter._lstCounterAuto

                            ' The match is looked up among the parent counter's auto values, keyed
                            ' by the sub-counter's ID and the value's Name. A match is updated in
                            ' place; otherwise a new value goes onto the new sub-counter.
                            Dim AutoCountertoUpdate As my_CounterAutoValue = my_Counter.lstAutoCounter.ToList.Find(
                                Function(m1) m1.my_CounterRefId = _HighterCounter.ID And m1.Name = _AutoCounter.Name)
                            If AutoCountertoUpdate IsNot Nothing Then
                                AutoCountertoUpdate.Value = _AutoCounter.Value
                            Else
                                NewHighterCounter.lstAutoCounter.Add(New my_CounterAutoValue With {.Name = _AutoCounter.Name, .Value = _AutoCounter.Value})
                            End If
                        Next
                    End If
                    my_Counter.lstHigthCounter.Add(NewHighterCounter)
                Next
            End If

            If _clTypeCounter._lstCounterAuto IsNot Nothing Then
                For Each _AutoCounter In _clTypeCounter._lstCounterAuto

                    ' An existing auto value with the same reference and Name is updated, and any
                    ' other is appended. Values missing from the input are never removed.
                    Dim AutoCountertoUpdate As my_CounterAutoValue = my_Counter.lstAutoCounter.ToList.Find(
                        Function(m1) m1.my_CounterRefId = _clTypeCounter.ID And m1.Name = _AutoCounter.Name)
                    If AutoCountertoUpdate IsNot Nothing Then
                        AutoCountertoUpdate.Value = _AutoCounter.Value
                    Else
                        my_Counter.lstAutoCounter.Add(New my_CounterAutoValue With {.Name = _AutoCounter.Name, .Value = _AutoCounter.Value})
                    End If
                Next
            End If

            ' The single stored value is written only when the counter has no auto values.
            If _clTypeCounter._lstCounterAuto Is Nothing OrElse _clTypeCounter._lstCounterAuto.Count = 0 Then _
                my_Counter.stValueCounter = _clTypeCounter.ValueCounter("")
            If _clTypeCounter._lstRangeCounter IsNot Nothing Then
                For Each _RangeCounter In _clTypeCounter._lstRangeCounter
                    ' A range row is added only when no row with that Name exists. Existing rows
                    ' are not updated, and rows missing from the input are kept.
                    Dim RangeCountertoAdd As my_RangeCounter = my_Counter.lstRangeCounter.ToList.Find(
                    Function(m1) m1.Name = _RangeCounter.Name)
                    If RangeCountertoAdd Is Nothing Then
                        my_Counter.lstRangeCounter.Add(New my_RangeCounter With {.Name = _RangeCounter.Name,
                                                       .CounterAuto = _RangeCounter.CounterAuto,
                                                       .CounterName = _RangeCounter.CounterName,
                                                       .Nbr = _RangeCounter.Number, .StartValue = _RangeCounter.StartValue,
                                                       .lstValues = _RangeCounter.lstValues, .User = _RangeCounter.User,
                                                       .CreateDate = _RangeCounter.CreationDate, .Comment = _RangeCounter.Comment})
                    End If

                Next
            End If
            'counters link
            my_Counter.stStartCounter = _clTypeCounter.StartCounter
            my_Counter.stStepCounter = _clTypeCounter.StepCounter
            my_Counter.stEndCounter = _clTypeCounter.EndCounter
            my_Counter.stCustomList = _clTypeCounter.List
            my_Counter.stSeparatorList = _clTypeCounter.SeparatorList
            my_Counter.blLinkFileList = _clTypeCounter.LinkFileList
            my_Counter.stFormat = _clTypeCounter.Format

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'AddValues'")
            clLibStandard.WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Joins two random six-digit draws after "ID". For example, draws of 123456 and 654321 give
    ''' "ID123456654321". Each draw lies between 100000 and 999998, because Random.Next excludes its
    ''' upper bound.
    ''' </summary>
    Private Function Calculate_HigthCounter_ID(oRandom As Random) As String
        Try
            Dim from_num As Int32 = 100000
            Dim to_num As Int32 = 999999
            Dim _ID As String = oRandom.Next(from_num, to_num)
            _ID &= oRandom.Next(from_num, to_num)
            Return "ID" & _ID
            'calcule un identifiant unique pour le counter

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'Calculate_HigthCounter_ID'")
            clLibStandard.WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Private, so instances come only from the parameterised Instance getter, after its connection
    ''' test has passed.
    ''' </summary>
    Private Sub New(ByVal sServeurNameSQL As String, sDataBaseName As String, sUser As String, sPassWord As String,
                    sPathLogsSQL As String, ByVal _clLibStandard As ClLightLibrary)
        Me.ServerName = sServeurNameSQL
        Me.DataBaseName = sDataBaseName
        Me.User = sUser
        Me.PassWord = sPassWord
        Me.PathLogsSQL = sPathLogsSQL

        Dim sConnex As String = _clLibStandard.FormatConnexionString(sServeurNameSQL, sDataBaseName, sUser, sPassWord)
        ' The formatted string gets its first 20 characters dropped when it contains "MSOLEDBSQL"
        ' and its first 18 otherwise. The rest is kept as the connection string.
        If sConnex.Contains("MSOLEDBSQL") Then
            sConnex = sConnex.Substring(20)
        Else
            sConnex = sConnex.Substring(18)
        End If
        _sConnexionString = sConnex
        clLibStandard = _clLibStandard
        ' The result is also stored in the shared SM_GLOBAL.ConnexionString.
        SM_GLOBAL.ConnexionString = sConnex
    End Sub

    ''' <summary>
    ''' Leaves the connection settings, clLibStandard and the context all unset.
    ''' </summary>
    Public Sub New()
    End Sub


#End Region

End Class
