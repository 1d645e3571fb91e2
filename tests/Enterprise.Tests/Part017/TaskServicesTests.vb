Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports Xunit

Namespace Part017

    ''' <summary>
    ''' The services that the add-in's tasks and card actions run on the files they are given, on a
    ''' vault folder the test makes, with the common library behind its password check.
    ''' </summary>
    Public Class TaskServicesTests

        Private Shared Function Pdf(ByVal folder As String, ByVal name As String) As String
            Dim p = Path.Combine(folder, name)
            Dim doc As New PdfDocument
            doc.Pages.Add()
            doc.Save(p)
            doc.Close(True)
            Return p
        End Function

        <Fact>
        Public Sub StampPdfStampsThePdfItIsGiven()
            Dim s = Part016.Std016.Create()
            Dim vault = Part016.Vault016.NewVault()
            Dim pdfId = vault.RootFolder.AddFile(0, Pdf(Part016.Std016.NewFolder(), "bracket.pdf"))
            Dim stamp As New ePDMFile(vault, vault.GetObject(EdmObjectType.EdmObject_File, pdfId), vault.RootFolder)
            Dim options As New TorteLin.StampPDF.StampPDFConfigurationManagement(Of TorteLin.StampPDF.StampPDFConfigData)
            options.Configuration.Text = "APPROVED"

            Assert.True(New TorteLin.StampPDF.StampPDFservices(vault, s, "stamped", False, False).Work(New List(Of ePDMFile) From {stamp}, options, New List(Of ePDMFile)))

            Assert.NotEqual(clPDM.StatusTaskPropertiesFiles.err, stamp.Status)
            Dim stamped As New PdfLoadedDocument(stamp.FullPath)
            Assert.Contains("APPROVED", stamped.Pages(0).ExtractText())
            stamped.Close(True)
        End Sub

        <Fact>
        Public Sub StampPdfFailsTheFileWhoseCalculatedPictureIsNotInTheVault()
            Dim s = Part016.Std016.Create()
            Dim vault = Part016.Vault016.NewVault()
            Dim part = Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Dim options As New TorteLin.StampPDF.StampPDFConfigurationManagement(Of TorteLin.StampPDF.StampPDFConfigData)
            options.Configuration.UsedPicture = True
            options.Configuration.PictureCalculateName = Path.Combine(vault.RootFolderPath, "logo.png")

            Assert.True(New TorteLin.StampPDF.StampPDFservices(vault, s, "", False, False).Work(New List(Of ePDMFile) From {part}, options, New List(Of ePDMFile)))

            Assert.Equal(clPDM.StatusTaskPropertiesFiles.err, part.Status)
        End Sub

        <Fact>
        Public Sub TaskPropertiesWriteTheGroupsValuesOnTheFilesCard()
            Dim s = Part016.Std016.Create()
            Dim vault = Part016.Vault016.NewVault()
            Dim part = Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Dim card As IEdmEnumeratorVariable5 = part.File.GetEnumeratorVariable()
            card.SetVar("Description", "", "")
            card.Flush()
            Dim prop As New TorteLin.TaskProperties.TaskPropertiesConfigData.clProperties With {
                .Type = TorteLin.TaskProperties.TaskPropertiesConfigData.enmTypeProperty.CustomField,
                .CustomField = New TorteLin.TaskProperties.TaskPropertiesConfigData.clCustomFiled("Description", "Part |I#name|")}
            Dim groups As New List(Of TorteLin.TaskProperties.TaskPropertiesConfigData.clTaskPropertiesGroup) From {
                New TorteLin.TaskProperties.TaskPropertiesConfigData.clTaskPropertiesGroup("all", TorteLin.TaskProperties.TaskPropertiesConfigData.enmGroupCondition.Always, "", TorteLin.TaskProperties.TaskPropertiesConfigData.enmTypeEgality.Equale, "", New List(Of TorteLin.TaskProperties.TaskPropertiesConfigData.clProperties) From {prop})}
            Dim files As New List(Of ePDMFile) From {part}
            Dim service As New TorteLin.TaskProperties.TaskPropertiesService(s, vault, files)
            Dim comment As String = ""

            Assert.True(service.ProcessTaskPropertiesFile(part, Nothing, groups, service, comment, Nothing, Nothing, False))

            Dim value As Object = Nothing
            part.File.GetEnumeratorVariable().GetVar("Description", "", value)
            Assert.StartsWith("Part bracket", CStr(value))
        End Sub

        <Fact>
        Public Sub TaskPropertiesFailTheFileWhoseCounterVariableIsMissing()
            Dim s = Part016.Std016.Create()
            Dim vault = Part016.Vault016.NewVault()
            Dim part = Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Dim prop As New TorteLin.TaskProperties.TaskPropertiesConfigData.clProperties With {
                .Type = TorteLin.TaskProperties.TaskPropertiesConfigData.enmTypeProperty.Counter,
                .Counter = New TorteLin.TaskProperties.TaskPropertiesConfigData.clCounter("Serial", "1", False)}
            Dim groups As New List(Of TorteLin.TaskProperties.TaskPropertiesConfigData.clTaskPropertiesGroup) From {
                New TorteLin.TaskProperties.TaskPropertiesConfigData.clTaskPropertiesGroup("all", TorteLin.TaskProperties.TaskPropertiesConfigData.enmGroupCondition.Always, "", TorteLin.TaskProperties.TaskPropertiesConfigData.enmTypeEgality.Equale, "", New List(Of TorteLin.TaskProperties.TaskPropertiesConfigData.clProperties) From {prop})}
            Dim service As New TorteLin.TaskProperties.TaskPropertiesService(s, vault, New List(Of ePDMFile) From {part})
            Dim comment As String = ""

            ' The vault has no variable Serial, so the file gets no number and is not passed.
            Assert.False(service.ProcessTaskPropertiesFile(part, Nothing, groups, service, comment, Nothing, Nothing, False))
            Assert.Equal(clPDM.StatusTaskPropertiesFiles.KO, part.Status)
        End Sub

        ''' <summary>A card's CopyFile action on the card's file, to the folder given; the card's Project is set when one is given.</summary>
        Private Shared Function CopyCardFile(ByVal vault As EdmVault5, ByVal folder As String, Optional ByVal name As String = "A100.txt", Optional ByVal project As String = Nothing) As Boolean
            Dim part = Part016.Vault016.AddFile(vault, name)
            If project IsNot Nothing Then
                Dim card As IEdmEnumeratorVariable5 = part.File.GetEnumeratorVariable()
                card.SetVar("Project", "", project)
                card.Flush()
            End If
            Dim options As New TorteLin.CopyFile.CopyFileConfigurationManagement(Of TorteLin.CopyFile.CopyFileConfigData)
            options.Configuration.NewPath = folder
            Dim setting As String = ""
            options.SaveConfigurationToConfigString(setting)
            Dim cmd As New EdmCmd With {.mpoVault = vault}
            Dim data = {New EdmCmdData With {.mlObjectID1 = part.File.ID, .mlObjectID2 = part.ParentFolder.ID}}
            Return New TorteLin.CardActionsCommandCopyFile().Run(New CardActions.CardAction With {.SerializedActionSetting = setting}, Part016.Std016.Create(), cmd, data, Nothing, Nothing)
        End Function

        <Fact>
        Public Sub CopyFileCopiesTheCardsFileToADiskFolder()
            Dim target = Path.Combine(Part016.Std016.NewFolder(), "Copies")
            Assert.True(CopyCardFile(Part016.Vault016.NewVault(), target))
            Assert.Equal("A100.txt", File.ReadAllText(Path.Combine(target, "A100.txt")))
        End Sub

        <Fact>
        Public Sub CopyFileCopiesTheCardsFileIntoAVaultFolder()
            Dim vault = Part016.Vault016.NewVault()
            Dim copies = vault.RootFolder.AddFolder(0, "Copies")
            Assert.True(CopyCardFile(vault, copies.LocalPath))
            Assert.NotNull(vault.GetFileFromPath(Path.Combine(copies.LocalPath, "A100.txt")))
        End Sub

        <Fact>
        Public Sub CopyFileCreatesTheMissingVaultFolderBuiltFromTheCardsValues()
            Dim vault = Part016.Vault016.NewVault()
            Dim target = vault.RootFolderPath & "\Archive\|Project|"
            Assert.True(CopyCardFile(vault, target, "A100.txt", "Alpha"))
            Assert.True(CopyCardFile(vault, target, "A200.txt", "Beta"))
            Assert.NotNull(vault.GetFileFromPath(Path.Combine(vault.RootFolderPath, "Archive", "Alpha", "A100.txt")))
            Assert.NotNull(vault.GetFileFromPath(Path.Combine(vault.RootFolderPath, "Archive", "Beta", "A200.txt")))
        End Sub

        <Fact>
        Public Sub CopyFileOnAFolderCardHasNothingToCopyAndSucceeds()
            Dim vault = Part016.Vault016.NewVault()
            Dim folder = vault.RootFolder.AddFolder(0, "Orders")
            Dim options As New TorteLin.CopyFile.CopyFileConfigurationManagement(Of TorteLin.CopyFile.CopyFileConfigData)
            options.Configuration.NewPath = Path.Combine(Part016.Std016.NewFolder(), "Copies")
            Dim setting As String = ""
            options.SaveConfigurationToConfigString(setting)
            Dim action As New CardActions.CardAction With {.SerializedActionSetting = setting}
            Dim data = {New EdmCmdData With {.mlObjectID1 = 0, .mlObjectID2 = folder.ID}}

            Assert.True(New TorteLin.CardActionsCommandCopyFile().Run(action, Part016.Std016.Create(), New EdmCmd With {.mpoVault = vault}, data, Nothing, Nothing))
            Assert.Equal(CardActions.ActionStatus.Success, action.ActionStatus)
        End Sub

        <Fact>
        Public Sub StampPdfActionFindsAndStampsTheCardsPdf()
            Dim vault = Part016.Vault016.NewVault()
            Dim part = Part016.Vault016.AddFile(vault, "A100.txt")
            Dim pdfFolder = vault.RootFolder.AddFolder(0, "PDF")
            Dim stampedPdf As IEdmFile5 = vault.GetObject(EdmObjectType.EdmObject_File, pdfFolder.AddFile(0, Pdf(Part016.Std016.NewFolder(), "A100.PDF")))
            stampedPdf.UnlockFile(0, "added")
            Dim options As New TorteLin.StampPDF.StampPDFConfigurationManagement(Of TorteLin.StampPDF.StampPDFConfigData)
            options.Configuration.Text = "APPROVED"
            Dim setting As String = ""
            options.SaveConfigurationToConfigString(setting)
            Dim cmd As New EdmCmd With {.mpoVault = vault}
            Dim data = {New EdmCmdData With {.mlObjectID1 = part.File.ID, .mlObjectID2 = part.ParentFolder.ID}}

            Assert.True(New TorteLin.CardActionsCommandStampPDF().Run(New CardActions.CardAction With {.SerializedActionSetting = setting}, Part016.Std016.Create(), cmd, data, Nothing, Nothing))

            Dim stamped As New PdfLoadedDocument(stampedPdf.GetLocalPath(pdfFolder.ID))
            Assert.Contains("APPROVED", stamped.Pages(0).ExtractText())
            stamped.Close(True)
        End Sub

    End Class

End Namespace
