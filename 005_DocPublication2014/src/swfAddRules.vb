' Provides a dialog for editing one export-path rule (a SettingsExportPath): LoadData fills the
' combo boxes with translated and fixed entries and copies the rule's fields into the controls,
' and SaveData builds a new rule from whatever the controls hold. Several combo boxes store their
' SelectedIndex directly as an enum value, so the order in which LoadData adds items is the
' mapping. LoadData must run before the form is shown, because it sets the standard and vault
' objects and creates the shared variable dialog that the event handlers use. The variable grid
' holds one row per mapping: the destination is the item text and the source is subitem 1. Rows
' can be added, edited, deleted, copied and pasted through buttons, a context menu or keys.
Imports System.ComponentModel
Imports DocPublication_2014.DocPublication.DocPublicationTaskConfigData
Imports EPDM.Interop.epdm

Public Class swfAddRules
    ''' <summary>
    ''' Must be filled before LoadData, which copies these names into the variable dialog's source
    ''' list once; later changes are not picked up.
    ''' </summary>
    Public Property lstVarPDM As New List(Of String)

    ''' <summary>
    ''' Set by LoadData and used by nearly every handler to fetch translated texts, so handlers
    ''' depend on LoadData having run first.
    ''' </summary>
    Private _myCADstandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Created once in LoadData and reused by both the add and modify paths, which is why each of
    ''' them resets its fields before showing it.
    ''' </summary>
    Private oFormVar As swffAddVar
    Private _eVault As IEdmVault8
    ''' <summary>
    ''' Turns on the kinds of insertable values offered by each text-builder control; the check-in
    ''' comment control gets no layer option, and only the common-name control offers configuration
    ''' and new-extension values.
    ''' </summary>
    Private Sub swfAddRules_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ucfFileName.mcShowFirstSonVar = True
        ucfFileName.mcShowFixValue = True
        ucfFileName.mcShowPDMVar = True
        ucfFileName.mcShowPDMVarFolder = True
        ucfFileName.mcShowSysVar = True
        ucfFileName.ShowLayer = True

        ucfFolder.mcShowFirstSonVar = True
        ucfFolder.mcShowFixValue = True
        ucfFolder.mcShowPDMVar = True
        ucfFolder.mcShowPDMVarFolder = True
        ucfFolder.mcShowSysVar = True
        ucfFolder.ShowLayer = True

        swfucCommentCheckin.mcShowFirstSonVar = True
        swfucCommentCheckin.mcShowFixValue = True
        swfucCommentCheckin.mcShowPDMVar = True
        swfucCommentCheckin.mcShowPDMVarFolder = True
        swfucCommentCheckin.mcShowSysVar = True


        swfucCommonName.mcShowFirstSonVar = True
        swfucCommonName.mcShowFixValue = True
        swfucCommonName.mcShowPDMVar = True
        swfucCommonName.mcShowPDMVarFolder = True
        swfucCommonName.mcShowSysVar = True
        swfucCommonName.ShowLayer = True
        swfucCommonName.ShowConfiguration = True
        swfucCommonName.ShowAddNewFileExtension = True

    End Sub
    ''' <summary>
    ''' Only index 0 (the translated "all" entry), 1 (SOLIDWORKS) and 8 (eDrawings) allow choosing
    ''' export formats; any other source disables the export box and resets it to the "all" text.
    ''' LoadData fires this when it sets the source index, before it applies the stored format.
    ''' </summary>
    Private Sub swfcbTypeSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbTypeSource.SelectedIndexChanged
        Select Case swfcbTypeSource.SelectedIndex
            Case 0, 1, 8
                swfbAddField.Visible = True
                swfcbTypeExport.Enabled = True
            Case Else
                swfbAddField.Visible = False
                swfcbTypeExport.Enabled = False
                swfcbTypeExport.Text = _myCADstandard.mcmyCAD.Traduction2("swfAddRules.swfcbTypeSource.Text")
        End Select
    End Sub

    ''' <summary>
    ''' A Nothing rule is replaced by a freshly constructed one, so the form then shows that
    ''' object's defaults.
    ''' </summary>
    Public Sub LoadData(eVault As IEdmVault8, _oRule As DocPublication.DocPublicationTaskConfigData.SettingsExportPath, myCADstandard As myPDMStandard2013.Standard)
        _myCADstandard = myCADstandard
        _eVault = eVault


        myCADstandard.mcmyCAD.TraductionsForm(Me, Me)

        swfcbTypeSource.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.swfcbTypeSource.Text"))
        swfcbTypeSource.Items.Add("SOLIDWORKS")
        swfcbTypeSource.Items.Add("Excel")
        swfcbTypeSource.Items.Add("Word")
        swfcbTypeSource.Items.Add("DWG,DXF")
        swfcbTypeSource.Items.Add("PowerPoint")
        swfcbTypeSource.Items.Add("Publisher")
        swfcbTypeSource.Items.Add("Visio")
        swfcbTypeSource.Items.Add("eDrawings")

        ' The first entry uses the same translation key as the source "all" entry; SaveData
        ' compares the box text with that translation to decide whether to store "*".
        swfcbTypeExport.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.swfcbTypeSource.Text"))
        swfcbTypeExport.Items.Add("SOLIDWORKS")
        swfcbTypeExport.Items.Add("Parasolid")
        swfcbTypeExport.Items.Add("Parasolid-binary")
        swfcbTypeExport.Items.Add("IGES")
        swfcbTypeExport.Items.Add("STEP-AP203")
        swfcbTypeExport.Items.Add("STEP-AP214")
        swfcbTypeExport.Items.Add("ACIS")
        swfcbTypeExport.Items.Add("VDAFS")
        swfcbTypeExport.Items.Add("VRML")
        swfcbTypeExport.Items.Add("STL")
        swfcbTypeExport.Items.Add("eDrawings")
        swfcbTypeExport.Items.Add("Catia-Graphics")
        swfcbTypeExport.Items.Add("ProE")
        swfcbTypeExport.Items.Add("3DXML")
        swfcbTypeExport.Items.Add("Microsoft")
        swfcbTypeExport.Items.Add("U3D")
        swfcbTypeExport.Items.Add("JPEG")
        swfcbTypeExport.Items.Add("PNG")
        swfcbTypeExport.Items.Add("HCG")
        swfcbTypeExport.Items.Add("HOOPS")
        swfcbTypeExport.Items.Add("PDF")
        swfcbTypeExport.Items.Add("TIF")
        swfcbTypeExport.Items.Add("DXF")
        swfcbTypeExport.Items.Add("DWG")
        swfcbTypeExport.Items.Add("Illustrator")
        swfcbTypeExport.Items.Add("Photoshop")
        swfcbTypeExport.Items.Add("SOLIDWORKS COMPOSER")
        swfcbTypeExport.Items.Add("ZIP")
        swfcbTypeExport.Items.Add("HTM")
        swfcbTypeExport.Items.Add("HTML")
        swfcbTypeExport.Items.Add("EXE")
        swfcbTypeExport.Items.Add("IFC4")
        swfcbTypeExport.Items.Add("IFC2x3")

        ' Positions map to enmReplaceType; position 3 also forces the suffix type back to index 0
        ' and collapses rows in the options panel.
        swfcbOverwirteType.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.msg01.Text"))
        swfcbOverwirteType.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.msg02.Text"))
        swfcbOverwirteType.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.msg03.Text"))
        swfcbOverwirteType.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.msg03.1.Text"))

        ' Positions map to enmMoveSuffixe; index 1 changes the ID label and index 2 uses a shorter
        ' options panel when the replace type is 2.
        swfcbSuffixeType.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.msg04.Text"))
        swfcbSuffixeType.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.msg05.Text"))
        swfcbSuffixeType.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.msg06.Text"))

        ' Positions map to enmFormatExtension.
        swfcbFormatExtension.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.Majuscule.Text"))
        swfcbFormatExtension.Items.Add(myCADstandard.mcmyCAD.Traduction2("swfAddRules.Minuscule.Text"))

        ' The variable dialog receives the PDM variable names plus an empty entry; choosing the
        ' empty entry later makes add and modify discard the edit.
        oFormVar = New swffAddVar
        oFormVar.cbSource.Items.AddRange(lstVarPDM.ToArray)
        oFormVar.cbSource.Items.Add("")
        oFormVar.ucfVarInfo.loadData(_eVault, myCADstandard.iLanguage)
        myCADstandard.mcmyCAD.TraductionsForm(oFormVar, oFormVar)



        Dim oRule As DocPublication.DocPublicationTaskConfigData.SettingsExportPath
        If _oRule IsNot Nothing Then
            oRule = _oRule
        Else
            oRule = New DocPublication.DocPublicationTaskConfigData.SettingsExportPath()
        End If

        ucfFileName.loadData(_eVault, myCADstandard.iLanguage)
        ucfFolder.loadData(_eVault, myCADstandard.iLanguage)

        swfucCommonName.loadData(_eVault, myCADstandard.iLanguage)
        swfucCommentCheckin.loadData(_eVault, myCADstandard.iLanguage)

        ' Raises the source handler, which may disable the export box and overwrite its text; the
        ' next lines then set the stored format. The stored value must lie within 0..8 or setting
        ' the index throws.
        swfcbTypeSource.SelectedIndex = CType(oRule.Path_TypeSource, Integer)
        ' "*" means all formats. Any other stored text, which may be a ";"-joined list, is added
        ' as an item so it can be displayed. "3DVIA" is shown as "SOLIDWORKS COMPOSER", and
        ' SaveData stores the displayed text, so a rule loaded with "3DVIA;PDF" is saved as
        ' "SOLIDWORKS COMPOSER;PDF".
        If oRule.Path_TypeFormat = "*" Then
            swfcbTypeExport.Text = _myCADstandard.mcmyCAD.Traduction2("swfAddRules.swfcbTypeSource.Text")
        Else
            swfcbTypeExport.Items.Add(oRule.Path_TypeFormat.Replace("3DVIA", "SOLIDWORKS COMPOSER"))
            swfcbTypeExport.Text = oRule.Path_TypeFormat.Replace("3DVIA", "SOLIDWORKS COMPOSER")
        End If

        ucfFileName.TextValueWithIDCounter = oRule.Path_FileName
        ucfFolder.TextValueWithIDCounter = oRule.Path_Directory
        swftxtReplaceSpecialChar.Text = oRule.Path_SpecialChar
        swfcbAddPastToReference.Checked = oRule.AddPastToReference
        ' The dependent box is enabled from the parent box before its own value is set; the
        ' CheckedChanged handler also keeps this in step later.
        swfcbUsed3DPastToReference.Enabled = swfcbAddPastToReference.Checked
        swfcbUsed3DPastToReference.Checked = oRule.Used3DPastToReference

        swfcbOverwirteType.SelectedIndex = CType(oRule.OverWriteOldVersion, Integer)
        swfbNameSubFolder.Text = oRule.Move_DirectorySubFolder
        swfcbSuffixeType.SelectedIndex = CType(oRule.Move_Type, Integer)
        swfucCommonName.TextValueWithIDCounter = oRule.Move_CommonName


        swfcbFormatExtension.SelectedIndex = CType(oRule.Path_FormatExtension, Integer)
        ' Only Nothing gets the translated default comment; an empty stored comment stays empty.
        If oRule.CommentCheckIn Is Nothing Then
            swfucCommentCheckin.TextValueWithIDCounter = _myCADstandard.mcmyCAD.Traduction2("DocPublication.msg043")
        Else
            swfucCommentCheckin.TextValueWithIDCounter = oRule.CommentCheckIn
        End If


        ' Each variable becomes a row whose text is Destination and whose subitem 1 is Source;
        ' SaveData reads them back in that layout.
        For Each oVar In oRule.lsVariables
            Dim oLsv As ListViewItem = ListViewVar.Items.Add(oVar.Destination, 0)
            oLsv.SubItems.Add(oVar.Source)
        Next
    End Sub
    ''' <summary>
    ''' Returns a new rule object on every call rather than updating the one passed to LoadData; the
    ''' variable list is rebuilt from the grid rows.
    ''' </summary>
    Public Function SaveData() As DocPublication.DocPublicationTaskConfigData.SettingsExportPath
        Dim oRule As New DocPublication.DocPublicationTaskConfigData.SettingsExportPath()
        oRule.Path_TypeSource = CType(swfcbTypeSource.SelectedIndex, DocPublication.DocPublicationTaskConfigData.enmTypeFileSource)
        ' When the box shows the translated "all" text, for example after the source handler reset
        ' it or after every format was picked, "*" is stored; otherwise the literal text, such as
        ' "PDF;DWG", is stored.
        If swfcbTypeExport.Text = _myCADstandard.mcmyCAD.Traduction2("swfAddRules.swfcbTypeSource.Text") Then
            oRule.Path_TypeFormat = "*"
        Else
            oRule.Path_TypeFormat = swfcbTypeExport.Text
        End If

        oRule.Path_FileName = ucfFileName.TextValueWithIDCounter
        oRule.Path_Directory = ucfFolder.TextValueWithIDCounter
        oRule.Path_SpecialChar = swftxtReplaceSpecialChar.Text
        oRule.Path_FormatExtension = CType(swfcbFormatExtension.SelectedIndex, DocPublication.DocPublicationTaskConfigData.enmFormatExtension)

        oRule.AddPastToReference = swfcbAddPastToReference.Checked
        oRule.Used3DPastToReference = swfcbUsed3DPastToReference.Checked

        oRule.OverWriteOldVersion = CType(swfcbOverwirteType.SelectedIndex, DocPublication.DocPublicationTaskConfigData.enmReplaceType)
        oRule.Move_DirectorySubFolder = swfbNameSubFolder.Text
        oRule.Move_Type = CType(swfcbSuffixeType.SelectedIndex, DocPublication.DocPublicationTaskConfigData.enmMoveSuffixe)
        oRule.Move_CommonName = swfucCommonName.TextValueWithIDCounter

        oRule.CommentCheckIn = swfucCommentCheckin.TextValueWithIDCounter
        oRule.lsVariables = New List(Of EpdmVariable)


        For Each oAct As ListViewItem In ListViewVar.Items
            ' Passes subitem 1 (source) first and the row text (destination) second, the reverse
            ' of the grid's column order.
            oRule.lsVariables.Add(New EpdmVariable(oAct.SubItems(1).Text, oAct.Text))
        Next

        Return oRule
    End Function

    ''' <summary>
    ''' Clears the shared dialog before reuse. A value with no "|" is wrapped as a string literal,
    ''' so ABC becomes "|String#ABC|"; a value already containing "|" is stored as typed.
    ''' </summary>
    Private Sub swftsbAddVar_Click(sender As Object, e As EventArgs) Handles swftsbAddVar.Click
        oFormVar.cbSource.Text = ""
        oFormVar.ucfVarInfo.TextValueWithIDCounter = ""
        oFormVar.swfcbCustomVal.Checked = False
        If (oFormVar.ShowDialog() = DialogResult.OK) Then
            If oFormVar.cbSource.Text = "" Then Exit Sub

            Dim oLsv As ListViewItem = ListViewVar.Items.Add(oFormVar.cbSource.Text, 0)
            If oFormVar.ucfVarInfo.TextValueWithIDCounter.Contains("|") Then
                oLsv.SubItems.Add(oFormVar.ucfVarInfo.TextValueWithIDCounter)
            Else
                oLsv.SubItems.Add("|String#" & oFormVar.ucfVarInfo.TextValueWithIDCounter & "|")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 3 resets the suffix type to 0, which raises the suffix handler and its own resize
    ''' before this one resizes again.
    ''' </summary>
    Private Sub swfcbOverwirteType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbOverwirteType.SelectedIndexChanged
        If swfcbOverwirteType.SelectedIndex = 3 Then
            swfcbSuffixeType.SelectedIndex = 0
        End If
        ResizeOldFile()
    End Sub
    ''' <summary>
    ''' Sets panel heights for each replace type. Type 3 collapses the first two rows of
    ''' TableLayoutPanel4 to 0 and type 2 restores them to 25; types 0 and 1 leave those rows
    ''' unchanged.
    ''' </summary>
    Private Sub ResizeOldFile()
        Select Case swfcbOverwirteType.SelectedIndex
            Case 1
                upOptions.Height = 135
            Case 2
                TableLayoutPanel4.RowStyles(0).Height = 25
                TableLayoutPanel4.RowStyles(1).Height = 25

                If swfcbSuffixeType.SelectedIndex = 2 Then
                    upOptions.Height = 208
                    UserPanel3.Height = 75
                Else
                    upOptions.Height = 246
                    UserPanel3.Height = 109
                End If
            Case 3
                upOptions.Height = 208
                UserPanel3.Height = 75

                TableLayoutPanel4.RowStyles(0).Height = 0
                TableLayoutPanel4.RowStyles(1).Height = 0
            Case Else
                upOptions.Height = 135
        End Select
        ResizeForm()
    End Sub
    ''' <summary>
    ''' After the controls are laid out again, the variable panel is stretched to the form's bottom
    ''' edge, keeping an 83-pixel margin.
    ''' </summary>
    Private Sub ResizeForm()
        swupOptionsVar.AllControlLocalize()

        swupOptionsVar.Height = Me.Height - swupOptionsVar.Location.Y - 83
    End Sub
    ''' <summary>
    ''' Also called by the Delete key and the context menu with Nothing arguments, which it does not
    ''' use.
    ''' </summary>
    Private Sub swftsbDeleteVar_Click(sender As Object, e As EventArgs) Handles swftsbDeleteVar.Click
        For Each osel As ListViewItem In ListViewVar.SelectedItems
            osel.Remove()
        Next
    End Sub
    Private Sub ListViewVar_DoubleClick(sender As Object, e As EventArgs) Handles ListViewVar.DoubleClick
        ModifyVar()
    End Sub

    Private Sub ListViewVar_HandleDestroyed(sender As Object, e As EventArgs) Handles ListViewVar.HandleDestroyed

    End Sub

    ''' <summary>
    ''' Ctrl+A selects every row, Delete removes the selection, and Ctrl+C and Ctrl+V copy and paste
    ''' rows through the clipboard.
    ''' </summary>
    Private Sub ListViewVar_KeyDown(sender As Object, e As KeyEventArgs) Handles ListViewVar.KeyDown
        Select Case e.KeyCode
            Case Keys.A
                If e.Control Then
                    For Each oLst As ListViewItem In ListViewVar.Items
                        oLst.Selected = True
                    Next
                End If
            Case Keys.Delete
                swftsbDeleteVar_Click(Nothing, Nothing)
            Case Keys.C
                If e.Control Then CopyVar()
            Case Keys.V
                If e.Control Then PasteVar()
        End Select
    End Sub

    Private Sub tsmiModify_Click(sender As Object, e As EventArgs) Handles tsmiModify.Click
        ModifyVar()
    End Sub

    Private Sub tsmiRemove_Click(sender As Object, e As EventArgs) Handles tsmiRemove.Click
        swftsbDeleteVar_Click(Nothing, Nothing)
    End Sub

    Private Sub CopierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopierToolStripMenuItem.Click
        CopyVar()
    End Sub

    Private Sub CollerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CollerToolStripMenuItem.Click
        PasteVar()
    End Sub

    Private Sub ListViewVar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewVar.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Only sets the result; the caller reads the edited rule through SaveData.
    ''' </summary>
    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles swfbOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resizes first because the panel height depends on the suffix index when the replace type is
    ''' 2; index 1 uses a different label text.
    ''' </summary>
    Private Sub swfcbSuffixeType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbSuffixeType.SelectedIndexChanged
        ResizeOldFile()
        If swfcbSuffixeType.SelectedIndex = 1 Then
            swflIDPDF.Text = _myCADstandard.mcmyCAD.Traduction2("swfAddRules.swflIDPDF1.Text")
        Else
            swflIDPDF.Text = _myCADstandard.mcmyCAD.Traduction2("swfAddRules.swflIDPDF.Text")
        End If
    End Sub

    ''' <summary>
    ''' Keeps only the last character, so typing "_" after "-" leaves "_". Selecting all makes the
    ''' next keystroke replace it.
    ''' </summary>
    Private Sub swftxtReplaceSpecialChar_TextChanged(sender As Object, e As EventArgs) Handles swftxtReplaceSpecialChar.TextChanged
        If Len(swftxtReplaceSpecialChar.Text) > 0 Then
            swftxtReplaceSpecialChar.Text = swftxtReplaceSpecialChar.Text.Substring(Len(swftxtReplaceSpecialChar.Text) - 1, 1)
        End If
        swftxtReplaceSpecialChar.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens a multi-select format list preselected from the export box, then writes the chosen
    ''' formats back as one ";"-joined entry.
    ''' </summary>
    Private Sub swfbAddField_Click(sender As Object, e As EventArgs) Handles swfbAddField.Click
        Dim oFormlstFormat As New swfSelectFormat
        oFormlstFormat.Text = _myCADstandard.mcmyCAD.Traduction2("swfSelectFormat.Text")
        oFormlstFormat.swfbCancel.Text = _myCADstandard.mcmyCAD.Traduction2("swffTampon.swfbCancel.Text")
        oFormlstFormat.swfbOk.Text = _myCADstandard.mcmyCAD.Traduction2("swffTampon.swfbOk.Text")
        oFormlstFormat.swflInfo.Text = _myCADstandard.mcmyCAD.Traduction2("swfSelectFormat.swflInfo.Text")

        oFormlstFormat.ListBox1.Items.Add("SOLIDWORKS")
        oFormlstFormat.ListBox1.Items.Add("Parasolid")
        oFormlstFormat.ListBox1.Items.Add("Parasolid-binary")
        oFormlstFormat.ListBox1.Items.Add("IGES")
        oFormlstFormat.ListBox1.Items.Add("STEP-AP203")
        oFormlstFormat.ListBox1.Items.Add("STEP-AP214")
        oFormlstFormat.ListBox1.Items.Add("ACIS")
        oFormlstFormat.ListBox1.Items.Add("VDAFS")
        oFormlstFormat.ListBox1.Items.Add("VRML")
        oFormlstFormat.ListBox1.Items.Add("STL")
        oFormlstFormat.ListBox1.Items.Add("eDrawings")
        oFormlstFormat.ListBox1.Items.Add("Catia-Graphics")
        oFormlstFormat.ListBox1.Items.Add("ProE")
        oFormlstFormat.ListBox1.Items.Add("3DXML")
        oFormlstFormat.ListBox1.Items.Add("Microsoft")
        oFormlstFormat.ListBox1.Items.Add("U3D")
        oFormlstFormat.ListBox1.Items.Add("JPEG")
        oFormlstFormat.ListBox1.Items.Add("PNG")
        oFormlstFormat.ListBox1.Items.Add("HCG")
        oFormlstFormat.ListBox1.Items.Add("HOOPS")
        oFormlstFormat.ListBox1.Items.Add("PDF")
        oFormlstFormat.ListBox1.Items.Add("TIF")
        oFormlstFormat.ListBox1.Items.Add("DXF")
        oFormlstFormat.ListBox1.Items.Add("DWG")
        oFormlstFormat.ListBox1.Items.Add("Illustrator")
        oFormlstFormat.ListBox1.Items.Add("Photoshop")
        oFormlstFormat.ListBox1.Items.Add("SOLIDWORKS COMPOSER")
        oFormlstFormat.ListBox1.Items.Add("ZIP")
        oFormlstFormat.ListBox1.Items.Add("HTM")
        oFormlstFormat.ListBox1.Items.Add("HTML")
        oFormlstFormat.ListBox1.Items.Add("EXE")
        oFormlstFormat.ListBox1.Items.Add("IFC4")
        oFormlstFormat.ListBox1.Items.Add("IFC2x3")

        For i = 0 To oFormlstFormat.ListBox1.Items.Count - 1
            ' Matching is by whole format name within the ";"-separated text. When the text is
            ' the translated "all" entry, every format is preselected.
            If Array.IndexOf(swfcbTypeExport.Text.Split(";"c), CType(oFormlstFormat.ListBox1.Items(i), String)) >= 0 Or swfcbTypeExport.Text = _myCADstandard.mcmyCAD.Traduction2("swfAddRules.swfcbTypeSource.Text") Then
                oFormlstFormat.ListBox1.SetSelected(i, True)
            End If
        Next

        ' Selected names are joined in list order, for example PDF and DWG give "PDF;DWG". If
        ' every entry is selected, the "all" text is used instead so SaveData stores "*". If none
        ' is selected, an empty entry is added and shown.
        If oFormlstFormat.ShowDialog() = DialogResult.OK Then
            Dim strFormat As String = ""
            Dim bSelectedOrigin As Boolean = True
            For i = 0 To oFormlstFormat.ListBox1.Items.Count - 1
                If oFormlstFormat.ListBox1.GetSelected(i) Then
                    If strFormat = "" Then
                        strFormat &= oFormlstFormat.ListBox1.Items(i)
                    Else
                        strFormat &= ";" & oFormlstFormat.ListBox1.Items(i)
                    End If
                Else
                    bSelectedOrigin = False
                End If
            Next
            If bSelectedOrigin Then
                swfcbTypeExport.Text = _myCADstandard.mcmyCAD.Traduction2("swfAddRules.swfcbTypeSource.Text")
            Else
                swfcbTypeExport.Items.Add(strFormat)
                swfcbTypeExport.Text = strFormat
            End If

        End If

    End Sub

    ''' <summary>
    ''' Puts an array of the selected rows on the clipboard. Any exception is caught and ignored, so
    ''' the command then has no effect.
    ''' </summary>
    Private Sub CopyVar()
        Try
            Dim varItem(ListViewVar.SelectedItems.Count - 1) As ListViewItem

            Dim format As DataFormats.Format = DataFormats.GetFormat(GetType(System.Windows.Forms.ListViewItem()).FullName)

            For i = 0 To ListViewVar.SelectedItems.Count - 1
                varItem(i) = ListViewVar.SelectedItems(i)
            Next

            Dim dataObject1 As New DataObject(format.Name, varItem)

            Clipboard.SetDataObject(varItem)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds rows from a ListViewItem array on the clipboard. A row is skipped when a row with the
    ''' same text, ignoring case, already exists, so "Revision" is not pasted over "REVISION". Rows
    ''' added earlier in the same paste count as existing. Exceptions are ignored.
    ''' </summary>
    Private Sub PasteVar()

        Try
            ' Retrieve data from clipboard.
            Dim dataObject1 As IDataObject = Clipboard.GetDataObject()
            Dim varItem() As ListViewItem = Nothing
            If dataObject1.GetDataPresent(GetType(System.Windows.Forms.ListViewItem()).FullName) Then

                Dim format As DataFormats.Format = DataFormats.GetFormat(GetType(ListViewItem()).FullName)
                varItem = CType(dataObject1.GetData(format.Name), ListViewItem())
            End If
            If varItem IsNot Nothing Then

                For Each oVarItem As ListViewItem In varItem
                    Dim bexist As Boolean = False
                    ' A ListViewItem can belong to only one ListView, so a clone with no owner is
                    ' added instead of the clipboard instance.
                    Dim oVarCopy = CType(oVarItem.Clone, ListViewItem)

                    For Each oVarMap As ListViewItem In ListViewVar.Items
                        If oVarMap.Text.ToLower = (oVarCopy.Text.ToLower) Then bexist = True
                    Next
                    If Not bexist Then
                        ListViewVar.Items.Add(oVarCopy)
                        ListViewVar.Refresh()

                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Edits only the first selected row, using the same shared dialog as add.
    ''' </summary>
    Private Sub ModifyVar()
        If ListViewVar.SelectedItems.Count = 0 Then Exit Sub
        Dim oLsv As ListViewItem = ListViewVar.SelectedItems(0)
        oFormVar.cbSource.Text = oLsv.Text
        oFormVar.ucfVarInfo.TextValueWithIDCounter = oLsv.SubItems(1).Text
        oFormVar.swfcbCustomVal.Checked = False

        ' The custom-value box is ticked when the source with all "|" removed differs from the
        ' destination; destination Title with source "|Title|" is not custom. A plain literal such
        ' as "|String#ABC|" splits into "", "String#ABC" and "", and Substring(7) shows ABC.
        If Not oLsv.Text = oLsv.SubItems(1).Text.Replace("|", "") Then
            oFormVar.swfcbCustomVal.Checked = True
            Dim oS() = oLsv.SubItems(1).Text.Split("|"c)
            If oS.Count = 3 AndAlso oS(0) = "" AndAlso oS(1).ToLower.StartsWith("String#".ToLower) AndAlso oS(2) = "" Then
                oFormVar.ucfVarInfo.TextValueWithIDCounter = oS(1).Substring(7)
            End If
        End If
        ' Applies the same empty-source rule and literal wrapping as adding a row, but changes the
        ' existing row in place.
        If oFormVar.ShowDialog() = DialogResult.OK Then
            If oFormVar.cbSource.Text = "" Then Exit Sub
            oLsv.Text = oFormVar.cbSource.Text
            If oFormVar.ucfVarInfo.TextValueWithIDCounter.Contains("|") Then
                oLsv.SubItems(1).Text = oFormVar.ucfVarInfo.TextValueWithIDCounter
            Else
                oLsv.SubItems(1).Text = "|String#" & oFormVar.ucfVarInfo.TextValueWithIDCounter & "|"
            End If

        End If
    End Sub

    ''' <summary>
    ''' The 3D option only means something when the past-to-reference option is checked, so its
    ''' enabled state follows that box.
    ''' </summary>
    Private Sub swfcbAddPastToReference_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbAddPastToReference.CheckedChanged
        swfcbUsed3DPastToReference.Enabled = swfcbAddPastToReference.Checked
    End Sub

    ''' <summary>
    ''' Starts browsing at the vault's local root. The chosen path has the vault root replaced by
    ''' the token "|I#vaultrootpath|" and a trailing "\" appended; with root C:\Vault, the choice
    ''' C:\Vault\Pub becomes "|I#vaultrootpath|\Pub\". String.Replace is case-sensitive.
    ''' </summary>
    Private Sub SwfbGenerateLocation_Click(sender As Object, e As EventArgs) Handles SwfbGenerateLocation.Click
        Dim fd = _myCADstandard.mcControl.OpenFolderDialog()

        fd.InitialDirectory = _eVault.RootFolder.LocalPath
        fd.Title = _myCADstandard.mcmyCAD.Traduction2("DocBundle.msg111")
        If fd.ShowDialog(Me.Handle) = DialogResult.OK Then
            If Not String.IsNullOrEmpty(fd.SelectedPath) Then
                ucfFolder.TextValue = fd.SelectedPath.Replace(_eVault.RootFolderPath, "|I#vaultrootpath|") & "\"
            End If
        End If
    End Sub
End Class
