' Partial piece of the Standard class that adds public references to helper objects, a log writer
' with its path, language and registry-root enums, and tool version constants.
Imports System.IO

Partial Public Class Standard
    Inherits StandardShared
    ''' <summary>
    ''' Every helper reference starts as Nothing, so callers must assign it before use or get a
    ''' NullReferenceException.
    ''' </summary>
    Public mcMath As clMath = Nothing
    Public mcDisplay As clDisplay = Nothing
    Public mcStrings As clStrings = Nothing
    Public mcStandard As clStandard = Nothing
    Public mcRegister As clRegister = Nothing
    Public mcControl As clControl = Nothing
    Public mcmyCAD As clmyCAD = Nothing
    Public mcIO As clIO = Nothing
    Public mcPdm As clPDM = Nothing
    Public mcTaskPlanner As ClTaskPlanner = Nothing

    Public oLogFile As System.IO.StreamWriter
    Private __stLogFile As String
    Public Property _stLogFile() As String
        Get
            Return __stLogFile
        End Get

        Set(ByVal Value As String)
            ' Setting the path only stores the string and does not open or replace oLogFile.
            __stLogFile = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing here keeps pLanguage and iLanguage in sync.
    ''' </summary>
    Public pLanguage As String
    Public iLanguage As e_Language
    ''' <summary>
    ''' Values number from zero in the declared order, so fr is 0 and pl is 4.
    ''' </summary>
    Public Enum e_Language
        fr
        en
        de
        cn
        pl
    End Enum
    Public Enum e_RootRegistry
        CurrentUser
        LocalMachine
        ClassesRoot
        Users
        PerformanceData
        CurrentConfig
        DynData
    End Enum
    'Numero de version des outils
    Public Const VERSION As String = "2025"
    Public Const PRODUCTVERSION As String = "2025 SP1.1"
    Public Const NumberFileForFree As Integer = 50
    Public Const SyncfusionLicence As String = "YOUR_SYNCFUSION_LICENSE_KEY"
    ''' <summary>
    ''' Shared, so all instances see one value, and it defaults to False.
    ''' </summary>
    Public Shared Property IsFreeLicence As Boolean
End Class
