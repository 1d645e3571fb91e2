' Dialog for choosing the drawing export formats of a publication task, kept in the task
' configuration as a "|"-separated list of list-view item names. loadData must run first: it keeps
' the configuration manager, rebuilds the fixed list of formats, checks those named in the stored
' list, then applies the texts from Traduction2 to the form. Reading getOptionsFormat writes the
' current check states back into that same configuration object and returns it. The OK and Cancel
' buttons only set DialogResult and close, so nothing is saved until the property is read.
Imports DocPublication_2014.DocPublication

Public Class swfAddFormateDraw
    Dim myPDMStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Supplied by loadData; it stays Nothing until then, so getOptionsFormat and StoreData need
    ''' loadData to have run first.
    ''' </summary>
    Dim rtcmTaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
    Dim myCADStandard As myPDMStandard2013.Standard
    Sub New(_myPDMStandard As myPDMStandard2013.Standard)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        myPDMStandard = _myPDMStandard
    End Sub
    ''' <summary>
    ''' The getter has a side effect: each read overwrites StListExporteDrawings with what is
    ''' checked right now.
    ''' </summary>
    Public ReadOnly Property getOptionsFormat() As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
        Get
            StoreData()
            Return rtcmTaskConfigMng
        End Get
    End Property
    Private Sub swfAddFormat_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Joins the Name of each checked item with "|" in list order. For example, with eDrawings and
    ''' ZIP checked the result is "eDrawings (*.eprt;*.easm;*.edrw)|ZIP (*.zip)", and with nothing
    ''' checked it is "".
    ''' </summary>
    Sub StoreData()
        Dim stList As String = ""
        For Each itLV As ListViewItem In swflvExportFormats.Items


            If itLV.Checked Then
                If stList = "" Then
                    stList = itLV.Name
                Else
                    stList = stList & "|" & itLV.Name
                End If

            End If

        Next
        rtcmTaskConfigMng.Configuration.StListExporteDrawings = stList


    End Sub
    Public Sub loadData(_rtcmTaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData))
        rtcmTaskConfigMng = _rtcmTaskConfigMng
        ListFormatExport()

        ' The stored string is split on "|" to undo the join done in StoreData.
        CheckFormatExport(rtcmTaskConfigMng.Configuration.StListExporteDrawings.Split("|"c))
        myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
        Me.Text = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg088")
        Label1.Text = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg072-1")
    End Sub
    Private Sub CheckFormatExport(stExport() As String)
        ' This runs per entry. An empty stored string splits into one "" entry, which is skipped,
        ' so nothing is checked.
        If stExport Is Nothing Then Exit Sub

        For Each stLine In stExport
            ' Only the part before "¤" is used as the item key. Names written by StoreData contain
            ' no "¤", so First returns the whole entry.
            Dim st1 As String = stLine.Split("¤"c).First
            Dim st2 As String = stLine.Split("¤"c).Last

            If st1 <> "" Then
                Try
                    ' Items are found by Name, not by displayed text. A stored name with no
                    ' matching item ends up here, and the Catch ignores it.
                    swflvExportFormats.Items.Item(st1).Checked = True
                Catch ex As Exception

                End Try
            End If
        Next

    End Sub
    Private Sub ListFormatExport()
        ' Clearing first keeps a repeated loadData from adding the entries twice.
        swflvExportFormats.Items.Clear()

        Dim lviText As ListViewItem = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg071") & " (*.eprt;*.easm;*.edrw)")
        ' Each Name is the key stored in the configuration. Renaming one means saved
        ' configurations no longer check that format.
        lviText.Name = "eDrawings (*.eprt;*.easm;*.edrw)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg071")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg072") & " (*.zip)")
        lviText.Name = "ZIP (*.zip)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg072")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg075") & " (*.exe)")
        lviText.Name = "EXE (*.exe)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg073") & " (*.html)")
        lviText.Name = "HTML (*.html)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg074") & " (*.htm)")
        lviText.Name = "HTM (*.htm)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg076") & " (*.bmp)")
        lviText.Name = "BMP (*.bmp)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg077") & " (*.tif)")
        lviText.Name = "TIFF (*.tif)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg078") & " (*.jpg)")
        lviText.Name = "JPG (*.jpg)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg079") & " (*.png)")
        lviText.Name = "PNG (*.png)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019")
        lviText.ImageIndex = 1


        lviText = swflvExportFormats.Items.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg080") & " (*.gif)")
        lviText.Name = "GIF (*.gif)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019")
        lviText.ImageIndex = 1

        lviText = swflvExportFormats.Items.Add("PDF (*.pdf)")
        ' The key uses upper-case "*.PDF", which differs from the displayed "PDF (*.pdf)". Saved
        ' lists must match this key, not the shown text.
        lviText.Name = "PDF (*.PDF)"
        lviText.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg031") & " Adobe (Portable Document Format)"
        lviText.ImageIndex = 1

    End Sub

    ''' <summary>
    ''' StoreData is not called here. The caller must read getOptionsFormat after OK to get the new
    ''' selection.
    ''' </summary>
    Private Sub swfbOk_Click(sender As System.Object, e As System.EventArgs) Handles swfbOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK


        Me.Close()
    End Sub

    Private Sub swfbCancel_Click(sender As System.Object, e As System.EventArgs) Handles swfbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub swfAddFormat_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub swflvExportFormats_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvExportFormats.SelectedIndexChanged

    End Sub
End Class
