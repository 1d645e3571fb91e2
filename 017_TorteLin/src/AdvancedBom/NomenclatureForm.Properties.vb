' Builds a tree of bill-of-materials rows for this form and exposes a few form-level settings as
' properties. AddItemInView turns each ePDMBomInfo into a ListViewItem, with one cell per BOM
' column taken from _HeadElement. It picks an icon from the file extension and wraps the vault
' file in an ePDMSWModel. For parts and assemblies it calls itself on that model's ComputedBOM,
' one indent level deeper. Rows are not added to a ListView here: each level's row list is stored
' in the parent row's Tag, so a caller reads Tag to show children.
#Region " Imports "

Imports System.IO
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports SolidWorks.Interop
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst

#End Region

Namespace AdvancedBom

Partial Friend Class NomenclatureForm
    Inherits System.Windows.Forms.Form

#Region " Properties "

    Public Property VersionmyPDMtools As String
        Get
            ' If reading Title1.mcVersion throws, the getter returns an empty string instead of
            ' passing the exception on.
            Try : Return Me.Title1.mcVersion : Catch ex As Exception : Return "" : End Try

        End Get
        Set(value As String)
            ' A failing write is swallowed, so the value is silently not stored.
            Try : Me.Title1.mcVersion = value : Catch ex As Exception : End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns the same options field whose Configuration.AdvancedBOM_blRecurcive is handed to
    ''' every ePDMSWModel built below.
    ''' </summary>
    Public ReadOnly Property GetOptions_myPDMtools() As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
        Get
            Return Options_myPDMtools
        End Get
    End Property

    Protected Property m_swswSolidWorks As SolidWorks.Interop.sldworks.SldWorks
        Get
            Return _mSwswSolidWorks
        End Get
        Set(value As SolidWorks.Interop.sldworks.SldWorks)
            _mSwswSolidWorks = value
        End Set
    End Property

    ''' <summary>
    ''' Plain wrapper over _bisFound with no side effects.
    ''' </summary>
    Public Property BIsFound As Boolean
        Get
            Return _bisFound
        End Get
        Set(value As Boolean)
            _bisFound = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds rows for vGDElementList and stores them as a List(Of ListViewItem) in
    ''' vListViewItem.Tag. Each child row gets its own list in its own Tag through the recursive
    ''' calls, so the whole tree hangs off the first parent. inLevel sets IndentCount, and children
    ''' are built with inLevel + 1. Example: root rows at 0, an assembly's parts at 1, their
    ''' sub-rows at 2.
    ''' </summary>
    Public Sub AddItemInView(vGDElementList As List(Of ePDMBomInfo), vListViewItem As ListViewItem, ByRef oListView As ListView, ByRef inLevel As Integer, enmBOMtype As ePDMSWModel.BomType, blAsBuild As Boolean)
        Try
            ' Declared outside the loop, but every extension branch assigns it before use.
            Dim oSwComponent As ePDMSWModel = Nothing
            Dim clElementList As New List(Of ListViewItem)
            For i = 0 To (vGDElementList.Count - 1)
                ' A failing element is logged and dropped from the list, and the loop goes on
                ' with the next one.
                Try
                    ' Repaints the progress bar once per element, before any vault work for it.
                    swfpbProgress.Refresh()

                    Dim ovGDElement As ePDMBomInfo = vGDElementList(i)
                    ' Column 0's caption is the key for the row text. Unlike the later columns
                    ' this lookup has no local Try, so a failure here drops the whole element
                    ' through the loop's Catch.
                    Dim obomcolumn = _HeadElement.BomColumns(0)
                    Dim oListViewItem = New ListViewItem((ovGDElement.Informations(obomcolumn.mbsCaption)))
                    oListViewItem.IndentCount = inLevel

                    ' When Informations is empty the row keeps only its text column.
                    If ovGDElement.Informations.Count <> 0 Then
                        ' Starts at 1 because column 0 is already the row text. Example: 4 BOM
                        ' columns give 3 added sub-items, 4 cells in all.
                        For J As Integer = 1 To _HeadElement.BomColumns.Length - 1
                            obomcolumn = _HeadElement.BomColumns(J)
                            Dim ValueItem As String
                            Try : ValueItem = ovGDElement.Informations(obomcolumn.mbsCaption) : Catch ex As Exception : ValueItem = "" : End Try
                            ' A missing or Nothing value becomes "" so every cell stays under its
                            ' own column header.
                            If ValueItem Is Nothing Then ValueItem = ""
                            oListViewItem.SubItems.Add(ValueItem)
                        Next
                    End If

                    ' Extensions are matched with Contains on the upper-cased extension, so
                    ' ".SLDPRT" matches "PRT", ".DOCX" matches "DOC", and ".XLSX" matches "XLS".
                    ' Tests run in order and the first match jumps to Suite.
                    If Path.GetExtension(Path.GetFileName(ovGDElement.ComponentFullPath).ToUpper).Contains("PRT") Then
                        ' Part names containing "^" get no model, and their first cell's Tag is
                        ' Nothing.
                        If Path.GetFileName(ovGDElement.ComponentFullPath).Contains("^") = False Then
                            Dim revFolder As IEdmFolder5 = Nothing
                            ' GetFileFromPath also fills revFolder through its ByRef argument;
                            ' both are passed to the model.
                            Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                            oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                            ' ComputedBOM is read only after Initialize, which receives the head's
                            ' nomenclature name, this element's configuration, the BOM type and
                            ' the as-built flag.
                            oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)

                            ' A part with an empty ComputedBOM shows no state image. Otherwise
                            ' state image 0 is set and its children are built under it.
                            If oSwComponent.ComputedBOM.Count = 0 Then
                                oListViewItem.StateImageIndex = -1
                            Else
                                oListViewItem.StateImageIndex = 0
                                AddItemInView(oSwComponent.ComputedBOM, oListViewItem, oListView, inLevel + 1, enmBOMtype, blAsBuild)
                            End If
                        Else
                            oSwComponent = Nothing
                        End If


                        ' The model rides on the first cell's Tag so later handlers can reach the
                        ' vault file for the row.
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        oListViewItem.ImageIndex = 0
                        Try
                            ' Icon 0 becomes 9 when the model's drawing has a PDF that exists on
                            ' disk. For "^" names oSwComponent is Nothing, the check throws, and
                            ' the empty Catch leaves icon 0.
                            If (Not oSwComponent.Drawing Is Nothing AndAlso Not oSwComponent.Drawing.PDFFile Is Nothing) AndAlso (File.Exists(oSwComponent.Drawing.PDFFile.FullPath)) Then
                                oListViewItem.ImageIndex = 9
                            End If
                        Catch ex As Exception

                        End Try
                        ' Skips every remaining extension test.
                        GoTo Suite
                    End If


                    ' Drawings get icon 2 and are not expanded: no recursion and no state image.
                    If Path.GetExtension(Path.GetFileName(ovGDElement.ComponentFullPath).ToUpper).Contains("DRW") Then
                        Dim revFolder As IEdmFolder5 = Nothing
                        Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                        oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        oListViewItem.ImageIndex = 2
                        oListViewItem.StateImageIndex = -1
                        GoTo Suite
                    End If

                    ' Word and RTF files share icon 3.
                    If Path.GetExtension(Path.GetFileName(Path.GetFileName(ovGDElement.ComponentFullPath)).ToUpper).Contains("DOC") OrElse Path.GetExtension(Path.GetFileName(Path.GetFileName(ovGDElement.ComponentFullPath)).ToUpper).Contains("RTF") Then
                        Dim revFolder As IEdmFolder5 = Nothing
                        Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                        oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        oListViewItem.ImageIndex = 3
                        oListViewItem.StateImageIndex = -1
                        GoTo Suite
                    End If

                    ' PPT files get icon 4 and are not expanded.
                    If Path.GetExtension(Path.GetFileName(ovGDElement.ComponentFullPath).ToUpper).Contains("PPT") Then
                        Dim revFolder As IEdmFolder5 = Nothing
                        Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                        oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        oListViewItem.ImageIndex = 4
                        oListViewItem.StateImageIndex = -1
                        GoTo Suite
                    End If

                    ' PDF files get icon 11 and are not expanded.
                    If Path.GetExtension(Path.GetFileName(ovGDElement.ComponentFullPath).ToUpper).Contains("PDF") Then
                        Dim revFolder As IEdmFolder5 = Nothing
                        Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                        oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        oListViewItem.ImageIndex = 11
                        oListViewItem.StateImageIndex = -1
                        GoTo Suite
                    End If

                    ' XLS files get icon 5 and are not expanded.
                    If Path.GetExtension(Path.GetFileName(ovGDElement.ComponentFullPath).ToUpper).Contains("XLS") Then
                        Dim revFolder As IEdmFolder5 = Nothing
                        Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                        oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        oListViewItem.ImageIndex = 5
                        oListViewItem.StateImageIndex = -1
                        GoTo Suite
                    End If

                    ' TXT files get icon 8 and are not expanded.
                    If Path.GetExtension(Path.GetFileName(ovGDElement.ComponentFullPath).ToUpper).Contains("TXT") Then
                        Dim revFolder As IEdmFolder5 = Nothing
                        Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                        oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        oListViewItem.ImageIndex = 8
                        oListViewItem.StateImageIndex = -1
                        GoTo Suite
                    End If

                    ' Last test, so it needs no GoTo. Unlike parts, an assembly is always given
                    ' state image 0 and always recursed into, even when its ComputedBOM is empty.
                    If Path.GetExtension(Path.GetFileName(ovGDElement.ComponentFullPath).ToUpper).Contains("ASM") Then
                        Dim revFolder As IEdmFolder5 = Nothing
                        Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                        oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)

                        oListViewItem.ImageIndex = 1
                        Try
                            If (Not oSwComponent.Drawing Is Nothing AndAlso Not oSwComponent.Drawing.PDFFile Is Nothing) AndAlso (File.Exists(oSwComponent.Drawing.PDFFile.FullPath)) Then
                                ' Icon 1 becomes 10 when the assembly's drawing PDF exists on
                                ' disk.
                                oListViewItem.ImageIndex = 10
                            End If
                        Catch ex As Exception

                        End Try

                        oListViewItem.StateImageIndex = 0
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        AddItemInView(oSwComponent.ComputedBOM, oListViewItem, oListView, inLevel + 1, enmBOMtype, blAsBuild)
                    Else
                        ' Any extension not matched above still gets a model, with the generic
                        ' icon 7 and no expansion.
                        Dim revFolder As IEdmFolder5 = Nothing
                        Dim riedmFile As IEdmFile6 = _riedmGlobalVault.GetFileFromPath(ovGDElement.ComponentFullPath, revFolder)

                        oSwComponent = New ePDMSWModel(_riedmGlobalVault, riedmFile, revFolder, ssPDFName, ssPDFFolder, swfpbProgress, Options_myPDMtools.Configuration.AdvancedBOM_blRecurcive, myPDMStandard)
                        oSwComponent.Initialize(_HeadElement.ComputedNomenclatureName, ovGDElement.ConfigName, enmBOMtype, blAsBuild)
                        oListViewItem.SubItems(0).Tag = oSwComponent
                        oListViewItem.ImageIndex = 7
                        oListViewItem.StateImageIndex = -1
                    End If
Suite:
                    ' Only reached without an exception, so a row that failed anywhere above is
                    ' left out of the list.
                    clElementList.Add(oListViewItem)

                    ' Lets the form process pending messages, so the progress bar repaints and the
                    ' window stays responsive during deep recursion.
                    System.Windows.Forms.Application.DoEvents()

                Catch er As Exception
                    ' The error is logged and the loop moves on to the next element.
                    myPDMStandard.myCAD_WriteInLog("Error in AddItemInView", False, Nothing)
                    myPDMStandard.myCAD_WriteErrInLog(er, Err, Nothing)
                End Try

            Next
            ' Assigned even when some elements were dropped. If the outer Try fails first, for
            ' example on the Count of a Nothing list, Tag is not set at all.
            vListViewItem.Tag = clElementList
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("Error in AddItemInView", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try

    End Sub


End Class

End Namespace
