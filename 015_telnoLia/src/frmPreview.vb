''' <summary>
''' Shows an image passed in by the caller and closes when its button is clicked. On load it logs,
''' restores the saved form state and then applies translations. On closing it logs and saves that
''' state.
''' </summary>
Public Class frmPreview

    ''' <summary>
    ''' The image is assigned only after InitializeComponent, once swfpbPreview exists.
    ''' </summary>
    Public Sub New(ByVal oImage As Image)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.swfpbPreview.Image = oImage

    End Sub

    Private Sub frmPreview_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myCADstandard.ralreTia_WriteInLog("Close Preview (SelectFilesAndFolders)", False, Nothing)
        myCADstandard.mcControl.SaveFormState(Me, "", "", "", "")
    End Sub

    Private Sub frmPreview_Load(sender As Object, e As EventArgs) Handles Me.Load
        myCADstandard.ralreTia_WriteInLog("Show Preview (SelectFilesAndFolders)", False, Nothing)
        myCADstandard.mcControl.GetFormState(Me, "", "", "", "")
        myCADstandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)
    End Sub

    Private Sub swfbClose_Click(sender As Object, e As EventArgs) Handles swfbClose.Click
        Me.Close()
    End Sub
End Class
