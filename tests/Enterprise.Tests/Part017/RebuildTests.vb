Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports TorteLin.PDMRebuild
Imports Xunit

Namespace Part017

    ''' <summary>The rebuild queue and the rebuild task, on the CAD stand-in, behind the checks of the library and the report.</summary>
    Public Class RebuildTests

        Private ReadOnly _vault As EdmVault5 = Part016.Vault016.NewVault()
        Private ReadOnly _std As myPDMStandard2013.Standard = Part016.Std016.Create()
        Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

        ''' <summary>A CAD document of the stand-in, added to the vault root and checked in.</summary>
        Private Function Cad(name As String, Optional body As String = "") As ePDMFile
            Dim src = Path.Combine(Part016.Std016.NewFolder(), name)
            File.WriteAllText(src, "<CadDocument version=""2015""><Summary/><Properties/><Configuration name=""Default"" active=""true""/>" & body & "</CadDocument>")
            Dim f As IEdmFile5 = _vault.GetObject(EdmObjectType.EdmObject_File, _vault.RootFolder.AddFile(0, src))
            f.UnlockFile(0, "added")
            Return New ePDMFile(_vault, f, _vault.RootFolder)
        End Function

        Private Function Rebuild() As ClPDMrebuild
            Dim general As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            Return New ClPDMrebuild(_vault, _std, general, New myPDMtools_SaveLoadOptions(Of TaskConfigData))
        End Function

        <Fact>
        Public Sub AddingAPartQueuesTheAssembliesThatUseIt()
            Dim part = Cad("bracket.sldprt")
            Dim asm = Cad("frame.sldasm", "<Reference path=""bracket.sldprt"" configuration=""Default""/>")
            Dim r = Rebuild()
            ' The tree of the dialog the command shows (behind ShowDialog, which is not reached here).
            Dim queued As New List(Of TaskConfigData.EPMRebuildFileList)
            Using dialog As New swffAddFileToRebuild()
                Dim tree As TreeView = dialog.swftvListDoc
                GetType(ClPDMrebuild).GetMethod("AddFileInTreeNode", Flags).Invoke(r, {part, tree, "Admin"})
                For Each child As TreeNode In tree.Nodes(0).Nodes
                    GetType(ClPDMrebuild).GetMethod("GetFileChecked", Flags).Invoke(r, {child, queued})
                Next
            End Using
            Assert.Equal("frame.sldasm", Assert.Single(queued).name)
            Assert.Equal(asm.File.ID, queued(0).EpdmFileID)
            ' Queued once, however often it is added.
            Dim list As New List(Of TaskConfigData.EPMRebuildFileList)
            Dim addIn = Addin017.Create(_vault)
            Addin017.Invoke(addIn, "addFileToList", queued(0), list)
            Addin017.Invoke(addIn, "addFileToList", queued(0), list)
            Assert.Single(list)
        End Sub

        <Fact>
        Public Sub TaskRebuildsSavesAndChecksInTheQueuedFiles()
            Cad("bracket.sldprt")
            Dim asm = Cad("frame.sldasm", "<Reference path=""bracket.sldprt"" configuration=""Default""/>")
            Dim r = Rebuild()
            Part013.Cad013.Dir()
            Dim sw = CType(FormatterServices.GetUninitializedObject(GetType(myPDMSWManager.myPDMSolidWorks.SolidWorks)), myPDMSWManager.myPDMSolidWorks.SolidWorks)
            sw.mcSolidWorks = New myPDMSWManager.myPDMSolidWorks.Application
            sw.mcModeldoc = New myPDMSWManager.myPDMSolidWorks.Modeldoc(sw.mcSolidWorks)
            Dim report = Part016.Report016.Create(Part016.Std016.NewFolder(), "PDMRebuild")
            Dim ok = report.AddGroup("OK"), errors = report.AddGroup("KO")
            For Each f In {New With {.n = "myPDMSW", .v = CObj(sw)}, New With {.n = "GroupReportOk", .v = CObj(ok)}, New With {.n = "GroupReportError", .v = CObj(errors)}}
                GetType(ClPDMrebuild).GetField(f.n, Flags).SetValue(r, f.v)
            Next
            r.G_swapp = New SolidWorks.Interop.sldworks.SldWorks
            Dim failed As New List(Of TaskConfigData.EPMRebuildFileList)

            r.SortAndUpdate(New List(Of TaskConfigData.EPMRebuildFileList) From {New TaskConfigData.EPMRebuildFileList("frame.sldasm", asm.File.ID, _vault.RootFolder.ID, "Admin", asm.FullPath)}, failed, "rebuilt")

            Assert.Empty(failed)
            Assert.Empty(errors.GetItems())
            Assert.Equal(asm.FullPath, Assert.Single(ok.GetItems()).NameFile)
            Dim file As IEdmFile5 = _vault.GetObject(EdmObjectType.EdmObject_File, asm.File.ID)
            Assert.False(file.IsLocked)
            Assert.Equal(2, file.CurrentVersion)
        End Sub

        <Fact>
        Public Sub TaskListsAQueuedFileWithNoLocalPathAsFailed()
            Cad("bracket.sldprt")
            Dim asm = Cad("frame.sldasm", "<Reference path=""bracket.sldprt"" configuration=""Default""/>")
            Dim gone = Cad("stand.sldasm", "<Reference path=""bracket.sldprt"" configuration=""Default""/>")
            Dim r = Rebuild()
            Part013.Cad013.Dir()
            Dim sw = CType(FormatterServices.GetUninitializedObject(GetType(myPDMSWManager.myPDMSolidWorks.SolidWorks)), myPDMSWManager.myPDMSolidWorks.SolidWorks)
            sw.mcSolidWorks = New myPDMSWManager.myPDMSolidWorks.Application
            sw.mcModeldoc = New myPDMSWManager.myPDMSolidWorks.Modeldoc(sw.mcSolidWorks)
            Dim report = Part016.Report016.Create(Part016.Std016.NewFolder(), "PDMRebuild")
            For Each f In {New With {.n = "myPDMSW", .v = CObj(sw)}, New With {.n = "GroupReportOk", .v = CObj(report.AddGroup("OK"))}, New With {.n = "GroupReportError", .v = CObj(report.AddGroup("KO"))}}
                GetType(ClPDMrebuild).GetField(f.n, Flags).SetValue(r, f.v)
            Next
            r.G_swapp = New SolidWorks.Interop.sldworks.SldWorks
            ' The second entry names a folder the vault doesn't hold, so its local path can't be had.
            Dim queued = {New TaskConfigData.EPMRebuildFileList("frame.sldasm", asm.File.ID, _vault.RootFolder.ID, "Admin", asm.FullPath),
                          New TaskConfigData.EPMRebuildFileList("stand.sldasm", gone.File.ID, 999999, "Admin", gone.FullPath) With {.LibFile = gone}}
            Dim failed As New List(Of TaskConfigData.EPMRebuildFileList)

            r.SortAndUpdate(queued.ToList(), failed, "rebuilt")

            Assert.Same(queued(1), Assert.Single(failed))
        End Sub

        <Fact>
        Public Sub UntickingANodeAlsoUnticksTheNodesAboveItThatKeepNothingTicked()
            Using dialog As New swffAddFileToRebuild()
                ' A part's where-used tree: frame uses it, line uses frame, plant uses line.
                Dim frame = dialog.swftvListDoc.Nodes.Add("bracket.sldprt").Nodes.Add("frame.sldasm")
                Dim line = frame.Nodes.Add("line.sldasm")
                Dim plant = line.Nodes.Add("plant.sldasm")
                plant.Checked = True
                Assert.True(frame.Checked)

                line.Checked = False

                Assert.False(plant.Checked)
                Assert.False(frame.Checked)
                Assert.False(frame.Parent.Checked)
            End Using
        End Sub

    End Class

End Namespace
