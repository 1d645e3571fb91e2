' Measures SolidWorks assemblies through the Document Manager: how deep sub-assemblies are nested,
' and how many entries in a reference search come back flagged True. The ClDmDocument given to the
' constructor opens files and sorts them by extension, and the application object supplies the
' search options. Both public methods return -1 for a path that is not an assembly or after a
' logged exception. GetAssemblyLevelCount starts the recursive TraverseLevel at level 1 and reads
' back the deepest level it recorded.
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swdocumentmgr
Imports myPDMStandard2013.StandardShared

Namespace myPDMSWManager

Public Class ClDmAssembly
  Inherits SWdocumentMgrShared

  Private pswDataManager As SwDMApplication
  Private mcDocument As ClDmDocument

#Region "Costruzione"
  Public Sub New(ByRef swDataManager As SwDMApplication, ByRef oDocument As ClDmDocument)
    mcDocument = oDocument
    pswDataManager = swDataManager
  End Sub

#End Region
  Public Function GetAssemblyLevelCount(ByRef swDocument As SwDMDocument13) As Integer
    Try

      Dim stPath As String = swDocument.FullName

      If mcDocument.GetDocumentTypeByName(stPath) <> SwDmDocumentType.swDmDocumentAssembly Then Return -1

      Dim inLevelMax = 0
      ' inLevelMax is passed by reference through the whole recursion, so an assembly with no
      ' sub-assembly references returns 1, and a chain of top assembly, sub-assembly and nested
      ' sub-assembly returns 3.
      TraverseLevel(stPath, 1, inLevelMax)
      Return inLevelMax

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
    End Try

    Return -1
  End Function

  ''' <summary>
  '''   Get the number of componentes
  ''' </summary>
  Public Function GetVirtualComponentsCount(ByRef swDocument As SwDMDocument13) As Integer
    Try

      Dim stPath As String = swDocument.FullName

      If mcDocument.GetDocumentTypeByName(stPath) <> SwDmDocumentType.swDmDocumentAssembly Then Return -1

      Dim options = pswDataManager.GetSearchOptionObject()

      Dim contained As Object = Nothing
      Dim searchConstraints As Object = Nothing
      Dim resolved As Object = Nothing

      Dim out As Integer = 0
      ' The call fills three output arrays, but only the searchConstraints array is read, and the
      ' result is the number of its True entries, e.g. {True, False, True} gives 2.
      Dim resultDependencies = CType(swDocument.GetAllExternalReferences4(options, contained, searchConstraints, resolved), String())
      Dim resolvedArray = CType(searchConstraints, Boolean())
      For Each item As Boolean In resolvedArray
        If item = True Then out += 1
      Next
      Return out

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
    End Try

    Return -1
  End Function

  ''' <summary>
  ''' Depth-first walk that raises inLevelMax to the deepest level reached; each recursive call gets
  ''' inLevel + 1 as a new value, so sibling branches start from the same depth.
  ''' </summary>
  Private Sub TraverseLevel(ByVal stPathName As String, ByRef inLevel As Integer, ByRef inLevelMax As Integer)

    Dim docSpec As SwDMDocument13 = mcDocument.GetDocument(stPathName, True, SwDmDocumentOpenError.swDmDocumentOpenErrorFail)

    ' The level is recorded before the type check, so even a path that turns out not to be an
    ' assembly counts as one level.
    If inLevel > inLevelMax Then inLevelMax = inLevel

    If mcDocument.GetDocumentTypeByName(stPathName) <> SwDmDocumentType.swDmDocumentAssembly Then
      Exit Sub
    End If

    Dim options = pswDataManager.GetSearchOptionObject()

    Dim contained As Object = Nothing
    Dim searchConstraints As Object = Nothing
    Dim resolved As Object = Nothing

    Dim dependencies = CType(docSpec.GetAllExternalReferences4(options, contained, searchConstraints, resolved), String())

    ' Only referenced files whose extension marks them as assemblies are followed, so parts and
    ' drawings never add depth.
    For Each filePath As String In dependencies
      If mcDocument.GetDocumentTypeByName(filePath) = SwDmDocumentType.swDmDocumentAssembly Then TraverseLevel(filePath, inLevel + 1, inLevelMax)
    Next

  End Sub

End Class

End Namespace
