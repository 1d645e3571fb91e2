' Runs the options dialog's lifecycle: it calls CuOptions.Clear_swffModifyProp each time the form
' is activated, lays out each options panel on load, and asks whether to save on close. The
' constructor that takes a vault stores the vault, the task configuration manager and the add-in
' folder path in form fields, and Load later passes oVault to the message-model list. The save
' prompt on closing appears only while blClosed is False.
Imports System.ComponentModel
Imports EPDM.Interop.epdm
Imports myPDMStandard
Imports myPDMStandard.Library
Imports myPDMtools.Library
Imports myPDMStandard2013
Imports CuOptionsLibrary
Imports TorteLin.PDMOutsourcing

Namespace myPDMtools
Partial Friend Class frmTaskOptions
    Inherits System.Windows.Forms.Form

    Private WithEvents swflRangeNameMenu As Label
    Private WithEvents swflRangeNameMenu1 As Label

    Private Sub frmTaskOptions_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Call CuOptions.Clear_swffModifyProp()
    End Sub
    Private Sub frmTaskOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If blClosed = False Then
            Dim vMsgResult = myPDMStandard.mcControl.ShowMessage((myPDMStandard.mcmyCAD.Traduction("myPDMtools.msg022", "", "", "", "", "")), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, Nothing, "")
            ' Yes closes with OK only when SaveOptions returns True. A failed save cancels the
            ' close, so the user's edits stay on screen. Cancel keeps the form open, and No closes
            ' with DialogResult.Cancel.
            Select Case vMsgResult
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    Dim myOk As Boolean = SaveOptions()
                    If myOk = False Then
                        e.Cancel = True
                    Else
                        MyBase.DialogResult = System.Windows.Forms.DialogResult.OK
                    End If
                Case Else
                    MyBase.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End Select
        End If
    End Sub
    Private Sub ucTaskOptions_Load(sender As Object, e As EventArgs) Handles Me.Load

        'expand treeview
        swftvOptions.ExpandAll()

        Dim pMargin As New Point(3, 3)
        ' Every panel shares one width taken from the General tab page. For example, a 500-pixel
        ' tab gives 497-pixel controls placed at (3,3), leaving a 3-pixel left margin.
        Dim pWidthcontrol As Integer = tpGeneral.Width - 3
        Dim pWidthOption As Integer = pWidthcontrol
        Dim pMarginOption As New Point(3, 3)

        'Options
        swfmcpOptions.Location = pMargin

        swfmcpOptions.Width = pWidthcontrol
        swfupLicence.Width = pWidthOption

        'AdvancedBOM
        swfupAdvancedBom.Location = pMargin

        swfupAdvancedBom.Width = pWidthcontrol
        ' Only X is reset here; this panel keeps its designer Y position.
        swfupAdvancedBomOptions.Location = New Point(3, swfupAdvancedBomOptions.Location.Y)

        swfupAdvancedBomOptions.Width = pWidthOption

        ' The user panel stays disabled unless the force-user option is checked.
        swfpUserAdvancedBOM.Enabled = swfcbAdvancedBOMForceUser.Checked

        'PDMRebuild
        swfcuPDMRebuild.Location = pMargin

        swfcuPDMRebuild.Width = pWidthcontrol

        swfcuPDMRebuildState.Width = pWidthControl

        'DocBundle
        CuGroup1.Location = pMargin

        CuGroup1.Width = pWidthcontrol

        CuOptions.Location = pMargin

        CuOptions.Width = pWidthContrOl

        PDMProperties_UserPanel1.Location = pMargin
        PDMProperties_UserPanel1.Width = pWidthcontrol

        CuCopyLink1.Location = pMargin
        CuCopyLink1.Width = pWidthcontrol

        ' The vault is assigned first so that it is already set when LoadPresenter runs.
        ListOfMsgModelsUc1.Vault = oVault
        ListOfMsgModelsUc1.LoadPresenter()

    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(v_riedmVault As IEdmVault11, ByRef r_rtcmTaskConfigMng As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData), _stAllFilesAddins As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            oVault = v_riedmVault
            rtcmTaskConfigMng = r_rtcmTaskConfigMng
            stPathFolderAddins = _stAllFilesAddins
        Catch ex As Exception

        End Try

    End Sub
    Private WithEvents LoadBackgroundWorker As New BackgroundWorker
    ''' <summary>
    ''' RunWorkerAsync raises DoWork on a thread-pool thread and throws InvalidOperationException if
    ''' the worker is already busy.
    ''' </summary>
    Private Sub LoadDataBackground()
        Me.LoadBackgroundWorker.RunWorkerAsync()
    End Sub

End Class 'frmUserConfig
End Namespace
