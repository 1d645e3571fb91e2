' Defines an Entity Framework migration whose Up and Down are empty, so applying or reverting it
' changes no table or column. It still has its own Id and a Target model snapshot from its
' resource file. The migrations history therefore gains or loses an entry for it, and the stored
' model catches up with the current code model.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources

Namespace Migrations
    <GeneratedCode("EntityFramework.Migrations", "6.4.4")>
    Public NotInheritable Class MERGE
        Inherits DbMigration
        Implements IMigrationMetadata

        Private ReadOnly Resources As New ResourceManager(GetType(MERGE))

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                Return "202303090847292_MERGE"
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
        End Sub

        Public Overrides Sub Down()
        End Sub
    End Class
End Namespace
