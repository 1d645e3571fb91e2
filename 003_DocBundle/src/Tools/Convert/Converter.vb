' Copies or converts vault files into other formats through one cached converter per data context
' and vault. Instance(context) returns the cached converter and rebuilds it when the context or
' vault reference changes. ConvertToExtension chooses the target path and calls Convert. Convert
' sends each file down one path by extension: a plain copy, an image or HTML to PDF helper, or the
' shared publishing engine that GenerateDoc creates lazily. The Copy and Convertion events fire
' before the work starts.
Imports System.IO
Imports DocBundle.Core
Imports DocBundle.Core.Settings
Imports DocBundle.Tools.Pdf
Imports DocBundle.Core.Constants
Imports System.Text
Imports DocBundle.Tools.PDM

Namespace Tools.Convert

    ''' <summary>
    ''' Keeps one converter per data context and vault. The publishing engine is shared by all
    ''' instances and outlives replacement of the instance on the same vault.
    ''' </summary>
    Public Class Converter
        Implements IDisposable

        ''' <summary>
        ''' The parameterless Instance returns this field unchanged, so it is Nothing until
        ''' Instance(context) has been called.
        ''' </summary>
        Private Shared _Instance As Converter
        Private _EdmVault As EPDM.Interop.epdm.EdmVault5
        ''' <summary>
        ''' Shared. Replacing the instance for another vault disposes it, so the next call builds
        ''' one for the new vault.
        ''' </summary>
        Private Shared _GenerateDoc As DocPublication_2014.DocPublication.GenerateDoc
        Private _Standard As myPDMStandard2013.Standard
        Private _Context As DocBundle.Data.Context

        ''' <summary>
        ''' The settings string matters only when the engine is first built. Later calls with other
        ''' settings get the existing engine until Dispose or Clear resets the shared field.
        ''' </summary>
        Default Public ReadOnly Property GenerateDoc(DocPublicationSettings As String) As DocPublication_2014.DocPublication.GenerateDoc
            Get
                If (_GenerateDoc Is Nothing) Then
                    _GenerateDoc = New DocPublication_2014.DocPublication.GenerateDoc(_EdmVault, _Shared.Standard, _Shared.GeneralOptionmyPDMtools, DocPublicationSettings)
                    _GenerateDoc.allowCheckout = True
                End If
                Return _GenerateDoc
            End Get
        End Property

        Public Shared ReadOnly Property Instance(context As DocBundle.Data.Context) As Converter
            Get
                ' With the same vault but a new context, a new instance is built without disposing
                ' the old one, so the shared engine is kept.
                If _Instance Is Nothing OrElse Not _Instance._Context Is context OrElse Not _Instance._EdmVault Is context.EdmVault Then
                    ' Dispose sets the shared _GenerateDoc to Nothing, which forces the next
                    ' GenerateDoc call to build an engine for the new vault.
                    If Not _Instance Is Nothing AndAlso Not _Instance._EdmVault Is context.EdmVault Then _Instance.Dispose()
                    _Instance = New Converter(context)
                End If
                Return _Instance
            End Get
        End Property

        Public Shared ReadOnly Property Instance As Converter
            Get
                Return _Instance
            End Get
        End Property

        Public Event Convertion As Action(Of String, String)
        Public Event Copy As Action(Of String, String)

        ''' <summary>
        ''' Private, so instances are created only through Instance(context).
        ''' </summary>
        Private Sub New(context As Data.Context)
            _Context = context
            _EdmVault = context.EdmVault
        End Sub

        ''' <summary>
        ''' An unsupported extension pair sets pathOut to "Ignored" and the comment to a translated
        ''' message. The other paths append to comment.
        ''' </summary>
        Public Sub Convert(pathIn As String, ByRef pathOut As String, Configuration As String, DocPublicationSettings As String, ByRef comment As String)
            If (Not DocBundle.Core.Extension.FileExtensionMgr.IsConversionSupported(Path.GetExtension(pathIn).ToUpper, Path.GetExtension(pathOut).ToUpper)) Then
                comment = _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg173", "", "", "", "", "", "")
                _Shared.Standard.myCAD_WriteInLog("Ignored file : " & pathIn, False, Nothing)
                pathOut = "Ignored"
                Exit Sub
            End If

            Dim folder As EPDM.Interop.epdm.IEdmFolder5 = Nothing
            ' GetFileFromPath fills folder through its out argument. edmFile is Nothing when
            ' pathIn is not in the vault.
            Dim edmFile As EPDM.Interop.epdm.IEdmFile5 = _EdmVault.GetFileFromPath(pathIn, folder)

            ' Extensions are compared case-insensitively, so ".SLDPRT" to ".sldprt" is treated as
            ' a copy, not a conversion.
            If Path.GetExtension(pathIn).ToUpper.Equals(Path.GetExtension(pathOut).ToUpper) Then
                Dim dirOut = Path.GetDirectoryName(pathOut)
                Dim folderOut As EPDM.Interop.epdm.IEdmFolder5 = _EdmVault.GetFolderFromPath(dirOut)
                If Not folderOut Is Nothing Then
                    Dim FilenameOut As String = Path.GetFileName(pathOut)
                    Dim LFileID As Integer

                    RaiseEvent Copy(pathIn, pathOut)
                    ' The destination is a vault folder, so pathIn is added there under the output
                    ' file name.
                    DirectCast(folderOut, EPDM.Interop.epdm.IEdmFolder8).AddFile2(0, pathIn, LFileID, FilenameOut, 0)

                ElseIf PdmMgr.Instance.FileExists(_EdmVault, pathIn, True) Then
                    Dim FilenameOut As String
                    RaiseEvent Copy(pathIn, pathOut)
                    FilenameOut = Path.GetFileName(pathOut)
                    ' A trailing backslash is added before the directory goes to GetFileCopy.
                    If Not dirOut.EndsWith("\") Then dirOut = dirOut & "\"
                    If Not edmFile Is Nothing Then
                        edmFile.GetFileCopy(0, 0, dirOut, 0, FilenameOut)
                    End If

                End If
                Exit Sub
            End If

            ' A conversion needs a vault file. Without one, the method returns and leaves comment
            ' unchanged.
            If edmFile Is Nothing Then Exit Sub

            RaiseEvent Convertion(pathIn, Path.GetExtension(pathOut))

            ' The lowercased extension is tested as a substring of this list. For example, ".gif"
            ' matches.
            If (".png.jpeg.bmp.gif.tif.ico.icon".Contains(Path.GetExtension(edmFile.Name).ToLower())) Then
                ' Any previous output is removed first. File.Delete does not fail when the file is
                ' missing.
                File.Delete(pathOut)
                _Shared.PDF_mgr.ConvertImagetoPDF(edmFile.GetLocalPath(folder.ID), pathOut, comment)
            ElseIf (".html.htm".Contains(Path.GetExtension(edmFile.Name).ToLower())) Then
                File.Delete(pathOut)
                Try
                    Tools.Pdf.PdfMgr.HtmlFileToPdf(edmFile.GetLocalPath(folder.ID), pathOut)
                Catch ex As Exception
                    ' Conversion errors are appended to comment instead of being thrown.
                    comment = comment & ex.Message
                End Try
                Exit Sub
            Else
                ' Wraps the vault file so the requested configuration reaches the publishing
                ' engine.
                Dim pdmFile As New myPDMStandard2013.Talsaro.ePDMCore.Library.ePDMFile(_EdmVault, edmFile, folder)
                pdmFile.Configuration = Configuration

                File.Delete(pathOut)

                ' Uses the default property, so the first call's settings decide how the shared
                ' engine is built.
                Me.GenerateDoc(DocPublicationSettings).Convert(pdmFile, pathOut, "")
                comment = comment & pdmFile.Comment
            End If
        End Sub

        Public Function ConvertToExtension(pathIn As String, extension As String, DocPublicationSettings As String, ByRef CommentConvert As String) As String
            Dim pathOut As String
            ' Normalizes "pdf" to ".pdf" before comparing.
            If Not extension.StartsWith(".") Then extension = "." & extension
            If extension.ToUpper.Equals(Path.GetExtension(pathIn).ToUpper) Then
                If extension.ToUpper = ".PDF" Then
                    ' For PDF to PDF, the result is whatever path CheckSigning returns.
                    pathOut = _Shared.PDF_mgr.CheckSigning(pathIn, CommentConvert)
                Else
                    pathOut = pathIn
                End If

            Else
                ' The output is a GUID-named file in the temp folder, for example
                ' <temp>\<guid>.pdf.
                pathOut = Path.GetTempPath & Guid.NewGuid().ToString & extension

                If _Shared.TempFile Is Nothing Then _Shared.TempFile = New List(Of String)
                ' Records the temp path in the shared list and skips duplicates.
                If Not _Shared.TempFile.Exists(Function(m) m = pathOut) Then _Shared.TempFile.Add(pathOut)
                ' pathOut is passed ByRef, so an unsupported pair makes this method return
                ' "Ignored".
                Convert(pathIn, pathOut, "", DocPublicationSettings, CommentConvert)
            End If
            Return pathOut
        End Function

        Protected Overridable Sub Dispose(disposing As Boolean)
            If disposing Then
                ' The engine is shared, so disposing any instance disposes it for all instances.
                If Not (_GenerateDoc Is Nothing) Then
                    _GenerateDoc.Dispose()
                    _GenerateDoc = Nothing
                End If

            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Public Shared Sub Clear()
            ' Drops the shared engine reference without disposing it.
            _GenerateDoc = Nothing
        End Sub

    End Class
End Namespace
