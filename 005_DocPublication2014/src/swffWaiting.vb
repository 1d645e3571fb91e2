''' <summary>
''' Shows a waiting message while a worker thread starts SolidWorks, pumping window messages so the
''' form stays drawn and responsive. On Load a refresh timer starts and the form is shown, then a
''' thread runs Thread_StartSW.StartSolidWorks; once that thread leaves the Running state, the form
''' closes with DialogResult OK, while any exception sets DialogResult Abort instead.
''' </summary>
Public NotInheritable Class swffWaiting

    Public blSolidWorksIsStarted As Boolean = False

    Public oParentForm As Windows.Forms.Form


    Public Sub New(ByVal stText As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez tout code d’initialisation après l’appel de InitializeComponent().
        swflComment.Text = stText


    End Sub

    Private Sub swftRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swftRefresh.Tick
        Me.Refresh()
    End Sub


    Private Sub swffWaiting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim iTread As Thread_StartSW

        Try


            Dim myThread As System.Threading.Thread

            iTread = New Thread_StartSW
            myThread = New System.Threading.Thread(AddressOf iTread.StartSolidWorks)

            Me.swftRefresh.Start()

            Me.Visible = True
            Me.Refresh()

            myThread.Start()


            ' ThreadState 0 is Running, so this spins on DoEvents until the start-up thread
            ' finishes or otherwise stops running.
            Do
                Application.DoEvents()
            Loop While myThread.ThreadState = 0

            myThread.Abort()

            myThread = Nothing

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception

            Me.DialogResult = Windows.Forms.DialogResult.Abort

        End Try


    End Sub
End Class

Public Class Thread_StartSW

    Public Sub StartSolidWorks()
        Dim iSwApp As Object

        ' The registered ProgID is tried first and the interop class second; if both fail the
        ' local stays Nothing.
        Try
            iSwApp = CreateObject("SldWorks.Application")

        Catch ex As Exception
            Try
                iSwApp = New SolidWorks.Interop.sldworks.SldWorks()
            Catch ex2 As Exception
                iSwApp = Nothing
            End Try

        End Try


    End Sub

End Class
