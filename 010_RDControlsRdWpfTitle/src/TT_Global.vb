' Shared constants plus a lazily created standard object: the first read of rdStandard builds it
' and loads the translation XML named by NLS_RESSOURCE, and later reads return the same instance.
Imports myPDMStandard2013

Public Class TT_Global
   Public Const RD_PASSWORD As String = "<password>"
   Public Const PRODUCT_NAME As String = "RdWpfTitle"
   Public Const NLS_RESSOURCE As String = "RD.Controls.RdWpfTitle.NLSTraduction.xml"

#Region "Membres cachés"

   Private Shared _rdStandard As myPDMStandard2013.Standard

#End Region

#Region "Properties"

   Public Shared ReadOnly Property rdStandard() As myPDMStandard2013.Standard
      Get
         If _rdStandard Is Nothing Then
            _rdStandard = New myPDMStandard2013.Standard("FARO2014", -1, "")
            _rdStandard.mcmyCAD.LoadXml(NLS_RESSOURCE)
         End If
         Return _rdStandard
      End Get
   End Property

#End Region

End Class
