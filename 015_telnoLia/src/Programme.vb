' Keeps the shared state and helpers behind a list view of vault files, folders, favourite lists
' and CSV path lists. In that list, each row's image index says what kind of row it is, and column
' 1 holds its full path. Favourites are small XML files: SaveFileList writes the rows and a
' snapshot of the filter settings through SaveXMLFile, and AddFileListAsync,
' AddFavoriteToFileListPDM, IsSameFilter and ApplyFavoriteFilter read them back through
' GetXMLFile. The filter lives in the frmType settings read via myCADstandard.mcmyCAD;
' CheckThisFile applies it to one path, while InitialyseSelectTypeFiles copies part of it into
' module flags that AddFolderToFileListPDM, CreateDocumentList and AddViewProperties rely on, so
' it has to run before them. CreateDocumentList turns rows into InfoFile entries, expanding
' folders, favourites and CSV lists through the vault search helpers, and the vault-facing methods
' call myCADEpdm.GetVault without a check, so myCADEpdm must be assigned first.
Imports System.IO
Imports System.Xml
Imports EPDM.Interop.epdm

Module Programme

    ''' <summary>
    ''' Shared helper object that every method here uses for error logging, translated texts and
    ''' reading or writing settings through its mcmyCAD member; it is built once when the module is
    ''' first touched.
    ''' </summary>
    Public myCADstandard As myPDMStandard2013.Standard = New myPDMStandard2013.Standard("VELNONOR2014", -1, "")
    ''' <summary>
    ''' Values are image indexes into the list view's image list, and the same numbers are used as
    ''' group indexes. Several names share a value (swPrt and ePDMWPrt are both 1, ePDMWDivers and
    ''' swPrtRO are both 9), so the code elsewhere tests the raw number rather than the name.
    ''' </summary>
    Public Enum IconList
        'SolidWorks images
        swPrt = 1
        swAsm = 2
        swDrw = 3

        ''' <summary>
        ''' Rows for favourite XML files use image 5 and group 5; RefrechList keeps them without
        ''' checking, and SaveFileList writes them under the Favorite section.
        ''' </summary>
        Favorite = 5

        ePDMWDivers = 9
        swPrtRO = 9
        swAsmRO = 10
        swDrwRO = 11
        ''' <summary>
        ''' Rows for CSV path lists use image and group 12; AddFileOrFolder shows their count of
        ''' valid lines, and AddCSVToFileList expands them into files or folders.
        ''' </summary>
        CSVfile = 12

        '.png
        ePDMWFolder = 0
        ePDMWPrt = 1
        ePDMWAsm = 2
        ePDMWDrw = 3

        ''' <summary>
        ''' Returned by UpDateIcon for non-CAD documents; AddFileOrFolder puts every icon above 5
        ''' into group 9, so these rows share one group.
        ''' </summary>
        ePDMWExcel = 20
        ePDMWJpg = 21
        ePDMWPdf = 22
        ePDMWTxt = 23
        ePDMWXml = 24
        ePDMWord = 25
    End Enum


    ''' <summary>
    ''' Passed as the last argument of the GetXMLSetting and SaveXMLSetting calls in this module to
    ''' pick the settings store; GetPropertyValuePDM passes the same text as a literal instead.
    ''' </summary>
    Public stApplicationName As String = "SelectFilesAndFolders"
    Dim thisAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
    ''' <summary>
    ''' Assembly.FullName has the form "Name, Version=..., Culture=..., PublicKeyToken=...", so
    ''' splitting on commas gives the simple name first and the version part second.
    ''' </summary>
    Dim stValues() As String = thisAssembly.FullName.Split(",")
    ''' <summary>
    ''' Vault connector shared by all vault-facing methods; each of them calls GetVault on it
    ''' directly, so it must be set before the first list operation.
    ''' </summary>
    Public myCADEpdm As ePDMConnecteur

    ''' <summary>
    ''' Writes each row's path (column 1) into the favourite XML under a section chosen by image
    ''' index, numbering items separately per section, then stores a snapshot of the filter
    ''' settings. Each SaveXMLFile call loads and rewrites the file, so a list of n rows costs n +
    ''' 11 load and save cycles.
    ''' </summary>
    Public Sub SaveFileList(ByRef oListView As ListView, ByVal stFileName As String)

        Dim oItem As ListViewItem
        Dim intCountPart As Integer = 0
        Dim intCountAssembly As Integer = 0
        Dim intCountDrawing As Integer = 0
        Dim intCountFolder As Integer = 0
        Dim intCountFavorite As Integer = 0
        Dim intCountOther As Integer = 0
        Try
            ' Counters are kept per section, so the rows Part, Folder, Part are written as
            ' Part/Item1, Folder/Item1 and Part/Item2; readers walk Item1, Item2 and so on until
            ' the first missing item.
            For Each oItem In oListView.Items
                Select Case oItem.ImageIndex
                    ' Image 9 is saved as a part as well, and UpDateIcon also returns 9 for
                    ' unknown extensions, so such rows land in the Part section.
                    Case 1, 9
                        intCountPart += 1
                        SaveXMLFile(stFileName, "Part", "Item" & intCountPart.ToString, oItem.SubItems(1).Text)
                    Case 2, 10
                        intCountAssembly += 1
                        SaveXMLFile(stFileName, "Assembly", "Item" & intCountAssembly.ToString, oItem.SubItems(1).Text)
                    Case 3, 11
                        intCountDrawing += 1
                        SaveXMLFile(stFileName, "Drawing", "Item" & intCountDrawing.ToString, oItem.SubItems(1).Text)
                    ' Image 0 marks a folder row.
                    Case 0
                        intCountFolder += 1
                        SaveXMLFile(stFileName, "Folder", "Item" & intCountFolder.ToString, oItem.SubItems(1).Text)
                    Case 5
                        intCountFavorite += 1
                        SaveXMLFile(stFileName, "Favorite", "Item" & intCountFavorite.ToString, oItem.SubItems(1).Text)
                    ' CSV rows (image 12) and the 20 to 25 document icons end up here;
                    ' AddFileListAsync and AddFavoriteToFileListPDM later tell a CSV apart by its
                    ' file lying outside every vault.
                    Case Else
                        intCountOther += 1
                        SaveXMLFile(stFileName, "Other", "Item" & intCountOther.ToString, oItem.SubItems(1).Text)
                End Select
            Next

            ' The snapshot copies the current setting values, with the same defaults the filter
            ' code uses when a setting is unset. Recursivity and the apply-folder state come from
            ' the SelectFilesAndFolders section and the rest from frmType; IsSameFilter compares
            ' these same entries later.
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbRecursivity.CheckState", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbRecursivity.CheckState", 0.ToString, , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbApplyFolder.CheckState", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbApplyFolder.CheckState", 0.ToString, , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbPart.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbPart.Checked", True.ToString, , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbAssembly.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbAssembly.Checked", True.ToString, , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbDrawing.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbDrawing.Checked", True.ToString, , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbProperty.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbProperty.Checked", False.ToString, , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcboProperty.SelectedIndex", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcboProperty.SelectedIndex", 0.ToString, , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbPropertyName.Text", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyName.Text", "", , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbPropertyValue.Text", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyValue.Text", "", , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbOther.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbOther.Checked", True.ToString, , stApplicationName))
            SaveXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbOther.Text", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbOther.Text", "", , stApplicationName))

        Catch ex As Exception
            ' Because every value is saved as soon as it is written, an error here leaves the file
            ' with the entries written before it.
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts or replaces one value at root/stKey/stName and saves the file at once. stKey and
    ''' stName serve both as element names and as XPath in SelectSingleNode, so they must be valid
    ''' XML names; names such as "Item3" or "swfcbPart.Checked" qualify.
    ''' </summary>
    Public Sub SaveXMLFile(ByVal stPathName As String, ByVal stKey As String, ByVal stName As String, ByVal stValue As String)
        Try
            Dim node As XmlNode
            Dim childnode As XmlNode
            Dim stdatas As XmlAttribute
            Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Dim xmlNodeKey As XmlNode
            ' An existing file keeps its own root element, whatever its name; only a new file gets
            ' the XML root.
            If System.IO.File.Exists(stPathName) Then
                xmldoc.Load(stPathName)
                node = xmldoc.DocumentElement
            Else
                ' A new document gets root element XML with a Type attribute of "File list "
                ' followed by the application's product name.
                node = xmldoc.CreateNode(System.Xml.XmlNodeType.Element, "XML", "")
                xmldoc.AppendChild(node)
                stdatas = xmldoc.CreateAttribute("Type")
                stdatas.Value = "File list " & Application.ProductName
                node.Attributes.Append(stdatas)
            End If

            ' An empty stKey writes the value straight under the root instead of inside a section.
            If stKey <> "" Then
                ' SelectSingleNode on the root returns the first child element with that name, so
                ' a repeated section name is only ever read and written through its first copy.
                xmlNodeKey = node.SelectSingleNode(stKey)
                If xmlNodeKey Is Nothing Then
                    xmlNodeKey = xmldoc.CreateNode(System.Xml.XmlNodeType.Element, stKey, "")
                    node.AppendChild(xmlNodeKey)
                End If
            Else
                xmlNodeKey = node
            End If

            childnode = xmlNodeKey.SelectSingleNode(stName)
            If childnode Is Nothing Then
                childnode = xmldoc.CreateNode(System.Xml.XmlNodeType.Element, stName, "")
                xmlNodeKey.AppendChild(childnode)
            End If
            ' InnerText replaces whatever the element held, so writing the same key twice keeps
            ' the last value.
            childnode.InnerText = stValue

            xmldoc.Save(stPathName)
        Catch ex As Exception
            ' A malformed existing file or an invalid name ends up here; the error is logged and
            ' the file on disk is left as it was.
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Reads root/stKey/stName and returns the optional stValue as the default when the file, the
    ''' section or the element is missing. An element that exists but is empty returns "", not the
    ''' default, and the item loops elsewhere treat "" as the end of a section.
    ''' </summary>
    Public Function GetXMLFile(ByVal stPathName As String, ByVal stKey As String, ByVal stName As String, Optional ByVal stValue As String = "") As String
        Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        Try
            Dim node As XmlNode
            Dim xmlNodeKey As XmlNode
            If System.IO.File.Exists(stPathName) Then
                xmldoc.Load(stPathName)
                node = xmldoc.DocumentElement
            Else
                ' A missing file is not an error: callers such as IsSameFilter then get their own
                ' current setting back and treat it as equal.
                Return stValue
            End If
            If stKey <> "" Then
                xmlNodeKey = node.SelectSingleNode(stKey)
                If xmlNodeKey Is Nothing Then
                    Return stValue
                End If
            Else
                xmlNodeKey = node
            End If
            Dim eleSearch As XmlNode = xmlNodeKey.SelectSingleNode(stName)
            If eleSearch Is Nothing Then
                Return stValue
            End If

            ' The element text is returned as stored; no trimming or type conversion is done.
            stValue = eleSearch.InnerText
            Return stValue
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            ' On an exception, such as an unreadable or malformed file, the result is "" rather
            ' than the default, which the item loops read as an empty section.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Adds a row for a nested favourite file: the text is the translated message msg15, image and
    ''' group are 5 and the path goes into column 1. A missing file or a path already in
    ''' clExistItemsList adds nothing, and the method reads clExistItemsList without adding to it.
    ''' </summary>
    Public Sub AddFavoritesToList(ByRef oFileList As ListView, ByVal stFileName As String, ByVal clExistItemsList As ArrayList)
        Try
            Dim oListItem As ListViewItem
            Dim intType As Integer
            Dim stText As String
            If System.IO.File.Exists(stFileName) = False Then
                Exit Sub
            End If
            intType = 5
            stText = myCADstandard.mcmyCAD.Traduction("msg15", , , , , )
            If IsPresent(clExistItemsList, stFileName) = True Then Exit Sub
            oListItem = oFileList.Items.Add(stText)
            oListItem.ImageIndex = intType
            ' Groups(5) indexes the list view's group collection by position, so the list view
            ' must already have at least six groups.
            oListItem.Group = oFileList.Groups(intType)
            oListItem.SubItems.Add(stFileName)

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Rechecks rows against the current filter after a settings change: folder, favourite and CSV
    ''' rows (images 0, 5 and 12) are kept unchecked, and other rows are removed when CheckThisFile
    ''' rejects their path.
    ''' </summary>
    Public Sub RefrechList(ByRef oFileList As ListView)
        Dim intIcon As Integer
        For Each item As ListViewItem In oFileList.Items
            ' DoEvents runs once per row so the window keeps painting during long checks, which
            ' means other UI events can run while the loop is in progress.
            Application.DoEvents()
            Dim b As Boolean
            If item.ImageIndex = 0 Or item.ImageIndex = 5 Or item.ImageIndex = 12 Then
                b = True
            Else
                intIcon = item.ImageIndex
                b = CheckThisFile(item.SubItems(1).Text, intIcon)
            End If
            If b = False Then
                item.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps only rows whose path has no extension. A file without an extension therefore stays,
    ''' and a folder whose name contains a dot, such as "C:\vault\rev.2" with extension ".2", is
    ''' removed.
    ''' </summary>
    Public Sub RefrechListFolder(ByRef oList As ListView)
        For Each item As ListViewItem In oList.Items
            Application.DoEvents()
            If System.IO.Path.GetExtension(item.SubItems(1).Text) <> "" Then item.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Public handle on a split container; nothing in this module reads it.
    ''' </summary>
    Public oParentSplitContainer As SplitContainer

    Public mCommentEpdm As String = ""
    ''' <summary>
    ''' Password paired with mIdEpdm when IsEpdmFileOrFolder logs into a vault with explicit
    ''' credentials.
    ''' </summary>
    Friend mPasswordEpdm As String = ""
    ''' <summary>
    ''' Runs one vault search for files whose names match any pattern in sExtension, starting at
    ''' edmFolder and going into subfolders when blRecursivity is True, and keeps each hit that
    ''' passes CheckThisFile. It returns a new list, and an empty one on any error.
    ''' </summary>
    Private Function GetFolderFiles(ByVal sExtension As List(Of String), ByVal edmVault As IEdmVault5, ByVal edmFolder As IEdmFolder5, ByVal blRecursivity As Boolean, ByVal blOther As Boolean) As List(Of InfoFile)


        Dim clDocumentList As List(Of InfoFile) = New List(Of InfoFile)
        Try
            Dim edmSearch As IEdmSearch7 = edmVault.CreateSearch()

            ' Patterns are joined with semicolons, so ["%.SLDPRT", "%.PDF"] becomes
            ' "%.SLDPRT;%.PDF" in the search's FileName field.
            Dim stFiltre As String = ""
            For Each item As String In sExtension
                If stFiltre = "" Then
                    stFiltre = item
                Else
                    stFiltre = stFiltre & ";" & item
                End If
            Next
            edmSearch.FileName = stFiltre
            edmSearch.FindFiles = True
            edmSearch.Recursive = blRecursivity
            ' A Nothing edmFolder fails here inside the Try, so a folder unknown to the vault
            ' yields an empty list instead of an exception.
            edmSearch.StartFolderID = edmFolder.ID

            Dim result As IEdmSearchResult5 = edmSearch.GetFirstResult()

            While Not result Is Nothing

                Application.DoEvents()

                ' The search matches names only; CheckThisFile re-applies the type settings and
                ' the optional property filter, reading a card variable per hit when the property
                ' filter is on, which is the slow part for large folders.
                If CheckThisFile(result.Path, 0) = True Then
                    Dim clInfoFile As InfoFile = New InfoFile
                    clInfoFile.stFileName = result.Path
                    clInfoFile.FileStatus = InfoFile.eFileStatus.Ok
                    clInfoFile.Comment = ""
                    clInfoFile.Extention = System.IO.Path.GetExtension(result.Path)
                    clInfoFile.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                    clInfoFile.isFolder = False
                    clDocumentList.Add(clInfoFile)
                End If

                ' GetNextResult returns Nothing after the last hit, which ends the loop.
                result = edmSearch.GetNextResult
            End While
            GetFolderFiles = clDocumentList

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in CountFiles", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            GetFolderFiles = New List(Of InfoFile)
        End Try
    End Function


    ''' <summary>
    ''' Case-sensitive exact match of stPath against the stored paths through ArrayList.Contains, so
    ''' "C:\A.sldprt" and "c:\a.sldprt" count as different items. inType is accepted but not used in
    ''' the test. On an exception the result is False.
    ''' </summary>
    Public Function IsPresent(ByVal clExistItemsList As ArrayList, ByVal stPath As String, Optional ByVal inType As Integer = -1) As Boolean

        Try
            IsPresent = clExistItemsList.Contains(stPath)
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function
    ''' <summary>
    ''' True when every filter value stored in the favourite equals the current setting:
    ''' recursivity in the "SelectFilesAndFolders" section, the rest in "frmType". A value missing
    ''' from the file defaults to the current setting and so counts as equal. Returns False at the
    ''' first difference and on error.
    ''' </summary>
    Public Function IsSameFilter(ByVal stFileName As String) As Boolean
        Try
            ' Each line passes the current setting as the GetXMLFile default, so an entry missing
            ' from the favourite compares equal to itself and cannot make the filters differ.
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbRecursivity.CheckState", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbRecursivity.CheckState", False.ToString, , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbRecursivity.CheckState", False.ToString, , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbPart.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbPart.Checked", True.ToString, , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbPart.Checked", True.ToString, , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbAssembly.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbAssembly.Checked", True.ToString, , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbAssembly.Checked", True.ToString, , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbDrawing.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbDrawing.Checked", True.ToString, , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbDrawing.Checked", True.ToString, , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbProperty.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbProperty.Checked", False.ToString, , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbProperty.Checked", False.ToString, , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcboProperty.SelectedIndex", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcboProperty.SelectedIndex", 0.ToString, , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcboProperty.SelectedIndex", 0.ToString, , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbPropertyName.Text", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyName.Text", "", , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyName.Text", "", , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbPropertyValue.Text", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyValue.Text", "", , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyValue.Text", "", , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbOther.Checked", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbOther.Checked", True.ToString, , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbOther.Checked", True.ToString, , stApplicationName) Then Return False
            If GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbOther.Text", myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbOther.Text", "", , stApplicationName)) <> myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbOther.Text", "", , stApplicationName) Then Return False


            ' Reached only when all ten stored values match the current settings.
            Return True


        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Copies each filter value stored in the favourite into the frmType settings, recursivity
    ''' included. When an entry is missing, the value written is taken from the
    ''' SelectFilesAndFolders section of the settings. The module flags are not refreshed here; code
    ''' that relies on them must run InitialyseSelectTypeFiles again, which CreateDocumentList and
    ''' AddFileOrFolder do.
    ''' </summary>
    Public Function ApplyFavoriteFilter(ByVal stFileName As String) As Boolean
        Try

            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbPart.Checked", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbPart.Checked", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbPart.Checked", True.ToString, , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbAssembly.Checked", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbAssembly.Checked", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbAssembly.Checked", True.ToString, , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbDrawing.Checked", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbDrawing.Checked", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbDrawing.Checked", True.ToString, , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbProperty.Checked", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbProperty.Checked", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbProperty.Checked", False.ToString, , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcboProperty.SelectedIndex", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcboProperty.SelectedIndex", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcboProperty.SelectedIndex", 0.ToString, , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swftbPropertyName.Text", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbPropertyName.Text", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swftbPropertyName.Text", "", , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swftbPropertyValue.Text", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbPropertyValue.Text", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swftbPropertyValue.Text", "", , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swftbOther.Text", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swftbOther.Text", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swftbOther.Text", "", , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbOther.Checked", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbOther.Checked", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbOther.Checked", "", , stApplicationName)), , stApplicationName)
            myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbRecursivity.CheckState", GetXMLFile(stFileName, "SelectFilesAndFoldersFilter", "swfcbRecursivity.CheckState", myCADstandard.mcmyCAD.GetXMLSetting("SelectFilesAndFolders", "swfcbRecursivity.CheckState", False.ToString, , stApplicationName)), , stApplicationName)

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function

    ''' <summary>
    ''' Builds the duplicate list IsPresent checks against from column 1 of every row; if a row has
    ''' no column 1 the exception is logged and the function returns Nothing.
    ''' </summary>
    Public Function AddExistitemInList(ByVal oListView As ListView) As ArrayList
        Try
            Dim clExistItemlist As ArrayList = New ArrayList
            For Each item As ListViewItem In oListView.Items
                clExistItemlist.Add(item.SubItems(1).Text)
            Next
            Return clExistItemlist
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Chooses an icon from the extension alone. The three CAD extensions are compared in upper
    ''' case and give 1, 2 or 3; other known types are compared in lower case and give 20 to 25;
    ''' anything else, including no extension, gives 9. For example "plan.PDF" gives ".pdf" and so
    ''' 22.
    ''' </summary>
    Public Function UpDateIcon(ByVal stFileName As String) As IconList
        Dim file As System.IO.FileInfo = New System.IO.FileInfo(stFileName)
        Dim extension As String
        extension = System.IO.Path.GetExtension(stFileName)
        Select Case extension.ToUpper
            Case ".SLDPRT"
                Return IconList.swPrt
            Case ".SLDASM"
                Return IconList.swAsm
            Case ".SLDDRW"
                Return IconList.swDrw
            Case Else
                extension = System.IO.Path.GetExtension(stFileName)
                Select Case extension.ToLower
                    Case ".txt"
                        Return IconList.ePDMWTxt
                    Case ".xls", ".xlsx"
                        Return IconList.ePDMWExcel
                    Case ".pdf"
                        Return IconList.ePDMWPdf
                    Case ".xml"
                        Return IconList.ePDMWXml
                    Case ".jpg", ".jpeg"
                        Return IconList.ePDMWJpg
                    Case ".doc", ".docx"
                        Return IconList.ePDMWord
                    Case Else
                        Return IconList.ePDMWDivers
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Turns rows into InfoFile entries for processing, either every row or only the selected ones.
    ''' In folder mode (mEnableProgressFolders) folder rows are passed on as folders, CSV rows add
    ''' their folders, and favourites and single files are dropped. In file mode folders, favourites
    ''' and CSV lists are expanded into files. While it runs, the parent control is disabled, the
    ''' cursor waits and the progress bar shows a marquee.
    ''' </summary>
    Public Function CreateDocumentList(ByRef oListView As ListView, ByVal blOnlySelected As Boolean, ByVal blRecursivity As Boolean, Optional ByVal BlExtractPDMW As Boolean = True) As List(Of InfoFile)
        Dim blVisible As Boolean
        Dim parentCtrl As Control = oListView.Parent
        Try
            InitialyseSelectTypeFiles()
            Dim clDocumentList As List(Of InfoFile) = New List(Of InfoFile)
            Dim oListItem As ListViewItem
            Dim stName As String
            Dim frmTemp As Form = oListView.FindForm()
            Dim intType As Integer
            ' The mode is copied after InitialyseSelectTypeFiles has refreshed it, so the whole
            ' loop uses one mode even if DoEvents lets a setting change meanwhile.
            Dim blEnableProgressFolders As Boolean = mEnableProgressFolders

            ' This exit comes before the cursor and the parent control are touched, so a list view
            ' outside any form is left as it was.
            If frmTemp Is Nothing Then Return clDocumentList
            frmTemp.Cursor = Cursors.WaitCursor
            parentCtrl.Enabled = False
            If oProgressBar IsNot Nothing Then
                oProgressBar.Minimum = 0
                oProgressBar.Style = ProgressBarStyle.Marquee
                oProgressBar.Value = 0
                ' The bar's visibility is remembered so the normal exit can restore it after
                ' forcing it visible.
                blVisible = oProgressBar.Visible
                oProgressBar.Visible = True
            End If
            For Each oListItem In oListView.Items
                If oProgressBar IsNot Nothing Then oProgressBar.Refresh()
                Application.DoEvents()
                stName = oListItem.SubItems(1).Text
                ' With blOnlySelected False every row is taken; with True only selected rows are
                ' taken, and each of them is marked isSelected below.
                If blOnlySelected = False Or (blOnlySelected = True And oListItem.Selected = True) Then
                    Select Case oListItem.ImageIndex
                        ' Image 0 is a folder row: file mode expands it through the vault search
                        ' with the cached type flags, and folder mode passes the folder itself
                        ' with isFolder True.
                        Case 0
                            If blEnableProgressFolders = False Then
                                AddFolderToFileListPDM(stName, clDocumentList, blRecursivity)
                            Else
                                Dim clInfoFile As InfoFile = New InfoFile
                                clInfoFile.stFileName = stName
                                clInfoFile.FileStatus = InfoFile.eFileStatus.Ok
                                clInfoFile.Comment = ""
                                clInfoFile.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                                clInfoFile.isFolder = True
                                If oListItem.Selected = True Then clInfoFile.isSelected = True
                                clDocumentList.Add(clInfoFile)
                            End If
                        ' Favourites are expanded only in file mode; in folder mode they add
                        ' nothing to the result.
                        Case 5
                            If blEnableProgressFolders = False Then
                                AddFavoriteToFileListPDM(stName, clDocumentList, blRecursivity)
                            End If
                        Case 12
                            ' The folder-mode flag becomes isFolderFilter, so folder mode adds the
                            ' CSV folders and file mode its files.
                            AddCSVToFileList(stName, clDocumentList, blEnableProgressFolders)
                        ' Images 1 to 3, 9 to 11 and 20 to 25 are single files, passed on
                        ' unchanged in file mode without calling CheckThisFile again; folder mode
                        ' drops them.
                        Case Else
                            If blEnableProgressFolders = False Then
                                Dim clInfoFile As InfoFile = New InfoFile
                                clInfoFile.stFileName = stName
                                clInfoFile.FileStatus = InfoFile.eFileStatus.Ok
                                clInfoFile.Comment = ""
                                clInfoFile.Extention = System.IO.Path.GetExtension(stName)
                                clInfoFile.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                                If oListItem.Selected = True Then clInfoFile.isSelected = True
                                clDocumentList.Add(clInfoFile)
                            End If
                    End Select
                End If
            Next

            ' Normal exit: restores the cursor, re-enables the parent and puts the bar back into
            ' block style with its old visibility.
            frmTemp.Cursor = Cursors.Arrow
            parentCtrl.Enabled = True
            If oProgressBar IsNot Nothing Then
                oProgressBar.Minimum = 0
                oProgressBar.Style = ProgressBarStyle.Blocks
                oProgressBar.Value = 0
                oProgressBar.Visible = blVisible
            End If
            Return clDocumentList
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in CreateDocumentList", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            ' The error path re-enables the parent and resets the cursor and the bar style, then
            ' returns an empty list, so a failure drops every entry gathered so far.
            parentCtrl.Enabled = True
            oListView.FindForm().Cursor = Cursors.Arrow
            If oProgressBar IsNot Nothing Then
                oProgressBar.Minimum = 0
                oProgressBar.Style = ProgressBarStyle.Blocks
                oProgressBar.Value = 0
            End If
            Return New List(Of InfoFile)
        End Try
    End Function

    ''' <summary>
    ''' Appends to clDocumentList the vault files under stPathFolder that match the cached type
    ''' flags, searching subfolders when blRecursivity is True. It depends on
    ''' InitialyseSelectTypeFiles having filled those flags, and a folder missing from disk adds
    ''' nothing.
    ''' </summary>
    Public Sub AddFolderToFileListPDM(ByVal stPathFolder As String, ByRef clDocumentList As List(Of InfoFile), ByVal blRecursivity As Boolean)
        Try
            If IO.Directory.Exists(stPathFolder) = False Then Exit Sub
            Dim clPathList As List(Of String) = New List(Of String)
            Dim oVault As IEdmVault8 = myCADEpdm.GetVault
            ' A folder not known to the vault gives Nothing here; GetFolderFiles then fails inside
            ' its own Try and adds nothing.
            Dim edmFolder As IEdmFolder5 = oVault.GetFolderFromPath(stPathFolder)

            Dim clExtension As List(Of String) = New List(Of String)


            If mEnableSelectFilePart = True Then clExtension.Add("%.SLDPRT")
            If mEnableSelectFileAssembly = True Then clExtension.Add("%.SLDASM")
            If mEnableSelectFileDrawing = True Then clExtension.Add("%.SLDDRW")
            If mEnableSelectFileOther = True Then
                ' The extension text is split on ";" and "*" becomes "%", the wildcard the search
                ' patterns already use; for example "pdf;*x" gives "%.PDF" and "%.%X". An empty
                ' text gives one empty item and so the pattern "%.".
                Dim clext2 As String() = mEnableSelectFileOtherExt.Split(";")
                For Each item As String In clext2
                    item = item.Replace("*", "%")
                    If clExtension.Contains(item.ToUpper) = False Then clExtension.Add("%." & item.ToUpper)
                Next
            End If

            ' The flag passed as the last argument is not read by GetFolderFiles.
            clDocumentList.AddRange(GetFolderFiles(clExtension, oVault, edmFolder, blRecursivity, False))

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in AddFolderToFileListPDM", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Appends stPathFolder and its vault subfolders, depth first, as isFolder entries using each
    ''' folder's local path. A subfolder missing from disk is still listed by the line above the
    ''' recursive call, but its own subfolders are not, since the recursive call returns at the
    ''' Directory.Exists test.
    ''' </summary>
    Public Sub AddFolderToFolderListPDM(ByVal stPathFolder As String, ByRef clDocumentList As List(Of InfoFile))
        Try
            If IO.Directory.Exists(stPathFolder) = False Then Exit Sub
            Dim oVault As IEdmVault8 = myCADEpdm.GetVault
            Dim edmFolder As IEdmFolder5 = oVault.GetFolderFromPath(stPathFolder)

            Dim clInfoFile As InfoFile = New InfoFile
            clInfoFile.stFileName = edmFolder.LocalPath
            clInfoFile.FileStatus = InfoFile.eFileStatus.Ok
            clInfoFile.Comment = ""
            clInfoFile.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
            clInfoFile.isFolder = True
            clDocumentList.Add(clInfoFile)
            ' GetFirstSubFolderPosition and GetNextSubFolder walk the vault's direct subfolders;
            ' GetNextSubFolder moves the position on, and IsNull ends the loop after the last one.
            Dim edmPos As IEdmPos5 = edmFolder.GetFirstSubFolderPosition
            While Not edmPos.IsNull
                Dim newSubFolder As IEdmFolder5 = edmFolder.GetNextSubFolder(edmPos)
                Dim clInfoFile2 As InfoFile = New InfoFile
                clInfoFile2.stFileName = newSubFolder.LocalPath
                clInfoFile2.FileStatus = InfoFile.eFileStatus.Ok
                clInfoFile2.Comment = ""
                clInfoFile2.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                clInfoFile2.isFolder = True
                ' The recursive call below adds the subfolder when it exists on disk.
                If IO.Directory.Exists(newSubFolder.LocalPath) = False Then clDocumentList.Add(clInfoFile2)
                AddFolderToFolderListPDM(newSubFolder.LocalPath, clDocumentList)
            End While

        Catch ex As Exception
            ' An error ends the walk at this level only; entries already added stay in the list,
            ' and the caller's loop goes on with the next sibling.
            myCADstandard.myCAD_WriteInLog("Error in AddFolderToFolderListPDM", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub
    ''' <summary>
    ''' Expands a favourite file. Part, Assembly, Drawing and Other items are single files (an Other
    ''' item outside the vaults is a CSV list, read for its files), and Folder items are searched
    ''' with the current filter. Favorite items inside it are not followed, so favourites do not
    ''' nest. A file is kept only if it is in the vault, not hidden, and passes CheckThisFile.
    ''' </summary>
    Public Sub AddFavoriteToFileListPDM(ByVal stPathFavorite As String, ByRef clDocumentList As List(Of InfoFile), ByVal blRecursivity As Boolean)
        Try
            Dim intCount As Integer = 0
            Dim stPathName As String
            ' The four single-file sections are read in this order; Folder items are expanded
            ' afterwards, and Favorite items are not read.
            Dim cltype As List(Of String) = New List(Of String)
            cltype.Add("Part")
            cltype.Add("Assembly")
            cltype.Add("Drawing")
            cltype.Add("Other")
            Dim oVault As EPDM.Interop.epdm.IEdmVault5 = myCADEpdm.GetVault
            Application.DoEvents()
            For Each item As String In cltype
                intCount = 0
                ' Items are read from Item1 until the first missing or empty one, so numbering
                ' gaps end the section early.
                Do
                    intCount += 1
                    stPathName = GetXMLFile(stPathFavorite, item, "Item" & intCount.ToString, "")
                    If stPathName = "" Then Exit Do
                    ' A session that is not logged in is logged into the vault found for this path
                    ' before the file lookup.
                    If oVault.IsLoggedIn = False Then

                        oVault.LoginAuto(myCADEpdm.getVaultByPath(stPathName), 0)
                    End If
                    ' GetFileFromPath returns Nothing for paths the vault does not hold; only
                    ' those go to the CSV test below.
                    If oVault.GetFileFromPath(stPathName) IsNot Nothing Then
                        Dim myFileInfo As New System.IO.FileInfo(stPathName)
                        If (myFileInfo.Attributes And System.IO.FileAttributes.Hidden) <> System.IO.FileAttributes.Hidden Then
                            If CheckThisFile(stPathName) = True Then
                                Dim clInfoFile As InfoFile = New InfoFile
                                clInfoFile.stFileName = stPathName
                                clInfoFile.FileStatus = InfoFile.eFileStatus.Ok
                                clInfoFile.Comment = ""
                                clInfoFile.Extention = System.IO.Path.GetExtension(stPathName)
                                ' Entries from favourites get TypeDoc None, while the other
                                ' builders here use EpdmDocument.
                                clInfoFile.TypeDoc = InfoFile.eTypeDoc.None
                                clDocumentList.Add(clInfoFile)
                            End If
                        End If
                    ElseIf item = "Other" AndAlso System.IO.File.Exists(stPathName) AndAlso oVault.GetVaultNameFromPath(stPathName) = "" Then
                        ' A CSV row is saved under Other; its file lies outside the vaults.
                        AddCSVToFileList(stPathName, clDocumentList, False)
                    End If
                    Application.DoEvents()
                Loop Until stPathName = ""
            Next
            Dim clFolderFiles As List(Of InfoFile)
            intCount = 0
            ' Each Folder item is searched into a fresh list with the cached type flags, and each
            ' hit is then checked again for vault membership, the hidden attribute and
            ' CheckThisFile before it is kept.
            Do
                intCount += 1
                clFolderFiles = New List(Of InfoFile)
                stPathName = GetXMLFile(stPathFavorite, "Folder", "Item" & intCount.ToString, "")
                ' When the item is empty the list stays empty, nothing is added and the loop ends
                ' on the Until test.
                If stPathName <> "" Then AddFolderToFileListPDM(stPathName, clFolderFiles, blRecursivity)
                Application.DoEvents()
                For Each oFolderFile As InfoFile In clFolderFiles
                    If oVault.GetFileFromPath(oFolderFile.stFileName) IsNot Nothing Then
                        Dim myFileInfo As New System.IO.FileInfo(oFolderFile.stFileName)
                        If (myFileInfo.Attributes And System.IO.FileAttributes.Hidden) <> System.IO.FileAttributes.Hidden Then
                            If CheckThisFile(oFolderFile.stFileName) = True Then
                                clDocumentList.Add(oFolderFile)
                            End If
                        End If
                    End If
                Next
                Application.DoEvents()
            Loop Until stPathName = ""
            Application.DoEvents()
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in AddFavoriteToFileListPDM", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Reads one path per line and skips lines failing IsCorrectPathName. With isFolderFilter
    ''' True only existing directories are added, as they are; otherwise only other paths, if
    ''' CheckThisFile passes. Only IOException is caught here; other errors reach the caller.
    ''' </summary>
    Public Sub AddCSVToFileList(ByVal stPathCSV As String, ByRef clDocumentList As List(Of InfoFile), ByVal isFolderFilter As Boolean)
        ' The same flag decides both the kind of line accepted and whether CheckThisFile is
        ' called, so folder mode adds existing directories as they are and file mode filters file
        ' lines.
        Try
            Dim sr As New StreamReader(stPathCSV)
            If sr Is Nothing Then Exit Sub
            While (sr.EndOfStream = False)
                Dim line As String = sr.ReadLine
                If myCADstandard.mcIO.IsCorrectPathName(line) = True Then
                    ' Flag and existence must agree: in folder mode a line needs Directory.Exists
                    ' True, and in file mode it must not name a directory, so "C:\vault\parts" as
                    ' an existing folder is skipped in file mode.
                    If isFolderFilter = System.IO.Directory.Exists(line) Then
                        If isFolderFilter Then
                            Dim clInfoFile As InfoFile = New InfoFile
                            clInfoFile.stFileName = line
                            clInfoFile.FileStatus = InfoFile.eFileStatus.Ok
                            clInfoFile.Comment = ""
                            clInfoFile.Extention = System.IO.Path.GetExtension(line)
                            clInfoFile.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                            clDocumentList.Add(clInfoFile)
                        Else
                            If CheckThisFile(line, 0) = True Then
                                Dim clInfoFile As InfoFile = New InfoFile
                                clInfoFile.stFileName = line
                                clInfoFile.FileStatus = InfoFile.eFileStatus.Ok
                                clInfoFile.Comment = ""
                                clInfoFile.Extention = System.IO.Path.GetExtension(line)
                                clInfoFile.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                                clDocumentList.Add(clInfoFile)

                            End If

                        End If
                    End If
                End If
            End While
            ' The reader is closed after the last line; an IOException thrown while reading skips
            ' these lines and goes straight to the handler.
            sr.Close()
            sr.Dispose()

        Catch ex As IOException
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub


    ''' <summary>
    ''' Passes a path in two stages: the extension must be enabled in the frmType type settings,
    ''' then, when the property filter is on, a card variable of the vault file must satisfy the
    ''' chosen test. The intType argument is not used.
    ''' </summary>
    Public Function CheckThisFile(ByVal stFile As String, Optional ByVal intType As Integer = -1) As Boolean
        Dim stExtension As String = System.IO.Path.GetExtension(stFile.ToLower)
        Dim file As System.IO.FileInfo = New System.IO.FileInfo(stFile)
        Dim blOkFile As Boolean = False
        Dim oVault As EPDM.Interop.epdm.IEdmVault5 = myCADEpdm.GetVault

        ' When the session is not logged in, an automatic login is tried for the vault found from
        ' the path; if it throws, the file is rejected.
        If oVault.IsLoggedIn = False Then
            Try
                oVault.LoginAuto(myCADEpdm.getVaultByPath(stFile), 0)
            Catch ex As Exception
                Return False
            End Try
        End If
        Dim oEdmFile As EPDM.Interop.epdm.IEdmFile5
        ' oEdmFile is Nothing for a path the vault does not hold; it is only used by the property
        ' filter, where GetPropertyValuePDM then throws and the handler below returns False.
        oEdmFile = oVault.GetFileFromPath(stFile)
        Try

            Select Case stExtension
                Case ".sldprt"
                    If CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbPart.Checked", "True", , stApplicationName)) = True Then blOkFile = True
                Case ".sldasm"
                    If CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbAssembly.Checked", "True", , stApplicationName)) = True Then blOkFile = True
                Case ".slddrw"
                    If CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbDrawing.Checked", "True", , stApplicationName)) = True Then blOkFile = True
                Case Else
                    ' Other extensions are accepted only when Other is enabled and the extension
                    ' matches one entry of the list, in which ";" and "," both separate items. For
                    ' example ".pdf" with "txt;pdf" is compared with ".txt" and then ".pdf"
                    ' through mcStrings.CheckEgalityWithJoker.
                    If CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbOther.Checked", "True", , stApplicationName)) = True Then
                        Dim stAutorizedExt As String() = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbOther.Text", "txt;doc;docx;xls;xlsx;pdf", , stApplicationName).Replace(";", ",").Split(",")
                        For Each item As String In stAutorizedExt
                            If myCADstandard.mcStrings.CheckEgalityWithJoker(stExtension, "." & item, True) = True Then blOkFile = True
                        Next
                    End If
            End Select
            ' A disabled or unmatched type ends here, before any card variable is read.
            If blOkFile = False Then Return False

            ' Once the property filter is on, the type result is dropped and the property test
            ' alone decides.
            If CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbProperty.Checked", "False", , stApplicationName)) = True Then
                Dim stPropertyName As String = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyName.Text", "", , stApplicationName)
                Dim stPropertyValue As String = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbPropertyValue.Text", "", , stApplicationName)
                Dim stProperty As String = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcboProperty.SelectedIndex", "", , stApplicationName)
                blOkFile = False
                ' A missing property name or operator rejects every file while the property filter
                ' is on.
                If stPropertyName = "" Or stProperty = "" Then Return False
                If IsNumeric(stProperty) = True Then
                    ' The operator is the stored combo index: 0 equal and 1 different (both
                    ' case-sensitive), 2 contains and 4 does not contain (both case-insensitive),
                    ' 3 not empty. Any other number, or text that is not numeric, leaves the file
                    ' rejected.
                    Select Case stProperty
                        Case "0" 'egal
                            If GetPropertyValuePDM(stPropertyName, oEdmFile) = stPropertyValue Then blOkFile = True
                        Case "1" 'different
                            If GetPropertyValuePDM(stPropertyName, oEdmFile) <> stPropertyValue Then blOkFile = True
                        Case "2" 'Contient
                            If GetPropertyValuePDM(stPropertyName, oEdmFile).ToLower.Contains(stPropertyValue.ToLower) Then blOkFile = True
                        Case "3" 'non vide
                            If GetPropertyValuePDM(stPropertyName, oEdmFile) <> "" Then blOkFile = True
                        Case "4" 'ne contient pas
                            If GetPropertyValuePDM(stPropertyName, oEdmFile).ToLower.Contains(stPropertyValue.ToLower) = False Then blOkFile = True
                    End Select
                End If
            End If
            Return blOkFile

        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in CheckThisFile", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            ' After an error the value reached so far is returned, which is False once the
            ' property stage has started.
            Return blOkFile
        End Try
    End Function

    ''' <summary>
    ''' Reads the folder card variable sVar through the folder's variable enumerator, with an empty
    ''' configuration name. A missing variable or any error gives "".
    ''' </summary>
    Public Function GetFolderPropertyValuePDM(ByVal sVar As String, ByVal edmFolder As EPDM.Interop.epdm.IEdmFolder5) As String
        Dim oVault As EPDM.Interop.epdm.IEdmVault5 = myCADEpdm.GetVault
        Dim stPropertyValue As Object = Nothing
        Dim varEnum As EPDM.Interop.epdm.IEdmEnumeratorVariable5 = edmFolder
        Try
            If varEnum.GetVar(sVar, "", stPropertyValue) = True Then Return stPropertyValue

            Return ""
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in GetFolderPropertyValuePDM", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads card variable sVar of a vault file in the configuration chosen by the frmSettings
    ''' options: the first configuration by default, a named configuration when that option is set,
    ''' otherwise the empty name. A variable that is missing or fails to read gives "".
    ''' </summary>
    Public Function GetPropertyValuePDM(ByVal sVar As String, ByVal edmFile As EPDM.Interop.epdm.IEdmFile5) As String
        Dim stPropertyValue As Object = Nothing
        Dim oVault As EPDM.Interop.epdm.IEdmVault5 = myCADEpdm.GetVault
        ' This line runs outside the Try, so a Nothing edmFile throws to the caller; CheckThisFile
        ' catches that and rejects the file.
        Dim stExtension As String = System.IO.Path.GetExtension(edmFile.Name).ToLower

        Dim varEnum As EPDM.Interop.epdm.IEdmEnumeratorVariable8
        Dim stConfig As String = ""
        Try
            ' The enumerator is opened with an empty configuration name; the configuration chosen
            ' below is applied per read through GetVar.
            varEnum = edmFile.GetEnumeratorVariable(stConfig)
            If myCADstandard.mcmyCAD.GetXMLSetting("frmSettings", "swfrbPropActiveConfig.Checked", "true", , "SelectFilesAndFolders") = True Then
                stConfig = myCADstandard.mcPdm.GetFirstConfigurationFile(edmFile, Nothing)
            ElseIf myCADstandard.mcmyCAD.GetXMLSetting("frmSettings", "swfrbPropConfig.Checked", "False", , "SelectFilesAndFolders") = True Then
                stConfig = myCADstandard.mcmyCAD.GetXMLSetting("frmSettings", "swftNameConfig.Text", "", , "SelectFilesAndFolders")
            End If

            Try
                If varEnum.GetVar(sVar, stConfig, stPropertyValue) = True Then
                    Return stPropertyValue
                Else
                    Return ""

                End If
            Catch ex As Exception
                ' A read failure returns "" without logging, so a missing variable and a failing
                ' one look the same to callers.
                Return ""
            End Try
        Catch ex As Exception
            myCADstandard.myCAD_WriteInLog("Error in GetPropertyValuePDM", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return ""
        Finally
            ' The Finally closes the enumerator on every path, including the early returns above;
            ' errors there are ignored.
            Try
                varEnum.CloseFile(False)
            Catch ex As Exception
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Vault name of the last path checked by IsEpdmFileOrFolder.
    ''' </summary>
    Public mViewEpdm As String


    ''' <summary>
    ''' Lists the names of the vault views set up on this machine. It returns Nothing when there are
    ''' none or on error, otherwise a non-empty list.
    ''' </summary>
    Private Function GetListViewsEPDM(ByVal oVault As EPDM.Interop.epdm.IEdmVault8) As List(Of String)
        Dim stViewInfoArr() As EPDM.Interop.epdm.EdmViewInfo
        Dim clList As List(Of String) = New List(Of String)
        Try

            oVault.GetVaultViews(stViewInfoArr, False)
            If stViewInfoArr.Length = 0 Then
                Return Nothing
            Else
                For iIndex As Integer = 0 To (stViewInfoArr.Length - 1)
                    clList.Add(stViewInfoArr(iIndex).mbsVaultName)
                Next
                Return clList
            End If

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds one row and returns True. It returns False for an empty or "False" path, a path already
    ''' listed, a path the vault knows neither as a folder nor as a file, a vault file rejected by
    ''' the filter, or a CSV with no valid line. Vault rows hold name, full path and status, then
    ''' version, lock owner full name and vault name. Columns from 6 on are filled by
    ''' AddViewProperties.
    ''' </summary>
    Public Function AddFileOrFolder(ByVal oListView As ListView, ByVal stPathName As String, ByVal blEnlarge As Boolean, ByRef clExistItemsList As ArrayList, Optional ByVal intType As Integer = -1, Optional ByVal swfcmsDocumentList As ContextMenuStrip = Nothing) As Boolean

        Try
            If stPathName = "" Or stPathName = "False" Then Return False
            Dim intIcon As Integer = -1
            Dim stName As String = ""
            Dim stLocked As String = ""
            Dim oVault As EPDM.Interop.epdm.IEdmVault5 = myCADEpdm.GetVault
            ' Favourite and CSV rows need no vault, so only other paths trigger an automatic login
            ' to the vault found for the path.
            Select Case intType
                Case 5
                Case 12
                Case Else
                    If oVault.IsLoggedIn = False Then oVault.LoginAuto(myCADEpdm.getVaultByPath(stPathName), 0)
            End Select

            ' With blEnlarge False the list and the existing-items list are cleared before the
            ' duplicate check.
            If blEnlarge = False Then
                oListView.Items.Clear()
                clExistItemsList.Clear()
            End If
            ' Refreshes the cached type flags before the path is checked.
            InitialyseSelectTypeFiles()

            ' The duplicate test runs after any clearing above, so with blEnlarge False the path
            ' is always added again.
            If IsPresent(clExistItemsList, stPathName, intType) = True Then Return False
            Application.DoEvents()
            Select Case intType
                ' Favourite row: file name, path and an empty third column. Neither this row nor
                ' the CSV row below is added to clExistItemsList.
                Case 5
                    stName = System.IO.Path.GetFileName(stPathName)
                    Dim oListItem As ListViewItem = oListView.Items.Add(stName)
                    oListItem.SubItems.Add(stPathName)
                    oListItem.SubItems.Add("")
                    oListItem.ImageIndex = 5
                    oListItem.Group = oListView.Groups(5)
                Case 12
                    stName = System.IO.Path.GetFileName(stPathName)
                    ' A CSV row is added only when at least one line passes IsCorrectPathName, and
                    ' its third column shows that count; a file of 5 lines with 2 rejected shows
                    ' 3.
                    Dim inNumberFiles As Integer = 0
                    Try
                        Dim sr As New StreamReader(stPathName)
                        If sr Is Nothing Then Return False
                        While (sr.EndOfStream = False)
                            Dim line As String = sr.ReadLine
                            If myCADstandard.mcIO.IsCorrectPathName(line) = True Then
                                inNumberFiles += 1
                            End If
                        End While
                        sr.Close()
                        sr.Dispose()
                        If inNumberFiles = 0 Then Return False
                    Catch ex As IO.IOException
                        ' A read error is shown to the user as a warning on the list's form and no
                        ' row is added.
                        myCADstandard.mcControl.ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, oListView.FindForm())
                        Return False
                    End Try
                    Dim oListItem As ListViewItem = oListView.Items.Add(stName)
                    oListItem.SubItems.Add(stPathName)
                    oListItem.SubItems.Add(inNumberFiles)
                    oListItem.ImageIndex = 12
                    oListItem.Group = oListView.Groups(12)

                Case Else
                    ' The folder test comes first, so a path the vault knows as a folder gets
                    ' image 0, its folder name and "? " plus the translated msg13 in the third
                    ' column.
                    If oVault.GetFolderFromPath(stPathName) IsNot Nothing Then
                        Dim dirInfo As System.IO.DirectoryInfo
                        dirInfo = New System.IO.DirectoryInfo(stPathName)
                        intIcon = IconList.ePDMWFolder
                        stName = dirInfo.Name
                        stLocked = "? " & myCADstandard.mcmyCAD.Traduction("msg13", , , , , )

                    ElseIf oVault.GetFileFromPath(stPathName) IsNot Nothing Then
                        stName = oVault.GetFileFromPath(stPathName).Name
                        intIcon = UpDateIcon(stPathName)
                        ' A vault file rejected by the type or property filter returns before any
                        ' row is created.
                        If CheckThisFile(stPathName, intIcon) = False Then Return False
                        stLocked = "-"
                    End If
                    ' intIcon stays -1 when the vault knows the path neither as a folder nor as a
                    ' file.
                    If intIcon > -1 Then
                        Dim oListItem As ListViewItem = oListView.Items.Add(stName)
                        oListItem.SubItems.Add(stPathName)
                        oListItem.SubItems.Add(stLocked)
                        oListItem.ImageIndex = intIcon
                        ' Only vault rows are recorded in clExistItemsList, so later calls reject
                        ' the same path.
                        clExistItemsList.Add(stPathName)

                        Dim stinUserLocked As String = ""
                        Dim stEpdmVaultName As String = ""
                        Dim stVersion As String = ""
                        If oVault.GetFileFromPath(stPathName) IsNot Nothing Then
                            Dim oEdmFile As EPDM.Interop.epdm.IEdmFile5
                            oEdmFile = oVault.GetFileFromPath(stPathName)

                            If oEdmFile IsNot Nothing Then
                                ' The lock owner's login name is turned into a full name through
                                ' the vault's user manager; an unlocked file leaves the column
                                ' empty.
                                If oEdmFile.IsLocked = True Then
                                    stinUserLocked = oEdmFile.LockedByUser.Name.ToString
                                    Dim oUserManage As IEdmUserMgr5 = oVault

                                    stinUserLocked = CType(oUserManage.GetUser(stinUserLocked), IEdmUser6).FullName
                                End If
                                stVersion = oEdmFile.CurrentVersion.ToString
                            End If
                        ElseIf oVault.GetFolderFromPath(stPathName) IsNot Nothing Then
                            stinUserLocked = ""
                            stVersion = ""
                        End If
                        ' Column 5 holds the vault name found for the path, for folders as for
                        ' files.
                        stEpdmVaultName = myCADEpdm.getVaultByPath(stPathName)

                        oListItem.SubItems.Add(stVersion)
                        oListItem.SubItems.Add(stinUserLocked)
                        oListItem.SubItems.Add(stEpdmVaultName)
                        ' Group index: 0 to 3 keep their own groups, and 9 to 11 and 20 to 25 all
                        ' go to group 9; a ".pdf" row (icon 22) therefore lands in group 9.
                        If intIcon > 5 Then intIcon = 9
                        oListItem.Group = oListView.Groups(intIcon)

                    Else
                        Return False
                    End If
            End Select
            ' The newest row is selected, including favourite and CSV rows.
            oListView.Items(oListView.Items.Count - 1).Selected = True
            Return True
        Catch ex As Exception
            ' On an exception the error is logged and the function returns False.
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the vault client is installed, the path belongs to a vault view and any
    ''' login that is needed succeeds; with blFolder True the path must also pass
    ''' myCADEpdm.IsValidFile. As side effects it sets mViewEpdm and may log in and fill mIdEpdm.
    ''' Any exception gives False.
    ''' </summary>
    Public Function IsEpdmFileOrFolder(ByVal blFolder As Boolean, ByVal stPathName As String) As Boolean
        Try
            If myCADEpdm.IsVaultInstalled = True Then
                Dim stViewName As String = myCADEpdm.getVaultByPath(stPathName)

                Dim oVault As IEdmVault11 = myCADEpdm.GetVault
                If stViewName <> "" Then
                    mViewEpdm = stViewName
                    ' With a stored user name the login uses mIdEpdm and mPasswordEpdm and stops
                    ' on failure; without one it asks for an automatic login and does not test the
                    ' result.
                    If myCADEpdm.GetVault.IsLoggedIn = False Then
                        If mIdEpdm <> "" Then
                            If myCADEpdm.LoginToVault(stViewName, mIdEpdm, mPasswordEpdm) = False Then Return False
                        Else
                            myCADEpdm.LoginAutoToVault(stViewName)
                        End If
                    End If
                Else
                    Return False
                End If
                ' When no user name is stored yet, it is filled with the vault user of the
                ' logged-in Windows account; a failure leaves it empty.
                If mIdEpdm = "" Then
                    Try
                        Dim _userId As Integer = oVault.GetLoggedInWindowsUserID(stViewName)
                        mIdEpdm = oVault.GetObject(EdmObjectType.EdmObject_User, _userId).Name
                    Catch ex As Exception
                    End Try
                End If
                If blFolder = True Then
                    If myCADEpdm.IsValidFile(stPathName) = False Then Return False
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Cached copies of the type settings, filled by InitialyseSelectTypeFiles and read by
    ''' AddFolderToFileListPDM and AddViewProperties; CheckThisFile reads the settings directly
    ''' instead.
    ''' </summary>
    Public mEnableSelectFilePart As Boolean = True
    Public mEnableSelectFileAssembly As Boolean = True
    Public mEnableSelectFileDrawing As Boolean = True
    Public mEnableSelectFileOther As Boolean = True
    Public mLicence As String = ""
    ''' <summary>
    ''' Extensions for Other, separated by semicolons, with "*" allowed as a wildcard.
    ''' </summary>
    Public mEnableSelectFileOtherExt As String = ""

    ''' <summary>
    ''' Copies the frmType type settings and the folder-mode option into the module flags. When no
    ''' value is stored, Other counts as off here, while CheckThisFile and AddViewProperties treat
    ''' it as on. A value that CBool cannot convert throws: the flags set before it are updated, and
    ''' the later ones keep their old values.
    ''' </summary>
    Public Sub InitialyseSelectTypeFiles()
        Try
            mEnableSelectFilePart = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbPart.Checked", True.ToString, , stApplicationName))
            mEnableSelectFileAssembly = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbAssembly.Checked", True.ToString, , stApplicationName))
            mEnableSelectFileDrawing = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbDrawing.Checked", True.ToString, , stApplicationName))
            mEnableSelectFileOther = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbOther.Checked", False.ToString, , stApplicationName))
            mEnableSelectFileOtherExt = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbOther.Text", "", , stApplicationName)
            mEnableProgressFolders = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfrbFolders.Checked", False.ToString, , stApplicationName))
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Public mRapportCheckIn As String = ""
    Public mExtractEpdm As Boolean = True
    Public mEnableAdding As Boolean = True
    ''' <summary>
    ''' Optional progress bar; every use in this module checks it for Nothing first.
    ''' </summary>
    Public oProgressBar As ProgressBar
    ''' <summary>
    ''' Folder mode, read from swfrbFolders: when True, CreateDocumentList passes folders on instead
    ''' of their files.
    ''' </summary>
    Public mEnableProgressFolders As Boolean
    ''' <summary>
    ''' Vault user name for explicit logins; IsEpdmFileOrFolder fills it when empty.
    ''' </summary>
    Public mIdEpdm As String
    Public sCommentProgress As Label

    ''' <summary>
    ''' Fills every column from index 6 on with card variables named by the column header: file rows
    ''' from the file card, folder rows from the folder card. In file mode, a folder row's column 2
    ''' also shows its count of matching documents. The function has no Await, so it runs to the end
    ''' before its Task is returned.
    ''' </summary>
    Public Async Function AddViewProperties(ByVal oFileList As ListView, ByVal blSubFolders As Boolean) As Task(Of String)
        Try
            Dim oParent As Form = oFileList.FindForm()
            If oParent Is Nothing Then Return False
            Dim sPropNamesList() As String
            Dim stValue As String
            Dim stName As String
            Dim v As Integer
            Dim Col As ColumnHeader
            Dim edmFile As IEdmFile5
            ReDim sPropNamesList(-1)

            Dim oEdmVault As EPDM.Interop.epdm.IEdmVault5
            oEdmVault = myCADEpdm.GetVault
            Dim blEnablePart As Boolean = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbPart.Checked", True.ToString, , stApplicationName))
            Dim blEnableAssembly As Boolean = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbAssembly.Checked", True.ToString, , stApplicationName))
            Dim blEnableDrawing As Boolean = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbDrawing.Checked", True.ToString, , stApplicationName))
            Dim blEnableOther As Boolean = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfcbOther.Checked", True.ToString, , stApplicationName))
            Dim stExtOther As String = myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swftbOther.Text", "", , stApplicationName)
            Dim blEnableFolders As Boolean = CBool(myCADstandard.mcmyCAD.GetXMLSetting("frmType", "swfrbFolders.Checked", False.ToString, , stApplicationName))

            ' The cached flags can only switch a type off: a stored Part setting of True with
            ' mEnableSelectFilePart False still excludes parts from the folder counts.
            If mEnableSelectFilePart = False Then blEnablePart = False
            If mEnableSelectFileAssembly = False Then blEnableAssembly = False
            If mEnableSelectFileDrawing = False Then blEnableDrawing = False
            If mEnableSelectFileOther = False Then blEnableOther = False

            For Each item As ListViewItem In oFileList.Items
                ' blProcessStart is checked once per row, so a request to stop takes effect
                ' between rows and leaves later rows unfilled.
                If blProcessStart = True Then Return Nothing
                stName = item.SubItems(1).Text
                edmFile = oEdmVault.GetFileFromPath(stName)

                ' File rows need both a local copy and a vault record; other rows get no file
                ' properties.
                If System.IO.File.Exists(stName) = True AndAlso edmFile IsNot Nothing Then

                    For Each Col In oFileList.Columns
                        If Col.Index >= 6 Then
                            stValue = GetPropertyValuePDM(Col.Text, edmFile)
                            ' Rows are expected to hold columns 0 to 5 already, as AddFileOrFolder
                            ' creates them; one empty column is added per missing index, so a row
                            ' of 6 columns gets column 6 before it is written.
                            If item.SubItems.Count < Col.Index + 1 Then item.SubItems.Add("")
                            item.SubItems(Col.Index).Text = stValue
                        End If
                    Next
                End If

                If System.IO.Directory.Exists(stName) Then
                    Dim intCountFiles As Integer = 0
                    Dim ssopt As System.IO.SearchOption = IIf(blSubFolders, System.IO.SearchOption.AllDirectories, System.IO.SearchOption.TopDirectoryOnly)
                    Application.DoEvents()
                    Dim EdmFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    EdmFolder = oEdmVault.GetFolderFromPath(stName)
                    Dim stexts() As String = stExtOther.Split(";")

                    For Each Col In oFileList.Columns
                        If Col.Index >= 6 Then
                            stValue = GetFolderPropertyValuePDM(Col.Text, EdmFolder)
                            If item.SubItems.Count < Col.Index + 1 Then item.SubItems.Add("")
                            item.SubItems(Col.Index).Text = stValue
                        End If
                    Next
                    ' In file mode the document count uses the same pattern building as
                    ' AddFolderToFileListPDM and runs a full search with CheckThisFile per hit,
                    ' which can take long on deep folders.
                    If blEnableFolders = False Then
                        Dim clExtension As List(Of String) = New List(Of String)
                        If blEnablePart = True Then clExtension.Add("%.SLDPRT")
                        If blEnableAssembly = True Then clExtension.Add("%.SLDASM")
                        If blEnableDrawing = True Then clExtension.Add("%.SLDDRW")
                        If blEnableOther = True Then
                            For Each inext As String In stexts
                                inext = inext.Replace("*", "%")
                                If clExtension.Contains(inext.ToUpper) = False Then clExtension.Add("%." & inext.ToUpper)
                            Next
                        End If

                        Dim clRes As List(Of InfoFile) = GetFolderFiles(clExtension, oEdmVault, EdmFolder, blSubFolders, False)
                        ' The "? msg13" placeholder is replaced with the count, for example "3
                        ' document(s)" when three files match.
                        item.SubItems(2).Text = CStr(clRes.Count) & " document(s)"
                    Else
                        item.SubItems(2).Text = "-"
                    End If

                End If
            Next
            Return True
        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Loads a favourite file into the list. Groups are read in the order Part, Assembly, Drawing,
    ''' Folder, Favorite, Other, each from Item1 up to the first missing or empty item, and then the
    ''' property columns are filled. Callers can await the Task it returns; its errors are only
    ''' logged here.
    ''' </summary>
    Public Async Function AddFileListAsync(ByVal oListView As ListView, ByVal stFileName As String, ByVal blSubFolders As Boolean, ByVal blEnlarge As Boolean, ByVal oLabel As Label, ByVal clExistItemsList As ArrayList, ByVal swfcmsDoc As ContextMenuStrip) As Task
        Try
            Dim stAdd As String
            Dim oEpdmVault As IEdmVault5 = myCADEpdm.GetVault
            Dim sVaultName As String = ""
            ' An empty file name returns before the list is touched.
            If stFileName = "" Then Exit Function
            ' The list is cleared once here, and every entry is then appended.
            If blEnlarge = False Then
                oListView.Items.Clear()
                clExistItemsList.Clear()
                blEnlarge = True
            End If
            myCADstandard.myCAD_WriteInLog("Add files list (SelectFilesAndFolders)", False)
            Dim intCount As Integer = 0
            Do
                intCount += 1
                stAdd = GetXMLFile(stFileName, "Part", "Item" & intCount.ToString, "")
                If stAdd <> "" Then
                    ' Before each add the session is logged into the vault named for the path,
                    ' when it is not logged in.
                    If oEpdmVault.IsLoggedIn = False Then
                        sVaultName = oEpdmVault.GetVaultNameFromPath(stAdd)
                        oEpdmVault.LoginAuto(sVaultName, 0)
                    End If
                    AddFileOrFolder(oListView, stAdd, blEnlarge, clExistItemsList, -1, swfcmsDoc)
                    If oProgressBar IsNot Nothing Then
                        ' The bar is set straight to Maximum after each entry, so it marks
                        ' activity rather than a fraction of the work done.
                        oProgressBar.Value = oProgressBar.Maximum
                        oProgressBar.Refresh()
                    End If
                End If

            Loop While stAdd <> ""
            intCount = 0
            Do
                intCount += 1
                stAdd = GetXMLFile(stFileName, "Assembly", "Item" & intCount.ToString, "")
                If stAdd <> "" Then
                    If oEpdmVault.IsLoggedIn = False Then
                        sVaultName = oEpdmVault.GetVaultNameFromPath(stAdd)
                        oEpdmVault.LoginAuto(sVaultName, 0)
                    End If
                    AddFileOrFolder(oListView, stAdd, blEnlarge, clExistItemsList, , swfcmsDoc)
                    If oProgressBar IsNot Nothing Then
                        oProgressBar.Value = oProgressBar.Maximum
                        oProgressBar.Refresh()
                    End If
                End If

            Loop While stAdd <> ""
            intCount = 0
            Do
                intCount += 1
                stAdd = GetXMLFile(stFileName, "Drawing", "Item" & intCount.ToString, "")
                If stAdd <> "" Then
                    If oEpdmVault.IsLoggedIn = False Then
                        sVaultName = oEpdmVault.GetVaultNameFromPath(stAdd)
                        oEpdmVault.LoginAuto(sVaultName, 0)
                    End If
                    AddFileOrFolder(oListView, stAdd, blEnlarge, clExistItemsList, , swfcmsDoc)
                    If oProgressBar IsNot Nothing Then
                        oProgressBar.Value = oProgressBar.Maximum
                        oProgressBar.Refresh()
                    End If
                End If

            Loop While stAdd <> ""
            intCount = 0
            Do
                intCount += 1
                ' Folder items go through AddFileOrFolder like files, which gives them the folder
                ' icon and placeholder.
                stAdd = GetXMLFile(stFileName, "Folder", "Item" & intCount.ToString, "")
                If stAdd <> "" Then
                    If oEpdmVault.IsLoggedIn = False Then
                        sVaultName = oEpdmVault.GetVaultNameFromPath(stAdd)
                        oEpdmVault.LoginAuto(sVaultName, 0)
                    End If
                    AddFileOrFolder(oListView, stAdd, blEnlarge, clExistItemsList, , swfcmsDoc)
                    If oProgressBar IsNot Nothing Then
                        oProgressBar.Value = oProgressBar.Maximum
                        oProgressBar.Refresh()
                    End If
                End If

            Loop While stAdd <> ""
            intCount = 0
            Do
                intCount += 1
                stAdd = GetXMLFile(stFileName, "Favorite", "Item" & intCount.ToString, "")
                If stAdd <> "" Then
                    If oEpdmVault.IsLoggedIn = False Then
                        sVaultName = oEpdmVault.GetVaultNameFromPath(stAdd)
                        oEpdmVault.LoginAuto(sVaultName, 0)
                    End If
                    ' Nested favourites are added as favourite rows without being opened; their
                    ' contents are read only when the list is processed.
                    AddFavoritesToList(oListView, stAdd, clExistItemsList)
                    If oProgressBar IsNot Nothing Then
                        oProgressBar.Value = oProgressBar.Maximum
                        oProgressBar.Refresh()
                    End If
                End If
            Loop While stAdd <> ""
            intCount = 0
            Do
                intCount += 1
                stAdd = GetXMLFile(stFileName, "Other", "Item" & intCount.ToString, "")
                If stAdd <> "" Then
                    If System.IO.File.Exists(stAdd) AndAlso oEpdmVault.GetVaultNameFromPath(stAdd) = "" Then
                        ' A CSV row is saved under Other; its file lies outside the vaults.
                        AddFileOrFolder(oListView, stAdd, blEnlarge, clExistItemsList, 12, swfcmsDoc)
                    Else
                        ' Other items that are vault documents take the normal file path with a
                        ' login first.
                        If oEpdmVault.IsLoggedIn = False Then
                            sVaultName = oEpdmVault.GetVaultNameFromPath(stAdd)
                            oEpdmVault.LoginAuto(sVaultName, 0)
                        End If
                        AddFileOrFolder(oListView, stAdd, blEnlarge, clExistItemsList, , swfcmsDoc)
                    End If
                    If oProgressBar IsNot Nothing Then
                        oProgressBar.Value = oProgressBar.Maximum
                        oProgressBar.Refresh()
                    End If
                End If

            Loop While stAdd <> ""
            ' The stop flag is reset before filling properties, so a stop requested earlier does
            ' not end this pass at once.
            blProcessStart = False
            ' Runs after every section has been added, so the property columns are filled for the
            ' whole list in one pass.
            Await AddViewProperties(oListView, blSubFolders)
            Application.DoEvents()

        Catch ex As Exception

            ' An error in one section ends the load; rows added before it stay in the list and no
            ' property columns are filled.
            myCADstandard.myCAD_WriteInLog("AddFileList", False)
            myCADstandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Function

    ''' <summary>
    ''' Stop flag: AddViewProperties checks it between rows, and AddFileListAsync clears it before
    ''' filling properties.
    ''' </summary>
    Public blProcessStart As Boolean
    Public mDeleteFilesPDMW As Boolean = False
    Public mAddFileOrFolder As Boolean = False
    Public blFormLoad As Boolean = False
End Module
