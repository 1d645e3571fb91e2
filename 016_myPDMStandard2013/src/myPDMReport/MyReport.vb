' Builds an HTML report of grouped result items, with an optional general table and text block,
' and mirrors the data into an XML document that can be rendered again later. The constructor
' checks a password, picks the language, fixes the XML file path and finds where report images are
' linked from. The Friend Save methods grow the shared XmlDoc, which SaveXML writes to
' stPathXmlFile. CreateReport renders the in-memory groups and CreateReportByXml renders a saved
' XML file. Both emit HTML through the private helpers in one order: title, summary links, general
' block, group tables, closing tags.
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Reflection
Imports System.Xml

Namespace myPDMReport
''' <summary>
''' Instances carry state across calls: the constructor sets clGroups and the image prefix that
''' AddGroup and CreateReport rely on.
''' </summary>
Public Class MyReport
    Inherits MyReportShared

    ''' <summary>
    ''' List of group MyReportGroup
    ''' </summary>
    ''' <remarks></remarks>
    Public Property clGroups As List(Of MyReportGroup)

    ''' <summary>
    ''' General information (specifically word for Addin Solidworks inspection)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property clInfoG As MyReportGeneral
    ''' <summary>
    ''' Free-text block set by AddGroupText and reset by ClearAll; CreateReport writes it as a
    ''' blockquote after the summary links.
    ''' </summary>
    Dim clInfoGText As MyReportGeneralText

    ''' <summary>
    ''' Inserted unquoted into FONT face attributes and into the CSS font-family of group cells; the
    ''' default carries no quotes, while values set through FontName do.
    ''' </summary>
    Private stFontName As String = "Lucida console"

    ''' <summary>
    ''' Contains the name the tool for which we will create the report (for instance : MyCAD Standard)
    ''' </summary>
    ''' <remarks></remarks>
    Dim stNameReportTools As String

    ''' <summary>
    ''' Prefix for image sources in the HTML: a file URL to an existing shared folder, or the
    ''' relative folder Images\ when none was found. AddTitle, AddSummary and addGroupHtml join file
    ''' names to it with Path.Combine, and CreateReport searches for it in the output when blIsTask
    ''' is set.
    ''' </summary>
    Dim stPathSharedMyCAD As String

    Private blAddProcessSW As Boolean = True

    ''' <summary>
    ''' Created on the first call to SaveItemGroup, SaveItemGeneral or SaveItemGeneralText and
    ''' reused afterwards, so all three write into one tree; SaveXML is the only place it reaches
    ''' disk.
    ''' </summary>
    Dim XmlDoc As XmlDocument

    ''' <summary>
    ''' True when no shared image folder exists; CreateReport then copies the embedded images beside
    ''' the HTML so the relative Images\ sources resolve.
    ''' </summary>
    Dim blCopyImage As Boolean

    ''' <summary>
    ''' Allow you to know if the report is called by myTaskResult
    ''' </summary>
    ''' <remarks></remarks>
    Public Property blIsTask As Boolean = False

    ''' <summary>
    ''' The getter returns the text exactly as it is written into the HTML, including any quotes
    ''' added by the setter.
    ''' </summary>
    Public Property FontName As String
        Get
            Return stFontName
        End Get
        Set(ByVal value As String)
            ' Quoting lets names with spaces survive in the unquoted face=... attribute: setting
            ' Arial Narrow stores "Arial Narrow", so the tag reads face="Arial Narrow", size=2.
            stFontName = """" & value & """"
        End Set
    End Property

    ''' <summary>
    ''' Errors are not thrown to the caller: every exception, including the password mismatch, lands
    ''' in the Catch below and is logged, so a failed construction leaves later fields such as
    ''' clGroups or stPathSharedMyCAD unset. intlang -1 means follow the Windows language; an empty
    ''' stPathXml means build a time-stamped name in the user data Report folder.
    ''' </summary>
    Public Sub New(ByVal stPassword As String, Optional ByVal stProductName As String = "", Optional oLogFile As StreamWriter = Nothing, Optional stPathXml As String = "", Optional intlang As Integer = -1)

        Try
            ' The expected value comes from DecodingText at run time; on a mismatch nothing else
            ' in the constructor runs.
            If stPassword <> DecodingText("8tKXXkzMkDaV9Dsky7Yw89o7nTy6bF6G", "OL") Then
                Throw New Exception("An exception has occurred. Invalid password")
            End If

            ' Embedded translation table, loaded into xmlNLSDoc further down; the resource name
            ' must match the project's default namespace plus the file name or the stream is not
            ' found.
            Resource = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("myPDMStandard2013.NLSTraductionReport.xml")

            'Save
            pLogFile = oLogFile

            'Langue
            If intlang <> -1 Then
                ' Explicit language codes: 0 fr, 1 en, 2 de, 3 zh; any other value except -1 falls
                ' back to English.
                Select Case intlang
                    Case 0
                        stLangue = "fr"
                    Case 1
                        stLangue = "en"
                    Case 2
                        stLangue = "de"
                    Case 3
                        stLangue = "zh"
                    Case Else
                        stLangue = "en"
                End Select
            Else
                ' Reached only when the caller passes -1, the default.
                stLangue = GetLangageWindows()
            End If

            'Recuperation des entrees NLS
            xmlNLSDoc = New XmlDocument()

            'LOG
            pLogFile = oLogFile
            ' A caller-supplied writer is kept as is; otherwise MyCAD_CreateLogFile supplies one
            ' for the application's product name.
            If pLogFile Is Nothing Then pLogFile = MyCAD_CreateLogFile(Application.ProductName, "2025")

            'Load language
            xmlNLSDoc.Load(Resource)

            'List group
            clGroups = New List(Of MyReportGroup)

            'Save name tools
            If stProductName = System.String.Empty Then stProductName = Application.ProductName
            ' An empty product name is replaced by the application's product name before storing;
            ' the same value names the XML file and the user data folder, and AddTitle puts it in
            ' the report title.
            stNameReportTools = stProductName

            'Xml path name
            Dim stNameXml As String = stProductName & " " & String.Format(DateTime.Now.ToString(), "yyyy-MM-dd HH.mm.ss") & ".xml"
            ' The time stamp is the current-culture text of DateTime.Now, which can contain
            ' characters not allowed in file names: colons and slashes become hyphens, so a time
            ' of 10:05:00 becomes 10-05-00.
            stNameXml = stNameXml.Replace(":", "-")
            stNameXml = stNameXml.Replace("/", "-")
            ' The Report folder is created before the path is chosen, whether or not a custom
            ' stPathXml is used.
            CreateFolder(Path.Combine(GetUserDataFolderPath2("2025", stProductName, Nothing), "Report"))
            If stPathXml = "" Then
                ' Default: <user data folder>\Report\<product> <time stamp>.xml; SaveXML later
                ' writes XmlDoc to this path.
                stPathXmlFile = Path.Combine(GetUserDataFolderPath2("2025", stProductName, Nothing), "Report\" & stNameXml)
            Else
                stPathXmlFile = stPathXml
            End If

            'Get install Path
            Dim stInstallPath As String = ""

            'Directory install
            Dim stExecutablePath As String = System.Windows.Forms.Application.ExecutablePath()

            ' stInstallPath is empty at this point, so the folder of the running executable
            ' becomes the install folder.
            If stInstallPath = "" Then
                stInstallPath = System.IO.Path.GetDirectoryName(stExecutablePath)
            End If

            'Path registre
            Dim stPathRegister As String = "SOFTWARE\Sysaza\solteMex 2025\App Paths"

            'Path shared
            Dim stPathShared As String = System.IO.Path.Combine(Directory.GetParent(stInstallPath).FullName, "Shared")

            ' First choice: a Shared folder beside the install folder, recognised by one of the
            ' logo PNGs the report links to. Example: an executable in C:\App\Bin gives
            ' C:\App\Shared.
            If System.IO.File.Exists(System.IO.Path.Combine(stPathShared, "MyCAD 64.png")) Then
                stPathSharedMyCAD = stPathShared
            Else

                ' Second choice: the AppPath value of a per-machine App Paths registry key with
                ' Shared appended; if the key is missing, stAppPath stays empty.
                Dim stAppPath As String = ""
                Dim regKey As Microsoft.Win32.RegistryKey
                regKey = Microsoft.Win32.Registry.LocalMachine
                Dim regKey2 As Microsoft.Win32.RegistryKey = regKey.OpenSubKey(stPathRegister, False)
                If Not regKey2 Is Nothing Then
                    stAppPath = regKey2.GetValue("AppPath", 0)
                    regKey2.Close()
                End If

                'Its path
                stPathSharedMyCAD = System.IO.Path.Combine(stAppPath, "Shared")
                ' Third choice, used when the folder from the registry does not exist: the AppPath
                ' of another registry key with Common Files\Shared appended. This result is not
                ' checked here; the test below decides.
                If Not System.IO.Directory.Exists(stPathSharedMyCAD) Then 'Erreur install if customer set a specific path
                    regKey2 = regKey.OpenSubKey("SOFTWARE\Raldelix\", False)
                    If Not regKey2 Is Nothing Then
                        stAppPath = regKey2.GetValue("AppPath", 0)
                        regKey2.Close()
                    End If
                    stPathSharedMyCAD = System.IO.Path.Combine(stAppPath, "Common Files\Shared")
                End If

            End If

            If System.IO.Directory.Exists(stPathSharedMyCAD) Then
                stPathSharedMyCAD = "file:///" & stPathSharedMyCAD
                blCopyImage = False
            Else
                stPathSharedMyCAD = "Images\"
                blCopyImage = True
            End If

        Catch ex As Exception
            MyCAD_WriteInLog("Error in New MyReport", False)
            MyCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Destroy data from report
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearAll()
        ' Only in-memory content is reset. XmlDoc keeps what the Save methods recorded, so SaveXML
        ' still writes it, and the next AddGroup starts numbering at 0 again.
        clGroups.Clear()
        clInfoG = Nothing
        clInfoGText = Nothing
    End Sub

    Public Sub Close()

    End Sub

    ''' <summary>
    ''' Add group 
    ''' </summary>
    ''' <param name="stName">Name group</param>
    ''' <returns>Group Report</returns>
    ''' <remarks></remarks>
    Public Function AddGroup(stName As String) As MyReportGroup
        Try

            ' The second argument is the current count, so the first group gets 0, the second 1,
            ' and so on. The XML readers below expect group ID attributes to run 0, 1, 2 without
            ' gaps.
            Dim oGroup As New MyReportGroup(stPathXmlFile, clGroups.Count, stName, Me)
            clGroups.Add(oGroup)

            Return oGroup

        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
            ' On failure the group is not added and the caller receives Nothing, so callers must
            ' check the result before adding items.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Add group general
    ''' </summary>
    ''' <returns>Group general</returns>
    ''' <remarks></remarks>
    Public Function AddGroupGeneral() As MyReportGeneral
        Try
            ' Replaces any earlier general group; only the last one created is rendered by
            ' CreateReport.
            clInfoG = New MyReportGeneral(stPathXmlFile, Me)
            Return clInfoG
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    Public Function AddGroupText() As MyReportGeneralText
        Try
            ' Same replacement rule for the text block: a second call discards the first block.
            clInfoGText = New MyReportGeneralText(stPathXmlFile, Me)
            Return clInfoGText
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Summary Class to XML
    ''' </summary>
    ''' <remarks></remarks>
    Public Class XMLReport
        ''' <summary>
        ''' Filled by ConvertXMLtoList: name from PathName, Status from Result, comment from
        ''' Comment, each empty when its element is absent.
        ''' </summary>
        Public Property name As String
        Public Property Status As String
        Public Property comment As String
    End Class

    ''' <summary>
    ''' Drives how the row helpers bracket a cell: NewLine opens a row (and, in AddColunmTable, the
    ''' whole table) before the cell, EndLine closes the row after it, InLine adds a bare cell. In
    ''' the three-argument AddTableGeneral, NewLine opens and EndLine closes the table, and InLine
    ''' writes nothing.
    ''' </summary>
    Public Enum enmTableState
        NewLine = 0
        InLine = 1
        EndLine = 2
    End Enum

    ''' <summary>
    ''' Create report 
    ''' </summary>
    ''' <param name="stPath">path file</param>
    ''' <param name="clInfoTable">table information</param>
    ''' <param name="stReportString">Report complete In string</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateReport(Optional ByRef stPath As String = "", Optional ByVal clInfoTable As ArrayList = Nothing, Optional ByRef stReportString As String = "", Optional oDateTime As DateTime = Nothing) As Boolean
        ' Writes the report to stPath and returns True, or logs and returns False. Both ByRef
        ' arguments are outputs: stPath receives the resolved file path and stReportString the
        ' full HTML read back from disk. An omitted oDateTime arrives as DateTime.MinValue, and
        ' AddTitle swaps it for the current time.
        Dim oTextStream As StreamWriter

        Try

            '------------------------------------------------------------------------------------------------------
            'Path file report
            ' ------------------------------------------------------------------------------------------------------
            If stPath = "" Then
                ' No path given: a fixed file in the Temp folder, overwritten on every call.
                stPath = Path.Combine(Environment.GetEnvironmentVariable("Temp"), "myCADReport.html")
            Else
                ' A given path goes through ReplaceSpecialFolderToPath, and the result is handed
                ' back to the caller through ByRef stPath.
                stPath = ReplaceSpecialFolderToPath(stPath)
            End If

            ' Overwrites any existing file and writes UTF-16 with a byte order mark, which the
            ' StreamReader below detects when reading it back.
            oTextStream = New StreamWriter(stPath, False, New UnicodeEncoding())

            '------------------------------------------------------------------------------------------------------
            '    Add begin report (title, sommaire,...)
            '------------------------------------------------------------------------------------------------------
            AddTitle(oTextStream, stNameReportTools, oDateTime)

            ' If clGroups is Nothing, as after a failed construction, the file holds only the
            ' title block and no closing tags.
            If Not clGroups Is Nothing Then

                'Table General information
                If Not clInfoG Is Nothing Then
                    ' An untitled general section is labelled with translation msg006; the same
                    ' rule is repeated for its heading below so the summary link and the anchor
                    ' match.
                    If clInfoG.NameTitle = "" Then
                        AddSummary(oTextStream, Traduction("msg006", Nothing, "", "", "", "", ""))
                    Else
                        AddSummary(oTextStream, clInfoG.NameTitle)
                    End If
                End If

                '-----------------------------------------------------------------------------------------
                'Ajout des groupes dans le sommaire
                '-----------------------------------------------------------------------------------------
                For Each oGroupReport As MyReportGroup In clGroups
                    ' One link per group, pointing at #<group name>; addGroupHtml later writes the
                    ' anchor with that same name, so the name is both label and link target.
                    AddSummary(oTextStream, oGroupReport.Name)
                Next
                ' The text block comes after the summary and before the general table.
                If Not clInfoGText Is Nothing Then
                    'blockquote
                    Dim changeText = clInfoGText.Text.Replace(vbCrLf, "<BR>")
                    ' HTML ignores raw line breaks, so they are turned into <BR> to keep the
                    ' text's lines inside the blockquote.
                    changeText = changeText.Replace(Environment.NewLine, "<BR>")


                    AddTableGeneral(oTextStream, changeText)
                End If

                'Table General information
                If Not clInfoG Is Nothing Then

                    If clInfoG.NameTitle = "" Then
                        addGroupHtml(oTextStream, Traduction("msg006", Nothing, "", "", "", "", ""))
                    Else
                        addGroupHtml(oTextStream, clInfoG.NameTitle)
                    End If


                    ' Opens the borderless general table, its width taken from WithFirstColunm;
                    ' the rows below stay inside it until the EndLine call after the loop.
                    AddTableGeneral(oTextStream, "", clInfoG.WithFirstColunm.ToString, MyReport.enmTableState.NewLine)


                    Dim clItem As List(Of MyReportItem) = clInfoG.GetItems

                    For Each oItem As MyReportItem In clItem

                        ' Each general item is one two-cell row: NewLine opens the row before the
                        ' name cell and EndLine closes it after the result cell.
                        AddItemInTableGeneral(oTextStream, oItem.NameFile, "30%", MyReport.enmTableState.NewLine)
                        AddItemInTableGeneral(oTextStream, oItem.Result, "70%", MyReport.enmTableState.EndLine)

                    Next

                    AddTableGeneral(oTextStream, "", "", MyReport.enmTableState.EndLine)


                End If



                '-----------------------------------------------------------------------------------------
                'Ajout des informations sur les groupes
                '-----------------------------------------------------------------------------------------
                For Each oGroupReport As MyReportGroup In clGroups


                    'Ajouter un groupe    
                    addGroupHtml(oTextStream, oGroupReport.Name)

                    ' Header row: NewLine on the first column also opens the bordered table, and
                    ' EndLine on the last closes the row; widths 35%, 5% and 60% add up to the
                    ' full table.
                    AddColunmTable(oTextStream, Traduction("msg001", Nothing, "", "", "", "", ""), "35%", MyReport.enmTableState.NewLine)
                    AddColunmTable(oTextStream, Traduction("msg002", Nothing, "", "", "", "", ""), "5%", MyReport.enmTableState.InLine)
                    AddColunmTable(oTextStream, Traduction("msg003", Nothing, "", "", "", "", ""), "60%", MyReport.enmTableState.EndLine)

                    Dim clItem As List(Of MyReportItem) = oGroupReport.GetItems

                    For Each oItem As MyReportItem In clItem

                        ' One three-cell row per item; NewLine opens it on the name cell, InLine
                        ' adds the result cell, EndLine closes it after the comment cell.
                        AddItemInTable(oTextStream, oItem.NameFile, 500, MyReport.enmTableState.NewLine)
                        AddItemInTable(oTextStream, oItem.Result, 150, MyReport.enmTableState.InLine)
                        AddItemInTable(oTextStream, oItem.Comment, 0, MyReport.enmTableState.EndLine)
                    Next

                    ' Closes the table opened by the first header cell, so each group ends before
                    ' the next heading.
                    CloseTable(oTextStream)

                Next

                ' Closes the FONT, BODY and HTML elements opened by AddTitle.
                CloseHtml(oTextStream)
            End If

            '-----------------------------------------------------------------------------------------
            'Ferme fichier
            '-----------------------------------------------------------------------------------------
            oTextStream.Flush()
            ' The writer must be closed before the file is reopened for reading;
            ' FileShare.ReadWrite still allows other handles on it.
            oTextStream.Close()
            oTextStream.Dispose()

            'Report plain text
            Dim objReportStream As Stream = File.Open(stPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            ' StreamReader detects the UTF-16 byte order mark by default, so the text comes back
            ' as written.
            Dim oTextStreamReader As New System.IO.StreamReader(objReportStream)

            stReportString = oTextStreamReader.ReadToEnd()
            If blIsTask Then
                ' For task use, the image prefix in the returned string is swapped for a
                ' %TempFolderReport% placeholder; the file on disk keeps the original links.
                stReportString = stReportString.Replace(stPathSharedMyCAD, "%TempFolderReport%\Images\")
            End If
            oTextStreamReader.Close()
            oTextStreamReader = Nothing

            'Report plain text
            If blCopyImage Then Me.CopyImageFile(stPath)


            Return True

        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the two embedded logo PNGs into an Images folder beside the report, matching the
    ''' relative Images\ prefix chosen in the constructor. Each image has its own Try, so a failure
    ''' on one is swallowed and the other is still attempted.
    ''' </summary>
    Private Sub CopyImageFile(stPath As String)
        Dim stPathFolderImage As String = System.IO.Path.GetDirectoryName(stPath)
        stPathFolderImage = System.IO.Path.Combine(stPathFolderImage, "Images")

        CreateFolder(stPathFolderImage)
        ' Resources are looked up in the assembly that defines the runtime type of this object.
        Dim oAssem As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(Me.GetType())
        Dim imgStream As System.IO.Stream = oAssem.GetManifestResourceStream("myPDMStandard2013.MyCAD 16.png")


        Try
            ' The resource is decoded into a Bitmap and saved under the file name the HTML links
            ' to; Using releases the bitmap and Finally the stream.
            Using bmp As Bitmap = New Bitmap(imgStream)
                bmp.Save(System.IO.Path.Combine(stPathFolderImage, "MyCAD 16.png"))
            End Using
        Catch ex As Exception

        Finally
            If imgStream IsNot Nothing Then imgStream.Dispose()
        End Try


        imgStream = oAssem.GetManifestResourceStream("myPDMStandard2013.MyCAD 64.png")
        Try
            Using bmp As Bitmap = New Bitmap(imgStream)
                bmp.Save(System.IO.Path.Combine(stPathFolderImage, "MyCAD 64.png"))
            End Using
        Catch ex As Exception

        Finally
            If imgStream IsNot Nothing Then imgStream.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Convert report information to a List(Of XMLReport)
    ''' </summary>
    ''' <param name="stPathXml">Xml Path</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConvertXMLtoList(stPathXml As String) As List(Of XMLReport)


        ' Reads a saved report XML into a flat list, one entry per item of each group, with groups
        ' in ID order and the General node left out. A missing file yields an empty list; a file
        ' without a Report node, or a group without an ID attribute, throws inside the Try and
        ' yields Nothing.
        Try

            Dim ReportXmlDoc As XmlDocument
            Dim ReportXmlNode As XmlNode
            Dim stPathName As String
            Dim stResult As String
            Dim stComment As String

            ReportXmlDoc = New XmlDocument

            Dim stListSumary As New List(Of XMLReport)

            If System.IO.File.Exists(stPathXml) Then

                'Get Information in Xml
                ReportXmlDoc.Load(stPathXml)
                ' Report sits directly under the root element, as written by the Save methods.
                ReportXmlNode = ReportXmlDoc.DocumentElement.SelectSingleNode("Report")
                Dim clNode As New ArrayList
                Dim iI As Integer = 0
                Dim blEnd As Boolean = False
                ' Collects groups in ID order regardless of file order by rescanning from the
                ' first child after each hit. Example: children with IDs 1, 0, 2 are found as 0 on
                ' the first pass, 1 on the second and 2 on the third; the fourth pass finds no 3
                ' and ends. A gap stops the scan, so with IDs 0 and 2 only group 0 is kept.
                While blEnd = False
                    For Each oNode As XmlNode In ReportXmlNode.ChildNodes
                        If oNode.Name <> "General" Then
                            If oNode.Attributes("ID").InnerText = iI.ToString Then
                                clNode.Add(oNode)
                                iI = iI + 1
                                ' Restarts the For Each from the first child so the search for the
                                ' next ID sees every group again.
                                Continue While
                            End If
                        End If
                    Next
                    blEnd = True
                End While

                For Each oNode As XmlNode In clNode
                    ' Each child of a group is an item; the fields are reset per item so an absent
                    ' element gives an empty string instead of the previous item's value.
                    For Each oNodeChild As XmlNode In oNode.ChildNodes


                        stPathName = ""
                        stResult = ""
                        stComment = ""

                        For Each oNodeChildEntity As XmlNode In oNodeChild.ChildNodes

                            If oNodeChildEntity.LocalName = "PathName" Then stPathName = oNodeChildEntity.InnerText
                            If oNodeChildEntity.LocalName = "Result" Then stResult = oNodeChildEntity.InnerText
                            If oNodeChildEntity.LocalName = "Comment" Then stComment = oNodeChildEntity.InnerText

                        Next

                        stListSumary.Add(New XMLReport With {.name = stPathName, .Status = stResult, .comment = stComment})
                    Next

                Next


            End If

            Return stListSumary
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Create Report By Xml
    ''' </summary>
    ''' <param name="stPathXml">Xml Path</param>
    ''' <param name="stPath">Report Path</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateReportByXml(stPathXml As String, Optional stPath As String = "") As String

        ' Renders an HTML report from a saved XML file and returns the path written, or "" after a
        ' logged error. Unlike CreateReport, the path is used as given, the title shows the
        ' current time, and the general and group data come from the XML rather than from memory.
        Dim oTextStream As StreamWriter = Nothing

        Try

            Dim ReportXmlDoc As XmlDocument
            Dim ReportXmlNode As XmlNode
            Dim stPathName As String
            Dim stResult As String
            Dim stComment As String = ""

            ReportXmlDoc = New XmlDocument

            '---------------------------------------------------------
            'Test si le fichier report existe sinon il le creer
            '---------------------------------------------------------

            'Path file report
            If stPath = "" Then
                ' No path given: a fixed file in the Temp folder, replaced on each call.
                stPath = Path.Combine(Environment.GetEnvironmentVariable("Temp"), "MyCADReport.html")
            End If

            oTextStream = Nothing

            'Open File Report
            Try
                ' An open failure is rethrown to the outer Catch, which logs it and returns an
                ' empty string.
                oTextStream = New StreamWriter(stPath, False, New UnicodeEncoding())
            Catch ex As Exception
                Throw
            End Try

            'Add Begin
            AddTitle(oTextStream, stNameReportTools)


            ' The closing tags are written only when the XML file exists and has a Report node. The
            ' writer is closed in every case.
            If System.IO.File.Exists(stPathXml) Then

                'Get Information in Xml
                ReportXmlDoc.Load(stPathXml)
                ' Report node under the root; if it is missing, only the title block is written.
                ReportXmlNode = ReportXmlDoc.DocumentElement.SelectSingleNode("Report")


                If Not ReportXmlNode Is Nothing Then

                    ' Summary link for the general section comes first, as in CreateReport; an
                    ' empty Name attribute falls back to translation msg006.
                    For Each oNode As XmlNode In ReportXmlNode.ChildNodes
                        If oNode.Name = "General" Then
                            If oNode.Attributes("Name").InnerText = "" Then
                                AddSummary(oTextStream, Traduction("msg006", Nothing, "", "", "", "", ""))
                            Else
                                AddSummary(oTextStream, oNode.Attributes("Name").InnerText)
                            End If
                        End If
                    Next
                    'With summary (bad code but work fast)
                    Dim clNode As New ArrayList
                    ' Same ordered ID scan as in ConvertXMLtoList, but it also writes each group's
                    ' summary link in that order; a gap in the IDs leaves later groups out of both
                    ' the summary and the body.
                    Dim iI As Integer = 0
                    Dim blEnd As Boolean = False
                    While blEnd = False
                        For Each oNode As XmlNode In ReportXmlNode.ChildNodes
                            If oNode.Name <> "General" Then
                                If oNode.Attributes("ID").InnerText = iI.ToString Then
                                    AddSummary(oTextStream, oNode.Attributes("Name").InnerText)
                                    clNode.Add(oNode)
                                    iI = iI + 1
                                    Continue While
                                End If
                            End If
                        Next
                        blEnd = True
                    End While


                    'Add Information General
                    For Each oNode As XmlNode In ReportXmlNode.ChildNodes

                        If oNode.Name = "General" Then

                            ' For a General node, an empty blockquote is written, then the Comment
                            ' of its first child only (Exit For stops after one child) as a second
                            ' blockquote.
                            AddTableGeneral(oTextStream, "")

                            For Each oNodeChild As XmlNode In oNode.ChildNodes
                                For Each oNodeChildEntity As XmlNode In oNodeChild.ChildNodes

                                    If oNodeChildEntity.LocalName = "Comment" Then stComment = oNodeChildEntity.InnerText

                                Next

                                AddTableGeneral(oTextStream, stComment)
                                Exit For
                            Next

                        End If
                    Next


                    ' General table section: heading named from the Name attribute or msg006,
                    ' matching the summary link above, then one two-cell row per child.
                    For Each oNode As XmlNode In ReportXmlNode.ChildNodes
                        If oNode.Name = "General" Then

                            If oNode.Attributes("Name").InnerText = "" Then
                                addGroupHtml(oTextStream, Traduction("msg006", Nothing, "", "", "", "", ""))
                            Else
                                addGroupHtml(oTextStream, oNode.Attributes("Name").InnerText)

                            End If


                            AddTableGeneral(oTextStream, "", "", MyReport.enmTableState.NewLine)
                            For Each oNodeChild As XmlNode In oNode.ChildNodes

                                stPathName = ""
                                stResult = ""
                                stComment = ""

                                For Each oNodeChildEntity As XmlNode In oNodeChild.ChildNodes

                                    If oNodeChildEntity.LocalName = "PathName" Then stPathName = oNodeChildEntity.InnerText
                                    If oNodeChildEntity.LocalName = "Result" Then stResult = oNodeChildEntity.InnerText
                                    If oNodeChildEntity.LocalName = "Comment" Then stComment = oNodeChildEntity.InnerText

                                Next

                                AddItemInTableGeneral(oTextStream, stPathName, "30%", MyReport.enmTableState.NewLine)
                                AddItemInTableGeneral(oTextStream, stResult, "70%", MyReport.enmTableState.EndLine)

                            Next

                            AddTableGeneral(oTextStream, "", "", MyReport.enmTableState.EndLine)


                        End If

                    Next



                    ' Add Information With Group //////////////////////////////////////////////////////////////////////////////////////////////
                    For Each oNode As XmlNode In clNode

                        'Create Group
                        addGroupHtml(oTextStream, oNode.Attributes("Name").InnerText)

                        'Create Collunm
                        AddColunmTable(oTextStream, Traduction("msg001", Nothing, "", "", "", "", ""), "35%", MyReport.enmTableState.NewLine)
                        AddColunmTable(oTextStream, Traduction("msg002", Nothing, "", "", "", "", ""), "5%", MyReport.enmTableState.InLine)
                        AddColunmTable(oTextStream, Traduction("msg003", Nothing, "", "", "", "", ""), "60%", MyReport.enmTableState.EndLine)


                        ' One table row per child element of the group, with the same columns as
                        ' CreateReport: path, result, comment; an absent element renders as an
                        ' empty cell.
                        For Each oNodeChild As XmlNode In oNode.ChildNodes

                            stPathName = ""
                            stResult = ""
                            stComment = ""

                            For Each oNodeChildEntity As XmlNode In oNodeChild.ChildNodes

                                If oNodeChildEntity.LocalName = "PathName" Then stPathName = oNodeChildEntity.InnerText
                                If oNodeChildEntity.LocalName = "Result" Then stResult = oNodeChildEntity.InnerText
                                If oNodeChildEntity.LocalName = "Comment" Then stComment = oNodeChildEntity.InnerText

                            Next


                            AddItemInTable(oTextStream, stPathName, 500, MyReport.enmTableState.NewLine)
                            AddItemInTable(oTextStream, stResult, 150, MyReport.enmTableState.InLine)
                            AddItemInTable(oTextStream, stComment, 0, MyReport.enmTableState.EndLine)


                        Next

                        ' Closes this group's table before the next group heading.
                        CloseTable(oTextStream)
                    Next

                    '-----------------------------------------------------------------------------------------
                    'Ferme fichier
                    '-----------------------------------------------------------------------------------------
                    CloseHtml(oTextStream)
                    ' Flushed and closed here so the file is complete when the caller opens the
                    ' returned path; the later Dispose in Finally does nothing on a writer already
                    ' disposed.
                    oTextStream.Flush()
                    oTextStream.Close()
                    oTextStream.Dispose()

                End If
            End If

            ' Returned whether or not the XML file existed; without it the file holds just the
            ' title block.
            Return stPath

        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
            Return ""
        Finally
            ' Releases the file handle on the error path and on the paths that skip the explicit
            ' close above.
            If oTextStream IsNot Nothing Then oTextStream.Dispose()
        End Try
 
    End Function

    ''' <summary>
    ''' Writes one summary entry: a one-row table with a spacer cell, the small logo and a link to
    ''' #&lt;name&gt;. The link reaches its section only if addGroupHtml is later called with
    ''' exactly the same name.
    ''' </summary>
    Private Sub AddSummary(ByVal oTextStream As StreamWriter, ByVal stNameGroup As String)
        Try
            ' Path.Combine on the prefix gives either a file URL under the shared folder or a
            ' relative path under Images\ beside the HTML.
            Dim stPathImage As String = Path.Combine(stPathSharedMyCAD, "MyCAD 16.png")
            oTextStream.WriteLine(vbTab & vbTab & "<TABLE>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "<TBODY>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "<TR>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom width=40>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   ")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom width=""30"">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   <img src=""" & stPathImage & """alt="""" name=""undefined_2"" border=""0"">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom Align=""90%"">")
            ' The link text and the href share stNameGroup, so the summary label equals the anchor
            ' name.
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   <A HREF=""#" & stNameGroup & """><FONT face=" & stFontName & ", size=4>" & stNameGroup & "</FONT></A>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "</TR>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "</TBODY>")
            oTextStream.WriteLine(vbTab & vbTab & "</TABLE>")
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Private Sub AddImage(ByVal oTextStream As StreamWriter, ByVal stPathImage As String)
        oTextStream.WriteLine(vbTab & vbTab & "<center>   <img src=""" & stPathImage & """alt="""" name=""undefined_2"" border=""0""> </center> ")
    End Sub

    ''' <summary>
    ''' Starts the document: opens html, HEAD, BODY and a FONT element, draws the header table with
    ''' the large logo, title and date, then writes the summary anchor and heading. It must be the
    ''' first writer call, and CloseHtml must match it at the end.
    ''' </summary>
    Private Sub AddTitle(ByVal oTextStream As StreamWriter, ByVal stnameTools As String, Optional oDateTime As DateTime = Nothing)
        Try
            Dim stPathImage As String = Path.Combine(stPathSharedMyCAD, "MyCAD 64.png")
            Dim stTitle As String
            Dim stDate As String

            ' Title is translation msg005 followed directly by the tool name, with no separator
            ' added here.
            stTitle = Traduction("msg005", Nothing, "", "", "", "", "") & stnameTools
            ' An omitted Date parameter holds DateTime.MinValue, which this test turns into the
            ' current time.
            If oDateTime = DateTime.MinValue Then
                oDateTime = DateTime.Now
            End If
            ' The date shown is the text of oDateTime.ToString() in the current culture.
            stDate = String.Format(oDateTime.ToString(), "yyyy-MM-dd HH.mm.ss")

            oTextStream.WriteLine("<html>")
            oTextStream.WriteLine(vbTab & "<HEAD>")
            oTextStream.WriteLine(vbTab & vbTab & "<title>Rapport de " & stnameTools & "</title>")
            oTextStream.WriteLine(vbTab & vbTab & "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">")
            oTextStream.WriteLine(vbTab & "</HEAD>")
            oTextStream.WriteLine(vbTab & "<BODY link=#0000ff vLink=#800080>")
            oTextStream.WriteLine("")
            ' Document-wide FONT element, left open until CloseHtml.
            oTextStream.WriteLine(vbTab & vbTab & "<FONT face=" & stFontName & ", size=2>")
            oTextStream.WriteLine("")
            oTextStream.WriteLine(vbTab & vbTab & "<TABLE border=10 borderColor=#0 borderColorDark=white cellPadding=3")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "cellSpacing=0 frame=below rules=rows width=""100%"">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "<TBODY>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "<TR>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom width=120>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   <img src=""" & stPathImage & """alt="""" name=""undefined_2"" border=""0"">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom width=""70%"">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   <FONT face=" & stFontName & ", size=6>" & stTitle & "</FONT>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom Align=right>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   <FONT face=" & stFontName & ", size=2>" & stDate & "</FONT>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "</TR>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "</TBODY>")
            oTextStream.WriteLine(vbTab & vbTab & "</TABLE>")
            oTextStream.WriteLine(vbTab & vbTab & "<p>")
            oTextStream.WriteLine(vbTab & vbTab & "<br>")
            ' Anchor targeted by the #summary links in each addGroupHtml heading.
            oTextStream.WriteLine(vbTab & vbTab & "<A NAME=""summary"" </A>")
            oTextStream.WriteLine(vbTab & vbTab & "<FONT face=" & stFontName & ", size=5><u><B>" & Traduction("msg004", Nothing, "", "", "", "", "") & "</B></u></FONT>")
            oTextStream.WriteLine(vbTab & vbTab & "<br>")
            oTextStream.WriteLine(vbTab & vbTab & "<br>")
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one bold header cell; NewLine also opens the bordered table, TBODY and first row, and
    ''' EndLine closes the row. The table itself stays open until CloseTable.
    ''' </summary>
    Private Sub AddColunmTable(ByVal oTextStream As StreamWriter, ByVal StNameColunm As String, ByVal intWith As String, Optional ByVal TableState As MyReport.enmTableState = MyReport.enmTableState.InLine)
        Try
            If TableState = MyReport.enmTableState.NewLine Then
                oTextStream.WriteLine(vbTab & vbTab & "<TABLE border=1 borderColor=#cccc99 borderColorDark=white cellPadding=2")
                oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "cellSpacing=0  width=""100%"">")
                oTextStream.WriteLine(vbTab & vbTab & vbTab & "<TBODY>")
                oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "<TR>")
            End If
            If intWith <> "" Then
                oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD width=" & intWith & ">")
            End If
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<FONT face=" & stFontName & ", size=2><B>" & StNameColunm & "</B></FONT>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            If TableState = MyReport.enmTableState.EndLine Then
                oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "</TR>")
            End If
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Opens or closes the borderless general table; with the default InLine state it writes
    ''' nothing, so callers pass NewLine before the rows and EndLine after them.
    ''' </summary>
    Private Sub AddTableGeneral(ByVal oTextStream As StreamWriter, ByVal StNameColunm As String, ByVal intWith As String, Optional ByVal TableState As MyReport.enmTableState = MyReport.enmTableState.InLine)
        Try
            If TableState = MyReport.enmTableState.NewLine Then
                oTextStream.WriteLine(vbTab & vbTab & "<TABLE border=0 width=" & intWith & ">")
                oTextStream.WriteLine(vbTab & vbTab & vbTab & "<TBODY>")
            End If
            If TableState = MyReport.enmTableState.EndLine Then
                oTextStream.WriteLine(vbTab & vbTab & vbTab & "</TBODY>")
                oTextStream.WriteLine(vbTab & vbTab & "</TABLE>")
            End If
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Overload used for free text: the string goes into a blockquote as given, so markup in it
    ''' such as &lt;BR&gt; is kept.
    ''' </summary>
    Private Sub AddTableGeneral(ByVal oTextStream As StreamWriter, ByVal StText As String)
        Try
            oTextStream.WriteLine("<blockquote>" & StText & "</blockquote>")
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one general-table cell with a width string such as 30%; NewLine opens a row first and
    ''' EndLine closes it after, so a row is a NewLine call followed by an EndLine call.
    ''' </summary>
    Private Sub AddItemInTableGeneral(ByVal oTextStream As StreamWriter, ByVal stText As String, ByVal intWith As String, Optional ByVal TableState As MyReport.enmTableState = MyReport.enmTableState.InLine)
        Try
            If TableState = MyReport.enmTableState.NewLine Then
                oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "<TR>")
            End If
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD width=" & intWith & ">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<FONT face=" & stFontName & ", size=2>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & stText)
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</FONT>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            If TableState = MyReport.enmTableState.EndLine Then
                oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "</TR>")
            End If
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one group-table cell with an integer width and an inline 11px font in stFontName. Row
    ''' rules match AddItemInTableGeneral: NewLine opens, EndLine closes, InLine adds a middle cell.
    ''' </summary>
    Private Sub AddItemInTable(ByVal oTextStream As StreamWriter, ByVal stText As String, ByVal intWith As Integer, Optional ByVal TableState As MyReport.enmTableState = MyReport.enmTableState.InLine)
        Try
            If TableState = MyReport.enmTableState.NewLine Then
                oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "<TR>")
            End If
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD width=" & intWith & " style= "" font-family: " & stFontName & ";font-size:11px"";>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & stText)
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            If TableState = MyReport.enmTableState.EndLine Then
                oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "</TR>")
            End If
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a section heading: two line breaks, an anchor named after the section for the summary
    ''' links, and a one-row table whose icon and title both link back to #summary.
    ''' </summary>
    Private Sub addGroupHtml(ByVal oTextStream As StreamWriter, ByVal stNameGroup As String)
        Try
            Dim stPathImage As String = Path.Combine(stPathSharedMyCAD, "MyCAD 16.png")
            oTextStream.WriteLine(vbTab & vbTab & "<br>")
            oTextStream.WriteLine(vbTab & vbTab & "<br>")
            oTextStream.WriteLine(vbTab & vbTab & "<A NAME=""" & stNameGroup & """ </A>")
            oTextStream.WriteLine(vbTab & vbTab & "<TABLE border=10 borderColor=#0 borderColorDark=white cellPadding=2")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "cellSpacing=0 frame=below rules=rows width=""100%"">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "<TBODY>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "<TR>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom width=1>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   ")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom width=""30"">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   <A HREF=""#summary""><img src=""" & stPathImage & """alt="""" name=""undefined_2"" border=""0""></A>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "<TD vAlign = bottom Align=""90%"">")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "   <A HREF=""#summary""<FONT face=" & stFontName & ", size=5 >" & stNameGroup & "</FONT></A>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & "</TD>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & vbTab & "</TR>")
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "</TBODY>")
            oTextStream.WriteLine(vbTab & vbTab & "</TABLE>")
            oTextStream.WriteLine(vbTab & vbTab & "<br>")
            oTextStream.WriteLine(vbTab & vbTab & "<br>")
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Closes a table opened by AddColunmTable with NewLine; general tables are closed by
    ''' AddTableGeneral instead.
    ''' </summary>
    Private Sub CloseTable(ByVal oTextStream As StreamWriter)
        Try
            oTextStream.WriteLine(vbTab & vbTab & vbTab & "</TBODY>")
            oTextStream.WriteLine(vbTab & vbTab & "</TABLE>")
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Closes in reverse of AddTitle: FONT, then BODY, then HTML.
    ''' </summary>
    Private Sub CloseHtml(ByVal oTextStream As StreamWriter)
        Try
            oTextStream.WriteLine(vbTab & "</FONT>")
            oTextStream.WriteLine(vbTab & "</BODY>")
            oTextStream.WriteLine("</HTML>")
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True and sets loMemory to every item of every group when there is at least one item
    ''' and none has Memory 0. A zero Memory anywhere returns False with loMemory set to Nothing; no
    ''' items at all returns False and leaves loMemory unchanged.
    ''' </summary>
    Private Function IsCreateMemoryBitmap(ByRef loMemory As List(Of MyReportItem)) As Boolean
        Dim loItems As New List(Of MyReportItem)

        For Each oGroup As MyReportGroup In clGroups
            Dim clItem As List(Of MyReportItem) = oGroup.GetItems
            For Each oItem As MyReportItem In clItem
                If oItem.Memory = 0 Then
                    loMemory = Nothing
                    Return False
                End If
                loItems.Add(oItem)
            Next
        Next

        If loItems.Count > 0 Then
            loMemory = loItems
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Feeds CreateStatBitMap with random groups named from the fixed list below, each holding a
    ''' random number of items.
    ''' </summary>
    Private Function SampleStatBitmap(Optional ByVal inWidth As Integer = 500, Optional ByVal inHeight As Integer = 150) As Bitmap
        Dim oRandom As New Random()
        ' Group count: 5 + (r - 0.5) * 3 lies in [3.5, 6.5), and CInt rounds it to 4, 5 or 6, so
        ' the loop indices stay within stNames.
        Dim inCountGroup As Integer = CInt(5 + (oRandom.NextDouble() - 0.5) * 3)
        Dim loInfoGroup As New List(Of MyReportGroup)
        Dim stNames() As String = {"", "Piéces traitées avec succes", "Pieces en echec", "Pièces non disponible", "Pieces", "Assemblages", "Plan", "Divers", "Pièces non modifiées", "Erreur"}

        For inGroup As Integer = 1 To inCountGroup
            Dim oGroup As New MyReportGroup("", inGroup, stNames(inGroup), Me)
            ' Each group gets between 1 and 151 items: 1 + r * 150 lies in [1, 151) before CInt
            ' rounding.
            For inItem As Integer = 1 To CInt(1 + oRandom.NextDouble() * 150)
                oGroup.AddItem("", "", "", oRandom.NextDouble() * 150, 0)
            Next
            loInfoGroup.Add(oGroup)
        Next

        Return CreateStatBitMap(loInfoGroup, inWidth, inHeight)
    End Function

    ''' <summary>
    ''' Draws a pie chart of item counts per group with a legend to its right; fewer than two groups
    ''' returns Nothing. Slice angles come from counts: with 10, 20 and 30 items the total is 60,
    ''' dbAngleUnit is 6 degrees, and the slices span 60, 120 and 180 degrees.
    ''' </summary>
    Private Function CreateStatBitMap(ByVal loInfoGroup As List(Of MyReportGroup), Optional ByVal inWidth As Integer = 500, Optional ByVal inHeight As Integer = 150) As Bitmap
        If loInfoGroup.Count < 2 Then Return Nothing

        ' Twelve slice colours; beyond twelve groups the index wraps with Mod and colours repeat.
        Dim oColors() As Color = {Color.FromArgb(180, 237, 142), Color.FromArgb(255, 185, 80), Color.FromArgb(255, 221, 207), Color.FromArgb(120, 138, 255), Color.FromArgb(255, 115, 80), Color.FromArgb(164, 164, 164), Color.FromArgb(194, 157, 124), Color.FromArgb(248, 255, 120), Color.FromArgb(246, 246, 246), Color.FromArgb(96, 96, 96), Color.FromArgb(120, 192, 255), Color.FromArgb(176, 148, 202)}

        Dim oBitmap As New Bitmap(inWidth, inHeight)
        Dim oGraphics As Graphics = Graphics.FromImage(oBitmap)
        oGraphics.CompositingQuality = CompositingQuality.HighQuality
        oGraphics.SmoothingMode = SmoothingMode.HighQuality
        oGraphics.Clear(Color.White)
        oGraphics.PageUnit = GraphicsUnit.Pixel

        Dim inLeft As Integer = 20
        Dim inTop As Integer = 10
        ' The pie is a circle sized from the height: for 150 pixels it is 150 - 30 = 120 pixels
        ' across, starting at (20, 10).
        Dim inPieHeight As Integer = inHeight - inTop * 3
        Dim inPieWidth As Integer = inPieHeight * 1
        Dim oRectPie As New Rectangle(inLeft, inTop, inPieWidth, inPieHeight)
        Dim inTotal As Integer = 0
        Dim dbAngleUnit As Double = 0

        oGraphics.DrawString("Répartition", New Font("Microsoft Sans Serif", 8, FontStyle.Underline), Brushes.Black, CInt(inWidth / 2) - 60, -2)

        For Each oGroup As MyReportGroup In loInfoGroup
            inTotal = inTotal + oGroup.GetItems.Count
        Next

        dbAngleUnit = 360 / inTotal

        ' Grey shadow disc, offset 4 pixels right and down and 4 pixels larger than the pie, drawn
        ' before the slices so it shows only at the edge.
        oGraphics.FillEllipse(New SolidBrush(Color.LightGray), inLeft - 2 + 6, inTop - 2 + 6, inPieWidth + 4, inPieHeight + 4)

        Dim sgAngle As Single = 0
        Dim inColor As Integer = 0
        Dim oRectLegend As New Rectangle(0, 0, 45, 20)

        For Each oGroup As MyReportGroup In loInfoGroup
            oGraphics.FillPie(New SolidBrush(oColors(inColor)), oRectPie, sgAngle, CSng(oGroup.GetItems.Count * dbAngleUnit))
            oGraphics.DrawPie(New Pen(Color.White, 2), oRectPie, sgAngle, CSng(oGroup.GetItems.Count * dbAngleUnit))
            oGraphics.DrawEllipse(New Pen(Color.White, 5), oRectPie)
            ' Each slice starts where the previous one ended, so the slices together close the
            ' circle.
            sgAngle = CSng(sgAngle + oGroup.GetItems.Count * dbAngleUnit)

            ' Share as a percentage: 20 of 60 items gives 0.333, shown as 33.3 %.
            Dim stPercent As String = (oGroup.GetItems.Count / inTotal).ToString("0.# %")
            If inTotal = 0 Then stPercent = "0 %"

            ' Legend box for row i sits right of the pie, at x = 120 + 60 = 180 for the default
            ' size and y = 20 + 30 * i; the grey box drawn first is its shadow, shifted 6 pixels.
            oRectLegend.Location = New Point(inPieWidth + inLeft * 3 + 6, 20 + 30 * inColor + 6)
            oGraphics.FillRectangle(New SolidBrush(Color.LightGray), oRectLegend)
            oRectLegend.Location = New Point(inPieWidth + inLeft * 3, 20 + 30 * inColor)
            oGraphics.FillRectangle(New SolidBrush(oColors(inColor)), oRectLegend)
            oGraphics.FillRectangle(New SolidBrush(oColors(inColor)), oRectLegend)
            oGraphics.DrawRectangle(New Pen(Color.White, 3), oRectLegend)
            oGraphics.DrawRectangle(New Pen(Color.Black, 1), oRectLegend)
            oGraphics.DrawString(oGroup.Name, New Font("Arial", 8), Brushes.Black, New Point(inPieWidth + inLeft * 3 + 55, 28 + 30 * inColor))

            Dim oTextColor As Color
            ' Text colour by brightness: channel sums above 382, about half of 765, get black text
            ' and darker colours white. Example: (180, 237, 142) sums to 559, black; (96, 96, 96)
            ' sums to 288, white.
            If CInt(oColors(inColor).R) + CInt(oColors(inColor).G) + CInt(oColors(inColor).B) > 382 Then
                oTextColor = Color.Black
            Else
                oTextColor = Color.White
            End If
            oGraphics.DrawString(stPercent, New Font("Arial", 8, FontStyle.Bold), New SolidBrush(oTextColor), New Point(inPieWidth + inLeft * 3 + 4, 24 + 30 * inColor))

            inColor = inColor + 1
            inColor = inColor Mod oColors.Length
        Next

        oGraphics.DrawEllipse(New Pen(Color.Black, 2), oRectPie)

        Return oBitmap
    End Function

    ''' <summary>
    ''' Builds a random walk of inCount + 1 values starting near 100000, each step moving at most
    ''' 5000 either way, and plots it with CreateMemoryBitMap.
    ''' </summary>
    Private Function SampleMemoryBitmap(Optional ByVal inCount As Integer = 100, Optional ByVal inWidth As Integer = 500, Optional ByVal inHeight As Integer = 150) As Bitmap
        Dim loMemory As New List(Of MyReportItem)
        Dim dbMemory As Double = 100000
        Dim oRandom As New Random()

        For inItem As Integer = 1 To inCount + 1
            Dim oItem As New MyReportItem()
            oItem.Comment = ""
            oItem.Memory = dbMemory + (oRandom.NextDouble() - 0.5) * 10000
            loMemory.Add(oItem)
            dbMemory = oItem.Memory
        Next

        Return CreateMemoryBitMap(loMemory, inWidth, inHeight)
    End Function

    ''' <summary>
    ''' Plots item Memory values over nine labelled grid lines, as bars when there are few items and
    ''' as a line otherwise; fewer than two items returns Nothing. The list passed in is sorted in
    ''' place.
    ''' </summary>
    Private Function CreateMemoryBitMap(ByVal loMemory As List(Of MyReportItem), Optional ByVal inWidth As Integer = 500, Optional ByVal inHeight As Integer = 150) As Bitmap
        If loMemory.Count < 2 Then Return Nothing

        Dim oBitmap As New Bitmap(inWidth, inHeight)
        Dim oGraphics As Graphics = Graphics.FromImage(oBitmap)
        oGraphics.CompositingQuality = CompositingQuality.HighQuality
        oGraphics.SmoothingMode = SmoothingMode.HighQuality
        oGraphics.Clear(Color.White)
        oGraphics.PageUnit = GraphicsUnit.Pixel

        ' The second sort sets the final order, by DocID; List.Sort is not stable, so the Memory
        ' order from the first sort is not guaranteed to survive among equal DocIDs.
        loMemory.Sort(New Comparison(Of MyReportItem)(AddressOf CompareSize))
        loMemory.Sort(New Comparison(Of MyReportItem)(AddressOf CompareItem))

        Dim dbMin As Double = 1000000000.0
        Dim dbMax As Double = 0

        For Each oItem As MyReportItem In loMemory
            dbMin = Math.Min(dbMin, oItem.Memory)
            dbMax = Math.Max(dbMax, oItem.Memory)
        Next

        ' A ten percent margin on both ends keeps bars off the edges: values from 90000 to 110000
        ' give dbMin 81000, dbMax 121000 and dbRange 40000.
        dbMin = dbMin - dbMin / 10
        dbMax = dbMax + dbMax / 10
        Dim dbRange As Double = dbMax - dbMin
        ' Horizontal slot per item, with 30 pixels on the right kept for the scale labels.
        ' Example: width 500 and 20 items give 23.5 pixels.
        Dim dbStep As Double = (oBitmap.Width - 30) / loMemory.Count

        For inLine As Integer = 1 To 9
            Dim dbY As Double = inHeight - inHeight / 10 * inLine
            Dim stLabel As String = ((dbMin + dbRange / 10 * inLine) / 1024).ToString("0.0")
            oGraphics.DrawLine(Pens.LightGray, 0, CSng(dbY), inWidth - 28, CSng(dbY))
            oGraphics.DrawString(stLabel, New Font("Microsoft Sans Serif", 6), Brushes.Gray, inWidth - 28, CSng(dbY - 4))
        Next

        oGraphics.DrawString("Mo", New Font("Microsoft Sans Serif", 6, FontStyle.Bold), Brushes.Gray, inWidth - 26, 0)
        oGraphics.DrawString("Utilisation mémoire du processus SolidWorks", New Font("Microsoft Sans Serif", 8, FontStyle.Underline), Brushes.Black, CInt(inWidth / 2) - 120, -2)

        ' Bars while each item can get 10 pixels, fewer than 50 items at width 500; otherwise a
        ' line chart.
        If loMemory.Count < inWidth / 10 Then
            For inItem As Integer = 1 To loMemory.Count
                Dim dbValue As Double = loMemory(inItem - 1).Memory
                ' dbMin maps to the bottom and dbMax to the top; green runs from 255 at dbMin to 0
                ' at dbMax, red the reverse. Example: 101000 with dbMin 81000 and dbRange 40000
                ' gives y 75 and green 128, so the bar is olive.
                Dim dbY As Double = inHeight - inHeight / dbRange * (dbValue - dbMin)
                Dim inGreen As Integer = Math.Max(Math.Min(CInt(255 - 255 / dbRange * (dbValue - dbMin)), 255), 0)
                Dim oColor As Color = Color.FromArgb(255 - inGreen, inGreen, 0)
                ' Grey shadow bar 1.5 pixels right and down, then the coloured bar; both stop 5
                ' pixels above the bottom edge.
                oGraphics.FillRectangle(Brushes.Gray, CSng((inItem - 1) * dbStep + 1.5), CSng(dbY + 1.5), CSng(dbStep - 2), CSng(inHeight - dbY) - 5)
                oGraphics.FillRectangle(New SolidBrush(oColor), CSng((inItem - 1) * dbStep), CSng(dbY), CSng(dbStep - 2), CSng(inHeight - dbY) - 5)
            Next

            oGraphics.TranslateTransform(0, 0)
            ' Rotating by 270 degrees makes text run upward; in the rotated frame x = -inHeight +
            ' 6 lands near the bottom of the bitmap and y follows the bar's centre, so each DocID
            ' is written up the inside of its bar.
            oGraphics.RotateTransform(270)

            For inItem As Integer = 1 To loMemory.Count
                oGraphics.DrawString(CStr(loMemory(inItem - 1).DocID), New Font("Microsoft Sans Serif", 6), Brushes.White, 0 - inHeight + 6, CSng((inItem - 1) * dbStep + dbStep / 2 - 5))
            Next
        Else
            For inItem As Integer = 0 To loMemory.Count - 2
                Dim dbValue1 As Double = loMemory(inItem).Memory
                Dim dbValue2 As Double = loMemory(inItem + 1).Memory
                Dim sgY1 As Single = CSng(inHeight - inHeight / dbRange * (dbValue1 - dbMin))
                Dim sgY2 As Single = CSng(inHeight - inHeight / dbRange * (dbValue2 - dbMin))
                Dim inGreen As Integer = CInt(Math.Max(Math.Min(255 - 255 / dbRange * (dbValue1 - dbMin), 255), 0))
                Dim oColor As Color = Color.FromArgb(255 - inGreen, inGreen, 0)

                ' Point markers under 100 items, a grey shadow line from 100 to 999, neither at
                ' 1000 or more; the coloured segment is drawn in every case.
                If loMemory.Count < 100 Then
                    oGraphics.FillEllipse(New SolidBrush(oColor), CSng((inItem + 1) * dbStep) - 3, sgY2 - 3, 6, 6)
                ElseIf loMemory.Count < 1000 Then
                    oGraphics.DrawLine(New Pen(Color.LightGray, 4), CSng(inItem * dbStep) + 2, sgY1 - 2, CSng((inItem + 1) * dbStep) + 2, sgY2 - 2)
                End If

                oGraphics.DrawLine(New Pen(oColor, 3), CSng(inItem * dbStep), sgY1, CSng((inItem + 1) * dbStep), sgY2)
            Next
        End If

        Return oBitmap
    End Function

    ''' <summary>
    ''' Records one item of a numbered group in XmlDoc, creating the tree on first use: the file at
    ''' stPathName is loaded if it exists, otherwise a root &lt;XML Type="Report"&gt; is started.
    ''' Under Report, a new group element named xmlKeyGroup gets Name and ID attributes, and an Item
    ''' with Result, Comment and PathName is added when stNameFile is not empty. Nothing reaches
    ''' disk until SaveXML.
    ''' </summary>
    Friend Sub SaveItemGroup(ByVal xmlKeyGroup As String, ByVal xmlID As String, ByVal xmlNameGroup As String, ByVal stNameFile As String, ByVal stResult As String, ByVal stComment As String, ByVal dbMemory As Double, ByVal stPathName As String)
        Try
            Dim oRootNode As XmlNode
            Dim oAttribute As XmlAttribute

            If XmlDoc Is Nothing AndAlso File.Exists(stPathName) Then
                XmlDoc = New XmlDocument()
                XmlDoc.Load(stPathName)
                oRootNode = XmlDoc.DocumentElement
            ElseIf XmlDoc Is Nothing AndAlso Not File.Exists(stPathName) Then
                XmlDoc = New XmlDocument()
                oRootNode = XmlDoc.CreateNode(XmlNodeType.Element, "XML", "")
                XmlDoc.AppendChild(oRootNode)
                oAttribute = XmlDoc.CreateAttribute("Type")
                oAttribute.Value = "Report"
                oRootNode.Attributes.Append(oAttribute)
            Else
                ' Later calls reuse the loaded tree and fetch the root element by name; stPathName
                ' is not consulted from then on.
                oRootNode = XmlDoc.SelectNodes("XML")(0)
            End If

            Dim oGroup, oReport, oItem, oResult, oComment, oPathName, oNodeGroup As XmlElement
            Dim oNodeReport As XmlElement = DirectCast(oRootNode.SelectSingleNode("Report"), XmlElement)
            If oNodeReport Is Nothing Then
                oReport = XmlDoc.CreateElement("Report")
            Else
                oReport = oNodeReport
            End If

            ' xmlKeyGroup serves both as an XPath step and as an element name, so it must be a
            ' valid XML name; an existing group of that name is reused, and its Name and ID stay
            ' as first set.
            oNodeGroup = DirectCast(oReport.SelectSingleNode(xmlKeyGroup), XmlElement)
            If oNodeGroup Is Nothing Then
                oGroup = XmlDoc.CreateElement(xmlKeyGroup)
                oGroup.SetAttribute("Name", xmlNameGroup)
                oGroup.SetAttribute("ID", xmlID)
            Else
                oGroup = oNodeGroup
            End If

            ' An empty file name still ensures the group and Report elements exist, but adds no
            ' item.
            If stNameFile <> "" Then
                oItem = XmlDoc.CreateElement("Item")
                oResult = XmlDoc.CreateElement("Result")
                oResult.InnerText = stResult
                oComment = XmlDoc.CreateElement("Comment")
                oComment.InnerText = stComment
                XmlDoc.CreateElement("Memory").InnerText = dbMemory.ToString()
                oPathName = XmlDoc.CreateElement("PathName")
                oPathName.InnerText = stNameFile
                oItem.AppendChild(oResult)
                oItem.AppendChild(oComment)
                oItem.AppendChild(oPathName)
                oGroup.AppendChild(oItem)
            End If

            ' AppendChild on a node already in the tree moves it to the end, so the group just
            ' touched becomes the last child of Report. File order therefore follows last use, and
            ' the readers above order groups by their ID attribute instead.
            oReport.AppendChild(oGroup)
            XmlDoc.DocumentElement.AppendChild(oReport)
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Same tree handling as SaveItemGroup, for the general section: the group element gets a Name
    ''' attribute but no ID. CreateReportByXml and ConvertXMLtoList recognise this section by the
    ''' element name General.
    ''' </summary>
    Friend Sub SaveItemGeneral(ByVal xmlKeyGroup As String, ByVal xmlNameGroup As String, ByVal stNameFile As String, ByVal stResult As String, ByVal stComment As String, ByVal stPathName As String)
        Try
            Dim oRootNode As XmlNode
            Dim oAttribute As XmlAttribute

            If XmlDoc Is Nothing AndAlso File.Exists(stPathName) Then
                XmlDoc = New XmlDocument()
                XmlDoc.Load(stPathName)
                oRootNode = XmlDoc.DocumentElement
            ElseIf XmlDoc Is Nothing AndAlso Not File.Exists(stPathName) Then
                XmlDoc = New XmlDocument()
                oRootNode = XmlDoc.CreateNode(XmlNodeType.Element, "XML", "")
                XmlDoc.AppendChild(oRootNode)
                oAttribute = XmlDoc.CreateAttribute("Type")
                oAttribute.Value = "Report"
                oRootNode.Attributes.Append(oAttribute)
            Else
                oRootNode = XmlDoc.SelectNodes("XML")(0)
            End If

            Dim oGroup, oReport, oItem, oResult, oComment, oPathName, oNodeGroup As XmlElement
            Dim oNodeReport As XmlElement = DirectCast(oRootNode.SelectSingleNode("Report"), XmlElement)
            If oNodeReport Is Nothing Then
                oReport = XmlDoc.CreateElement("Report")
            Else
                oReport = oNodeReport
            End If

            oNodeGroup = DirectCast(oReport.SelectSingleNode(xmlKeyGroup), XmlElement)
            If oNodeGroup Is Nothing Then
                oGroup = XmlDoc.CreateElement(xmlKeyGroup)
                oGroup.SetAttribute("Name", xmlNameGroup)
            Else
                oGroup = oNodeGroup
            End If

            If stNameFile <> "" Then
                oItem = XmlDoc.CreateElement("Item")
                oResult = XmlDoc.CreateElement("Result")
                oResult.InnerText = stResult
                oComment = XmlDoc.CreateElement("Comment")
                oComment.InnerText = stComment
                oPathName = XmlDoc.CreateElement("PathName")
                oPathName.InnerText = stNameFile
                oItem.AppendChild(oResult)
                oItem.AppendChild(oComment)
                oItem.AppendChild(oPathName)
                oGroup.AppendChild(oItem)
            End If

            oReport.AppendChild(oGroup)
            XmlDoc.DocumentElement.AppendChild(oReport)
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Adds an Item holding only a Comment under the group named xmlKeyGroup; unlike the other Save
    ''' methods, it adds the item even when the text is empty. CreateReportByXml prints the first
    ''' child's comment of a General element as a blockquote.
    ''' </summary>
    Friend Sub SaveItemGeneralText(ByVal xmlKeyGroup As String, ByVal xmlNameGroup As String, ByVal stComment As String, ByVal stPathName As String)
        Try
            Dim oRootNode As XmlNode
            Dim oAttribute As XmlAttribute

            If XmlDoc Is Nothing AndAlso File.Exists(stPathName) Then
                XmlDoc = New XmlDocument()
                XmlDoc.Load(stPathName)
                oRootNode = XmlDoc.DocumentElement
            ElseIf XmlDoc Is Nothing AndAlso Not File.Exists(stPathName) Then
                XmlDoc = New XmlDocument()
                oRootNode = XmlDoc.CreateNode(XmlNodeType.Element, "XML", "")
                XmlDoc.AppendChild(oRootNode)
                oAttribute = XmlDoc.CreateAttribute("Type")
                oAttribute.Value = "Report"
                oRootNode.Attributes.Append(oAttribute)
            Else
                oRootNode = XmlDoc.SelectNodes("XML")(0)
            End If

            Dim oGroup, oReport, oItem, oComment, oNodeGroup As XmlElement
            Dim oNodeReport As XmlElement = DirectCast(oRootNode.SelectSingleNode("Report"), XmlElement)
            If oNodeReport Is Nothing Then
                oReport = XmlDoc.CreateElement("Report")
            Else
                oReport = oNodeReport
            End If

            oNodeGroup = DirectCast(oReport.SelectSingleNode(xmlKeyGroup), XmlElement)
            If oNodeGroup Is Nothing Then
                oGroup = XmlDoc.CreateElement(xmlKeyGroup)
                oGroup.SetAttribute("Name", xmlNameGroup)
            Else
                oGroup = oNodeGroup
            End If

            oItem = XmlDoc.CreateElement("Item")
            oComment = XmlDoc.CreateElement("Comment")
            oComment.InnerText = stComment
            oItem.AppendChild(oComment)
            oGroup.AppendChild(oItem)

            oReport.AppendChild(oGroup)
            XmlDoc.DocumentElement.AppendChild(oReport)
        Catch ex As Exception
            MyCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Writes XmlDoc over the file at stPathXmlFile; before the first Save call XmlDoc is Nothing,
    ''' so nothing is written.
    ''' </summary>
    Public Sub SaveXML()
        If XmlDoc IsNot Nothing Then
            XmlDoc.Save(stPathXmlFile)
        End If
    End Sub

    ''' <summary>
    ''' Orders items by DocID with Nothing before any item; CreateMemoryBitMap uses it for the final
    ''' left-to-right order.
    ''' </summary>
    Private Shared Function CompareItem(ByVal x As MyReportItem, ByVal y As MyReportItem) As Integer
        If x Is Nothing Then
            If y Is Nothing Then
                Return 0
            Else
                Return -1
            End If
        ElseIf y Is Nothing Then
            Return 1
        Else
            Dim inResult As Integer = x.DocID.CompareTo(y.DocID)
            If inResult <> 0 Then
                Return inResult
            Else
                Return x.DocID.CompareTo(y.DocID)
            End If
        End If
    End Function

    ''' <summary>
    ''' Orders items by Memory, ascending, with Nothing before any item.
    ''' </summary>
    Private Shared Function CompareSize(ByVal x As MyReportItem, ByVal y As MyReportItem) As Integer
        If x Is Nothing Then
            If y Is Nothing Then
                Return 0
            Else
                Return -1
            End If
        ElseIf y Is Nothing Then
            Return 1
        Else
            Dim inResult As Integer = x.Memory.CompareTo(y.Memory)
            If inResult <> 0 Then
                Return inResult
            Else
                Return x.Memory.CompareTo(y.Memory)
            End If
        End If
    End Function


End Class

End Namespace
