' Reads SolidWorks document information without running the CAD program. A shared base class finds
' configurations of a Document Manager document and sorts files into part, assembly or drawing by
' their extension. The application class finds the newest installed SolidWorks release and its
' install folder in the local machine registry. Each lookup method catches its own exceptions,
' logs them through GetRDStandard(0) and returns a neutral value instead.
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swdocumentmgr
Imports myPDMStandard2013.StandardShared

Namespace myPDMSWManager

''' <summary>
''' Base for the Document Manager wrapper classes, so that each one gets the same configuration
''' lookup and the same extension test.
''' </summary>
Public MustInherit Class SWdocumentMgrShared

  'deriva dai metodi di recupero dei dati della shared della explorer
  'che sono oggetto general purpose e preferibile recuperare da una libreria dedicata
  'e non da un plugin di interfaccia utente

  Friend Function _GetConfigurationByName(ByVal swDocument As SwDMDocument13, ByVal ConfigurationName As String) As SwDMConfiguration7
    Try

      Dim swConfigurationMgr As SwDMConfigurationMgr = swDocument.ConfigurationManager

      ' A document without a configuration manager gives Nothing, the same result as a failed
      ' lookup or an exception.
      If swConfigurationMgr Is Nothing Then
        Return Nothing
      End If

      Return swConfigurationMgr.GetConfigurationByName(ConfigurationName)

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
      Return Nothing
    End Try
  End Function
  Function _GetDocumentTypeByName(PathName As String) As SwDmDocumentType

    Try

      ' Uppercasing makes the match case-insensitive: "Bracket.SldPrt" gives ".SLDPRT" and so a
      ' part, while a path with no extension gives an empty string and falls to Unknown.
      Dim stExt As String = IO.Path.GetExtension(PathName).ToUpper


      Select Case stExt

        Case ".SLDPRT", ".EPRT", ".PRTDOT", ".SLDLFP", ".PRT"
          Return SwDmDocumentType.swDmDocumentPart

        Case ".SLDASM", ".EASM", ".ASMDOT", ".ASM"
          Return SwDmDocumentType.swDmDocumentAssembly

        Case ".SLDDRW", ".EDRW", ".DRWDOT", ".DRW"
          Return SwDmDocumentType.swDmDocumentDrawing

        Case Else
          Return SwDmDocumentType.swDmDocumentUnknown

      End Select


    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
      Return SwDmDocumentType.swDmDocumentUnknown
    End Try
  End Function


End Class

Public Class ClDmApplication
  Inherits SWdocumentMgrShared

  ''' <summary>
  ''' Document Manager application handed in by the caller; in this class it is only stored.
  ''' </summary>
  Private pswDataManager As SwDMApplication

#Region "Costruzione"
  Public Sub New(ByRef swDataManager As SwDMApplication)
    pswDataManager = swDataManager
  End Sub
#End Region


  Public Function GetSolidWorksFolder(Optional stVersion As String = "") As String

    'verifica la cartella di installazione
    '-------------------------------------------------------------
    Try

      ' An empty version means the newest release found by GetLastInstalledSolidWorksVersion, such
      ' as "2020"; if that returns -1 or 0, that number is used as the version text.
      If stVersion = "" Then
        stVersion = CStr(GetLastInstalledSolidWorksVersion)
      End If

      Dim rk As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\SolidWorks\SolidWorks " & stVersion.ToString & "\Setup")

      ' A missing Setup key for the chosen version gives an empty string.
      If Not rk Is Nothing Then
        Dim stFolder As String = CType(rk.GetValue("SolidWorks Folder", 0), String)
        rk.Close()
        Return stFolder
      Else
        Return ""
      End If

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
      Return ""
    End Try
  End Function

  Public Function GetLastInstalledSolidWorksVersion() As Integer

    Try

      Dim rkSolidWorks As Microsoft.Win32.RegistryKey
      Dim rkSolidWorksBase As Microsoft.Win32.RegistryKey
      Dim inRetVal As Integer

      ' Without the SolidWorks base key there is nothing to probe, so -1 is returned; the key is
      ' opened only to test it and is closed at once.
      rkSolidWorksBase = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\SolidWorks")

      If rkSolidWorksBase Is Nothing Then
        Return -1
      End If
      rkSolidWorksBase.Close()

      ' Probes every year from 2000 to 2020 in ascending order and keeps the last one whose key
      ' exists, so with keys for 2018 and 2020 the result is 2020; a release after 2020 is not
      ' seen.
      For i As Integer = 2000 To 2020
        rkSolidWorks = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\SolidWorks\SolidWorks " & i.ToString)
        If Not rkSolidWorks Is Nothing Then
          rkSolidWorks.Close()
          inRetVal = i
        End If
      Next

      ' If the base key exists but no year matches, inRetVal keeps its default and 0 is returned.
      Return inRetVal

    Catch ex As Exception
      GetRDStandard(0).myCAD_WriteErrInLog(ex, Err, Nothing)
      Return -1
    End Try

  End Function

End Class

End Namespace
