Imports System.IO
Imports SolidWorks.Interop.swdocumentmgr

Namespace myPDMSWManager
''' <summary>
''' Reads CAD files without the CAD program: the document-manager helpers, all on one document
''' manager opened with the caller's licence key, as SolidWorks is for the CAD program's helpers.
''' </summary>
Public Class SWDocumentManager
    Public swDataManager As SwDMApplication = Nothing
    Public mcApplication As ClDmApplication = Nothing
    Public mcDocument As ClDmDocument = Nothing
    Public mcConfiguration As ClDmConfiguration = Nothing
    Public mcProperties As ClDmProperties = Nothing
    Public mcDrawing As ClDmDrawing = Nothing
    Public mcAssembly As ClDmAssembly = Nothing

    ''' <summary>
    ''' A supplied writer becomes pLogFile, where the helpers write their errors.
    ''' </summary>
    Public Sub New(ByVal stLicenceKey As String, Optional ByVal oLogFile As StreamWriter = Nothing, Optional ByVal stLogFile As String = "")
        swDataManager = New SwDMClassFactory().GetApplication(stLicenceKey)
        mcApplication = New ClDmApplication(swDataManager)
        mcDocument = New ClDmDocument(swDataManager)
        ' The configuration, drawing and assembly helpers open their files through mcDocument,
        ' and the property helper finds configurations through mcConfiguration.
        mcConfiguration = New ClDmConfiguration(swDataManager, mcDocument)
        mcProperties = New ClDmProperties(swDataManager, mcConfiguration)
        mcDrawing = New ClDmDrawing(swDataManager, mcDocument)
        mcAssembly = New ClDmAssembly(swDataManager, mcDocument)
        If oLogFile IsNot Nothing Then pLogFile = oLogFile
    End Sub

    ''' <summary>The document manager the helpers share, as 022's reference scan asks for it.</summary>
    Public Function GetDataManager() As SwDMApplication
        Return swDataManager
    End Function

    ''' <summary>
    ''' Only drops the references, as SolidWorks.Close does.
    ''' </summary>
    Public Sub Close()
        mcAssembly = Nothing
        mcDrawing = Nothing
        mcProperties = Nothing
        mcConfiguration = Nothing
        mcDocument = Nothing
        mcApplication = Nothing
        swDataManager = Nothing
    End Sub
End Class
End Namespace
