' Entry object that checks a password, then creates one instance of each SolidWorks helper class
' and sets up logging. The Part instance is shared with Assembly and the Application instance with
' Modeldoc, so each pair works on the same object. Logging goes through the shared pLogFile
' writer. A caller-supplied writer is installed there; otherwise myCAD_CreateLogFile creates one,
' unless the caller asked for none. Close only drops the helper references.
Imports System.IO

Namespace myPDMSWManager.myPDMSolidWorks
Public Class SolidWorks
    '---------------------------------------------------
    'Purpose : global class of solidworks library items
    '---------------------------------------------------
    Public mcAssembly As Assembly = Nothing
    Public mcDrawing As Drawing = Nothing
    Public mcFeature As Feature = Nothing
    Public mcModeldoc As Modeldoc = Nothing
    Public mcPart As Part = Nothing
    Public mcSolidWorks As Application = Nothing
    Public mcTopology As Topology = Nothing
    Public stLibraryVersion As String = "2013"

    ''' <summary>
    ''' The password is compared with the result of GetRDStandard(0).DecodingText; a mismatch throws
    ''' before any helper is created. A stLogFile of NO in any letter case disables log creation,
    ''' and an empty value names the log after the product.
    ''' </summary>
    Public Sub New(ByVal stPassword As String, Optional ByVal oLogFile As StreamWriter = Nothing, Optional ByVal stLogFile As String = "")
        '------------------------------------------------
        'Purpose: create the instances of the library items
        '------------------------------------------------
        If stPassword <> GetRDStandard(0).DecodingText("8tKXXkzMkDaV9Dsky7Yw89o7nTy6bF6G", "OL") Then
            Throw New Exception("An exception has occurred. Invalid password")
        End If
        'create new instance
        mcDrawing = New Drawing
        mcFeature = New Feature
        mcPart = New Part
        ' Assembly receives the same Part instance held in mcPart.
        mcAssembly = New Assembly(mcPart)
        mcSolidWorks = New Application
        mcModeldoc = New Modeldoc(mcSolidWorks)
        mcTopology = New Topology
        '-------------------------
        'Log file creation timing
        '-------------------------
        If oLogFile IsNot Nothing Then
            ' A supplied writer is installed in both places and takes precedence over creating a
            ' file.
            GetRDStandard(0).oLogFile = oLogFile
            pLogFile = oLogFile
        End If
        ' An already assigned pLogFile is kept, so a log created earlier is reused rather than
        ' replaced.
        If pLogFile Is Nothing = True AndAlso stLogFile.ToUpper <> "NO" Then
            If stLogFile = "" Then stLogFile = System.Windows.Forms.Application.ProductName
            pLogFile = myCAD_CreateLogFile(stLogFile, stLibraryVersion)
        End If
    End Sub
    Public Sub Close()
        '----------------------
        'Purpose: release memory
        '----------------------
        Try
            ' Only the references held here are cleared; the log writer stays open.
            mcAssembly = Nothing
            mcDrawing = Nothing
            mcFeature = Nothing
            mcModeldoc = Nothing
            mcPart = Nothing
            mcSolidWorks = Nothing
            mcTopology = Nothing
        Catch ex As Exception
        End Try
    End Sub
    Public Function myCAD_CreateLogFile(Optional ByVal stName As String = "", Optional ByVal stVersion As String = "") As StreamWriter
        '------------------------------------
        'Purpose: create new logs file
        '------------------------------------
        Try
            '1.create log file
            If stName = "" Then stName = System.Windows.Forms.Application.ProductName
            ' The file name is the name, a space, a timestamp in yyyy-MM-dd HH.mm.ss form and
            ' .log; colons are replaced afterwards, so a name containing one still forms a usable
            ' file name.
            Dim stFile As String = stName & " " & Format(Date.Now, "yyyy-MM-dd HH.mm.ss") & ".log"
            stFile = stFile.Replace(":", ".")
            ' Files go to a solteMexLogFiles folder under %Temp%, which is created on first use.
            Dim stFolder As String = Path.Combine(Environment.GetEnvironmentVariable("Temp"), "solteMexLogFiles")
            If System.IO.Directory.Exists(stFolder) = False Then System.IO.Directory.CreateDirectory(stFolder)
            Dim stPath As String = Path.Combine(stFolder, stFile)
            ' Opening with append False creates or empties the file; it is then closed and
            ' reopened for appending with AutoFlush, so each written line reaches the disk at
            ' once.
            Dim XmlFile As StreamWriter = New StreamWriter(stPath, False)
            '------------------
            'Title construction
            '------------------
            Dim stTitle As String = stName
            ' Without a version the title is padded with 10 spaces. The separator line below is
            ' twice the title length, e.g. "Tool - v 5" (10 characters) gives 20 dashes.
            If stVersion <> "" Then stTitle = stTitle & " - v " & stVersion Else stTitle = stTitle & Space(10)
            Dim stDate As String = "Date : " & Date.Now.ToString & " "
            XmlFile.Close()
            XmlFile = New StreamWriter(stPath, True) With {.AutoFlush = True}
            XmlFile.WriteLine(stTitle)
            XmlFile.WriteLine(stDate)
            XmlFile.WriteLine(StrDup(Len(stTitle) * 2, "-"))
            Return XmlFile
        Catch ex As Exception
        End Try
        ' Any failure, such as an unset Temp variable or a folder that cannot be written, yields
        ' Nothing and leaves the caller without a log.
        Return Nothing
    End Function
End Class
End Namespace
