' Shows a dialog for editing a table of paper format sizes and a tolerance value, both stored in
' the task configuration given to the constructor. On load it reads an embedded XSD schema, then
' fills the dataset from the configuration's saved XML stream, or from the embedded default XML
' when none is saved or the saved one cannot be read. The grid is bound to the dataset's "Format"
' table. The save button writes the dataset and tolerance back to the configuration; closing the
' dialog does not save.
Imports myPDMStandard2013

Public Class frmMappingSizes

    Private FormatsDS As Data.DataSet
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Shared with the caller: the save button writes the mapping stream and tolerance into its
    ''' Configuration, and getOptionsFormat hands the same instance back.
    ''' </summary>
    Private _rtcmTaskConfigMng As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)

    Public ReadOnly Property getOptionsFormat As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
        Get
            Return _rtcmTaskConfigMng
        End Get
    End Property

    Private Sub frmMappingSizes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myPDMStandard.myCAD_WriteInLog("Mapping sizes close", False, Nothing)
    End Sub
    Private Sub frmMappingSizes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            myPDMStandard.myCAD_WriteInLog("Mapping sizes open", False, Nothing)
            FormatsDS = New Data.DataSet("Formats")
            ' If a resource name does not match an embedded resource, the returned stream is
            ' Nothing, ReadXmlSchema throws, and the outer Catch logs it, leaving the grid
            ' unbound.
            Dim XmlSchemaStream As IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPrinter.XMLFormatSize.xsd")
            'il faut lire les informations des formats
            Dim XmlMappingStream As IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPrinter.XMLFormatSize.xml")
            ' The schema is read before any data so column types and constraints come from the
            ' XSD, and EnforceConstraints makes rows that break them fail during ReadXml.
            FormatsDS.ReadXmlSchema(XmlSchemaStream)
            FormatsDS.EnforceConstraints = True
            If _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatSize Is Nothing Then
                ' The defaults stay unsaved until the user saves: a resource stream cannot be
                ' serialised with the task settings, and the print reads the same defaults.
                FormatsDS.ReadXml(XmlMappingStream, Data.XmlReadMode.Auto)
            Else
                Try
                    XmlMappingStream = _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatSize
                    ' Rewinds the saved stream because an earlier read or write can leave it at
                    ' its end, where ReadXml would find no data.
                    XmlMappingStream.Position = 0
                    FormatsDS.ReadXml(_rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatSize, Data.XmlReadMode.Auto)
                Catch ex As Exception
                    myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
                    ' Drops any rows read before the failure, so the defaults are not mixed with
                    ' partial saved data.
                    FormatsDS.Clear()
                    XmlMappingStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPrinter.XMLFormatSize.xml")
                    FormatsDS.ReadXml(XmlMappingStream, Data.XmlReadMode.Auto)
                    ' Clearing the saved mapping makes later loads use the embedded defaults until
                    ' the user saves again.
                    _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatSize = Nothing
                End Try
            End If

            FormatsDS.Locale = System.Globalization.CultureInfo.CurrentUICulture
            swfdgvFormats.AutoGenerateColumns = True
            swfdgvFormats.DataSource = FormatsDS
            swfdgvFormats.DataMember = "Format"
            myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            ' Setting Text as well makes the control display the loaded tolerance.
            swfnudToleranceValue.Value = _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_ToleranceValue
            swfnudToleranceValue.Text = swfnudToleranceValue.Value
            ' The translated message is a comma-separated list of header texts, one per column in
            ' order; with four columns, "A,B,C,D" gives the fourth column header D and a width of
            ' 150.
            Dim tabLib As String() = myPDMStandard.mcmyCAD.Traduction2("DocPrinter-msg068", "", "", "", "", "", "").Split(","c)
            Dim i As Integer = 0
            For Each col As DataGridViewColumn In swfdgvFormats.Columns
                col.HeaderText = tabLib(i)
                If i = 3 Then
                    col.Width = 150
                End If
                i = i + 1
            Next
        Catch ex As Exception
            myPDMStandard.myCAD_WriteInLog("frmMappingSizes_Load", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' A value that cannot be parsed shows its error and keeps the dialog open; any other cell
    ''' data error shows this message and closes the dialog, so unsaved edits are lost.
    ''' </summary>
    Private Sub swfdgvFormats_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles swfdgvFormats.DataError
        'Bloquage de la possibilitée d'ajouter un format
        Try
            ' A value that cannot be parsed cancels the edit, so the user can correct the cell.
            If TypeOf e.Exception Is FormatException Then
                myPDMStandard.mcControl.ShowMessage(e.Exception.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, "")
                e.Cancel = True
                Return
            End If
            myPDMStandard.mcControl.ShowMessage("Vous ne pouvez pas ajouter de format", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, "")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub swfbSavePrinterFormats_Click(sender As Object, e As EventArgs) Handles swfbSavePrinterFormats.Click
        'Enregistrer format imprimante dans fichier
        Dim MappingFormatStream As IO.MemoryStream = New System.IO.MemoryStream()
        ' WriteXml writes only the data rows; the load path relies on reading the schema from the
        ' embedded XSD first.
        FormatsDS.WriteXml(MappingFormatStream)
        ' Rewinds the new stream so the next ReadXml starts at the first row.
        MappingFormatStream.Position = 0
        _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_MappingFormatSize = MappingFormatStream
        _rtcmTaskConfigMng.Configuration.oOptionsPrintSolidWorks.MappingFormat_ToleranceValue = swfnudToleranceValue.Value
    End Sub

    Private Sub swfbClose_Click(sender As Object, e As EventArgs) Handles swfbClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both arguments must be supplied before the form is shown, because Load, save and logging use
    ''' them.
    ''' </summary>
    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, rtcmTaskConfigMng As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData))
        MyBase.New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        myPDMStandard = _myPDMStandard
        _rtcmTaskConfigMng = rtcmTaskConfigMng
    End Sub

End Class
