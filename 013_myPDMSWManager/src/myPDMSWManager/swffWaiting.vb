' Shows a waiting dialog while SolidWorks is launched on a worker thread. Load starts the worker
' and pumps messages until the thread leaves the Running state, and a timer repaints the form
' meanwhile. The dialog then closes with OK, or reports Abort if anything throws.
Namespace myPDMSWManager
Public NotInheritable Class swffWaiting
    Public blSolidWorksIsStarted As Boolean = False
    Public oParentForm As Form

    Public Sub New(stText As String)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initiation personnalisée après l'appel InitializeComponent().
        swflComment.Text = stText
    End Sub


    ''' <summary>
    ''' Keeps the message drawn while Load sits in its wait loop.
    ''' </summary>
    Private Sub swftRefresh_Tick(sender As Object, e As EventArgs) Handles swftRefresh.Tick
        Me.Refresh()
    End Sub

    Private Sub swffWaiting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            Dim mySwThread As New myPDMSWManager.myPDMSolidWorks.Thread_StartSW
            Dim swStartThread = New System.Threading.Thread(AddressOf mySwThread.StartSolidWorks)

            Me.swftRefresh.Start()
            Me.Visible = True
            Me.Refresh()

            swStartThread.Start()

            Do
                ' Keeps the UI responsive until the thread state is anything other than Running.
                Application.DoEvents()
            Loop While swStartThread.ThreadState = System.Threading.ThreadState.Running

            'end swProcess
            swStartThread.Abort()
            swStartThread = Nothing
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()


        Catch ex As Exception
            Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        End Try

    End Sub
End Class
End Namespace
