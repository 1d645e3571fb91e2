' Declares the contract for checking the validity of a named, versioned tool and for showing
' license and property windows.
Imports System.Windows.Forms
Imports Registrations.Service
Imports System.Windows

Namespace Registrations
    Public Interface iRegistrations
        ''' <summary>
        ''' Both check methods hand back remaining days through a ByRef argument, so callers pass a
        ''' variable to read it after the call.
        ''' </summary>
        Function CheckToolPDM(ByVal Editor As String, ByVal ToolName As String, ByVal Version As String, ByRef inLeftDays As Integer, ByVal stvaultName As String, ByVal stMacAddress As String, Optional ByVal blShowDialog As Boolean = False) As ValidityType
        Function CheckTool(ByVal Editor As String, ByVal ToolName As String, ByVal Version As String, ByRef LeftDays As Integer, Optional ByVal Synchro As Boolean = True) As ValidityType
        Sub ShowLicense(Optional ByVal Modal As Boolean = True, Optional ByVal blEpdm As Boolean = False, Optional ByVal stToolsName As String = "", Optional ByVal stToolsVersion As String = "")
        Sub ShowProperties(ByVal _Path As String, Optional ByVal Modal As Boolean = True)
    End Interface

End Namespace
