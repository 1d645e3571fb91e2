Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports Xunit

Namespace Part017

    ''' <summary>What the add-in's tasks read from the task and its selection before handing on to the other parts, behind the licence check.</summary>
    Public Class TaskToolsTests

        Private ReadOnly _vault As EdmVault5 = Part016.Vault016.NewVault()
        Private ReadOnly _std As myPDMStandard2013.Standard = Part016.Std016.Create()

        <Fact>
        Public Sub DocBundleTaskAnalysesTheSelectedFilesAndFoldersAndFailsWithNone()
            Addin017.Client(_std, _vault)
            Dim file = Part016.Vault016.AddFile(_vault, "frame.sldasm")
            Dim folder As IEdmFolder5 = _vault.RootFolder.AddFolder(0, "parts")
            Dim task As New myPDMtools_SaveLoadOptions(Of TaskConfigData)
            task.Configuration.DocBundle_Task_TypeProcess = TaskConfigData.enDocBundleTaskType.analyse
            Dim handler = TorteLin.myPDMtools.DocBundleEventHandler.INSTANCE(_std, New myPDMtools_SaveLoadOptions(Of TaskConfigData), task, Addin017.Create(_vault))
            Dim files As New List(Of ePDMFile), folders As New List(Of IEdmFolder5)
            ' The host's selection: a file (type 1) and a folder (type 2, its ID first).
            Dim data() As EdmCmdData = {New EdmCmdData With {.mlObjectID1 = file.File.ID, .mlObjectID2 = _vault.RootFolder.ID, .mlLongData1 = 1},
                                        New EdmCmdData With {.mlObjectID1 = folder.ID, .mlObjectID2 = _vault.RootFolder.ID, .mlLongData1 = 2}}

            Dim args() As Object = {_vault, data, files, folders}
            GetType(TorteLin.myPDMtools.DocBundleEventHandler).GetMethod("GetAllDocumentsToProcess", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(handler, args)
            files = CType(args(2), List(Of ePDMFile))

            Assert.Equal("frame.sldasm", Assert.Single(files).Name)
            Assert.Equal(folder.ID, Assert.Single(folders).ID)

            ' With nothing to analyse the run fails.
            Dim run As New EdmTaskInstance(_vault, "Bundle")
            handler.OnTaskRun(_vault, {New EdmCmdData With {.mlLongData1 = 1}}, run, 0)
            Assert.Equal(EdmTaskStatus.EdmTaskStat_DoneFailed, run.GetStatus())
        End Sub

        <Fact>
        Public Sub ScheduledTaskTakesTheFilesOfItsNamedListAtTheirListedVersion()
            Dim a = Part016.Vault016.AddFile(_vault, "a.sldprt")
            Dim root = CStr(_vault.RootFolder.ID)
            ' The list as the add-file task leaves it: a file at version 1, and one no longer in the vault.
            _std.mcPdm.AddFileToTaskList(_vault, "Workshop", New List(Of TaskListDocPublication.FileList) From {
                New TaskListDocPublication.FileList("a.sldprt", CStr(a.File.ID), root, 1, "Admin", a.FullPath),
                New TaskListDocPublication.FileList("gone.sldprt", "9999", root, 1, "Admin", "gone.sldprt")})
            Dim errors As New List(Of TaskListDocPublication.FileList)
            Dim args() As Object = {_std, New EdmTaskInstance(_vault, "Actions"), New myPDMtools_SaveLoadOptions(Of TaskConfigData), _vault, Nothing, "Workshop", errors}

            Dim files = CType(Addin017.Invoke(Addin017.Create(_vault), "GetFilesAndParentsList", args), List(Of ePDMFile))

            Assert.Equal("a.sldprt", Assert.Single(files).Name)
            Assert.Equal(1, files(0).Version)
            Assert.Equal("gone.sldprt", Assert.Single(errors).name)
        End Sub

        <Fact>
        Public Sub TaskNotificationStaysShownUntilTheUserClicksIt()
            Dim before = Application.OpenForms.Cast(Of Form)().ToList()
            ' As a task tells the user that it starts; the call does not wait for the balloon.
            Addin017.Invoke(Addin017.Create(_vault), "NotifyStatus", "RevisionTable", "Started")
            Dim balloon = Assert.Single(Application.OpenForms.Cast(Of Form)().Except(before))
            Assert.True(balloon.Visible)
            ' The user clicks it away.
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(balloon, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Assert.Empty(Application.OpenForms.Cast(Of Form)().Except(before))
        End Sub

    End Class

End Namespace
