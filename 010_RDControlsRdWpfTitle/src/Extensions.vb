' Extension helpers that load RTF into a WPF RichTextBox from a string, a file path or a stream,
' and measure a Label's text width with GDI+. The UnmanagedMemoryStream overload forwards to the
' Stream overload. The path and stream overloads replace the whole document range, while SetRtf
' replaces the selection.
Imports System.IO
Imports System.Text


Friend Module Extensions

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetRtf(_rtb As System.Windows.Controls.RichTextBox, _text As String)
        ' The string becomes UTF-8 bytes so that it can be handed to Selection.Load as a stream.
        Dim tabByte = System.Text.UTF8Encoding.UTF8.GetBytes(_text)
        Using MStream As MemoryStream = New MemoryStream(tabByte)
            MStream.Position = 0
            ' Selecting everything first makes the load replace all existing content instead of
            ' inserting at the caret.
            _rtb.SelectAll()
            _rtb.Selection.Load(MStream, System.Windows.DataFormats.Rtf)
        End Using
    End Sub
    ''' <summary>
    ''' Load file in RichTextBox
    ''' </summary>
    ''' <param name="_rtb">RichTextBox</param>
    ''' <param name="_path">Path</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub LoadRtf(_rtb As System.Windows.Controls.RichTextBox, _path As String)

        ' A missing file is ignored and leaves the current content unchanged.
        If IO.File.Exists(_path) Then
            Dim Range As New System.Windows.Documents.TextRange(_rtb.Document.ContentStart, _rtb.Document.ContentEnd)
            Using FStream As New FileStream(_path, FileMode.Open, FileAccess.Read)
                Range.Load(FStream, System.Windows.DataFormats.Rtf)
            End Using
        End If

    End Sub
    ''' <summary>
    ''' Load stream in RichTextBox
    ''' </summary>
    ''' <param name="_rtb">RichTextBox</param>
    ''' <param name="_fileStream">Path</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub LoadRtf(_rtb As System.Windows.Controls.RichTextBox, _fileStream As System.IO.UnmanagedMemoryStream)
        ' The cast selects the Stream overload; without it the call would bind to this same
        ' overload and recurse.
        LoadRtf(_rtb, DirectCast(_fileStream, System.IO.Stream))
    End Sub
    ''' <summary>
    ''' Load stream in RichTextBox
    ''' </summary>
    ''' <param name="_rtb">RichTextBox</param>
    ''' <param name="_fileStream">Path</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub LoadRtf(_rtb As System.Windows.Controls.RichTextBox, _fileStream As System.IO.Stream)
        ' A Nothing stream does nothing, and the stream is not disposed here, so the caller still
        ' owns it.
        If _fileStream IsNot Nothing Then
            Dim Range As New System.Windows.Documents.TextRange(_rtb.Document.ContentStart, _rtb.Document.ContentEnd)
            Range.Load(_fileStream, System.Windows.DataFormats.Rtf)
        End If
    End Sub

    <System.Runtime.CompilerServices.Extension()> _
    Public Function MeasureLength(_Label As System.Windows.Controls.Label) As Single
        ' The bitmap exists only to get a Graphics context, and the width comes back in points.
        Try
            ' Use 10 as height on this. 
            Using bmp As New System.Drawing.Bitmap(10, 10)
                ' Get the graphics area for the bitmap
                Using grafArea As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                    ' set the page units to points
                    grafArea.PageUnit = System.Drawing.GraphicsUnit.Point

                    Using fnt As New System.Drawing.Font(_Label.FontFamily.Source, CSng(_Label.FontSize))
                        Return grafArea.MeasureString(CStr(_Label.Content), fnt).Width
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Any failure while measuring yields a fixed width of 300.
            Return 300.0!
        End Try
    End Function

End Module
