' Configures migrations for SmartCounterDbContext so that schema changes apply automatically even
' when they drop data; Seed adds no rows.
Imports System.Data.Entity.Migrations

Namespace Migrations

    Friend NotInheritable Class Configuration
        Inherits DbMigrationsConfiguration(Of SmartCounterDbContext)

        Public Sub New()
            AutomaticMigrationsEnabled = True
            AutomaticMigrationDataLossAllowed = True
        End Sub

        Protected Overrides Sub Seed(context As SmartCounterDbContext)

        End Sub
    End Class

End Namespace
