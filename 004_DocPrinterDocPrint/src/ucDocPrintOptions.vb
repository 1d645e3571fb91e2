' A user control for editing the options of a DocPrinter task: which SolidWorks, Excel and Word
' documents to generate, whether to use the last or the referenced version, and an optional
' context menu entry. LoadData must run first, because it builds the configuration manager from a
' saved string and copies its values into the controls. StoreData copies the controls back into
' that manager and serialises it. The SolidWorks options dialog works on the same manager and may
' replace it before StoreData runs.
#Region " Imports "
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports EPDM.Interop
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.LibraryOptions
#End Region

Public Class ucDocPrintOptions

    ''' <summary>
    ''' Stays Nothing until LoadData runs, so calling StoreData or opening the SolidWorks dialog
    ''' before that fails.
    ''' </summary>
    Private rtcmTaskConfigMng As DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)
    Public cTools As New Talsaro.ePDMCore.Library.Tools

    Public GenerateMode As Integer

    Public BlEpdmGateway As Boolean

    ''' <summary>
    ''' Reads the checkbox directly, so it reflects unsaved edits too.
    ''' </summary>
    Public ReadOnly Property IsContextMenuActive() As Boolean
        Get
            Return ckbMenu.Checked
        End Get
    End Property

    Public ReadOnly Property getNameContextMenu() As String
        Get
            Return txtCmdMenu.Text
        End Get
    End Property

    Private _EnableMenu As Boolean = True

    Private _ValidatedFont As Font
    Private _DefautFont As Font

    Private myPDMStandard As myPDMStandard2013.Standard
    Private edmVault As EPDM.Interop.epdm.EdmVault5

    Private blLoad As Boolean
    
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub LoadData(ByVal stLoadConfig As String, ByVal _edmVault As EPDM.Interop.epdm.EdmVault5, ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _stNameTask As String)
        Try
            Me.myPDMStandard = _myPDMStandard
            Me.edmVault = _edmVault

            ' Créer une nouvelle instance de mon objet tache converter
            rtcmTaskConfigMng = New DocPrintTaskConfigurationManagement(Of DocPrintTaskConfigData)

            ' Charger les données sauvegardées
            rtcmTaskConfigMng.LoadConfigurationFromConfigString(stLoadConfig)

            ckbMenu.Checked = rtcmTaskConfigMng.Configuration.AddMenuEntry
            txtCmdMenu.Text = rtcmTaskConfigMng.Configuration.StNameMenuEntry
         
            txtCmdMenu.Enabled = ckbMenu.Checked
            ' A saved name that is empty gets a default built from the task name, so task "Print"
            ' gives "DocPrinter-Print".
            If txtCmdMenu.Text = "" Then
                txtCmdMenu.Text = "DocPrinter-" & _stNameTask
            End If


            swfcbSolidWorks.Checked = rtcmTaskConfigMng.Configuration.blGenerateSW
            swfcbExcel.Checked = rtcmTaskConfigMng.Configuration.blGenerateExcel
            swfcbWord.Checked = rtcmTaskConfigMng.Configuration.blGenerateWord

            ' The Boolean picks one radio button: False selects the last version and True selects
            ' the referenced version. StoreData saves only the referenced-version button.
            Select Case rtcmTaskConfigMng.Configuration.GetRefVersion
                Case False
                    swfrbLastVersion.Checked = True
                    swfrbRefVersion.Checked = False
                Case True
                    swfrbLastVersion.Checked = False
                    swfrbRefVersion.Checked = True
            End Select

           
            ' Reached only when every step above succeeded; any exception skips it and is logged.
            blLoad = True
            
        Catch ex As Exception
            ' The error is logged and not rethrown, so the controls may be left partly filled.
            myPDMStandard.myCAD_WriteInLog("Error in LoadData")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    Public Function StoreData() As String
        Try

            ' The checkbox values are written into the current manager, which may be the one the
            ' SolidWorks dialog returned.
            rtcmTaskConfigMng.Configuration.blGenerateSW = swfcbSolidWorks.Checked
            rtcmTaskConfigMng.Configuration.blGenerateExcel = swfcbExcel.Checked
            rtcmTaskConfigMng.Configuration.blGenerateWord = swfcbWord.Checked

            rtcmTaskConfigMng.Configuration.AddMenuEntry = ckbMenu.Checked

            rtcmTaskConfigMng.Configuration.StNameMenuEntry = txtCmdMenu.Text

            rtcmTaskConfigMng.Configuration.GetRefVersion = swfrbRefVersion.Checked

            ' Créer la variable qui va stocker le résultat
            Dim _StoredData As String = ""

            ' Sauvegarder la configuration de la tâche
            If Not rtcmTaskConfigMng.SaveConfigurationToConfigString(_StoredData) Then
                Throw New InvalidOperationException("The DocPrinter settings could not be serialised.")
            End If

            ' If saving fails, the error is passed to the caller and nothing is returned.
            Return _StoredData
        Catch ex As Exception
            ' A bare Throw rethrows the error with its original stack trace.
            Throw
        End Try
    End Function

    Private Sub swfOptionsSW_Click(sender As Object, e As EventArgs) Handles swfOptionsSW.Click

        Dim frmDlg As New frmDocPrintOptionSW

        frmDlg.loadData(Me.myPDMStandard, rtcmTaskConfigMng)

        If frmDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only on OK does the manager returned by the dialog replace the current one; on any
            ' other result the existing manager is kept.
            rtcmTaskConfigMng = frmDlg.GetOptions
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmDlg.Dispose()
        frmDlg = Nothing

    End Sub

    Private Sub ckbMenu_CheckedChanged(sender As Object, e As EventArgs) Handles ckbMenu.CheckedChanged
        ' Keeps the name box editable only while the menu entry is enabled, matching the state
        ' LoadData sets.
        txtCmdMenu.Enabled = ckbMenu.Checked
    End Sub

    Private Sub swfcbSolidWorks_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbSolidWorks.CheckedChanged
      
    End Sub
End Class
