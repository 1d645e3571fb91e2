' Reads, deletes and saves counters in a SQL database through Entity Framework, converting between
' my_Counter entities and clTypeCounter objects. The parameterized Instance property builds the
' shared object, and its constructor derives one connection string; every method then opens its
' own short-lived SmartCounterDbContext with that string. Saving runs SaveCounterSQL, then
' AddValues, then the high-counter, auto-value and range helpers, and each of these commits its
' rows in separate SaveChanges calls rather than one transaction. Deletion has two paths: row by
' row across many contexts, or all rows in one context with a single SaveChanges. The
' parameterless Instance returns Nothing until a parameterized read has succeeded.
Imports SmartCounter
Imports System.Data.Entity
Imports System.Data.Entity.Validation

Public Class EF_ServicesNew
    ''' <summary>
    ''' Holds the object built by the most recent successful read of the parameterized Instance;
    ''' RemoveInstanceSQL sets it back to Nothing.
    ''' </summary>
    Private Shared _Instance As EF_ServicesNew
    Private Property ServerName As String
Private Property DataBaseName As String
    Private Property User As String
    Private Property PassWord As String
    Private Property PathLogsSQL As String
    Private Property FormatOption As ClCounters.enmFormatOptions
    Private clLibStandard As ClLightLibrary
    Public Shared Property Preview As Boolean
    ''' <summary>
    ''' Connection string derived in the constructor; every context in this class is opened with it.
    ''' </summary>
    Private _sConnexionString As String

    ''' <summary>
    ''' Returns the shared object without creating one, so it is Nothing before the first successful
    ''' parameterized read and after RemoveInstanceSQL.
    ''' </summary>
    Public Shared ReadOnly Property Instance As EF_ServicesNew
        Get
            Return _Instance
        End Get
    End Property

    ''' <summary>
    ''' Every read builds a new object and replaces the shared one. If the constructor throws, the
    ''' error is logged, Nothing is returned and the previously shared object stays in place.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal sServeurNameSQL As String, ByVal sDataBaseName As String, ByVal sUser As String, ByVal sPassWord As String, sPathLogsSQL As String, ByVal _clLibStandard As ClLightLibrary, ByVal formatOption As ClCounters.enmFormatOptions, ByVal sqlitePathFile As String) As EF_ServicesNew
        Get
            Try
                ' FormatOption is always set to SQL here, whatever value the formatOption
                ' parameter carries.
                _Instance = New EF_ServicesNew(sServeurNameSQL, sDataBaseName, sUser, sPassWord, sPathLogsSQL, _clLibStandard) With {.FormatOption = ClCounters.enmFormatOptions.SQL}
                Return _Instance
            Catch ex As Exception
                _clLibStandard.WriteInLog("Error in 'Instance'", False)
                _clLibStandard.WriteErrInLog(ex, Err())
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Always returns True; later reads of the parameterless Instance yield Nothing until a new
    ''' object is built.
    ''' </summary>
    Public Shared Function RemoveInstanceSQL() As Boolean
        _Instance = Nothing
        Return True
    End Function


    ''' <summary>
    ''' Eager-loads the high-counter, auto-value and range collections, then wraps each top-level
    ''' counter in a clTypeCounter. Unlike the other readers, it rethrows errors instead of logging
    ''' them and returning Nothing.
    ''' </summary>
    Public Function GetAllCounterSQL() As List(Of clTypeCounter)

        Dim lstCounter As List(Of my_Counter)
        Dim lstClCounter As List(Of clTypeCounter)


        Try

            Using ctx = New SmartCounterDbContext(_sConnexionString)
                lstCounter = ctx.my_Counter.Include(Function(m1) m1.lstHigthCounter).Include(Function(m1) m1.lstAutoCounter).Include(Function(m1) m1.lstRangeCounter).ToList

                ' High counters are stored in the same my_Counter set, so the type test drops them
                ' after ToList, in memory. Only top-level counters are returned.
                lstClCounter = (From counter In lstCounter.Where(Function(c) TypeOf (c) IsNot my_HigthCounter)
                                Select New clTypeCounter(counter, Me, clLibStandard)).ToList

            End Using

        Catch ex As Exception
            Throw

        End Try

        Return lstClCounter

    End Function

    ''' <summary>
    ''' Returns Nothing on error but an empty list when there are no counters, so callers must check
    ''' for both. The type filter runs inside the query, so high-counter names are never loaded.
    ''' </summary>
    Public Function GetAllCounterNameSQL() As List(Of String)

        Dim lstCounterName As List(Of String)

        Try

            Using ctx = New SmartCounterDbContext(_sConnexionString)

                lstCounterName = ctx.my_Counter.Where(Function(item) Not TypeOf (item) Is my_HigthCounter).Select(Function(Counter) Counter.stName).ToList

            End Using


        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'GetAllCounterNameSQL'", False)
            clLibStandard.WriteErrInLog(ex, Err())
            Return Nothing
        End Try


        Return lstCounterName

    End Function


    ''' <summary>
    ''' SingleOrDefault throws when more than one row shares the sID; that exception is logged here
    ''' and Nothing is returned. The context is disposed before the wrapper is built, so only the
    ''' eagerly loaded collections are available to it.
    ''' </summary>
    Public Function GetClTypeCounterbyIdSQL(ByVal stCounterId As String) As clTypeCounter

        Dim clTypeCounter As clTypeCounter
        Dim my_counter As my_Counter

        Try

            Using ctx = New SmartCounterDbContext(_sConnexionString)
                my_counter = ctx.my_Counter.Include(Function(m1) m1.lstHigthCounter).Include(Function(m1) m1.lstAutoCounter).Include(Function(m1) m1.lstRangeCounter).SingleOrDefault(Function(c) c.sID = stCounterId)
            End Using

            If my_counter Is Nothing Then
                Return Nothing
            Else
                clTypeCounter = New clTypeCounter(my_counter, Me, clLibStandard)
            End If

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'GetClTypeCounterbyIdSQL'", False)
            clLibStandard.WriteErrInLog(ex, Err())
            Return Nothing
        End Try

        Return clTypeCounter

    End Function

    ''' <summary>
    ''' Returns the entity detached from its disposed context. SaveCounterSQL uses the Nothing
    ''' result to decide between insert and update, so a logged lookup error is treated the same as
    ''' a missing counter.
    ''' </summary>
    Public Function Getmy_CounterbyIdSQL(ByVal stCounterId As String) As my_Counter

        Dim my_counter As my_Counter

        Try

            Using ctx = New SmartCounterDbContext(_sConnexionString)
                my_counter = ctx.my_Counter.Include(Function(m1) m1.lstHigthCounter).Include(Function(m1) m1.lstAutoCounter).Include(Function(m1) m1.lstRangeCounter).SingleOrDefault(Function(c) c.sID = stCounterId)
            End Using

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'Getmy_CounterbyIdSQL'", False)
            clLibStandard.WriteErrInLog(ex, Err())
            Return Nothing
        End Try

        Return my_counter

    End Function

    ''' <summary>
    ''' Deletes children before the parent, each row in its own context with its own SaveChanges. A
    ''' failure partway leaves the earlier deletions committed. Returns False only when no counter
    ''' has the given sID, and rethrows every error.
    ''' </summary>
    Public Function DeleteCounterbyIdSQL(ByVal stCounterId As String) As Boolean

        Dim my_counter As my_Counter

        Try

            Using ctx = New SmartCounterDbContext(_sConnexionString)
                my_counter = ctx.my_Counter.Include(Function(m1) m1.lstHigthCounter).Include(Function(m1) m1.lstAutoCounter).Include(Function(m1) m1.lstRangeCounter).SingleOrDefault(Function(c) c.sID = stCounterId)
            End Using

            If my_counter Is Nothing Then
                Return False
            Else
                'My trick to be sure that data are deleted
                If my_counter.lstRangeCounter IsNot Nothing AndAlso my_counter.lstRangeCounter.Count > 0 Then
                    For Each range As my_RangeCounter In my_counter.lstRangeCounter
                        Dim _range As my_RangeCounter


                        Using _ctx As New SmartCounterDbContext(_sConnexionString)
                            ' Loads the whole range table into memory and takes the first row with
                            ' this counter's reference id. Each pass deletes and saves one row, so
                            ' with 3 ranges the three passes remove the first, second and third
                            ' remaining matches in turn.
                            _range = _ctx.my_RangeCounter.ToList.Find(Function(m1) m1.my_CounterRefId = range.my_CounterRefId)
                            If _range IsNot Nothing Then
                                _ctx.Entry(_range).State = EntityState.Deleted
                                _ctx.SaveChanges()
                            End If

                        End Using

                    Next

                End If

                If my_counter.lstHigthCounter IsNot Nothing AndAlso my_counter.lstHigthCounter.Count > 0 Then

                    ' For each high counter, its auto values are removed first, matched on
                    ' reference id plus Name, and then the high counter row itself is removed.
                    For Each Hcounter As my_HigthCounter In my_counter.lstHigthCounter


                        If Hcounter.lstAutoCounter IsNot Nothing AndAlso Hcounter.lstAutoCounter.Count > 0 Then
                            For Each auto As my_CounterAutoValue In Hcounter.lstAutoCounter
                                Dim _counterAuto As my_CounterAutoValue

                                Using _ctx As New SmartCounterDbContext(_sConnexionString)
                                    _counterAuto = _ctx.my_CounterAutoValue.ToList.Find(Function(m1) m1.my_CounterRefId = auto.my_CounterRefId And m1.Name = auto.Name)
                                    If _counterAuto IsNot Nothing Then
                                        _ctx.Entry(_counterAuto).State = EntityState.Deleted
                                        _ctx.SaveChanges()
                                    End If

                                End Using

                            Next

                        End If

                        Using _ctx As New SmartCounterDbContext(_sConnexionString)
                            Dim _myHCounter As my_Counter
                            ' The high counter is looked up in the my_Counter set because high
                            ' counters are stored as rows of that set.
                            _myHCounter = _ctx.my_Counter.ToList.Find(Function(m1) m1.sID = Hcounter.sID)
                            If _myHCounter IsNot Nothing Then
                                _ctx.Entry(_myHCounter).State = EntityState.Deleted
                                _ctx.SaveChanges()

                            End If

                        End Using

                    Next

                End If

                ' The counter's own auto values are removed after its high counters, again one
                ' context per row.
                If my_counter.lstAutoCounter IsNot Nothing AndAlso my_counter.lstAutoCounter.Count > 0 Then

                    For Each auto As my_CounterAutoValue In my_counter.lstAutoCounter
                        Dim _myCounterAuto As my_CounterAutoValue

                        Using _ctx As New SmartCounterDbContext(_sConnexionString)
                            _myCounterAuto = _ctx.my_CounterAutoValue.ToList.Find(Function(m1) m1.my_CounterRefId = auto.my_CounterRefId And m1.Name = auto.Name)
                            If _myCounterAuto IsNot Nothing Then
                                _ctx.Entry(_myCounterAuto).State = EntityState.Deleted
                                _ctx.SaveChanges()
                            End If

                        End Using

                    Next

                End If

                ' The parent is fetched again by stCounterId so that this fresh context tracks it
                ' before it is marked Deleted.
                Using _ctx As New SmartCounterDbContext(_sConnexionString)
                    'On attache le compteur a ctx
                    'Doc for futur intervention in DB
                    Dim _myCounterToDelete As my_Counter = _ctx.my_Counter.SingleOrDefault(Function(m1) m1.sID = stCounterId)
                    If _myCounterToDelete IsNot Nothing Then
                        _ctx.Entry(_myCounterToDelete).State = EntityState.Deleted
                        _ctx.SaveChanges()
                    End If
                End Using


            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the counter, its direct collections and the second-level collections of each high
    ''' counter into one context, marks everything removed and commits with a single SaveChanges, so
    ''' all deletions succeed or fail together. Returns True even when no counter matches.
    ''' ResetHightCounter calls it with high-counter Ids.
    ''' </summary>
    Public Function DeleteCounterbyIdSQLNew(ByVal stCounterId As String) As Boolean

        Dim my_counter As my_Counter

        Try

            Using ctx = New SmartCounterDbContext(_sConnexionString)

                my_counter = ctx.my_Counter.Include(Function(m1) m1.lstHigthCounter).
                                            Include(Function(m1) m1.lstHigthCounter.Select(Function(m2) m2.lstAutoCounter)).
                                            Include(Function(m1) m1.lstHigthCounter.Select(Function(m2) m2.lstHigthCounter)).
                                            Include(Function(m1) m1.lstHigthCounter.Select(Function(m2) m2.lstRangeCounter)).
                                            Include(Function(m1) m1.lstAutoCounter).Include(Function(m1) m1.lstRangeCounter).SingleOrDefault(Function(c) c.sID = stCounterId)

                If my_counter IsNot Nothing Then

                    ' ToList takes a snapshot, so removals that change the navigation collection
                    ' do not disturb this loop.
                    For Each _hCounter As my_HigthCounter In my_counter.lstHigthCounter.ToList
                        ctx.my_HigthCounter.RemoveRange(_hCounter.lstHigthCounter)
                        ctx.my_CounterAutoValue.RemoveRange(_hCounter.lstAutoCounter)
                        ctx.my_RangeCounter.RemoveRange(_hCounter.lstRangeCounter)

                    Next

                    ctx.my_HigthCounter.RemoveRange(my_counter.lstHigthCounter)
                    ctx.my_CounterAutoValue.RemoveRange(my_counter.lstAutoCounter)
                    ctx.my_RangeCounter.RemoveRange(my_counter.lstRangeCounter)


                    ' The parent is removed last in the tracked set, but all removals are written
                    ' together by the one SaveChanges below.
                    ctx.my_Counter.Remove(my_counter)

                    ctx.SaveChanges()

                End If

            End Using

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The lookup sits outside the Try and swallows its own errors, so a lookup failure leads to an
    ''' insert attempt. Returns True once AddValues completes, False on a validation error or a
    ''' logged error. After a concurrency error it reloads once and applies the values again.
    ''' </summary>
    Public Function SaveCounterSQL(ByVal _clTypeCounter As clTypeCounter) As Boolean

        Dim _my_Counter As my_Counter = Getmy_CounterbyIdSQL(_clTypeCounter.ID)

        Try

            If _my_Counter Is Nothing Then
                Dim my_NewCounter As New my_Counter
                AddValues(my_NewCounter, _clTypeCounter, True)
            Else
                AddValues(_my_Counter, _clTypeCounter, False)
            End If


            ' True is returned only when AddValues completes. Every Catch branch falls through to
            ' Return False unless the values are applied again after a concurrency error.
            Return True

        Catch valEx As DbEntityValidationException
            ' The Return inside the inner loop means only the first validation error is logged.
            For Each validationErrors In valEx.EntityValidationErrors
                For Each validationError In validationErrors.ValidationErrors
                    clLibStandard.WriteInLog("Error Property Name -> " & validationError.PropertyName &
                    ", Error Message: " & validationError.ErrorMessage, False)
                    Return False

                Next
            Next

        Catch ex As Core.OptimisticConcurrencyException
            'doc fpr futur interventionS
            _my_Counter = Getmy_CounterbyIdSQL(_clTypeCounter.ID)
            ' Reloads and applies the values a second time. If the counter is gone the method
            ' falls through to Return False, and an exception from this second AddValues is not
            ' caught by this Try.
            If _my_Counter IsNot Nothing Then
                AddValues(_my_Counter, _clTypeCounter, False)
                Return True
            End If

        Catch ex As Entity.Infrastructure.DbUpdateConcurrencyException

            ' Same single reload-and-reapply for the DbUpdateConcurrencyException raised by the
            ' DbContext API.
            _my_Counter = Getmy_CounterbyIdSQL(_clTypeCounter.ID)
            If _my_Counter IsNot Nothing Then
                AddValues(_my_Counter, _clTypeCounter, False)
                Return True
            End If

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'SaveCounterSQL'", False)
            clLibStandard.WriteErrInLog(ex, Err())

            ' The inner exception's message is appended directly after the outer message, with no
            ' separator.
            Dim STR_Error As String = ex.Message
            If ex.InnerException IsNot Nothing Then STR_Error += ex.InnerException.Message

            ' Shows the combined message in a modal box before False is returned.
            MessageBox.Show(STR_Error, "SmartCounterDBError", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Copies the scalar fields, inserts the counter first when it is new so that child rows have a
    ''' parent sID, then rebuilds high counters, auto values and ranges. A final save as Modified
    ''' writes the remaining fields. Each stage commits on its own, so a later failure leaves
    ''' earlier stages saved.
    ''' </summary>
    Private Sub AddValues(ByRef my_Counter As my_Counter, ByVal _clTypeCounter As clTypeCounter, Optional ByVal newCounter As Boolean = False)

        Try

            my_Counter.sID = _clTypeCounter.ID
            my_Counter.stName = _clTypeCounter.Name
            my_Counter.enType = _clTypeCounter.Type
            my_Counter.enAuto = _clTypeCounter.Auto
            my_Counter.stAutoName = _clTypeCounter.AutoName
            my_Counter.blRangeCounter = _clTypeCounter.RangeCounter
            my_Counter.stRangeUser = _clTypeCounter.RangeUser
            my_Counter.stRangeNbr = _clTypeCounter.RangeNbr
            my_Counter.stRangeComment = _clTypeCounter.RangeComment
            my_Counter.dtRangeDate = _clTypeCounter.RangeDate

            'Creation of counter
            If newCounter Then
                Using ctx As New SmartCounterDbContext(_sConnexionString)

                    ctx.my_Counter.Add(my_Counter)
                    ctx.Entry(my_Counter).State = EntityState.Added
                    ctx.SaveChanges()

                End Using
            End If

            'HightCounter

            If _clTypeCounter.Type <> clTypeCounter.enmTypeCounter._ListOfCounter Then
                'counter is not a List => we reset all hight counter potential
                ResetHightCounter(my_Counter)

                ' Clearing the caller's list as well keeps the object in step with the high
                ' counters just deleted from the database.
                If _clTypeCounter.HightCounter IsNot Nothing Then
                    'We Empty potential list
                    _clTypeCounter.HightCounter.Clear()
                End If

            Else

                ' List-type counters have all their high counters deleted and recreated from the
                ' caller's list on every save.
                ProcessAddHightCounter(my_Counter, _clTypeCounter)

            End If
            ' Auto values are written before the counter's value is chosen. The value is taken
            ' from ValueCounter("") only when no auto values exist; otherwise this method leaves
            ' stValueCounter as it was.
            ProcessAddAutoCounter(my_Counter, _clTypeCounter)
            If _clTypeCounter._lstCounterAuto Is Nothing OrElse
                _clTypeCounter._lstCounterAuto.Count = 0 Then
                'Si aucun compteur auto reste a empty celui du compteur actueleme,t selectionnee
                my_Counter.stValueCounter = _clTypeCounter.ValueCounter("")

            End If

            'Valeur du compteur correspond aux autovaleur et au prochain couteur du dernier compteur utilise
            'Compteur auto ou counter order, ou rien du tout pour les compteurs de types list, Date, Sequential
            ProcessAddRangeCounter(my_Counter, _clTypeCounter)

            ' These fields are copied after the child rows are saved, and they reach the database
            ' only through the Modified save below.
            my_Counter.stStartCounter = _clTypeCounter.StartCounter
            my_Counter.stStepCounter = _clTypeCounter.StepCounter
            my_Counter.stEndCounter = _clTypeCounter.EndCounter
            my_Counter.stCustomList = _clTypeCounter.List
            my_Counter.stSeparatorList = _clTypeCounter.SeparatorList
            my_Counter.blLinkFileList = _clTypeCounter.LinkFileList
            my_Counter.stFormat = _clTypeCounter.Format

            ' A fresh context attaches the counter as Modified, so all of its scalar columns are
            ' written, including those set at the top of this method.
            Using ctx As New SmartCounterDbContext(_sConnexionString)

                ctx.Entry(my_Counter).State = EntityState.Modified
                ctx.SaveChanges()

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Adds only ranges whose Name is not already in the counter's range collection; existing
    ''' ranges are never updated or removed here. Each new range is saved in its own context, and
    ''' Number is converted with CInt, which throws on a non-numeric value.
    ''' </summary>
    Private Sub ProcessAddRangeCounter(my_Counter As my_Counter, _clTypeCounter As clTypeCounter)

        Dim myRange As my_RangeCounter

        Try

            If _clTypeCounter._lstRangeCounter IsNot Nothing Then

                For Each range As clRangeCounter In _clTypeCounter._lstRangeCounter

                    Using ctx As New SmartCounterDbContext(_sConnexionString)
                        ' Matches against the in-memory navigation collection, not the database,
                        ' so lstRangeCounter must not be Nothing.
                        myRange = my_Counter.lstRangeCounter.ToList.Find(Function(m1) m1.Name = range.Name)

                        If myRange Is Nothing Then
                            Dim my_RangeCounter As New my_RangeCounter

                            With my_RangeCounter

                                .Name = range.Name
                                .CounterAuto = range.CounterAuto
                                .CounterName = range.CounterName
                                .Nbr = CInt(range.Number)
                                .StartValue = range.StartValue
                                .lstValues = range.lstValues
                                .User = range.User
                                .CreateDate = range.CreationDate
                                .Comment = range.Comment
                                ' Adding the new range to the navigation collection lets later
                                ' passes of this loop find it. With two incoming ranges both named
                                ' A, only the first is inserted.
                                .my_CounterRefId = my_Counter.sID
                                'Permet de faire le lien entre les deux tables vu que c'est un many to one
                                my_Counter.lstRangeCounter.Add(my_RangeCounter)
                                ctx.my_RangeCounter.Add(my_RangeCounter)
                                ctx.Entry(my_RangeCounter).State = EntityState.Added
                                ctx.Entry(my_Counter).State = EntityState.Modified
                                ctx.SaveChanges()

                            End With

                        End If

                    End Using

                Next

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Upserts auto values keyed on counter ID plus Name, storing each value as a string through
    ''' CStr. The whole auto-value table is loaded on every pass. The lookup uses _clTypeCounter.ID
    ''' and the insert uses my_Counter.sID; AddValues has already made these equal.
    ''' </summary>
    Private Sub ProcessAddAutoCounter(ByVal my_Counter As my_Counter, ByVal _clTypeCounter As clTypeCounter)

        Dim myAutoCounter As my_CounterAutoValue

        Try

            If _clTypeCounter._lstCounterAuto IsNot Nothing Then

                For Each auto As clAutoCounter In _clTypeCounter._lstCounterAuto

                    Using ctx As New SmartCounterDbContext(_sConnexionString)
                        myAutoCounter = ctx.my_CounterAutoValue.ToList.Find(Function(m1) m1.my_CounterRefId = _clTypeCounter.ID And m1.Name = auto.Name)

                        If myAutoCounter IsNot Nothing Then

                            myAutoCounter.Value = CStr(auto.Value)
                            ctx.Entry(myAutoCounter).State = EntityState.Modified


                        Else

                            Dim my_AutoCounter As New my_CounterAutoValue With {
                                    .Name = auto.Name,
                                    .Value = CStr(auto.Value),
                                    .my_CounterRefId = my_Counter.sID
                                }

                            ' Setting the state to Added attaches the new entity to this context,
                            ' so no separate Add call is needed.
                            ctx.Entry(my_AutoCounter).State = EntityState.Added

                        End If

                        ctx.SaveChanges()

                    End Using

                Next

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing when the caller's high-counter list is Nothing. Otherwise it deletes every
    ''' stored high counter, then creates each one afresh with a new random ID, saves it, and
    ''' upserts its auto values under that ID.
    ''' </summary>
    Private Sub ProcessAddHightCounter(ByVal my_Counter As my_Counter, ByVal _clTypeCounter As clTypeCounter)
        Dim oRandom As Random
        Try

            If _clTypeCounter.HightCounter IsNot Nothing Then

                'We first reset all potential lsbl_Showt_Counter
                ResetHightCounter(my_Counter)

                ' One Random serves the whole loop, so successive IDs come from a single sequence
                ' rather than from separately seeded instances.
                oRandom = New Random()

                For Each hcounter As clhigthCounter In _clTypeCounter.HightCounter

                    Dim my_HightCounter As New my_HigthCounter

                    With my_HightCounter

                        .Id = Calculate_HigthCounter_ID(oRandom)
                        ' Id and sID carry the same value, which lets ResetHightCounter pass Id to
                        ' a delete that matches on sID.
                        .sID = .Id
                        .Level = hcounter.Level
                        .stName = hcounter.Name
                        .stValueCounter = hcounter.ValueCounter("")
                        .stStartCounter = hcounter.StartCounter
                        .stStepCounter = hcounter.StepCounter
                        .stEndCounter = hcounter.EndCounter
                        .stCustomList = hcounter.List
                        .stSeparatorList = hcounter.SeparatorList
                        .blLinkFileList = hcounter.LinkFileList
                        .stFormat = hcounter.Format
                        .enType = hcounter.Type
                        .dtRangeDate = DateTime.Now
                        .my_CounterRefId = my_Counter.sID

                    End With

                    Using ctx As New SmartCounterDbContext(_sConnexionString)

                        ' Adding the row to the parent's collection lets the next
                        ' ResetHightCounter on this entity find and delete it.
                        my_Counter.lstHigthCounter.Add(my_HightCounter)
                        ctx.my_HigthCounter.Add(my_HightCounter)
                        ctx.Entry(my_HightCounter).State = EntityState.Added
                        ctx.Entry(my_Counter).State = EntityState.Modified
                        ctx.SaveChanges()


                    End Using

                    If hcounter._lstCounterAuto IsNot Nothing Then

                        For Each auto2 As clAutoCounter In hcounter._lstCounterAuto
                            Dim myAutoCounterhc As my_CounterAutoValue

                            Using ctx1 As New SmartCounterDbContext(_sConnexionString)
                                ' The ID was just generated, so this lookup normally finds nothing
                                ' and a new auto value is added.
                                myAutoCounterhc = ctx1.my_CounterAutoValue.ToList.Find(Function(m1) m1.my_CounterRefId = my_HightCounter.sID And m1.Name = auto2.Name)

                                If myAutoCounterhc IsNot Nothing Then
                                    myAutoCounterhc.Value = CStr(auto2.Value)
                                    ctx1.Entry(myAutoCounterhc).State = EntityState.Modified

                                Else

                                    Dim my_AutoCounter As New my_CounterAutoValue With {
                                        .Name = auto2.Name,
                                        .Value = CStr(auto2.Value),
                                        .my_CounterRefId = my_HightCounter.sID
                                       }

                                    ctx1.Entry(my_AutoCounter).State = EntityState.Added

                                End If

                                ctx1.SaveChanges()

                            End Using


                        Next

                    End If

                Next

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the high counters into a separate list, deletes each one through
    ''' DeleteCounterbyIdSQLNew (which also removes its own children in one save), then empties the
    ''' local collection. lstHigthCounter must not be Nothing.
    ''' </summary>
    Private Sub ResetHightCounter(ByVal my_Counter As my_Counter)

        Dim myStList As List(Of my_HigthCounter)
        Try
            'obligeeeeeeeee
            myStList = New List(Of my_HigthCounter)

            For Each Hightcounter As my_HigthCounter In my_Counter.lstHigthCounter
                myStList.Add(Hightcounter)
            Next

            For Each str As my_HigthCounter In myStList

                Me.DeleteCounterbyIdSQLNew(str.Id)

            Next

            ' Emptying the collection makes later additions in ProcessAddHightCounter start from
            ' an empty list.
            my_Counter.lstHigthCounter.Clear()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Next excludes its upper bound, so each draw falls between 100000 and 999998 and always has
    ''' six digits. Draws of 123456 and 654321 give "ID123456654321". On error the failure is logged
    ''' and an empty string is returned.
    ''' </summary>
    Private Function Calculate_HigthCounter_ID(ByVal oRandom As Random) As String

        Dim iNbrMin As Integer
        Dim iNbrMax As Integer
        Dim stID As String

        Try

            iNbrMin = 100000
            iNbrMax = 999999

            stID = CStr(oRandom.Next(iNbrMin, iNbrMax))
            stID &= CStr(oRandom.Next(iNbrMin, iNbrMax))

            Return "ID" & stID

        Catch ex As Exception
            clLibStandard.WriteInLog("Error in 'Calculate_HigthCounter_ID'", False)
            clLibStandard.WriteErrInLog(ex, Err())
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Private, so objects can only be created through the parameterized Instance property. The
    ''' connection string is stored for this object and also written to SM_GLOBAL.ConnexionString,
    ''' which is shared with other code.
    ''' </summary>
    Private Sub New(ByVal sServeurNameSQL As String, ByVal sDataBaseName As String, ByVal sUser As String, ByVal sPassWord As String, ByVal sPathLogsSQL As String, ByVal _clLibStandard As ClLightLibrary)

        ServerName = sServeurNameSQL
        DataBaseName = sDataBaseName
        User = sUser
        PassWord = sPassWord
        PathLogsSQL = sPathLogsSQL

        Dim EFConnectionString As String = _clLibStandard.FormatConnexionString(sServeurNameSQL, sDataBaseName, sUser, sPassWord)

        ' A fixed-length prefix is cut off: 20 characters when the text contains MSOLEDBSQL,
        ' otherwise 18. A 50-character string containing MSOLEDBSQL keeps its last 30 characters,
        ' and Substring throws if the string is shorter than the cut.
        If EFConnectionString.Contains("MSOLEDBSQL") Then
            EFConnectionString = EFConnectionString.Substring(20)
        Else
            EFConnectionString = EFConnectionString.Substring(18)
        End If


        _sConnexionString = EFConnectionString
        Me.clLibStandard = _clLibStandard
        SM_GLOBAL.ConnexionString = EFConnectionString

    End Sub


End Class
