' Runs the revision-table task end to end on one drawing. Rev011 writes a small XML drawing whose
' Sheet1 holds a revision table, adds it to a vault from Vault016 and checks it in, then sets
' revision B on its card. Apply serialises the task configuration into the general task options,
' builds clRevisionTable, sets its private CAD helper, application and user fields by reflection,
' and calls ApplyRevisionTable while a process named SLDWORKS runs. Rows reads the checked-in file
' back for comparison. Tests change Config before Apply, because Apply serialises it only at call
' time.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports RevisionTable_2014.RevisionTable
Imports SolidWorks.Interop.sldworks
Imports Xunit

Namespace Part011

    ''' <summary>
    ''' The revision-table task as 017 builds it, on a drawing checked in to a stand-in vault whose
    ''' card holds the new revision; the CAD helpers of 013 from behind their password check.
    ''' </summary>
    Friend Class Rev011
        Public ReadOnly Vault As EdmVault5 = Part016.Vault016.NewVault()
        ''' <summary>
        ''' Tests edit this object before calling Apply; Apply reads it once, when it serialises it,
        ''' so any edit made after that call has no effect on the run.
        ''' </summary>
        Public ReadOnly Config As New RevisionTableTaskConfigurationManagement(Of RevisionTableTaskConfigData)
        Public ReadOnly Root As IEdmFolder5
        Public ReadOnly Drawing As IEdmFile5

        Sub New()
            ' On its first call Dir sets the shared standard object of the CAD helpers, so this
            ' call must come before the task uses those helpers.
            Part013.Cad013.Dir()
            Root = Vault.RootFolder
            Dim src = Path.Combine(Part016.Std016.NewFolder(), "plan.slddrw")
            ' Sheet1 holds a revision table with a header row and a row for revision A. Sheet2 has
            ' no table, which the update test uses to check that a table is added on request.
            File.WriteAllText(src, "<CadDocument version=""2015""><Summary/><Properties/>" &
                "<Sheet name=""Sheet1""><Table type=""Revision""><Column type=""0""/><Column type=""302""/><Column type=""0""/>" &
                "<Row><Cell>ZONE</Cell><Cell>REV.</Cell><Cell>DESCRIPTION</Cell></Row><Row id=""1""><Cell>Z1</Cell><Cell>A</Cell><Cell>First issue</Cell></Row></Table></Sheet>" &
                "<Sheet name=""Sheet2""/></CadDocument>")
            ' AddFile returns the new file's ID, which GetObject turns into the file object.
            ' UnlockFile then checks in this first version, so the drawing starts unlocked at
            ' version 1, as the refusal test expects.
            Drawing = Vault.GetObject(EdmObjectType.EdmObject_File, Root.AddFile(0, src))
            Drawing.UnlockFile(0, "added")
            ' The card values on the "@" configuration are what the task copies into the new row:
            ' revision B with the description "Hole added". CloseFile(True) writes them to the
            ' file.
            Dim vars As IEdmEnumeratorVariable5 = Drawing.GetEnumeratorVariable()
            vars.SetVar("Revision", "@", "B")
            vars.SetVar("Description", "@", "Hole added")
            vars.CloseFile(True)
            ' After its first entry, the property list names the card variables Revision and
            ' Description whose values show up in the revision and description cells.
            Config.Configuration.glProperties = New List(Of String) From {"#KeepSOLIDWORKSInformation", "Revision", "Description"}
        End Sub

        ''' <summary>Runs the task's step for the drawing, with a CAD process of that name running.</summary>
        Function Apply(ByRef comment As String) As Boolean
            ' The task receives its own configuration only as a string inside the general task
            ' options, so the revision configuration is serialised into RevisionTable_Options
            ' first.
            Dim options As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            Dim stored = ""
            Config.SaveConfigurationToConfigString(stored)
            options.Configuration.RevisionTable_Options = stored
            Dim task As New clRevisionTable(Vault, Part016.Std016.Create(), options, "", "", "")
            ' GetUninitializedObject creates the CAD helper without running any constructor, so
            ' its application and drawing members are filled in by hand on the next lines.
            Dim sw = CType(FormatterServices.GetUninitializedObject(GetType(myPDMSWManager.myPDMSolidWorks.SolidWorks)), myPDMSWManager.myPDMSolidWorks.SolidWorks)
            sw.mcSolidWorks = New myPDMSWManager.myPDMSolidWorks.Application
            sw.mcDrawing = New myPDMSWManager.myPDMSolidWorks.Drawing
            ' Sets the task's private fields for the CAD helper, the CAD application and the
            ' logged-in user before the run.
            SetField(task, "myPDMSW", sw)
            SetField(task, "swApp", New SldWorks)
            SetField(task, "user", CType(Vault, IEdmUserMgr5).GetLoggedInUser())
            ' A process with this name runs for the length of the call. The Finally ends it if it
            ' is still alive, so it does not outlive the test whatever ApplyRevisionTable does.
            Dim cad = Part013.Cad013.StartProcess("SLDWORKS")
            Try
                ' The drawing and its folder are passed. comment receives the task's message,
                ' which the refusal test checks is not empty.
                Return task.ApplyRevisionTable(Drawing, Root, 0, Nothing, comment)
            Finally
                If Not cad.HasExited Then cad.Kill()
            End Try
        End Function

        ''' <summary>
        ''' If no non-public instance field has that name, GetField returns Nothing and the SetValue
        ''' call throws a NullReferenceException.
        ''' </summary>
        Shared Sub SetField(ByVal task As clRevisionTable, ByVal name As String, ByVal value As Object)
            GetType(clRevisionTable).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(task, value)
        End Sub

        ''' <summary>The rows of the revision table of a sheet of the checked-in drawing, cells joined by '|'.</summary>
        Function Rows(ByVal sheet As String) As String()
            ' Reads the local copy in the root folder, which is what the task checked in. Single
            ' throws if the sheet is missing or does not hold exactly one table, so Rows("Sheet2")
            ' only works once a table has been added there.
            Dim x = XDocument.Load(Drawing.GetLocalPath(Root.ID))
            ' Each row becomes its cell texts joined in order; the cells Z1, A and First issue
            ' give "Z1|A|First issue".
            Return x.Root.Elements("Sheet").Single(Function(s) s.@name = sheet).Elements("Table").Single().Elements("Row").
                Select(Function(r) String.Join("|", r.Elements("Cell").Select(Function(c) c.Value))).ToArray()
        End Function
    End Class

    Public Class RevisionTableTests

        <Fact>
        Public Sub A_revision_row_is_added_from_the_card_and_the_drawing_is_checked_in()
            ' With the default settings a row is added: the two existing rows stay and a new row
            ' follows with an empty zone, revision B and the card's description.
            Dim r As New Rev011()
            Dim comment = ""
            Assert.True(r.Apply(comment))
            ' Refresh reloads the lock state and version from the vault after the task's check-in,
            ' which must leave the file unlocked at version 2.
            r.Drawing.Refresh()
            Assert.False(r.Drawing.IsLocked)
            Assert.Equal(2, r.Drawing.CurrentVersion)
            Assert.Equal({"ZONE|REV.|DESCRIPTION", "Z1|A|First issue", "|B|Hole added"}, r.Rows("Sheet1"))
        End Sub

        <Fact>
        Public Sub The_update_rewrites_the_last_revision_and_a_sheet_without_table_gets_one_when_asked()
            Dim r As New Rev011()
            ' Update rewrites the last revision row instead of adding one, so row Z1 keeps its
            ' zone but takes revision B and the new description.
            r.Config.Configuration.TypeRevision = RevisionTableTaskConfigData.eTypeRevision.Update
            r.Config.Configuration.AddRevisionTable = True
            ' The sheet number is given as text, and "2" targets Sheet2. That sheet gets a new
            ' five-column table whose revision and description cells hold the card values, with
            ' the other cells empty.
            r.Config.Configuration.NumberSheetToAdd = "2"
            Assert.True(r.Apply(""))
            Assert.Equal({"ZONE|REV.|DESCRIPTION", "Z1|B|Hole added"}, r.Rows("Sheet1"))
            Assert.Equal({"ZONE|REV.|DESCRIPTION|DATE|APPROVED", "|B|Hole added||"}, r.Rows("Sheet2"))
        End Sub

        <Fact>
        Public Sub A_drawing_checked_out_by_another_user_is_refused_and_left_as_it_is()
            Dim r As New Rev011()
            ' A second user with ID 3 is written straight into the vault's data file, then logs in
            ' through a new session and checks the drawing out, so the task's own user finds it
            ' locked by someone else.
            Dim data = Path.Combine(r.Vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            x.Root.Element("users").Add(<user id="3" name="bob" fullName="Bob" initials="BO" email="" password="b0b"/>)
            x.Save(data)
            Dim asBob As New EdmVault5
            asBob.Login("bob", "b0b", r.Vault.Name)
            CType(asBob.GetObject(EdmObjectType.EdmObject_File, r.Drawing.ID), IEdmFile5).LockFile(r.Root.ID, 0)
            r.Drawing.Refresh()
            Dim comment = ""
            ' The task returns False with a message. The lock by user 3 and version 1 are left as
            ' they were.
            Assert.False(r.Apply(comment))
            Assert.NotEqual("", comment)
            r.Drawing.Refresh()
            Assert.Equal(3, r.Drawing.LockedByUserID)
            Assert.Equal(1, r.Drawing.CurrentVersion)
        End Sub

        <Fact>
        Public Sub The_options_page_keeps_the_columns_and_names_the_context_menu()
            Dim r As New Rev011()
            ' The context-menu settings and the property list go through a full round trip:
            ' configuration string, then the options page's LoadData and StoreData, then a new
            ' configuration object.
            r.Config.Configuration.AddCommandMenu = True
            r.Config.Configuration.NameCommandMenu = "RevisionTable-Plans"
            Dim stored = ""
            r.Config.SaveConfigurationToConfigString(stored)
            Dim page As New ucOptionRevisionTable
            page.LoadData(stored, r.Vault, Part016.Std016.Create(), "Plans", "")
            Assert.True(page.IsContextMenuActive)
            Assert.Equal("RevisionTable-Plans", page.getNameContextMenu)
            Dim back As New RevisionTableTaskConfigurationManagement(Of RevisionTableTaskConfigData)
            Assert.True(back.LoadConfigurationFromConfigString(page.StoreData()))
            Assert.Equal(r.Config.Configuration.glProperties, back.Configuration.glProperties)
        End Sub
    End Class
End Namespace
