' Partial form code that holds small nested types used by the bill of materials form: a
' three-integer structure, an immutable pair of row numbers and a three-mode extraction enum. Its
' main handler opens the first selected PDM file in an external viewer executable from the add-ins
' folder. The PDF export button is enabled only while the tree list has a selection. When the form
' closes, it removes the assembly-resolve handler through RDAssemblyResolve.
Imports System.ComponentModel
Imports System.Diagnostics.Eventing.Reader
Imports System.Drawing.Design
Imports System.IO
Imports System.Security.Permissions
Imports System.Windows.Controls.Primitives
Imports System.Windows.Documents
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports EPDM.Interop.epdm
Imports myPDMStandard2013.Talsaro.ePDMCore.Library
Imports myPDMStandard2013.myPDMPanel
Imports myPDMStandard2013.myPDMTreeListView
Imports TorteLin.AdvancedBom

Namespace AdvancedBom
Partial Class NomenclatureForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Three integer fields grouped as one value; since this is a Structure, assigning it copies
    ''' all three fields.
    ''' </summary>
    Public Structure CollapseExcel
        Dim intLigne As Integer
        Dim IntIndent As Integer
        Dim Entype As Integer
    End Structure

    ''' <summary>
    ''' Immutable pair of row numbers: both properties are read-only and are set only by the
    ''' constructor.
    ''' </summary>
    Private Class RowCouple

        Public ReadOnly Property FirstRow As Integer
        Public ReadOnly Property SecondRow As Integer
        Public Sub New(ByVal v_FirstRow As Integer, ByVal v_SecondRow As Integer)
            FirstRow = v_FirstRow
            SecondRow = v_SecondRow
        End Sub
    End Class


#Region "Clic droit sur le tree list"
    ''' <summary>
    ''' Opens the first selected PDM file in PDMViewer.exe from the add-ins folder; any other
    ''' selected files are ignored.
    ''' </summary>
    Private Sub tsmiOpenPDMViewer_Click(sender As Object, e As EventArgs) Handles tsmiOpenPDMViewer.Click
        Dim selectecELement As New List(Of myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMSWModel)
        Try

            selectecELement = Me.GetSelectedePdmFiles()
            ' With nothing selected there is no file to open, and reading element 0 below would
            ' fail.
            If selectecELement.Count = 0 Then Exit Sub

            Dim oProc As New Process
            Dim selectedModel As ePDMSWModel

            selectedModel = selectecELement(0)
            Dim pdmPath As String = IO.Path.Combine(stPathFolderAddins, "PDMViewer.exe")
            Dim stIni As String = 0
            If Options_myPDMtools.Configuration.General_CreateLog = True Then stIni = 1

            ' A TopMost form would stay above the viewer window once it opens, so the form is
            ' lowered first.
            Me.TopMost = False
            oProc.StartInfo.FileName = pdmPath
            ' Quotes around the path keep spaces intact, e.g. C:\Work\A B.sldprt gives
            ' FilePath:="C:\Work\A B.sldprt" Language: followed by the configured language value.
            oProc.StartInfo.Arguments = String.Format("FilePath:=""{0}"" Language:={1}", selectedModel.FullPath, Options_myPDMtools.Configuration.General_Language)

            oProc.Start()
            ' Disposing only frees this Process object; the viewer that was started keeps running.
            oProc.Dispose()
        Catch ex As Exception

            ' Failures, such as a missing viewer executable, are written to the log and are not
            ' shown to the user.
            myPDMStandard.myCAD_WriteInLog("Erreur dans tsmiOpenFile_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err, Nothing)

        End Try
    End Sub


    Private Sub swfcbTypeVersion_Click(sender As Object, e As EventArgs) Handles swfcbTypeVersion.Click

    End Sub

    Private Sub swftsbSelectExportExport_Click(sender As Object, e As EventArgs) Handles swftsbSelectExportExport.Click

    End Sub

    Private Sub swftsbASMExportExcel_Click(sender As Object, e As EventArgs) Handles swftsbASMExportExcel.Click

    End Sub

#End Region

    Private Sub swffTreeListView_MouseMove(sender As Object, e As MouseEventArgs) Handles swffTreeListView.MouseMove
    End Sub

    Private Sub swffTreeListView_mcListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swffTreeListView.mcListView_SelectedIndexChanged
        ' PDF export of the selection is available only while at least one tree list item is
        ' selected.
        If Me.swffTreeListView.mcListTreeView.SelectedItems.Count = 0 Then
            Me.swftsbExportSelectPDF.Enabled = False
        Else
            Me.swftsbExportSelectPDF.Enabled = True
        End If
    End Sub

    Public Enum ExctractionType
        Complete
        Selected
        OnlyAssembly
    End Enum
    Private Sub NomenclatureForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        myPDMStandard2013.RDAssemblyResolve.RemoveHandlerFromAssemblyResolve()
    End Sub
End Class
End Namespace
