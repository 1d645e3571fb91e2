' Helpers shared by presenters that open or collapse the introduction and conclusion zones of a
' message model view. A zone is expanded only when its HTML text has visible content.
Imports myPDMStandard2013.PDMMessage.Views

Namespace PDMMessage.Presenters
Public Class _Shared

    Public Shared Sub ExpandMsgModelViewIntroductionZone(ByVal st As String, ByVal view As IMsgModelView)
        Dim expand As Boolean = IsNullOrEmptyHtml(st) = False
        view.ExpandIntroductionZone(expand)
    End Sub

    Public Shared Sub ExpandMsgModelViewConclusionZone(ByVal st As String, ByVal view As IMsgModelView)
        Dim expand As Boolean = IsNullOrEmptyHtml(st) = False
        view.ExpandConclusionZone(expand)
    End Sub

    ''' <summary>
    ''' For example, " &lt;P&gt; &lt;/P&gt;&amp;nbsp; " is trimmed, then &amp;nbsp; is removed, then
    ''' spaces, which leaves &lt;P&gt;&lt;/P&gt;. That is then removed, leaving an empty string, so
    ''' the result is True. The matching is case-sensitive, so &lt;p&gt;&lt;/p&gt; is not removed.
    ''' </summary>
    Private Shared Function IsNullOrEmptyHtml(ByVal st As String) As Boolean
        If String.IsNullOrWhiteSpace(st) Then
            Return True
        Else
            st = st.Trim()
            st = st.Replace("&nbsp;", "")
            st = st.Replace(" ", "")
            st = st.Replace("<P></P>", "")
            Return String.IsNullOrWhiteSpace(st)
        End If
    End Function

End Class
End Namespace
