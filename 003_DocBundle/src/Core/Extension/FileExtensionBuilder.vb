' Builds Windows Forms file-dialog filter strings from named groups of FileExtension values. Each
' public method assembles a list of (description, extensions) pairs and hands it to
' BuildWindowsFormFilter. That method turns each pair into a FileExtensionGroup and joins their
' WindowsFormFilter segments with "|". An optional catch-all "*.*" entry, labelled by text from
' mcmyCAD.Traduction2, can be placed before or after the groups, and the result always ends with
' "||".
Imports DocBundle.Core.Extension
Imports _Shared.Standard

Namespace Core.Extension
    Public Class FileExtensionBuilder
        ''' <summary>
        ''' The order of pairs in formatGroups is the order of entries in the dialog. AllFiles adds
        ''' the catch-all entry, and AllFilesInfirst only chooses where it goes, so it has no effect
        ''' when AllFiles is False.
        ''' </summary>
        Private Shared Function BuildWindowsFormFilter(formatGroups As List(Of Tuple(Of String, FileExtension())), Optional ByVal AllFiles As Boolean = True, optional AllFilesInfirst as boolean = false) As String
            Dim filter As String = ""

            If AllFiles = True Then
                ' When the catch-all goes first, filter is no longer empty, so every group below
                ' gets a leading "|".
                If AllFilesInfirst = True Then
                    filter += _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg001", "", "", "", "", "", "") + " (*.*)|*.*"
                End If
            End If

            For Each formatGroup As Tuple(Of String, FileExtension()) In formatGroups
                Dim FileExtensionGroup As New FileExtensionGroup(formatGroup.Item1, formatGroup.Item2)
                ' The separator goes only between entries, so the first segment has no leading
                ' "|".
                If filter <> "" Then
                    filter += "|" + FileExtensionGroup.WindowsFormFilter
                Else
                    filter += FileExtensionGroup.WindowsFormFilter
                End If
            Next

            If AllFiles = True Then
                ' If formatGroups is empty and the catch-all goes last, filter is still empty at
                ' this point, so the result starts with "|".
                If AllFilesInfirst = False Then
                    filter += "|" + _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg001", "", "", "", "", "", "") + " (*.*)|*.*"
                End If
            End If

            ' This is appended whatever the flags are. For example, Filter2("Images", True) yields
            ' "Images|*.JPG;*.BMP;*.PNG|<label> (*.*)|*.*||", where <label> is the Traduction2
            ' text.
            filter += "||"

            Return filter
        End Function

        ''' <summary>
        ''' The four description arguments label the PDF, SLD/PRT/ASM/DRW, spreadsheet and
        ''' word-processing groups. The combined first group takes its label from a Traduction2 key,
        ''' and the last group uses the literal "DWG-DXF".
        ''' </summary>
        Public Shared Function Filter1(ByVal descriptionPdf As String, ByVal descriptionSldWrk As String, ByVal descriptionExcel As String, ByVal descriptionWord As String, ByVal blAllFiles As Boolean, ByVal blAllFilesInFist As Boolean) As String
            Dim formatGroups As New List(Of Tuple(Of String, FileExtension()))

            ' This first entry repeats the extensions of the SLD, spreadsheet, word-processing and
            ' DWG/DXF groups below. It also adds image, presentation, PUB and VSD-family formats,
            ' so one dialog entry matches all of them at once.
            formatGroups.Add(New Tuple(Of String, FileExtension())(_Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg001-1", "", "", "", "", "", ""), {FileExtension.PDF, FileExtension.PRT, FileExtension.ASM, FileExtension.DRW,
                                                                                                       FileExtension.SLDPRT, FileExtension.SLDASM, FileExtension.SLDDRW,
                                                                                                       FileExtension.XL, FileExtension.XLSX, FileExtension.XLSM, FileExtension.XLSB, FileExtension.XLAM, FileExtension.XLTX, FileExtension.XLTM, FileExtension.XLS, FileExtension.XLA, FileExtension.XLT, FileExtension.XLM, FileExtension.XLW, FileExtension.HTM, FileExtension.HTML, FileExtension.MHT, FileExtension.MHTML, FileExtension.XML, FileExtension.ODC, FileExtension.UXDC, FileExtension.ODS, FileExtension.CSV,
                                                                                                       FileExtension.DOCX, FileExtension.DOCM, FileExtension.DOTX, FileExtension.DOTM, FileExtension.DOC, FileExtension.DOT, FileExtension.RTF, FileExtension.TXT, FileExtension.WPS, FileExtension.WPD, FileExtension.LOG,
                                                                                                       FileExtension.PNG, FileExtension.GIF, FileExtension.TIF, FileExtension.JPEG, FileExtension.BMP, FileExtension.ICO, FileExtension.ICON,
                                                                                                       FileExtension.PPTX, FileExtension.PPS, FileExtension.PPSM, FileExtension.PPSX, FileExtension.PPT, FileExtension.PPTM,
                                                                                                       FileExtension.PUB,
                                                                                                       FileExtension.VSD, FileExtension.VSS, FileExtension.VST, FileExtension.VDX, FileExtension.VSDX, FileExtension.VSSX, FileExtension.VSTX,
                                                                                                       FileExtension.DWG, FileExtension.DXF}))
            ' The array has length one, so this group holds a single element, the enum's zero
            ' value.
            formatGroups.Add(New Tuple(Of String, FileExtension())(descriptionPdf, New FileExtension(0) {}))
            formatGroups.Add(New Tuple(Of String, FileExtension())(descriptionSldWrk, {FileExtension.PRT, FileExtension.ASM, FileExtension.DRW,
                                                                                       FileExtension.SLDPRT, FileExtension.SLDASM, FileExtension.SLDDRW}))
            formatGroups.Add(New Tuple(Of String, FileExtension())(descriptionExcel, {FileExtension.XL, FileExtension.XLSX, FileExtension.XLSM, FileExtension.XLSB, FileExtension.XLAM, FileExtension.XLTX, FileExtension.XLTM, FileExtension.XLS, FileExtension.XLA, FileExtension.XLT, FileExtension.XLM, FileExtension.XLW, FileExtension.HTM, FileExtension.HTML, FileExtension.MHT, FileExtension.MHTML, FileExtension.XML, FileExtension.ODC, FileExtension.UXDC, FileExtension.ODS, FileExtension.CSV}))
            formatGroups.Add(New Tuple(Of String, FileExtension())(descriptionWord, {FileExtension.DOCX, FileExtension.DOCM, FileExtension.DOTX, FileExtension.DOTM, FileExtension.DOC, FileExtension.DOT, FileExtension.RTF, FileExtension.TXT, FileExtension.WPS, FileExtension.WPD, FileExtension.LOG}))
            formatGroups.Add(New Tuple(Of String, FileExtension())("DWG-DXF", {FileExtension.DWG, FileExtension.DXF}))

            ' The caller's flags pass straight through, so the catch-all position is chosen per
            ' call.
            Return BuildWindowsFormFilter(formatGroups, blAllFiles, blAllFilesInFist)
        End Function

        ''' <summary>
        ''' No third argument is passed, so the catch-all, when requested, goes after the image
        ''' group.
        ''' </summary>
        Public Shared Function Filter2(ByVal descriptionImg As String, ByVal blAllFiles As Boolean) As String
            Dim formatGroups As New List(Of Tuple(Of String, FileExtension()))


            formatGroups.Add(New Tuple(Of String, FileExtension())(descriptionImg, {FileExtension.JPG, FileExtension.BMP, FileExtension.PNG}))

            Return BuildWindowsFormFilter(formatGroups, blAllFiles)
        End Function

        ''' <summary>
        ''' The method is declared without an As clause, so the filter string comes back typed as
        ''' Object.
        ''' </summary>
        Public Shared Function Filter3(ByVal descriptionAsm As String, ByVal blAllFiles As Boolean)
            Dim formatGroups As New List(Of Tuple(Of String, FileExtension()))


            formatGroups.Add(New Tuple(Of String, FileExtension())(descriptionAsm, {FileExtension.SLDASM, FileExtension.CVD}))

            Return BuildWindowsFormFilter(formatGroups, blAllFiles)
        End Function

        ''' <summary>
        ''' This has only five Word-style extensions, fewer than the word-processing group in
        ''' Filter1, and the catch-all goes last.
        ''' </summary>
        Public Shared Function FilterWord(ByVal descriptionWord As String, ByVal blAllFiles As Boolean)
            Dim formatGroups As New List(Of Tuple(Of String, FileExtension()))


            formatGroups.Add(New Tuple(Of String, FileExtension())(descriptionWord, {FileExtension.DOCX, FileExtension.DOCM, FileExtension.DOTX, FileExtension.DOTM, FileExtension.DOC}))

            Return BuildWindowsFormFilter(formatGroups, blAllFiles)
        End Function

    End Class
End Namespace
