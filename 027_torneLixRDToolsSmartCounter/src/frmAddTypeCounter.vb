''' <summary>
''' Dialog that asks the embedded control to build a counter when Apply is clicked, names it from
''' the text box, and closes with OK; Cancel closes without touching TypeCounter, so callers should
''' read it only after an OK result.
''' </summary>
Friend Class frmAddTypeCounter
    Public Sub New()
        InitializeComponent()
    End Sub

    Private _TypeCounter As clhigthCounter
    Public Property TypeCounter As clhigthCounter
        Get
            Return _TypeCounter
        End Get
        Set(ByVal value As clhigthCounter)
            _TypeCounter = value

        End Set
    End Property
    Private Sub swfbApply_Click(sender As Object, e As EventArgs) Handles swfbApply.Click
        Try
            ' If the control throws, its message is shown and the dialog stays open with
            ' TypeCounter unchanged.
            TypeCounter = Me.ucTypeCounter.GetHightCounter
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SmartCounter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End Try

        TypeCounter.Name = swftxtName.Text
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub UcTypeCounter_Load(sender As Object, e As EventArgs) Handles ucTypeCounter.Load

    End Sub
End Class
