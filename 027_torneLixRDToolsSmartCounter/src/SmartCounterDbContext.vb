' Defines two Entity Framework contexts over the same four counter sets, a factory, and a shared
' connection string. SmartCounterDbContext upgrades its schema through code-first migrations.
' SmartCounterContext first probes the database over OLE DB and rewrites the initial
' __MigrationHistory row when it can, then chooses its initializer from that result. The factory
' reads SM_GLOBAL.ConnexionString, so that property must be set before Create is called.
Imports System.Data.Entity
Imports System.Data.OleDb
Imports torneLix.RD.Tools.SmartCounter.Migrations


Public Class SmartCounterDbContext
    Inherits DbContext

    Public Sub New(ConnexionString As String)

        MyBase.New(ConnexionString)
        ' True makes migrations use this context's own connection string. The initializer is
        ' registered for the whole context type, not just this instance.
        Database.SetInitializer(New MigrateDatabaseToLatestVersion(Of SmartCounterDbContext, Migrations.Configuration)(True))


        ' With lazy loading off, a counter's child collections are filled only by an explicit
        ' Include or by entities already tracked in this context.
        Configuration.LazyLoadingEnabled = False
    End Sub
    Public Property my_Counter As DbSet(Of my_Counter)
    Public Property my_CounterAutoValue As DbSet(Of my_CounterAutoValue)

    Public Property my_HigthCounter As DbSet(Of my_HigthCounter)
    Public Property my_RangeCounter As DbSet(Of my_RangeCounter)
End Class

Public Class SmartCounterContext
    Inherits DbContext

    Public Sub New(ConnexionString As String)

        MyBase.New(ConnexionString)

        Dim blMigrationTableExist As Boolean
        Dim cnx As New OleDbConnection

        Try
            Using (cnx)
                Dim Cmd As New OleDbCommand

                ' The test is case-sensitive. A string containing "Server" gets MSOLEDBSQL, and
                ' any other string gets SQLOLEDB.
                If ConnexionString.Contains("Server") = True Then
                    cnx.ConnectionString = "Provider=MSOLEDBSQL;" & ConnexionString.ToString
                Else
                    cnx.ConnectionString = "Provider=SQLOLEDB;" & ConnexionString.ToString
                End If


                Cmd.Connection = cnx
                Try
                    cnx.Open()
                    ' The flag stays True only if both the open and the UPDATE succeed, and an
                    ' UPDATE matching no rows still counts. Any exception here is swallowed and
                    ' leaves the flag False.
                    blMigrationTableExist = True
                    Cmd.CommandText = "UPDATE __MigrationHistory SET MigrationId = '201801041542220_InitialModel', ContextKey = 'torneLix.RD.Tools.SmartCounter.Migrations.Configuration', ProductVersion = '6.2.0-61023' WHERE MigrationId LIKE '%Initial%'"
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    blMigrationTableExist = False
                End Try
            End Using

        Catch ex As Exception
            Throw
        End Try


        Try
            If blMigrationTableExist = True Then

                ' When the history row was updated, no initializer runs. Otherwise the database is
                ' created only if it is missing.
                Database.SetInitializer(Of SmartCounterContext)(Nothing)
            Else
                Database.SetInitializer(New CreateDatabaseIfNotExists(Of SmartCounterContext)())

            End If
            ' True forces initialization now, even if it already ran for this context type in the
            ' process.
            Me.Database.Initialize(True)
        Catch ex As Exception
            Throw
        End Try


    End Sub


    ''' <summary>
    ''' Only checks that an OLE DB connection opens, using the same provider rule, and lets any
    ''' failure reach the caller. The Boolean is never read and only selects this overload.
    ''' </summary>
    Public Sub New(ConnexionString As String, blTestConnexionOnly As Boolean)

        MyBase.New(ConnexionString)

        Dim cnx As New OleDbConnection

        Try
            Using (cnx)
                If ConnexionString.Contains("Server") = True Then
                    cnx.ConnectionString = "Provider=MSOLEDBSQL;" & ConnexionString.ToString
                Else
                    cnx.ConnectionString = "Provider=SQLOLEDB;" & ConnexionString.ToString
                End If


                cnx.Open()

            End Using

        Catch ex As Exception
            Throw
        End Try


    End Sub
    Public Property my_Counter As DbSet(Of my_Counter)
    Public Property my_CounterAutoValue As DbSet(Of my_CounterAutoValue)

    Public Property my_HigthCounter As DbSet(Of my_HigthCounter)
    Public Property my_RangeCounter As DbSet(Of my_RangeCounter)
End Class

Public Class SmartCounterFactory
    Implements System.Data.Entity.Infrastructure.IDbContextFactory(Of SmartCounterContext)

    Public Function Create() As SmartCounterContext Implements System.Data.Entity.Infrastructure.IDbContextFactory(Of SmartCounterContext).Create

        Return New SmartCounterContext(SM_GLOBAL.ConnexionString)

    End Function

End Class

Public Class SM_GLOBAL

    Public Shared VERSION As String = "2025"
    Public Const PRODUCT_NAME As String = "SmartCounter"

    Public Shared Property ConnexionString As String
End Class
