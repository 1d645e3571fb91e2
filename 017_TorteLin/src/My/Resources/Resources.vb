' The add-in's resources. The art is not part of the sources: each image is a blank
' (transparent) placeholder of the size it is drawn at. The text templates hold the tokens
' their callers replace.
Namespace My.Resources

    Friend Module Resources

        Private Function Blank(ByVal _Size As Integer) As Bitmap
            Return New Bitmap(_Size, _Size)
        End Function

        ''' <summary>The add-in's icon (notification area).</summary>
        Friend ReadOnly Property myPDMtools As Icon
            Get
                Return Icon.FromHandle(Blank(16).GetHicon())
            End Get
        End Property

        Friend ReadOnly Property Zoom_more As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property

        Friend ReadOnly Property Zoom_less As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property

        Friend ReadOnly Property Zoom_to_fit As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property

        Friend ReadOnly Property Settings As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property

        ''' <summary>One HTML link: |Link| is the address, |NameLink| its text.</summary>
        Friend ReadOnly Property CopyLink_Link As String
            Get
                Return "<a href=""|Link|"">|NameLink|</a>&nbsp;"
            End Get
        End Property

        ''' <summary>The links of one file: |Name| is the file name, |AllLink| its links.</summary>
        Friend ReadOnly Property CopyLink_AllLink As String
            Get
                Return "<p><b>|Name|</b><br>|AllLink|</p>"
            End Get
        End Property

        ''' <summary>The file selector's settings, handed to the external tool.</summary>
        Friend ReadOnly Property SelectFilesAndFolders As String
            Get
                Return "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<RdSelectFilesAndFolders />"
            End Get
        End Property

        ''' <summary>The list of files for the external tool: |ListFiles| holds the Item elements.</summary>
        Friend ReadOnly Property mcfav As String
            Get
                Return "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<ListFiles>" & vbCrLf & "|ListFiles|</ListFiles>"
            End Get
        End Property

    End Module

End Namespace
