' Wraps an AutoCAD COM session that turns DWG/DXF drawings into PDFs. The constructor takes the
' sheet mode and the Model-layout flag from the task configuration. ConvertFile starts AutoCAD on
' first use, keeps the instance in acApp for later calls, and opens, plots and closes one drawing
' per call. The caller's ByRef blRestart flag is shared state: ConvertFile sets it after any
' exception, and the next call then creates the instance again. ConvertWith32Bits hands the work
' to an external program instead, exchanging options and results through XML files in a fresh
' temporary folder.
Imports System.IO
Imports Autodesk.AutoCAD.Interop
Imports DocPublication_2014.DocPublication

''' <summary>
''' Converts a DWG/DXF drawing to PDF through AutoCAD, with the plotter and plot style of the task
''' (PDF_AutoCAD_Traceur, PDF_AutoCAD_styleSheet) and the sheet mode of the DraftSight options.
''' ConvertWith32Bits does the same in the program ConvertACAD.exe, which reports its files in
''' data.xml.
''' </summary>
Public Class clConvertAutoCAD

    ''' <summary>Same values as ClDraftSightConvert.TypeExport.</summary>
    Enum TypeExport
        ActiveSheet = 0
        AllSheetInSeparateFile = 1
        AllSheetInSame = 2
        ModelOnly = 3
    End Enum

    Property intTypeExport As TypeExport
    ''' <summary>When True, the layout "Model" is left out of AllSheetInSame and AllSheetInSeparateFile.</summary>
    Property blNoExportModel As Boolean

    Private ReadOnly myPDMstandard As myPDMStandard2013.Standard
    Private ReadOnly TaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
    Private ReadOnly stPathInstalledFiles As String
    Private ReadOnly sOptions As String
    ''' <summary>
    ''' Created by ConvertFile, reused across its calls, and released by dispose.
    ''' </summary>
    Private acApp As AcadApplication

    Public Sub New(ByVal _myPDMstandard As myPDMStandard2013.Standard, ByVal _TaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData), ByVal _stPathInstalledFiles As String, ByVal _sOptions As String)
        myPDMstandard = _myPDMstandard
        TaskConfigMng = _TaskConfigMng
        stPathInstalledFiles = _stPathInstalledFiles
        sOptions = _sOptions
        ' The cast keeps the number that GetOptionMultiSheets returns, so it relies on both enums
        ' sharing their values.
        intTypeExport = CType(TaskConfigMng.Configuration.GetOptionMultiSheets(eTaskGenerateMethode.DrafSight), TypeExport)
        blNoExportModel = TaskConfigMng.Configuration.PDF_Drafsight_NoExportModel
    End Sub

    ''' <summary>
    ''' Plots sFile to sPathGeneration (a PDF path, or a folder where the PDF takes the drawing's
    ''' name). One file per sheet is named with stSeparator and a two-digit index.
    ''' </summary>
    Public Function ConvertFile(ByVal sFile As String, ByVal lAttachedFiles As List(Of String), ByVal sPathGeneration As String, ByRef sMessage As String, ByRef lsFiles As List(Of GenerateDoc.GeneratedFile), ByVal stSeparator As String, ByRef blRestart As Boolean) As Boolean
        Dim acDoc As AcadDocument = Nothing
        Dim blOk As Boolean = True
        Try
            If acApp Is Nothing OrElse blRestart Then
                ' A restart request replaces the instance with a new CreateObject result and
                ' clears the flag for the caller.
                acApp = CType(CreateObject("AutoCAD.Application"), AcadApplication)
                blRestart = False
            End If
            Dim stTarget As String = sPathGeneration
            ' A path ending in a separator, or an existing folder, is treated as a folder. For
            ' example, "C:\Out\" with "D:\x\Plan.dwg" gives "C:\Out\Plan.pdf".
            If stTarget.EndsWith("\") OrElse stTarget.EndsWith("/") OrElse Directory.Exists(stTarget) Then
                stTarget = Path.Combine(stTarget, Path.GetFileNameWithoutExtension(sFile) & ".pdf")
            End If
            ' The second argument opens the drawing read-only.
            acDoc = acApp.Documents.Open(sFile, True)
            Dim stPlotter As String = TaskConfigMng.Configuration.PDF_AutoCAD_Traceur
            ' Every layout, Model included, gets the task's plotter and plot style before any mode
            ' is chosen.
            For Each l In acDoc.Layouts
                l.ConfigName = stPlotter
                l.StyleSheet = TaskConfigMng.Configuration.PDF_AutoCAD_styleSheet
            Next
            ' With blNoExportModel set, the Model layout is dropped from the list that the two
            ' multi-sheet modes use. ActiveSheet and ModelOnly do not use this list.
            Dim lstLayouts = acDoc.Layouts.Where(Function(l) Not (blNoExportModel AndAlso l.ModelType)).ToList()
            Select Case intTypeExport
                Case TypeExport.ActiveSheet
                    ' Plots whichever layout is active when the drawing opens.
                    If acDoc.Plot.PlotToFile(stTarget, stPlotter) Then lsFiles.Add(New GenerateDoc.GeneratedFile(stTarget))
                Case TypeExport.ModelOnly
                    ' First throws when no layout is the model one, and the Catch below then
                    ' reports it.
                    acDoc.ActiveLayout = acDoc.Layouts.First(Function(l) l.ModelType)
                    If acDoc.Plot.PlotToFile(stTarget, stPlotter) Then lsFiles.Add(New GenerateDoc.GeneratedFile(stTarget))
                Case TypeExport.AllSheetInSame
                    ' All layouts that were kept go into the single target file.
                    acDoc.Plot.SetLayoutsToPlot(lstLayouts.Select(Function(l) l.Name).ToArray())
                    If acDoc.Plot.PlotToFile(stTarget, stPlotter) Then lsFiles.Add(New GenerateDoc.GeneratedFile(stTarget))
                Case TypeExport.AllSheetInSeparateFile
                    For i As Integer = 0 To lstLayouts.Count - 1
                        ' The index starts at 1 with at least two digits. With separator "_" and
                        ' target "C:\Out\Plan.pdf", three sheets give Plan_01.pdf, Plan_02.pdf and
                        ' Plan_03.pdf.
                        Dim stSuffixe As String = stSeparator & (i + 1).ToString("0#")
                        Dim stSheetFile As String = Path.Combine(Path.GetDirectoryName(stTarget), Path.GetFileNameWithoutExtension(stTarget) & stSuffixe & ".pdf")
                        acDoc.ActiveLayout = lstLayouts(i)
                        If acDoc.Plot.PlotToFile(stSheetFile, stPlotter) Then
                            lsFiles.Add(New GenerateDoc.GeneratedFile(stSheetFile) With {.SuffixeName = stSuffixe})
                        Else
                            ' A failed sheet marks the call as failed, but the remaining sheets
                            ' are still plotted.
                            blOk = False
                            sMessage &= "<BR>" & lstLayouts(i).Name & ": " & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018")
                        End If
                    Next
            End Select
            ' Counts every entry of lsFiles, including any the caller added before this call.
            If lsFiles.Count = 0 Then sMessage &= "<BR>" & myPDMstandard.mcmyCAD.Traduction2("DocPublication.msg018")
            ' True only when no sheet failed and the list holds at least one file.
            Return blOk AndAlso lsFiles.Count > 0
        Catch ex As Exception
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            sMessage &= "<BR>" & ex.Message
            ' Any exception asks the next call to start AutoCAD again.
            blRestart = True
            Return False
        Finally
            ' The drawing is closed without saving on every path, success or error.
            If acDoc IsNot Nothing Then acDoc.Close(False)
        End Try
    End Function

    ''' <summary>
    ''' The same conversion in ConvertACAD.exe (beside the installed files): the options go in an
    ''' XML file, the program writes the PDFs and data.xml (serialized list and comment) in a
    ''' folder of its own.
    ''' </summary>
    Public Function ConvertWith32Bits(ByVal sFile As String, ByVal lAttachedFiles As List(Of String), ByVal sPathGeneration As String, ByRef sMessage As String, ByRef lsFiles As List(Of GenerateDoc.GeneratedFile), ByVal stSeparator As String, ByRef blRestart As Boolean) As Boolean
        Try
            ' Ticks in the name give each call its own folder. The trailing separator is kept in
            ' the PathGeneration argument.
            Dim stFolder As String = Path.Combine(Path.GetTempPath(), "ConvertACAD" & Now.Ticks) & Path.DirectorySeparatorChar
            Directory.CreateDirectory(stFolder)
            Dim stOptionsFile As String = Path.Combine(stFolder, "options.xml")
            ' The task's option string goes into the options file that the program is given.
            myPDMstandard.mcmyCAD.SaveXMLSetting("Options", "DocPublication", sOptions, "", "", "", stOptionsFile)
            ' Each argument is quoted as "key:=value". Attached files are joined with ";", and a
            ' Nothing list becomes an empty one.
            Dim psi As New ProcessStartInfo(Path.Combine(stPathInstalledFiles, "ConvertACAD.exe"),
                """file:=" & sFile & """ ""Attachedfile:=" & String.Join(";", If(lAttachedFiles, New List(Of String))) & """ ""PathGeneration:=" & stFolder & """ ""Options:=" & stOptionsFile & """")
            psi.UseShellExecute = False
            Using p As Process = Process.Start(psi)
                ' Blocks until the program exits; no timeout is set.
                p.WaitForExit()
            End Using
            Dim stData As String = Path.Combine(stFolder, "data.xml")
            ' The program's comment is HTML-decoded and added to the message, even when no file
            ' list comes back.
            sMessage &= Net.WebUtility.HtmlDecode(myPDMstandard.mcmyCAD.GetXMLSetting("Result", "Comment", "", stData))
            ' The file list is read from Result/value in data.xml, HTML-decoded, then
            ' deserialized.
            Dim lst = New myPDMStandard2013.clSerialization(Of List(Of GenerateDoc.GeneratedFile))().DeserializeData(Net.WebUtility.HtmlDecode(myPDMstandard.mcmyCAD.GetXMLSetting("Result", "value", "", stData)))
            ' A missing or empty list counts as failure and leaves lsFiles unchanged.
            If lst Is Nothing OrElse lst.Count = 0 Then Return False
            lsFiles.AddRange(lst)
            Return True
        Catch ex As Exception
            myPDMstandard.myCAD_WriteErrInLog(ex, Err)
            sMessage &= "<BR>" & ex.Message
            Return False
        End Try
    End Function

    Public Sub dispose()
        Try
            ' Errors while quitting are ignored. The field is cleared either way, so the next
            ' ConvertFile creates a new instance.
            If acApp IsNot Nothing Then acApp.Quit()
        Catch ex As Exception
        End Try
        acApp = Nothing
    End Sub

End Class
