' Adds to the partial swffOptionPDF form three settable properties and a read-only property that
' returns the form's task configuration manager.
Imports myPDMStandard2013.myPDMPanel
Imports myPDMStandard2013
Imports DocPublication_2014.DocPublication
Namespace DocPublication
Partial Public Class swffOptionPDF
    Inherits System.Windows.Forms.Form

    Public Property DocBundleTask As Boolean
    Public Property _swVersion As String
    Public Property EnTypeOption As enmTypeOption

    Public ReadOnly Property getOptionsFormat As DocPublicationTaskConfigurationManagement(Of DocPublicationTaskConfigData)
        Get
            ' StoreData runs on every read of this property, before rtcmTaskConfigMng is returned.
            StoreData()
            Return rtcmTaskConfigMng
        End Get
    End Property

End Class
End Namespace
