Imports System.IO
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports Xunit

Namespace Part017

    ''' <summary>
    ''' The add-in as the PDM host drives it: created, asked for its commands and hooks, then sent
    ''' a hook through OnCmd, on a vault folder the test makes. Its menu commands stop at Standard's
    ''' password check; the licence check they make next is tried from behind it.
    ''' </summary>
    Public Class GenerateTests

        Private Shared Function NewVault() As EdmVault5Class
            Dim root As String = Path.Combine(Path.GetTempPath(), "Part017-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(root)
            Dim vault As New EdmVault5Class()
            vault.LoginAuto(root, 0)
            Return vault
        End Function

        Private Shared Function AddFile(vault As EdmVault5Class, name As String) As EdmCmdData
            Dim src As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "-" & name)
            File.WriteAllText(src, "part")
            Dim id As Integer = vault.RootFolder.AddFile(0, src, name)
            Return New EdmCmdData With {.mlObjectID1 = id, .mlObjectID2 = vault.RootFolder.ID, .mlObjectID3 = vault.RootFolder.ID}
        End Function

        <Fact>
        Public Sub GetAddInInfoRegistersTheHooksAndTheTwoCommandsOutsideTheExplorer()
            Dim vault As EdmVault5Class = NewVault()
            Dim mgr As New EdmCmdMgr()
            Dim info As New EdmAddInInfo()
            Dim addIn As IEdmAddIn5 = New TorteLin.myPDMtools.Generate()

            addIn.GetAddInInfo(info, vault, mgr)

            Assert.Equal("myPDMtools", info.mbsAddInName)
            Assert.Equal(20250603, info.mlAddInVersion)
            ' The test runner is neither the explorer nor the admin tool: only the register and
            ' launch commands, in the administration menu.
            Assert.Equal({10, 1000}, mgr.Commands.Select(Function(c) c.CmdID).ToArray())
            Assert.All(mgr.Commands, Sub(c) Assert.Equal(512, c.Flags))
            Assert.Equal("Register myPDMtools", mgr.Commands(0).MenuString)
            ' Every hook OnCmd handles is registered, the numbered ones as the code gives them.
            For Each h As EdmCmdType In {CType(9, EdmCmdType), CType(37, EdmCmdType), CType(40, EdmCmdType), CType(43, EdmCmdType),
                                         EdmCmdType.EdmCmd_PreAdd, EdmCmdType.EdmCmd_PostAdd, EdmCmdType.EdmCmd_PostUnlock, EdmCmdType.EdmCmd_TaskLaunchButton}
                Assert.Contains(h, mgr.Hooks)
            Next
        End Sub

        <Fact>
        Public Sub PreStateHookRecordsTheTransitionOfEachFile()
            Dim vault As EdmVault5Class = NewVault()
            Dim d As EdmCmdData = AddFile(vault, "a.sldprt")
            d.mlObjectID3 = 12 : d.mlLongData1 = 3 : d.mlLongData2 = 4 : d.mlObjectID4 = 7
            Dim data() As EdmCmdData = {d, New EdmCmdData()}
            Dim cmd As New EdmCmd With {.meCmdType = EdmCmdType.EdmCmd_PreState, .mpoVault = vault, .mbsComment = ""}

            Dim addIn As IEdmAddIn5 = New TorteLin.myPDMtools.Generate()
            addIn.OnCmd(cmd, data)

            Dim value As String = Nothing
            Dim dict As IEdmDictionary5 = vault.GetDictionary("myPDMtools_PreStateInfo", False)
            Assert.True(dict.StringGetAt(CStr(d.mlObjectID1), value))
            Assert.Equal("IDTransition:=12;IDSourceState:=3;IDDestinationState:=4;IDUser:=7", value)
            ' The item with no file is skipped.
            Assert.False(dict.StringGetAt("0", value))
            Assert.Equal(0, cmd.mbCancel)
        End Sub

        <Fact>
        Public Sub LicenceRefusedIsRecordedAndTheRegistrationCheckFails()
            Dim vault As EdmVault5Class = NewVault()
            ' A menu command's Standard stops at its password check; the check begins behind it.
            Dim std As myPDMStandard2013.Standard = Part016.Std016.Create()
            Dim check = GetType(TorteLin.myPDMtools.Generate).GetMethod("CheckRegistration", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

            ' The licence agreement is shown first; the user declines it.
            Dim shown As New List(Of String)
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            shown.Add(f.GetType().Name)
                                            f.DialogResult = DialogResult.Cancel
                                            f.Close()
                                        Next
                                    End Sub
            closer.Start()
            Dim ok = CBool(check.Invoke(New TorteLin.myPDMtools.Generate(), New Object() {vault, True, std}))
            closer.Stop()

            Assert.False(ok)
            Assert.Equal({"swfLicence"}, shown.ToArray())
            Dim value As String = Nothing
            Assert.True(vault.GetDictionary("myPDMtools", False).StringGetAt("Licence", value))
            Assert.Equal("false", value)
        End Sub

    End Class

End Namespace
