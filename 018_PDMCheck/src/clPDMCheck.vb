Imports EPDM.Interop.epdm
Imports myPDMStandard2013.myPDMtools

''' <summary>
''' The entry of PDMCheck from the add-in's menu: opens the selection of the folder and checks on
''' the folder given, translated; the checks and their results run from there.
''' </summary>
Public Class clPDMCheck
    Private ReadOnly myPDMStandard As myPDMStandard2013.Standard
    Private ReadOnly edmVault As IEdmVault9
    Private ReadOnly blOptionActivate As Boolean
    Private ReadOnly lstPreview As List(Of String)
    Private ReadOnly sPassWord As String
    Private ReadOnly sSQLUser As String
    Private rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData)

    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _edmVault As IEdmVault9, ByVal _blOptionActivate As Boolean, ByVal _lstPreview As List(Of String),
                   ByVal _sPassWord As String, ByVal _sSQLUser As String, ByVal _rcmConfigManagement As myPDMtools_SaveLoadOptions(Of TaskConfigData))
        myPDMStandard = _myPDMStandard
        edmVault = _edmVault
        blOptionActivate = _blOptionActivate
        lstPreview = _lstPreview
        sPassWord = _sPassWord
        sSQLUser = _sSQLUser
        rcmConfigManagement = _rcmConfigManagement
    End Sub

    ''' <summary>
    ''' Shows the selection on the folder (0: none chosen yet) until it is closed or hands over to
    ''' the results; the folder history it kept is then in the configuration.
    ''' </summary>
    Public Function PDMCheck_Work(ByVal FolderID As Integer, ByVal sVersion As String) As Boolean
        myPDMStandard.myCAD_WriteInLog("PDMCheck " & sVersion & ", folder " & FolderID)
        ' Not disposed here: once the checks are done it only hides, and the results go back to it.
        Dim frmSelection As New swffSelection(edmVault, blOptionActivate, lstPreview, sPassWord, sSQLUser, myPDMStandard, rcmConfigManagement, FolderID)
        myPDMStandard.mcmyCAD.TraductionsForm(frmSelection, frmSelection, Nothing)
        frmSelection.ShowDialog()
        Return True
    End Function

End Class
