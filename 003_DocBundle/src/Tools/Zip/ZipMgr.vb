Imports System.IO
Imports System.IO.Compression
Imports EPDM.Interop.epdm

Namespace Tools.Zip
    Public Class ZipMgr

#Region "Singleton"
        Private Shared _zipMgr As ZipMgr
        Public Shared Function GetZipMgr() As ZipMgr
            If _zipMgr Is Nothing Then
                _zipMgr = New ZipMgr()
            End If
            Return _zipMgr
        End Function
        Private Sub New()

        End Sub
#End Region

        ''' <summary>
        ''' Compress the folder and optionnally add new file to it
        ''' </summary>
        ''' <param name="sInDir">Input folder that you want to zip</param>
        ''' <param name="sInFile">
        ''' File to add to the zip file generated.
        ''' </param>
        ''' <param name="sOutFile">Zip file name</param>
        Public Function Compress(sInDir As String, sInFile As String, sOutFile As String, edmVault As IEdmVault5) As Integer

            Dim edmFolderPath = Path.GetDirectoryName(sOutFile)

            If IoMgr.INSTANCE.IsEpdmFolder(edmFolderPath, edmVault) Then
                IoMgr.INSTANCE.CreateFolder(edmFolderPath, edmVault)
            End If

            Dim edmFolder = edmVault.GetFolderFromPath(edmFolderPath)

            If edmFolder IsNot Nothing Then

                Dim tmpPath = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
                If _Shared.TempFile Is Nothing Then
                    _Shared.TempFile = New List(Of String)
                End If
                If Not _Shared.TempFile.Exists(Function(m) m = tmpPath) Then
                    _Shared.TempFile.Add(tmpPath)
                End If
                Save(sInDir, sInFile, tmpPath)
                Dim newFileName = Path.GetFileName(sOutFile)
                Return edmFolder.AddFile(0, tmpPath, newFileName, 0)
            End If

            Save(sInDir, sInFile, sOutFile)
            Return 0
        End Function

        ''' <summary>
        ''' Create zip file and add to it new file (if existing)
        ''' </summary>
        Private Sub Save(sInDir As String, sInFile As String, sOutFile As String)
            ZipFile.CreateFromDirectory(sInDir, sOutFile, CompressionLevel.Optimal, True)
            If File.Exists(sInFile) Then
                Using zipArchive As ZipArchive = ZipFile.Open(sOutFile, ZipArchiveMode.Update)
                    Dim name As String = Path.GetFileName(sInFile)
                    zipArchive.CreateEntryFromFile(sInFile, name)
                End Using
            End If
        End Sub
    End Class
End Namespace
