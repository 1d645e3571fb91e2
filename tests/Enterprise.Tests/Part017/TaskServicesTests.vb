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

    End Class

End Namespace
