' Holds the process-wide state that DocBundle generation shares: lazily created managers, a run
' report with three lazily added groups, run settings, HTML templates and caches. All members are
' Shared, so every caller sees the same objects. Language, NLS_PATH, LogPath and NumDay must be
' set before Standard is first read, because they are read only when Standard is created. Reading
' Report, any report group or swDocMgr also reads Standard, so any of these calls can create
' Standard first. Setting Report to Nothing also drops the three groups, so the next run gets a
' fresh report with new groups.
Imports DocBundle.Core
Imports DocBundle.Data
Imports DocBundle.Tools.Pdf
Imports myPDMStandard2013
Imports myPDMStandard2013.myPDMReport
Imports myPDMSWManager

''' <summary>
''' Only shared members are declared, so the class acts as a global store and is never used through
''' an instance here.
''' </summary>
Public Class _Shared

#Region "---- CONST ----"

    '---------- To save your settings as a developper ----
    '   This will set your password 
    '   So that you don't erase the xml  

    Public Const RD_PASSWORD As String = "YOUR_RD_PASSWORD"
    ''' <summary>
    ''' Passed as the product name to both the report and CreateLogFile.
    ''' </summary>
    Public Const PRODUCT_NAME As String = "DocBundle"
    Public Const BUNDLE_EXTENSION As String = ".mptdb"
    ''' <summary>
    ''' The old extension ends in ".cvd", not in BUNDLE_EXTENSION, so "a.mptdb.cvd" does not match
    ''' an EndsWith check on ".mptdb" and needs its own check.
    ''' </summary>
    Public Const BUNDLE_EXTENSION_OLD As String = ".mptdb.cvd"

#End Region


#Region "---- GLOBAL VAR ----"

    'SW
    Private Shared _Standard As myPDMStandard2013.Standard
    Public Shared Property GeneralOptionmyPDMtools As myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMtools.TaskConfigData)

    'Log
    Public Shared Property startDateGeneration As Date

    Public Shared Property EndDateGeneration As Date

#Region "Log"

    ''' <summary>
    ''' Stays Nothing until Report is first read or assigned.
    ''' </summary>
    Private Shared _report As MyReport
    Public Shared Property Report As MyReport
        Set(value As MyReport)
            ' Clearing the groups with the report means they are not left attached to a discarded
            ' report. The next read of ReportOk, ReportIgnored or ReportEchec then adds a new
            ' group to the new report.
            If (value Is Nothing) Then
                _reportOk = Nothing
                _reportEchec = Nothing
                _ReportIgnored = Nothing
            End If
            _report = value
        End Set
        Get
            If _report Is Nothing Then
                ' Standard.iLanguage is read here, so the first Report read can create Standard
                ' with the current Language, LogPath and NumDay.
                _report = New MyReport(_Shared.RD_PASSWORD, PRODUCT_NAME, Nothing, "", Standard.iLanguage)
            End If

            Return _report
        End Get
    End Property
    Private Shared _reportOk As MyReportGroup
    Public Shared Property ReportOk As MyReportGroup
        Get
            If (_reportOk Is Nothing) Then
                ' The group is added to Report only while _reportOk is Nothing, so repeated reads
                ' reuse one group. Reading the group can also create the report itself.
                _reportOk = Report.AddGroup(Standard.mcmyCAD.Traduction2("DocBundle.msg157"))
            End If
            Return _reportOk
        End Get
        Set(value As MyReportGroup)
            _reportOk = value
        End Set
    End Property

    Private Shared _ReportIgnored As MyReportGroup
    Public Shared Property ReportIgnored As MyReportGroup
        Get
            If (_ReportIgnored Is Nothing) Then
                ' Same once-per-report lazy add as ReportOk, using its own translated group title.
                _ReportIgnored = Report.AddGroup(Standard.mcmyCAD.Traduction2("DocBundle.msg172"))
            End If
            Return _ReportIgnored
        End Get
        Set(value As MyReportGroup)
            _ReportIgnored = value
        End Set
    End Property

    Private Shared _reportEchec As MyReportGroup
    Public Shared Property ReportEchec As MyReportGroup
        Get
            If (_reportEchec Is Nothing) Then
                ' Same once-per-report lazy add as ReportOk, for the failure group.
                _reportEchec = Report.AddGroup(Standard.mcmyCAD.Traduction2("DocBundle.msg158"))
            End If
            Return _reportEchec
        End Get
        Set(value As MyReportGroup)
            _reportEchec = value
        End Set
    End Property
    ''' <summary>
    ''' Plain public fields that the Report setter does not clear, so they keep their values from
    ''' one run to the next unless reset elsewhere.
    ''' </summary>
    Public Shared DocBundleGenerateError As Boolean
    Public Shared MessageReport As String
#End Region

#End Region


#Region "---- Property ----"

    'SW
    Public Shared Property Standard As myPDMStandard2013.Standard
        Get
            'Init
            If _Standard Is Nothing Then
                ' Language is read only at creation, so changing Language after the first read
                ' does not affect the existing Standard.
                _Standard = New myPDMStandard2013.Standard(_Shared.RD_PASSWORD, Language)

                ' NLS_PATH defaults to "", and File.Exists returns False for an empty path, so no
                ' translation file is loaded unless a path is set first.
                If System.IO.File.Exists(NLS_PATH) Then _Standard.mcmyCAD.LoadXmlFromPath(NLS_PATH)
                ' LogPath and NumDay are captured here, so later changes to them do not reach the
                ' existing log file.
                _Standard.oLogFile = _Standard.CreateLogFile(PRODUCT_NAME, LogPath, NumDay)

            End If
            Return _Standard
        End Get
        Set(value As myPDMStandard2013.Standard)
            _Standard = value
        End Set
    End Property

    Private Shared _swDocMgr As SWDocumentManager
    Public Shared Property swDocMgr As SWDocumentManager
        Get
            'Init
            If _swDocMgr Is Nothing Then
                ' This reads the Standard property, so Standard is created here if it has not
                ' been read yet.
                _swDocMgr = New SWDocumentManager(_Shared.RD_PASSWORD, Standard.oLogFile)

                ' The field can be used directly because the Standard read on the line above has
                ' already created it.
                If System.IO.File.Exists(NLS_PATH) Then _Standard.mcmyCAD.LoadXmlFromPath(NLS_PATH)
                _Standard.oLogFile = _Standard.CreateLogFile(PRODUCT_NAME, LogPath, NumDay)

            End If
            Return _swDocMgr
        End Get
        Set(value As SWDocumentManager)
            _swDocMgr = value
        End Set
    End Property

    Private Shared _pdfMgr As Tools.Pdf.PdfMgr
    Public Shared ReadOnly Property PDF_mgr As Tools.Pdf.PdfMgr
        Get
            ' Created on first read; there is no setter, so the same instance lasts for the whole
            ' process.
            If _pdfMgr Is Nothing Then _pdfMgr = New Tools.Pdf.PdfMgr

            Return _pdfMgr
        End Get
    End Property

    'EF
    Public Shared Property G_context As Context

    ''' <summary>
    ''' These defaults apply only if they are not changed before Standard is first read.
    ''' </summary>
    Public Shared Property Language As Integer = 0
    Public Shared Property LogPath As String = ""
    Public Shared Property NumDay As Integer = 5

    'Lang
    Public Shared Property NLS_PATH As String = ""

    'Start with something but be sur to have the true user id
    Public Shared Property CURRENT_USER_ID As Integer = 0

    Public Shared Property LastFolderSelect As String = ""

    ''' <summary>
    ''' Has no initializer, so it stays Nothing until assigned.
    ''' </summary>
    Public Shared Property Hyperlinks As List(Of Hyperlink)

    ''' <summary>
    ''' DefaultSettings is read once, when the shared initializers run. Later changes to
    ''' DefaultSettings do not update this property.
    ''' </summary>
    Public Shared Property PdfSettings As PdfSettings = Core.PdfSettings.DefaultSettings
    Public Shared Property NameBundle As String

    Public Shared Property EmptyName As String = "EMPTY_NAME"

    ''' <summary>
    ''' The |I#name| and [[PAGE_NUMBER]] tokens are kept as literal text; nothing in this class
    ''' replaces them.
    ''' </summary>
    Public Shared Property DefaultRedirectHtmlContent As String =
"<P align=center><FONT color=#000000></FONT>&nbsp;</P>
<P align=center><FONT color=#ff0000 size=6></FONT>&nbsp;</P>
<P align=center><FONT color=#ff0000 size=6></FONT>&nbsp;</P>
<P align=center><FONT color=#ff0000 size=6></FONT>&nbsp;</P>
<P align=center><FONT color=#ff0000 size=6></FONT>&nbsp;</P>
<P align=center><FONT color=#ff0000 size=6>Identique&nbsp;à / Identical to</FONT></P>
<P align=center><FONT color=#000000>|I#name|</FONT></P>
<P align=center><FONT color=#000000><FONT size=6><FONT size=+0>Page <FONT color=#000000>[[PAGE_NUMBER]]</FONT></FONT></FONT></FONT></P>"

    Public Shared Property DefaultIntercalaireHtml As String =
"<P align=center><FONT face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT face=Calibri></FONT>&nbsp;</P>
<P align=center>&nbsp;</P>
<P align=center><FONT face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT color=#008000 face=Calibri></FONT>&nbsp;</P>
<P align=center>&nbsp;</P>
<P align=center><FONT color=#008000 face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT color=#0080ff size=1 face=Calibri>---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------</FONT></P>
<P align=center><FONT color=#0080ff size=1 face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT face=Calibri><FONT color=#0080ff size=6>|I#name|</FONT></FONT></P>
<P align=center>|I#State|</P>
<P align=center><FONT color=#0080ff size=1 face=Calibri>-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------</FONT></P>
<P align=center>&nbsp;</P>
<P align=center>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><FONT color=#000000>-------------------------------------</FONT></P>
<P align=center>Version: |I#Version|</P>"

    ''' <summary>
    ''' The tokens |I#absolutedirectory| and |I#filename| are joined by a backslash to form a path
    ''' line. The message key appears as literal text.
    ''' </summary>
    Public Shared Property DefaultErrrorHtml As String =
"<P align=center><FONT face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT face=Calibri></FONT>&nbsp;</P>
<P align=center>&nbsp;</P>
<P align=center><FONT face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT color=#008000 face=Calibri></FONT>&nbsp;</P>
<P align=center>&nbsp;</P>
<P align=center><FONT color=#008000 face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT color=#0080ff size=1 face=Calibri>---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------</FONT></P>
<P align=center><FONT color=#0080ff size=1 face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT face=Calibri><FONT color=#0080ff size=6>|I#name|</FONT></FONT></P>
<P align=center><FONT color=#0080ff size=1 face=Calibri></FONT>&nbsp;</P>
<P align=center><FONT color=#0080ff size=1 face=Calibri>-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------</FONT></P>
<P align=center>&nbsp;</P>
<P align=center>&nbsp;</P>
<P align=center>|I#absolutedirectory|\|I#filename|</P>
<P align=center>DocBundle.msg165</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><EM><FONT color=#0080ff></FONT></EM>&nbsp;</P>
<P align=center><FONT color=#000000>-------------------------------------</FONT></P>
<P align=center>Version: |I#Version|</P>"

    Private Shared _defaultFooterSetting As FooterSettings

    Public Shared ReadOnly Property DefaultFooterSetting As FooterSettings
        Get
            If _defaultFooterSetting Is Nothing Then
                ' The format puts the month before the day and uses a 24-hour clock with seconds.
                ' The same instance is returned on every read, so changes to its members are seen
                ' by all callers.
                _defaultFooterSetting = New FooterSettings With {.FormatDate = "MM/dd/yyyy HH:mm:ss"}
            End If

            Return _defaultFooterSetting
        End Get
    End Property


    ''' <summary>
    ''' Each entry is three integers and two strings. Neither list is created here, so both stay
    ''' Nothing until assigned.
    ''' </summary>
    Public Shared Property CashOfConcatIntercalaireAndDoc As List(Of Tuple(Of Integer, Integer, Integer, String, String))
    Public Shared Property CashOfConversions As List(Of Tuple(Of Integer, Integer, Integer, String, String))

    ''' <summary>
    ''' These lists have the same shape with an extra trailing integer, and they also start as
    ''' Nothing.
    ''' </summary>
    Public Shared Property CashOfIntercalaire As List(Of Tuple(Of Integer, Integer, Integer, String, String, Integer))
    Public Shared Property CashOfDouble As List(Of Tuple(Of Integer, Integer, Integer, String, String, Integer))

    ''' <summary>
    ''' Has no initializer, so it is Nothing until a list is assigned.
    ''' </summary>
    Public Shared Property TempFile As List(Of String)

#End Region


End Class
