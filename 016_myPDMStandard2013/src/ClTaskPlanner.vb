' Moves tool settings and tool-path parameters between standalone XML files and a task XML file,
' which keeps them in its PathToolFile and SettingTools sections beside Report and file-selection
' sections. The user-level DataSettings.xml is backed up to DataSettingsTaskPlanner.xml by
' CopyOptionsTools and overwritten with a task's settings by CopyOptionSettingTaskInTools.
' RestaureOptionsTools later puts the backup back. A version of ">2020" is replaced by the value
' read from the registry, and folder paths have "myPDMtools" replaced by "solteMex". Most methods
' log exceptions through myCAD_WriteErrInLog instead of rethrowing, and SaveXMLFile/GetXMLFile
' give simple key/value access to any such file.
Imports System.IO
Imports System.IO.Path
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Schema
Imports System.Reflection
Imports System.Xml
Imports System.Management
Imports EPDM.Interop.epdm
Imports System.Collections.Generic
Imports System.Windows
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports myPDMStandard2013.FolderSelect

Partial Public Class ClTaskPlanner
    Inherits StandardShared
    ''' <summary>
    ''' File and folder path helper, used to build the per-user and all-user data folders for a
    ''' product and version.
    ''' </summary>
    Dim mcIO As clIO
    ''' <summary>
    ''' Registry reader, used only to look up the installed version when "&gt;2020" is passed.
    ''' </summary>
    Dim mcReg As clRegister
    Public Sub New(ByVal oIO As clIO, ByVal oReg As clRegister)
        mcIO = oIO
        mcReg = oReg
    End Sub

    ''' <summary>
    ''' Replaces the task's PathToolFile section with deep copies of every child of the tools file's
    ''' root element. There is no Try block, so load or save failures reach the caller.
    ''' </summary>
    Public Sub CopyXmlParameterInTask(ByVal stPathTools As String, ByVal stTaskFile As String)
        Dim xmlDocTools As New XmlDocument
        Dim nodeRootTools, nodeRootTask, nodePathTool As XmlNode
        Dim xmlDocTask As New XmlDocument
        xmlDocTools.Load(stPathTools)
        nodeRootTools = xmlDocTools.DocumentElement
        xmlDocTask.Load(stTaskFile)
        nodeRootTask = xmlDocTask.DocumentElement
        ' The section is matched only as a direct child of the task root. A missing one is
        ' appended at the end.
        nodePathTool = nodeRootTask.SelectSingleNode("PathToolFile")
        If nodePathTool Is Nothing Then
            nodePathTool = xmlDocTask.CreateElement("PathToolFile")
            nodeRootTask.AppendChild(nodePathTool)
        Else
            ' RemoveAll clears the old children and also any attributes of the section, so nothing
            ' from a previous copy survives.
            nodePathTool.RemoveAll()
        End If
        Dim nodeImported As XmlNode
        If nodePathTool IsNot Nothing Then
            ' ImportNode is needed because nodes cannot be appended across documents. The deep
            ' flag copies whole subtrees.
            For Each nodeChild As XmlNode In nodeRootTools.ChildNodes
                nodeImported = xmlDocTask.ImportNode(nodeChild, True)
                nodePathTool.AppendChild(nodeImported)
            Next
        End If
        xmlDocTask.Save(stTaskFile)
    End Sub

    ''' <summary>
    ''' Reverse of CopyXmlParameterInTask: writes the task's PathToolFile children to a temp file
    ''' under an "XML" root and returns its path in stNewxml. stNewxml is left unchanged when the
    ''' task file or section is missing.
    ''' </summary>
    Public Sub CopyXmlParameterTaskInFile(ByVal stPath As String, ByRef stNewxml As String)
        Dim nodeSource As XmlNode
        Dim xmlDocTask As New XmlDocument
        Dim nodeRoot, nodeImported As XmlNode
        Dim attType As XmlAttribute
        Dim xmlDocNew As New XmlDocument
        ' The name starts as PathToolFile.xml. If that file exists and cannot be deleted, for
        ' example because it is locked, the loop tries PathToolFile-1.xml, then
        ' PathToolFile-2.xml, and so on.
        Dim stTempFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "PathToolFile.xml")
        Dim iIndex As Integer = 1
        Try
            ' Ends at the first name that does not exist or whose existing file could be deleted.
            ' The counter goes up only after a failed delete.
            Do
                If Not File.Exists(stTempFile) Then
                    Exit Do
                End If
                Try
                    File.Delete(stTempFile)
                    Exit Do
                Catch exDelete As Exception
                    stTempFile = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "PathToolFile-" & CStr(iIndex) & ".xml")
                    iIndex += 1
                End Try
            Loop
            nodeRoot = xmlDocNew.CreateNode(XmlNodeType.Element, "XML", "")
            xmlDocNew.AppendChild(nodeRoot)
            attType = xmlDocNew.CreateAttribute("Type")
            ' The trailing space is written into the attribute as is. CopyOptionSettingTaskInTools
            ' writes the same value.
            attType.Value = "Settings "
            nodeRoot.Attributes.Append(attType)
            If File.Exists(stPath) Then
                xmlDocTask.Load(stPath)
                nodeSource = xmlDocTask.DocumentElement.SelectSingleNode("PathToolFile")
                If nodeSource IsNot Nothing Then
                    For Each nodeChild As XmlNode In nodeSource.ChildNodes
                        nodeImported = xmlDocNew.ImportNode(nodeChild, True)
                        nodeRoot.AppendChild(nodeImported)
                    Next
                    xmlDocNew.Save(stTempFile)
                    ' Set only after a successful save, so callers can compare stNewxml with its
                    ' old value to tell whether a file was made.
                    stNewxml = stTempFile
                End If
            End If
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Backs up the settings file found by GetPathSetting to the user-level
    ''' DataSettingsTaskPlanner.xml, so RestaureOptionsTools can undo a later overwrite.
    ''' </summary>
    Public Sub CopyOptionsTools(ByVal stTools As String, ByVal stVersion As String)
        Try
            ' A literal ">2020" marks a version that must be read from the registry. If the read
            ' fails the version becomes "" and the CDbl below throws, which is logged.
            If stVersion = ">2020" Then
                stVersion = GetsolteMexVersion()
            End If
            Dim stPathTaskSetting As String
            ' The folder returned for the product has every "myPDMtools" in it turned into
            ' "solteMex" before the file name is added.
            stPathTaskSetting = Path.Combine(mcIO.GetUserDataFolderPath2(stVersion, stTools, Nothing).Replace("myPDMtools", "solteMex"), "DataSettingsTaskPlanner.xml")
            ' For version 0, a folder segment ending in " 0" loses that suffix. For example
            ' "...\Tools 0\DataSettingsTaskPlanner.xml" becomes
            ' "...\Tools\DataSettingsTaskPlanner.xml".
            If CDbl(stVersion) = 0 Then
                stPathTaskSetting = stPathTaskSetting.Replace(" 0\", "\")
            End If
            If stPathTaskSetting <> "" Then
                ' GetPathSetting returns "" when neither settings file exists. File.Exists("") is
                ' False, so no backup is made then.
                Dim stPathSetting As String = GetPathSetting(stTools, stVersion)
                If File.Exists(stPathSetting) Then
                    File.Copy(stPathSetting, stPathTaskSetting, True)
                End If
            End If
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" instead of throwing when the registry value cannot be read.
    ''' </summary>
    Public Function GetsolteMexVersion() As String
        Dim stVersion As String
        Try
            stVersion = mcReg.GetValue(clRegister.e_RootRegistry.LocalMachine, "Software\Sysaza\solteMex", "Version")
        Catch ex As Exception
            stVersion = ""
        End Try
        Return stVersion
    End Function

    ''' <summary>
    ''' Undoes CopyOptionSettingTaskInTools. It copies the backup back over the user-level
    ''' DataSettings.xml and deletes the backup.
    ''' </summary>
    Public Sub RestaureOptionsTools(ByVal stTools As String, ByVal stversion As String)
        Try
            If stversion = ">2020" Then
                stversion = GetsolteMexVersion()
            End If
            Dim stPathTaskSetting, stPathSetting As String
            stPathTaskSetting = Path.Combine(mcIO.GetUserDataFolderPath2(stversion, stTools, Nothing).Replace("myPDMtools", "solteMex"), "DataSettingsTaskPlanner.xml")
            stPathSetting = Path.Combine(mcIO.GetUserDataFolderPath2(stversion, stTools, Nothing).Replace("myPDMtools", "solteMex"), "DataSettings.xml")
            If CDbl(stversion) = 0 Then
                stPathTaskSetting = stPathTaskSetting.Replace(" 0\", "\")
                stPathSetting = stPathSetting.Replace(" 0\", "\")
            End If
            ' No backup means CopyOptionsTools found no earlier settings file, so the one written
            ' for the task is removed. File.Delete does not throw when that file is already gone.
            If File.Exists(stPathTaskSetting) Then
                File.Copy(stPathTaskSetting, stPathSetting, True)
                File.Delete(stPathTaskSetting)
            Else
                File.Delete(stPathSetting)
            End If
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the user-level DataSettings.xml with the task's SettingTools children under a new
    ''' "XML" root. It should follow CopyOptionsTools so RestaureOptionsTools can bring the earlier
    ''' file back.
    ''' </summary>
    Public Sub CopyOptionSettingTaskInTools(ByVal stTools As String, ByVal stTaskFile As String, ByVal stVersion As String)
        Dim nodeSource As XmlNode
        Dim xmlDocTask As New XmlDocument
        Dim nodeRoot, nodeImported As XmlNode
        Dim attType As XmlAttribute
        Dim xmlDocNew As New XmlDocument
        If stVersion = ">2020" Then
            stVersion = GetsolteMexVersion()
        End If
        Dim stPathSetting As String
        ' The version lookup, path building and folder creation sit outside the Try block, so
        ' their exceptions reach the caller.
        stPathSetting = Path.Combine(mcIO.GetUserDataFolderPath2(stVersion, stTools, Nothing).Replace("myPDMtools", "solteMex"), "DataSettings.xml")
        ' Unlike the other methods, the " 0\" suffix is stripped whatever the version is.
        stPathSetting = stPathSetting.Replace(" 0\", "\")
        If Not Directory.Exists(Path.GetDirectoryName(stPathSetting)) Then
            Directory.CreateDirectory(Path.GetDirectoryName(stPathSetting))
        End If
        Try
            If File.Exists(stTaskFile) Then
                ' A failed delete is ignored here. Save below then overwrites the file or throws,
                ' and that is logged.
                If File.Exists(stPathSetting) Then
                    Try
                        File.Delete(stPathSetting)
                    Catch exDelete As Exception
                    End Try
                End If
                nodeRoot = xmlDocNew.CreateNode(XmlNodeType.Element, "XML", "")
                xmlDocNew.AppendChild(nodeRoot)
                attType = xmlDocNew.CreateAttribute("Type")
                attType.Value = "Settings "
                nodeRoot.Attributes.Append(attType)
                xmlDocTask.Load(stTaskFile)
                ' Without a SettingTools section the file is still saved, holding only the empty
                ' root.
                nodeSource = xmlDocTask.DocumentElement.SelectSingleNode("SettingTools")
                If nodeSource IsNot Nothing Then
                    For Each nodeChild As XmlNode In nodeSource.ChildNodes
                        nodeImported = xmlDocNew.ImportNode(nodeChild, True)
                        nodeRoot.AppendChild(nodeImported)
                    Next
                End If
                ' Runs only when the task file exists. Otherwise the old settings file is left
                ' untouched.
                xmlDocNew.Save(stPathSetting)
            End If
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reverse of CopyOptionSettingTaskInTools: replaces the task's SettingTools section with the
    ''' children of the given settings file's root.
    ''' </summary>
    Public Sub CopyOptionSettingToolsInTask(ByVal stTools As String, ByVal stTaskFile As String, ByVal stPathDataSetting As String)
        Dim nodeRootSetting As XmlNode
        Dim xmlDocSetting As New XmlDocument
        Dim nodeRootTask, nodeSettingTools As XmlNode
        Dim xmlDocTask As New XmlDocument
        Dim nodeImported As XmlNode
        Try
            ' A missing settings file leaves the task file unchanged and unsaved.
            If Not File.Exists(stPathDataSetting) Then
                Exit Sub
            End If
            xmlDocSetting.Load(stPathDataSetting)
            nodeRootSetting = xmlDocSetting.DocumentElement
            xmlDocTask.Load(stTaskFile)
            nodeRootTask = xmlDocTask.DocumentElement
            ' As with PathToolFile, an existing section is emptied, attributes included, and a
            ' missing one is appended to the root.
            nodeSettingTools = nodeRootTask.SelectSingleNode("SettingTools")
            If nodeSettingTools Is Nothing Then
                nodeSettingTools = xmlDocTask.CreateElement("SettingTools")
                nodeRootTask.AppendChild(nodeSettingTools)
            Else
                nodeSettingTools.RemoveAll()
            End If
            If nodeSettingTools IsNot Nothing Then
                For Each nodeChild As XmlNode In nodeRootSetting.ChildNodes
                    nodeImported = xmlDocTask.ImportNode(nodeChild, True)
                    nodeSettingTools.AppendChild(nodeImported)
                Next
            End If
            xmlDocTask.Save(stTaskFile)
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for DataSettings.xml in the per-user folder first, then the all-user folder, and
    ''' returns the first that exists, or "" when neither does or an error occurs.
    ''' </summary>
    Public Function GetPathSetting(ByVal stProductName As String, ByVal stVersion As String) As String
        Try
            If stVersion = ">2020" Then
                stVersion = GetsolteMexVersion()
            End If
            Dim stPathUser, stPathAllUser As String
            ' Only the user path gets the "myPDMtools" to "solteMex" substitution. The all-user
            ' path keeps the folder as returned.
            stPathUser = Path.Combine(mcIO.GetUserDataFolderPath2(stVersion, stProductName, Nothing).Replace("myPDMtools", "solteMex"), "DataSettings.xml")
            stPathAllUser = Path.Combine(mcIO.GetAllUserDataFolderPath2(stVersion, stProductName, Nothing), "DataSettings.xml")
            ' Version 0 strips the " 0" folder suffix from both paths, as in CopyOptionsTools.
            If CDbl(stVersion) = 0 Then
                stPathUser = stPathUser.Replace(" 0\", "\")
                stPathAllUser = stPathAllUser.Replace(" 0\", "\")
            End If
            ' When both files exist the user-level one wins.
            If File.Exists(stPathUser) Then
                Return stPathUser
            End If
            If File.Exists(stPathAllUser) Then
                Return stPathAllUser
            End If
            Return ""
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Empties the task's Report section but keeps the element itself.
    ''' </summary>
    Public Sub DeleteReportInTask(ByVal stTaskFile As String)
        Dim nodeReport As XmlNode
        Dim xmlDoc As New XmlDocument
        Try
            xmlDoc.Load(stTaskFile)
            nodeReport = xmlDoc.DocumentElement.SelectSingleNode("Report")
            If nodeReport IsNot Nothing Then
                ' RemoveAll also drops the section's attributes.
                nodeReport.RemoveAll()
            End If
            xmlDoc.Save(stTaskFile)
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Clears every file-selection section of the task (Part, Drawing, Assembly, Folder, Favorite,
    ''' Items, SelectFilesAndFoldersFilter and Filters) while keeping the empty elements.
    ''' </summary>
    Public Sub DeleteSelectFileInTask(ByVal stTaskFile As String)
        Dim nodeSelect As XmlNode
        Dim xmlDoc As New XmlDocument
        Try
            xmlDoc.Load(stTaskFile)
            ' Each lookup matches only a direct child of the root, and only the first one with
            ' that name is emptied.
            Dim nodeRoot As XmlElement = xmlDoc.DocumentElement
            nodeSelect = nodeRoot.SelectSingleNode("Part")
            If nodeSelect IsNot Nothing Then
                nodeSelect.RemoveAll()
            End If
            nodeSelect = nodeRoot.SelectSingleNode("Drawing")
            If nodeSelect IsNot Nothing Then
                nodeSelect.RemoveAll()
            End If
            nodeSelect = nodeRoot.SelectSingleNode("Assembly")
            If nodeSelect IsNot Nothing Then
                nodeSelect.RemoveAll()
            End If
            nodeSelect = nodeRoot.SelectSingleNode("Folder")
            If nodeSelect IsNot Nothing Then
                nodeSelect.RemoveAll()
            End If
            nodeSelect = nodeRoot.SelectSingleNode("Favorite")
            If nodeSelect IsNot Nothing Then
                nodeSelect.RemoveAll()
            End If
            nodeSelect = nodeRoot.SelectSingleNode("Items")
            If nodeSelect IsNot Nothing Then
                nodeSelect.RemoveAll()
            End If
            nodeSelect = nodeRoot.SelectSingleNode("SelectFilesAndFoldersFilter")
            If nodeSelect IsNot Nothing Then
                nodeSelect.RemoveAll()
            End If
            nodeSelect = nodeRoot.SelectSingleNode("Filters")
            If nodeSelect IsNot Nothing Then
                nodeSelect.RemoveAll()
            End If
            ' The file is saved even when none of the sections exist, so it is rewritten through
            ' XmlDocument in any case.
            xmlDoc.Save(stTaskFile)
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Sets root/stKey/stName to stValue, creating the file, the key element and the value element
    ''' as needed. An empty stKey puts the value straight under the root. Key and name serve both as
    ''' XPath and as element names, so each must be a plain element name.
    ''' </summary>
    Public Sub SaveXMLFile(ByVal stPathName As String, ByVal stKey As String, ByVal stName As String, ByVal stValue As String)
        Try
            Dim attType As XmlAttribute
            Dim xmlDoc As New XmlDocument
            Dim nodeValue, nodeRoot As XmlNode
            If File.Exists(stPathName) Then
                xmlDoc.Load(stPathName)
                nodeRoot = xmlDoc.DocumentElement
            Else
                ' A new file gets an "XML" root with Type "File list " and is saved at once,
                ' before the value is added.
                nodeRoot = xmlDoc.CreateNode(XmlNodeType.Element, "XML", "")
                xmlDoc.AppendChild(nodeRoot)
                attType = xmlDoc.CreateAttribute("Type")
                attType.Value = "File list "
                nodeRoot.Attributes.Append(attType)
                xmlDoc.Save(stPathName)
            End If
            Dim nodeKey As XmlNode
            ' For example, stKey "Options" and stName "Last" with value "5" give
            ' <Options><Last>5</Last></Options>. Calling again with "6" updates the same element
            ' instead of adding a second one.
            If stKey <> "" Then
                nodeKey = nodeRoot.SelectSingleNode(stKey)
                If nodeKey Is Nothing Then
                    nodeKey = xmlDoc.CreateNode(XmlNodeType.Element, stKey, "")
                    nodeRoot.AppendChild(nodeKey)
                End If
            Else
                nodeKey = nodeRoot
            End If
            ' Only the first matching child is updated.
            nodeValue = nodeKey.SelectSingleNode(stName)
            If nodeValue Is Nothing Then
                nodeValue = xmlDoc.CreateNode(XmlNodeType.Element, stName, "")
                nodeKey.AppendChild(nodeValue)
            End If
            ' Setting InnerText replaces any child elements of the value node with a single text
            ' node.
            nodeValue.InnerText = stValue
            xmlDoc.Save(stPathName)
            xmlDoc = Nothing
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the value that SaveXMLFile writes, using the same key and name rules. stValue is the
    ''' default result.
    ''' </summary>
    Public Function GetXMLFile(ByVal stPathName As String, ByVal stKey As String, ByVal stName As String, Optional ByVal stValue As String = "") As String
        Dim xmlDoc As New XmlDocument
        Try
            Dim nodeValue, nodeRoot As XmlNode
            If File.Exists(stPathName) Then
                xmlDoc.Load(stPathName)
                nodeRoot = xmlDoc.DocumentElement
            Else
                ' A missing file, key or name returns the caller's default. For example
                ' GetXMLFile(path, "Options", "Last", "0") returns "0" when Options/Last is
                ' absent.
                Return stValue
            End If
            Dim nodeKey As XmlNode
            If stKey <> "" Then
                nodeKey = nodeRoot.SelectSingleNode(stKey)
                If nodeKey Is Nothing Then
                    Return stValue
                End If
            Else
                nodeKey = nodeRoot
            End If
            ' A value element that exists but is empty returns "", not the default.
            nodeValue = nodeKey.SelectSingleNode(stName)
            If nodeValue Is Nothing Then
                Return stValue
            End If
            stValue = nodeValue.InnerText
            Return stValue
        Catch ex As Exception
            myCAD_WriteErrInLog(ex, Err, Nothing)
            ' After an exception, such as unreadable XML or a name that is not valid XPath, the
            ' result is "" rather than the default.
            Return ""
        End Try
    End Function

End Class
