' Provides a Windows Forms window for searching a PDM vault. The main constructor copies the
' vault, option flags, group rights, preview list, configuration manager and search, user, folder
' and file identifiers into fields, then builds the SQL connection string from the vault's
' database server and name. On Load, the form translates its controls, fills the favorites list
' according to the user's rights and identity, calls PDMSearchLoad with the stored SearchID, and
' builds the publication-list menu. On FormClosed it saves the options, closes the shared standard
' object and clears its references.
Imports System.ComponentModel
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class swffPDMSearch
    Inherits System.Windows.Forms.Form

    'Déclaration des Variables
    Dim myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' The field initializer creates a new vault object for every instance; the main constructor
    ''' then replaces it with the vault it is given, so only the parameterless constructor keeps
    ''' this fresh instance.
    ''' </summary>
    Dim cVault As EPDM.Interop.epdm.EdmVault5 = New EPDM.Interop.epdm.EdmVault5Class()
    Private oConnection As OleDbConnection = New OleDbConnection()
    ''' <summary>
    ''' Stays empty until the main constructor formats it from the vault's database server and name
    ''' plus the SQL user and password; the parameterless constructor leaves it empty.
    ''' </summary>
    Private stConnectionSQL As String = ""
    Dim blload As Boolean
    Dim stPathAddins As String
    Private blOptionActivate As Boolean
    Private blOptionWatchValue As Boolean
    Private blOptionCase As Boolean
    ''' <summary>
    ''' Group rights passed in by the caller and stored as given; they are only assigned in the
    ''' shown code.
    ''' </summary>
    Private lstRightsGroups As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights)
    ''' <summary>
    ''' Receives the caller's _lstResult list; the form stores this reference rather than building
    ''' its own list.
    ''' </summary>
    Private lstPreview As List(Of String)

    Dim sSQLUser, sPassWord As String
    Private rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData)
    Private SearchID As Integer
    Private SearchType As String
    Private UserID As Integer
    Private FolderID As Integer
    Private FileId As Integer
    Private lstclFoundValues As New List(Of clFoundValues)
    Private lstVarToDisplay As New List(Of String)
    Private blMultiNiv As Boolean = False
    Private cts As System.Threading.CancellationTokenSource

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbShowFiles As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiListGroups As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swftsbExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiOpenPDMViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swflNameInfo As System.Windows.Forms.Label
    Friend WithEvents TreeListView1 As myPDMStandard2013.myPDMTreeListView.TreeListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents swftbFile As System.Windows.Forms.TextBox
    Friend WithEvents swfrbFile As System.Windows.Forms.RadioButton
    Friend WithEvents swfrbPath As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents upSearchAll As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents upSearchFile As myPDMStandard2013.myPDMPanel.UserPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents swfbFile As System.Windows.Forms.Button
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend Title2 As RD.Controls.RdWpfTitle.UserControlTitle
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents swftsmAddToList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ET_OU As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Variables As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Operateurs As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Valeurs As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Versions As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents tsbFilterWithPreviewCrit As System.Windows.Forms.ToolStripButton
    Friend WithEvents swfbStopProcess As System.Windows.Forms.Button
    Friend WithEvents swtsmChangeState As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents swtsmCopy As System.Windows.Forms.ToolStripMenuItem

#Region "New"
    ''' <summary>
    ''' Must run InitializeComponent first so the designer controls exist; only then are the
    ''' caller's vault, options, rights, lists and identifiers copied into fields.
    ''' _rcmConfigManagement is ByRef, but the constructor only reads it and stores it.
    ''' </summary>
    Public Sub New(ByVal _oVault As EPDM.Interop.epdm.IEdmVault5,
                   ByVal _blOptionActivate As Boolean,
                   ByVal _blOptionWatchValue As Boolean,
                   ByVal _blOptionCase As Boolean,
                   ByVal _lstRightsGroups As List(Of myPDMStandard2013.myPDMtools.TaskConfigData.PDMSearchGroupRights),
                   ByVal _lstResult As List(Of String),
                   ByVal _sPassWord As String, ByVal _sSQLUser As String,
                   ByVal _myPDMStandard As myPDMStandard2013.Standard,
                   ByRef _rcmConfigManagement As myPDMStandard2013.myPDMtools.myPDMtools_SaveLoadOptions(Of myPDMStandard2013.myPDMtools.TaskConfigData),
                   ByVal _SearchID As Integer,
                   ByVal _SearchType As String,
                   ByVal _UserID As Integer,
                   ByVal _FolderID As Integer,
                   ByVal _FileId As Integer,
                   ByVal _PathExe As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        cVault = _oVault
        blOptionActivate = _blOptionActivate
        blOptionWatchValue = _blOptionWatchValue
        blOptionCase = _blOptionCase
        lstRightsGroups = _lstRightsGroups
        lstPreview = _lstResult
        sSQLUser = _sSQLUser
        sPassWord = _sPassWord
        myPDMStandard = _myPDMStandard
        rcmConfigManagement = _rcmConfigManagement
        SearchID = _SearchID
        SearchType = _SearchType
        UserID = _UserID
        FolderID = _FolderID
        FileId = _FileId
        stPathAddins = _PathExe

        Dim sServerName As String = ""
        Dim sDbName As String = ""
        ' The vault supplies the server and database names, and both are passed with the SQL user
        ' and password to FormatConnexionString. The connection string therefore depends on cVault
        ' having been assigned on the line above.
        myPDMStandard.mcPdm.GetDbServerAndDbName(sServerName, sDbName, cVault)
        stConnectionSQL = myPDMStandard.mcPdm.FormatConnexionString(sServerName, sDbName, sSQLUser, sPassWord)
    End Sub

    ''' <summary>
    ''' Builds a designer-friendly instance: it creates its own standard object but leaves the
    ''' vault, configuration manager and identifiers at their defaults.
    ''' </summary>
    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        myPDMStandard = New myPDMStandard2013.Standard("VELNONOR2014", Nothing, "")
    End Sub
#End Region

#Region "Click"
    ''' <summary>
    ''' Field initializers run for every instance before either constructor body, so this document
    ''' manager is created whichever constructor is used.
    ''' </summary>
    Dim swDoc As myPDMSWManager.SWDocumentManager = New myPDMSWManager.SWDocumentManager("VELNONOR2014", Nothing, "")

    Private Sub swfbPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles swfbPath.Click
        Dim cVaultFolder As EPDM.Interop.epdm.IEdmFolder5

        Try
            ' Logs in automatically under the vault's own name when there is no session yet,
            ' passing the form's window handle as the parent for any dialog.
            If cVault.IsLoggedIn = False Then
                cVault.LoginAuto(cVault.Name, Me.Handle.ToInt32)
            End If

            ' BrowseForFolder opens with the form as its owner; the Nothing check below covers the
            ' case where no folder comes back, leaving the path box unchanged.
            cVaultFolder = cVault.BrowseForFolder(Me.Handle.ToInt32, "")

            If Not cVaultFolder Is Nothing Then
                ' The trailing backslash is appended so that the text reads as a folder path
                ' rather than a file name.
                swftbEmplacement.Text = cVaultFolder.LocalPath & "\"
            End If

            swftbEmplacement.Focus()

        Catch ex As Exception
            ' Errors are shown to the user and then written to the log along with the Err object,
            ' so a failed login or browse never escapes the click handler.
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myPDMStandard.myCAD_WriteInLog("Erreur dans swfbPath_Click", False, Nothing)
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


#End Region

#Region "FormClosed"
    Private Sub swffPDMSearch_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Options are saved first, while myPDMStandard, rcmConfigManagement and cVault are
            ' still set; the lines that follow close and clear those references.
            SaveOptionPDMSearch()
            myPDMStandard.Close()
            myPDMStandard = Nothing
            rcmConfigManagement = Nothing
            cVault = Nothing

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' This handler uses myPDMStandard, so it only reaches the log if the failure came
            ' before that field was set to Nothing.
            myPDMStandard.myCAD_WriteErrInLog(ex, Err)
        End Try
    End Sub

#End Region

    Private Sub swffPDMSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' A single ToolTip instance is shared by the translation call and the SetToolTip calls
        ' below, so all hints come from the same component.
        Dim tooltip1 As New ToolTip
        Try
            Title2.mcTitle = "PDMSearch"
            myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, tooltip1)

            '****************** Droits ajout de doc en Publication *****************************'

            Dim blrightsPublic As Boolean = CheckRights("SeePublic")

            '************************************************************************************'


            '****************** Recherche en cours ajout à la liste *****************************'

            If (Not rcmConfigManagement.Configuration.PDMSearch_lstFavorite Is Nothing) Then
                ' Favorites come from the saved configuration and are skipped entirely when the
                ' list is Nothing.
                For Each search As TaskConfigData.PDMSearchFavorite In rcmConfigManagement.Configuration.PDMSearch_lstFavorite
                    ' A "Public" favorite is listed only if the user may see publications. For
                    ' example, with blrightsPublic False, a public search named "A" is hidden,
                    ' while a private one is listed only when its UserID equals this form's
                    ' UserID.
                    If search.SeachType = "Public" Then
                        'identifier si l'utiisateur à le droit de consulter les publications ajout Public à la liste
                        If blrightsPublic = True Then swftsbFavorites.Items.Add(search.NameSearch)
                    Else
                        If search.UserID = UserID Then swftsbFavorites.Items.Add(search.NameSearch)
                    End If
                Next
            End If

            ' Runs after the favorites are listed and before the publication menu is built, using
            ' the SearchID given to the constructor.
            PDMSearchLoad(SearchID)

            ' Each key of the returned dictionary becomes one menu entry; the values are not used
            ' here.
            Dim lstDocList As Dictionary(Of String, String) = myPDMStandard.mcPdm.GetAllListDocPublication(cVault)

            If lstDocList.Count <> 0 Then
                For Each newItem As KeyValuePair(Of String, String) In lstDocList
                    ' Every entry shares the EventButtonList handler, so the clicked item's text
                    ' is the only thing that distinguishes the lists.
                    swftsmAddToList.DropDownItems.Add(newItem.Key, Nothing, AddressOf EventButtonList)
                Next
            Else
                ' With no publication lists, the whole "add to list" entry is hidden rather than
                ' shown empty.
                swftsmAddToList.Visible = False
            End If

            tooltip1.SetToolTip(swfbMultiDelete, myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg051"))
            tooltip1.SetToolTip(swfbAddNmore, myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg052"))
            tooltip1.SetToolTip(swfbAddNless, myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg053"))
            ' The path box, the name label and the browse button all share the same translated
            ' tooltip key.
            tooltip1.SetToolTip(swftbEmplacement, myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.swftbEmplacement.ToolTipText"))
            tooltip1.SetToolTip(swflNameInfo, myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.swftbEmplacement.ToolTipText"))
            tooltip1.SetToolTip(swfbPath, myPDMStandard.mcmyCAD.Traduction2("swffPDMSearch.swftbEmplacement.ToolTipText"))


            ' Tooltip Datagrid
            Me.ET_OU.HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg054")
            Me.ET_OU.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg054")
            Me.Variables.HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg055")
            Me.Variables.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg055")
            Me.Operateurs.HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg056")
            Me.Operateurs.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg056")
            Me.Valeurs.HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg057")
            Me.Valeurs.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg057")
            ' The Versions column takes its header from msg058 but its tooltip from msg059.
            Me.Versions.HeaderText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg058")
            Me.Versions.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg059")

            tsbFilterWithPreviewCrit.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("PDMSearch.msg068")

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "PDMSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
