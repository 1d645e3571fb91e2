' An exception that carries an ErrorCode and turns it into text. Only
' NO_WORKFLOW_ASSOCIATED_WITH_THIS_DOCUMENT has a message; reading Message for any other code
' throws NotSupportedException.
Namespace EpdmTraceWorkflow
Class CustomException

    Inherits Exception

#Region "PROPERTY DECLARATION"
    Public Property ErrorCode() As ErrorCode

    Public Overrides ReadOnly Property Message() As String
        Get
            Select Case Me.ErrorCode
                Case ErrorCode.NO_WORKFLOW_ASSOCIATED_WITH_THIS_DOCUMENT
                    Return "There is no workflow associated with this document"
                Case Else
                    Throw New NotSupportedException()
            End Select
        End Get
    End Property
#End Region

#Region "FUNCTION DECLARATION"
    Public Sub New(code As ErrorCode)
        ' The base Exception gets no message text; Message is always derived from this code.
        _ErrorCode = code
    End Sub
#End Region

End Class
End Namespace
