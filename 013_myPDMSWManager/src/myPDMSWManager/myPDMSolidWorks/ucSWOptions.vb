Imports System.IO
Imports System.Xml.Serialization
Imports SolidWorks.Interop.sldworks

Namespace myPDMSWManager.myPDMSolidWorks
''' <summary>
''' The CAD program's export options, one settings object a format, edited in a property grid.
''' The options travel as one XML stream a format, keyed by the format's name.
''' </summary>
Public Class ucSWOptions
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents swfcbFormat As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents swpgSettings As New PropertyGrid With {.Dock = DockStyle.Fill}
    Private lstSettings As New Dictionary(Of String, Object)

    Public Property _RDStandard As myPDMStandard2013.Standard

    Public Sub New()
        Controls.Add(swpgSettings)
        Controls.Add(swfcbFormat)
    End Sub

    ''' <summary>The settings class of each format, by the name the options are stored under.</summary>
    Private Shared Function Formats() As Dictionary(Of String, Type)
        Return New Dictionary(Of String, Type) From {
            {"PDF", GetType(valdaRix.talriRoSolidWorks.SettingsExportPDF)},
            {"3DPDF", GetType(SettingsExport3DPDF)},
            {"DXFDWG", GetType(SettingsExportDXFDWG)},
            {"EDRWEASMEPRT", GetType(SettingsExportEDRWEASMEPRT)},
            {"TIFPSDJPG", GetType(SettingsExportTIFPSDJPG)},
            {"IGES", GetType(valdaRix.talriRoSolidWorks.SettingsExportIGES)},
            {"STEP", GetType(valdaRix.talriRoSolidWorks.SettingsExportSTEP)},
            {"Parasolid", GetType(valdaRix.talriRoSolidWorks.SettingsExportParasolid)},
            {"STL", GetType(valdaRix.talriRoSolidWorks.SettingsExportSTL)},
            {"IFC", GetType(valdaRix.talriRoSolidWorks.SettingsExportIFC)},
            {"VRML", GetType(SettingsExportVRML)},
            {"3MF", GetType(SettingsExport3MF)},
            {"ACIS", GetType(SettingsExportACIS)},
            {"AMF", GetType(SettingsExportAMF)}}
    End Function

    ''' <summary>
    ''' A format found in sOptions takes the stored values; any other is read from the CAD program
    ''' when blReadMissing is set, and keeps its defaults otherwise. Returns False on any failure.
    ''' </summary>
    Public Function LoadData(ByVal sOptions As Dictionary(Of String, Stream), ByVal blReadMissing As Boolean, ByVal intLanguage As Integer,
                             ByVal swapp As SldWorks, ByVal SWVersion As Application.e_swVersion) As Boolean
        Try
            _RDStandard = GetRDStandard(intLanguage)
            ' The settings objects read and write the options through the shared connection.
            If swapp IsNot Nothing Then rd_Global.swApp = swapp
            lstSettings.Clear()
            swfcbFormat.Items.Clear()
            For Each format As KeyValuePair(Of String, Type) In Formats()
                Dim oSettings As Object
                If sOptions IsNot Nothing AndAlso sOptions.ContainsKey(format.Key) Then
                    sOptions(format.Key).Position = 0
                    oSettings = New XmlSerializer(format.Value).Deserialize(sOptions(format.Key))
                Else
                    oSettings = Activator.CreateInstance(format.Value)
                    If blReadMissing Then oSettings.ReadSettings()
                End If
                lstSettings.Add(format.Key, oSettings)
                swfcbFormat.Items.Add(format.Key)
            Next
            Return True
        Catch ex As Exception
            rd_Global.GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>The format shown; a name that is not listed shows none.</summary>
    Public Property SelectFormat As String
        Get
            Return CStr(swfcbFormat.SelectedItem)
        End Get
        Set(value As String)
            swfcbFormat.SelectedItem = value
        End Set
    End Property

    ''' <summary>Every format's values, as the XML stream LoadData reads back.</summary>
    Public Function SaveData() As Dictionary(Of String, Stream)
        Dim sOptions As New Dictionary(Of String, Stream)
        For Each oSettings As KeyValuePair(Of String, Object) In lstSettings
            Dim oStream As New MemoryStream
            Call New XmlSerializer(oSettings.Value.GetType()).Serialize(oStream, oSettings.Value)
            oStream.Position = 0
            sOptions.Add(oSettings.Key, oStream)
        Next
        Return sOptions
    End Function

    Private Sub swfcbFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbFormat.SelectedIndexChanged
        If swfcbFormat.SelectedItem Is Nothing Then swpgSettings.SelectedObject = Nothing Else swpgSettings.SelectedObject = lstSettings(CStr(swfcbFormat.SelectedItem))
    End Sub
End Class
End Namespace
