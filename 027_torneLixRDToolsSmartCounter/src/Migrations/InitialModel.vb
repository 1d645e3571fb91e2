' Creates and removes the first database schema for counters through Entity Framework 6 Code First
' migrations. Up builds a self-referencing my_Counter table, whose Discriminator column lets
' several entity types share one table. It then builds a my_CounterAutoValue table that points
' back to it. Down undoes these steps in reverse dependency order, and the metadata properties
' tell the migrator this migration's identity and the model it produces.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources

Namespace Migrations
    <GeneratedCode("EntityFramework.Migrations", "6.2.0-61023")>
    Public NotInheritable Class InitialModel
        Inherits DbMigration
        Implements IMigrationMetadata

        ''' <summary>
        ''' Reads from the resource file embedded with this class, which holds the serialized model
        ''' snapshot returned by Target.
        ''' </summary>
        Private ReadOnly Resources As New ResourceManager(GetType(InitialModel))

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                ' EF records this Id in its migration history table and orders migrations by it,
                ' so changing it makes the migration appear unapplied.
                Return "201801041542220_InitialModel"
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Source() As String Implements IMigrationMetadata.Source
            Get
                ' Returning Nothing means there is no earlier model, which marks this as the first
                ' migration.
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Target() As String Implements IMigrationMetadata.Target
            Get
                ' Gives the model as it stands after Up; EF compares it with the current model to
                ' find changes that no migration covers yet.
                Return Resources.GetString("Target")
            End Get
        End Property

        Public Overrides Sub Up()
            ' my_CounterRefId references this same table's sID, and both have max length 128 so
            ' the foreign key column types match.
            CreateTable(
                "dbo.my_Counter",
                Function(c) New With
                    {
                        .sID = c.String(nullable := False, maxLength := 128),
                        .stName = c.String(),
                        .enType = c.Int(nullable := False),
                        .stFormat = c.String(),
                        .stCustomList = c.String(),
                        .stStepCounter = c.String(),
                        .stStartCounter = c.String(),
                        .stValueCounter = c.String(),
                        .stEndCounter = c.String(),
                        .enAuto = c.Int(nullable := False),
                        .stAutoName = c.String(),
                        .blmodify = c.Boolean(nullable := False),
                        .stSeparatorList = c.String(),
                        .blLinkFileList = c.Boolean(nullable := False),
                        .Id = c.String(),
                        .Level = c.Int(),
                        .my_CounterRefId = c.String(maxLength := 128),
                        .Discriminator = c.String(nullable := False, maxLength := 128)
                    }) _
                .PrimaryKey(Function(t) t.sID) _
                .ForeignKey("dbo.my_Counter", Function(t) t.my_CounterRefId) _
                .Index(Function(t) t.my_CounterRefId)

            ' Comes after my_Counter because its foreign key needs that table to exist already.
            CreateTable(
                "dbo.my_CounterAutoValue",
                Function(c) New With
                    {
                        .Id = c.Int(nullable := False, identity := True),
                        .Name = c.String(),
                        .Value = c.String(),
                        .my_CounterRefId = c.String(maxLength := 128)
                    }) _
                .PrimaryKey(Function(t) t.Id) _
                .ForeignKey("dbo.my_Counter", Function(t) t.my_CounterRefId) _
                .Index(Function(t) t.my_CounterRefId)

        End Sub

        Public Overrides Sub Down()
            ' Foreign keys and indexes go before the tables they use, and my_CounterAutoValue is
            ' dropped before my_Counter because it depends on it.
            DropForeignKey("dbo.my_Counter", "my_CounterRefId", "dbo.my_Counter")
            DropForeignKey("dbo.my_CounterAutoValue", "my_CounterRefId", "dbo.my_Counter")
            DropIndex("dbo.my_CounterAutoValue", New String() { "my_CounterRefId" })
            DropIndex("dbo.my_Counter", New String() { "my_CounterRefId" })
            DropTable("dbo.my_CounterAutoValue")
            DropTable("dbo.my_Counter")
        End Sub
    End Class
End Namespace
