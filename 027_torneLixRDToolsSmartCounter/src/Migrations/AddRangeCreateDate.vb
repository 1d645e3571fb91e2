' Defines an Entity Framework migration that adds a required dtRangeDate column to my_Counter and
' a required CreateDate column to my_RangeCounter, so it has to run after the migration that
' creates my_RangeCounter. Down removes both columns along with the dates they held.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources

Namespace Migrations
    <GeneratedCode("EntityFramework.Migrations", "6.2.0-61023")>
    Public NotInheritable Class AddRangeCreateDate
        Inherits DbMigration
        Implements IMigrationMetadata

        Private ReadOnly Resources As New ResourceManager(GetType(AddRangeCreateDate))

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                ' The migrations history records this Id for the step, and its numeric prefix
                ' places it after the range counter migration.
                Return "201810171216562_AddRangeCreateDate"
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Source() As String Implements IMigrationMetadata.Source
            Get
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Target() As String Implements IMigrationMetadata.Target
            Get
                Return Resources.GetString("Target")
            End Get
        End Property

        Public Overrides Sub Up()
            AddColumn("dbo.my_Counter", "dtRangeDate", Function(c) c.DateTime(nullable:=False))
            AddColumn("dbo.my_RangeCounter", "CreateDate", Function(c) c.DateTime(nullable:=False))
        End Sub

        Public Overrides Sub Down()
            DropColumn("dbo.my_Counter", "dtRangeDate")
            DropColumn("dbo.my_RangeCounter", "CreateDate")
        End Sub
    End Class
End Namespace
