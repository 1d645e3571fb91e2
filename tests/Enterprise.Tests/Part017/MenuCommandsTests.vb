Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools
Imports Xunit

Namespace Part017

    ''' <summary>The work of menu commands behind their licence check: the vault links put on the clipboard, the trace of a file's workflow.</summary>
    Public Class MenuCommandsTests

        Private ReadOnly _std As myPDMStandard2013.Standard = Part016.Std016.Create()

        <Fact>
        Public Sub CopyLinkGivesTheVaultLinksOfTheFileAndTheHtmlClipboardFormat()
            Dim vault = Part016.Vault016.NewVault()
            Dim file = Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Dim service As New TorteLin.CopyLink.clServiceCopyLink(_std, vault, New List(Of TorteLin.CopyLink.clServiceCopyLink.CopyLinkFile), New myPDMtools_SaveLoadOptions(Of TaskConfigData))
            Dim link = GetType(TorteLin.CopyLink.clServiceCopyLink).GetMethod("AddLinkToText", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' 5 = open, 4 = view (the link kinds).
            Assert.Equal("conisio://" & vault.Name & "/open?projectid=" & vault.RootFolder.ID & "&documentid=" & file.File.ID & "&objecttype=1&version=1",
                         link.Invoke(service, {vault.Name, file.File.ID, 1, vault.RootFolder.ID, 5}))
            Assert.StartsWith("conisio://" & vault.Name & "/view?", CStr(link.Invoke(service, {vault.Name, file.File.ID, 1, vault.RootFolder.ID, 4})))

            ' The clipboard's HTML format: its header gives where the fragment starts and ends.
            Dim html As String = service.PutHTMLClipboard("<table>links</table>")
            Dim offset = Function(key As String) CInt(html.Split({vbNewLine}, StringSplitOptions.None).First(Function(l) l.StartsWith(key)).Substring(key.Length))
            Assert.Equal("<table>links</table>", html.Substring(offset("StartFragment:"), offset("EndFragment:") - offset("StartFragment:")))
            Assert.Equal(html.Length, offset("EndHTML:"))
            Assert.StartsWith("<HTML>", html.Substring(offset("StartHTML:")))
        End Sub

        <Fact>
        Public Sub TraceWorkflowStartsFromTheFilesState()
            Dim vault = Part016.Vault016.NewVault()
            Dim file = Part016.Vault016.AddFile(vault, "bracket.sldprt")
            Assert.Equal(file.File.CurrentState.ID, TorteLin.EpdmTraceWorkflow.CoreService.Instance.GetStateId(file.File))

            ' (Its drawing, ViewService, reports failures through a WPF message box, which Mono can't load.)
        End Sub

        <Fact>
        Public Sub CopyLinkHtmlClipboardOffsetsCountTheBytesOfAccentedNames()
            Dim service As New TorteLin.CopyLink.clServiceCopyLink(_std, Part016.Vault016.NewVault(), New List(Of TorteLin.CopyLink.clServiceCopyLink.CopyLinkFile), New myPDMtools_SaveLoadOptions(Of TaskConfigData))
            Dim html As String = service.PutHTMLClipboard("<table>Équerre pliée</table>")
            ' The clipboard holds the HTML format as UTF-8, and its header's offsets count those bytes.
            Dim bytes = System.Text.Encoding.UTF8.GetBytes(html)
            Dim offset = Function(key As String) CInt(html.Split({vbNewLine}, StringSplitOptions.None).First(Function(l) l.StartsWith(key)).Substring(key.Length))
            Assert.Equal("<table>Équerre pliée</table>", System.Text.Encoding.UTF8.GetString(bytes, offset("StartFragment:"), offset("EndFragment:") - offset("StartFragment:")))
            Assert.Equal(bytes.Length, offset("EndHTML:"))
        End Sub

        <Fact>
        Public Sub TraceWorkflowDrawsTheLineOfATransitionWithTwoNodes()
            Dim nodes As New DataTable
            For i As Integer = 0 To 5
                nodes.Columns.Add("c" & i, GetType(Integer))
            Next
            ' XPos and YPos are columns 4 and 5: a straight transition from (10,50) to (190,50).
            nodes.Rows.Add(0, 0, 0, 0, 10, 50)
            nodes.Rows.Add(0, 0, 0, 1, 190, 50)
            Dim transitions As New DataTable
            transitions.Rows.Add()
            Using picture As New Drawing.Bitmap(200, 100), g = Drawing.Graphics.FromImage(picture)
                g.Clear(Drawing.Color.White)
                TorteLin.EpdmTraceWorkflow.ViewService.Instance.DrawWorkflowTransitionArrowNode(g, transitions, {nodes})
                Assert.NotEqual(Drawing.Color.White.ToArgb(), picture.GetPixel(100, 50).ToArgb())
            End Using
        End Sub

    End Class

End Namespace
