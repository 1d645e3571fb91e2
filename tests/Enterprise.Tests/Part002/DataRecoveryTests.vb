Imports System.IO
Imports System.Runtime.Serialization
Imports DataRecovery
Imports EPDM.Interop.epdm
Imports Xunit

Namespace Part002

    ''' <summary>
    ''' The import/export program's workers as its wizard starts them, from behind Standard's
    ''' password check, on a new vault of the stand-in; the form itself hosts a WPF title and can't
    ''' be created here.
    ''' </summary>
    Friend Class Run002
        ''' <summary>
        ''' Mono can't lay out the main form (its WPF title's assemblies are missing). The first method
        ''' compiled that reaches a member of the form fails once; after that, such methods compile and
        ''' only the form's members fail where they run, as they do with no form. A class holding the
        ''' form in a field and laid out after that failure fails too: the workers are laid out first.
        ''' </summary>
        Private Shared ReadOnly FormFailed As Boolean = FailFormOnce()

        Private Shared Function FailFormOnce() As Boolean
            For Each name In {"clCopy", "clImport", "clExtract", "ServiceCheckIn", "Talsaro.EPDM.DataRecovery.ServiceDependencies", "My.MyProject+MyForms"}
                FormatterServices.GetUninitializedObject(GetType(clCopy).Assembly.GetType("DataRecovery." & name, True))
            Next
            Try
                Activator.CreateInstance(GetType(clCopy).Assembly.GetType("DataRecovery.Talsaro.EPDM.DataRecovery.frmDataRecovery", True))
            Catch ex As TypeLoadException
                Return True
            End Try
            Return False
        End Function

        Public ReadOnly Vault As EdmVault5 = Part016.Vault016.NewVault()
        Public ReadOnly Std As myPDMStandard2013.Standard = Part016.Std016.Create()

        Function NewCopy(ByVal settings As clSettingsCopy) As clCopy
            Dim c As New clCopy(Std, Nothing, Vault, Stopwatch.StartNew(), settings.lstFilesCopied)
            c.clSettings = settings
            Return c
        End Function

        ''' <summary>A Windows folder with the given files, each holding its own name.</summary>
        Shared Function Source(ParamArray names() As String) As String
            Dim d = Path.Combine(Part016.Std016.NewFolder(), "Projects", "Drawings")
            For Each n In names
                Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(d, n)))
                File.WriteAllText(Path.Combine(d, n), n)
            Next
            Return d
        End Function
    End Class

    Public Class DataRecoveryTests

        <Fact>
        Public Sub AListedFolderGoesBelowItsPathFromTheStartFolderAndMissingLinesAreKept()
            Dim r As New Run002()
            Dim src = Run002.Source("a.txt", "Sub\c.txt")
            Dim list = Path.Combine(Part016.Std016.NewFolder(), "list.txt")
            File.WriteAllText(list, src & "\" & vbCrLf & vbCrLf & Path.Combine(src, "missing") & vbCrLf)
            Dim settings As New clSettingsCopy With {.stxtFolderEPDM = r.Vault.RootFolderPath, .blRecurcive = True, .TypeCopy = clDeclare.CopyType.eFile,
                .blAddFolderInPDM = True, .FolderStartToCopyInPDM = Path.GetDirectoryName(Path.GetDirectoryName(src)) & "/"}
            Dim parent = CType(r.Vault.RootFolder, IEdmFolder5).AddFolder(0, "Projects")
            Dim copy = r.NewCopy(settings)
            Dim folders As New List(Of clDeclare.FolderEPDM)
            Dim notFound As Boolean
            Assert.True(copy.GetFoldersToCopy_TxtFile(list, folders, notFound))
            Dim f = folders.Single()
            Assert.Equal(parent.ID, f.cFolderEPDMParentID)
            Assert.Equal(Path.Combine(src, "Sub"), f.cFolderChilds.Single().cFolderWindows)
            Assert.True(notFound)
            Assert.Equal({Path.Combine(src, "missing")}, settings.lstFolderOrFileNotFound)
        End Sub

        <Fact>
        Public Sub AnUnattendedRunStopsAtItsDurationButNotBeforeItsClockTime()
            Dim watch = Stopwatch.StartNew()
            Assert.True(clShared.CheckCloseAuto("00:00", myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess.Nocturne, watch))
            Assert.False(clShared.CheckCloseAuto("23:59", myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess.Nocturne, watch))
            If Date.Now.Hour < 23 Then
                Dim later = (Date.Now.Hour + 1).ToString("00") & ":00"
                Assert.False(clShared.CheckCloseAuto(later, myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess.Diurne, watch))
            End If
            ' A stop time that can't be read never stops the run.
            Assert.False(clShared.CheckCloseAuto("", myPDMStandard2013.DataRecovery.DataRecoveryConfigData.enTimeProcess.Nocturne, watch))
        End Sub

        ''' <summary>A file of the vault whose revision scheme counts with the given mask.</summary>
        Private Shared Function RevisedFile(ByVal r As Run002, ByVal mask As String, Optional ByVal schemeId As Integer = 1, Optional ByVal componentId As Integer = 1) As IEdmFile6
            Dim data = Path.Combine(r.Vault.RootFolderPath, "vault.pdm.xml")
            Dim x = XDocument.Load(data)
            If x.Root.Element("revisions") Is Nothing Then x.Root.Add(<revisions/>)
            x.Root.Element("revisions").Add(<scheme id=<%= schemeId %> name="Rev" format=<%= "%" & componentId %>><component id=<%= componentId %> name="Letter" data=<%= mask %>/></scheme>)
            x.Save(data)
            Return CType(Part016.Vault016.AddFile(r.Vault, "plate.txt").File, IEdmFile6)
        End Function

        <Fact>
        Public Sub ARevisionFromTheSheetSetsTheCounterOfTheSchemesMaskAndARevisionOutsideItIsRefused()
            Dim r As New Run002()
            Dim import As New clImport(r.Std, Nothing, r.Vault, Nothing, "", "", Nothing, Stopwatch.StartNew())
            Dim f = RevisedFile(r, "%C")
            Dim err = ""
            Assert.True(import.SetAndIncrementRevision(r.Vault, f, "C", err, True))
            f.Refresh()
            ' C is the third letter; the revision is then incremented once.
            Assert.Equal("4", f.CurrentRevision)
            Assert.False(import.SetAndIncrementRevision(r.Vault, f, "12", err, True))
            f.Refresh()
            Assert.Equal("4", f.CurrentRevision)
        End Sub

        <Fact>
        Public Sub ARevisionSchemeWhoseComponentIdHasTwoDigitsSetsTheCounterOfThatComponent()
            Dim r As New Run002()
            Dim f = RevisedFile(r, "%C", 2, 12)
            Dim import As New clImport(r.Std, Nothing, r.Vault, Nothing, "", "", Nothing, Stopwatch.StartNew())
            Dim err = ""
            Assert.True(import.SetAndIncrementRevision(r.Vault, f, "C", err, True))
            ' C is the third letter; the revision is then incremented once.
            Assert.Equal("4", XDocument.Load(Path.Combine(r.Vault.RootFolderPath, "vault.pdm.xml")).Root.Element("files").Elements("file").Single(Function(e) CInt(e.Attribute("id")) = f.ID).Attribute("revCounter").Value)
        End Sub

    End Class

End Namespace
