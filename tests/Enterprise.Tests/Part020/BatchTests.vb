Imports System.Reflection
Imports System.Xml.Linq
Imports EPDM.Interop.epdm
Imports PDMProperties
Imports Xunit

Namespace Part020

    ''' <summary>
    ''' The batch of the Apply button, built with what the main form hands it (the form itself can't
    ''' load here: it hosts the WPF title bar), and its steps that don't report to the form.
    ''' </summary>
    Public Class BatchTests

        Private Shared Function Run(batch As BatchThread, name As String, ParamArray args() As Object) As Object
            Return GetType(BatchThread).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(batch, args)
        End Function

        Private Shared Function NewBatch(vault As EdmVault5, ParamArray props() As String) As BatchThread
            Dim list As New Collection
            For Each p In props
                list.Add(p)
            Next
            Return New BatchThread(Nothing, New List(Of telnoLia.InfoFile), New List(Of telnoLia.InfoFile), Nothing, vault, Nothing,
                                   New swffMain.ProcessOptions With {.blrbAPI = True, .blrbFirstConfig = True, .blrbFromFirstConfig = True},
                                   list, Part016.Std016.Create(), False)
        End Function

        <Fact>
        Public Sub FilesAreCheckedOutOnlyWhenAVariableIsControlledByTheWorkflow()
            Dim vault = Part016.Vault016.NewVault()
            Dim f = Part016.Vault016.AddFile(vault, "a.txt")
            Dim vars As IEdmEnumeratorVariable5 = f.File.GetEnumeratorVariable()
            vars.SetVar("Material", "@", "")
            vars.SetVar("Comment", "@", "")
            vars.CloseFile(True)
            ' Name and template pairs, as Apply collects them from the checked rows.
            Assert.False(CBool(Run(NewBatch(vault, "Comment", "x�", "Material", "S235�"), "FreeVarOnly")))

            Dim data = IO.Path.Combine(vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            For Each v In x.Root.Element("variables").Elements("variable")
                v.SetAttributeValue("flags", 4)
            Next
            x.Save(data)
            Dim reloaded As New EdmVault5
            reloaded.LoginAuto(vault.RootFolderPath, 0)
            ' A name the vault doesn't know is left aside.
            Assert.True(CBool(Run(NewBatch(reloaded, "Comment", "x�", "Unknown", "y�"), "FreeVarOnly")))
        End Sub

        <Fact>
        Public Sub AValueIsWorkedOutFromTheCardItIsReadFrom()
            Dim vault = Part016.Vault016.NewVault()
            Dim f = Part016.Vault016.AddFile(vault, "plate.txt")
            Dim vars As IEdmEnumeratorVariable5 = f.File.GetEnumeratorVariable()
            vars.SetVar("Number", "@", "N-1")
            vars.SetVar("Number", "Long", "N-2")
            vars.CloseFile(True)
            Dim batch = NewBatch(vault)
            Assert.Equal("N-1-A", Run(batch, "CalculateValue", f.File, f.ParentFolder, "|Number|-A�", ""))
            Assert.Equal("N-2-A", Run(batch, "CalculateValue", f.File, f.ParentFolder, "|Number|-A�", "Long"))
            ' A folder's value comes from its own card.
            Dim folder = vault.RootFolder.AddFolder(0, "Plates")
            CType(folder, IEdmEnumeratorVariable5).SetVar("Project", "", "P-7")
            CType(folder, IEdmEnumeratorVariable5).Flush()
            Assert.Equal("P-7/A", Run(batch, "CalculateValueForFolder", vault.GetFolderFromPath(folder.LocalPath), "|Project|/A�"))
        End Sub

        <Fact>
        Public Sub EachCommitErrorNamesItsFile()
            Dim vault = Part016.Vault016.NewVault()
            Dim f = Part016.Vault016.AddFile(vault, "bracket.txt")
            ' A value for a variable the vault doesn't hold comes back as an error of that file.
            Dim update As IEdmBatchUpdate2 = vault.CreateUtility(EdmUtility.EdmUtil_BatchUpdate)
            update.SetVar(f.File.ID, 999, "x", "@")
            Dim errors() As EdmBatchError2 = Nothing
            update.CommitUpdate(errors)
            Dim batch = NewBatch(vault)
            Assert.StartsWith("bracket.txt|;|", Assert.Single(CType(Run(batch, "GetErrorsBatchUpdate", errors), List(Of String))))
            ' A commit that hands back no error array has no error to tell.
            Assert.Empty(CType(Run(batch, "GetErrorsBatchUpdate", New Object() {Nothing}), List(Of String)))
        End Sub

    End Class

End Namespace
