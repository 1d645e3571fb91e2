' A dialog that displays check-in options supplied by its caller. On load it translates its own
' controls through the standard object, then copies the line count, check-in type, comment and
' replace flag from the options object into the controls. OK and Cancel only set the dialog result
' and close, and no code in this form writes edited values back into the options object.
Imports EPDM.Interop.epdm

Public Class frmCheckInSettings

    Dim myCADstandard As myPDMStandard2013.Standard

    Dim clTag As clDeclare.clCheckInOptions

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Load depends on the standard object stored here for translation and error logging.
    ''' </summary>
    Public Sub New(ByVal _myCADstandard As myPDMStandard2013.Standard, ByVal _Tag As clDeclare.clCheckInOptions)

        ' This call is required by the designer.
        InitializeComponent()

        myCADstandard = _myCADstandard

        clTag = _Tag

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCheckInSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            myCADstandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
            If clTag IsNot Nothing Then
                swftxtNomberLigne.Text = CStr(clTag.sNbrLignes)
                ' Maps each check-in type to combo position 0, 1 or 2; any other value leaves the
                ' current selection unchanged.
                Select Case clTag.enCkeckInType
                    Case clDeclare.CheckinType.eSameState
                        swfcbCheckinOptions.SelectedIndex = 0
                    Case clDeclare.CheckinType.eNotCheckIn
                        swfcbCheckinOptions.SelectedIndex = 1
                    Case clDeclare.CheckinType.eCheckIn
                        swfcbCheckinOptions.SelectedIndex = 2
                End Select
                swftbComment.Text = clTag.sComment
                swfcbReplaceCheckin.Checked = clTag.ReplaceCheckin
            End If

        Catch ex As Exception
            myCADstandard.myCAD_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    Private Sub swfcbCheckinOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swfcbCheckinOptions.SelectedIndexChanged

    End Sub
End Class
