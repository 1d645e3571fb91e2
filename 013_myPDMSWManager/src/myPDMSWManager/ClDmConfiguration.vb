' Reads and changes the configurations of SolidWorks documents through the Document Manager. Files
' are opened through the ClDmDocument given to the constructor, worked on, and then closed with
' CloseDoc. The extension test from the base class decides which files may be renamed. Errors are
' logged through GetRDStandard(0) and reported as Nothing or False.
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swdocumentmgr
Imports myPDMStandard2013.StandardShared

Namespace myPDMSWManager

Public Class ClDmConfiguration
  Inherits SWdocumentMgrShared

  Private pswDataManager As SwDMApplication
  ''' <summary>
  ''' Supplies GetDocument, which opens a file as a SwDMDocument13 for the listing and renaming
  ''' methods.
  ''' </summary>
  Private mcDocument As ClDmDocument

  Public Sub New(ByRef swDataManager As SwDMApplication, ByRef swDocument As ClDmDocument)
    mcDocument = swDocument
    pswDataManager = swDataManager
  End Sub

  Public Function ConfigurationExist(swConfigurationMgr As SwDMConfigurationMgr, Name As String) As Boolean

    'verifica lesistenze della configurazione.
    '---------------------------------------------------------------------------------------

    Try

      Dim arConfigurationNames() As String = CType(swConfigurationMgr.GetConfigurationNames(), String())

      For inInd As Integer = 0 To arConfigurationNames.Length - 1
        ' The comparison is exact and case-sensitive, so "Default" does not match "default"; a
        ' manager that returns no names array ends in the catch and gives False.
        If arConfigurationNames(inInd) = Name Then
          Return True
        End If
      Next

      Return False

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
      Return False
    End Try

  End Function

  Public Function GetConfigurationByName(ByVal swDocument As SwDMDocument13, ConfigurationName As String) As SwDMConfiguration7
    Try

      ' Makes the Friend base helper public, adding only a second catch around it.
      Return _GetConfigurationByName(swDocument, ConfigurationName)

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
      Return Nothing
    End Try
  End Function

  Public Function GetConfigurationNames(PathName As String) As String()
    Dim swDocument As SwDMDocument13 = Nothing
    Try
      swDocument = mcDocument.GetDocument(PathName, True, SwDmDocumentOpenError.swDmDocumentOpenErrorFail)
      If swDocument Is Nothing Then Return Nothing

      Dim swConfigurationMgr As SwDMConfigurationMgr = swDocument.ConfigurationManager

      If swConfigurationMgr Is Nothing Then
        Return Nothing
      End If

      Return CType(swConfigurationMgr.GetConfigurationNames, String())

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
    Finally
      ' The Finally closes the document on every path after it was opened, including the early
      ' Nothing return and the exception path, which then falls through to the final Return
      ' Nothing.
      If Not swDocument Is Nothing Then swDocument.CloseDoc()
    End Try
    Return Nothing
  End Function

  ''' <summary>
  ''' Returns True only if the file opened, is a part or assembly by its extension and has a
  ''' configuration called _OldName; _Rename also copies the new name into the description.
  ''' </summary>
  Public Function SetConfigurationName(_PathName As String, _OldName As String, _NewName As String, _Rename as Boolean) As Boolean
    ' This call is outside the Try, so an exception from GetDocument is not logged here and
    ' reaches the caller.
    Dim swDocument As SwDMDocument13 = mcDocument.GetDocument(_PathName, False, SwDmDocumentOpenError.swDmDocumentOpenErrorFail)

    Try

      If swDocument Is Nothing Then Return False

      Dim stFileType As SwDmDocumentType = _GetDocumentTypeByName(_PathName)

      ' Drawings and unknown extensions, such as a .SLDDRW file, are left untouched and give
      ' False.
      Select Case stFileType
        Case SwDmDocumentType.swDmDocumentPart, SwDmDocumentType.swDmDocumentAssembly
          Dim swConfiguration As SwDMConfiguration10 = swDocument.ConfigurationManager.GetConfigurationByName(_OldName)
          If Not swConfiguration Is Nothing Then
            swConfiguration.Name2 = _NewName
            If _Rename Then swConfiguration.Description = _NewName
            ' Saving before closing is what keeps the new name; an exception here is logged and
            ' gives False.
            swDocument.Save()
            swDocument.CloseDoc()
            Return True
          Else
            Return False
          End If

        Case Else
          Return False

      End Select

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)

      Return False
    Finally
      If Not swDocument Is Nothing Then swDocument.CloseDoc()

    End Try

  End Function


End Class

End Namespace
