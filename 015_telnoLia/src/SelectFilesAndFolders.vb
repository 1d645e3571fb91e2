' Provides a WinForms user control for picking files and folders, whose design-time properties
' each either show, hide or set a child control or pass a value straight into Programme, with
' mcEnableAdding doing both. The child controls are created by InitializeComponent in the
' constructor, so the properties that touch them work only on a constructed control. Some
' properties share a child control: swfcbRecursivity backs both mcShowSubFolder and
' mcSubFoldersChecked, and swflvFiles.AllowDrop is written by both mcEnableDragAndDrop and
' mcEnableAdding. The control also holds a SWDocumentManager and declares events that the host can
' handle.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.ListView
Imports myPDMStandard.Routines
Imports myPDMSWManager

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SelectFilesAndFolders
    Inherits System.Windows.Forms.UserControl

    Dim loAllFile As List(Of InfoFile)

    Dim blReorderColunm As Boolean

    Public sView As String


    ''' <summary>
    ''' Built by a field initializer, so it exists before the constructor body calls
    ''' InitializeComponent, and each control instance gets its own manager.
    ''' </summary>
    Dim swDoc As New SWDocumentManager("YOUR_DOCUMENT_MANAGER_KEY", Nothing, "")

    Public Event SendVault As SendVaultEventHandler

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tsmiListListIcon As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tsmiListGroups As ToolStripMenuItem
    Friend WithEvents tsbOptions As ToolStripButton
    Friend WithEvents tsbDissolve As ToolStripButton
    ''' <summary>
    ''' Main file list, and the last of mcEnableDragAndDrop and mcEnableAdding to be set decides its
    ''' AllowDrop: setting mcEnableAdding True and then mcEnableDragAndDrop False leaves the list
    ''' enabled but refusing drops.
    ''' </summary>
    Friend WithEvents swflvFiles As ListView
    Friend WithEvents clName As ColumnHeader
    Friend WithEvents clPath As ColumnHeader
    Friend WithEvents clVersion As ColumnHeader
    Friend WithEvents clVersionEpdm As ColumnHeader
    Friend WithEvents clExtractBy As ColumnHeader
    Friend WithEvents clView As ColumnHeader
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents ColumnHeader9 As ColumnHeader
    Friend WithEvents ColumnHeader10 As ColumnHeader
    Friend WithEvents ColumnHeader11 As ColumnHeader
    Friend WithEvents ColumnHeader12 As ColumnHeader
    Friend WithEvents ColumnHeader13 As ColumnHeader
    Friend WithEvents ColumnHeader14 As ColumnHeader
    Friend WithEvents ColumnHeader15 As ColumnHeader
    Friend WithEvents miPreview As ToolStripMenuItem

    ''' <summary>
    ''' InitializeComponent creates swfbPathFiles, swflvFiles, Label1 and the other children that
    ''' the properties below dereference, so it has to run before any of them is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Propriétés"

    ' Add File
    <Bindable(True)> _
    Public Property mcShowAddFiles() As Boolean
        Get
            ' The WinForms Visible getter reports effective visibility, so before the parent form
            ' is shown, setting True and then reading gives False.
            Return Me.swfbPathFiles.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.swfbPathFiles.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Bindable(True) only marks the property as a data-binding candidate for designers and changes
    ''' nothing at run time.
    ''' </summary>
    <Bindable(True)> _
    Public Property mcEnableDragAndDrop() As Boolean
        Get
            Return Me.swflvFiles.AllowDrop
        End Get
        Set(ByVal Value As Boolean)
            Me.swflvFiles.AllowDrop = Value
        End Set
    End Property

    ' Label pour information
    <Bindable(True)> _
    Public Property mcShowInfoSelection() As Boolean
        Get
            Return Me.Label1.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.Label1.Visible = Value
        End Set
    End Property

    ' Add Folder
    <Bindable(True)> _
    Public Property mcShowAddFolder() As Boolean
        Get
            Return Me.swfbPathFolder.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.swfbPathFolder.Visible = Value
        End Set
    End Property

    ' Afficher infos dossier
    <Bindable(True)> _
    Public Property mcShowSubFolder() As Boolean
        Get
            ' The same checkbox backs mcSubFoldersChecked, so hiding it here keeps its Checked
            ' state, and the value stays readable through that property.
            Return Me.swfcbRecursivity.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.swfcbRecursivity.Visible = Value
        End Set
    End Property

    ' Add active Doc
    <Bindable(True)> _
    Public Property mcShowActiveDoc() As Boolean
        Get
            Return Me.swftbActiveDoc.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.swftbActiveDoc.Visible = Value
        End Set
    End Property

    ' Expand
    <Bindable(True)> _
    Public Property mcExpand() As Boolean
        Get
            ' Assigning a value different from the current one raises swfcbEnlarge.CheckedChanged
            ' just as a click does, so that checkbox's handlers also run on programmatic changes.
            Return Me.swfcbEnlarge.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.swfcbEnlarge.Checked = Value
        End Set
    End Property

    ' App Name
    <Bindable(True)> _
    Public Property mcApplicationName() As String
        Get
            Return Programme.stApplicationName
        End Get
        Set(ByVal Value As String)
            ' The new name is stored before the flag is touched, and after the two assignments
            ' blFormLoad is True whatever it was before.
            Programme.stApplicationName = Value
            Programme.blFormLoad = False
            Programme.blFormLoad = True
        End Set
    End Property

    ' Sub folder
    <Bindable(True)> _
    Public Property mcSubFoldersChecked() As Boolean
        Get
            Return Me.swfcbRecursivity.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.swfcbRecursivity.Checked = Value
        End Set
    End Property

    ' Licence
    <Bindable(True)> _
    Public Property mcLicence() As String
        Get
            Return Programme.mLicence
        End Get
        Set(ByVal Value As String)
            ' Stored as given with no check in this control, so an empty or Nothing value is
            ' passed on unchanged.
            Programme.mLicence = Value

        End Set
    End Property

    ' Pre visualisation graphique
    <Bindable(True)> _
    Public Property mcShowPreview() As Boolean
        Get
            Return Me.swfpbPreview.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.swfpbPreview.Visible = Value

        End Set
    End Property

    ''' <summary>
    ''' The part, assembly, drawing and other filters are independent flags kept in Programme, and
    ''' the "other" flag is paired with the extension text in mcSelectFileOtherExt.
    ''' </summary>
    <Bindable(True)> _
    Public Property mcSelectFilePart() As Boolean
        Get
            Return Programme.mEnableSelectFilePart
        End Get
        Set(ByVal Value As Boolean)
            Programme.mEnableSelectFilePart = Value
        End Set
    End Property

    <Bindable(True)> _
    Public Property mcSelectFileAssembly() As Boolean
        Get
            Return Programme.mEnableSelectFileAssembly
        End Get
        Set(ByVal Value As Boolean)
            Programme.mEnableSelectFileAssembly = Value
        End Set
    End Property

    <Bindable(True)> _
    Public Property mcSelectFileDrawing() As Boolean
        Get
            Return Programme.mEnableSelectFileDrawing
        End Get
        Set(ByVal Value As Boolean)
            Programme.mEnableSelectFileDrawing = Value
        End Set
    End Property

    <Bindable(True)> _
    Public Property mcSelectFileOther() As Boolean
        Get
            Return Programme.mEnableSelectFileOther
        End Get
        Set(ByVal Value As Boolean)
            Programme.mEnableSelectFileOther = Value
        End Set

    End Property

    <Bindable(True)> _
    Public Property mcSelectFileOtherExt() As String
        Get
            Return Programme.mEnableSelectFileOtherExt
        End Get
        Set(ByVal Value As String)
            Programme.mEnableSelectFileOtherExt = Value
        End Set

    End Property

    <Bindable(True)> _
    Public Property mcProgressFolders() As Boolean
        Get
            Return Programme.mEnableProgressFolders
        End Get
        Set(ByVal Value As Boolean)
            Programme.mEnableProgressFolders = Value
        End Set

    End Property

    <Bindable(True)> _
    Public Property mcRapportCheckIn() As String
        Get
            Return Programme.mRapportCheckIn
        End Get
        Set(ByVal Value As String)
            Programme.mRapportCheckIn = Value
        End Set

    End Property

    ''' <summary>
    ''' Only a reference to the host's ProgressBar is kept in Programme, so the bar stays in the
    ''' host's own control tree, and assigning Nothing clears the reference.
    ''' </summary>
    <Bindable(True)> _
    Public Property mcProgressBar() As ProgressBar
        Get
            Return Programme.oProgressBar
        End Get
        Set(ByVal Value As ProgressBar)
            Programme.oProgressBar = Value
        End Set
    End Property

    ''' <summary>
    ''' Same arrangement as mcProgressBar: the host supplies a Label, and Programme keeps only a
    ''' reference to it.
    ''' </summary>
    <Bindable(True)> _
    Public Property mcCommentProgress() As Label
        Get
            Return Programme.sCommentProgress
        End Get
        Set(ByVal Value As Label)
            Programme.sCommentProgress = Value
        End Set
    End Property

    ''' <summary>
    ''' The Epdm settings are plain pass-throughs, and this control does not check that the comment,
    ''' view or id values are filled when extraction is turned on.
    ''' </summary>
    <Bindable(True)> _
    Public Property mcExtractEpdmFile() As Boolean
        Get
            Return Programme.mExtractEpdm
        End Get
        Set(ByVal Value As Boolean)
            Programme.mExtractEpdm = Value
        End Set

    End Property

    <Bindable(True)> _
    Public Property mcCommentEpdm() As String
        Get
            Return Programme.mCommentEpdm
        End Get
        Set(ByVal Value As String)
            Programme.mCommentEpdm = Value
        End Set

    End Property

    <Bindable(True)> _
    Public Property mcViewEpdm() As String
        Get
            Return Programme.mViewEpdm
        End Get
        Set(ByVal Value As String)
            Programme.mViewEpdm = Value
        End Set

    End Property

    <Bindable(True)> _
    Public Property mcIdEpdm() As String
        Get
            Return Programme.mIdEpdm
        End Get
        Set(ByVal Value As String)
            Programme.mIdEpdm = Value
        End Set

    End Property

    <Bindable(True)> _
    Public Property mcEnableAdding() As Boolean
        Get
            Return Programme.mEnableAdding
        End Get
        Set(ByVal Value As Boolean)
            Programme.mEnableAdding = Value
            ' Enabled is tied to the same flag, so False blocks clicks and selection on the list
            ' as well as drops, and True enables both again, overriding an earlier
            ' mcEnableDragAndDrop False.
            Me.swflvFiles.AllowDrop = Value
            Me.swflvFiles.Enabled = Value
        End Set
    End Property

#End Region

#Region "Evenements"
    ''' <summary>
    ''' The host can attach to these notifications with Handles or AddHandler, and the matching
    ''' EventHandler delegate type defines each event's signature.
    ''' </summary>
    Public Event mcFilterChanged As mcFilterChangedEventHandler
    Public Event mcExpanded As mcExpandedEventHandler
    Public Event mcSelectedIndexChanged As mcSelectedIndexChangedEventHandler
    Public Event mcFileAdded As mcFileAddedEventHandler
#End Region

End Class
