Imports System.IO
Imports System.Runtime.Serialization
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports DocPublication_2014
Imports DocPublication_2014.DocPublication
Imports Xunit

Namespace Part005

    ''' <summary>A vault with one checked-in file, and the publication options as the option page stores them.</summary>
    Friend Module Pub005
        Function AddFile(ByVal vault As EdmVault5, ByVal source As String) As ePDMFile
            Dim root As IEdmFolder5 = vault.RootFolder
            Dim edmFile As IEdmFile5 = vault.GetObject(EdmObjectType.EdmObject_File, root.AddFile(0, source))
            edmFile.UnlockFile(0, "added")
            Return New ePDMFile(vault, edmFile, root)
        End Function

        Function Options(ByVal change As Action(Of DocPublicationTaskConfigData)) As String
            Dim mng As New DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
            change(mng.Configuration)
            Dim s As String = ""
            mng.SaveConfigurationToConfigString(s)
            Return s
        End Function

        ''' <summary>The engine as 003 makes it; its CAD helper, behind 013's password check, as 013's tests make it.</summary>
        Function NewEngine(ByVal vault As EdmVault5, ByVal settings As String) As GenerateDoc
            Part013.Cad013.Dir()
            Dim std = Part016.Std016.Create()
            Dim engine As New GenerateDoc(vault, std, New myPDMtools_SaveLoadOptions(Of TaskConfigData)(), settings)
            Dim sw = CType(FormatterServices.GetUninitializedObject(GetType(myPDMSWManager.myPDMSolidWorks.SolidWorks)), myPDMSWManager.myPDMSolidWorks.SolidWorks)
            sw.mcSolidWorks = New myPDMSWManager.myPDMSolidWorks.Application
            GetType(GenerateDoc).GetField("myPDMSW", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(engine, sw)
            engine.SetOptions = settings
            Return engine
        End Function
    End Module

    Public Class DocPublicationTests

        <Fact>
        Public Sub ACadPartIsConvertedToPdfAtTheGivenPath()
            Dim vault = Part016.Vault016.NewVault()
            Dim file = Pub005.AddFile(vault, Part013.Cad013.Part())
            ' A folder beside the program: the engine reads "/" in a folder as a character a name may not hold.
            Dim outDir = "pub005-" & Guid.NewGuid().ToString("N")
            Dim engine = Pub005.NewEngine(vault, Pub005.Options(Sub(c) c.blGenerateSW = True))
            ' The run's report is behind 016's password check, which this engine's caller passes;
            ' the file is written before the report.
            engine.Convert(file, Path.Combine(outDir, "bracket.pdf"))
            engine.Dispose()
            Dim text = IO.File.ReadAllText(Path.Combine(outDir, "bracket.pdf"))
            Directory.Delete(outDir, True)
            Assert.StartsWith("%PDF", text)
        End Sub

    End Class

End Namespace
