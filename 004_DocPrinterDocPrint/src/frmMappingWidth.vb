''' <summary>
''' Lets the user edit a table mapping formats to line widths, plus a convert-width flag, both kept
''' in the task configuration passed to the constructor. On load, it builds a DataSet from an
''' embedded XSD schema. It then fills the DataSet either from the embedded default XML or from the
''' stream already stored in the configuration, and binds it to the grid with translated headers.
''' Saving serialises the DataSet into a new memory stream and stores it, with the checkbox state,
''' on the configuration, then closes with OK. Closing by any other way stores nothing, and opening
''' and closing are both logged.
''' </summary>
Public Class frmMappingWidth
    Dim FormatsDS As DataSet
    Dim myPDMStandard As myPDMStandard2013.Standard
    Dim _rtcmTaskConfigMng As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
    ReadOnly Property getOptionsFormat As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
        Get
            Return _rtcmTaskConfigMng
        End Get
    End Property

    ''' <summary>
    ''' Permet de lever l'erreur de saisie d'une cellule de la datagridview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub swfdgvWidth_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles swfdgvWidth.DataError
        ' Only failures while committing a cell value are reported; the exception text goes on the
        ' row's error glyph and the commit is cancelled.
        If e.Context = DataGridViewDataErrorContexts.Commit Then

            swfdgvWidth.Rows(e.RowIndex).ErrorText = e.Exception.ToString
            e.Cancel = True
        End If
    End Sub

    Private Sub frmMappingWidth_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myPDMStandard.myCAD_WriteInLog("Mapping line width close", False, Nothing)
    End Sub

    Private Sub frmMappingWidth_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim Col As DataGridViewColumn
        Try
            myPDMStandard.myCAD_WriteInLog("Mapping line width open", False, Nothing)
            'Définition du chemin de ressource du Fichier XML
            Dim SMobjPath As String = System.Windows.Forms.Application.StartupPath

            FormatsDS = New DataSet("Formats")

            Dim FileSchemaStreamXSD As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPrinter.XMLFormatWidth.xsd")
            Dim FileSchemaStreamXML As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPrinter.XMLFormatWidth.xml")

            ' The schema is loaded before any data so that ReadXml in Auto mode fills the
            ' predefined tables, and constraint violations in the data throw into the catch below.
            FormatsDS.ReadXmlSchema(FileSchemaStreamXSD)
            FileSchemaStreamXSD.Dispose()

            FormatsDS.EnforceConstraints = True

            ' Nothing means this task has no saved mapping yet, so the embedded defaults are
            ' shown.
            If _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatWidth Is Nothing Then
                FormatsDS.ReadXml(FileSchemaStreamXML, XmlReadMode.Auto)
                ' The defaults stay unsaved until the user saves: a resource stream cannot be
                ' serialised with the task settings, and the print reads the same defaults.
            Else
                If FileSchemaStreamXML IsNot Nothing Then FileSchemaStreamXML.Dispose()
                FileSchemaStreamXML = _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatWidth
                ' An earlier load of this form reads the stored stream to its end, so it is
                ' rewound before being read again.
                FileSchemaStreamXML.Position = 0

                FormatsDS.ReadXml(_rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatWidth, XmlReadMode.Auto)
            End If

            FormatsDS.Locale = Globalization.CultureInfo.CurrentUICulture
            'Liaison standard entre le DataGridView et le dataset
            swfdgvWidth.AutoGenerateColumns = True
            swfdgvWidth.DataSource = FormatsDS
            swfdgvWidth.DataMember = "Format"
            ' The grid ends up bound to the Convert table.
            swfdgvWidth.DataMember = "Convert"

            myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            swfcbConvertWidth.Checked = _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_ConvertWidth
            ' The translated message is a comma-separated list of headers given to the columns in
            ' order. For example, "A,B" labels column 0 "A" and column 1 "B". A list shorter than
            ' the column count throws, and the catch logs it.
            Dim HEAD() As String = myPDMStandard.mcmyCAD.Traduction2("DocPrinter-msg067", "", "", "", "", "", "").Split(","c)
            Dim i As Integer = 0
            For Each Col In swfdgvWidth.Columns
                Col.Width = 80
                Col.HeaderText = HEAD(i)
                i += 1
            Next

        Catch ex As Exception
            ' Any load failure is only logged, and the form still opens with whatever was bound
            ' before the error.
            myPDMStandard.myCAD_WriteInLog("frmMappingWidth_Load", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swfbSavePrinterFormats_Click(sender As Object, e As EventArgs) Handles swfbSavePrinterFormats.Click
        Dim SavePropertiesMappingMS As New System.IO.MemoryStream
        FormatsDS.WriteXml(SavePropertiesMappingMS)
        ' The new stream is rewound so the next reader of the configuration starts at the
        ' beginning of the XML.
        SavePropertiesMappingMS.Position = 0
        _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatWidth = SavePropertiesMappingMS
        _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_ConvertWidth = swfcbConvertWidth.Checked

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub swfbClose_Click(sender As Object, e As EventArgs) Handles swfbClose.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swfcbConvertWidth_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbConvertWidth.CheckedChanged
        ' Checking the box locks and greys the grid; saving stays enabled in both states so the
        ' flag itself can be saved.
        If swfcbConvertWidth.Checked Then
            swfdgvWidth.ReadOnly = True
            swfdgvWidth.GridColor = Color.Beige
            swfdgvWidth.ForeColor = Color.Gray
            swfbSavePrinterFormats.Enabled = True
        Else
            swfdgvWidth.ReadOnly = False
            swfdgvWidth.GridColor = Color.Black
            swfdgvWidth.ForeColor = Color.Black
            swfbSavePrinterFormats.Enabled = True
        End If
    End Sub

    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, rtcmTaskConfigMng As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData))

        InitializeComponent()

        ' instanciate CAD_PDM
        myPDMStandard = _myPDMStandard

        ' Kept for Load and Save, and handed back through getOptionsFormat so the caller can read
        ' the saved values.
        _rtcmTaskConfigMng = rtcmTaskConfigMng

    End Sub
End Class
