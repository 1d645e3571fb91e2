' Main window of the viewer. Its constructor reads Name:=Value command-line arguments through
' GetArgument, builds the shared standard and document-manager objects and, when FilePath names a
' vault file, enforces a single running instance. A named mutex decides the role: the first
' process registers an IPC remoting server exposing a SingleInstance singleton, while a later one,
' if the loaded options ask for it, hands its file to that server and ends. Only then does the
' constructor create the viewer control and run InitializeComponent. Errors in the constructor end
' the process, while errors in Load are logged.
Imports System.ComponentModel
Imports eDrawingHostControl
Imports myPDMStandard2013
Imports System.ComponentModel.Design
Imports EPDM
Imports System.Drawing.Printing
Imports myPDMSWManager
Imports RD.Controls.RdWpfTitle


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class swffMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first instance keeps the mutex here for the life of the process, and that is what makes
    ''' WaitOne fail in any later process. It stays Nothing when no vault file is given, and a
    ''' forwarding process closes it before ending.
    ''' </summary>
    Private objMutex As System.Threading.Mutex
    Private myPDMStandard As myPDMStandard2013.Standard
    Private myPDMSWdocumentMgr As myPDMSWManager.SWDocumentManager
    Private clFunction As clInfo
    Private oFormInfo As swffInfoPart

    ''' <summary>
    ''' Passed to IsEpdmFileOrFolder and then to LoadPDMOptions. It stays Nothing when the FilePath
    ''' argument is empty.
    ''' </summary>
    Private _riemVault As EPDM.Interop.epdm.IEdmVault10
    ''' <summary>
    ''' Read only for Viewer_ActivateName and Viewer_InstanceUnique when another instance already
    ''' holds the mutex. While it is Nothing, no forwarding happens and this process carries on
    ''' starting up.
    ''' </summary>
    Private _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)

    Private blShowToolbar As Boolean
    Private blShowAttribut As Boolean
    Private blDocIFnotValueConfig As Boolean
    Private stAttribut As List(Of String)

    Friend stSelectComponentName As String
    Private m_Markup As Object

    ''' <summary>
    ''' A delegate of type afficheAsm bound to On_SelectComponent, created along with the form.
    ''' </summary>
    Private SelectComponent As New afficheAsm(AddressOf On_SelectComponent)


    '******************************************** Création de la classe du PDM
    '******************************************************************************
    Public Function GetArgument(Argument As String) As String
        '######################################################################################################################

        Dim stArg() As String = System.Environment.GetCommandLineArgs

        Try

            ' Element 0 is the executable path, so a length of 1 means no arguments were given at
            ' all. Any failure inside the loop is swallowed and also yields an empty string.
            If stArg.Length = 1 Then Return ""
            For Each _Arguments As String In stArg
                ' Arguments without ":=" are ignored. For example, "Language:=2" becomes
                ' "Language¤2" and splits into "Language" and "2".
                If _Arguments.Contains(":=") Then
                    _Arguments = _Arguments.Replace(":=", "¤")
                    Dim lPara() As String = _Arguments.Split("¤"c)
                    Dim _Libelle As String = lPara(0)
                    Dim _Value As String = lPara(1)

                    ' Names are compared case-insensitively, and the first matching argument wins
                    ' even if the name appears again later.
                    If _Libelle.ToLower = Argument.ToString.ToLower Then
                        Return _Value
                    End If
                End If
            Next

        Catch ex As Exception

        End Try

        ' An empty string means the argument is absent, and callers test for "" rather than
        ' Nothing.
        Return ""

    End Function

    '##################################################################################################### Chancement de language
    Public Sub New()

        Try

            ' Val turns a missing Language argument (an empty string) into 0.
            myPDMStandard = New myPDMStandard2013.Standard("FARO2014", Val(GetArgument("Language")), "PDMViewer")
            myPDMSWdocumentMgr = New myPDMSWManager.SWDocumentManager("FARO2014", Nothing, "")
            myPDMStandard.mcmyCAD.LoadXml("PDMViewer.NLSViewer.xml")

            myPDMStandard.myCAD_WriteInLog("Application open", False, Nothing)

            clFunction = New clInfo(myPDMStandard, myPDMSWdocumentMgr)

            Dim stArgE As String = GetArgument("FilePath")

            '-- Nouveau programme
            If stArgE <> "" Then
                ' The single-instance check below only runs when FilePath is non-empty and is
                ' recognised as a vault file or folder. Otherwise every launch opens its own
                ' window.
                If myPDMStandard.mcPdm.IsEpdmFileOrFolder(False, stArgE, _riemVault) Then

                    LoadPDMOptions(_riemVault)
                    '-- Test Si le programme est déja ouvert
                    '------------------------------------------------------------------------
                    Dim iPdmID As String = "375F4C27-DFEF-4573-8A04-94A2E935FE04"

                    ' The mutex is created unowned. WaitOne(0) then returns at once, giving False
                    ' if another process already holds it.
                    objMutex = New System.Threading.Mutex(False, iPdmID)

                    '-- Déja ouvert
                    If objMutex.WaitOne(0, False) = False Then
                        If IsNothing(_rcmConfigManagement) = False Then
                            ' The file is forwarded when no activation name is configured or when
                            ' a unique instance is required. In any other case this second process
                            ' simply opens its own window.
                            If _rcmConfigManagement.Configuration.Viewer_ActivateName Is Nothing Or _rcmConfigManagement.Configuration.Viewer_InstanceUnique = True Then

                                ' The handle is released before the process ends, because End does
                                ' not run further cleanup in this constructor.
                                objMutex.Close()
                                objMutex = Nothing
                                ' This is a client channel with no port name of its own; it is
                                ' needed before the proxy below can be reached.
                                System.Runtime.Remoting.Channels.ChannelServices.RegisterChannel(
                                    New System.Runtime.Remoting.Channels.Ipc.IpcChannel(), False)

                                ' The URL has to match what the first instance registered: a
                                ' channel whose port name is the mutex id, plus the object URI
                                ' "RemotingServer".
                                Dim oRemotServer As SingleInstance =
                                    CType(Activator.GetObject(GetType(SingleInstance),
                             $"ipc://{iPdmID}/RemotingServer"), SingleInstance)
                                If stArgE <> "" Then
                                    ' Execute runs inside the first instance on its singleton, and
                                    ' End then terminates this process without ever showing a
                                    ' form.
                                    oRemotServer.Execute(stArgE)
                                End If

                                End
                            End If
                        End If
                    Else
                        System.Runtime.Remoting.Channels.ChannelServices.RegisterChannel(
                                New System.Runtime.Remoting.Channels.Ipc.IpcChannel(iPdmID), False)
                        System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownServiceType(
                            GetType(SingleInstance), "RemotingServer",
                            System.Runtime.Remoting.WellKnownObjectMode.Singleton)
                    End If

                End If
            End If

            ' Reached when no FilePath is given, when this process becomes the server, or when a
            ' second process is not told to forward. Only the forwarding path ends before this
            ' point.
            swfEDrawingView = New eDrawingControl
            InitializeComponent()

        Catch ex As Exception

            ' If myPDMStandard was never created, the translated message fails too, and the raw
            ' exception text is shown instead.
            Try
                myPDMStandard.mcmyCAD.LoadXml("PDMViewer.NLSViewer.xml")
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("msg50", "", "", "", "", "", ""), "PDMViewer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch
                MessageBox.Show(ex.Message, "PDMViewer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Clearing the reference is followed by End, so a failed constructor always terminates
            ' the application.
            myPDMStandard = Nothing

            End

        End Try

    End Sub


    ''' <summary>
    ''' Restores what the closing saved (form state, recent files, tab), makes this form the one the
    ''' single-instance server hands files to, joins the viewer's events and opens the FilePath
    ''' argument. Started with GetEDRWRef:=true, the viewer is only created and the program ends.
    ''' </summary>
    Private Sub swffMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If GetArgument("GetEDRWRef").ToLower = "true" Then
                Close()
                Return
            End If

            ' Registering the form here makes it the window the single-instance server targets
            ' when a later process forwards a file.
            clShared.MainViewForm = Me
            myPDMStandard.mcControl.GetFormState(Me)
            GetRegister()
            ' The tab index comes from the XML settings and defaults to "0". A non-numeric value
            ' makes CInt throw, which sends control to the logging catch below.
            swftcTabs.SelectedIndex = CInt(myPDMStandard.mcmyCAD.GetXMLSetting("Variables", "Tab", "0"))

            m_Markup = swfEDrawingView.eDrawingControlWrapper
            ' The handlers are attached in Load, after InitializeComponent has run, so the viewer
            ' control already exists.
            AddHandler swfEDrawingView.eDrawingControlWrapper.OnFinishedLoadingDocument, AddressOf OnFinishedLoadingDocument
            AddHandler swfEDrawingView.eDrawingControlWrapper.OnComponentSelectionNotify2, AddressOf OnComponentSelectionNotify2EventHandler
            AddHandler swfEDrawingView.eDrawingControlWrapper.OnComponentMouseOverNotify2, AddressOf OnComponentMouseNotify2EventHandler

            Dim stFile As String = GetArgument("FilePath")
            ' The same FilePath the constructor used is added to the address list here; nothing is
            ' added when the argument is empty.
            If stFile <> "" Then clFunction.AddFileToList(swfcbAddress, stFile)
        Catch ex As Exception
            ' Turning on the title bar's log display makes the logged error visible, since Load
            ' shows no message box.
            swftTitle.mcShowLog = True
            myPDMStandard.myCAD_WriteInLog("Error in swffMain_Load")
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

    ''' <summary>
    ''' Assigned in the constructor before InitializeComponent, and its wrapper's events are hooked
    ''' in Load.
    ''' </summary>
    Friend WithEvents swfEDrawingView As eDrawingHostControl.eDrawingControl

#Region " Windows Form Designer generated code "


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents swfilIcones16x16 As System.Windows.Forms.ImageList
    Friend WithEvents swfcmMenuProperties As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents swfToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents swffbFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents swfofdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents swfilIcones As System.Windows.Forms.ImageList
    Friend WithEvents swfbQuit As System.Windows.Forms.Button
    Friend WithEvents swfcbAddress As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents swflInfos As System.Windows.Forms.Label
    Friend WithEvents tpAbout As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents swfpbeDrawings As System.Windows.Forms.PictureBox
    Friend WithEvents swftbAbout As System.Windows.Forms.Label
    Friend WithEvents tpSolidWorks As System.Windows.Forms.TabPage
    Friend WithEvents swflvInfoSW As System.Windows.Forms.ListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents swftvInfosSW As System.Windows.Forms.TreeView
    Friend WithEvents tpWhereUsed As System.Windows.Forms.TabPage
    Friend WithEvents swfgbReferences2 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swftbPathReferences As System.Windows.Forms.TextBox
    Friend WithEvents swfbShearch As System.Windows.Forms.Button
    Friend WithEvents swfbPathReferences As System.Windows.Forms.Button
    Friend WithEvents swflvWhereUsed As System.Windows.Forms.ListView
    Friend WithEvents chUsedType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chUsedPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents chUsedState As System.Windows.Forms.ColumnHeader
    Friend WithEvents swfSReferences As System.Windows.Forms.Splitter
    Friend WithEvents swfgbReferences1 As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents swflvReferences As System.Windows.Forms.ListView
    Friend WithEvents chRefExterneType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chRefExternePath As System.Windows.Forms.ColumnHeader
    Friend WithEvents chRefExterneState As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpProperties As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents swfcbListConfigurations As System.Windows.Forms.ComboBox
    Friend WithEvents swflvProperties As System.Windows.Forms.ListView
    Friend WithEvents chNames As System.Windows.Forms.ColumnHeader
    Friend WithEvents chTypes As System.Windows.Forms.ColumnHeader
    Friend WithEvents chValues As System.Windows.Forms.ColumnHeader
    Friend WithEvents chEvaluateValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpEdrawing As System.Windows.Forms.TabPage
    Friend WithEvents swflListEDrawing As System.Windows.Forms.Label
    Friend WithEvents swfcbListEDrawing1 As System.Windows.Forms.ComboBox
    Friend WithEvents swftcTabs As System.Windows.Forms.TabControl
    Friend WithEvents swfpbNext As System.Windows.Forms.PictureBox
    Friend WithEvents swfpbPrevious As System.Windows.Forms.PictureBox
    Friend WithEvents swfpbOpen As System.Windows.Forms.PictureBox
    Friend WithEvents swfpAnalyseSW As System.Windows.Forms.Panel
    Friend WithEvents swfcmsReferences As System.Windows.Forms.ContextMenuStrip
    Friend swftTitle As RD.Controls.RdWpfTitle.UserControlTitle

#End Region

End Class
