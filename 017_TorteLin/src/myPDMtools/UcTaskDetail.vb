' A user control that shows a task instance's log and, when one exists, its HTML report. The
' Standard object passed to the constructor is used by Load for the translated labels and by
' CopyImageFile to find the embedded icons, and it is closed on Dispose. LoadData fills the log
' and stores the report text. The report button writes that text to a fixed HTML file in the Temp
' folder, extracts two PNG icons into an Images folder beside it, and opens the file.
Imports System.IO
Imports System.Text
Imports EPDM.Interop.epdm
Imports System.Reflection
Imports System.Drawing.Bitmap


Namespace myPDMtools
Public Class UcTaskDetail
    ''' <summary>
    ''' Report HTML as read by LoadData, kept until the button is clicked.
    ''' </summary>
    Dim stReport As String
    Dim omyPDm As myPDMStandard2013.Standard


    ''' <summary>
    ''' Nettoyage en sortie du Ucontrol
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UcTaskDetail_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Relies on the constructor having set omyPDm.
        omyPDm.Close()
        omyPDm = Nothing
    End Sub

    ''' <summary>
    ''' Initialisation de L'IHM
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UcTaskDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = omyPDm.mcmyCAD.Traduction2("UcTaskDetail.Label1.Text")
        Label2.Text = omyPDm.mcmyCAD.Traduction2("UcTaskDetail.Label2.Text")
        swfbreport.Text = omyPDm.mcmyCAD.Traduction2("UcTaskDetail.swfbreport.Text")
    End Sub
    ''' <summary>
    ''' Chargement de donnees
    ''' </summary>
    ''' <param name="inst"></param>
    ''' <remarks></remarks>
    Public Sub LoadData(ByRef inst As EPDM.Interop.epdm.IEdmTaskInstance)
        swftxtLog.Text = inst.GetValEx("myPDMtools-myLog")
        swftxtLog.SelectionStart = 0
        stReport = inst.GetValEx("myPDMtools-Report")
        ' An empty report disables the button, so the click handler only runs when there is report
        ' text.
        If stReport = "" Then
            swfbreport.Enabled = False
        End If

    End Sub

    Private Sub swfbreport_Click(sender As Object, e As EventArgs) Handles swfbreport.Click
        Try
            ' The file name is fixed, and append is False, so each click overwrites the previous
            ' report.
            Dim stReportPath As String = IO.Path.Combine(System.Environment.GetEnvironmentVariable("Temp"), "MyCADReport.html")
            Dim oSw As StreamWriter
            Dim oEncoding As Encoding
            ' UnicodeEncoding writes UTF-16 with a byte-order mark.
            oEncoding = New UnicodeEncoding()
            oSw = New StreamWriter(stReportPath, False, oEncoding)
            ' The token is replaced with the Temp path, so report paths that use it point at the
            ' folder where CopyImageFile writes Images.
            stReport = stReport.Replace("%TempFolderReport%", System.Environment.GetEnvironmentVariable("Temp"))

            ' The images are extracted before the HTML is written, so they are in place when the
            ' file opens.
            CopyImageFile(stReportPath)
            oSw.Write(stReport)
            oSw.Flush()
            oSw.Close()


            ' Starting the HTML file opens it in the application associated with .html.
            Dim ofiletest As New Diagnostics.Process
            ofiletest.StartInfo.FileName = stReportPath
            ofiletest.Start()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

    Public Sub CopyImageFile(stPath As String)
        Dim stImagePath As String = IO.Path.GetDirectoryName(stPath)
        stImagePath = IO.Path.Combine(stImagePath, "Images")

        CreateFolder(stImagePath)
        ' Resources are looked up in the assembly that defines the Standard object's type, not in
        ' this control's assembly.
        Dim thisAsm As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(omyPDm.GetType)
        ' A missing resource gives Nothing. The Bitmap constructor then throws, the empty Catch
        ' swallows it, and that icon is skipped.
        Dim myStream As System.IO.Stream = thisAsm.GetManifestResourceStream("myPDMStandard2013.MyCAD 16.png")

        Try
            Using Bit16 As Drawing.Bitmap = New Drawing.Bitmap(myStream)
                Bit16.Save(IO.Path.Combine(stImagePath, "MyCAD 16.png"))
            End Using
        Catch ex As Exception

        End Try


        ' The first stream is disposed before the variable is reused for the second icon.
        If myStream IsNot Nothing Then myStream.Dispose()
        myStream = thisAsm.GetManifestResourceStream("myPDMStandard2013.MyCAD 64.png")
        Try
            Using Bit16 As Drawing.Bitmap = New Drawing.Bitmap(myStream)
                Bit16.Save(IO.Path.Combine(stImagePath, "MyCAD 64.png"))
            End Using
        Catch ex As Exception

        End Try
        If myStream IsNot Nothing Then myStream.Dispose()


    End Sub

    ''' <summary>
    ''' Rebuilds the path one backslash-separated piece at a time and creates each missing level.
    ''' For example, "C:\Temp\Images" checks "C:\", then "C:\Temp\", then "C:\Temp\Images\". Returns
    ''' True if the folder already exists, and False for an empty path or on any exception.
    ''' </summary>
    Public Function CreateFolder(stPath As String) As Boolean
        Try
            If IO.Directory.Exists(stPath) Then Return True
            If stPath = "" Then Return False
            Dim stFolder As String = ""
            For Each stsubFolder In stPath.Split("\")
                stFolder = stFolder & stsubFolder & "\"

                If Not IO.Directory.Exists(stFolder) Then
                    If IO.Directory.CreateDirectory(stFolder) Is Nothing Then
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The Standard object must be stored here because Load, CopyImageFile and Dispose all use it.
    ''' </summary>
    Public Sub New(_omyPDm As myPDMStandard2013.Standard)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après
        omyPDm = _omyPDm
    End Sub
End Class

End Namespace
