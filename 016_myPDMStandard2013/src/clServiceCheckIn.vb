Imports EPDM.Interop.epdm
Imports myPDMStandard2013.ucCheckinOptions

''' <summary>
''' Checks files in with the check-in options the user set (ucCheckinOptions.SettingCheckIn):
''' its comment, and the unlock flags its check boxes stand for.
''' </summary>
Public Class clServiceCheckIn

    Private ReadOnly _settings As SettingCheckIn
    Private ReadOnly _vault As IEdmVault5
    Private ReadOnly _language As Integer

    Public Sub New(ByVal settings As SettingCheckIn, ByVal vault As IEdmVault5, ByVal language As Integer)
        _settings = If(settings, New SettingCheckIn)
        _vault = vault
        _language = language
    End Sub

    ''' <summary>The options as the options page stores them (ucCheckinOptions.StoreData); empty gives the defaults.</summary>
    Public Sub New(ByVal settings As String, ByVal vault As IEdmVault5, ByVal language As Integer)
        Me.New(If(String.IsNullOrEmpty(settings), Nothing, CType(ucCheckinOptions.DeSerialize(settings, GetType(ucCheckinOptions)), SettingCheckIn)), vault, language)
    End Sub

    ''' <summary>The unlock flags the options stand for.</summary>
    Public ReadOnly Property UnlockFlags As Integer
        Get
            Dim flags As Integer = EdmUnlockFlag.EdmUnlock_Simple
            If _settings.KeepLocked Then flags = flags Or EdmUnlockFlag.EdmUnlock_KeepLocked
            If _settings.RemoveLocalCopy Then flags = flags Or EdmUnlockFlag.EdmUnlock_RemoveLocalCopy
            If _settings.IgnoreCorruptFile Then flags = flags Or EdmUnlockFlag.EdmUnlock_IgnoreCorruptFile
            If _settings.IgnoreRefsOutsideVault Then flags = flags Or EdmUnlockFlag.EdmUnlock_IgnoreRefsOutsideVault
            If _settings.FailOnRegenerationNeed Then flags = flags Or EdmUnlockFlag.EdmUnlock_FailOnRegenerationNeed
            If _settings.IgnoreRefsNotLockedByCaller Then flags = flags Or EdmUnlockFlag.EdmUnlock_IgnoreRefsNotLockedByCaller
            If _settings.OverwriteLatestVersion Then flags = flags Or EdmUnlockFlag.EdmUnlock_OverwriteLatestVersion
            Return flags
        End Get
    End Property

    ''' <summary>
    ''' Checks one file in. False with the reason in stResult when the vault refuses it.
    ''' </summary>
    Public Function CheckInFile(ByVal oFile As IEdmFile5, ByRef stResult As String) As Boolean
        Try
            oFile.UnlockFile(0, If(_settings.CommentCheckIn, ""), UnlockFlags, Nothing)
            stResult = ""
            Return True
        Catch ex As Exception
            stResult = oFile.Name & ": " & ex.Message
            Return False
        End Try
    End Function

End Class
