' Drives one SOLIDWORKS session through COM. The constructor starts it through InitSW, SWGenerate
' opens a source read-only, saves copies in the requested formats and closes it, and Release ends
' the session. The session lives in g_swApp and is reused across SWGenerate calls; once Release
' clears it, the next SWGenerate starts a new one. Each output becomes a GeneratedFile entry
' carrying its layer and configuration. Failures are appended as "<BR>" lines to the caller's
' ByRef strings rather than thrown.
Imports System.IO
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Namespace DocPublication

    ''' <summary>
    ''' Exports SOLIDWORKS documents through SOLIDWORKS to the task's formats ("Name (*.ext)" or
    ''' "Name (*.ext)¤types" entries), one file per format, and per layer when AllSettings asks
    ''' for it, next to the temporary path the caller computed.
    ''' </summary>
    Public Class ClConvertSW

        Public Property AllSettings As DocPublicationTaskConfigData.SettingsSW
        Public Property DocBundle As Boolean
        Public Property GetLocalVersion As Boolean
        Public Property riedmtiTaskInstance As EPDM.Interop.epdm.IEdmTaskInstance

        Private ReadOnly myPDMStandard As myPDMStandard2013.Standard
        Private ReadOnly edmVault As EPDM.Interop.epdm.IEdmVault5
        Private ReadOnly swResponding As myPDMSWManager.myPDMSolidWorks.SolidWorksResponding
        Private ReadOnly SWOptions As Dictionary(Of String, Stream)
        Private ReadOnly stSwVersion As String
        ''' <summary>
        ''' Nothing until InitSW succeeds, and again after Release. SWGenerate restarts the session
        ''' when it finds this Nothing.
        ''' </summary>
        Private g_swApp As SldWorks

        Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard, ByVal _AllSettings As DocPublicationTaskConfigData.SettingsSW, ByVal _edmVault As EPDM.Interop.epdm.IEdmVault5, ByVal _swResponding As myPDMSWManager.myPDMSolidWorks.SolidWorksResponding, ByVal _SWOptions As Dictionary(Of String, Stream), ByVal SwVersion As String)
            myPDMStandard = _myPDMStandard
            AllSettings = _AllSettings
            edmVault = _edmVault
            swResponding = _swResponding
            SWOptions = _SWOptions
            stSwVersion = SwVersion
            InitSW()
        End Sub

        Public Sub InitSW()
            Try
                ' When a version is given, the versioned ProgID is tried first. A session that is
                ' already set is kept.
                If g_swApp Is Nothing Then g_swApp = CType(CreateObject("SldWorks.Application" & If(String.IsNullOrEmpty(stSwVersion), "", "." & stSwVersion)), SldWorks)
            Catch ex As Exception
                ' Any failure of the versioned start falls back to the unversioned ProgID. An
                ' exception raised here is not caught and leaves the constructor.
                g_swApp = CType(CreateObject("SldWorks.Application"), SldWorks)
            End Try
        End Sub

        Public Sub Release(Optional blKill As Boolean = False)
            Try
                If g_swApp IsNot Nothing Then
                    g_swApp.ExitApp()
                End If
                ' With blKill, SOLIDWORKS processes are ended through the shared library, even
                ' when g_swApp was already Nothing.
                If blKill Then myPDMStandard.mcStandard.KillProcess(myPDMStandard2013.clStandard.e_Process.SldWorks)
            Catch ex As Exception
                myPDMStandard.myCAD_WriteErrInLog(ex, Err)
            End Try
            ' Cleared even after an error, so the next SWGenerate or InitSW creates a new session.
            g_swApp = Nothing
        End Sub

        ''' <summary>
        ''' Opens stPath (configuration stConfiguration when given) and saves it once for each
        ''' format that applies to its type. blFabricationError is set when the document does not
        ''' open; stMessageError collects the formats that failed.
        ''' </summary>
        Public Function SWGenerate(ByVal lstFormatExport As List(Of String), ByVal stPath As String, ByVal sTempFullPath As String, ByRef stCommentSW As String, ByRef blFabricationError As Boolean, ByRef stMessageError As String, ByVal stConfiguration As String, ByVal oFile As ePDMFile) As List(Of GenerateDoc.GeneratedFile)
            Dim lst As New List(Of GenerateDoc.GeneratedFile)
            If g_swApp Is Nothing Then InitSW()
            Dim lgType As swDocumentTypes_e = swDocumentTypes_e.swDocNONE
            ' Only the three native extensions map to a type. Any other extension stays swDocNONE
            ' and is still passed to OpenDoc6.
            Select Case Path.GetExtension(stPath).ToLower
                Case ".sldprt" : lgType = swDocumentTypes_e.swDocPART
                Case ".sldasm" : lgType = swDocumentTypes_e.swDocASSEMBLY
                Case ".slddrw" : lgType = swDocumentTypes_e.swDocDRAWING
            End Select
            Dim lgErr As Integer, lgWarn As Integer
            ' Opens silently and read-only. A Nothing configuration is passed as an empty string,
            ' and lgErr and lgWarn receive the open codes.
            Dim swDoc As ModelDoc2 = g_swApp.OpenDoc6(stPath, lgType, swOpenDocOptions_e.swOpenDocOptions_Silent Or swOpenDocOptions_e.swOpenDocOptions_ReadOnly, If(stConfiguration, ""), lgErr, lgWarn)
            If swDoc Is Nothing Then
                blFabricationError = True
                ' The open error code follows the translated message, and no file is produced for
                ' this document.
                stCommentSW &= "<BR>" & myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg064") & lgErr
                Return lst
            End If
            Try
                Dim lstLayers As New List(Of String)
                ' Layer outputs apply only to drawings. The names come from the second column of
                ' the variable mapping, or from the SOLIDWORKS layer list.
                If AllSettings.GenerateByLayer AndAlso lgType = swDocumentTypes_e.swDocDRAWING Then
                    If AllSettings.GenerateByVarePDM Then
                        lstLayers.AddRange(AllSettings.LayerMappingVar_Items.Select(Function(l) l(1)))
                    Else
                        lstLayers.AddRange(AllSettings.LayerSW_Items)
                    End If
                End If
                ' A single Nothing entry gives one pass with no layer suffix in the file name.
                If lstLayers.Count = 0 Then lstLayers.Add(Nothing)
                For Each stFormat As String In lstFormatExport
                    Dim stTypes As String = stFormat.Split("¤"c).Last
                    ' Without "¤", the last and first parts are equal, so the format applies to
                    ' every document type. Otherwise the document type's number must occur in the
                    ' text after "¤".
                    If stTypes <> stFormat.Split("¤"c).First AndAlso Not stTypes.Contains(CInt(lgType).ToString) Then Continue For
                    ' "Dxf (*.dxf)" names its extension; a bare "PDF" is one.
                    Dim m = Text.RegularExpressions.Regex.Match(stFormat, "\(\*\.([^);]+)")
                    ' "Dxf (*.dxf)" gives "dxf", and "STEP (*.step;*.stp)" gives "step" because
                    ' the capture stops at ";" or ")". "PDF¤3" has no parentheses and gives "pdf"
                    ' from its first word.
                    Dim stExt As String = If(m.Success, m.Groups(1).Value, stFormat.Split("¤"c).First.Split(" "c).First.ToLower)
                    If stExt = "" Then Continue For
                    ' A native-format entry keeps the source's extension. For example, "SOLIDWORKS
                    ' (*.sldprt;*.sldasm)" first yields "sldprt", which becomes "sldasm" for an
                    ' assembly source.
                    If stFormat.Contains("*.sldprt;") Then stExt = Path.GetExtension(stPath).TrimStart("."c)
                    For Each stLayer In lstLayers
                        ' For example, sTempFullPath "C:\T\A.tmp", layer "CUT" and extension "dxf"
                        ' give "C:\T\A_CUT.dxf".
                        Dim stTarget As String = Path.Combine(Path.GetDirectoryName(sTempFullPath), Path.GetFileNameWithoutExtension(sTempFullPath) & If(stLayer Is Nothing, "", "_" & stLayer) & "." & stExt)
                        ' The Copy option saves without changing the open document. The layer
                        ' enters only the file name; this SaveAs call is the same for every layer.
                        If swDoc.Extension.SaveAs(stTarget, 0, swSaveAsOptions_e.swSaveAsOptions_Silent Or swSaveAsOptions_e.swSaveAsOptions_Copy, Nothing, lgErr, lgWarn) Then
                            lst.Add(New GenerateDoc.GeneratedFile(stTarget) With {.LayerName = stLayer, .ConfigName = stConfiguration})
                        Else
                            ' A failed save is reported with its format and code, and the loops go
                            ' on with the next target.
                            stMessageError &= "<BR>" & stFormat & ": " & lgErr
                        End If
                    Next
                Next
            Finally
                ' Runs even when a save throws, so the document is closed in the session on every
                ' path.
                g_swApp.CloseDoc(swDoc.GetTitle())
            End Try
            Return lst
        End Function

    End Class

End Namespace
