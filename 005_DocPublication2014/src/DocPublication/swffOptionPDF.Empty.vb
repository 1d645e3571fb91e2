Imports System.Windows.Forms
Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMSWManager2013


Namespace DocPublication
Partial Public Class swffOptionPDF
    Inherits System.Windows.Forms.Form

End Class

End Namespace
