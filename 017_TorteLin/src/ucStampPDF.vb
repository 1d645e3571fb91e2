' A WinForms user control that edits the PDF stamp settings: output name and path, text or
' picture, position, rotation, transparency, font and colours. LoadData parses a configuration
' string into rtcmTaskConfigMng, prepares the four variable-aware input controls and copies the
' stored values into the controls. StoreData copies the controls back and serializes the result to
' a string. The vault property must be set before LoadData, and LoadData must run before StoreData
' or any click handler, because they all use rtcmTaskConfigMng and myPDMStandard. The font and
' colour dialogs write straight into the configuration object, so their choices reach the string
' only when StoreData runs.
Imports myPDMStandard2013
Imports TorteLin.StampPDF

Public Class ucStampPDF
    ''' <summary>
    ''' Set by LoadData and used for translating the control and the prompt texts, and for the
    ''' language passed to the input controls.
    ''' </summary>
    Private myPDMStandard As myPDMStandard2013.Standard
    Public Property vault As EPDM.Interop.epdm.IEdmVault10
    ''' <summary>
    ''' Holds the only copy of the settings for all methods. LoadData replaces it with a new
    ''' instance, so any unsaved edits are discarded.
    ''' </summary>
    Private rtcmTaskConfigMng As StampPDFConfigurationManagement(Of StampPDFConfigData)
    ''' <summary>
    ''' Written only by StoreData, as the checkbox state at that moment. LoadData does not read it.
    ''' </summary>
    Public Property FindPDF As Boolean

    ''' <summary>
    ''' Always returns Nothing; its real output is the state of the controls and of
    ''' rtcmTaskConfigMng.
    ''' </summary>
    Public Function LoadData(ByVal setting As String, ByVal _myPDMStandard As myPDMStandard2013.Standard) As Object
        myPDMStandard = _myPDMStandard
        rtcmTaskConfigMng = New StampPDFConfigurationManagement(Of StampPDFConfigData)
        rtcmTaskConfigMng.LoadConfigurationFromConfigString(setting)

        'traduction
        myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

        'Controle
        UcConcatFileName2.mcShowFirstSonVar = True
        UcConcatFileName2.mcShowFixValue = True
        UcConcatFileName2.mcShowListCounter = False
        UcConcatFileName2.mcShowPDMVar = True
        UcConcatFileName2.mcShowPDMVarFolder = True
        UcConcatFileName2.mcShowSysVar = True

        textWaterMarkTxtBox.mcShowFirstSonVar = True
        textWaterMarkTxtBox.mcShowFixValue = True
        textWaterMarkTxtBox.mcShowListCounter = False
        textWaterMarkTxtBox.mcShowPDMVar = True
        textWaterMarkTxtBox.mcShowPDMVarFolder = True
        textWaterMarkTxtBox.mcShowSysVar = True

        UcConcatFileName3.mcShowFirstSonVar = True
        UcConcatFileName3.mcShowFixValue = True
        UcConcatFileName3.mcShowListCounter = False
        UcConcatFileName3.mcShowPDMVar = True
        UcConcatFileName3.mcShowPDMVarFolder = True
        UcConcatFileName3.mcShowSysVar = True

        UcimageWaterMarkPath.mcShowFirstSonVar = True
        UcimageWaterMarkPath.mcShowFixValue = True
        UcimageWaterMarkPath.mcShowListCounter = False
        UcimageWaterMarkPath.mcShowPDMVar = True
        UcimageWaterMarkPath.mcShowPDMVarFolder = True
        UcimageWaterMarkPath.mcShowSysVar = True

        ' Each control is loaded only after its display flags are set. All four controls get the
        ' same flags: every variable source except the list counter.
        UcConcatFileName2.loadData(vault, myPDMStandard.iLanguage)
        UcConcatFileName3.loadData(vault, myPDMStandard.iLanguage)
        textWaterMarkTxtBox.loadData(vault, myPDMStandard.iLanguage)
        UcimageWaterMarkPath.loadData(vault, myPDMStandard.iLanguage)

        ' The same value is assigned again further down.
        swfcbFindPDF.Checked = rtcmTaskConfigMng.Configuration.FindPDF

        ' A stored vault file ID takes precedence: the path is rebuilt from the vault as the
        ' file's local path in the stored folder. If that lookup throws, both IDs are reset to 0
        ' and the path is cleared, which drops the picture reference. Without an ID, the stored
        ' name is shown as typed.
        If rtcmTaskConfigMng.Configuration.PictureFileID > 0 Then
            Dim FileToFind As EPDM.Interop.epdm.IEdmFile5
            Try
                FileToFind = vault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, rtcmTaskConfigMng.Configuration.PictureFileID)
                UcimageWaterMarkPath.TextValue = FileToFind.GetLocalPath(rtcmTaskConfigMng.Configuration.PictureFolderID)
                ' The display and PictureCalculateName are kept equal, so StoreData's comparison
                ' keeps the IDs unless the user edits the path.
                rtcmTaskConfigMng.Configuration.PictureCalculateName = FileToFind.GetLocalPath(rtcmTaskConfigMng.Configuration.PictureFolderID)
            Catch ex As Exception
                FileToFind = Nothing
                rtcmTaskConfigMng.Configuration.PictureFileID = 0
                rtcmTaskConfigMng.Configuration.PictureFolderID = 0
                UcimageWaterMarkPath.TextValue = ""
            End Try
        Else
            rtcmTaskConfigMng.Configuration.PictureFileID = 0
            rtcmTaskConfigMng.Configuration.PictureFolderID = 0
            UcimageWaterMarkPath.TextValue = rtcmTaskConfigMng.Configuration.PictureCalculateName
        End If

        imageWaterMarkRadioBtn.Checked = rtcmTaskConfigMng.Configuration.UsedPicture
        ' The text option is always the complement of the image option.
        textWaterMarkRadioBtn.Checked = Not (imageWaterMarkRadioBtn.Checked)
        UcConcatFileName2.TextValue = rtcmTaskConfigMng.Configuration.NamePDF
        UcConcatFileName3.TextValue = rtcmTaskConfigMng.Configuration.PathPDF

        textWaterMarkTxtBox.TextValue = rtcmTaskConfigMng.Configuration.Text

        swfcbFindPDF.Checked = rtcmTaskConfigMng.Configuration.FindPDF
        swfnudInsertImageY.Value = rtcmTaskConfigMng.Configuration.InsertImageTop
        swfnudInsertImageX.Value = rtcmTaskConfigMng.Configuration.InsertImageLeft
        swfnudInsertImageRotate.Value = rtcmTaskConfigMng.Configuration.InsertImageRotate

        nupTransparency.Value = rtcmTaskConfigMng.Configuration.Transparency

        ' Saved colours are used only when a font was also saved; otherwise the defaults are red
        ' and beige.
        If rtcmTaskConfigMng.Configuration.FontText IsNot Nothing Then
            swfbColor.BackColor = rtcmTaskConfigMng.Configuration.FontColor
            swfbColorBrush.BackColor = rtcmTaskConfigMng.Configuration.FontColorBrush
        Else
            swfbColor.BackColor = Color.Red
            swfbColorBrush.BackColor = Color.Beige
        End If

        ' Maps the stored position to one of five radio buttons. Any other value falls to Case
        ' Else, which overrides the values loaded above: X and Y become 100, rotation -45,
        ' transparency 25, and Center is selected.
        Select Case rtcmTaskConfigMng.Configuration.InsertImagePosition
            Case enmPosition.Center
                lbCenter.Checked = True
                lbLeft.Checked = False
                lbRight.Checked = False
                lbUpRight.Checked = False
                lbUpLeft.Checked = False

            Case enmPosition.OrigineSheet
                lbLeft.Checked = True
                lbCenter.Checked = False
                lbRight.Checked = False
                lbUpRight.Checked = False
                lbUpLeft.Checked = False

            Case enmPosition.RightDown
                lbRight.Checked = True
                lbCenter.Checked = False
                lbLeft.Checked = False
                lbUpRight.Checked = False
                lbUpLeft.Checked = False

            Case enmPosition.RightUp
                lbRight.Checked = False
                lbUpRight.Checked = True
                lbCenter.Checked = False
                lbLeft.Checked = False
                lbUpLeft.Checked = False

            Case enmPosition.LeftUP
                lbRight.Checked = False
                lbUpRight.Checked = False
                lbUpLeft.Checked = True
                lbCenter.Checked = False
                lbLeft.Checked = False
            Case Else
                swfnudInsertImageY.Value = 100
                swfnudInsertImageX.Value = 100
                swfnudInsertImageRotate.Value = -45
                lbLeft.Checked = False
                lbCenter.Checked = True
                lbRight.Checked = False
                nupTransparency.Value = 25
        End Select
        ' Set directly because CheckedChanged does not fire when Checked is assigned its current
        ' value, so lbCenter_CheckedChanged may not have run.
        swfnudInsertImageRotate.Enabled = lbCenter.Checked
        ' Called directly for the same reason, so the name and path controls match the checkbox
        ' even if it did not change.
        swfcbFindPDF_CheckedChanged(Nothing, Nothing)
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the serialized settings, after writing every control into rtcmTaskConfigMng.
    ''' </summary>
    Public Function StoreData() As String
        Dim setting As String = ""

        FindPDF = swfcbFindPDF.Checked

        rtcmTaskConfigMng.Configuration.FindPDF = swfcbFindPDF.Checked
        rtcmTaskConfigMng.Configuration.UsedPicture = imageWaterMarkRadioBtn.Checked

        rtcmTaskConfigMng.Configuration.NamePDF = UcConcatFileName2.TextValue
        rtcmTaskConfigMng.Configuration.PathPDF = UcConcatFileName3.TextValue
        rtcmTaskConfigMng.Configuration.Text = textWaterMarkTxtBox.TextValue
        rtcmTaskConfigMng.Configuration.InsertImageTop = swfnudInsertImageY.Value
        rtcmTaskConfigMng.Configuration.InsertImageLeft = swfnudInsertImageX.Value
        rtcmTaskConfigMng.Configuration.InsertImageRotate = swfnudInsertImageRotate.Value
        rtcmTaskConfigMng.Configuration.Transparency = nupTransparency.Value
        ' Select Case True takes the first checked button. If none is checked, InsertImagePosition
        ' keeps its previous value.
        Select Case True
            Case lbCenter.Checked
                rtcmTaskConfigMng.Configuration.InsertImagePosition = enmPosition.Center
            Case lbLeft.Checked
                rtcmTaskConfigMng.Configuration.InsertImagePosition = enmPosition.OrigineSheet
            Case lbRight.Checked
                rtcmTaskConfigMng.Configuration.InsertImagePosition = enmPosition.RightDown
            Case lbUpRight.Checked
                rtcmTaskConfigMng.Configuration.InsertImagePosition = enmPosition.RightUp
            Case lbUpLeft.Checked
                rtcmTaskConfigMng.Configuration.InsertImagePosition = enmPosition.LeftUP
        End Select

        ' An edited path invalidates the vault reference. Example: a.png was loaded from file ID
        ' 12 and the user types b.png. Both IDs become 0 and the name becomes b.png, so the next
        ' LoadData takes the no-ID branch and shows b.png as typed.
        If rtcmTaskConfigMng.Configuration.PictureCalculateName <> UcimageWaterMarkPath.TextValue Then
            rtcmTaskConfigMng.Configuration.PictureFileID = 0
            rtcmTaskConfigMng.Configuration.PictureFolderID = 0
            rtcmTaskConfigMng.Configuration.PictureCalculateName = UcimageWaterMarkPath.TextValue
        End If

        ' The returned value is whatever setting holds after this call.
        rtcmTaskConfigMng.SaveConfigurationToConfigString(setting)

        Return setting
    End Function

    ''' <summary>
    ''' Opens the vault file browser in the directory of the current path. Each chosen file that the
    ''' vault resolves overwrites both IDs and the path, so with several selections the last
    ''' resolved file wins. Files the vault does not return are skipped, and any exception is shown
    ''' in an error box.
    ''' </summary>
    Private Sub imageWaterMarkBtn_Click(sender As Object, e As EventArgs) Handles imageWaterMarkBtn.Click

        Try
            Dim mbsTitle As String = myPDMStandard.mcmyCAD.Traduction2("upStamp.msg001", "", "", "", "", "", "")
            Dim mbsDir As String = ""

            If Not String.IsNullOrEmpty(UcimageWaterMarkPath.TextValue) Then
                Try
                    ' GetDirectoryName can throw on a malformed path; the browser then opens with
                    ' no start directory.
                    mbsDir = System.IO.Path.GetDirectoryName(UcimageWaterMarkPath.TextValue)
                Catch ex As Exception
                    mbsDir = ""
                End Try
            End If
            ' The control's window handle is passed as the dialog's owner. A Nothing result skips
            ' the loop.
            Dim mbsFiles As EPDM.Interop.epdm.EdmStrLst5 = vault.BrowseForFile(Me.Handle.ToInt32, 12, mbsTitle, "", "", mbsDir, "")
            If Not mbsFiles Is Nothing Then
                Dim mbiPos As EPDM.Interop.epdm.IEdmPos5 = mbsFiles.GetHeadPosition()
                ' Walks the returned string list from its head position until the position is
                ' null.
                While Not mbiPos.IsNull = True
                    Dim mbsFileName As String = mbsFiles.GetNext(mbiPos)
                    Dim mbFolder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
                    Dim mbVaultFile As EPDM.Interop.epdm.IEdmFile5 = vault.GetFileFromPath(mbsFileName, mbFolder)
                    If Not mbVaultFile Is Nothing Then
                        rtcmTaskConfigMng.Configuration.PictureFolderID = mbFolder.ID
                        rtcmTaskConfigMng.Configuration.PictureFileID = mbVaultFile.ID
                        rtcmTaskConfigMng.Configuration.PictureCalculateName = mbsFileName
                        UcimageWaterMarkPath.TextValue = mbsFileName
                    End If
                End While
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(Me, ex.Message, "", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by both radio buttons. Image mode enables the browse button and the path control.
    ''' Text mode enables the text box, the layout panel and the font button.
    ''' </summary>
    Private Sub imageWaterMarkRadioBtn_CheckedChanged(sender As Object, e As EventArgs) Handles imageWaterMarkRadioBtn.CheckedChanged, textWaterMarkRadioBtn.CheckedChanged
        Select Case True
            Case imageWaterMarkRadioBtn.Checked
                textWaterMarkTxtBox.Enabled = False
                imageWaterMarkBtn.Enabled = True
                UcimageWaterMarkPath.Enabled = True
            Case textWaterMarkRadioBtn.Checked
                textWaterMarkTxtBox.Enabled = True
                imageWaterMarkBtn.Enabled = False
                UcimageWaterMarkPath.Enabled = False
        End Select
        TableLayoutPanel2.Enabled = textWaterMarkRadioBtn.Checked
        SettingText.Enabled = textWaterMarkRadioBtn.Checked
    End Sub

    ''' <summary>
    ''' The name and path controls are editable only while the checkbox is checked.
    ''' </summary>
    Private Sub swfcbFindPDF_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbFindPDF.CheckedChanged
        UcConcatFileName2.Enabled = swfcbFindPDF.Checked
        UcConcatFileName3.Enabled = swfcbFindPDF.Checked
    End Sub

    ''' <summary>
    ''' The dialog starts from the saved font, or from Arial 60 bold when none is saved. Its colour
    ''' picker is hidden because the colours come from the two colour buttons.
    ''' </summary>
    Private Sub SettingText_Click(sender As Object, e As EventArgs) Handles SettingText.Click
        FontDialog.ShowColor = False
        FontDialog.ShowEffects = True
        If rtcmTaskConfigMng.Configuration.FontText Is Nothing Then
            FontDialog.Font = New Drawing.Font("Arial", 60, FontStyle.Bold)
        Else
            FontDialog.Font = rtcmTaskConfigMng.Configuration.FontText
        End If
        If FontDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Stored directly in the configuration; it is saved only when StoreData runs.
            rtcmTaskConfigMng.Configuration.FontText = FontDialog.Font
            FontDialog.Color = FontDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' Center disables the X and Y offsets and enables rotation; any other position does the
    ''' reverse.
    ''' </summary>
    Private Sub lbCenter_CheckedChanged(sender As Object, e As EventArgs) Handles lbCenter.CheckedChanged
        swfnudInsertImageX.Enabled = Not lbCenter.Checked
        swfnudInsertImageY.Enabled = Not lbCenter.Checked
        swfnudInsertImageRotate.Enabled = lbCenter.Checked
    End Sub

    ''' <summary>
    ''' The dialog is seeded from the stored font colour. On OK, the button swatch and the
    ''' configuration are updated together.
    ''' </summary>
    Private Sub swfbColor_Click(sender As Object, e As EventArgs) Handles swfbColor.Click
        ColorDialog1.Color = rtcmTaskConfigMng.Configuration.FontColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            swfbColor.BackColor = ColorDialog1.Color
            rtcmTaskConfigMng.Configuration.FontColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the font colour, applied to the brush colour.
    ''' </summary>
    Private Sub swfbColorBrush_Click(sender As Object, e As EventArgs) Handles swfbColorBrush.Click
        ColorDialog1.Color = rtcmTaskConfigMng.Configuration.FontColorBrush
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            swfbColorBrush.BackColor = ColorDialog1.Color
            rtcmTaskConfigMng.Configuration.FontColorBrush = ColorDialog1.Color
        End If
    End Sub

End Class
