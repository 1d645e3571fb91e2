' Shows a table of format sizes for the task configuration, lets the user edit it, and saves it
' back. On load, the form reads the schema from an embedded XSD. It then loads rows from the
' stream already held in the configuration, or from the embedded default XML when none is held.
' The rows of the "Format" table are shown in the grid with translated headers. Save writes the
' edited DataSet into a new stream in the configuration and closes with OK, while Close returns
' Cancel and changes nothing. The constructor must supply both the standard and the configuration
' manager, because Load uses them.
Namespace DocPublication
Public Class frmMappingSizes

    'Déclaration des variables générales
    'la classe des fichiers XML contenant les datas
    Private FormatsDS As DataSet
    'la classe standard
    Private _myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' The same manager the caller passed in; the mapping stream is read from and written back into
    ''' its Configuration.
    ''' </summary>
    Private _rtcmTaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)

    'Les variables global qui stocke les informations de l'écran
    Public ReadOnly Property getOptionsFormat() As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
        Get
            ' StoreData has no body, so the getter returns the manager in its current state.
            StoreData()
            Return _rtcmTaskConfigMng
        End Get
    End Property

    Public Sub StoreData()

    End Sub

    Private Sub frmMappingSizes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmMappingSizes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim streamReadXMLSchemaFormats As System.IO.Stream
            Dim streamReadXMLFormats As System.IO.Stream
            Dim NomColonne() As String
            'Chargement du DataSet depuis XML
            FormatsDS = New DataSet("Formats")
            streamReadXMLSchemaFormats = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPublication_2014.XMLFormatSize.xsd")
            streamReadXMLFormats = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DocPublication_2014.XMLFormatSize.xml")
            ' The schema is loaded first so that ReadXml fills the defined tables, and with
            ' constraints enforced any violating row throws into the Catch below.
            FormatsDS.ReadXmlSchema(streamReadXMLSchemaFormats)
            FormatsDS.EnforceConstraints = True
            If _rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat Is Nothing Then
                FormatsDS.ReadXml(streamReadXMLFormats, XmlReadMode.Auto)
                ' The embedded stream is stored only after ReadXml has consumed it, so its
                ' position sits at the end.
                _rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat = streamReadXMLFormats
            Else
                streamReadXMLFormats = _rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat
                ' Rewind needed because a stored stream may have been left at its end by an
                ' earlier read, as on the default path above.
                streamReadXMLFormats.Position = 0
                FormatsDS.ReadXml(_rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat, XmlReadMode.Auto)
            End If
            FormatsDS.Locale = System.Globalization.CultureInfo.CurrentUICulture
            'Affichage dans le DataGridView
            swfdgvFormats.AutoGenerateColumns = True
            swfdgvFormats.DataSource = FormatsDS
            ' Columns are generated from the "Format" table's schema, so their order sets which
            ' translated label each one gets.
            swfdgvFormats.DataMember = "Format"
            '
            'Traduction des données
            _myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            'Libelle des colonnes
            NomColonne = _myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg101", "", "", "", "", "", "").Split(","c)
            ' Labels are assigned by column position from one comma-separated translated string.
            ' A column past the end of that string keeps its own name. The fourth column, index 3,
            ' is widened to 150.
            Dim indice As Integer = 0
            For Each objetGridView As DataGridViewColumn In swfdgvFormats.Columns
                If indice < NomColonne.Length Then objetGridView.HeaderText = NomColonne(indice)
                If indice = 3 Then
                    objetGridView.Width = 150
                End If
                indice += 1
            Next


        Catch ex As Exception
            ' Any load failure disables Save, so a partly loaded DataSet cannot overwrite the
            ' stored mapping.
            swfbSavePrinterFormats.Enabled = False
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub swfdgvFormats_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles swfdgvFormats.DataError

    End Sub

    Private Sub swfbSavePrinterFormats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbSavePrinterFormats.Click
        'Save the format values in the DocPublicationTaskConfiguration
        Dim stream As New System.IO.MemoryStream()
        ' WriteXml without a mode writes only the data, not the schema; Load supplies the schema
        ' again from the embedded XSD.
        FormatsDS.WriteXml(stream)
        ' Rewound so the next reader of the configuration starts at the first byte.
        stream.Position = 0
        _rtcmTaskConfigMng.Configuration.PDF_Drafsight_MappingFormat = stream
        ' OK tells the caller that the configuration now holds a new mapping stream.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub swfbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles swfbClose.Click
        ' Cancel leaves the stream already in the configuration as it was.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both arguments are kept for Load, which uses the standard for translations and the manager
    ''' for the mapping stream.
    ''' </summary>
    Public Sub New(ByVal myPDMStandard As myPDMStandard2013.Standard, ByVal rtcmTaskConfigMng As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData))

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _myPDMStandard = myPDMStandard
        _rtcmTaskConfigMng = rtcmTaskConfigMng
    End Sub

    Private Sub swfdgvFormats_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles swfdgvFormats.CellContentClick

    End Sub
End Class
End Namespace
