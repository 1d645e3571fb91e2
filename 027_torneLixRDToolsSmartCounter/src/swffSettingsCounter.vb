''' <summary>
''' Windows Forms wrapper that hosts the ucSettingsCounter user control and passes its settings
''' through. The form's properties read and write the control's values directly. On the control's
''' Load event, its load routine runs only when LoadData succeeds. Translation always runs.
''' </summary>
Public Class swffSettingsCounter

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' This must follow InitializeComponent, because ucSettingsCounter is created there.
        ucSettingsCounter.blIsUniqueForm = True

    End Sub


    Public Property CounterSelect As String
        Get
            Return ucSettingsCounter.CounterSelect
        End Get
        Set(value As String)
            ucSettingsCounter.CounterSelect = value
        End Set
    End Property

    Public Property blImportMode As Boolean
        Get
            Return ucSettingsCounter.blImportMode

        End Get
        Set(value As Boolean)
            ucSettingsCounter.blImportMode = value
        End Set
    End Property

    Private Sub UcSettingsCounter1_Load(sender As Object, e As System.EventArgs) Handles ucSettingsCounter.Load
        ' When LoadData returns False, the control's load routine is skipped, but its texts are
        ' still translated.
        If ucSettingsCounter.LoadData() Then ucSettingsCounter.ucSettingsCounter_Load()
        ucSettingsCounter.Traduction()

    End Sub

    Public Function LoadData(Optional _clLibStandard As ClLightLibrary = Nothing, Optional _edmvault As EPDM.Interop.epdm.EdmVault5 = Nothing, Optional TypeCounter As clTypeCounter = Nothing, Optional LicenceSw As String = "", Optional OrderId As String = "") As Boolean

        ' Every argument, defaults included, is handed unchanged to the control's LoadData.
        Return ucSettingsCounter.LoadData(_clLibStandard, _edmvault, TypeCounter, LicenceSw, OrderId)

    End Function

    Public Sub Traduction(Optional clLightLib As ClLightLibrary = Nothing)

        ' clLightLib must be non-null, because its members are read directly.
        Me.Text = clLightLib.Traduction2("swffSettingsCounter.swffSettingsCounter.Text", "", "", "", "", "", "")

        ' The language is set before reloading so that the reload and the translation use it.
        ucSettingsCounter.SetLanguage(clLightLib.Language)
        If ucSettingsCounter.LoadData() Then ucSettingsCounter.ucSettingsCounter_Load()
        ucSettingsCounter.Traduction()

    End Sub

End Class
