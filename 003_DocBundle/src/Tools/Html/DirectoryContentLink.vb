' Builds an HTML index page that lists the subfolders and files of a directory, either inside an
' EPDM vault or in a plain file-system folder. One shared instance is obtained through
' GetDirectoryContentLink. CreateDirectoryContentLinkHtml checks its inputs and creates an empty
' HTML file beside the directory. It then writes a header with AddTitle and, for each subfolder, a
' group block built recursively by ProcessDirecory and addGroupHtml. Link targets become relative
' paths by removing the parent directory prefix and one separator character. The header image is a
' temp file that MyCADicon extracts from a resource and reuses while that file still exists.
Imports System.Text
Imports System.IO
Imports System.Reflection
Imports EPDM.Interop.epdm

Namespace Tools.Html
    Public Class DirectoryContentLink
        Implements IDirectoryContentLink

        ''' <summary>
        ''' Created on the first GetDirectoryContentLink call and returned by every later call.
        ''' </summary>
        Private Shared _directoryContentLink As DirectoryContentLink
        ''' <summary>
        ''' Temp-file path of the header icon; stays empty until MyCADicon is first read.
        ''' </summary>
        Private _myCADicon As String
        ''' <summary>
        ''' Inserted unquoted into the FONT tags of the header and the group blocks; ProcessDirecory
        ''' writes "Lucida" as a literal, so changing this field leaves file entries unchanged.
        ''' </summary>
        Private stFontName As String = "Lucida"

        ''' <summary>
        ''' The constructor is private, so this is the only way to get an instance.
        ''' </summary>
        Public Shared Function GetDirectoryContentLink() As DirectoryContentLink
            If _directoryContentLink Is Nothing Then
                _directoryContentLink = New DirectoryContentLink
            End If
            Return _directoryContentLink
        End Function
        Public ReadOnly Property MyCADicon As String
            Get
                ' The icon is extracted again when it was never set or its temp file has since
                ' disappeared, so each read returns a path that exists.
                If String.IsNullOrEmpty(_myCADicon) OrElse File.Exists(_myCADicon) = False Then
                    Dim myPath As String
                    ' GetTempFileName creates an empty, uniquely named .tmp file, which Save then
                    ' overwrites with the resource image.
                    myPath = Path.GetTempFileName()
                    My.Resources.RalreTia_64.Save(myPath)
                    _myCADicon = myPath
                End If
                Return _myCADicon
            End Get
        End Property

        Private Sub New()
        End Sub
        ''' <summary>
        ''' Used by AddItemInTableGeneral: NewLine opens a row before the cell, EndLine closes the
        ''' row after it, and InLine writes only the cell.
        ''' </summary>
        Public Enum enmTableState
            NewLine
            InLine
            EndLine
        End Enum

        Public Function CreateDirectoryContentLinkHtml(
                    directoryPath As String,
                    edmVault As IEdmVault5,
                    Optional htmlFileName As String = "",
                    Optional isEdmFolder As Boolean = True) As FileInfo Implements IDirectoryContentLink.CreateDirectoryContentLinkHtml

            If edmVault Is Nothing Then
                Throw New ArgumentNullException(NameOf(edmVault))
            End If
            ' Only vault mode requires the directory to be known to the vault; file-system mode
            ' skips this check.
            If isEdmFolder AndAlso edmVault.GetFolderFromPath(directoryPath) Is Nothing Then
                Throw New Exception($"{directoryPath} does not exists")
            End If

            Dim directoryInfo As New DirectoryInfo(directoryPath)
            ' Only the empty string triggers the default; Nothing does not equal "", so it would
            ' give a file named just ".html".
            If "".Equals(htmlFileName) Then htmlFileName = directoryInfo.Name

            htmlFileName &= ".html"
            ' The page sits in the directory's parent, so C:\Vault\Proj with the default name
            ' gives C:\Vault\Proj.html.
            Dim pathHtml = Path.Combine(Path.GetDirectoryName(directoryPath), htmlFileName)
            ' Vault mode refuses an existing page; file-system mode overwrites it at the
            ' File.Create step below.
            If isEdmFolder AndAlso edmVault.GetFileFromPath(pathHtml) IsNot Nothing Then Throw New Exception($"{pathHtml} already exists")


            Dim dirname = Path.GetDirectoryName(directoryPath)
            If isEdmFolder Then
                Dim folder As IEdmFolder8 = edmVault.GetFolderFromPath(dirname)
                Dim vpos As Integer
                ' Adds the new file name to the vault's parent folder first; the page content is
                ' then written straight to the local path.
                folder.AddFile2(0, "", vpos, htmlFileName, 0)
            Else
                ' Creates or truncates the file and releases the handle at once, so WriteAllText
                ' can open it later.
                File.Create(pathHtml).Dispose()
            End If

            Dim sb As New StringBuilder()
            AddTitle(sb, directoryInfo.Name)
            ' Only subfolders become groups; files lying directly in the top directory are not
            ' listed.
            For Each di As DirectoryInfo In directoryInfo.GetDirectories()
                ' Passes the parent path without a trailing separator, because the link builders
                ' remove its length plus one. A root directory has no Parent, so it fails here.
                ProcessDirecory(di, sb, directoryInfo.Parent.FullName.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar))
            Next
            ' Replaces the empty placeholder with the whole page in a single write.
            File.WriteAllText(pathHtml, sb.ToString())
            Return New FileInfo(pathHtml)
        End Function

        ''' <summary>
        ''' Each subfolder group is written in full, nested inside this folder's list, before the
        ''' files of this folder are listed.
        ''' </summary>
        Private Sub ProcessDirecory(directoryInfo As DirectoryInfo, ByRef sb As StringBuilder, directoryParent As String)

            addGroupHtml(sb, directoryInfo.Name, directoryInfo.FullName, directoryParent)

            Dim files As FileInfo() = directoryInfo.GetFiles()
            sb.AppendLine("<ul>")
            For Each di As DirectoryInfo In directoryInfo.GetDirectories()
                ProcessDirecory(di, sb, directoryParent)
            Next
            For Each file As FileInfo In files
                sb.AppendLine("<li>")
                ' For parent C:\Vault and file C:\Vault\Proj\a.txt the href becomes Proj\a.txt,
                ' relative to where the page sits.
                sb.AppendLine("<a href=""" + file.FullName.ToString.Remove(0, directoryParent.Length + 1) + """><FONT face=""Lucida"", size=3>")
                sb.AppendLine(file.Name.ToString() + "</FONT></a><br /><br>")
                sb.AppendLine("</li>")
            Next
            sb.AppendLine("</ul>")
        End Sub

        ''' <summary>
        ''' Any exception is swallowed, so a failure partway leaves a partial header in sb.
        ''' </summary>
        Private Sub AddTitle(ByRef sb As StringBuilder, stName As String)

            Try
                ' Uses dots in the time part, so the stamp shows the moment the page was
                ' generated.
                Dim ddFechaModif As String = DateTime.Now.ToString("yyyy-MM-dd HH.mm.ss")
                sb.AppendLine("<html>")
                sb.AppendLine("<style type=""text/css"">@media print { thead {display: table-header-group;} }body { line-height: 1.0; }</style>")
                sb.AppendLine("<meta http-equiv=""content-type"" content=""text/html; charset=UTF-16"">")
                sb.AppendLine("</head>")
                sb.AppendLine("<body link=#0000ff vLink=#800080>")
                sb.AppendLine("")
                sb.AppendLine("		<FONT face=" + stFontName + ", size=2>")
                sb.AppendLine("")
                sb.AppendLine("		<TABLE border=10 borderColor=#0 borderColorDark=white cellPadding=3")
                sb.AppendLine("			cellSpacing=0 frame=below rules=rows width=""100%"">")
                sb.AppendLine("			<TBODY>")
                sb.AppendLine("				<TR>")
                sb.AppendLine("					<TD vAlign = bottom width=120>")
                ' The src is an absolute temp-file path, so the icon shows only where that file
                ' still exists.
                sb.AppendLine("					   <img src=""" + MyCADicon + """alt="""" name=""undefined_2"" border=""0"">")
                sb.AppendLine("					</TD>")
                sb.AppendLine("					<TD vAlign = bottom align= center width=""70%"">")
                sb.AppendLine("					   <FONT face=" + stFontName + ", size=6>" + stName + "</FONT>")
                sb.AppendLine("					</TD>")
                sb.AppendLine("					<TD vAlign = bottom Align=right>")
                sb.AppendLine("					   <FONT face=" + stFontName + ", size=2>" + ddFechaModif + "</FONT>")
                sb.AppendLine("					</TD>")
                sb.AppendLine("				</TR>")
                sb.AppendLine("			</TBODY>")
                sb.AppendLine("		</TABLE>")
                sb.AppendLine("		<p>")
                sb.AppendLine("		<br>")
            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Writes a named anchor plus a one-row table whose link points to the folder path f, made
        ''' relative the same way as file links.
        ''' </summary>
        Private Sub addGroupHtml(ByRef sb As StringBuilder, stNameGroup As String, f As String, directoryParent As String)
            Try
                sb.AppendLine("		<br>")

                sb.AppendLine("		<br>")
                sb.AppendLine("		<A NAME=""" + stNameGroup + """ </A>")

                sb.AppendLine("		<TABLE border=10 borderColor=#0 borderColorDark=white cellPadding=2")
                sb.AppendLine("			cellSpacing=0 frame=below rules=rows width=""100%"">")
                sb.AppendLine("			<TBODY>")
                sb.AppendLine("				<TR>")
                sb.AppendLine("					<TD vAlign = bottom width=1>")
                sb.AppendLine("					   ")
                sb.AppendLine("					</TD>")
                sb.AppendLine("					<TD vAlign = bottom Align=""90%"">")
                sb.AppendLine("					   <A HREF=""" + f.Remove(0, directoryParent.Length + 1) + """target=""_explorer.exe""<FONT face=" + stFontName + ", size=5 >" + stNameGroup + "</FONT></A>")
                sb.AppendLine("					</TD>")
                sb.AppendLine("				</TR>")
                sb.AppendLine("			</TBODY>")
                sb.AppendLine("		</TABLE>")
                sb.AppendLine("		<br>")
                sb.AppendLine("		<br>")
            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Appends a single table cell; callers choose TableState to open or close the surrounding
        ''' row.
        ''' </summary>
        Private Sub AddItemInTableGeneral(ByRef sb As StringBuilder,
                                               stText As String,
                                               intWith As String,
                                               Optional TableState As enmTableState = enmTableState.InLine)
            Try

                If TableState = enmTableState.NewLine Then
                    sb.AppendLine("				<TR>")
                End If
                sb.AppendLine("					<TD width=" + intWith + ">")
                sb.AppendLine("						<FONT face=" + stFontName + ", size=2>")
                sb.AppendLine("						" + stText)
                sb.AppendLine("						</FONT>")
                sb.AppendLine("					</TD>")
                If TableState = enmTableState.EndLine Then
                    sb.AppendLine("				</TR>")
                End If

            Catch ex As Exception
            End Try

        End Sub
        ''' <summary>
        ''' Copies an embedded manifest resource to outPath one byte at a time, replacing any
        ''' existing file.
        ''' </summary>
        Private Sub ExtractResourceFile(resourceName As String, outPath As String)
            Using myStream As Stream = [Assembly].GetExecutingAssembly().GetManifestResourceStream(resourceName)
                Using fs As New FileStream(outPath, FileMode.Create)
                    ' The loop count comes from the stream's Length, so one byte is read for each
                    ' byte of the resource.
                    For i As Long = 0 To myStream.Length - 1
                        fs.WriteByte(CByte(myStream.ReadByte()))
                    Next i
                End Using
            End Using
        End Sub
    End Class
End Namespace
