' Converts between FileExtension values and dotted extension strings, and reports which
' conversions are offered. GetExtension and GetFormat are inverse mappings built on the enum
' member names. A leading underscore in a member name, as in _3DXML and _STEP, is dropped for the
' string form. The string overloads of GetImageIndex and IsConversionSupported resolve text
' through GetFormat before calling their FileExtension overloads.
Imports System.Linq
Imports DocBundle.Core.Extension

Namespace Core.Extension
  Public Class FileExtensionMgr
#Region " Interface functions"

    ''' <summary>
    ''' Get extension from enum.
    ''' </summary>
    Public Shared Function GetExtension(ByVal [format] As FileExtension) As String
      ' For a value that is not a named member, GetName returns Nothing, and the StartsWith call
      ' below then throws.
      Dim extension As String = [Enum].GetName(GetType(FileExtension), [format])

      ' Only one leading underscore is removed. _3DXML becomes ".3DXML", while X_T keeps its inner
      ' underscore as ".X_T".
      If extension.StartsWith("_") Then extension = extension.Remove(0, 1)

      extension = "." + extension

      Return extension
    End Function

    ''' <summary>
    ''' Get enum from string.
    ''' </summary>
    Public Shared Function GetFormat(ByVal [extension] As String) As FileExtension
      ' The extension is accepted with or without its dot, and only one leading dot is dropped. A
      ' Nothing argument throws here.
      If [extension].StartsWith(".") Then [extension] = [extension].Remove(0, 1)

      Dim enumArray As Array = [Enum].GetValues(GetType(FileExtension))

      For i As Integer = 0 To enumArray.Length - 1
        Dim enumExtension As String = [Enum].GetName(GetType(FileExtension), enumArray(i))

        ' The input is upper-cased but the member name is compared as declared. So "3dxml" matches
        ' _3DXML through the "_" prefix, and "pdf" matches PDF.
        If [extension].ToUpper.Equals(enumExtension) OrElse ("_" + [extension].ToUpper).Equals(enumExtension) Then
          Return CType(enumArray(i), FileExtension)
        End If
      Next

      ' This is also the result for an empty string or for text that names no member.
      Return FileExtension.UNKOWN
    End Function


    ''' <summary>
    ''' Get ImageIndex from string.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal [extension] As String) As ImageIndex
      ' An unrecognised string reaches the enum overload as UNKOWN.
      Return GetImageIndex(GetFormat([extension]))
    End Function

    ''' <summary>
    ''' The list always starts with PDF and ends with the source format, unless the source is
    ''' already in the list. For example, SLDPRT gives 27 entries: PDF, the six from SMG to TIF, the
    ''' fourteen from _3DXML to AMF, DWG, DXF, EPRT, PRT, VDA, then SLDPRT. DOCX gives only PDF and
    ''' DOCX, and PDF gives only PDF.
    ''' </summary>
    Public Shared Function PossibleConvertion(extension As FileExtension) As List(Of FileExtension)
      Dim ls As New List(Of FileExtension) From {
      FileExtension.PDF
      }

      If (extension = FileExtension.SLDPRT OrElse extension = FileExtension.SLDASM OrElse extension = FileExtension.SLDDRW) Then
        ls.Add(FileExtension.SMG)
        ls.Add(FileExtension.AI)
        ls.Add(FileExtension.JPG)
        ls.Add(FileExtension.PNG)
        ls.Add(FileExtension.PSD)
        ls.Add(FileExtension.TIF)
        ' Parts and assemblies share this block, and drawings skip it.
        If (extension = FileExtension.SLDPRT OrElse extension = FileExtension.SLDASM) Then
          ls.Add(FileExtension._3DXML)
          ls.Add(FileExtension.SAT)
          ls.Add(FileExtension.CGR)
          ls.Add(FileExtension.HCG)
          ls.Add(FileExtension.HSF)
          ls.Add(FileExtension.IGS)
          ls.Add(FileExtension.XAML)
          ls.Add(FileExtension.X_T)
          ls.Add(FileExtension.X_B)
          ls.Add(FileExtension._STEP)
          ls.Add(FileExtension.STL)
          ls.Add(FileExtension.U3D)
          ls.Add(FileExtension.WRL)
          ls.Add(FileExtension.AMF)
        End If
        ' DWG and DXF are added for parts and drawings, not for assemblies.
        If (extension = FileExtension.SLDPRT OrElse extension = FileExtension.SLDDRW) Then
          ls.Add(FileExtension.DWG)
          ls.Add(FileExtension.DXF)
        End If
        If (extension = FileExtension.SLDPRT) Then
          ls.Add(FileExtension.EPRT)
          ls.Add(FileExtension.PRT)
          ls.Add(FileExtension.VDA)
        ElseIf (extension = FileExtension.SLDASM) Then
          ls.Add(FileExtension.EASM)
          ls.Add(FileExtension.ASM)
        ElseIf (extension = FileExtension.SLDDRW) Then
          ls.Add(FileExtension.DRW)
          ls.Add(FileExtension.EDRW)
        End If
      End If

      ' This keeps the identity conversion in the list without adding PDF twice when the source is
      ' PDF.
      If Not ls.Contains(extension) Then
        ls.Add(extension)
      End If

      Return ls
    End Function

    Public Shared Function IsConversionSupported(ByVal fromExtension As String, ByVal toExtension As String) As Boolean
      ' Empty or Nothing input is rejected before lookup. Two non-empty but unrecognised strings
      ' both map to UNKOWN, so they return True through the equality test in the enum overload.
      If String.IsNullOrEmpty(fromExtension) Then Return False
      If String.IsNullOrEmpty(toExtension) Then Return False

      Return IsConversionSupported(GetFormat(fromExtension), GetFormat(toExtension))
    End Function

    Public Shared Function IsConversionSupported(ByVal fromExtension As FileExtension, ByVal toExtension As FileExtension) As Boolean
      ' Any format converts to itself, including UNKOWN to UNKOWN.
      If fromExtension = toExtension Then Return True

      ' Beyond identity, the answer depends only on the source and toExtension is never checked,
      ' so XLSX to DWG returns True. PDF and GIF sources fall to Case Else and return False unless
      ' the target is the same format.
      Select Case fromExtension
        Case FileExtension.SLDASM, FileExtension.SLDPRT, FileExtension.SLDDRW, FileExtension.ASM, FileExtension.PRT, FileExtension.DRW : Return True
        Case FileExtension.XL, FileExtension.XLSX, FileExtension.XLSM, FileExtension.XLSB, FileExtension.XLAM, FileExtension.XLTX, FileExtension.XLTM, FileExtension.XLS, FileExtension.XLA, FileExtension.XLT, FileExtension.XLM, FileExtension.XLW, FileExtension.HTM, FileExtension.HTML, FileExtension.MHT, FileExtension.MHTML, FileExtension.XML, FileExtension.ODC, FileExtension.UXDC, FileExtension.ODS, FileExtension.CSV : Return True
        Case FileExtension.DOCX, FileExtension.DOCM, FileExtension.DOTX, FileExtension.DOTM, FileExtension.DOC, FileExtension.DOT, FileExtension.RTF, FileExtension.TXT, FileExtension.WPS, FileExtension.WPD, FileExtension.LOG : Return True
        Case FileExtension.PPTX, FileExtension.PPS, FileExtension.PPSM, FileExtension.PPSX, FileExtension.PPT, FileExtension.PPTM : Return True
        Case FileExtension.PUB : Return True
        Case FileExtension.VSD, FileExtension.VSS, FileExtension.VST, FileExtension.VDX, FileExtension.VSDX, FileExtension.VSSX, FileExtension.VSTX : Return True
        Case FileExtension.DXF, FileExtension.DWG : Return True
        Case FileExtension.TIF, FileExtension.PNG, FileExtension.BMP, FileExtension.JPEG, FileExtension.ICO, FileExtension.ICON : Return True
        Case Else : Return False
      End Select
    End Function

#End Region
  End Class
End Namespace
