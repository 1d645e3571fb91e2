' Contract for the bundle-wide settings view, whose values are set and read as plain properties:
' name and output path, page numbering, summary, fly leaf, watermark, footer, redirection,
' intercalaire pages and publication options. User actions arrive as events, several paired with a
' Show sub so the listener decides when a sub-view opens.
Imports DocBundle.Core
Imports EPDM.Interop.epdm

Namespace View
    Public Interface ISettingsView
        Inherits IView

        Property Id As Integer
        Property BundleName As String
        Property GenerationPath As String
        Property BundleCreationType As BundleCreationType
        Property NumberPages As Boolean
        Property AddSummaryPage As Boolean
        Property Language As Integer
        Property AddFlyLeaf As Boolean
        Property FlyLeafPath As String
        ''' <summary>
        ''' The fly leaf and the watermark image are each held both as a path and as the vault ids
        ''' of the file and its parent folder.
        ''' </summary>
        Property FlyLeafEdmId As Integer
        Property FlyLeafEdmParentFolderId As Integer
        Property FolderSummary As FolderSummaryType
        Property AddWaterMark As Boolean
        Property WaterMarkType As WaterMarkType
        Property WaterMarkText As String
        Property WaterMarkImagePath As String
        Property WaterMarkImageEdmId As Integer
        Property WaterMarkImageEdmParentId As Integer

        ''' <summary>
        ''' Unlike the section view's ValidateCmd, this one carries a Boolean argument.
        ''' </summary>
        Event ValidateCmd As Action(Of Boolean)
        ''' <summary>
        ''' Both picker events hand over an EdmStrLst5 from the vault interop rather than a single
        ''' path.
        ''' </summary>
        Event AddFlyLeafCmd As Action(Of EdmStrLst5)
        Event AddWaterMarkImageCmd As Action(Of EdmStrLst5)
        Event Displayed As Action
        Property Zip As Boolean
        Property AddReference As Boolean

        Event JustCreatedBundleClosing As Action

        Property GenerationName As String
        Property BundleFilePath As String

        Property NoSave As Boolean

        Sub ShowFooterSettingView()
        Event FooterSettingButtonClicked As EventHandler

        Event DoubleFilesMgmntButtonClicked As EventHandler
        Sub ShowDoubleFilesMgmntView()

        ''' <summary>
        ''' Redirection and intercalaire settings share one shape: a flag, HTML content, a type
        ''' number, a word and a list of variables.
        ''' </summary>
        Property RedirectToOriginalPage As Boolean
        Property RedirectHtmlContent As String
        Property RedirectType As Integer
        Property RedirectWord As String
        Property RedirectVars As List(Of String)

        Property FooterSetting As FooterSettings

        Property InsertIntercalaire As Boolean
        Property IntercalaireHtml As String
        Property IntercalaireType As Integer
        Property IntercalaireWord As String
        Property IntercalaireVars As List(Of String)
        Property DocPublicationOptions As String

        Event IntercalaireButtonClicked As EventHandler
        Sub ShowIntercalaireView()

        Sub ShowDocPublicationOptions()

        Event DocPublicationClicked As EventHandler

    End Interface

    Public Enum PreviwMode
        DoubleFiles
        Intercalaire
        ' Shown to look at, without the options panel.
        View
    End Enum
End Namespace
