Imports System.IO
Imports EPDM.Interop.epdm
Imports Xunit

Namespace Part017

    ''' <summary>A card's button that starts a vault task on the card's file or folder, behind the licence check.</summary>
    Public Class CardButtonTests

        <Fact>
        Public Sub StartTaskButtonQueuesTheNamedTaskOnTheCardsFile()
            Dim vault = Part016.Vault016.NewVault()
            Dim task As New EdmTaskInstance(vault, "Publish PDF", False)
            Dim data = Addin017.Data(vault, "bracket.sldprt")
            Dim cmd As New EdmCmd With {.mpoVault = vault, .meCmdType = EdmCmdType.EdmCmd_CardButton, .mbsComment = "myPDMtools.StartTask.publish pdf"}

            Addin017.Invoke(Addin017.Create(vault), "StartTaskPDM", cmd, data, Part016.Std016.Create())

            Dim run = XDocument.Load(Path.Combine(vault.RootFolderPath, "vault.pdm.xml")).Descendants("task").Single().Element("run")
            Dim item = run.Element("item")
            Assert.Equal(data(0).mlObjectID1, CInt(item.Attribute("id")))
            Assert.Equal(vault.RootFolder.ID, CInt(item.Attribute("parent")))
            Assert.Equal(1, CInt(item.Attribute("version")))
        End Sub

        <Fact>
        Public Sub StartTaskButtonOnAFolderCardQueuesTheTaskOnTheFolder()
            Dim vault = Part016.Vault016.NewVault()
            Dim task As New EdmTaskInstance(vault, "Publish PDF", False)
            Dim folder = vault.RootFolder.AddFolder(0, "Orders")
            Dim data = {New EdmCmdData With {.mlObjectID1 = 0, .mlObjectID2 = folder.ID, .mbsStrData1 = ""}}
            Dim cmd As New EdmCmd With {.mpoVault = vault, .meCmdType = EdmCmdType.EdmCmd_CardButton, .mbsComment = "myPDMtools.StartTask.publish pdf"}

            Addin017.Invoke(Addin017.Create(vault), "StartTaskPDM", cmd, data, Part016.Std016.Create())

            Dim item = XDocument.Load(Path.Combine(vault.RootFolderPath, "vault.pdm.xml")).Descendants("task").Single().Element("run").Element("item")
            Assert.Equal(CInt(EdmObjectType.EdmObject_Folder), CInt(item.Attribute("type")))
            Assert.Equal(folder.ID, CInt(item.Attribute("parent")))
        End Sub

    End Class

End Namespace
