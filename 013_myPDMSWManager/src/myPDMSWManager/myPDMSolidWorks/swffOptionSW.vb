' Shows a dialog that edits SolidWorks option streams through the embedded UcSWOptions control.
' The caller sets sOptions, swapp, stFormat and intLanguage, then calls loadData before showing
' the form. loadData passes these values to the control and sets the translated captions. OK
' replaces sOptions with the control's saved data, and Reset clears it and returns Retry.
Imports System.IO
Imports myPDMStandard2013

Namespace myPDMSWManager.myPDMSolidWorks
Public Class swffOptionSW
#Region "Create New Form"
    ''' <summary>
    ''' Stores the version on this form and in rd_Global, and raises its NewVersion flag, before the
    ''' designer builds the controls.
    ''' </summary>
    Public Sub New(ByVal VersionSW As Application.e_swVersion)
        SWVersion = VersionSW
        rd_Global.NewVersion = True
        rd_Global.versionSW = VersionSW
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub
#End Region

    Public Property sOptions As Dictionary(Of String, Stream)
    Public Property swapp As Global.SolidWorks.Interop.sldworks.SldWorks
    Public Property stFormat As String
    Public Property intLanguage As Integer

    Public Property SWVersion As Application.e_swVersion

    Public Function loadData() As Boolean
        Try
            ' Returns False if the control cannot load the options. An exception also skips Return
            ' True, so the function then yields False.
            If Not UcSWOptions.LoadData(sOptions, True, intLanguage, swapp, SWVersion) Then Return False
            ' Sets the language used by Traduction2 before the captions below are fetched.
            UcSWOptions._RDStandard.mcmyCAD.languageOptions = CType(intLanguage, myPDMStandard2013.clmyCAD.e_Languages)
            UcSWOptions.SelectFormat = stFormat

            UserPanel1.Text = UcSWOptions._RDStandard.mcmyCAD.Traduction2("UcSWOptionsmsg025", "", "", "", "", "", "")
            swfbOk.Text = UcSWOptions._RDStandard.mcmyCAD.Traduction2("UcSWOptionsmsg026", "", "", "", "", "", "")
            swfbCancel.Text = UcSWOptions._RDStandard.mcmyCAD.Traduction2("UcSWOptionsmsg027", "", "", "", "", "", "")
            swfbReset.Text = UcSWOptions._RDStandard.mcmyCAD.Traduction2("UcSWOptionsmsg028", "", "", "", "", "", "")

            Me.Text = UcSWOptions._RDStandard.mcmyCAD.Traduction2("UcSWOptionsmsg029", "", "", "", "", "", "")

            Return True
        Catch ex As Exception

        End Try
    End Function

    Private Sub swfbOk_Click(sender As Object, e As EventArgs) Handles swfbOk.Click
        ' Kept in the property so the caller can read the edited options after the dialog closes.
        sOptions = UcSWOptions.SaveData()
    End Sub

    Private Sub swffOptionSW_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub swfbReset_Click(sender As Object, e As EventArgs) Handles swfbReset.Click
        Dim inR As Integer = MessageBox.Show(Me, UcSWOptions._RDStandard.mcmyCAD.Traduction2("UcSWOptionsmsg024", "", "", "", "", "", ""), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If inR = Windows.Forms.DialogResult.Yes Then
            ' Runs only on Yes. The options are dropped, and setting DialogResult to Retry on a
            ' modal form closes it with that result.
            sOptions = Nothing
            Me.DialogResult = Windows.Forms.DialogResult.Retry
        End If
    End Sub
End Class
End Namespace
