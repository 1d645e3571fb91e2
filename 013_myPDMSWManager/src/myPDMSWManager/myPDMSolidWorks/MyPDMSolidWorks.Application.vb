' Wraps SolidWorks COM automation for the program: attaching to or launching an SldWorks instance
' and checking it, opening documents, resolving folders and registry entries, unloading add-ins,
' and ending SldWorks processes. The GetSolidWorks methods share one sequence: attach when a
' SldWorks process is found, optionally wait through the swffWaiting dialog, compare VersionSW
' with a minimum e_swVersion, then test the active document's type and saved state. The
' OpenDocument methods toggle EnableBackgroundProcessing around the open, wait for background
' work, and decode error and warning bit masks through ErrorOpeningFile and WarningOpeningFile.
' CreateNewSolidWorks fills lstPIDOpen, which KillSolidWorks later reads.
Imports System.Runtime.InteropServices
Imports myPDMStandard2013
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports System.IO
Imports System.Text
Imports Microsoft.Win32

Namespace myPDMSWManager.myPDMSolidWorks
''' <summary>
''' Holds no state besides lstPIDOpen; methods receive the SldWorks instance they need as a
''' parameter, create one themselves, or act on processes directly.
''' </summary>
Public Class Application

#Region "Properties"

    ''' <summary>
    ''' Ordinals match the major number at the start of SldWorks.RevisionNumber, so sw2000 = 8,
    ''' sw2003 = 11 and sw2020 = 28. VersionSW and GetSwVersion results can therefore be compared
    ''' with these members directly, and GetNewSolidWorksByVersion turns a member into a versioned
    ''' ProgID suffix (sw2020 gives "SldWorks.Application.28").
    ''' </summary>
    Public Enum e_swVersion
        ''' <summary>
        ''' Value 0. GetNewSolidWorksByVersion takes it as no particular version and uses the
        ''' unversioned ProgID, and the minimum-version checks skip it because they require a value
        ''' above 0.
        ''' </summary>
        Unknow

        sw1995
        sw1996
        sw1997
        sw1997p
        sw1998
        sw1998p
        sw1999
        sw2000
        sw2001
        sw2001p
        sw2003
        sw2004
        sw2005
        sw2006
        sw2007
        sw2008
        sw2009
        sw2010
        sw2011
        sw2012
        sw2013
        sw2014
        sw2015
        sw2016
        sw2017
        sw2018
        sw2019
        sw2020
        sw2021
        sw2022
        sw2023
        sw2024
        sw2025
        sw2026
        ' No version given: the value the optional version parameters default to.
        swV_Undefined = -1
    End Enum

    ''' <summary>
    ''' Selects which folder GetSolidWorksFolders resolves.
    ''' </summary>
    Public Enum e_SolidWorks_Folders
        SolidWorks
        Lang
        Materials
        Samples
    End Enum

    ''' <summary>
    ''' Snapshot of SldWorks processes taken by CreateNewSolidWorks; KillSolidWorks(True) kills only
    ''' processes whose Id is absent from it. It stays Nothing until CreateNewSolidWorks runs, and
    ''' while it is Nothing or empty KillSolidWorks takes its full shutdown path instead.
    ''' </summary>
    Private lstPIDOpen As List(Of Process)

#End Region

#Region "Methods"

    ''' <summary>
    ''' Resolves folders relative to the running instance's executable path. Lang is &lt;exe
    ''' path&gt;\lang\&lt;current language&gt;, Materials is sldmaterials under that Lang folder,
    ''' and Samples is samples under the executable path. Every case but SolidWorks checks that the
    ''' directory exists and otherwise returns "", which is also the result after a logged
    ''' exception.
    ''' </summary>
    Public Function GetSolidWorksFolders(ByVal swApp As SldWorks, ByVal Which As e_SolidWorks_Folders) As String
        Try
            Dim stSolidWorksFolder As String = swApp.GetExecutablePath
            ' The language folder comes from GetCurrentLanguage, so Lang and Materials follow the
            ' language the running instance currently uses; it is built even when SolidWorks or
            ' Samples is requested.
            Dim stLangFolder As String = System.IO.Path.Combine(stSolidWorksFolder, "lang\" & swApp.GetCurrentLanguage)

            Select Case Which
                Case e_SolidWorks_Folders.SolidWorks
                    Return stSolidWorksFolder
                Case e_SolidWorks_Folders.Lang
                    If (IO.Directory.Exists(stLangFolder)) Then Return stLangFolder
                Case e_SolidWorks_Folders.Materials
                    Dim stpath As String = System.IO.Path.Combine(stLangFolder, "sldmaterials")
                    If (IO.Directory.Exists(stpath)) Then Return stpath
                Case e_SolidWorks_Folders.Samples
                    Dim stpath As String = System.IO.Path.Combine(stSolidWorksFolder, "samples")
                    If (IO.Directory.Exists(stpath)) Then Return stpath
            End Select
            ' Reached when the chosen folder does not exist, or for a Which value outside the four
            ' cases.
            Return ""
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads an integer color preference and converts it to a Color. The code treats the lowest
    ''' byte as red, while Color.FromArgb(Integer) reads the lowest byte as blue, so the bytes are
    ''' swapped: for swColor = 255 (0x0000FF), FromArgb(swColor).B is 255 and the result is opaque
    ''' red. Zero or negative values give Color.Black. After a logged exception the function falls
    ''' off its end and returns the default Color value.
    ''' </summary>
    Public Function GetSystemColor(swApp As SldWorks, inItem As swUserPreferenceIntegerValue_e) As Color
        Try
            Dim swColor As Integer = swApp.GetUserPreferenceIntegerValue(inItem)
            Dim StartColor As Color = Color.Salmon()
            If swColor > 0 Then
                Return Color.FromArgb(255, Color.FromArgb(swColor).B, Color.FromArgb(swColor).G, Color.FromArgb(swColor).R)
            End If
            Return Color.Black
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Asks GetDocumentDependencies2 for a document's dependencies, with the two flags that
    ''' GetAllDocumentDependencies2 sets from blTraverse both False. Only entries containing a
    ''' backslash, that is full paths, are kept. Returns Nothing when SolidWorks gives no array or
    ''' after a logged exception, and a zero-length array when no entry has a backslash.
    ''' </summary>
    Public Function GetAllDocumentDependencies(swApp As SldWorks, stPathName As String) As Array
        Try
            ' A VB Collection is 1-based, which is why the copy loop below runs 1 To Count and
            ' writes to index i - 1 of the 0-based array.
            Dim lst As New Collection
            Dim ArrayList As Array = swApp.GetDocumentDependencies2(stPathName, False, False, False)
            If Not ArrayList Is Nothing Then
                For Each stName As String In ArrayList
                    ' InStr returns a 1-based position or 0, so > 0 means the entry contains at
                    ' least one backslash.
                    If InStr(stName, "\") > 0 Then lst.Add(stName)
                Next
                ' Upper bound Count - 1: with no matching entries this is -1, which VB accepts as
                ' an empty array rather than an error.
                Dim ArrayDocument(lst.Count - 1) As String
                For i As Integer = 1 To lst.Count
                    ArrayDocument(i - 1) = CType(lst(i), String)
                Next
                Return ArrayDocument
            Else
                Return Nothing
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same filtering and empty or Nothing results as GetAllDocumentDependencies, but blTraverse is
    ''' passed as both the second and third arguments of GetDocumentDependencies2, so the caller
    ''' sets both flags together.
    ''' </summary>
    Public Function GetAllDocumentDependencies2(swApp As SldWorks, stPathName As String, blTraverse As Boolean) As Array
        Try
            Dim lst As New Collection
            Dim ArrayList As Array = swApp.GetDocumentDependencies2(stPathName, blTraverse, blTraverse, False)
            If Not ArrayList Is Nothing Then
                For Each stName As String In ArrayList
                    If InStr(stName, "\") > 0 Then lst.Add(stName)
                Next
                Dim ArrayDocument(lst.Count - 1) As String
                For i As Integer = 1 To lst.Count
                    ArrayDocument(i - 1) = CType(lst(i), String)
                Next
                Return ArrayDocument
            Else
                Return Nothing
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Attaches g_swApp and validates it, returning True only when every requested check passes.
    ''' Order: attach when GetProcessByName finds a SldWorks process; otherwise, unless
    ''' blNotNecessarily, show swffWaiting and retry after OK; compare VersionSW with inVersionMini;
    ''' test the active document against lgTypeDoc; with blSaved, require its file on disk. Each
    ''' failure writes its Traduction text to rd_Global.pLogFile when that exists. Only the version
    ''' message box depends on blShowWarningMessageBox; the document checks always show theirs.
    ''' </summary>
    Public Function GetSolidWorks(ByRef g_swApp As SldWorks, _
                        Optional ByVal inVersionMini As e_swVersion = -1,
                        Optional lgTypeDoc As swDocTemplateTypes_e = swDocTemplateTypes_e.swDocTemplateTypeInContext, _
                        Optional blSaved As Boolean = False, _
                        Optional blNotNecessarily As Boolean = False, _
                        Optional blShowWarningMessageBox As Boolean = True, _
                        Optional oParentForm As Form = Nothing) As Boolean
        Try
            ' Display names indexed by e_swVersion ordinal: index 28 (sw2020) holds "2020", and
            ' the array's last index, 33, holds "2025". Used only in the version warning.
            Dim SwVersionName As String() = {"", "1995", "1996", "1997", "1997 plus", "1998", "1998 plus", "1999", "2000", "2001", "2001 plus", _
                                             "2003", "2004", "2005", "2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014", "2015", "2016", _
                                             "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024", "2025"}

            '--- START APPLICTION
            If rd_Global.GetRDStandard(0).mcStandard.GetProcessByName("SldWorks", True) IsNot Nothing Then
                ' The automation object is obtained through the SldWorks.Application ProgID only
                ' after a SldWorks process was found; otherwise g_swApp keeps the value the caller
                ' passed in.
                g_swApp = CreateObject("SldWorks.Application")
                If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg009"))
            End If

            '--- NO START APPLICTION
            If Not blNotNecessarily And g_swApp Is Nothing Then
                Dim oWaiting As New swffWaiting(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg010"))
                ' Only when the swffWaiting dialog closes with OK is the process lookup repeated;
                ' any other result leaves g_swApp as it was and execution continues to the version
                ' and document steps.
                If oWaiting.ShowDialog(oParentForm) = System.Windows.Forms.DialogResult.OK Then
                    '--- START APPLICTION
                    If rd_Global.GetRDStandard(0).mcStandard.GetProcessByName("SldWorks", True) IsNot Nothing Then
                        g_swApp = CreateObject("SldWorks.Application")
                    End If
                    ' These three properties are set only on this dialog path; an instance
                    ' attached in the first step keeps its existing settings.
                    g_swApp.Visible = True
                    g_swApp.UserControl = True
                    g_swApp.UserControlBackground = True
                End If
                If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg008"))
            ElseIf blNotNecessarily Then
                If g_swApp Is Nothing Then Return False Else Return True
            End If

            '--- TEST VERSION SOLIDWORKS ---
            If inVersionMini > 0 Then
                If VersionSW(g_swApp) < inVersionMini Then
                    ' Only the message box depends on blShowWarningMessageBox; the log line is
                    ' written either way.
                    If (blShowWarningMessageBox) Then MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg001") & SwVersionName(inVersionMini), MsgBoxStyle.Exclamation)
                    If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg001"))
                    ' Clearing the ByRef argument leaves the caller with no instance even though
                    ' one was attached.
                    g_swApp = Nothing
                    Return False
                End If
            End If

            '--- TEST TYPE DOCUMENT ACTIVE DOCUMENT ---
            Dim swModelDoc As ModelDoc2
            ' Read before the type checks because swDocTemplateTypeNONE has to know whether any
            ' document is open at all.
            swModelDoc = g_swApp.ActiveDoc
            ' swDocTemplateTypeInContext, the default, skips every document check. Otherwise the
            ' template type names the required document kind: NONE requires that no document is
            ' active, while PART, ASSEMBLY or DRAWING require an active document and reject the
            ' other two kinds.
            If lgTypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeInContext Then
                If swModelDoc Is Nothing Then
                    If lgTypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeNONE Then
                        MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg006"), MsgBoxStyle.Exclamation)
                        If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg006"))
                        Return False
                    Else
                        Return True
                    End If
                Else
                    ' Inside this branch a document is always open, so a request for NONE fails
                    ' here with msg002.
                    If lgTypeDoc = swDocTemplateTypes_e.swDocTemplateTypeNONE Then
                        If Not swModelDoc Is Nothing Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg002"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg002"))
                            Return False
                        End If
                    End If
                    ' The three blocks each reject one document kind unless it is the requested
                    ' one. Example: lgTypeDoc = PART with an assembly active skips the PART block,
                    ' then the ASSEMBLY block shows msg004 and returns False.
                    If lgTypeDoc <> swDocTemplateTypes_e.swDocTemplateTypePART Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocPART Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg003"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg003"))
                            Return False
                        End If
                    End If
                    If lgTypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeASSEMBLY Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocASSEMBLY Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg004"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg004"))
                            Return False
                        End If
                    End If
                    If lgTypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeDRAWING Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocDRAWING Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg005"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg005"))
                            Return False
                        End If
                    End If
                End If
            End If
            '--- TEST DOCUMENT ACTIVE ENREGISTRET ---
            If blSaved Then
                If Not IO.File.Exists(swModelDoc.GetPathName) Then
                    MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg007"), MsgBoxStyle.Exclamation)
                    If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg007"))
                    Return False
                End If
            End If
            ' Reached when all requested checks pass. After a logged exception the Catch falls
            ' through and the Boolean function returns its default, False.
            Return True
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <remarks>add running solidWorks</remarks>
    Public Function GetSolidWorks2(Optional _VersionMini As e_swVersion = -1,
                                   Optional _TypeDoc As swDocTemplateTypes_e = swDocTemplateTypes_e.swDocTemplateTypeInContext,
                                   Optional _Saved As Boolean = False,
                                   Optional _NotStart As Boolean = False,
                                   Optional _ShowWarningMessageBox As Boolean = True,
                                   Optional _OwnerForm As Form = Nothing) As SldWorks
        ' Follows GetSolidWorks step by step, but obtains the object through
        ' Activator.CreateInstance on the ProgID's type and returns the validated SldWorks instead
        ' of filling a ByRef argument; Nothing means a check failed or an exception was logged.
        Dim swApp As SldWorks = Nothing
        Try
            Dim SwVersionName As String() = {"", "1995", "1996", "1997", "1997 plus", "1998", "1998 plus", "1999", "2000", "2001", "2001 plus", _
                                             "2003", "2004", "2005", "2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014", "2015", "2016", _
                                             "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024", "2025"}

            '--- START APPLICTION
            If rd_Global.GetRDStandard(0).mcStandard.GetProcessByName("SldWorks", True) IsNot Nothing Then
                swApp = System.Activator.CreateInstance(System.Type.GetTypeFromProgID("SldWorks.Application"))
                If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg009"))
            End If

            '--- NO START APPLICTION
            If Not _NotStart And swApp Is Nothing Then
                Dim oWaiting As New swffWaiting(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg010"))
                If oWaiting.ShowDialog(_OwnerForm) = System.Windows.Forms.DialogResult.OK Then
                    '--- START APPLICTION
                    If rd_Global.GetRDStandard(0).mcStandard.GetProcessByName("SldWorks", True) IsNot Nothing Then
                        swApp = System.Activator.CreateInstance(System.Type.GetTypeFromProgID("SldWorks.Application"))
                    End If
                    swApp.Visible = True
                    swApp.UserControl = True
                    swApp.UserControlBackground = True
                End If
                If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg008"))
            ElseIf _NotStart Then
                ' _NotStart returns whatever the first step produced, possibly Nothing, without
                ' the version or document checks.
                Return swApp
            End If

            '--- TEST VERSION SOLIDWORKS ---
            If _VersionMini > 0 Then
                If VersionSW(swApp) < _VersionMini Then
                    If (_ShowWarningMessageBox) Then MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg001") & SwVersionName(_VersionMini), MsgBoxStyle.Exclamation)
                    If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg001"))
                    ' No Return here: execution continues with swApp set to Nothing, and the
                    ' method's result in this case is Nothing.
                    swApp = Nothing
                End If
            End If

            '--- TEST TYPE DOCUMENT ACTIVE DOCUMENT ---
            Dim swModelDoc As ModelDoc2
            swModelDoc = swApp.ActiveDoc
            If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeInContext Then
                If swModelDoc Is Nothing Then
                    If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeNONE Then
                        MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg006"), MsgBoxStyle.Exclamation)
                        If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg006"))
                        Return Nothing
                    Else
                        Return swApp
                    End If
                Else
                    If _TypeDoc = swDocTemplateTypes_e.swDocTemplateTypeNONE Then
                        If Not swModelDoc Is Nothing Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg002"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg002"))
                            Return Nothing
                        End If
                    End If
                    If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypePART Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocPART Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg003"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg003"))
                            Return Nothing
                        End If
                    End If
                    If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeASSEMBLY Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocASSEMBLY Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg004"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg004"))
                            Return Nothing
                        End If
                    End If
                    If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeDRAWING Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocDRAWING Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg005"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg005"))
                            Return Nothing
                        End If
                    End If
                End If
            End If
            '--- TEST DOCUMENT ACTIVE ENREGISTRET ---
            If _Saved Then
                If Not IO.File.Exists(swModelDoc.GetPathName) Then
                    MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg007"), MsgBoxStyle.Exclamation)
                    If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg007"))
                    Return Nothing
                End If
            End If
            Return swApp
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Extends GetSolidWorks2 with AlwaysNewSW: a fresh instance is requested from
    ''' GetNewSolidWorksByVersion for _Version (Unknow picks the unversioned ProgID), its frame is
    ''' set to 600 by 600, and the attach-or-wait block is skipped. If no new instance comes back,
    ''' the usual attach path runs. The ByRef oProcessSW carries the process back to the caller,
    ''' filled on the new-instance path or by GetProcessByName when attaching.
    ''' </summary>
    Public Function GetSolidWorks3(Optional ByVal _VersionMini As e_swVersion = -1,
                                   Optional _TypeDoc As swDocTemplateTypes_e = swDocTemplateTypes_e.swDocTemplateTypeInContext,
                                   Optional _Saved As Boolean = False,
                                   Optional _NotStart As Boolean = False,
                                   Optional _ShowWarningMessageBox As Boolean = True,
                                   Optional _OwnerForm As Form = Nothing,
                                   Optional AlwaysNewSW As Boolean = False,
                                   Optional ByRef oProcessSW As Process = Nothing,
                                   Optional ByVal _Version As e_swVersion = e_swVersion.Unknow) As SldWorks
        Dim swApp As SldWorks = Nothing
        Try
            Dim SwVersionName() As String = {"", "1995", "1996", "1997", "1997 plus", "1998", "1998 plus", "1999", "2000", "2001", "2001 plus", _
                                             "2003", "2004", "2005", "2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014", "2015", "2016", _
                                             "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024", "2025"}

            '---NEW SW
            If AlwaysNewSW Then
                ' oProcessSW is passed on ByRef, so GetNewSolidWorksByVersion and the GetNewSW
                ' call it makes can fill it for the caller.
                swApp = GetNewSolidWorksByVersion(_Version, oProcessSW)
                If Not swApp Is Nothing Then
                    ' The frame size is set only for a newly started instance, never for one that
                    ' was attached.
                    swApp.FrameHeight = 600
                    swApp.FrameWidth = 600
                End If
            End If

            ' Also runs when AlwaysNewSW is False, since swApp is still Nothing; a failed
            ' new-instance request therefore falls back to attaching.
            If swApp Is Nothing Then '--- START APPLICTION
                ' The ByRef oProcessSW is overwritten with the lookup result, so the caller sees
                ' Nothing when no SldWorks process was found, even if the new-instance step had
                ' set it.
                oProcessSW = rd_Global.GetRDStandard(0).mcStandard.GetProcessByName("SldWorks", True)
                If oProcessSW IsNot Nothing Then
                    swApp = System.Activator.CreateInstance(System.Type.GetTypeFromProgID("SldWorks.Application"))
                    If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg009"))
                End If

                '--- NO START APPLICTION
                If Not _NotStart And swApp Is Nothing Then
                    Dim oWaiting As New swffWaiting(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg010"))
                    If oWaiting.ShowDialog(_OwnerForm) = System.Windows.Forms.DialogResult.OK Then
                        '--- START APPLICTION
                        oProcessSW = rd_Global.GetRDStandard(0).mcStandard.GetProcessByName("SldWorks", True)
                        If oProcessSW IsNot Nothing Then
                            swApp = System.Activator.CreateInstance(System.Type.GetTypeFromProgID("SldWorks.Application"))
                        End If
                        swApp.Visible = True
                        swApp.UserControl = True
                        swApp.UserControlBackground = True
                    End If
                    If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg008"))
                ElseIf _NotStart Then
                    Return swApp
                End If
            End If

            '--- TEST VERSION SOLIDWORKS ---
            If _VersionMini > 0 Then
                ' Same check and clearing as in GetSolidWorks2; once swApp is cleared the method's
                ' result is Nothing.
                If VersionSW(swApp) < _VersionMini Then
                    If (_ShowWarningMessageBox) Then MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg001") & SwVersionName(_VersionMini), MsgBoxStyle.Exclamation)
                    If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg001"))
                    swApp = Nothing
                End If
            End If

            '--- TEST TYPE DOCUMENT ACTIVE DOCUMENT ---
            Dim swModelDoc As ModelDoc2
            swModelDoc = swApp.ActiveDoc
            ' Document-type and saved checks are the same as in GetSolidWorks, with Nothing
            ' returned where that method returns False.
            If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeInContext Then
                If swModelDoc Is Nothing Then
                    If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeNONE Then
                        MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg006"), MsgBoxStyle.Exclamation)
                        If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg006"))
                        Return Nothing
                    Else
                        Return swApp
                    End If
                Else
                    If _TypeDoc = swDocTemplateTypes_e.swDocTemplateTypeNONE Then
                        If Not swModelDoc Is Nothing Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg002"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg002"))
                            Return Nothing
                        End If
                    End If
                    If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypePART Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocPART Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg003"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg003"))
                            Return Nothing
                        End If
                    End If
                    If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeASSEMBLY Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocASSEMBLY Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg004"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg004"))
                            Return Nothing
                        End If
                    End If
                    If _TypeDoc <> swDocTemplateTypes_e.swDocTemplateTypeDRAWING Then
                        If swModelDoc.GetType = swDocumentTypes_e.swDocDRAWING Then
                            MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg005"), MsgBoxStyle.Exclamation)
                            If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg005"))
                            Return Nothing
                        End If
                    End If
                End If
            End If
            '--- TEST DOCUMENT ACTIVE ENREGISTRET ---
            If _Saved Then
                If Not IO.File.Exists(swModelDoc.GetPathName) Then
                    MsgBox(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg007"), MsgBoxStyle.Exclamation)
                    If Not rd_Global.pLogFile Is Nothing Then rd_Global.pLogFile.WriteLine(rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg007"))
                    Return Nothing
                End If
            End If
            Return swApp
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
        Return Nothing
    End Function

    ''' <summary>for get a new solidWorks application</summary>
    ''' <remarks>solidWorks version 0 return Last version</remarks>
    Public Function GetNewSolidWorksByVersion(ByVal _Version As e_swVersion, ByRef oProcessSW As Process) As SldWorks
        'return propertie: C:\Program Files\SOLIDWORKS Corp\SOLIDWORKS\SLDWORKS.exe
        Dim swid As String = ""
        ' Finds the executable to launch: the versioned ProgID SldWorks.Application.<ordinal>, or
        ' the unversioned ProgID for ordinal 0 or when the versioned key is absent. The ProgID's
        ' CLSID subkey gives an id, and the default value of CLSID\<id>\LocalServer32 is the path
        ' handed to mldStartNewSw.GetNewSW.
        Dim lpath As String = ""
        Dim key As String = ""
        ' CInt of the enum yields its ordinal, e.g. sw2024 becomes "32" and the key looked up is
        ' SldWorks.Application.32.
        If _Version = 0 Then key = "" Else key = CInt(_Version).ToString()

        Dim regClsid As RegistryKey
        Dim value As String = ""
        If key = "" Then
            ' Get product CLSID from HKP. 
            regClsid = Registry.ClassesRoot.OpenSubKey("SldWorks.Application")
            If Not regClsid Is Nothing Then
                ' Get InprocServer32 path. 
                regClsid = regClsid.OpenSubKey("CLSID")
                ' CLSID
                value = DirectCast(regClsid.GetValue(""), String)
            End If

        Else
            ' Get product CLSID from HKP. 
            regClsid = Registry.ClassesRoot.OpenSubKey("SldWorks.Application." & key)
            If Not regClsid Is Nothing Then
                ' Get InprocServer32 path. 
                regClsid = regClsid.OpenSubKey("CLSID")
                ' CLSID
                value = DirectCast(regClsid.GetValue(""), String)
            Else
                ' Versioned ProgID not registered: fall back to the unversioned ProgID.
                regClsid = Registry.ClassesRoot.OpenSubKey("SldWorks.Application")
                If Not regClsid Is Nothing Then
                    ' Get InprocServer32 path. 
                    regClsid = regClsid.OpenSubKey("CLSID")
                    ' CLSID
                    value = DirectCast(regClsid.GetValue(""), String)
                End If

            End If
        End If
        ' The method has no Try block, so an exception from these registry reads reaches the
        ' caller; GetSolidWorks3 logs it in its own Catch.
        If Not value = "" Then
            regClsid = Registry.ClassesRoot.OpenSubKey("CLSID")
            ' get solidworks product CLSID path
            regClsid = regClsid.OpenSubKey(value)
            regClsid = regClsid.OpenSubKey("LocalServer32")
            lpath = DirectCast(regClsid.GetValue(""), String)
        End If

        ' Second route when the registry walk found no path: take element 0 of
        ' GetAllSolidWorksVersionInstalled, the newest year with a Setup key, map it to its
        ' revision number (e.g. "2024" gives 32), and read the ProgID's CLSID and LocalServer32
        ' through mcRegister.GetValue. Returns Nothing when this route also yields an empty path.
        If "".Equals(lpath) Then

            Dim kayName As String = GetAllSolidWorksVersionInstalled()(0)
            swid = GetIDBySolidWorksVersion(kayName)
            key = rd_Global.GetRDStandard(0).mcRegister.GetValue(clRegister.e_RootRegistry.ClassesRoot, "SldWorks.Application." & swid & "\CLSID", "")
            lpath = rd_Global.GetRDStandard(0).mcRegister.GetValue(clRegister.e_RootRegistry.ClassesRoot, "CLSID\" & key & "\LocalServer32", "")
            If "".Equals(lpath) Then
                Return Nothing

            End If

        End If

        Return mldStartNewSw.GetNewSW(oProcessSW, lpath)


    End Function
    ''' <summary>
    ''' Probes LocalMachine Software\SolidWorks\SolidWorks &lt;name&gt;\Setup for each name in the
    ''' table and returns the names found in table order, so element 0 is the newest installed
    ''' entry. Names keep the table's spelling, e.g. "2001Plus" and "99".
    ''' </summary>
    Private Function GetAllSolidWorksVersionInstalled() As List(Of String)
        ' The newest-first order decides which version GetNewSolidWorksByVersion falls back to
        ' when no ProgID path was found.
        Dim allsolidworksversions() As String = {"2026", "2025", "2024", "2023", "2022", "2021", "2020", "2019", "2018", "2017", "2016",
                                                 "2015", "2014", "2013", "2012", "2011", "2010", "2009", "2008", "2007", "2006", "2005",
                                                 "2004", "2003", "2001Plus", "2001", "2000", "99", "98Plus", "98", "97Plus", "97", "96", "95"}
        Dim lstValue As List(Of String) = New List(Of String)
        Dim Version As String
        Try
            For Each Version In allsolidworksversions
                If rd_Global.GetRDStandard(0).mcRegister.KeyExist(clRegister.e_RootRegistry.LocalMachine, String.Format("Software\SolidWorks\SolidWorks {0}\Setup", Version)) Then
                    Dim id As String = rd_Global.GetRDStandard(0).mcRegister.GetValue(clRegister.e_RootRegistry.ClassesRoot, "SldWorks.Application" & Version & "\CLSID", "")
                    Dim lpath As String = rd_Global.GetRDStandard(0).mcRegister.GetValue(clRegister.e_RootRegistry.ClassesRoot, "CLSID\" & id & "\LocalServer32", "")
                    lstValue.Add(Version)
                End If


            Next


        Catch ex As Exception
            Throw ex
        End Try

        Return lstValue
    End Function
    ''' <summary>disable status addins in solidworks startup </summary>
    Public Function UnloadAllAddinskey(swapp As SldWorks) As Boolean
        Dim localPDMAddins As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\SolidWorks\AddInsStartup", False)
        Dim stValuekey As String

        Dim lstValue As List(Of String) = New List(Of String)
        For Each stValuekey In localPDMAddins.GetSubKeyNames
            If CStr(Registry.CurrentUser.OpenSubKey("Software\SolidWorks\AddInsStartup\" & stValuekey).GetValue("")) = "1" Then
                lstValue.Add(stValuekey)
            End If

        Next
        localPDMAddins = Registry.CurrentUser.OpenSubKey("Software\SolidWorks\AddInsStartup", False)
        For Each stValuekey In lstValue
            Try
                Dim lPathAddin As String = Registry.ClassesRoot.OpenSubKey("CLSID\" & stValuekey & "\InprocServer32").GetValue("CodeBase")
                lPathAddin = lPathAddin.Replace("file:///", "")
                swapp.UnloadAddIn(lPathAddin)

            Catch ex As Exception

            End Try

        Next

        Return True

    End Function
    ''' <summary>disable status addins in solidworks startup </summary>
    Public Function UnloadAddinsePDM(swapp As SldWorks) As Boolean


        ' Builds the add-in path by appending PDMSW.dll directly to the Location value read under
        ' HKLM SOFTWARE\SolidWorks\Applications, so that value must already end with a separator.
        ' Returns True only when UnloadAddIn returns 0; a missing key or any other exception gives
        ' False.
        Try
            Dim wpc10_Location As String = Registry.LocalMachine.OpenSubKey("SOFTWARE\SolidWorks\Applications\PDMWorks Enterprise", False).GetValue("Location")
            Dim Nomdaddin As String = wpc10_Location & "PDMSW.dll"
            Dim lval As Integer = swapp.UnloadAddIn(Nomdaddin)
            If lval = 0 Then
                Return True
            Else
                Return False

            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Records the SldWorks processes running now in lstPIDOpen, then either creates the automation
    ''' object when none runs or starts another process with the file name taken from the first
    ''' recorded process. Only the first branch yields an SldWorks; the second returns Nothing, as
    ''' does a logged exception.
    ''' </summary>
    Public Function CreateNewSolidWorks() As SldWorks
        Dim swApp As SldWorks = Nothing
        Try
            ' Must run before KillSolidWorks(True), which spares exactly the process ids captured
            ' here.
            lstPIDOpen = GetListIDProcess("SldWorks")
            If lstPIDOpen.Count = 0 Then
                swApp = CreateObject("SldWorks.Application")

            Else
                Dim p As New Process
                p.StartInfo.FileName = lstPIDOpen(0).StartInfo.FileName
                p.Start()
            End If
            Return swApp
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Collects every process with the given name, which GetProcessesByName expects without the
    ''' .exe extension; the list is empty when none runs.
    ''' </summary>
    Private Function GetListIDProcess(ByVal stProcess As String) As List(Of Process)
        Dim lstProcessID As New List(Of Process)
        For Each p As Process In System.Diagnostics.Process.GetProcessesByName(stProcess)
            lstProcessID.Add(p)
        Next
        Return lstProcessID
    End Function


    ''' <summary>
    ''' Splits RevisionNumber at its first two dots. For "28.1.0": StLen1 = 3 and StLen2 = 5, so the
    ''' major part is "28" (stMajorVer becomes "SolidWorks 2020"), stMinorVer is Mid(RevNum, 4, 6 -
    ''' 5) = "1", stRelCandVer is Right(RevNum, 1) = "0", and the function returns 28. Majors
    ''' without a case leave stMajorVer as passed in. After a logged exception the Integer function
    ''' returns 0, which any positive minimum in the GetSolidWorks methods treats as too old.
    ''' </summary>
    Public Function VersionSW(swAppLoc As SldWorks, Optional ByRef stMajorVer As String = "", Optional ByRef stMinorVer As String = "", Optional ByRef stRelCandVer As String = "") As Integer
        Try
            '---
            Dim RevNum As String = swAppLoc.RevisionNumber
            Dim StLen1 As Integer = InStr(1, RevNum, ".")
            Dim StLen2 As Integer = InStr(StLen1 + 1, RevNum, ".")
            Dim stMajorVerision As String = Left(RevNum, StLen1 - 1)
            Select Case CInt(stMajorVerision)
                Case 1 '<SW2000
                    stMajorVer = "<SW2000"
                Case 8 'SW2000
                    stMajorVer = "SolidWorks 2000"
                Case 9 'SW2001
                    stMajorVer = "SolidWorks 2001"
                Case 10 'SW2001Plus
                    stMajorVer = "SolidWorks 2001+"
                Case 11 'SW2003
                    stMajorVer = "SolidWorks 2003"
                Case 12 'SW2004
                    stMajorVer = "SolidWorks 2004"
                Case 13 'SW2005
                    stMajorVer = "SolidWorks 2005"
                Case 14 'SW2006
                    stMajorVer = "SolidWorks 2006"
                Case 15 'SW2007
                    stMajorVer = "SolidWorks 2007"
                Case 16 'SW2008
                    stMajorVer = "SolidWorks 2008"
                Case 17 'SW2009
                    stMajorVer = "SolidWorks 2009"
                Case 18 'SW2010
                    stMajorVer = "SolidWorks 2010"
                Case 19 'SW2011
                    stMajorVer = "SolidWorks 2011"
                Case 20 'SW2012
                    stMajorVer = "SolidWorks 2012"
                Case 21 'SW2013
                    stMajorVer = "SolidWorks 2013"
                Case 22 'SW2014
                    stMajorVer = "SolidWorks 2014"
                Case 23 'SW2015
                    stMajorVer = "SolidWorks 2015"
                Case 24 'SW2016
                    stMajorVer = "SolidWorks 2016"
                Case 25 'SW2017
                    stMajorVer = "SolidWorks 2017"
                Case 26 'SW2018
                    stMajorVer = "SolidWorks 2018"
                Case 27 'SW2019
                    stMajorVer = "SolidWorks 2019"
                Case 28 'SW2020
                    stMajorVer = "SolidWorks 2020"
            End Select
            Dim stMinorVerision As String = Mid(RevNum, StLen1 + 1, Len(RevNum) - StLen2)
            stMinorVer = stMinorVerision
            Dim stRelease As String = Right(RevNum, Len(RevNum) - StLen2)
            stRelCandVer = stRelease

            Return CInt(stMajorVerision)
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Function

    ''' <summary>
    ''' Maps a release-year string to its revision major number, e.g. "2024" gives 32. The Integer
    ''' values come back as Strings through implicit conversion ("32"), and an unmatched string
    ''' returns "", which GetNewSolidWorksByVersion then embeds in the ProgID it looks up.
    ''' </summary>
    Friend Function GetIDBySolidWorksVersion(ByVal _Version As String) As String
        Try
            Select Case _Version
                Case "2000" : Return 8
                Case "2001" : Return 9
                Case "2001+" : Return 10
                Case "2003" : Return 11
                Case "2004" : Return 12
                Case "2005" : Return 13
                Case "2006" : Return 14
                Case "2007" : Return 15
                Case "2008" : Return 16
                Case "2009" : Return 17
                Case "2010" : Return 18
                Case "2011" : Return 19
                Case "2012" : Return 20
                Case "2013" : Return 21
                Case "2014" : Return 22
                Case "2015" : Return 23
                Case "2016" : Return 24
                Case "2017" : Return 25
                Case "2018" : Return 26
                Case "2019" : Return 27
                Case "2020" : Return 28
                Case "2021" : Return 29
                Case "2022" : Return 30
                Case "2023" : Return 31
                Case "2024" : Return 32
                Case "2025" : Return 33
                Case "2026" : Return 34
            End Select
        Catch ex As Exception
            Throw ex
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Decomposes a load-error bit mask from the highest bit down: each pass matches the largest
    ''' power of two not above the remaining value, assigns that bit's Traduction message to
    ''' retString, and subtracts it. Example: 6 matches 4 (msg026, leaving 2), then 2 (msg027,
    ''' leaving 0), and the loop stops. Zero means success and skips the decomposition; an exception
    ''' gives "".
    ''' </summary>
    Public Function ErrorOpeningFile(inFileLoadError As swFileLoadError_e, Optional ByVal stLanguage As String = "en") As String
        Try
            Dim swFileLoadError As swFileLoadError_e = inFileLoadError
            Dim impT As Double = 262144
            Dim retString As String = ""
            If swFileLoadError = 0 Then
                retString &= "ok" & vbCrLf
            Else
                Do
                    Select Case swFileLoadError
                        Case Is >= 131072
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg011") & vbCrLf
                            swFileLoadError -= 131072
                        Case Is >= 65536
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg012") & vbCrLf
                            swFileLoadError -= 65536
                        Case Is >= 32768
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg013") & vbCrLf
                            swFileLoadError -= 32768
                        Case Is >= 16384
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg014") & vbCrLf
                            swFileLoadError -= 16384
                        Case Is >= 8192
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg015") & vbCrLf
                            swFileLoadError -= 8192
                        Case Is >= 4096
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg016") & vbCrLf
                            swFileLoadError -= 4096
                        Case Is >= 2048
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg017") & vbCrLf
                            swFileLoadError -= 2048
                        Case Is >= 1024
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg018") & vbCrLf
                            swFileLoadError -= 1024
                        Case Is >= 512
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg019") & vbCrLf
                            swFileLoadError -= 512
                        Case Is >= 256
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg020") & vbCrLf
                            swFileLoadError -= 256
                        Case Is >= 128
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg021") & vbCrLf
                            swFileLoadError -= 128
                        Case Is >= 64
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg022") & vbCrLf
                            swFileLoadError -= 64
                        Case Is >= 32
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg023") & vbCrLf
                            swFileLoadError -= 32
                        Case Is >= 16
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg024") & vbCrLf
                            swFileLoadError -= 16
                        Case Is >= 8
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg025") & vbCrLf
                            swFileLoadError -= 8
                        Case Is >= 4
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg026") & vbCrLf
                            swFileLoadError -= 4
                        Case Is >= 2
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg027") & vbCrLf
                            swFileLoadError -= 2
                        Case Is >= 1
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg028") & vbCrLf
                            swFileLoadError -= 1
                    End Select
                    ' impT counts passes, not bits: starting at 2^18 it halves once per pass
                    ' whatever matched, so the loop ends after at most 18 passes or as soon as the
                    ' remaining value is 0.
                    impT /= 2
                Loop Until (impT = 1) Or (swFileLoadError = 0)
            End If
            If Len(retString) > 0 Then retString = Left(retString, Len(retString) - 1)
            Return retString
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Same decomposition as ErrorOpeningFile for load warnings: bits 32768 down to 1 map to msg029
    ''' through msg044, and impT starts at 65536 (2^16), allowing at most 16 passes. Example: 33
    ''' matches 32 (msg039), then 1 (msg044). OpenDocument2 also calls it with the already-open
    ''' warning to produce its message.
    ''' </summary>
    Public Function WarningOpeningFile(inFileWarningError As swFileLoadWarning_e, Optional ByVal stLanguage As String = "en") As String
        Try
            Dim swFileWaringError As swFileLoadWarning_e = inFileWarningError
            Dim impT As Double = 65536
            Dim retString As String = ""
            If swFileWaringError = 0 Then
                retString &= "ok" & vbCrLf
            Else
                Do
                    Select Case swFileWaringError
                        Case Is >= 32768
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg029") & vbCrLf
                            swFileWaringError -= 32768
                        Case Is >= 16384
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg030") & vbCrLf
                            swFileWaringError -= 16384
                        Case Is >= 8192
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg031") & vbCrLf
                            swFileWaringError -= 8192
                        Case Is >= 4096
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg032") & vbCrLf
                            swFileWaringError -= 4096
                        Case Is >= 2048
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg033") & vbCrLf
                            swFileWaringError -= 2048
                        Case Is >= 1024
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg034") & vbCrLf
                            swFileWaringError -= 1024
                        Case Is >= 512
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg035") & vbCrLf
                            swFileWaringError -= 512
                        Case Is >= 256
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg036") & vbCrLf
                            swFileWaringError -= 256
                        Case Is >= 128
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg037") & vbCrLf
                            swFileWaringError -= 128
                        Case Is >= 64
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg038") & vbCrLf
                            swFileWaringError -= 64
                        Case Is >= 32
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg039") & vbCrLf
                            swFileWaringError -= 32
                        Case Is >= 16
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg040") & vbCrLf
                            swFileWaringError -= 16
                        Case Is >= 8
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg041") & vbCrLf
                            swFileWaringError -= 8
                        Case Is >= 4
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg042") & vbCrLf
                            swFileWaringError -= 4
                        Case Is >= 2
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg043") & vbCrLf
                            swFileWaringError -= 2
                        Case Is >= 1
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg044") & vbCrLf
                            swFileWaringError -= 1
                    End Select
                    impT /= 2
                Loop Until (impT = 1) Or (swFileWaringError = 0)
            End If
            If Len(retString) > 0 Then retString = Left(retString, Len(retString) - 1)
            Return retString
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Same scheme for save warnings: bits 256 down to 1 map to msg045 through msg053, with impT
    ''' starting at 512 so at most 9 passes run. Example: 130 matches 128 (msg046), then 2 (msg052).
    ''' </summary>
    Public Function WarningSavingFile(inFileSaveWarning As swFileSaveWarning_e, Optional ByVal stLanguage As String = "en") As String
        Try
            Dim swFileSaveError As swFileSaveWarning_e = CType(inFileSaveWarning, swFileSaveWarning_e)
            Dim impT As Double = 512
            Dim retString As String = ""
            If swFileSaveError = 0 Then
                retString &= "ok" & vbCrLf
            Else
                Do
                    Select Case swFileSaveError
                        Case Is >= 256
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg045") & vbCrLf
                            swFileSaveError -= 256
                        Case Is >= 128
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg046") & vbCrLf
                            swFileSaveError -= 128
                        Case Is >= 64
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg047") & vbCrLf
                            swFileSaveError -= 64
                        Case Is >= 32
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg048") & vbCrLf
                            swFileSaveError -= 32
                        Case Is >= 16
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg049") & vbCrLf
                            swFileSaveError -= 16
                        Case Is >= 8
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg050") & vbCrLf
                            swFileSaveError -= 8
                        Case Is >= 4
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg051") & vbCrLf
                            swFileSaveError -= 4
                        Case Is >= 2
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg052") & vbCrLf
                            swFileSaveError -= 2
                        Case Is >= 1
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg053") & vbCrLf
                            swFileSaveError -= 1
                    End Select
                    impT /= 2
                Loop Until (impT = 1) Or (swFileSaveError = 0)
            End If
            If Len(retString) > 0 Then retString = Left(retString, Len(retString) - 1)
            Return retString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same scheme for save errors: bits 2048 down to 1 map to msg054 through msg065, and impT
    ''' starts at 4096, allowing at most 12 passes. Example: 2049 matches 2048 (msg054), then 1
    ''' (msg065).
    ''' </summary>
    Public Function ErrorSavingFile(inFileSaveError As swFileSaveError_e, Optional ByVal stLanguage As String = "en") As String
        Try
            Dim swFileSaveError As swFileSaveError_e = inFileSaveError
            Dim impT As Double = 4096
            Dim retString As String = ""
            If swFileSaveError = 0 Then
                retString &= "ok" & vbCrLf
            Else
                Do
                    Select Case swFileSaveError
                        Case Is >= 2048
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg054") & vbCrLf
                            swFileSaveError -= 2048
                        Case Is >= 1024
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg055") & vbCrLf
                            swFileSaveError -= 1024
                        Case Is >= 512
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg056") & vbCrLf
                            swFileSaveError -= 512
                        Case Is >= 256
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg057") & vbCrLf
                            swFileSaveError -= 256
                        Case Is >= 128
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg058") & vbCrLf
                            swFileSaveError -= 128
                        Case Is >= 64
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg059") & vbCrLf
                            swFileSaveError -= 64
                        Case Is >= 32
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg060") & vbCrLf
                            swFileSaveError -= 32
                        Case Is >= 16
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg061") & vbCrLf
                            swFileSaveError -= 16
                        Case Is >= 8
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg062") & vbCrLf
                            swFileSaveError -= 8
                        Case Is >= 4
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg063") & vbCrLf
                            swFileSaveError -= 4
                        Case Is >= 2
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg064") & vbCrLf
                            swFileSaveError -= 2
                        Case Is >= 1
                            retString = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg065") & vbCrLf
                            swFileSaveError -= 1
                    End Select
                    impT /= 2
                Loop Until (impT = 1) Or (swFileSaveError = 0)
            End If
            If Len(retString) > 0 Then retString = Left(retString, Len(retString) - 1)
            Return retString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Maps one macro-run error code to its Traduction message, msg066 through msg093; any value
    ''' without a case leaves "ok", and an exception gives "". Unlike the file functions above, the
    ''' input is treated as a single code, not a bit mask.
    ''' </summary>
    Function ErrorRunMacroVBA(inErrors As swRunMacroError_e, Optional ByVal stLanguage As String = "en") As String
        Try
            Dim msg As String = "ok"
            Select Case inErrors
                Case swRunMacroError_e.swRunMacroError_InvalidArg
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg066")
                Case swRunMacroError_e.swRunMacroError_MacrosAreDisabled
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg067")
                Case swRunMacroError_e.swRunMacroError_NotInDesignMode
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg068")
                Case swRunMacroError_e.swRunMacroError_OnlyCodeModules
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg069")
                Case swRunMacroError_e.swRunMacroError_OutOfMemory
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg070")
                Case swRunMacroError_e.swRunMacroError_InvalidProcname
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg071")
                Case swRunMacroError_e.swRunMacroError_InvalidPropertyType
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg072")
                Case swRunMacroError_e.swRunMacroError_SuborfuncExpected
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg073")
                Case swRunMacroError_e.swRunMacroError_BadParmCount
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg074")
                Case swRunMacroError_e.swRunMacroError_BadVarType
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg075")
                Case swRunMacroError_e.swRunMacroError_UserInterrupt
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg076")
                Case swRunMacroError_e.swRunMacroError_Exception
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg077")
                Case swRunMacroError_e.swRunMacroError_Overflow
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg078")
                Case swRunMacroError_e.swRunMacroError_TypeMismatch
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg079")
                Case swRunMacroError_e.swRunMacroError_ParmNotOptional
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg080")
                Case swRunMacroError_e.swRunMacroError_UnknownLcid
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg081")
                Case swRunMacroError_e.swRunMacroError_Busy
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg082")
                Case swRunMacroError_e.swRunMacroError_ConnectionTerminated
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg083")
                Case swRunMacroError_e.swRunMacroError_CallRejected
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg084")
                Case swRunMacroError_e.swRunMacroError_CallFailed
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg085")
                Case swRunMacroError_e.swRunMacroError_Zombied
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg086")
                Case swRunMacroError_e.swRunMacroError_Invalidindex
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg087")
                Case swRunMacroError_e.swRunMacroError_NoPermission
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg088")
                Case swRunMacroError_e.swRunMacroError_Reverted
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg089")
                Case swRunMacroError_e.swRunMacroError_TooManyOpenFiles
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg090")
                Case swRunMacroError_e.swRunMacroError_DiskError
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg091")
                Case swRunMacroError_e.swRunMacroError_CantSave
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg092")
                Case swRunMacroError_e.swRunMacroError_OpenFileFailed
                    msg = rd_Global.GetRDStandard(0).mcmyCAD.Traduction("msg093")
            End Select
            Return msg
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Returns the active document only when its type matches inType; swDocTemplateTypeInContext
    ''' returns it unfiltered, possibly Nothing. With no active document the typed cases call
    ''' GetType on Nothing, and the exception is logged before Nothing is returned. A mismatch, or
    ''' any other template type such as NONE, yields Nothing.
    ''' </summary>
    Public Function GetActiveDoc(swApp As SldWorks, inType As swDocTemplateTypes_e) As ModelDoc2
        Try
            Dim swModelDoc As ModelDoc2
            swModelDoc = CType(swApp.ActiveDoc, ModelDoc2)
            Select Case inType
                Case swDocTemplateTypes_e.swDocTemplateTypePART
                    If swModelDoc.GetType = swDocumentTypes_e.swDocPART Then Return swModelDoc
                Case swDocTemplateTypes_e.swDocTemplateTypeASSEMBLY
                    If swModelDoc.GetType = swDocumentTypes_e.swDocASSEMBLY Then Return swModelDoc
                Case swDocTemplateTypes_e.swDocTemplateTypeDRAWING
                    If swModelDoc.GetType = swDocumentTypes_e.swDocDRAWING Then Return swModelDoc
                Case swDocTemplateTypes_e.swDocTemplateTypeInContext
                    Return swModelDoc
            End Select
            Return Nothing
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens a document through a DocumentSpecification whose fields come one-to-one from the
    ''' optional parameters and whose type comes from the extension via GetTypeDocByName. After
    ''' OpenDoc7 the model is rebuilt and redrawn, and the thread waits for background work before
    ''' background processing is switched off. Load errors and warnings read back from the spec are
    ''' appended to the ByRef stComments, keeping any text the caller passed in, and written to oLog
    ''' when stComments is not empty.
    ''' </summary>
    Public Function OpenDocument(swApp As SldWorks, ByVal stPathName As String, Optional ByRef stComments As String = "", Optional ByRef oLog As IO.StreamWriter = Nothing,
                                 Optional blSilent As Boolean = True, Optional blReadOnly As Boolean = False, Optional blViewOnly As Boolean = False,
                                 Optional stConfigurationName As String = "", Optional blIgnoreHiddenComponents As Boolean = False, Optional blUseLightWeightDefault As Boolean = True,
                                 Optional blLightWeight As Boolean = False, Optional blSelective As Boolean = False, Optional stDisplayState As String = "",
                                 Optional blAutoMissingConfig As Boolean = False, Optional blInteractiveComponentSelection As Boolean = False, Optional oComponentList As Object = Nothing,
                                 Optional ByVal stLanguage As String = "en") As ModelDoc2
        Try
            Dim swModel As ModelDoc2 = Nothing
            Dim swoDocSpec As DocumentSpecification
            Dim iTypeDoc As swDocumentTypes_e = GetTypeDocByName(stPathName)
            ' Here stComments is replaced, not appended to as the load messages below are.
            If swApp Is Nothing Then
                stComments = "SolidWorks object is nothing"
                Return Nothing
            End If
            ' GetOpenDocSpec supplies a specification for the path, whose fields are then
            ' overwritten from the parameters; an unknown extension puts swDocNONE into
            ' DocumentType.
            swoDocSpec = swApp.GetOpenDocSpec(stPathName)

            swoDocSpec.DocumentType = iTypeDoc
            swoDocSpec.Silent = blSilent
            swoDocSpec.ReadOnly = blReadOnly
            swoDocSpec.ViewOnly = blViewOnly
            swoDocSpec.ConfigurationName = stConfigurationName
            swoDocSpec.IgnoreHiddenComponents = blIgnoreHiddenComponents
            swoDocSpec.UseLightWeightDefault = blUseLightWeightDefault
            swoDocSpec.LightWeight = blLightWeight
            swoDocSpec.Selective = blSelective
            swoDocSpec.DisplayState = stDisplayState
            swoDocSpec.AutoMissingConfig = blAutoMissingConfig
            swoDocSpec.InteractiveComponentSelection = blInteractiveComponentSelection
            swoDocSpec.ComponentList = oComponentList

            '--- re BUGFIX 20180828 get a bad rendering
            swApp.EnableBackgroundProcessing = True
            '---
            swModel = swApp.OpenDoc7(swoDocSpec)
            If Not (swModel Is Nothing) Then
                swModel.ForceRebuild3(False)
                swModel.GraphicsRedraw2()
                ' Polls every 100 ms with no time limit, so the call does not return until
                ' SolidWorks reports background work for this path as done; background processing
                ' is turned off after the wait whether or not the open succeeded.
                While Not swApp.IsBackgroundProcessingCompleted(stPathName)
                    System.Threading.Thread.Sleep(100)
                End While
            End If
            '--- re BUGFIX 20180828 get a bad rendering
            swApp.EnableBackgroundProcessing = False

            ' Error and Warning are read from the spec after OpenDoc7 returns; each non-zero value
            ' is decoded bit by bit into message text.
            Dim swFileLoadError As swFileLoadError_e = CType(swoDocSpec.Error, swFileLoadError_e)
            Dim swFileLoadWarning As swFileLoadWarning_e = CType(swoDocSpec.Warning, swFileLoadWarning_e)
            Dim stError As String
            Dim stWarning As String
            If swFileLoadError <> 0 Then
                stError = Me.ErrorOpeningFile(swFileLoadError, stLanguage)
                stComments &= vbTab & "Errors : " & stError & vbCrLf
            End If
            If swFileLoadWarning <> 0 Then
                stWarning = Me.WarningOpeningFile(swFileLoadWarning, stLanguage)
                stComments &= vbTab & "Warnings : " & stWarning & vbCrLf
            End If
            ' stComments includes text the caller passed in, so a caller that supplies non-empty
            ' text gets a log entry even for an open with no errors or warnings.
            If stComments <> "" Then
                If (Not oLog Is Nothing) Then
                    oLog.WriteLine("Message to open the document:" & stPathName)
                    oLog.WriteLine(stComments)
                End If
            End If

            Return swModel
        Catch ex As Exception
            ' Replaces rather than appends, so earlier comments are lost on failure; the method
            ' then returns Nothing.
            stComments = "TryCatchErreur"
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
        Return Nothing
    End Function


    ''' <summary>OpenDocument with swConst.swOpenDoc6_OpenFlagsa_e</summary>
    ''' <param name="stLanguage">language for OpenDocument</param>
    Public Function OpenDocument1(swApp As SldWorks, ByVal stPathName As String, Optional ByRef stComments As String = "", Optional ByVal stConfigurationName As String = "", Optional ByRef oLog As IO.StreamWriter = Nothing,
                                  Optional blSilent As Boolean = True, Optional blReadOnly As Boolean = False, Optional blViewOnly As Boolean = False, Optional blLoadModel As Boolean = False,
                                  Optional blLightWeight As Boolean = False, Optional blDontLoadHiddenComponents As Boolean = False, Optional blUseLightWeightDefault As Boolean = True,
                                  Optional blAutoMissingConfig As Boolean = False, Optional blRapidDraft As Boolean = False, Optional stLanguage As String = "") As ModelDoc2
        ' Variant built on OpenDoc6: the Boolean options are summed into one option bit mask, and
        ' errors and warnings come back through OpenDoc6's ByRef arguments instead of a
        ' specification object.
        Try
            Dim swModel As ModelDoc2 = Nothing
            Dim iTypeDoc As swDocumentTypes_e = GetTypeDocByName(stPathName)
            Dim iValue As Integer = 0

            ' An empty stLanguage is replaced by the program-wide pLanguage before it is passed to
            ' the message functions.
            If stLanguage = "" Then stLanguage = rd_Global.GetRDStandard(0).pLanguage

            If swApp Is Nothing Then
                stComments = "SolidWorks object is nothing"
                Return Nothing
            End If

            ' Option mask: Silent 1, ReadOnly 2, ViewOnly 4, RapidDraft 8, LoadModel 16,
            ' AutoMissingConfig 32, LightWeight 64, UseLightWeightDefault 128,
            ' DontLoadHiddenComponents 256. The defaults (Silent and UseLightWeightDefault) give 1
            ' + 128 = 129, and adding blReadOnly gives 131.
            If blSilent Then iValue = iValue + 1
            If blReadOnly Then iValue = iValue + 2
            If blViewOnly Then iValue = iValue + 4
            If blAutoMissingConfig Then iValue = iValue + 32
            If blUseLightWeightDefault Then iValue = iValue + 128
            If blDontLoadHiddenComponents Then iValue = iValue + 256
            If blLightWeight Then iValue = iValue + 64
            If blLoadModel Then iValue = iValue + 16
            If blRapidDraft Then iValue = iValue + 8

            '--- re BUGFIX 20180828 get a bad rendering
            swApp.EnableBackgroundProcessing = True
            '---

            Dim stError As String
            Dim stWarning As String
            Dim swFileLoadError As swFileLoadError_e
            Dim swFileLoadWarning As swFileLoadWarning_e

            ' Type, option mask and configuration name go in; swFileLoadError and
            ' swFileLoadWarning are filled ByRef and decoded below.
            swModel = swApp.OpenDoc6(stPathName, iTypeDoc, iValue, stConfigurationName, swFileLoadError, swFileLoadWarning)
            If Not (swModel Is Nothing) Then
                swModel.ForceRebuild3(False)
                swModel.GraphicsRedraw2()
                While Not swApp.IsBackgroundProcessingCompleted(stPathName)
                    System.Threading.Thread.Sleep(100)
                End While
            End If

            '--- re BUGFIX 20180828 get a bad rendering
            swApp.EnableBackgroundProcessing = False

            If swFileLoadError <> 0 Then
                stError = Me.ErrorOpeningFile(swFileLoadError, stLanguage)
                stComments &= vbTab & "Errors : " & stError & vbCrLf
            End If
            If swFileLoadWarning <> 0 Then
                stWarning = Me.WarningOpeningFile(swFileLoadWarning, stLanguage)
                stComments &= vbTab & "Warnings : " & stWarning & vbCrLf

            End If
            If stComments <> "" AndAlso oLog IsNot Nothing Then
                oLog.WriteLine("Message to open the document:" & stPathName)
                oLog.WriteLine(stComments)
            End If

            Return swModel
        Catch ex As Exception
            ' Unlike OpenDocument, both the stComments marker and the error log on failure depend
            ' on oLog being supplied; without it stComments keeps whatever it held.
            If oLog IsNot Nothing Then
                stComments = "TryCatchErreur"
                rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
            End If
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Extended OpenDocument: returns an already open document instead of reopening it, switches
    ''' background processing on only for editable drawings, sets DetailingMode for view-only opens
    ''' on revision 28 (2020) or later, lets the caller skip the forced rebuild, and sets LoadModel.
    ''' Its defaults differ from OpenDocument: IgnoreHiddenComponents True and UseLightWeightDefault
    ''' False.
    ''' </summary>
    Public Function OpenDocument2(swApp As SldWorks, ByVal stPathName As String, Optional ByRef stComments As String = "", Optional ByRef oLog As IO.StreamWriter = Nothing,
                                 Optional blSilent As Boolean = True, Optional blReadOnly As Boolean = False, Optional blViewOnly As Boolean = False,
                                 Optional stConfigurationName As String = "", Optional blIgnoreHiddenComponents As Boolean = True, Optional blUseLightWeightDefault As Boolean = False,
                                 Optional blLightWeight As Boolean = False, Optional blSelective As Boolean = False, Optional stDisplayState As String = "",
                                 Optional blAutoMissingConfig As Boolean = False, Optional blInteractiveComponentSelection As Boolean = False, Optional oComponentList As Object = Nothing,
                                  Optional blLoadModel As Boolean = False, Optional stLanguage As String = "en", Optional rebuild As Boolean = True) As ModelDoc2
        Try
            Dim swModel As ModelDoc2 = Nothing
            Dim swoDocSpec As DocumentSpecification
            Dim iTypeDoc As swDocumentTypes_e = GetTypeDocByName(stPathName)
            If swApp Is Nothing Then
                stComments = "SolidWorks object is nothing"
                Return Nothing
            End If
            Dim stError As String
            Dim stWarning As String
            Dim swFileLoadError As swFileLoadError_e
            Dim swFileLoadWarning As swFileLoadWarning_e
            ' Paths are compared ignoring case but otherwise exactly, so the same file written as
            ' a relative path or with other separators does not match. On a match stComments is
            ' replaced with the already-open warning text and the open model is returned without
            ' rebuild, redraw or logging.
            If Not swApp.GetDocuments Is Nothing Then
                For Each Model As ModelDoc2 In CType(swApp.GetDocuments, Array)
                    If Model.GetPathName.ToLower = stPathName.ToLower Then
                        stComments = Me.WarningOpeningFile(swFileLoadWarning_e.swFileLoadWarning_AlreadyOpen, stLanguage)
                        Return Model

                    End If
                Next
            End If

            swoDocSpec = swApp.GetOpenDocSpec(stPathName)
            swoDocSpec.DocumentType = iTypeDoc
            swoDocSpec.Silent = blSilent
            swoDocSpec.ReadOnly = blReadOnly
            swoDocSpec.ViewOnly = blViewOnly
            If blViewOnly Then
                ' GetSwVersion gives the revision major, and adding 1992 yields the release year
                ' for these numbers, e.g. 28 + 1992 = 2020. Older versions skip the property, and
                ' a failure while setting it is ignored so the rest of the spec is still applied.
                If GetSwVersion(swApp) + 1992 >= 2020 Then
                    Try
                        swoDocSpec.DetailingMode = blViewOnly
                    Catch ex As Exception

                    End Try
                End If
            End If
            swoDocSpec.ConfigurationName = stConfigurationName
            swoDocSpec.IgnoreHiddenComponents = blIgnoreHiddenComponents
            swoDocSpec.UseLightWeightDefault = blUseLightWeightDefault
            swoDocSpec.LightWeight = blLightWeight
            swoDocSpec.Selective = blSelective
            swoDocSpec.DisplayState = stDisplayState
            swoDocSpec.AutoMissingConfig = blAutoMissingConfig
            swoDocSpec.InteractiveComponentSelection = blInteractiveComponentSelection
            swoDocSpec.ComponentList = oComponentList
            swoDocSpec.LoadModel = blLoadModel

            ' Only drawings not opened view-only switch background processing on, and only those
            ' wait for it after the open.
            If iTypeDoc = swDocumentTypes_e.swDocDRAWING Then
                If Not blViewOnly Then
                    swApp.EnableBackgroundProcessing = True
                End If
            End If

            swModel = swApp.OpenDoc7(swoDocSpec)
            If Not (swModel Is Nothing) Then
                ' rebuild = False skips ForceRebuild3, but the graphics are still redrawn.
                If rebuild Then swModel.ForceRebuild3(False)
                swModel.GraphicsRedraw2()

                If iTypeDoc = swDocumentTypes_e.swDocDRAWING Then
                    If Not blViewOnly Then
                        Dim swDrw As DrawingDoc = CType(swModel, DrawingDoc)
                        ' WaitLoadingDrawing polls until background work finishes and switches
                        ' background processing off in its Finally.
                        Me.WaitLoadingDrawing(swApp, stPathName)
                    End If
                End If
            End If
            ' Runs on every path that reaches it, including those that never switched background
            ' processing on.
            swApp.EnableBackgroundProcessing = False

            swFileLoadError = CType(swoDocSpec.Error, swFileLoadError_e)
            swFileLoadWarning = CType(swoDocSpec.Warning, swFileLoadWarning_e)
            If swFileLoadError <> 0 Then
                stError = Me.ErrorOpeningFile(swFileLoadError, stLanguage)
                stComments &= vbTab & "Errors : " & stError & vbCrLf
            End If
            If swFileLoadWarning <> 0 Then
                stWarning = Me.WarningOpeningFile(swFileLoadWarning, stLanguage)
                stComments &= vbTab & "Warnings : " & stWarning & vbCrLf
            End If
            If oLog IsNot Nothing Then
                If stComments <> "" Then
                    oLog.WriteLine("Message to open the document:" & stPathName)
                    oLog.WriteLine(stComments)
                End If
            End If

            Return swModel
        Catch ex As Exception
            ' stComments is replaced on every failure, but the exception is logged only when oLog
            ' is supplied.
            stComments = "TryCatchErreur"
            If oLog IsNot Nothing Then
                rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
            End If

        End Try
        Return Nothing
    End Function


    ''' <remarks>for return good value version</remarks>
    Public Function GetSwVersion(swapp As SldWorks) As e_swVersion
        ' Returns the revision major cast to e_swVersion, e.g. "30.2.0" gives 30, which is sw2022;
        ' a Nothing instance or any exception yields Unknow (0). Unlike VersionSW it neither logs
        ' nor fills version strings.
        Try
            If swapp Is Nothing Then Return e_swVersion.Unknow
            'solve issue  System.Runtime.InteropServices.COMException (0x80020009): Exception occurred.
            Return CInt(swapp.RevisionNumber.Split(CChar(".")).First)
        Catch ex As Exception

        End Try
        Return e_swVersion.Unknow
    End Function

    ''' <summary>
    ''' Polls every 100 ms with no time limit and swallows exceptions; the Finally switches
    ''' background processing off whenever swApp is set, so callers need not reset it themselves.
    ''' </summary>
    Public Sub WaitLoadingDrawing(swApp As SldWorks, ByVal stPathName As String)
        Try
            If Not swApp Is Nothing Then
                While Not swApp.IsBackgroundProcessingCompleted(stPathName)
                    System.Threading.Thread.Sleep(100)
                End While
            End If
        Catch ex As Exception
            '--- Nothing
        Finally
            If Not swApp Is Nothing Then swApp.EnableBackgroundProcessing = False
        End Try
    End Sub

    ''' <summary>
    ''' Fills a ComboBox with one item per line of properties.txt in the folder given by string user
    ''' preference 25, or of stPathFile when that file is absent. If neither file exists the method
    ''' exits with the combo untouched; otherwise existing items are cleared before reading. The
    ''' file is decoded as UTF-7, and empty lines become empty items.
    ''' </summary>
    Public Sub AddListPropertiesInCombo(swApp As SldWorks, swfbCombo As System.Windows.Forms.ComboBox, Optional ByVal stPathFile As String = "")
        Dim stStartDir As String = ""
        Try
            ' When swApp is Nothing stStartDir stays "", and File.Exists("") is False, so
            ' stPathFile is tried next.
            If Not swApp Is Nothing Then stStartDir = System.IO.Path.Combine(swApp.GetUserPreferenceStringValue(25), "properties.txt")

            If Not IO.File.Exists(stStartDir) Then stStartDir = stPathFile
            If Not IO.File.Exists(stStartDir) Then Exit Sub

            swfbCombo.Items.Clear()
            If IO.File.Exists(stStartDir) Then

                ' Lines are read until ReadLine returns Nothing at end of file; Using disposes the
                ' reader even when an exception is logged.
                Using objReader As New IO.StreamReader(stStartDir, System.Text.Encoding.UTF7)
                    Dim sLine As String = ""
                    Do
                        sLine = objReader.ReadLine()
                        If Not sLine Is Nothing Then
                            swfbCombo.Items.Add(sLine)

                        End If
                    Loop Until sLine Is Nothing
                    objReader.Close()
                End Using
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>AddListPropertiesInCombo with add or swfbCombo is cleaning</summary>
    Public Sub AddListPropertiesInCombo2(swApp As SldWorks, swfbCombo As System.Windows.Forms.ComboBox, Optional ByVal stPathFile As String = "", Optional blAddTolist As Boolean = False)
        ' Same lookup and reading as AddListPropertiesInCombo, but with blAddTolist True the lines
        ' are appended to the existing items, so two calls with True add the lines twice.
        Dim stStartDir As String = ""
        Try
            If Not swApp Is Nothing Then stStartDir = System.IO.Path.Combine(swApp.GetUserPreferenceStringValue(25), "properties.txt")

            If Not IO.File.Exists(stStartDir) Then stStartDir = stPathFile
            If Not IO.File.Exists(stStartDir) Then Exit Sub
            If Not blAddTolist Then swfbCombo.Items.Clear()

            If IO.File.Exists(stStartDir) Then
                Using objReader As New IO.StreamReader(stStartDir, System.Text.Encoding.UTF7)
                    Dim sLine As String = ""
                    Do
                        sLine = objReader.ReadLine()
                        If Not sLine Is Nothing Then
                            swfbCombo.Items.Add(sLine)
                        End If
                    Loop Until sLine Is Nothing
                    objReader.Close()
                End Using
            End If
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' With blNoKillExistProcess True and a non-empty lstPIDOpen snapshot from CreateNewSolidWorks,
    ''' kills only SldWorks processes whose Id is not in the snapshot, that is those started
    ''' afterwards. Otherwise it kills the process returned by GetProcessByName, logs that, and ends
    ''' six helper processes by name through KillProcessByName. Errors are logged and end the
    ''' method.
    ''' </summary>
    Public Sub KillSolidWorks(blNoKillExistProcess As Boolean)
        Try
            If blNoKillExistProcess AndAlso lstPIDOpen IsNot Nothing AndAlso lstPIDOpen.Count > 0 Then
                For Each processSW As Process In GetListIDProcess("SldWorks")
                    ' Matches by Id because each GetProcessesByName call returns new Process
                    ' objects; with an empty snapshot the Else branch runs instead, whatever the
                    ' flag says.
                    If lstPIDOpen.Find(Function(m1) m1.Id = processSW.Id) Is Nothing Then
                        ' Close releases the handle held by this Process object after the kill.
                        processSW.Kill()
                        processSW.CloseMainWindow()
                        processSW.Close()
                    End If
                Next

            Else
                ' Only the single process GetProcessByName returns is killed here; when it returns
                ' Nothing, the helper processes are left running too.
                Dim processSW As Process = rd_Global.GetRDStandard(0).mcStandard.GetProcessByName("SldWorks", True)
                If processSW IsNot Nothing Then
                    rd_Global.GetRDStandard(0).ralreTia_WriteInLog("Close SW process")
                    processSW.Kill()

                    processSW.CloseMainWindow()
                    processSW.Close()
                    ' Names are compared ignoring case against Process.ProcessName, which excludes
                    ' the .exe extension.
                    KillProcessByName("solidworkslicensing")
                    KillProcessByName("SolidWorksLicTemp.0001")
                    KillProcessByName("sldexitapp")
                    KillProcessByName("sldimscheduler.0001")
                    KillProcessByName("sldboengine")
                    KillProcessByName("swvbaserver")
                End If
            End If


        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Classifies by upper-cased extension so case does not matter, e.g. "Bracket.SldPrt" gives
    ''' swDocPART. Three part, two assembly and two drawing extensions are recognised; any other or
    ''' missing extension gives swDocNONE, as does a Nothing path, whose ToUpper call raises and is
    ''' logged.
    ''' </summary>
    Public Function GetTypeDocByName(stPathName As String) As swDocumentTypes_e
        Try
            Dim stExtension As String = System.IO.Path.GetExtension(stPathName.ToUpper)
            Select Case stExtension
                Case ".SLDPRT", ".PRTDOT", ".SLDLFP"
                    Return swDocumentTypes_e.swDocPART
                Case ".SLDASM", ".ASMDOT"
                    Return swDocumentTypes_e.swDocASSEMBLY
                Case ".SLDDRW", ".DRWDOT"
                    Return swDocumentTypes_e.swDocDRAWING
            End Select
            Return swDocumentTypes_e.swDocNONE
        Catch ex As Exception
            rd_Global.GetRDStandard(0).ralreTia_WriteErrInLog(ex, Err)
            Return swDocumentTypes_e.swDocNONE
        End Try
    End Function

    ''' <summary>
    ''' Kills each process whose name equals ProcessName ignoring case. The Try wraps the whole
    ''' loop, so an exception on one process, such as access being denied, stops the scan and is
    ''' swallowed.
    ''' </summary>
    Private Sub KillProcessByName(ProcessName As String)
        Try
            For Each oProcess As Process In Process.GetProcesses
                If oProcess.ProcessName.ToUpper = ProcessName.ToUpper Then
                    oProcess.Kill()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class

End Namespace
