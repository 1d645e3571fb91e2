Imports System.ComponentModel
Imports myPDMStandard2013.Talsaro.ePDMCore


Public Class ucCheckinOptions

    ''' <summary>
    ''' Afficher les references et autre option d'analyse de la reference
    ''' </summary>
    ''' <remarks>Dans correction Date en masse, les options sont pas partie sur la ligne</remarks>
    <Bindable(True)>
    <DefaultValue(True)>
    Public Property mcShowAnalyseRefs() As Boolean
        Get
            Return blAnalyseRefs
        End Get
        Set(ByVal value As Boolean)
            blAnalyseRefs = value
        End Set
    End Property
    Private blAnalyseRefs As Boolean = True
    Public WriteOnly Property upOptionsLockTitle() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                upOptionsLock.PanelStyle = myPDMPanel.UserPanel.inBorderSyle.AsTitle
            Else
                upOptionsLock.PanelStyle = myPDMPanel.UserPanel.inBorderSyle.SingleBorder
            End If
        End Set
    End Property

    Private myPDMStandard As Standard

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

    Public oSettingsCheckin As SettingCheckIn = Nothing

    Public Sub LoadData(intLanguage As Integer, Optional sSettings As String = "")

        myPDMStandard = New Standard("CLIENT2014", intLanguage, "")

        myPDMStandard.mcmyCAD.LoadXml("myPDMStandard2013.NLSucCheckinOptions.xml")
        myPDMStandard.mcmyCAD.TraductionsForm(Me, Me, Nothing)

        If blAnalyseRefs Then
            UserPanel1.Visible = True
            Me.Height = 325
        Else
            UserPanel1.Visible = False
            Me.Height = 270
        End If

        If Not String.IsNullOrEmpty(sSettings) Then

            Dim ocheckinObject = DeSerialize(sSettings, Me.GetType)
            oSettingsCheckin = CType(ocheckinObject, SettingCheckIn)
            If oSettingsCheckin Is Nothing Then oSettingsCheckin = New SettingCheckIn

        Else
            oSettingsCheckin = New SettingCheckIn
        End If

        LoadCheckInOptions(oSettingsCheckin)

    End Sub

    ''' <summary>
    ''' Par default toutes les options sont a false et va etre rempli par l'utilisateur
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Public Class SettingCheckIn

        Public Property CommentCheckIn As String

        Public Property CheckExtension As Boolean
        Public Property ListExtension As String

        ''' <summary>
        ''' If set to true, command execution fails if it would cause references to regenerate
        ''' </summary>
        ''' <returns></returns>
        Public Property FailOnRegenerationNeed As Boolean = False

        ''' <summary>
        ''' If set to true, corrupt SolidWorks files (non-recognizable by Document Manager) will be ignored
        ''' </summary>
        ''' <returns></returns>
        Public Property IgnoreCorruptFile As Boolean = False

        ''' <summary>
        ''' If set to true, command will ignore references that are not locked by the calling user
        ''' </summary>
        ''' <returns></returns>
        Public Property IgnoreRefsNotLockedByCaller As Boolean = False

        ''' <summary>
        ''' If set to true, command will ignore references to files outside vault
        ''' </summary>
        ''' <returns></returns>
        Public Property IgnoreRefsOutsideVault As Boolean = False

        ''' <summary>
        ''' If set to true, files won't be unlocked after check-in.
        ''' </summary>
        ''' <returns></returns>
        Public Property KeepLocked As Boolean = False

        ''' <summary>
        ''' If set to true, local files will be removed from local folder after check-in
        ''' </summary>
        ''' <returns></returns>
        Public Property RemoveLocalCopy As Boolean = False

        ''' <summary>
        ''' New option for 2016 SP4 - allows to replace entire file instead of creating a new version
        ''' </summary>
        ''' <returns></returns>
        Public Property OverwriteLatestVersion As Boolean = False

        ''' <summary>
        ''' Analyse la depencendance et corrige la reference au besoin
        ''' </summary>
        ''' <returns></returns>
        Public Property AnalyseDependencies As Boolean

        ''' <summary>
        ''' Analyse la depencendance et corrige la reference au besoin Sans demander a l'utilisateur et une reference
        ''' </summary>
        ''' <returns></returns>
        Public Property CheckInAnalyseMultiAuto As Boolean


        ''' <summary>
        ''' Si PDM n'arrive pas a faire de lien sur un fichier, laisser de coter et continu le traitement pour tous les autres documents.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LstFilesAnalyseDependencies As List(Of String)

        Public Property LstArchiveFoldersID As List(Of Integer)

        Public Property LstArchiveFoldersName As List(Of String)
        ''' <summary>
        ''' Pour affichage dans la window - Progress
        ''' </summary>
        ''' <returns></returns>
        Public Property IndexToProcess As Integer

        Public Property blStoppedProcess As Boolean

    End Class

    Public Function StoreData() As String

        'Sauvegarde
        If swfcbCheckInEx.Checked Then
            'Validation avant de sortir
            If swftxtCheckInEx.Text = String.Empty Then
                MessageBox.Show(myPDMStandard.mcmyCAD.Traduction2("msg007", "", "", "", "", "", ""), "PDMProperties", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return String.Empty
            End If
        End If

        Dim sSettingsString As String = String.Empty
        oSettingsCheckin = GetSettingsCheckin()
        SaveConfigurationToConfigString(sSettingsString, oSettingsCheckin)

        Return sSettingsString

    End Function

    Public Sub LoadCheckInOptions(oSettingsCheckIn As SettingCheckIn)

        swftxtCommentCheckin.Text = oSettingsCheckIn.CommentCheckIn
        swcbFailOnRegenerationNeed.Checked = oSettingsCheckIn.FailOnRegenerationNeed
        swfcbIgnoreCorruptFile.Checked = oSettingsCheckIn.IgnoreCorruptFile
        swfcbIgnoreRefsNotLockedByCaller.Checked = oSettingsCheckIn.IgnoreRefsNotLockedByCaller
        swfcbIgnoreRefsOutsideVault.Checked = oSettingsCheckIn.IgnoreRefsOutsideVault
        swfcbKeepLocked.Checked = oSettingsCheckIn.KeepLocked
        swfcvRemoveLocalCopy.Checked = oSettingsCheckIn.RemoveLocalCopy
        swfcvOverwriteLatestVersion.Checked = oSettingsCheckIn.OverwriteLatestVersion
        swfcbCheckInAnalyse.Checked = oSettingsCheckIn.AnalyseDependencies
        swfCheckInAnalyseMultiAuto.Checked = oSettingsCheckIn.CheckInAnalyseMultiAuto

        swfcbCheckInEx.Checked = oSettingsCheckIn.CheckExtension
        swftxtCheckInEx.Text = oSettingsCheckIn.ListExtension

    End Sub

    Public Function GetSettingsCheckin() As SettingCheckIn

        Dim SettingsCheckin As New SettingCheckIn

        Try

            SettingsCheckin.FailOnRegenerationNeed = swcbFailOnRegenerationNeed.Checked
            SettingsCheckin.IgnoreCorruptFile = swfcbIgnoreCorruptFile.Checked
            SettingsCheckin.IgnoreRefsNotLockedByCaller = swfcbIgnoreRefsNotLockedByCaller.Checked
            SettingsCheckin.IgnoreRefsOutsideVault = swfcbIgnoreRefsOutsideVault.Checked
            SettingsCheckin.KeepLocked = swfcbKeepLocked.Checked
            SettingsCheckin.RemoveLocalCopy = swfcvRemoveLocalCopy.Checked
            SettingsCheckin.OverwriteLatestVersion = swfcvOverwriteLatestVersion.Checked
            SettingsCheckin.AnalyseDependencies = swfcbCheckInAnalyse.Checked
            SettingsCheckin.CheckInAnalyseMultiAuto = swfCheckInAnalyseMultiAuto.Checked
            SettingsCheckin.CommentCheckIn = swftxtCommentCheckin.Text
            SettingsCheckin.IndexToProcess = 0

            'Extension
            SettingsCheckin.CheckExtension = swfcbCheckInEx.Checked
            SettingsCheckin.ListExtension = swftxtCheckInEx.Text

            Return SettingsCheckin

        Catch ex As Exception

            Return Nothing

        End Try

    End Function

#Region "Serialization"

    ''' <summary>
    ''' Cette fonction serialize la collection d'element de startup afin de pouvoir la mettre dans une base de donner.
    ''' </summary>
    ''' <param name="sConfig"></param>
    ''' <param name="clToConvert"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SaveConfigurationToConfigString(ByRef sConfig As String, clToConvert As Object) As Boolean

        Try

            Dim MemStream As New System.IO.MemoryStream()

            Dim BinFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            BinFormatter.Serialize(MemStream, clToConvert)
            Dim sTMP As String = Convert.ToBase64String(MemStream.GetBuffer())

            If sTMP <> "" Then
                sConfig = sTMP
                Return True
            Else
                sConfig = ""
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Cette fonction prend une sting sous type base 64 et transforme cette string en object au type que vous mettez dans le paramétre
    ''' </summary>
    ''' <param name="serializationString"></param>
    ''' <param name="type"></param>
    ''' <returns>objetspecified</returns>
    ''' <remarks></remarks>
    Public Shared Function DeSerialize(serializationString As String, type As Type) As Object

        Dim ocustomExternalDll As Library.ExternalDll = Nothing
        Try
            ' Get assembly of specified type
            Dim assembly As Reflection.Assembly = System.Reflection.Assembly.GetAssembly(type)

            ' Add callback to resolve assemblies library loaded separately
            ocustomExternalDll = New Library.ExternalDll(assembly.FullName)
            ocustomExternalDll.AddFolder(System.IO.Path.GetDirectoryName((New Uri(Reflection.MethodBase.GetCurrentMethod().DeclaringType.Assembly.CodeBase).LocalPath)))
            ocustomExternalDll.SetAssemblyResolve()

            Dim deserializedObject As Object = Nothing

            ' Deserialize object
            Dim bytes As Byte() = Convert.FromBase64String(serializationString)

            Using memoryStream As IO.MemoryStream = New IO.MemoryStream(bytes)
                deserializedObject = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {
                        .AssemblyFormat = System.Runtime.Serialization.Formatters.FormatterAssemblyStyle.Simple,
                        .Binder = New Library.Version1ToVersion2DeserializationBinder
                    }.Deserialize(memoryStream)
            End Using

            Return deserializedObject

        Catch ex As Exception
            Return Nothing
        Finally
            If Not ocustomExternalDll Is Nothing Then
                ocustomExternalDll.Dispose()
                ocustomExternalDll = Nothing
            End If
        End Try

    End Function

#End Region

    Private Sub swfcbCheckInAnalyse_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCheckInAnalyse.CheckedChanged
        swfCheckInAnalyseMultiAuto.Enabled = swfcbCheckInAnalyse.Checked
    End Sub

    Private Sub swfcbCheckInEx_CheckedChanged(sender As Object, e As EventArgs) Handles swfcbCheckInEx.CheckedChanged
        If swfcbCheckInEx.Checked Then
            swftxtCheckInEx.Enabled = True
        Else
            swftxtCheckInEx.Enabled = False
        End If
    End Sub

End Class
