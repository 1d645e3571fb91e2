''' <summary>
''' Holds the product name constant that Run passes when creating its log file.
''' </summary>
Public Class DL_GLOBAL
    Public Const PRODUCT_NAME As String = "DynamicList"
End Class
