' Adds one public Boolean flag that callers can read and set to this partial user control.
Imports myPDMStandard2013
Imports IconLibrary
Imports myPDMStandard2013.myPDMSWManager.swTools
Imports OfficeOpenXml
Imports VB = Microsoft.VisualBasic
Imports System.Xml.XPath

Namespace TaskProperties
Partial Friend Class ucTaskProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Being auto-implemented, it starts False and setting it runs no code here.
    ''' </summary>
    Public Property FreeVariableOnly As Boolean

End Class
End Namespace
