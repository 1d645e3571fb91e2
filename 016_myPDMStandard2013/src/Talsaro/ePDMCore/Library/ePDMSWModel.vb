Imports EPDM.Interop.epdm
Namespace Talsaro.ePDMCore.Library
    ''' <summary>
    ''' A CAD model of the vault with the bill of materials a BOM layout computes for it: the
    ''' layout's columns, one ePDMBomInfo per row (path, configuration, column values), the model's
    ''' own values for those columns, and its drawing, whose PDF is found by name and folder patterns.
    ''' </summary>
    Public Class ePDMSWModel
        Inherits ePDMSWDoc

        Public Enum BomType
            AS_BUILD
            AS_CONFIGURED
            AS_PURCHASED
        End Enum

        Private ReadOnly _PDFName As String
        Private ReadOnly _PDFFolder As String
        Private ReadOnly _blRecursive As Boolean
        Private ReadOnly _Progress As ProgressBar
        Private ReadOnly _Standard As Standard

        ''' <summary>The BOM layout the model was computed with.</summary>
        Public Property ComputedNomenclatureName As String = ""
        Public Property BomColumns As EdmBomColumn() = {}
        Public Property ComputedBOM As New List(Of ePDMBomInfo)
        ''' <summary>The model's own values, by column caption.</summary>
        Public Property Info As New Dictionary(Of String, String)

        Public Sub New(ByVal vault As IEdmVault11, ByVal file As IEdmFile6, ByVal folder As IEdmFolder5, ByVal pdfName As String, ByVal pdfFolder As String, ByVal progress As ProgressBar, ByVal blRecursive As Boolean, ByVal standard As Standard)
            MyBase.New(vault, file, folder)
            _PDFName = pdfName
            _PDFFolder = pdfFolder
            _Progress = progress
            _blRecursive = blRecursive
            _Standard = standard
        End Sub

        Private _DrawingList As List(Of ePDMSWDrawing)

        ''' <summary>The model's drawings (its parents whose name ends with SLDDRW), each with the PDF patterns.</summary>
        Public ReadOnly Property DrawingList As List(Of ePDMSWDrawing)
            Get
                If _DrawingList Is Nothing AndAlso File IsNot Nothing Then
                    _DrawingList = ParentExternalReferences.Select(Function(doc) New ePDMSWDrawing(riedmVault, doc.File, doc.ParentFolder, _PDFName, _PDFFolder, _blRecursive)).ToList()
                End If
                Return _DrawingList
            End Get
        End Property

        ''' <summary>The model's first drawing, or Nothing.</summary>
        Public ReadOnly Property Drawing As ePDMSWDrawing
            Get
                Return If(DrawingList Is Nothing, Nothing, DrawingList.FirstOrDefault())
            End Get
        End Property

        ''' <summary>True for a part, assembly or drawing of the CAD program (extension starting with SLD).</summary>
        Public ReadOnly Property IsSWFile As Boolean
            Get
                Return IO.Path.GetExtension(FullPath).ToUpper().StartsWith(".SLD")
            End Get
        End Property

        ''' <summary>Computes the model's BOM (one level) in the layout and configuration.</summary>
        Public Sub Initialize(ByVal layoutName As String, ByVal configuration As String, ByVal type As BomType, ByVal asBuild As Boolean)
            ComputeBom(layoutName, configuration, If(asBuild AndAlso Version > 0, Version, 0))
        End Sub

        ''' <summary>Computes the BOM of the head model, of its latest version or of the version it has.</summary>
        Public Sub InitializeAndCreateBOM(ByVal layoutName As String, ByVal configuration As String, ByVal type As BomType, ByVal latestVersion As Boolean)
            ComputeBom(layoutName, configuration, If(latestVersion OrElse File Is Nothing, 0, File.CurrentVersion))
            If _Progress IsNot Nothing Then _Progress.Maximum = Math.Max(1, ComputedBOM.Count)
        End Sub

        ''' <summary>The model's own values for the BOM columns, in the configuration ("" for the one computed).</summary>
        Public Sub SetInfo(ByVal configuration As String)
            Info = New Dictionary(Of String, String)
            If File Is Nothing Then Return
            Dim vars As IEdmEnumeratorVariable5 = File.GetEnumeratorVariable()
            For Each column As EdmBomColumn In BomColumns
                Dim value As Object = Nothing
                If column.mbsCaption Is Nothing Then Continue For
                Info(column.mbsCaption) = If(vars.GetVar(column.mbsCaption, If(configuration = "", "@", configuration), value), CStr(value), "")
            Next
            vars.CloseFile(False)
        End Sub

        Private Sub ComputeBom(ByVal layoutName As String, ByVal configuration As String, ByVal versionNo As Integer)
            ComputedNomenclatureName = layoutName
            ComputedBOM = New List(Of ePDMBomInfo)
            If File Is Nothing Then Return
            Dim view As EdmBomView = CType(File, IEdmFile8).GetComputedBOM(layoutName, versionNo, configuration, 0)
            If view Is Nothing Then Return
            Dim columns() As EdmBomColumn = Nothing
            view.GetColumns(columns)
            BomColumns = If(columns, {})
            Dim rows() As EdmBomCell = Nothing
            view.GetRows(rows)
            For Each row As EdmBomCell In If(rows, {})
                Dim values As New Dictionary(Of String, String)
                Dim rowConfiguration As String = configuration
                For Each column As EdmBomColumn In BomColumns
                    Dim value As Object = Nothing, computed As Object = Nothing, cfg As String = "", ro As Boolean
                    row.GetVar(column.mlVariableID, column.meType, value, computed, cfg, ro)
                    values(column.mbsCaption) = CStr(If(computed, value))
                    If Not String.IsNullOrEmpty(cfg) Then rowConfiguration = cfg
                Next
                If String.Equals(row.GetPathName(), FullPath, StringComparison.OrdinalIgnoreCase) Then Continue For
                ComputedBOM.Add(New ePDMBomInfo(row.GetPathName(), rowConfiguration, values) With {.level = 1})
            Next
        End Sub
    End Class
End Namespace
