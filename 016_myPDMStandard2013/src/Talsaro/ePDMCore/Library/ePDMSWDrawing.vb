' Wraps a drawing together with the vault location of its PDF. The constructor expands |token|
' placeholders in the PDF name and folder templates, then appends ".pdf" to the name. On first
' read, PDFFile searches the vault for that name under the folder and fetches a local copy of the
' match. It caches a wrapper for the match, or one that holds only the expected path.
Imports EPDM.Interop.epdm
Namespace Talsaro.ePDMCore.Library
    Public Class ePDMSWDrawing : Inherits ePDMSWDoc

        Private _ePDFFile As ePDMFile
        Private _PDFName As String
        Private _PDFFolder As String
        Private _blRecurcive As Boolean
        Public Sub New(ePDMVault As IEdmVault11, File As IEdmFile6, ParentFolder As IEdmFolder5, PDFName As String, PDFFolder As String, blRecurcive As Boolean)
            MyBase.New(ePDMVault, File, ParentFolder)
            Dim fvconverter As New FieldConverter2(Me.File, Me.ParentFolder, Configuration)
            ' The pattern matches text between two pipes, such as "|Number|" in "|Number|_A". Each
            ' match, pipes included, is replaced by what fvconverter.matchEvaluatorFunction
            ' returns for it.
            _PDFName = System.Text.RegularExpressions.Regex.Replace(PDFName, "[|]{1}([^|]*)[|]{1}", AddressOf fvconverter.matchEvaluatorFunction) & ".pdf"
            _PDFFolder = System.Text.RegularExpressions.Regex.Replace(PDFFolder, "[|]{1}([^|]*)[|]{1}", AddressOf fvconverter.matchEvaluatorFunction)
            _blRecurcive = blRecurcive
        End Sub
        Public ReadOnly Property PDFFile As ePDMFile
            Get
                If _ePDFFile Is Nothing Then
                    Dim TargetEPDMFile As IEdmFile6 = Nothing
                    ' If the folder path is not in the vault, Nothing is returned without caching,
                    ' so the next read searches again.
                    Dim FindedFolder As IEdmFolder5 = riedmVault.GetFolderFromPath(_PDFFolder)
                    Dim ParentFolder As IEdmFolder5 = Nothing
                    If FindedFolder Is Nothing Then Return Nothing
                    Dim FullPath As String = IO.Path.Combine(_PDFFolder, _PDFName)
                    Dim Search As IEdmSearch5 = riedmVault.CreateSearch()
                    Search.FileName = _PDFName
                    Search.FindFiles = True
                    If _blRecurcive Then
                        Search.Recursive = True
                    Else
                        Search.Recursive = False
                    End If
                    Search.StartFolderID = FindedFolder.ID
                    ' Only the first result is used; the loop always exits after one pass.
                    Dim SearchResult As IEdmSearchResult5 = Search.GetFirstResult()
                    While SearchResult IsNot Nothing
                        ' GetFileFromPath also fills ParentFolder with the folder that contains
                        ' the file.
                        TargetEPDMFile = riedmVault.GetFileFromPath(SearchResult.Path, ParentFolder)
                        Exit While
                    End While
                    Search.Clear()

                    If TargetEPDMFile IsNot Nothing Then
                        ' A local copy is fetched when the file is not checked out, or is checked
                        ' out on another computer. A file checked out on this machine keeps its
                        ' local copy as is.
                        If Not TargetEPDMFile.IsLocked Then
                            TargetEPDMFile.GetFileCopy(0)
                        Else
                            If TargetEPDMFile.LockedOnComputer <> My.Computer.Name Then

                                TargetEPDMFile.GetFileCopy(0)

                            End If
                        End If
                        ' The wrapper is cached only when the folder was resolved. Otherwise
                        ' _ePDFFile stays Nothing and the next read repeats the search.
                        If TargetEPDMFile IsNot Nothing AndAlso ParentFolder IsNot Nothing Then
                            _ePDFFile = New ePDMFile(riedmVault, TargetEPDMFile, ParentFolder)
                        End If
                    Else
                        ' When no file is found, the wrapper holds no vault objects, only the
                        ' expected path. For example, folder "PDF" and name "A100.pdf" give
                        ' "PDF\A100.pdf".
                        _ePDFFile = New ePDMFile(riedmVault, Nothing, Nothing)
                        _ePDFFile.FullPath = FullPath
                    End If
                End If
                Return _ePDFFile
            End Get
        End Property
    End Class
End Namespace
