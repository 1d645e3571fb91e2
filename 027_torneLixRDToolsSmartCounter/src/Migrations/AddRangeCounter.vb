' Defines an Entity Framework code-first migration for range counting. Up creates the
' my_RangeCounter table, whose rows each point at one my_Counter row, and adds four range columns
' to my_Counter. Down undoes both steps in reverse order. The Id and Target properties give the
' migrations runner this step's identity and its stored model snapshot.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources

Namespace Migrations
    <GeneratedCode("EntityFramework.Migrations", "6.2.0-61023")>
    Public NotInheritable Class AddRangeCounter
        Inherits DbMigration
        Implements IMigrationMetadata

        Private ReadOnly Resources As New ResourceManager(GetType(AddRangeCounter))

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201801051247007_AddRangeCounter"
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Source() As String Implements IMigrationMetadata.Source
            Get
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Target() As String Implements IMigrationMetadata.Target
            Get
                ' Reads the model snapshot from this class's resource file under the key Target.
                Return Resources.GetString("Target")
            End Get
        End Property

        Public Overrides Sub Up()
            ' Each range row gets an identity key and must reference a counter through
            ' my_CounterRefId, which is the foreign key to dbo.my_Counter and is indexed; stIdent
            ' is capped at 128 characters, while the other string columns have no set length.
            CreateTable(
                "dbo.my_RangeCounter",
                Function(c) New With
                    {
                        .Id = c.Int(nullable:=False, identity:=True),
                        .blDecrement = c.Boolean(nullable:=False),
                        .stValue = c.String(),
                        .blTakerInternal = c.Int(nullable:=False),
                        .stTaker = c.String(),
                        .blSetterInternal = c.Int(nullable:=False),
                        .stSetter = c.String(),
                        .stRefDocument = c.String(),
                        .stRefDoclink = c.String(),
                        .stIdent = c.String(maxLength:=128),
                        .my_CounterRefId = c.Int(nullable:=False)
                    }) _
                .PrimaryKey(Function(t) t.Id) _
                .ForeignKey("dbo.my_Counter", Function(t) t.my_CounterRefId) _
                .Index(Function(t) t.my_CounterRefId)


            ' These four columns go on the existing counter table: blRangeCounter is required, and
            ' the three text columns are nullable Unicode strings.
            AddColumn("dbo.my_Counter", "blRangeCounter", Function(c) c.Boolean(nullable:=False))
            AddColumn("dbo.my_Counter", "stRangeUser", Function(c) c.String(unicode:=True))
            AddColumn("dbo.my_Counter", "stRangeNbr", Function(c) c.String(unicode:=True))
            AddColumn("dbo.my_Counter", "stRangeComment", Function(c) c.String(unicode:=True))
        End Sub

        Public Overrides Sub Down()
            ' The foreign key and index are dropped before the table, and the counter columns
            ' after it, mirroring Up in reverse; range rows and range values are lost.
            DropForeignKey("dbo.my_RangeCounter", "my_CounterRefId", "dbo.my_Counter")
            DropIndex("dbo.my_RangeCounter", New String() {"my_CounterRefId"})
            DropTable("dbo.my_RangeCounter")
            DropColumn("dbo.my_Counter", "blRangeCounter")
            DropColumn("dbo.my_Counter", "stRangeUser")
            DropColumn("dbo.my_Counter", "stRangeNbr")
            DropColumn("dbo.my_Counter", "stRangeComment")
        End Sub
    End Class
End Namespace
