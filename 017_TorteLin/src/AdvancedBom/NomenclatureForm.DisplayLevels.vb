' Fills the advanced BOM view. Both display methods take a list of ePDMBomInfo rows and build one
' ListViewItem per row, using the column values named by _HeadElement.BomColumns. They choose an
' icon by file extension and, where the vault resolves a file, attach an initialized ePDMSWModel
' to the Tag of the item's first subitem. The finished items are not put into the ListView; they
' are collected and stored as a List(Of ListViewItem) in the Tag of the parent item passed in.
' Both methods read the form's vault, progress bar, PDF name and folder, and head element on every
' row, so these must be set before either is called, or the shared catch only logs. The Load
' handler translates menu captions and fills the publication-list dropdowns.
Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Forms

Namespace AdvancedBom
Partial Friend Class NomenclatureForm
    Inherits Windows.Forms.Form

    ''' <summary>
    ''' Builds the child rows for one parent item, all at the single depth inLevel. enmBOMtype and
    ''' blAsBuild go unchanged into every model's Initialize call. Nothing is returned; the result
    ''' is the list stored in vListViewItem.Tag, and an empty vGDElementList leaves an empty list
    ''' there.
    ''' </summary>
    Public Sub DisplayFirstLevel(ByVal vGDElementList As List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMBomInfo), ByVal vListViewItem As ListViewItem, ByRef oListView As ListView, ByRef inLevel As Integer, ByVal blFirstLevelOnly As Boolean, ByVal enmBOMtype As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMSWModel.BomType, blAsBuild As Boolean)
        Try
            Dim sValueCol As String
            Dim oBomColFileName As EdmBomColumn
            Dim oBomColRevision As EdmBomColumn
            Dim ListViewItemlst As New List(Of ListViewItem)
            ' Rows keep input order, so index i of the stored list matches index i of
            ' vGDElementList.
            For inCounter As Integer = 0 To vGDElementList.Count - 1
                ' Repaints the progress bar once per row; the same bar is also handed to each
                ' ePDMSWModel constructor below.
                swfpbProgress.Refresh()
                Dim oLI As ListViewItem
                Dim oBomInfo As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMBomInfo = vGDElementList.Item(inCounter)
                Dim epdmFile As EPDM.Interop.epdm.IEdmFile6
                Dim oModel As Talsaro.ePDMCore.Library.ePDMSWModel
                ' Column 0 supplies the item text. Captions are the keys into Informations, so
                ' values are matched to columns by caption, not by position.
                oBomColRevision = _HeadElement.BomColumns(0)
                oBomColFileName = _HeadElement.BomColumns(0)
                oLI = New ListViewItem(oBomInfo.Informations(oBomColFileName.mbsCaption))
                ' Every row in one call gets the same indent, so deeper rows need another call
                ' with a larger inLevel.
                oLI.IndentCount = inLevel

                ' The count converts to Boolean: any non-zero count fills the subitems, while zero
                ' leaves the row with only its text.
                If oBomInfo.Informations.Count Then
                    ' Starts at 1 because column 0 is already the item text. With four columns,
                    ' captions 1 to 3 become three subitems, so subitem n stays aligned with
                    ' column n.
                    For i As Integer = 1 To _HeadElement.BomColumns.Length - 1
                        oBomColFileName = _HeadElement.BomColumns(i)
                        ' A caption missing from this row, or a Nothing value, becomes an empty
                        ' string. Every row therefore still gets one subitem per column, and later
                        ' values don't shift into the wrong column.
                        Try
                            sValueCol = oBomInfo.Informations(oBomColFileName.mbsCaption)
                        Catch ex As Exception
                            sValueCol = ""
                        End Try
                        If sValueCol Is Nothing Then sValueCol = ""
                        oLI.SubItems.Add(sValueCol)
                    Next
                End If
                ' The extension is upper-cased and tested with Contains, so any extension holding
                ' the letters matches: .SLDPRT contains PRT, and .DOCX contains DOC. The branches
                ' are tried in order and the first hit wins.
                If Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("PRT") Then
                    ' File names containing ^ get no model; their row keeps a Nothing Tag and icon
                    ' 0.
                    If Not Path.GetFileName(oBomInfo.ComponentFullPath).Contains("^") Then
                        Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                        ' GetFileFromPath fills oEPDMfolder through its ByRef argument, and both
                        ' the file and the folder are passed to the model constructor.
                        epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        ' Initialize receives the head element's computed nomenclature name and
                        ' this row's configuration, so the same file listed under two
                        ' configurations yields two separate models.
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                    Else
                        oModel = Nothing
                    End If
                    ' Set before the null test, so a skipped ^ part still has a defined Tag and
                    ' icon.
                    oLI.SubItems(0).Tag = oModel
                    oLI.ImageIndex = 0
                    If oModel IsNot Nothing Then
                        oLI.SubItems(0).Tag = oModel
                        oLI.ImageIndex = 0
                        Try
                            ' Icon 9 replaces 0 only when the model has a drawing whose PDF path
                            ' exists on disk. Any exception while probing is swallowed and leaves
                            ' the icon at 0.
                            If oModel.Drawing IsNot Nothing Then
                                If oModel.Drawing.PDFFile IsNot Nothing Then
                                    If IO.File.Exists(oModel.Drawing.PDFFile.FullPath) Then
                                        oLI.ImageIndex = 9
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' An empty computed BOM gives StateImageIndex -1, which shows no state
                        ' image. A non-empty one shows state image 0, the same marker assemblies
                        ' use.
                        If oModel.ComputedBOM.Count = 0 Then
                            oLI.StateImageIndex = -1
                        Else
                            oLI.StateImageIndex = 0
                        End If
                    End If

                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("DRW") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 2
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("DOC") OrElse Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("RTF") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 3
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("PPT") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 4
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("XLS") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 5
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("TXT") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 8
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("PDF") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 11
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("ASM") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    ' Assemblies create and initialize a model straight from GetFileFromPath's
                    ' result. The icon is 1, or 10 when a drawing PDF exists on disk.
                    oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                    oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                    oLI.ImageIndex = 1
                    Try
                        If oModel.Drawing IsNot Nothing Then
                            If oModel.Drawing.PDFFile IsNot Nothing Then
                                If IO.File.Exists(oModel.Drawing.PDFFile.FullPath) Then
                                    oLI.ImageIndex = 10
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' Only assemblies read blFirstLevelOnly. When it is True the row shows no
                    ' state image; otherwise it shows state image 0. The model is tagged in both
                    ' cases.
                    If blFirstLevelOnly Then

                        oLI.StateImageIndex = -1
                        oLI.SubItems(0).Tag = oModel
                    Else
                        oLI.StateImageIndex = 0
                        oLI.SubItems(0).Tag = oModel
                    End If
                Else
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 7
                    oLI.StateImageIndex = -1
                End If
                ' The item is collected here, not added to oListView.
                ListViewItemlst.Add(oLI)
                ' DoEvents lets the form repaint and handle input between rows, so other event
                ' handlers can run while this loop is still in progress.
                Application.DoEvents()
            Next inCounter
            ' Column sizing uses whatever oListView holds at this moment; the items built in this
            ' call are not in it.
            oListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)


            ' Replaces any earlier Tag of the parent item. This line runs only if every row
            ' succeeded; an exception from any row skips it, and the parent's Tag keeps its old
            ' value.
            vListViewItem.Tag = ListViewItemlst
        Catch ex As Exception
            ' A failure on any row ends the whole method. It is logged and not rethrown, so the
            ' caller sees no result other than the unchanged Tag.
            myPDMStandard.myCAD_WriteInLog("Error in DisplayFirstLevel", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Same row building as DisplayFirstLevel, for a flat list that already spans several levels.
    ''' Indentation comes from each row's own level, and there is no first-level-only flag.
    ''' </summary>
    Public Sub DisplayAllLevel(ByVal vGDElementList As List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMBomInfo), ByVal vListViewItem As ListViewItem, ByRef oListView As ListView, ByVal enmBOMtype As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMSWModel.BomType, blAsBuild As Boolean)
        Try
            Dim sValueCol As String

            Dim oBomColFileName As EdmBomColumn
            Dim oBomColRevision As EdmBomColumn
            Dim ListViewItemlst As New List(Of ListViewItem)
            For inCounter As Integer = 0 To vGDElementList.Count - 1
                swfpbProgress.Refresh()
                Dim oLI As ListViewItem
                Dim oBomInfo As myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMBomInfo = vGDElementList.Item(inCounter)
                Dim epdmFile As EPDM.Interop.epdm.IEdmFile6
                Dim oModel As Talsaro.ePDMCore.Library.ePDMSWModel
                oBomColRevision = _HeadElement.BomColumns(0)
                oBomColFileName = _HeadElement.BomColumns(0)
                oLI = New ListViewItem(oBomInfo.Informations(oBomColFileName.mbsCaption))
                ' A row with level 2 is indented by two small-image widths, whatever its position
                ' in the list.
                oLI.IndentCount = oBomInfo.level

                ' Same column filling as DisplayFirstLevel: a missing or Nothing value becomes an
                ' empty subitem, so subitems stay aligned with BomColumns.
                If oBomInfo.Informations.Count Then
                    For i As Integer = 1 To _HeadElement.BomColumns.Length - 1
                        oBomColFileName = _HeadElement.BomColumns(i)
                        Try
                            sValueCol = oBomInfo.Informations(oBomColFileName.mbsCaption)
                        Catch ex As Exception
                            sValueCol = ""

                        End Try
                        If sValueCol Is Nothing Then sValueCol = ""
                        oLI.SubItems.Add(sValueCol)
                    Next

                End If

                ' Part handling matches DisplayFirstLevel: names containing ^ get a Nothing Tag,
                ' and the state image depends on whether ComputedBOM is empty.
                If Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("PRT") Then
                    If Not Path.GetFileName(oBomInfo.ComponentFullPath).Contains("^") Then

                        Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                        epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                    Else
                        oModel = Nothing
                    End If
                    oLI.SubItems(0).Tag = oModel
                    oLI.ImageIndex = 0
                    If oModel IsNot Nothing Then
                        oLI.SubItems(0).Tag = oModel
                        oLI.ImageIndex = 0
                        Try
                            If oModel.Drawing IsNot Nothing Then
                                If oModel.Drawing.PDFFile IsNot Nothing Then
                                    If IO.File.Exists(oModel.Drawing.PDFFile.FullPath) Then
                                        oLI.ImageIndex = 9
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        If oModel.ComputedBOM.Count = 0 Then
                            oLI.StateImageIndex = -1
                        Else
                            oLI.StateImageIndex = 0
                        End If
                    End If

                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("DRW") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 2
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("DOC") OrElse Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("RTF") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 3
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("PPT") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 4
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("XLS") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 5
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("TXT") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 8
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("PDF") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 11
                    oLI.StateImageIndex = -1
                ElseIf Path.GetExtension(Path.GetFileName(oBomInfo.ComponentFullPath).ToUpper).Contains("ASM") Then
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                    oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                    oLI.ImageIndex = 1
                    Try
                        If oModel.Drawing IsNot Nothing Then
                            If oModel.Drawing.PDFFile IsNot Nothing Then
                                If IO.File.Exists(oModel.Drawing.PDFFile.FullPath) Then
                                    oLI.ImageIndex = 10
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' State image 0 is set on every assembly here, whereas DisplayFirstLevel can
                    ' clear it through blFirstLevelOnly.
                    oLI.StateImageIndex = 0
                    oLI.SubItems(0).Tag = oModel
                Else
                    Dim oEPDMfolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    epdmFile = _riedmGlobalVault.GetFileFromPath(oBomInfo.ComponentFullPath, oEPDMfolder)
                    If epdmFile IsNot Nothing Then
                        oModel = New Talsaro.ePDMCore.Library.ePDMSWModel(_riedmGlobalVault, epdmFile, oEPDMfolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oModel.Initialize(_HeadElement.ComputedNomenclatureName, oBomInfo.ConfigName, enmBOMtype, blAsBuild)
                        oLI.SubItems(0).Tag = oModel
                    End If
                    oLI.ImageIndex = 7
                    oLI.StateImageIndex = -1
                End If
                ListViewItemlst.Add(oLI)
                Application.DoEvents()
            Next inCounter
            oListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)


            ' The whole flattened list, at every level, ends up under the single item passed in,
            ' not spread across intermediate assembly rows.
            vListViewItem.Tag = ListViewItemlst
        Catch ex As Exception
            ' As in DisplayFirstLevel, an error on any row is logged and the parent's Tag is left
            ' untouched.
            myPDMStandard.myCAD_WriteInLog("Error in DisplayAllLevel", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the form loads. It keeps the form above other windows, translates captions and
    ''' builds the publication-list menus. A failure at any step is logged and leaves the remaining
    ''' steps undone.
    ''' </summary>
    Private Sub NomenclatureForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.TopMost = True
            ' TraductionsForm translates the form as a whole. The menu and toolbar items below are
            ' set one by one, with explicit keys prefixed by the name of the menu or toolstrip
            ' that owns them.
            myPDMStandard.mcmyCAD.TraductionsForm(Me, Me)
            Title1.mcTitle = "AdvancedBOM"
            Me.tsmiOpenFile.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.tsmiOpenFile.Text", "", "", "", "", "")
            Me.tsmiOpen2D.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.tsmiOpen2D.Text", "", "", "", "", "")
            Me.tsmiOpenPDF.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.tsmiOpenPDF.Text", "", "", "", "", "")
            Me.swftsbAddToList.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.swftsbAddToList.Text", "", "", "", "", "")
            Me.swftsbAdd2DToList.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.swftsbAdd2DToList.Text", "", "", "", "", "")
            Me.tsmiPrintDRW.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.tsmiPrintDRW.Text", "", "", "", "", "")
            Me.tsmiGoTo.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.tsmiGoTo.Text", "", "", "", "", "")
            Me.tsmiCollapseAll.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.tsmiCollapseAll.Text", "", "", "", "", "")
            Me.tsmiExpandAll.Text = myPDMStandard.mcmyCAD.Traduction("cmsMainMenu.tsmiExpandAll.Text", "", "", "", "", "")
            Me.swftsmAddAllList.Text = myPDMStandard.mcmyCAD.Traduction("ToolStrip1.swftsmAddAllList.Text", "", "", "", "", "")
            Me.swftsmAddAll2DList.Text = myPDMStandard.mcmyCAD.Traduction("ToolStrip1.swftsmAddAll2DList.Text", "", "", "", "", "")
            Dim dicoManagement As Talsaro.ePDMCore.Library.DictionaryManagement = Nothing
            ' Only the keys of the returned dictionary are used, each becoming the text of a menu
            ' entry. dicoManagement starts as Nothing and is only passed along.
            Dim dicoDocList As Dictionary(Of String, String) = myPDMStandard.mcPdm.GetAllListDocPublication(_riedmGlobalVault, dicoManagement)
            If dicoDocList IsNot Nothing Then
                ' Each key adds one entry to each of the four menus, and every menu is wired to
                ' its own handler. Entries are created with no Tag, so a handler can tell the
                ' lists apart only by the entry text.
                For Each kvpKeyValuePair As KeyValuePair(Of String, String) In dicoDocList
                    Me.swftsbAddToList.DropDownItems.Add(kvpKeyValuePair.Key, Nothing, AddressOf EventButtonList)
                    Me.swftsbAdd2DToList.DropDownItems.Add(kvpKeyValuePair.Key, Nothing, AddressOf EventButtonList2D)
                    Me.swftsmAddAllList.DropDownItems.Add(kvpKeyValuePair.Key, Nothing, AddressOf EventButtonAllList)
                    Me.swftsmAddAll2DList.DropDownItems.Add(kvpKeyValuePair.Key, Nothing, AddressOf EventButtonAllList2D)
                Next
                ' An empty dictionary is treated like a Nothing result: the same five controls,
                ' including swfddbDocPub, are hidden so no empty menus appear.
                If dicoDocList.Count = 0 Then
                    Me.swftsbAddToList.Visible = False
                    Me.swftsbAdd2DToList.Visible = False
                    Me.swfddbDocPub.Visible = False
                    Me.swftsmAddAllList.Visible = False
                    Me.swftsmAddAll2DList.Visible = False
                End If
            Else
                Me.swftsbAddToList.Visible = False
                Me.swftsbAdd2DToList.Visible = False
                Me.swfddbDocPub.Visible = False
                Me.swftsmAddAllList.Visible = False
                Me.swftsmAddAll2DList.Visible = False
            End If
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in NomenclatureForm_Load", False)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

End Class
End Namespace
