' Loads paths into the swflvFiles list view. The paths come either from a .TMP file read line by
' line or from a list of strings, and folders can be expanded into their vault contents when
' recursion is on. Both AddSelectionAsync overloads first take a snapshot of the existing rows,
' make sure the vault is logged in, and add each path. They then rebuild the property columns
' through Programme.AddViewProperties and raise SendVault. The options dialog and the recursion
' checkbox reuse that same refresh step, with blProcessStart cleared before each call.
' mEnableProgressFolders is set from the first path when blNoFilter is passed, and it decides
' whether recursion expands folders or adds paths unchanged.
Option Explicit On
Imports EPDM.Interop.epdm

Partial Public Class SelectFilesAndFolders
    Inherits UserControl

#Region "Structure"
    ''' <summary>
    ''' Carries the on/off state of the part, assembly, drawing and folder filters to handlers of
    ''' mcFilterChangedEventHandler.
    ''' </summary>
    Structure EventArgs_FilterChange
        Public WithPart As Boolean
        Public WithAssembly As Boolean
        Public WithDrawing As Boolean
        Public WithFolder As Boolean
    End Structure
    ''' <summary>
    ''' Pairs a drawing path with an array of the documents it references.
    ''' </summary>
    Private Structure RefDrawing
        Public PathDrawing As String
        Public RefDocuments As Array
    End Structure
#End Region

#Region "variable declarations"
    ''' <summary>
    ''' Send event select file or exit the selection control
    ''' </summary>
    ''' <param name="edmVault"></param>
    ''' <param name="myPDMstandard"></param>
    Public Delegate Sub SendVaultEventHandler(ByVal edmVault As IEdmVault5, ByVal myPDMstandard As myPDMStandard2013.Standard)

    ''' <summary>
    ''' Signature of mcFileAdded, which the list overload and the recursion handler raise after
    ''' adding rows; the sender and arguments may be Nothing.
    ''' </summary>
    Public Delegate Sub mcFileAddedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

#End Region


#Region "Event Methods"

    ''' <summary>
    ''' Start function for add file or item
    ''' </summary>
    ''' <param name="stPath"></param>
    Public Async Sub AddSelectionAsync(ByVal stPath As String, Optional ByVal blNoFilter As Boolean = False)

        ' Snapshot of the rows already in the list view; the same ArrayList is handed to every
        ' AddFileOrFolder call in this method.
        Dim arDeleteItem As ArrayList = AddExistitemInList(swflvFiles)

        Dim objvault As IEdmVault5

        objvault = myCADEpdm.GetVault
        ' Logs in automatically only when needed, passing sView and this control's window handle.
        If objvault.IsLoggedIn = False Then
            objvault.LoginAuto(Me.sView, Me.Handle.ToInt32)
        End If


        ' Only a .TMP path is read; any other path adds nothing, but the property refresh and
        ' SendVault below still run.
        If System.IO.Path.GetExtension(stPath).ToUpper = ".TMP" Then

            Using SR As System.IO.StreamReader = New IO.StreamReader(stPath)
                Dim sLine As String = ""
                Dim Start As Boolean = True
                Do
                    ' ReadLine returns Nothing at end of file, and Nothing compares equal to "" in
                    ' VB string comparison, so the If below skips that last read and the loop
                    ' condition then ends the loop.
                    sLine = SR.ReadLine()

                    If sLine <> "" Then

                        ' Only the first non-empty line decides the mode, because Start is cleared
                        ' after each processed line. A directory switches the saved settings to
                        ' folder mode; anything else selects file mode with the part, assembly,
                        ' drawing and other filters on and swfcbProperty off.
                        If blNoFilter And Start Then
                            If IO.Directory.Exists(sLine) Then
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFiles.Checked", False, "2025", stApplicationName, "", "")
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFolders.Checked", True, "2025", stApplicationName, "", "")
                                mEnableProgressFolders = True
                            Else
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFiles.Checked", True, "2025", stApplicationName, "", "")
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFolders.Checked", False, "2025", stApplicationName, "", "")
                                mEnableProgressFolders = False
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbPart.Checked", True, "2025", stApplicationName, "", "")
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbAssembly.Checked", True, "2025", stApplicationName, "", "")
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbDrawing.Checked", True, "2025", stApplicationName, "", "")
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbOther.Checked", True, "2025", stApplicationName, "", "")
                                myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbProperty.Checked", False, "2025", stApplicationName, "", "")
                            End If
                        End If


                        ' With recursion off, or on in file mode, the line is added as it stands.
                        ' With recursion on in folder mode, only extension-less paths are
                        ' expanded, so a line with an extension adds no row in that case.
                        If swfcbRecursivity.Checked Then
                            If Not mEnableProgressFolders Then
                                Programme.AddFileOrFolder(Me.swflvFiles, sLine, Me.swfcbEnlarge.Checked, arDeleteItem, -1, Nothing)

                            ElseIf System.IO.Path.GetExtension(sLine) = "" Then
                                ' The folder itself goes first in the list handed to
                                ' AddFolderToFolderListPDM, and every entry of that list is then
                                ' added as a row, folder before contents.
                                Dim arInfoFolder As List(Of InfoFile) = New List(Of InfoFile)
                                Dim InfoFolder As InfoFile = New InfoFile

                                InfoFolder.stFileName = sLine
                                InfoFolder.FileStatus = InfoFile.eFileStatus.Ok
                                InfoFolder.Comment = ""
                                InfoFolder.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                                InfoFolder.isFolder = True
                                arInfoFolder.Add(InfoFolder)

                                Programme.AddFolderToFolderListPDM(sLine, arInfoFolder)

                                AddExistitemInList(Me.swflvFiles)

                                For Each item As InfoFile In arInfoFolder
                                    ' DoEvents keeps the window repainting during a long
                                    ' expansion, but it also lets other UI events run between
                                    ' rows.
                                    Application.DoEvents()
                                    AddFileOrFolder(Me.swflvFiles, item.stFileName, Me.swfcbEnlarge.Checked, arDeleteItem, -1, Nothing)
                                Next

                            End If
                        Else
                            Programme.AddFileOrFolder(Me.swflvFiles, sLine, Me.swfcbEnlarge.Checked, arDeleteItem, -1, Nothing)
                        End If

                        Start = False
                    End If
                Loop While sLine IsNot Nothing
            End Using

        End If

        ' blProcessStart is cleared before every AddViewProperties call in this file.
        blProcessStart = False
        Await Programme.AddViewProperties(Me.swflvFiles, Me.swfcbRecursivity.Checked)

        ' This overload raises SendVault but not mcFileAdded.
        RaiseEvent SendVault(objvault, Programme.myCADstandard)


    End Sub


    ''' <summary>
    ''' Start function for add file or item
    ''' </summary>
    ''' <param name="stList"></param>
    Public Async Sub AddSelectionAsync(ByVal stList As List(Of String), Optional ByVal blNoFilter As Boolean = False)

        ' Same flow as the .TMP overload, except the paths come straight from the list, so there
        ' is no end-of-file case.
        Dim arDeleteItem As ArrayList = AddExistitemInList(swflvFiles)

        Dim objvault As IEdmVault5

        objvault = myCADEpdm.GetVault
        If objvault.IsLoggedIn = False Then
            objvault.LoginAuto(Me.sView, Me.Handle.ToInt32)
        End If

        Dim Start As Boolean = True


        For Each stPath As String In stList

            ' Empty strings are skipped and do not clear Start, so the first non-empty entry sets
            ' the mode when blNoFilter is True.
            If stPath <> "" Then
                If blNoFilter And Start Then
                    If IO.Directory.Exists(stPath) Then
                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFiles.Checked", False, "2025", stApplicationName, "", "")
                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFolders.Checked", True, "2025", stApplicationName, "", "")
                        mEnableProgressFolders = True
                    Else
                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFiles.Checked", True, "2025", stApplicationName, "", "")
                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfrbFolders.Checked", False, "2025", stApplicationName, "", "")
                        mEnableProgressFolders = False

                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbPart.Checked", True, "2025", stApplicationName, "", "")
                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbAssembly.Checked", True, "2025", stApplicationName, "", "")
                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbDrawing.Checked", True, "2025", stApplicationName, "", "")
                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbOther.Checked", True, "2025", stApplicationName, "", "")
                        myCADstandard.mcmyCAD.SaveXMLSetting("frmType", "swfcbProperty.Checked", False, "2025", stApplicationName, "", "")
                    End If
                End If

                ' Same three cases as the .TMP overload: a path with an extension in recursive
                ' folder mode adds no row.
                If swfcbRecursivity.Checked Then
                    If Not mEnableProgressFolders Then
                        Programme.AddFileOrFolder(Me.swflvFiles, stPath, Me.swfcbEnlarge.Checked, arDeleteItem, -1, Nothing)
                    ElseIf System.IO.Path.GetExtension(stPath) = "" Then

                        Dim arInfoFolder As List(Of InfoFile) = New List(Of InfoFile)
                        Dim InfoFolder As InfoFile = New InfoFile

                        InfoFolder.stFileName = stPath
                        InfoFolder.FileStatus = InfoFile.eFileStatus.Ok
                        InfoFolder.Comment = ""
                        InfoFolder.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                        InfoFolder.isFolder = True
                        arInfoFolder.Add(InfoFolder)

                        Programme.AddFolderToFolderListPDM(stPath, arInfoFolder)

                        AddExistitemInList(Me.swflvFiles)

                        For Each item As InfoFile In arInfoFolder
                            Application.DoEvents()
                            AddFileOrFolder(Me.swflvFiles, item.stFileName, Me.swfcbEnlarge.Checked, arDeleteItem, -1, Nothing)
                        Next


                    End If
                Else
                    Programme.AddFileOrFolder(Me.swflvFiles, stPath, Me.swfcbEnlarge.Checked, arDeleteItem, -1, Nothing)
                End If

                Start = False
            End If

        Next

        blProcessStart = False
        Await Programme.AddViewProperties(Me.swflvFiles, Me.swfcbRecursivity.Checked)

        RaiseEvent SendVault(objvault, Programme.myCADstandard)
        ' Unlike the .TMP overload, this one also raises mcFileAdded, with Nothing for both sender
        ' and arguments.
        RaiseEvent mcFileAdded(Nothing, Nothing)

    End Sub

    Private Async Sub miOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miOptions.Click

        ' The hosting form is found through swfbTypeFiles. Its TopMost flag is saved and switched
        ' off while the modal settings dialog is open, then restored after the Try block.
        Dim fForm = Me.swfbTypeFiles.FindForm
        Dim blTopMost = fForm.TopMost

        Dim Opt As frmSettings = New frmSettings(Me)

        Try

            fForm.TopMost = False

            ' The archive and comment options are disabled when the extraction option is
            ' unchecked.
            If Not Opt.swfcbEdmpExtractDoc.Checked Then
                Opt.swfcbEdmpArchiveDoc.Enabled = False
                Opt.swfcbEdmpAddComment.Enabled = False

            End If
            ' The dialog opens on its second tab (index 1).
            Opt.swftbOptions.SelectTab(1)

            If Opt.ShowDialog = Windows.Forms.DialogResult.OK Then

                blProcessStart = False
                Await Programme.AddViewProperties(Me.swflvFiles, Me.swfcbRecursivity.Checked)

                ' After OK, blReorderColunm is set to True and the MouseEnter handler is called
                ' directly with Nothing arguments, following the property refresh.
                blReorderColunm = True
                Me.SelectFilesAndFolders_MouseEnter(Nothing, Nothing)

            End If

        Catch ex As Exception
            ' Errors are logged rather than rethrown, so the TopMost restore and Dispose below
            ' always run.
            myCADstandard.ralreTia_WriteInLog("miOptions_Click", False, Nothing)
            myCADstandard.ralreTia_WriteErrInLog(ex, Err, Nothing)

        End Try

        fForm.TopMost = blTopMost
        Opt.Dispose()

    End Sub

    Public Delegate Sub mcExpandedEventHandler(ByVal sender As Object, ByVal Expanded As Boolean)
    Public Delegate Sub mcSelectedIndexChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub mcFilterChangedEventHandler(ByVal sender As Object, ByVal e As SelectFilesAndFolders.EventArgs_FilterChange)
    Public Delegate Sub mcFileRemovedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    Private Async Sub swfcbRecursivity_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbRecursivity.CheckedChanged
        Dim blUpdating As Boolean = False
        Try
            ' When mcProgressFolders is False, nothing is expanded and the code goes straight to
            ' the property refresh.
            If mcProgressFolders Then

                Dim stList As List(Of InfoFile) = New List(Of InfoFile)

                ' Count converts to Boolean, so any non-zero count is True. Unchecking the box, or
                ' an empty list, exits here without refreshing or raising mcFileAdded.
                If swfcbRecursivity.Checked AndAlso Me.swflvFiles.Items.Count Then
                    For Each item As ListViewItem In Me.swflvFiles.Items
                        Dim InfoFolder As InfoFile = New InfoFile

                        ' SubItems(1) holds each row's path. stList is shared across rows, so it
                        ' accumulates every row together with its expansion.
                        InfoFolder.stFileName = item.SubItems(1).Text
                        InfoFolder.FileStatus = InfoFile.eFileStatus.Ok
                        InfoFolder.Comment = ""
                        InfoFolder.TypeDoc = InfoFile.eTypeDoc.EpdmDocument
                        InfoFolder.isFolder = True
                        stList.Add(InfoFolder)

                        Programme.AddFolderToFolderListPDM(item.SubItems(1).Text, stList)

                    Next

                    If Programme.oProgressBar IsNot Nothing Then
                        Programme.oProgressBar.Minimum = 0
                        Programme.oProgressBar.Value = 0
                        Programme.oProgressBar.Style = ProgressBarStyle.Blocks
                        ' Value rises by one per entry, so it ends at stList.Count, one below
                        ' Maximum. For example, with 3 entries Maximum is 4 and Value goes 1, 2,
                        ' 3.
                        Programme.oProgressBar.Maximum = stList.Count + 1
                        Programme.oProgressBar.Visible = True
                        Programme.oProgressBar.Refresh()
                    End If

                    ' BeginUpdate suspends redrawing; blUpdating records that it was called, so
                    ' the Catch only ends an update that actually started.
                    Me.swflvFiles.BeginUpdate()
                    blUpdating = True

                    ' The row snapshot is taken after the expansion and just before the rows are
                    ' added.
                    Dim arDeleteItem As ArrayList = AddExistitemInList(swflvFiles)

                    For Each item As InfoFile In stList
                        Application.DoEvents()
                        If Programme.oProgressBar IsNot Nothing Then
                            Programme.oProgressBar.Refresh()
                            With Programme.oProgressBar
                                .Value += 1
                            End With

                        End If

                        AddFileOrFolder(Me.swflvFiles, item.stFileName, Me.swfcbEnlarge.Checked, arDeleteItem, -1, Nothing)
                    Next

                    ' The bar is reset and hidden once all entries are added.
                    If Programme.oProgressBar IsNot Nothing Then
                        Programme.oProgressBar.Value = 0
                        Programme.oProgressBar.Visible = False
                        Programme.oProgressBar.Refresh()
                    End If

                Else
                    Exit Sub
                End If

            End If

            blProcessStart = False
            Await Programme.AddViewProperties(Me.swflvFiles, Me.swfcbRecursivity.Checked)

        Catch
            ' Ends the update before rethrowing, so a failure does not leave the list view frozen.
            If blUpdating Then Me.swflvFiles.EndUpdate()
            Throw
        End Try

        Me.swflvFiles.EndUpdate()

        ' Forwards the checkbox's own sender and arguments to mcFileAdded handlers.
        RaiseEvent mcFileAdded(sender, e)
    End Sub

#End Region
End Class
