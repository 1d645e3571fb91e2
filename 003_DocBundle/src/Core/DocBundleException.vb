Namespace Core
Public Class DocBundleException
    Inherits Exception

    Public Property Code() As DocBundleErrorCode
    Public Property Args() As Object

    ''' <summary>
    ''' Code identifies the error. Args carries optional values for it and is Nothing when not
    ''' given. The base message is not set.
    ''' </summary>
    Public Sub New(ByVal code As DocBundleErrorCode, Optional ByVal args As Object = Nothing)
        Me.Code = code
        Me.Args = args
    End Sub

    ''' <summary>
    ''' Several values for the message: Args holds them as an array.
    ''' </summary>
    Public Sub New(ByVal code As DocBundleErrorCode, ByVal ParamArray args() As Object)
        Me.Code = code
        Me.Args = args
    End Sub

End Class
End Namespace
