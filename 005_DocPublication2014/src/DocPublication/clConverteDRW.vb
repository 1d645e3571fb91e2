' Converts CAD files to eDrawings or other formats by running an external ConverteDrawings.exe,
' and resolves paper sizes from an XML mapping of format names. Init copies the tool and its two
' DLLs into a fresh temp folder and points sTempPathTool there; Convert then works out the output
' file name and launches that copy through StarteDrawingConvertor; Release deletes the folder.
' Init must run before Convert, and Release after the last conversion. GetFormatSizebyName and
' GetFormatDrawing read sizes from the task configuration, file variables or the XML mapping.
Imports myPDMSWManager.ClDmDrawing
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports System.IO
Imports System.Xml

Namespace DocPublication
Public Class clConverteDRW
    Private pdmStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Holds the tool folder passed to Init, then the temp copy's folder once Init succeeds;
    ''' StarteDrawingConvertor starts the executable from here.
    ''' </summary>
    Private sTempPathTool As String
    ''' <summary>
    ''' Per-instance temp folder created by Init and deleted by Release.
    ''' </summary>
    Private stFolderTempDocPub As String
    ''' <summary>
    ''' Used only to read sheet sizes of SLDDRW files before a PDF conversion.
    ''' </summary>
    Private myCADSWdocMgr As myPDMSWManager.SWDocumentManager
    Private TaskConfigMngDocPublication As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)

    Public Sub New(_mystandard As myPDMStandard2013.Standard, _TaskConfigMngDocPublication As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData))
        pdmStandard = _mystandard
        TaskConfigMngDocPublication = _TaskConfigMngDocPublication
        myCADSWdocMgr = New myPDMSWManager.SWDocumentManager("VELNONOR2014", pdmStandard.oLogFile, "")

    End Sub

    ''' <summary>
    ''' Returns True only when every step succeeds; any exception is swallowed and the function
    ''' keeps its default False.
    ''' </summary>
    Public Function Init(spath As String) As Boolean
        sTempPathTool = spath
        Try
            ' The tick count makes the folder name unique, so the File.Copy calls below, which do
            ' not overwrite, do not hit existing files.
            stFolderTempDocPub = Path.Combine(Path.GetTempPath, "ConverteDRW" & Date.Now.Ticks.ToString)
            pdmStandard.mcIO.CreateFolder(stFolderTempDocPub)
            File.Copy(Path.Combine(spath, "ConverteDrawings.exe"), Path.Combine(stFolderTempDocPub, "ConverteDrawings.exe"))
            File.Copy(Path.Combine(spath, "eDrawingHostControl.dll"), Path.Combine(stFolderTempDocPub, "eDrawingHostControl.dll"))
            File.Copy(Path.Combine(spath, "Interop.EModelView.dll"), Path.Combine(stFolderTempDocPub, "Interop.EModelView.dll"))

            Dim fInfo As New FileInfo(Path.Combine(stFolderTempDocPub, "ConverteDrawings.exe"))
            ' File.Copy keeps source attributes such as read-only; resetting them to Normal lets
            ' the folder be deleted later.
            fInfo.Attributes = FileAttributes.Normal
            Dim wfInfo As New FileInfo(Path.Combine(stFolderTempDocPub, "eDrawingHostControl.dll"))
            wfInfo.Attributes = FileAttributes.Normal
            Dim wfInfo2 As New FileInfo(Path.Combine(stFolderTempDocPub, "Interop.EModelView.dll"))
            wfInfo2.Attributes = FileAttributes.Normal

            ' From here on the converter runs from the temp copy, not from the original path.
            sTempPathTool = stFolderTempDocPub
            Init = True
        Catch ex As Exception

        End Try
    End Function

    Public Sub Release()
        Try
            pdmStandard.mcIO.DeleteFolder(stFolderTempDocPub)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' stTempExport comes in as a folder and goes out as the full output file path; scomment gains
    ''' an HTML line break plus a message for the caller.
    ''' </summary>
    Public Function Convert(fconvertor As FieldConverter2, fileToConvert As String, extension As String, ByRef stTempExport As String, ByRef scomment As String) As Boolean
        ' For "eDrawings" the eDrawings extension is picked by substring match on the source
        ' extension, with part types tested first. Example: "Bracket.SLDPRT" gives ".sldprt",
        ' which contains "prt", so ".eprt". If nothing matches, "eDrawings" stays as the
        ' extension.
        If extension = "eDrawings" Then
            If Path.GetExtension(fileToConvert).ToLower.Contains("prt") Or Path.GetExtension(fileToConvert).ToLower.Contains("cadpart") Or Path.GetExtension(fileToConvert).ToLower.Contains("sat") Or Path.GetExtension(fileToConvert).ToLower.Contains("sab") Or Path.GetExtension(fileToConvert).ToLower.Contains("x_t") Or Path.GetExtension(fileToConvert).ToLower.Contains("iges") Or Path.GetExtension(fileToConvert).ToLower.Contains("x_b") Or Path.GetExtension(fileToConvert).ToLower.Contains("xmt") Or Path.GetExtension(fileToConvert).ToLower.Contains("igs") Or Path.GetExtension(fileToConvert).ToLower.Contains("stp") Or Path.GetExtension(fileToConvert).ToLower.Contains("step") Or Path.GetExtension(fileToConvert).ToLower.Contains("cal") Or Path.GetExtension(fileToConvert).ToLower.Contains("ipt") Or Path.GetExtension(fileToConvert).ToLower.Contains("ct1") Or Path.GetExtension(fileToConvert).ToLower.Contains("3dxml") Then
                extension = ".eprt"
            ElseIf Path.GetExtension(fileToConvert).ToLower.Contains("asm") Or Path.GetExtension(fileToConvert).ToLower.Contains("cadproduct") Or Path.GetExtension(fileToConvert).ToLower.Contains("iam") Then
                extension = ".easm"
            ElseIf Path.GetExtension(fileToConvert).ToLower.Contains("drw") Or Path.GetExtension(fileToConvert).ToLower.Contains("dxf") Or Path.GetExtension(fileToConvert).ToLower.Contains("dwg") Then
                extension = ".edrw"
            End If
        End If
        ' The folder is created before stTempExport is overwritten with the file path.
        pdmStandard.mcIO.CreateFolder(stTempExport)
        ' The leading dot is trimmed and one is added back. Example: folder "C:\out",
        ' "Bracket.SLDPRT" and ".eprt" give "C:\out\Bracket.eprt".
        stTempExport = Path.Combine(stTempExport, Path.GetFileNameWithoutExtension(fileToConvert) & "." & extension.ToLower.TrimStart("."c))
        scomment = scomment & "<BR>eDrawings -> " & pdmStandard.mcmyCAD.Traduction("DocPublication.msg118", "", "", "", "", "") & extension

        pdmStandard.myCAD_WriteInLog(pdmStandard.mcmyCAD.Traduction("DocPublication.msg118", "", "", "", "", "") & extension & "  -> " & stTempExport, False, Nothing)

        ' Only an extension of exactly "pdf", in any case and with no dot, takes the sheet-size
        ' branch.
        If extension.ToLower = "pdf" Then
            'Option for sheetformat
            Dim sizeopt As String = ""
            If Path.GetExtension(fileToConvert).ToLower.Contains("slddrw") Then
                Dim sListOfSheetFormat As New List(Of myPDMSWManager.ClDmDrawing.SheetFormat)
                If myCADSWdocMgr.mcDrawing.GetSizeSheets(fileToConvert, sListOfSheetFormat) Then
                    If sListOfSheetFormat.Count >= 1 Then
                        ' Only the first sheet's size is passed, scaled by 1000. Example: 0.42 by
                        ' 0.297 gives sheetWidth "420" and sheetLenght "297". The leading space
                        ' lets the text be appended directly to the argument line.
                        sizeopt = " sheetWidth:=""" & sListOfSheetFormat(0).sheetWidth * 1000 & """ sheetLenght:=""" & sListOfSheetFormat(0).sheetHeight * 1000 & """"
                    End If
                End If
            End If
            Convert = StarteDrawingConvertor(fileToConvert, extension, stTempExport, scomment, sizeopt)
        Else
            Convert = StarteDrawingConvertor(fileToConvert, extension, stTempExport, scomment, "")
        End If
    End Function

    ''' <summary>
    ''' Starts from the configured default width and length, then, when sizes come from variables,
    ''' builds one entry per file configuration: name, length, width.
    ''' </summary>
    Private Function GetFormatDrawing(fconver As FieldConverter2, ByRef dbLength As Double, ByRef dbWidth As Double) As Boolean
        dbWidth = TaskConfigMngDocPublication.Configuration.PDF_eDrawings_FormatWidth
        dbLength = TaskConfigMngDocPublication.Configuration.PDF_eDrawings_Formatlength

        Dim lstConfSize As List(Of String()) = Nothing
        Dim fileEdm As EPDM.Interop.epdm.IEdmFile5 = fconver.File
        Dim folEdm As EPDM.Interop.epdm.IEdmFolder5 = fconver.Folder
        'VAR
        If TaskConfigMngDocPublication.Configuration.PDF_eDrawings_FormatByVAR = True Then
            pdmStandard.myCAD_WriteInLog(pdmStandard.mcmyCAD.Traduction("DocPublication.msg104", "", "", "", "", ""), False, Nothing)
            lstConfSize = New List(Of String())
            ' Configurations are walked with the PDM head-position and GetNext iteration until the
            ' position is null.
            Dim strLstConfig As EPDM.Interop.epdm.EdmStrLst5 = fileEdm.GetConfigurations(Nothing)
            Dim posConfig As EPDM.Interop.epdm.IEdmPos5 = strLstConfig.GetHeadPosition
            While Not posConfig.IsNull
                Dim confSize(2) As String
                Dim sconfig As String = strLstConfig.GetNext(posConfig)
                pdmStandard.myCAD_WriteInLog(vbTab & sconfig, False, Nothing)
                confSize(0) = sconfig
                Dim fieldConvert As New FieldConverter2(fileEdm, folEdm, sconfig)
                If TaskConfigMngDocPublication.Configuration.PDF_eDrawings_FormatByVARMapping Then
                    ' The "0" defaults stay if GetFormatSizebyName finds no matching format.
                    Dim stWidth As String = 0
                    Dim stLength As String = 0
                    ' Mapping mode reads one variable holding a format name and turns it into a
                    ' width and height through the XML mapping.
                    Dim stFormat As String = fieldConvert.getFieldValue(TaskConfigMngDocPublication.Configuration.PDF_eDrawings_VARFMappingFormat)
                    GetFormatSizebyName(stFormat, stWidth, stLength)
                    confSize(1) = stLength
                    confSize(2) = stWidth
                    fieldConvert = Nothing
                Else
                    ' Direct mode reads length and width from two separate configured variables.
                    confSize(1) = fieldConvert.getFieldValue(TaskConfigMngDocPublication.Configuration.PDF_eDrawings_VARFFormatlength)
                    confSize(2) = fieldConvert.getFieldValue(TaskConfigMngDocPublication.Configuration.PDF_eDrawings_VARFFormatWidth)
                    pdmStandard.myCAD_WriteInLog(vbTab & vbTab & "Width: " & confSize(1) & vbTab & "Height: " & confSize(2), False, Nothing)
                    fieldConvert = Nothing
                End If
                lstConfSize.Add(confSize)
            End While
        End If

    End Function

    ''' <summary>
    ''' Returns the root element's children, or Nothing if loading fails.
    ''' </summary>
    Public Function GetNodesMapping() As XmlNodeList
        GetNodesMapping = Nothing
        'Charge le document de layout par défaut
        Try
            Dim xmldoc As New XmlDocument()
            ' With no resolver, external DTDs and entities are not fetched while loading.
            xmldoc.XmlResolver = Nothing
            'load un res:\
            Dim objStreamFileXML As IO.Stream
            If TaskConfigMngDocPublication.Configuration.PDF_eDrawings_MappingFormat Is Nothing Then
                ' Falls back to the XML mapping embedded in the assembly when none is configured.
                objStreamFileXML = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("DocPublication_2014.XMLFormatSize.xml")
            Else
                objStreamFileXML = TaskConfigMngDocPublication.Configuration.PDF_eDrawings_MappingFormat
                ' The configured stream is reused on every call, so it is rewound before each
                ' load.
                objStreamFileXML.Position = 0
            End If
            xmldoc.Load(objStreamFileXML)
            GetNodesMapping = xmldoc.DocumentElement.ChildNodes
        Catch ex As Exception
            pdmStandard.myCAD_WriteInLog(vbTab & vbTab & "Error in GetNodesMapping", False, Nothing)
            pdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            GetNodesMapping = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Blocks until the external tool exits and turns its exit code into a result: True only for 0,
    ''' otherwise a short error tag appended to scomment.
    ''' </summary>
    Private Function StarteDrawingConvertor(fileToConvert As String, extension As String, stTempExport As String, ByRef scomment As String, sizeArgument As String) As Boolean
        Using p As New Process
        p.StartInfo.LoadUserProfile = True
        p.StartInfo.UseShellExecute = True
        p.StartInfo.CreateNoWindow = False
        p.StartInfo.FileName = Path.Combine(sTempPathTool, "ConverteDrawings.exe")
        ' Arguments use name:="value" pairs, and sizeArgument, either empty or starting with a
        ' space, goes on the end.
        p.StartInfo.Arguments = "file:=""" & fileToConvert & """ outputextension:=""" & extension.ToLower & """ fileex:=""" & stTempExport & """" & sizeArgument
        p.Start()
        p.WaitForExit()
        Select Case p.ExitCode
            Case 0
                ' Returning inside the Using block still disposes the process.
                Return True
            Case 4
                scomment = scomment & "<BR>invalidArgument"
            Case 2
                scomment = scomment & "<BR>OpenningError"
            Case 3
                scomment = scomment & "<BR>SaveError"
            Case 1
                scomment = scomment & "<BR>VersionNoCompatible"
            Case Else
                scomment = scomment & "<BR>Errornospecified"

        End Select
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Looks up stFormat by the case-insensitive Name attribute. On a match, Width and Height child
    ''' texts are copied into the ByRef values; a missing child leaves the caller's value unchanged.
    ''' </summary>
    Public Function GetFormatSizebyName(ByRef stFormat As String, ByRef dbWidth As String, ByRef dbHeight As String) As Boolean
        Try
            pdmStandard.myCAD_WriteInLog(vbTab & vbTab & pdmStandard.mcmyCAD.Traduction("DocPublication.msg102", "", "", "", "", "") & stFormat, False, Nothing)
            Dim nodeFormat As XmlNode = Nothing
            Try
                ' GetNodesMapping is reloaded for each lookup. If it returns Nothing, the loop
                ' throws and the outer catch leaves nodeFormat empty.
                For Each nodev As XmlNode In GetNodesMapping()
                    Try
                        ' A node without a Name attribute throws here; the inner catch skips it
                        ' and the search goes on.
                        If nodev.Attributes("Name").InnerText.ToLower = stFormat.ToLower Then
                            nodeFormat = nodev
                            Exit For
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception
                nodeFormat = Nothing
            End Try
            If Not nodeFormat Is Nothing Then
                For Each subNode As XmlNode In nodeFormat.ChildNodes
                    If subNode.Name = "Width" Then
                        dbWidth = subNode.InnerText
                    ElseIf subNode.Name = "Height" Then
                        dbHeight = subNode.InnerText
                    End If
                Next
                pdmStandard.myCAD_WriteInLog(vbTab & vbTab & "Width: " & dbWidth & vbTab & "Height: " & dbHeight, False, Nothing)
                Return True
            End If
            ' Logs and returns False when no format matched, leaving both sizes as they were.
            pdmStandard.myCAD_WriteInLog(vbTab & vbTab & pdmStandard.mcmyCAD.Traduction("DocPublication.msg103", "", "", "", "", ""), False, Nothing)
            Return False
        Catch ex As Exception
            pdmStandard.myCAD_WriteInLog(vbTab & vbTab & "Error in GetFormatSizebyName", False, Nothing)
            pdmStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

End Class
End Namespace
