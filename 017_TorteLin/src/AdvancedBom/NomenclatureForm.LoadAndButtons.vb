' Backs the advanced BOM window: wiring in the constructor, data loading, toolbar handlers that
' queue PDM files into a task list, closing, and Excel export. The constructor stores the standard
' library and options, then LoadData must run next, because it sets the head element and vault
' that every later handler relies on. Each task handler builds FileList entries for either the
' selected models or all models, or for their drawings, and hands them to AddFileToTaskList.
' ExportExcel drives a hidden Excel instance and writes the sheet through ExportBOMExcel.
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.myPDMTreeListView
Imports myPDMStandard2013.myPDMtools
Imports myPDMStandard2013.myPDMtools.TaskListDocPublication
Imports System.Threading
Imports System.Globalization

Namespace AdvancedBom
Partial Friend Class NomenclatureForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queues the selected models themselves. Nothing is sent when the selection is empty. Every
    ''' entry records the logged-in user's name as its owner.
    ''' </summary>
    Private Sub EventButtonList(sender As Object, e As EventArgs)

        Dim mlSelectedDoc As New List(Of ePDMSWModel)
        Dim Users As IEdmUser5
        Dim oFileList As List(Of FileList)

        Try

            mlSelectedDoc = GetSelectedePdmFiles()
            If mlSelectedDoc.Count = 0 Then Exit Sub

            Users = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser
            oFileList = New List(Of FileList)
            For Each vFile As ePDMSWModel In mlSelectedDoc
                oFileList.Add(New FileList(vFile.Name, vFile.File.ID, vFile.ParentFolder.ID, vFile.File.CurrentVersion, Users.Name, vFile.FullPath))
            Next vFile

            ' The clicked control's ToString value is passed with the list. A failure anywhere in
            ' the loop means no file is queued at all.
            myPDMStandard.mcPdm.AddFileToTaskList(_riedmGlobalVault, sender.ToString, oFileList, Nothing, False)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in EventButtonList", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Queues the drawings of the selected models rather than the models. Models without a drawing
    ''' list and null drawings are skipped. A drawing shared by two selected models is added twice,
    ''' because nothing filters duplicates.
    ''' </summary>
    Private Sub EventButtonList2D(sender As Object, e As EventArgs)

        Dim mlSelectedDoc As New List(Of ePDMSWModel)
        Dim Users As IEdmUser5
        Dim oFileList As List(Of FileList)

        Try

            mlSelectedDoc = GetSelectedePdmFiles()
            If mlSelectedDoc.Count = 0 Then Exit Sub

            Users = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser
            oFileList = New List(Of FileList)

            For Each vFile As ePDMSWModel In mlSelectedDoc
                If vFile.DrawingList IsNot Nothing Then
                    For Each vDrawing As ePDMSWDrawing In vFile.DrawingList
                        If vDrawing IsNot Nothing Then oFileList.Add(New FileList(vDrawing.Name, vDrawing.File.ID, vDrawing.ParentFolder.ID, vDrawing.File.CurrentVersion, Users.Name, vDrawing.FullPath))
                    Next
                End If
            Next

            ' Can be called with an empty list when none of the selected models has drawings; only
            ' an empty selection stops the handler earlier.
            myPDMStandard.mcPdm.AddFileToTaskList(_riedmGlobalVault, sender.ToString, oFileList, Nothing, False)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in EventButtonList2D", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Same as EventButtonList, but the source is GeAllPdmFiles instead of the current selection.
    ''' </summary>
    Private Sub EventButtonAllList(sender As Object, e As EventArgs)

        Dim mlSelectedDoc As New List(Of ePDMSWModel)
        Dim Users As IEdmUser5
        Dim oFileList As List(Of FileList)

        Try

            mlSelectedDoc = GeAllPdmFiles()
            If mlSelectedDoc.Count = 0 Then Exit Sub

            Users = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser
            oFileList = New List(Of FileList)
            For Each vFile As ePDMSWModel In mlSelectedDoc
                oFileList.Add(New FileList(vFile.Name, vFile.File.ID, vFile.ParentFolder.ID, vFile.File.CurrentVersion, Users.Name, vFile.FullPath))
            Next vFile

            myPDMStandard.mcPdm.AddFileToTaskList(_riedmGlobalVault, sender.ToString, oFileList, Nothing, False)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in EventButtonList", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Drawing variant of EventButtonAllList: it walks every model's drawing list with the same
    ''' null checks as EventButtonList2D.
    ''' </summary>
    Private Sub EventButtonAllList2D(sender As Object, e As EventArgs)

        Dim mlSelectedDoc As New List(Of ePDMSWModel)
        Dim Users As IEdmUser5
        Dim oFileList As List(Of FileList)

        Try

            mlSelectedDoc = GeAllPdmFiles()
            If mlSelectedDoc.Count = 0 Then Exit Sub

            Users = CType(_riedmGlobalVault, IEdmUserMgr5).GetLoggedInUser
            oFileList = New List(Of FileList)

            For Each vFile As ePDMSWModel In mlSelectedDoc
                If vFile.DrawingList IsNot Nothing Then
                    For Each vDrawing As ePDMSWDrawing In vFile.DrawingList
                        If vDrawing IsNot Nothing Then oFileList.Add(New FileList(vDrawing.Name, vDrawing.File.ID, vDrawing.ParentFolder.ID, vDrawing.File.CurrentVersion, Users.Name, vDrawing.FullPath))
                    Next
                End If
            Next

            myPDMStandard.mcPdm.AddFileToTaskList(_riedmGlobalVault, sender.ToString, oFileList, Nothing, False)

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in EventButtonList2D", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' A layout counts as usable when computing it on the head element's file returns an object.
    ''' Both a Nothing result and a thrown error give False, so LoadData leaves that layout out of
    ''' the combo box.
    ''' </summary>
    Private Function IsAccessibleBOM(ByVal stNameBom As String) As Boolean

        Try
            If CType(CType(Me._HeadElement, ePDMFile).File, IEdmFile8).GetComputedBOM(stNameBom, 0, "@", 1) Is Nothing Then Return False

            Return True

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in IsAccessibleBOM -> BOM : " & stNameBom, False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try

    End Function

    Public Sub New(_Options_myPDMtools As myPDMtools_SaveLoadOptions(Of TaskConfigData), _PathExe As String, _myPDMStandard As myPDMStandard2013.Standard)

        Try

            ' Cet appel est requis par le concepteur.
            Me.InitializeComponent()

            ' Registered before any other library call in the constructor.
            RDAssemblyResolve.AddHandlerToAssemblyResolve(_PathExe, True)

            myPDMStandard = _myPDMStandard

            Me.Options_myPDMtools = _Options_myPDMtools
            Me.ssPDFName = Me.Options_myPDMtools.Configuration.AdvancedBOM_PDFName
            Me.ssPDFFolder = Me.Options_myPDMtools.Configuration.AdvancedBOM_PDFFolder
            Me.stPathFolderAddins = _PathExe

        Catch ex As Exception
            ' Logging goes through the parameter, not the field, because the field may still be
            ' unset if the error happened before it was assigned.
            If _myPDMStandard IsNot Nothing Then
                _myPDMStandard.myCAD_WriteInLog("Error in New", False, Nothing)
                _myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when every step completes. Any exception is logged, and the function then
    ''' returns the Boolean default, False.
    ''' </summary>
    Public Function LoadData(ByVal headElement As ePDMSWModel, ByVal vCfgList As EdmStrLst5, ByVal vAssNomenclature() As EdmBomLayout) As Boolean
        Try

            _HeadElement = headElement
            ' Every handler in this form reads the vault from here, so they only work after
            ' LoadData has run.
            _riedmGlobalVault = CType(_HeadElement, ePDMFile).riedmVault
            _cfgList = vCfgList
            _assNomenclature = vAssNomenclature

            myPDMStandard.myCAD_WriteInLog("Load AdvancedBOM", False, Nothing)

            swffTreeListView.mcListType = TreeListView.e_ListType.Details
            oListView = swffTreeListView.mcListTreeView
            oListView.SmallImageList = swfilIcons
            oListView.Columns.Clear()
            swffTreeListView.mcListTreeView.HideSelection = False

            For Each vBom As EdmBomLayout In _assNomenclature
                If IsAccessibleBOM(vBom.mbsLayoutName) = True Then
                    cbxBomsLayouts.Items.Add(vBom.mbsLayoutName)
                End If
            Next

            Dim oPos As IEdmPos5
            Dim stName As String

            ' The configuration list is walked with the list's head-position enumerator until the
            ' position is null.
            oPos = _cfgList.GetHeadPosition()
            While Not oPos.IsNull

                stName = _cfgList.GetNext(oPos)
                cbxConfiguration.Items.Add(stName)

            End While
            ' With two or more configurations the second entry is preselected; with one, the
            ' first. With none, setting index 0 throws, and LoadData returns False.
            If cbxConfiguration.Items.Count > 1 Then
                cbxConfiguration.SelectedIndex = 1
            Else
                cbxConfiguration.SelectedIndex = 0
            End If

            'premier type
            cbxBomsLayouts.SelectedIndex = 0


            swftscbType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg001", "", "", "", "", "", ""))
            swftscbType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg002", "", "", "", "", "", ""))
            swftscbType.Items.Add(myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg008", "", "", "", "", "", ""))

            swfcbTypeVersion.Items.Add(myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg010", "", "", "", "", "", ""))
            swfcbTypeVersion.Items.Add(myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg009", "", "", "", "", "", ""))

            Try
                ' The stored indexes come from the XML settings. If either value is out of range
                ' or invalid, the catch resets both lists to the defaults 0 and 1.
                swftscbType.SelectedIndex = myPDMStandard.mcmyCAD.GetXMLSetting("Options", "TypeBOM", "0", "2025", "AdvancedBOM", String.Empty)
                swfcbTypeVersion.SelectedIndex = myPDMStandard.mcmyCAD.GetXMLSetting("Options", "TypeVersionBOM", 1, "2025", "AdvancedBOM", String.Empty)
            Catch ex As Exception
                swftscbType.SelectedIndex = 0
                swfcbTypeVersion.SelectedIndex = 1
            End Try

            Title1.mcShowHelp = True
            Title1.mcShowmyCAD = False
            Title1.mcLanguage = Options_myPDMtools.Configuration.General_Language

            ' blLoad is set only on success, just before returning True.
            blLoad = True
            Return True

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in LoadData", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try

    End Function

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click

        Try

            ' Any Excel process is stopped before the shared standard object is closed and
            ' released.
            myPDMStandard.mcStandard.KillProcess(clStandard.e_Process.Excel, True, False, 0)
            myPDMStandard.Close()
            myPDMStandard = Nothing

            ' The references are cleared so the form no longer holds the vault, the head element
            ' or the data lists once it closes.
            _assNomenclature = Nothing
            _cfgList = Nothing
            _gdElementList = Nothing
            _glSelectedItems = Nothing
            _HeadElement = Nothing
            _mSwswSolidWorks = Nothing
            _SelectedSearch = Nothing

        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in btnClose_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

        ' Outside the Try, so the form closes even when the cleanup above throws.
        Me.Close()

    End Sub

    Private Sub ExportExcel()

        Dim oLstRowCouple As New List(Of RowCouple)
        Dim saveCurrentCulture As CultureInfo = Nothing
        Dim oExcelApp As Microsoft.Office.Interop.Excel.Application = Nothing

        Try

            ' Lets pending UI messages run before the save dialog opens.
            Application.DoEvents()

            Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
            Dim stFileName As String
            Dim PathExcelFolder As String
            SaveFileDialog1.Filter = myPDMStandard.mcmyCAD.Traduction2("AdvancedBOM.msg003", "", "", "", "", "", "")
            SaveFileDialog1.FileName = System.IO.Path.GetFileNameWithoutExtension(lblFileName.Text) & ".xls"

            ' The configured default folder may contain the token, which is replaced by the vault
            ' root path. The folder saved from the last export, when present, takes precedence
            ' over it.
            PathExcelFolder = Replace(Options_myPDMtools.Configuration.AdvancedBOM_ExportDefautFolder, "|I#absolutedirectory|", _riedmGlobalVault.RootFolderPath)

            SaveFileDialog1.InitialDirectory = myPDMStandard.mcmyCAD.GetXMLSetting("AdvancedBOM", "ExcelPath", PathExcelFolder, "", "AdvancedBOM", "")
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

                ' When the dialog is cancelled, nothing below runs: Excel is not started and the
                ' culture is not changed.
                swftsbExpand_Click(Nothing, Nothing)
                stFileName = SaveFileDialog1.FileName
                ' The workbook is always saved in the older Excel 5 format, so a chosen .xlsx name
                ' is changed to .xls. For example, C:\Out\bom.xlsx becomes C:\Out\bom.xls.
                If System.IO.Path.GetExtension(stFileName).ToUpper = ".XLSX" Then
                    stFileName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(stFileName), System.IO.Path.GetFileNameWithoutExtension(stFileName) & ".xls")
                End If
                swfpbProgress.Refresh()

                oExcelApp = CreateObject("Excel.Application")
                saveCurrentCulture = Thread.CurrentThread.CurrentCulture
                ' Interop calls to Excel run under en-US. The user's culture is put back after
                ' the workbook is saved and closed, or when the export fails.
                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                oExcelApp.Visible = False
                oExcelApp.ScreenUpdating = False
                oExcelApp.Interactive = False
                oExcelApp.DisplayAlerts = False

                Dim newworkbook As Microsoft.Office.Interop.Excel._Workbook = oExcelApp.Workbooks.Add
                oSheet = newworkbook.ActiveSheet
                Dim sSheetName As String = oSheet.Name
                swfpbProgress.Visible = True
                swfpbProgress.Style = ProgressBarStyle.Blocks

                ExportBOMExcel(oSheet)

                ' The culture must still be en-US during SaveAs and Close; it is restored only
                ' afterwards.
                newworkbook.SaveAs(stFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlExcel5)
                newworkbook.Close()
                Thread.CurrentThread.CurrentCulture = saveCurrentCulture
                KillExcel(True)
                ' The folder is found by removing the file name from the full path. For example,
                ' C:\Exports\bom.xls gives C:\Exports\, which seeds InitialDirectory next time.
                ' The dialog's own name is used, not the .xls-adjusted one.
                myPDMStandard.mcmyCAD.SaveXMLSetting("AdvancedBOM", "ExcelPath", SaveFileDialog1.FileName.Replace(System.IO.Path.GetFileName(SaveFileDialog1.FileName), ""), "", "AdvancedBOM", "", "")
            End If

        Catch ex As Exception
            If saveCurrentCulture IsNot Nothing Then Thread.CurrentThread.CurrentCulture = saveCurrentCulture
            ' Excel is killed only if it was created; a failure before CreateObject leaves no
            ' process to stop.
            If oExcelApp IsNot Nothing Then KillExcel(True)
            myPDMStandard.myCAD_WriteInLog("Erreur dans ExportExcel", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
        ' Runs on every exit path, including cancel and failure, so the panel and toolbar are
        ' always enabled again.
        Me.Panel1.Enabled = True
        Me.ToolStrip1.Enabled = True
    End Sub


End Class
End Namespace
