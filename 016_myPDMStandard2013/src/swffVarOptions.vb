''' <summary>
''' Option dialog in which each radio button enables its own spinners, or the split spinner and
''' split-character box, while it is checked, and disables them when it is cleared, moving focus to
''' the first enabled input. The constructor gives every spinner a starting value, and the load
''' handler copies those values into the spinners' text. The split spinner's change handler replaces
''' a zero with 1 or -1, depending on the last value it accepted. OK and Cancel set the DialogResult
''' that the caller reads when the form closes.
''' </summary>
Public Class swffVarOptions
    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles Button_Cancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Radio buttons in one group raise CheckedChanged both for the button being cleared and for
    ''' the one being checked, so the Else branch is what disables the inputs of the option the user
    ''' leaves.
    ''' </summary>
    Private Sub swfrbOptions1_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbOption1.CheckedChanged
        If swfrbOption1.Checked Then
            Me.swfupFirst.Enabled = True
            Me.swfupFirst.Focus()
        Else
            Me.swfupFirst.Enabled = False
        End If
    End Sub

    Private Sub swfrbOption2_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbOption2.CheckedChanged
        If swfrbOption2.Checked Then
            Me.swfupFrom.Enabled = True
            Me.swfupFrom.Focus()
        Else
            Me.swfupFrom.Enabled = False
        End If
    End Sub

    Private Sub swfrbOption3_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbOption3.CheckedChanged
        If swfrbOption3.Checked Then
            Me.swfupLast.Enabled = True
            Me.swfupLast.Focus()
        Else
            Me.swfupLast.Enabled = False
        End If
    End Sub

    Private Sub swfrbOption4_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbOption4.CheckedChanged
        If swfrbOption4.Checked Then
            Me.swfupEndStart.Enabled = True
            Me.swfupEndNumber.Enabled = True
            Me.swfupEndStart.Focus()
        Else
            Me.swfupEndStart.Enabled = False
            Me.swfupEndNumber.Enabled = False
        End If
    End Sub

    Private Sub swfrbSplit_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbSplit.CheckedChanged
        If swfrbSplit.Checked Then
            Me.swfupSplit.Enabled = True
            Me.swftxtSplitChar.Enabled = True
            Me.swftxtSplitChar.Focus()
        Else
            Me.swfupSplit.Enabled = False
            Me.swftxtSplitChar.Enabled = False
        End If
    End Sub

    Private Sub swfrbOption5_CheckedChanged(sender As Object, e As EventArgs) Handles swfrbOption5.CheckedChanged
        If swfrbOption5.Checked Then
            Me.swfupStartBegin.Enabled = True
            Me.swfupStartNumber.Enabled = True
            Me.swfupStartBegin.Focus()
        Else
            Me.swfupStartBegin.Enabled = False
            Me.swfupStartNumber.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Assigning the Decimal Value to Text converts it to a string, so each spinner shows the value
    ''' set in New when the form first appears.
    ''' </summary>
    Private Sub swffVarOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.swfupFirst.Text = Me.swfupFirst.Value
        Me.swfupFrom.Text = Me.swfupFrom.Value
        Me.swfupLast.Text = Me.swfupLast.Value
        Me.swfupEndStart.Text = Me.swfupEndStart.Value
        Me.swfupEndNumber.Text = Me.swfupEndNumber.Value
        Me.swfupSplit.Text = Me.swfupSplit.Value
        Me.swfupStartBegin.Text = Me.swfupStartBegin.Value
        Me.swfupStartNumber.Text = Me.swfupStartNumber.Value

    End Sub
    ''' <summary>
    ''' Spinner values are set after InitializeComponent because the controls exist only once it has
    ''' run; all start at 3 except the split spinner.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.swfupFirst.Value = 3
        Me.swfupFrom.Value = 3
        Me.swfupLast.Value = 3
        Me.swfupEndStart.Value = 3
        Me.swfupEndNumber.Value = 3
        Me.swfupStartBegin.Value = 3
        Me.swfupStartNumber.Value = 3
        Me.swfupSplit.Value = 1

    End Sub

    Private Sub TableLayoutPanel1_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel1.Paint

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Last split value the handler accepted; it starts at 0 and tells which side of zero the
    ''' spinner came from.
    ''' </summary>
    Dim previousValue As Integer
    Private Sub swfupSplit_ValueChanged(sender As Object, e As EventArgs) Handles swfupSplit.ValueChanged
        ' For example, stepping down from 1 gives 0 with previousValue 1, so Value becomes -1;
        ' stepping up from -1 gives 0 with previousValue -1, so Value becomes 1. Setting Value
        ' here raises ValueChanged again, and that nested run records the new nonzero value before
        ' this run records it too.
        If Me.swfupSplit.Value = 0 Then
            If previousValue = 1 Then
                Me.swfupSplit.Value = -1
            Else
                Me.swfupSplit.Value = 1
            End If
        End If
        previousValue = CInt(Me.swfupSplit.Value)
    End Sub
End Class
