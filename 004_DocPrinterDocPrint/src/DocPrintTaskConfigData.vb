' Holds one document print task's settings as public fields and auto-properties, with a nested
' class grouping the drawing print options. Each new outer object creates its own options
' instance, so that member is not Nothing after construction.
Imports System.Xml.Serialization
Imports System.IO

<Serializable>
Public Class DocPrintTaskConfigData
    Public AddMenuEntry As Boolean
    Public StNameMenuEntry As String
    Public TaskName As String
    Public oOptionsPrintSolidWorks As New SettingsPrintSW
    ''' <summary>
    ''' Only the first generation flag defaults to True, so a new task generates drawing output and
    ''' neither spreadsheet nor Word output.
    ''' </summary>
    Public blGenerateSW As Boolean = True
    Public blGenerateExcel As Boolean
    Public blGenerateWord As Boolean
    Public GetRefVersion As Boolean

    ''' <summary>
    ''' Sets AddMenuEntry to False explicitly, which matches the Boolean default.
    ''' </summary>
    Public Sub New()
        AddMenuEntry = False
    End Sub
    <Serializable>
    Public Class SettingsPrintSW
        Property ViewOnly As Boolean
        Property UpdateProperties As Boolean
        ''' <summary>
        ''' Has no initializer, so it stays Nothing until a list is assigned.
        ''' </summary>
        Property UpdatePropertiesList As List(Of String())
        Property SaveDocumentLis As Boolean
        Property Rebuild As Boolean
        Property Save As Boolean
        Property ZoomToFit As Boolean
        Property PrintQuality As Boolean
        Property PrintOutOfDate As Boolean
        Property HoleTableAutomaticUpdate As Boolean
        Property WaitValue As Integer
        Property PrintersListOne As String
        Property PrintersListThis As String
        Property PrinterForFormat As String
        Property PrintingType As Boolean
        Property NumberPrinting As Decimal = 1
        ''' <summary>
        ''' Sheet selection defaults to all sheets, with active-sheet and numbered-sheet printing
        ''' off.
        ''' </summary>
        Property PrintAllSheets As Boolean = True
        Property PrintActiveSheet As Boolean
        Property PrintNumberSheet As Boolean
        Property PrintValueNumberSheet As String
        Property PrintScaleAuto As Boolean = True
        Property PrintToFormat As Boolean
        Property PrintToFormatIndex As Integer
        Property ReducePrinter As Boolean
        Property ManyPrinters As Boolean
        ''' <summary>
        ''' Defaults to a single printer, with ManyPrinters left False.
        ''' </summary>
        Property OnlyOnePrinter As Boolean = True
        Property PrinterColorOne As Boolean
        Property FitPageOne As Boolean = True
        Property CustomOne As Integer
        Property ScaleOne As Decimal = -1
        Property HorizontalOne As Boolean
        Property VerticalOne As Boolean
        Property AutoOne As Boolean = True
        ''' <summary>
        ''' These Stream properties start as Nothing.
        ''' </summary>
        Property PrinterSetting As Stream
        Property MappingFormat_MappingFormatSize As Stream
        Property MappingFormat_MappingFormatWidth As Stream
        Property MappingFormat_ToleranceValue As Decimal = 2
        Property MappingFormat_ConvertWidth As Boolean = True
    End Class
End Class
