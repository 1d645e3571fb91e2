' Stands in for the settings view behind ISettingsView so the settings presenter can be driven
' without a real form. Every property is a plain get/set over a private field, with no validation,
' conversion or change notification. A value read back is exactly the last one assigned, or the
' type default (0, False, Nothing) if none was. LoadPresenter hands this object to a new
' SettingsPresenter, after which a caller can set properties and call RaiseValidateCmd to fire
' ValidateCmd; the Show methods return without doing anything.
Imports DocBundle.View
Imports DocBundle.Core
Imports EPDM.Interop.epdm
Namespace Mock
''' <summary>
''' All state lives in per-instance fields, so nothing is shared between instances and each new mock
''' starts from default values.
''' </summary>
Public Class SettingsMock
    Implements ISettingsView

    ' ########################## SLOTS BEGIN  #################################
    Dim _EdmVault As EdmVault5
    Public Property EdmVault As EdmVault5 Implements ISettingsView.EdmVault
        Get
            Return _EdmVault
        End Get
        Set(value As EdmVault5)
            _EdmVault = value
        End Set
    End Property

    ''' <summary>
    ''' Integer ids like this one default to 0 when never assigned, so a presenter reading a fresh
    ''' mock sees 0 rather than an error.
    ''' </summary>
    Dim _EdmFolderId As Integer
    Public Property EdmFolderId As Integer Implements ISettingsView.EdmFolderId
        Get
            Return _EdmFolderId
        End Get
        Set(value As Integer)
            _EdmFolderId = value
        End Set
    End Property

    Dim _EdmFileId As Integer
    Public Property EdmFileId As Integer Implements ISettingsView.EdmFileId
        Get
            Return _EdmFileId
        End Get
        Set(value As Integer)
            _EdmFileId = value
        End Set
    End Property


    ''' <summary>
    ''' Defaults to False; the mock behaves the same in either mode and only reports the stored
    ''' value back.
    ''' </summary>
    Dim _IsTaskMode As Boolean
    Public Property IsTaskMode As Boolean Implements ISettingsView.IsTaskMode
        Get
            Return _IsTaskMode
        End Get
        Set(value As Boolean)
            _IsTaskMode = value
        End Set
    End Property


    Dim _Id As Integer
    Public Property Id As Integer Implements ISettingsView.Id
        Get
            Return _Id
        End Get
        Set(value As Integer)
            _Id = value
        End Set
    End Property

    ''' <summary>
    ''' String slots start as Nothing until assigned, so calling a String method on one read from a
    ''' fresh mock throws a NullReferenceException.
    ''' </summary>
    Dim _BundleName As String
    Public Property BundleName As String Implements ISettingsView.BundleName
        Get
            Return _BundleName
        End Get
        Set(value As String)
            _BundleName = value
        End Set
    End Property

    Dim _GenerationPath As String
    Public Property GenerationPath As String Implements ISettingsView.GenerationPath
        Get
            Return _GenerationPath
        End Get
        Set(value As String)
            _GenerationPath = value
        End Set
    End Property

    ''' <summary>
    ''' Enum-typed slots start at the enum's zero value, whichever member that is.
    ''' </summary>
    Dim _BundleCreationType As BundleCreationType
    Public Property BundleCreationType As BundleCreationType Implements ISettingsView.BundleCreationType
        Get
            Return _BundleCreationType
        End Get
        Set(value As BundleCreationType)
            _BundleCreationType = value
        End Set
    End Property

    Dim _NumberPages As Boolean
    Public Property NumberPages As Boolean Implements ISettingsView.NumberPages
        Get
            Return _NumberPages
        End Get
        Set(value As Boolean)
            _NumberPages = value
        End Set
    End Property

    Dim _AddSummaryPage As Boolean
    Public Property AddSummaryPage As Boolean Implements ISettingsView.AddSummaryPage
        Get
            Return _AddSummaryPage
        End Get
        Set(value As Boolean)
            _AddSummaryPage = value
        End Set
    End Property

    ''' <summary>
    ''' The fly-leaf is held in three independent slots (local path, vault id, parent folder id);
    ''' the mock does not check that they agree or clear the others when one changes.
    ''' </summary>
    Dim _AddFlyLeaf As Boolean
    Public Property AddFlyLeaf As Boolean Implements ISettingsView.AddFlyLeaf
        Get
            Return _AddFlyLeaf
        End Get
        Set(value As Boolean)
            _AddFlyLeaf = value
        End Set
    End Property

    Dim _FlyLeafPath As String
    Public Property FlyLeafPath As String Implements ISettingsView.FlyLeafPath
        Get
            Return _FlyLeafPath
        End Get
        Set(value As String)
            _FlyLeafPath = value
        End Set
    End Property

    Dim _FlyLeafEdmId As Integer
    Public Property FlyLeafEdmId As Integer Implements ISettingsView.FlyLeafEdmId
        Get
            Return _FlyLeafEdmId
        End Get
        Set(value As Integer)
            _FlyLeafEdmId = value
        End Set
    End Property

    Dim _FlyLeafEdmParentFolderId As Integer
    Public Property FlyLeafEdmParentFolderId As Integer Implements ISettingsView.FlyLeafEdmParentFolderId
        Get
            Return _FlyLeafEdmParentFolderId
        End Get
        Set(value As Integer)
            _FlyLeafEdmParentFolderId = value
        End Set
    End Property

    ''' <summary>
    ''' The watermark flag, type, text and image slots are stored separately, so switching
    ''' WaterMarkType leaves earlier text or image values in place.
    ''' </summary>
    Dim _AddWaterMark As Boolean
    Public Property AddWaterMark As Boolean Implements ISettingsView.AddWaterMark
        Get
            Return _AddWaterMark
        End Get
        Set(value As Boolean)
            _AddWaterMark = value
        End Set
    End Property

    Dim _WaterMarkType As WaterMarkType
    Public Property WaterMarkType As WaterMarkType Implements ISettingsView.WaterMarkType
        Get
            Return _WaterMarkType
        End Get
        Set(value As WaterMarkType)
            _WaterMarkType = value
        End Set
    End Property

    Dim _WaterMarkText As String
    Public Property WaterMarkText As String Implements ISettingsView.WaterMarkText
        Get
            Return _WaterMarkText
        End Get
        Set(value As String)
            _WaterMarkText = value
        End Set
    End Property

    Dim _WaterMarkImagePath As String
    Public Property WaterMarkImagePath As String Implements ISettingsView.WaterMarkImagePath
        Get
            Return _WaterMarkImagePath
        End Get
        Set(value As String)
            _WaterMarkImagePath = value
        End Set
    End Property

    Dim _WaterMarkImageEdmId As Integer
    Public Property WaterMarkImageEdmId As Integer Implements ISettingsView.WaterMarkImageEdmId
        Get
            Return _WaterMarkImageEdmId
        End Get
        Set(value As Integer)
            _WaterMarkImageEdmId = value
        End Set
    End Property

    Dim _WaterMarkImageEdmParentId As Integer
    Public Property WaterMarkImageEdmParentId As Integer Implements ISettingsView.WaterMarkImageEdmParentId
        Get
            Return _WaterMarkImageEdmParentId
        End Get
        Set(value As Integer)
            _WaterMarkImageEdmParentId = value
        End Set
    End Property

    ' ########################## SLOTS END    #################################

    ' ########################## METHODS BEGIN  #################################
    Public Event ValidateCmd As Action(Of Boolean) Implements ISettingsView.ValidateCmd

    ''' <summary>
    ''' Passes this mock to a new SettingsPresenter as its view; the presenter is held only in a
    ''' local, so the mock keeps no field referring to it.
    ''' </summary>
    Public Sub LoadPresenter()
        Dim pre = New DocBundle.Presenter.SettingsPresenter(Me)
    End Sub

    ''' <summary>
    ''' Fires ValidateCmd with the given flag. Handlers attached while LoadPresenter ran receive it
    ''' only if LoadPresenter was called first; with no handlers attached, RaiseEvent does nothing.
    ''' </summary>
    Public Sub RaiseValidateCmd(validate As Boolean)
        RaiseEvent ValidateCmd(validate)
    End Sub

    ''' <summary>
    ''' Only ValidateCmd has a raising method here, and VB lets an event be raised only from its
    ''' declaring class, so handlers on this and the other events below cannot be fired through the
    ''' mock.
    ''' </summary>
    Public Event AddFlyLeafCmd As Action(Of EdmStrLst5) Implements ISettingsView.AddFlyLeafCmd

    Public Event AddWaterMarkImageCmd As Action(Of EdmStrLst5) Implements ISettingsView.AddWaterMarkImageCmd

    Public Event Displayed As Action Implements ISettingsView.Displayed

    ''' <summary>
    ''' Defaults to False, like every Boolean slot in this class.
    ''' </summary>
    Dim _Zip As Boolean
    Public Property Zip As Boolean Implements ISettingsView.Zip
        Get
            Return _Zip
        End Get
        Set(value As Boolean)
            _Zip = value
        End Set
    End Property

    Dim _AddReference As Boolean
    Public Property AddReference As Boolean Implements ISettingsView.AddReference
        Get
            Return _AddReference
        End Get
        Set(value As Boolean)
            _AddReference = value
        End Set
    End Property

    Public Event JustCreatedBundleClosing As Action Implements ISettingsView.JustCreatedBundleClosing

    Dim _GenerationName As String
    Public Property GenerationName As String Implements ISettingsView.GenerationName
        Get
            Return _GenerationName
        End Get
        Set(value As String)
            _GenerationName = value
        End Set
    End Property

    Dim _BundleFilePath As String
    Public Property BundleFilePath As String Implements ISettingsView.BundleFilePath
        Get
            Return _BundleFilePath
        End Get
        Set(value As String)
            _BundleFilePath = value
        End Set
    End Property

    Dim _NoSave As Boolean
    Public Property NoSave As Boolean Implements ISettingsView.NoSave
        Get
            Return _NoSave
        End Get
        Set(value As Boolean)
            _NoSave = value
        End Set
    End Property


    ''' <summary>
    ''' A call returns immediately without showing anything; the same holds for the other Show
    ''' methods below.
    ''' </summary>
    Public Sub ShowFooterSettingView() Implements ISettingsView.ShowFooterSettingView

    End Sub

    Public Event FooterSettingButtonClicked As EventHandler Implements ISettingsView.FooterSettingButtonClicked

    Public Event DoubleFilesMgmntButtonClicked As EventHandler Implements ISettingsView.DoubleFilesMgmntButtonClicked

    Public Sub ShowDoubleFilesMgmntView() Implements ISettingsView.ShowDoubleFilesMgmntView

    End Sub

    Dim _RedirectToOriginalPage As Boolean
    Public Property RedirectToOriginalPage As Boolean Implements ISettingsView.RedirectToOriginalPage
        Get
            Return _RedirectToOriginalPage
        End Get
        Set(value As Boolean)
            _RedirectToOriginalPage = value
        End Set
    End Property

    Dim _RedirectHtmlContent As String
    Public Property RedirectHtmlContent As String Implements ISettingsView.RedirectHtmlContent
        Get
            Return _RedirectHtmlContent
        End Get
        Set(value As String)
            _RedirectHtmlContent = value
        End Set
    End Property

    Dim _FooterSetting As FooterSettings
    Public Property FooterSetting As FooterSettings Implements ISettingsView.FooterSetting
        Get
            Return _FooterSetting
        End Get
        Set(value As FooterSettings)
            _FooterSetting = value
        End Set
    End Property

    Dim _InsertIntercalaire As Boolean
    Public Property InsertIntercalaire As Boolean Implements ISettingsView.InsertIntercalaire
        Get
            Return _InsertIntercalaire
        End Get
        Set(value As Boolean)
            _InsertIntercalaire = value
        End Set
    End Property

    Dim _IntercalaireHtml As String
    Public Property IntercalaireHtml As String Implements ISettingsView.IntercalaireHtml
        Get
            Return _IntercalaireHtml
        End Get
        Set(value As String)
            _IntercalaireHtml = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a raw Integer, so any value is accepted unchanged and no range is enforced.
    ''' </summary>
    Dim _IntercalaireType As Integer
    Public Property IntercalaireType As Integer Implements ISettingsView.IntercalaireType
        Get
            Return _IntercalaireType
        End Get
        Set(value As Integer)
            _IntercalaireType = value
        End Set
    End Property

    Dim _IntercalaireWord As String
    Public Property IntercalaireWord As String Implements ISettingsView.IntercalaireWord
        Get
            Return _IntercalaireWord
        End Get
        Set(value As String)
            _IntercalaireWord = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the list reference itself, so the mock and the caller share one list and
    ''' later Add or Remove calls on it are visible through this property; it is Nothing until
    ''' assigned.
    ''' </summary>
    Dim _IntercalaireVars As List(Of String)
    Public Property IntercalaireVars As List(Of String) Implements ISettingsView.IntercalaireVars
        Get
            Return _IntercalaireVars
        End Get
        Set(value As List(Of String))
            _IntercalaireVars = value
        End Set
    End Property

    Dim _RedirectType As Integer
    Public Property RedirectType As Integer Implements ISettingsView.RedirectType
        Get
            Return _RedirectType
        End Get
        Set(value As Integer)
            _RedirectType = value
        End Set
    End Property

    Dim _RedirectWord As String
    Public Property RedirectWord As String Implements ISettingsView.RedirectWord
        Get
            Return _RedirectWord
        End Get
        Set(value As String)
            _RedirectWord = value
        End Set
    End Property

    ''' <summary>
    ''' Shares the caller's list reference the same way as IntercalaireVars and is likewise Nothing
    ''' until set.
    ''' </summary>
    Dim _RedirectVars As List(Of String)
    Public Property RedirectVars As List(Of String) Implements ISettingsView.RedirectVars
        Get
            Return _RedirectVars
        End Get
        Set(value As List(Of String))
            _RedirectVars = value
        End Set
    End Property

    Dim _FolderSummary As FolderSummaryType
    Public Property FolderSummary As FolderSummaryType Implements ISettingsView.FolderSummary
        Get
            Return _FolderSummary
        End Get
        Set(value As FolderSummaryType)
            _FolderSummary = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a plain Integer with no mapping or check.
    ''' </summary>
    Dim _Language As Integer
    Public Property Language As Integer Implements ISettingsView.Language
        Get
            Return _Language
        End Get
        Set(value As Integer)
            _Language = value
        End Set
    End Property

    Dim _DocPublicationOptions As String
    Public Property DocPublicationOptions As String Implements ISettingsView.DocPublicationOptions
        Get
            Return _DocPublicationOptions
        End Get
        Set(value As String)
            _DocPublicationOptions = value
        End Set
    End Property

    Public Event IntercalaireButtonClicked As EventHandler Implements ISettingsView.IntercalaireButtonClicked

    Public Event DocPublicationClicked As EventHandler Implements ISettingsView.DocPublicationClicked

    ''' <summary>
    ''' A call returns immediately without showing anything.
    ''' </summary>
    Public Sub ShowIntercalaireView() Implements ISettingsView.ShowIntercalaireView

    End Sub

    Public Sub ShowDocPublicationOptions() Implements ISettingsView.ShowDocPublicationOptions

    End Sub
    ' ########################## METHODS END    #################################

End Class
End Namespace
