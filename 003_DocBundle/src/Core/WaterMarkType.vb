' The kind of a watermark, either TEXT or IMAGE.
Namespace Core
    Public Enum WaterMarkType
        TEXT
        IMAGE
    End Enum
End Namespace
