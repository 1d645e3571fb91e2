' Declares part of a SOLIDWORKS PDM add-in class implementing IEdmAddIn5, with fields for the
' vault, command manager, current command and option controls.
Imports System.Windows.Interop
Imports EPDM.Interop.epdm


Namespace myPDMtools
Partial Public Class Generate
    Implements IEdmAddIn5
    Private _riedmGlobalVault As IEdmVault11
    Private _riedmCmdMgr As IEdmCmdMgr5
    Private _redmCmd As EdmCmd
    Private spOptions As ucTaskOption
    Private spOptionsTools As ucOptionTools
    Private stPathInstallPDM As String
    Private blNewStrucureAddins As Boolean
    Private filesNumberInstallPDM As String
    Private blTaskStart As Boolean
    Private nmRegistration As enmLicence

    ''' <summary>
    ''' The constructor does nothing, so every field starts as Nothing, False or its enum's zero
    ''' value.
    ''' </summary>
    Sub New()
    End Sub
End Class
End Namespace
